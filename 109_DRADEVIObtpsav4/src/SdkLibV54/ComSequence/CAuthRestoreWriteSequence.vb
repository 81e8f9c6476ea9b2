' Restores saved authentication settings, users, tracks, card or biometric data and related admin
' settings onto a connected device, and saves an encrypted backup before anything is written.
' Execute snapshots the target device's two data sets and can reset user and track counters. It
' then calls WriteDeviceInfo, which connects, logs in, locks the device, checks audit-log space
' and stops on authentication, security or market-area conflicts. It then writes authentication
' (first as "None" unless the type is DeviceAndExtServer) and re-registers tracks, users and their
' auth data. Progress and pause events keep a caller's display in step, and Execute builds the
' Device result from the pre-write snapshot overlaid with data read back. A single Finally block
' records the backup name on failure and handles unlock, logout and the log footer.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.SdkLibV54.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV54.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.BackupV54
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Box
Imports DRADEVIO.bt.psa.v4.SdkLibV54.Gui.Utility
Imports System.Windows.Forms

Namespace SdkLibV54.ComSequence
	''' <summary>
	''' Sequence object driven through IComExecutable: the caller sets DeviceManagementInfo and
	''' Parent, calls Execute, and then reads Device, ExecuteResult and the error properties after
	''' TakEnd.
	''' </summary>
	Public Class CAuthRestoreWriteSequence
		Inherits CSdkSequence
		Implements IComExecutable

		''' <summary>
		''' Device handed back to the caller; it is a pre-write copy of the target until a
		''' successful write replaces its data with what was read back.
		''' </summary>
		Private m_ResultDevice As CDevice
		''' <summary>
		''' Copy of the target whose AuthType and TrackType are "None"; it is written before the
		''' real authentication so the device passes through a no-authentication state.
		''' </summary>
		Private m_NoAuthDevice As CDevice
		''' <summary>
		''' Key passed to SaveWithCryptoTo to encrypt the backup file written before the restore.
		''' </summary>
		Private m_CryptoKey As String = ""
		''' <summary>
		''' When False, Execute resets every user and track counter to defaults while keeping each
		''' entry's identifiers.
		''' </summary>
		Private m_CanRestoreAuthCounter As Boolean = False
		''' <summary>
		''' Gates both the ReferLicence write in WriteDeviceInfo and the copying of
		''' ReferLicenceSetting into the result in Execute.
		''' </summary>
		Private m_CanRestoreReferLicence As Boolean = False
		''' <summary>
		''' Outcome of the last Execute; it stays False if the target is Nothing or WriteDeviceInfo
		''' fails.
		''' </summary>
		Private m_ExecuteResult As Boolean = False
		''' <summary>
		''' Owner window for the error and warning dialogs shown during the audit-log check.
		''' </summary>
		Private m_Parent As Form
        ''' <summary>
        ''' When True, the auth device setting is written to the device. When False, the previously
        ''' read setting is put back and card users are filtered by the old enabled card types.
        ''' </summary>
        Private m_CanRestoreAuthDevice As Boolean = False
        Private m_CanRestoreUserAuthData As Boolean = False
		Public Sub New(ByVal _TargetDevice As CDevice, _
					   ByVal _LogFolder As String, _
					   ByVal _DataFolder As String, _
					   ByVal _CryptoKey As String, _
					   ByVal _CanRestoreAuthCounter As Boolean, _
					   ByVal _CanRestoreReferLicence As Boolean, _
                       ByVal _CanRestoreAuthDevice As Boolean, _
                       ByVal _CanRestoreUserAuthData As Boolean)
			MyBase.New(_LogFolder, _DataFolder)
			m_CryptoKey = _CryptoKey
			m_targetDevice = _TargetDevice
			m_CanRestoreAuthCounter = _CanRestoreAuthCounter
			m_CanRestoreReferLicence = _CanRestoreReferLicence
            m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            m_CanRestoreUserAuthData = _CanRestoreUserAuthData
		End Sub

		''' <summary>
		''' Returns m_ResultDevice, not the target passed to the constructor, so callers see the
		''' merged result built in Execute.
		''' </summary>
		Public Property Device() As CDevice Implements IComExecutable.Device
			Get
				Return m_ResultDevice
			End Get
			Set(ByVal Value As CDevice)
				m_ResultDevice = Value
			End Set
		End Property
		Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
			Get
				Return (m_DeviceManagementInfo)
			End Get
			Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
				m_DeviceManagementInfo = Value
			End Set
		End Property

		''' <summary>
		''' Entry point. It raises TakEnd on every path, including the early exit for a missing
		''' target, so a waiting caller is always released.
		''' </summary>
		Public Sub Execute() Implements IComExecutable.Execute
			' Lets pending window messages run before the long device work blocks the UI thread.
			Application.DoEvents()
			RaiseEvent NextProgress(10)
			If m_targetDevice Is Nothing Then
				m_ExecuteResult = False
				RaiseEvent TakEnd()
				Exit Sub
			End If

			' Counters are cleared in place on the target's DeviceData, so the backup and the
			' write both carry default counters. AuthNo/UserType and TrackID/TrackType are saved
			' first and put back because SetDefault would otherwise wipe them.
			If Not m_CanRestoreAuthCounter Then
				Dim authinfo As CAuthentication = m_targetDevice.DeviceData.Authentication
				Dim tmpUserCollection As New CUserInfoCollection
				Dim tmpUserInfo As CUserInfo
				For Each tmpUserInfo In authinfo.UserCollection
					Dim tmpAuthNo As String = tmpUserInfo.AuthCounter.AuthNo
					Dim tmpUserType As String = tmpUserInfo.AuthCounter.UserType
					tmpUserInfo.AuthCounter.SetDefault()
					tmpUserInfo.AuthCounter.AuthNo = tmpAuthNo
					tmpUserInfo.AuthCounter.UserType = tmpUserType
					tmpUserCollection.Add(tmpUserInfo)
				Next
				' An empty collection is left untouched; only a non-empty one is replaced by a
				' copy.
				If tmpUserCollection.Count > 0 Then
					authinfo.UserCollection = tmpUserCollection.Copy
				End If

				Dim tmpTrackCollection As New CTrackInfoCollection
				Dim tmpTrackInfo As CTrackInfo
				For Each tmpTrackInfo In authinfo.TrackCollection
					Dim tmpTrackID As String = tmpTrackInfo.TrackCounter.TrackID
					Dim tmpTrackType As String = tmpTrackInfo.TrackCounter.TrackType
					tmpTrackInfo.TrackCounter.SetDefault()
					tmpTrackInfo.TrackCounter.TrackID = tmpTrackID
					tmpTrackInfo.TrackCounter.TrackType = tmpTrackType
					tmpTrackCollection.Add(tmpTrackInfo)
				Next
				If tmpTrackCollection.Count > 0 Then
					authinfo.TrackCollection = tmpTrackCollection.Copy()
				End If
			End If

			' Copied before the write, so on failure Device returns this unmodified copy, with
			' counters already reset if that option was off.
			m_ResultDevice = m_targetDevice.Copy()

			m_LastError = ESDKLIBERROR.NO_ERROR

			' m_BeforeDeviceData is the reference for the authentication-conflict check.
			' m_AfterDeviceData is the desired data, put back into DeviceData before the backup
			' and before the writes, so whatever the intervening reads leave there is discarded.
			m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
			m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

			m_NoAuthDevice = m_targetDevice.Copy()
			' Only the auth and track modes are changed on this copy; everything else matches the
			' target so the interim write differs only in those two modes.
			With m_NoAuthDevice.DeviceData.Authentication.AuthSetting
				.AuthMode.AuthType = "None"
				.TrackMode.TrackType = "None"
			End With

            m_ExecuteResult = WriteDeviceInfo()

			RaiseEvent NextProgress(100)

			' On success the result starts from the pre-write snapshot and is overlaid with
			' sections from m_targetDevice.DeviceDataB02. At this point those sections reflect the
			' re-reads that end WriteDeviceInfo.
			If m_ExecuteResult Then
				With m_ResultDevice
                    ' DeviceDataB01 keeps the device data as it was before the restore.
                    .DeviceDataB01 = m_BeforeDeviceData.Copy()
					.DeviceData = m_BeforeDeviceData.Copy()
					.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
					.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
					.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()
					.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
					.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()
					' ReferLicenceSetting is copied explicitly only when that restore option was
					' enabled.
					If m_CanRestoreReferLicence Then
						.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
					End If
					.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel.Copy()
					' DeviceDataB02 is made equal to the assembled DeviceData so both views of the
					' result agree.
					.DeviceDataB02 = .DeviceData.Copy()
				End With
			End If

			RaiseEvent TakEnd()
		End Sub
		Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
			Get
				Return (m_ExecuteResult)
			End Get
		End Property
		Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
			Get
				Return m_LastError
			End Get
			Set(ByVal Value As ESDKLIBERROR)
				m_LastError = Value
			End Set
		End Property
		''' <summary>
		''' The fault code is stored as a string. CInt throws InvalidCastException if it is not
		''' numeric, and the setter converts back with CStr.
		''' </summary>
		Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
			Get
				Return CInt(m_Fault.faultcode)
			End Get
			Set(ByVal value As Integer)
				m_Fault.faultcode = CStr(value)
			End Set
		End Property
		Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
			Get
				Return m_LastErrorApi
			End Get
			Set(ByVal value As String)
				m_LastErrorApi = value
			End Set
		End Property
		''' <summary>
		''' Returns an empty string when no logger exists rather than failing.
		''' </summary>
		Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
			Get
                If Me.myLogger Is Nothing Then
                    Return ""
                End If
				Return (Me.myLogger.FileName)
			End Get
		End Property
		Public Event NextProgress(ByVal e As Double) Implements IComExecutable.NextProgress
		Public Property Parent() As Form Implements IComExecutable.Parent
			Get
				Return (Me.m_Parent)
			End Get
			Set(ByVal value As System.Windows.Forms.Form)
				Me.m_Parent = value
			End Set
		End Property
		''' <summary>
		''' Raised with True before a modal dialog and with False after it, so a progress display
		''' can stop while the user answers.
		''' </summary>
		Public Event PauseProgress(ByVal IsPause As Boolean) Implements IComExecutable.PauseProgress
		Public Event TakEnd() Implements IComExecutable.TakEnd
		''' <summary>
		''' Performs the device-side restore and returns True only if every step succeeds. The order
		''' is connect, login, support-function query, lock, audit-log check, conflict checks,
		''' encrypted backup, box owner changes, authentication writes, deleting and re-registering
		''' tracks and users, option writes, backup deletion and re-reads.
		''' </summary>
		Public Function WriteDeviceInfo() As Boolean

			Dim fileName As String = ""

			Dim res As Boolean = False

			' Cleared at the start because the Finally block decides between the success and error
			' footer, and whether to record the backup, by LastError alone.
			Me.LastError = ESDKLIBERROR.NO_ERROR

			RaiseEvent NextProgress(20)
			Me.myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))
            ' Connect and login failures return without logging out or closing the log, because
            ' the Finally block below is not reached.
            If Not Me.Connect(m_DeviceManagementInfo) Then
                Me.LastError = ESDKLIBERROR.CONNECT
                Return False
            End If
            RaiseEvent NextProgress(30)
            If Not Me.Login() Then
                Me.LastError = ESDKLIBERROR.LOGIN
                Return False
            End If
            ' The optional pause after login is repeated after unlocking and after logout in the
            ' Finally block.
            If Me.AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
            If Not Me.GetDeviceInfo_SupportFunction() Then
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Me.Logout()
                Me.myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                Me.myLogger.Close()
                Return False
            End If

			' Connect, login and support-function failures above return before this Try, so the
			' unlock, logout and log footer in Finally run only from the lock onward. A failed
			' support-function query logs out and closes the log itself.
			Try
				' If the lock cannot be taken, the Finally block still runs ExitDeviceLock,
				' GetDeviceStatus and Logout.
				If Not Me.EnterDeviceLock() Then
					Me.LastError = ESDKLIBERROR.DEVICE_LOCK
					Return (False)
				End If

				Dim auditlogstatus As EAuditLogStatus
				If Not Me.GetAuditLogStatus(auditlogstatus) Then
					Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
					Return (False)
				End If
				'ログがフルの場合、エラーダイアログを表示して中止
				If (auditlogstatus = EAuditLogStatus.Full) Then
					Dim ErrorMsg As New CMessageBox
					' A full audit log stops the restore after the user closes the error dialog;
					' the error is reported as GET_SUPPORTFUNCTION.
					RaiseEvent PauseProgress(True)
					CMessageBox.ShowError(Me.m_Parent, "ERROR_LOG_FULL")
					RaiseEvent PauseProgress(False)
					Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
					Return False
				Else
					If auditlogstatus = EAuditLogStatus.NearFull Then
						Dim ErrorMsg As New CMessageBox
						RaiseEvent PauseProgress(True)
						' A nearly full log only warns: Yes continues the restore, and No ends it
						' with USER_CANCEL.
						Dim res2 As DialogResult = CMessageBox.ShowYesNoWarning(Me.m_Parent, "WARNING_LOG_NEARFULL")
						If res2 = Windows.Forms.DialogResult.No Then
							RaiseEvent PauseProgress(False)
							Me.LastError = ESDKLIBERROR.USER_CANCEL
							Return False
						End If
						RaiseEvent PauseProgress(False)
					End If
				End If

				RaiseEvent NextProgress(40)

				' These two reads refresh the device's current data before it is compared with the
				' snapshots; a failure returns False without setting LastError here.
				If Not Me.GetAdminDataCommon() Then
					Return (False)
				End If

				If Not Me.GetAuthData() Then
					Return (False)
				End If

				'Authenticationが取得前と異なる場合、後続処理を行なわない
				If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
					LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
					Return False
				End If
				' The current auth device setting and method are captured before any write. The
				' setting is put back if the auth device is not restored, and the card type list,
				' taken only for "CardAuth", later filters card users.
				Dim beforeAuthDeviceSetting As CAuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()
				Dim beforeDeviceAuthMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
				Dim beforeCardTypeSettings As CEnableCardTypeList = Nothing
				If beforeDeviceAuthMethod = "CardAuth" Then
					beforeCardTypeSettings = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Copy()
				End If
				Dim security As CSecurity = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
				'長期設定のセキュリティレベル、高機能セキュリティ設定が、機器から取得した情報と等しくない場合は処理を終了する
				If Not security.SecurityLevel.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) OrElse _
				    Not security.PasswordAgreement.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) Then
					LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
					Return False
				End If
				'長期設定のＭａｒｋｅｔＡｒｅａが、機器から取得した情報と等しくない場合は処理を終了する
				If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
					LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
					Return False
				End If

                ' Read once before the writes and passed unchanged to both WriteAuthentication
                ' calls.
                Dim allowIPFilterSetting As Boolean = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting

				RaiseEvent NextProgress(50)

				' Reinstates the desired data captured in Execute before it goes into the backup
				' container.
				m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

				RaiseEvent NextProgress(60)

				Dim canBoxRestore As Boolean = True
				If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
					canBoxRestore = False
				End If
                ' The host address has ':' replaced by '_' before GetBackupFileName builds the
                ' name, so an address such as "fe80::1" becomes "fe80__1". fileName is set before
                ' the save, so any later error makes the Finally block record it.
                fileName = Me.m_DataFolder & System.IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(Me.m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.E_SYSTEM)
                Dim slbContainer As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.E_SYSTEM)
                ' The backup is written before anything on the device is changed and is deleted
                ' only once every write step has succeeded; on failure it stays on disk for
                ' SuperRestoreInfo.
                res = CBackupDataFactory.SaveWithCryptoTo(slbContainer, fileName, m_CryptoKey)
                If Not res Then
                    Me.LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                'Authenticationをなしに設定し、それ以外の設定を復元する
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

                '認証なしのためボックスを強制的にパブリック化する
                If Not Me.ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                ' Runs before the authentication writes and receives the desired AuthSetting of
                ' m_targetDevice, not that of m_NoAuthDevice.
                CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)
                ' Except for "DeviceAndExtServer", the device is first switched to no
                ' authentication and DeviceDataB02 is then set to the desired data, before the
                ' real authentication is written on the next call.
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                    res = Me.WriteAuthentication(m_NoAuthDevice, allowIPFilterSetting)
                    If Not res Then
                        Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
					m_targetDevice.DeviceDataB02 = m_targetDevice.DeviceData.Copy()
				End If
				res = Me.WriteAuthentication(m_targetDevice, allowIPFilterSetting)
				If Not res Then
					Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
					Return False
				End If
				' Existing tracks, and then users, are deleted only when the desired setting has
				' that management on, so registration that follows starts from an empty list.
				If Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
					res = DeleteTrackAll(False)
					If Not res Then
						LastError = ESDKLIBERROR.DELETE_TRACK
						Return False
					End If
				End If
				If Me.isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
					res = DeleteUserAll(False)
					If Not res Then
						LastError = ESDKLIBERROR.DELETE_USER
						Return False
					End If
				End If

                Dim _UserIndex As New System.Collections.Hashtable
				If Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Tracks are registered before their counters are set, because SetTrackCounter
                    ' works on the registered tracks.
                    res = Me.RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
					If Not res Then
						Me.LastError = ESDKLIBERROR.SET_TRACK
						Return (False)
					End If
                    RaiseEvent NextProgress(70)
                    res = Me.SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
					If Not res Then
						Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER
						Return (False)
					End If
				End If
				If Me.isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Clears card and biometric data that does not match the device's reader
                    ' before the users are registered; its return value is not checked.
                    UserEditForRestore(m_targetDevice)
                    RaiseEvent NextProgress(80)
					res = Me.RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
					If Not res Then
						Me.LastError = ESDKLIBERROR.SET_USERAUTH
						Return (False)
					End If
					' User counters are set only after RegistUserAuthSetting has registered the
					' users.
					res = Me.SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
					If Not res Then
						Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
						Return (False)
					End If

					'Devce Option Setting Restore
                    '1End Begin JIRA CON-3: [Task][SDK]eSLB.v2.0.0.0_ドバイ追加要件
                    If (m_targetDevice.DeviceData.DeviceAdminSetting. _
                    PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") AndAlso _
                    m_targetDevice.DeviceData.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication = False AndAlso _
                    (Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None")) AndAlso _
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode) Then
                        ' Turns off printer job store mode in the desired setting when the desired
                        ' auth method is "None", tracking is not tied to user authentication, and
                        ' the device currently has a non-"None" method with job store mode on.
                        m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
                    End If
                    '1End End JIRA CON-3: [Task][SDK]eSLB.v2.0.0.0_ドバイ追加要件

					If Me.m_CanRestoreAuthDevice Then
						res = Me.WriteDevicePermanentSetting_AuthDevice()
						If Not res Then
							Me.LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
							Return (False)
						End If
					Else
						' Without the auth device restore, DeviceDataB02 gets back the setting
						' captured before the writes, so the card-or-biometric choice below
						' follows the device's existing method.
						m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = beforeAuthDeviceSetting.Copy()
					End If

					If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
						' Users are filtered by card type only when the existing method was
						' already "CardAuth", which is also the only case where
						' beforeCardTypeSettings is non-null.
						If Not Me.m_CanRestoreAuthDevice AndAlso beforeDeviceAuthMethod = "CardAuth" Then
							'カードタイプが一致しているデータのみを設定するようにフィルタリングする
							m_targetDevice.DeviceData.Authentication.UserCollection = CnvCard(m_targetDevice.DeviceData.Authentication.UserCollection, beforeCardTypeSettings)
						End If
                        res = Me.WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, True)
                        If Not res Then
							Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
							Return (False)
						End If
                    ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                        Dim BiometricRegiserUserList As CUserInfoCollection = Nothing
                        ' For biometric devices, only the list built by
                        ' CreateBiometricRegiserUserList_Au102_Restore is written, not the full
                        ' user collection.
                        BiometricRegiserUserList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)
                        res = Me.WriteUserAuthData(BiometricRegiserUserList, True)
                        If Not res Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return (False)
                        End If
                    End If
				End If

				' The desired ReferLicenceSetting is copied into DeviceDataB02 before
				' WriteDevicePermanentSetting_ReferLicence, and only when the option is on and
				' isModifiedReferLicenceSetting reports a change.
				If (Me.m_CanRestoreReferLicence AndAlso Me.isModifiedReferLicenceSetting()) Then
					m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
					If Not Me.WriteDevicePermanentSetting_ReferLicence() Then
						Me.LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
						Return (False)
					End If
				End If

				' A failure to write the public user is reported with the same SET_AUTHSETTING
				' code as the authentication writes.
				If Me.isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
					Dim _PUser As CUserInfo = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
					res = Me.WritePublicUser(_PUser)
					If Not res Then
						Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
						Return (False)
					End If
				End If

                If Not Me.WriteOperationLevelSetting() Then
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

				RaiseEvent NextProgress(90)

                ' Reached only after every write succeeded, so the backup file is removed only on
                ' a successful restore.
                File.Delete(fileName)

				' The device is re-read so DeviceDataB02 holds what was actually applied. Address
				' and admin data are read only when those functions are loaded in
				' DeviceManagementInfo.
				res = Me.GetAuthData()
				If Not res Then
					Return (False)
				End If

				If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADDRESS) Then
					res = Me.GetAddressData()
					If Not res Then
						Return (False)
					End If
				End If

				If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADMIN) Then
					res = Me.GetAdminData()
					If Not res Then
						Return (False)
					End If
				End If
				RaiseEvent NextProgress(98)

				' MaxNumberOfBox goes through Convert.ToInt32; a non-numeric value throws, the
				' Catch handles it, and the method returns False.
				If Not Me.GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
					Return (False)
				End If
				' Only authentication, and address data when loaded, are copied into the result
				' here; Execute overlays the remaining sections after this method returns.
				m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()


				If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADDRESS) Then
					' Box names in abbreviated-dial and program-key addresses are refreshed from
					' the re-read box list before the address data is copied into the result.
					CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, _
																Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

					CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, _
																Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
					m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
				End If

				Return (True)
			Catch ex As Exception
			Finally
				' Exceptions raised during cleanup are swallowed so they cannot replace the value
				' already being returned.
				Try
					If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
						If Not fileName.Equals("") Then
							' Set only when the failure came after the backup name was composed.
							' Only the file name part, without its folder, is stored.
							Me.m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim fi As New FileInfo(fileName)
                            Me.m_DeviceManagementInfo.SuperRestoreInfo.FileName = fi.Name
						End If
						' The four conflict codes are logged as "ConflictData". Other codes fetch
						' the last OpenAPI error, because the failing step already logged its own
						' message.
						Select Case Me.LastError
							'データが競合している場合のエラーメッセージ
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, ESDKLIBERROR.CONFLICT_MARKETAREA, ESDKLIBERROR.CONFLICT_SECURITY_MODE, ESDKLIBERROR.CONFLICT_AUTHDATA
								Me.log("ConflictData", False)
							Case Else
								Me.GetLastOpenApiError()
								'メッセージはコールされた処理で設定している
						End Select
					End If

                    ' The device is unlocked, its status read and the session logged out on every
                    ' path that entered the Try.
                    Me.ExitDeviceLock()
                    If Me.AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)

                    Me.GetDeviceStatus()

                    Me.Logout()
                    If Me.AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)

                    If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    myLogger.Close()

				Catch ex As Exception
				End Try
			End Try

			' Reached only when the Catch swallowed an exception, since every other path returns
			' inside the Try.
			Return (False)
		End Function

		''' <summary>
		''' Keeps copies of the users whose DeviceAuthMethod is "CardAuth" and whose CardType
		''' appears in EnableCardType. For example, with Felica and Mifare enabled, a "Mifare" card
		''' user is kept, a "Hid" card user is dropped, and any non-card user is dropped. An empty
		''' list yields an empty collection.
		''' </summary>
		Private Function CnvCard(ByVal _UserInfoCollection As CUserInfoCollection, ByVal EnableCardType As AdminSetting.Permanent.Parameter.CEnableCardTypeList) As CUserInfoCollection
			Dim uc As New CUserInfoCollection
			Dim hs As New System.Collections.Hashtable
			Dim xx As Integer
			For xx = 0 To EnableCardType.Count - 1
				' The table is keyed by position and searched with ContainsValue, so only the card
				' type strings matter.
				hs(xx) = EnableCardType(xx).CardType
			Next
            Dim _user As CUserInfo
			For xx = 0 To _UserInfoCollection.Count - 1
                _user = _UserInfoCollection.Item(xx)
                If _user.UserAuthData.DeviceAuthMethod = "CardAuth" AndAlso hs.ContainsValue(_user.UserAuthData.CardType) Then
					uc.Add(_user.Copy)
				End If
			Next
			Return uc
		End Function

        ''' <summary>
        ''' Makes every Group or Private box owned by the Public user, one AppReqChangeUserBoxOwner
        ''' request per box; Public boxes are skipped. When CanContinueBoxChange is True, a rejected
        ''' box is logged and skipped, so the result can still be True.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean

            Dim xReq As String
            Dim xRes As String
            Dim xStartIdx As Integer = 0
            Dim xMaxNum As Integer = 1000
            Dim Ret As Boolean = True

            Try
                For xIndex As Integer = 0 To oUserBoxList.Count - 1 Step 1

                    Dim cBoxInfo As CBoxInfo = oUserBoxList(xIndex)
                    If cBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or _
                        cBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then

                        Dim TrackID As String

                        ' Private boxes are given TrackID "1", while Group boxes keep their own
                        ' TrackID.
                        If cBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            TrackID = "1"
                        Else
                            TrackID = cBoxInfo.TrackID
                        End If

                        ' The request carries the session's AuthKey and LockKey, with the new
                        ' owner fixed as UserType and UserName "Public" on ServerIndex 1.
                        xReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                                   m_AuthKey, m_LockKey, TrackID, cBoxInfo.BoxID)
                        Me.myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_In", xReq)
                        xRes = m_Req.Request("AppReqChangeUserBoxOwner", xStartIdx, xMaxNum, xReq)
                        Me.myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_Out", xRes)
                        ' The raw response is kept in m_Response, and on a non-Ack reply the
                        ' parsed fault goes to m_Fault, which LastSdkErrorInfo reads.
                        m_Response = xRes

                        If Not Utility.CMessageUtility.IsAck(xRes, m_MessageNamespace) Then
                            m_Fault = Utility.CMessageUtility.GetFault(xRes, m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPublic", False, cBoxInfo.BoxID, "Public")
                            If Me.CanContinueBoxChange Then
                                'すすむ場合
                                Continue For
                            Else
                                'とめる場合
                                Ret = False
                                Exit For
                            End If
                        End If

                        Me.log("ChangeBoxTypeToPublic", True, cBoxInfo.BoxID, "Public")

                    End If
                Next
            Catch ex As Exception
                ' Any exception ends the loop and returns False; boxes already changed stay
                ' changed.
                Ret = False
                Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            Return Ret
        End Function

		Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

		Private Function IsConflictCardAuth4NotRestoreDevice(ByVal _UseInfo As CUserInfo, _
															 ByVal _CurrentDevice As CDeviceData) As Boolean
		End Function

		Private Function IsConflictCardAuth(ByVal _Device As CDeviceData, ByVal _CurrentDevice As CDeviceData) As Boolean
			Dim ret As Boolean = True
			Try
				If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper().Equals("ON") OrElse _
					_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper().Equals("ON") Then
					If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType Is Nothing Then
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
						Case Else
							Return True
					End Select
				Else
					Return True
				End If
			Catch ex As Exception
				Return True
			End Try

			Return ret
		End Function

        Private Function IsConflictBioAuth(ByVal _Device As CDeviceData, ByVal _CurrentDevice As CDeviceData) As Boolean
            Dim ret As Boolean = True
            Try
                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper().Equals("ON") Then
                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                        Return True
                    End If
                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals(_Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) = False Then
                        Return True
                    End If
                Else
                    Return True
                End If
            Catch ex As Exception
                Return True
            End Try
            Return ret
        End Function

		''' <summary>
		''' Returns True when the user's AuthDataType matches the given device type of the same
		''' name, for example Felica with Felica. None or any unlisted type gives False; the ByRef
		''' user is not modified.
		''' </summary>
		Private Function UserEditForCardType(ByRef _User As CUserInfo, ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum) As Boolean
			Select Case deviceAuthType
				Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
					If _User.UserAuthData.AuthDataType = DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric Then
						Return True
					End If
				Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
					If _User.UserAuthData.AuthDataType = DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica Then
						Return True
					End If
				Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
					If _User.UserAuthData.AuthDataType = DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare Then
						Return True
					End If
				Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
					If _User.UserAuthData.AuthDataType = DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Hid Then
						Return True
					End If
				Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
					If _User.UserAuthData.AuthDataType = DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral Then
						Return True
					End If
				Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
					If _User.UserAuthData.AuthDataType = DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus Then
						Return True
					End If
				Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
					If _User.UserAuthData.AuthDataType = DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc Then
						Return True
					End If
				Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
					If _User.UserAuthData.AuthDataType = DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid Then
						Return True
					End If
				Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid 'mifare PID 追加
					If _User.UserAuthData.AuthDataType = DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid Then
						Return True
					End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    If _User.UserAuthData.AuthDataType = DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FelicaPrivate Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If _User.UserAuthData.AuthDataType = DataObjectV54.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass Then
                        Return True
                    End If
				Case Else

			End Select
			Return False
		End Function

		''' <summary>
		''' For each desired user it clears stored auth data that does not fit the device's reader.
		''' Users with null or empty AuthData only lose CardAuthData and BiometricAuthData. An
		''' exception stops the loop, but True is still returned, leaving earlier users edited.
		''' </summary>
		Private Function UserEditForRestore(ByRef _Device As CDevice) As Boolean
			Dim ret As Boolean = True
			Try
			    For Each _User As CUserInfo In _Device.DeviceData.Authentication.UserCollection
                    If Not _User.UserAuthData.AuthData Is Nothing Then
                        If _User.UserAuthData.AuthData.Length > 0 Then
                            ' GetAuthDataType and GetAuthDataType2 are queried once per user; the
                            ' second type is tried only when the first does not match the user.
                            Dim deviceAuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()     '現在の設定値を取得する
                            Dim deviceAuhtDataType2 As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType2()
                            Dim useAuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = CAuthDeviceSetting.AuthDataTypeEnum.None
                            Select Case deviceAuthDataType
                                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                    ' For a biometric reader, the data is cleared when the desired
                                    ' biometric device type differs from the current one on the
                                    ' device.
                                    If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType <> _
                                        _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType Then
                                        _User.AuthUserSetting.CardAuthData = Nothing
                                        _User.AuthUserSetting.BiometricAuthData = Nothing
                                        _User.UserAuthData.AuthData = ""
                                    End If
                                Case CAuthDeviceSetting.AuthDataTypeEnum.None
                                    '処理なし
                                Case Else
                                    ' With a secondary type of None, UserEditForCardType returns
                                    ' False, so only a Biometric secondary type can be chosen
                                    ' here. A user matching neither type keeps its data unchanged.
                                    If UserEditForCardType(_User, deviceAuthDataType) Then
                                        useAuthDataType = deviceAuthDataType
                                    ElseIf deviceAuhtDataType2 = CAuthDeviceSetting.AuthDataTypeEnum.Biometric OrElse deviceAuhtDataType2 = CAuthDeviceSetting.AuthDataTypeEnum.None Then
                                        If UserEditForCardType(_User, deviceAuhtDataType2) Then
                                            useAuthDataType = deviceAuhtDataType2
                                        End If
                                    End If
                            End Select

                            ' For a chosen card type, the data survives only if the user's
                            ' CardType string equals the type name. For example, device type
                            ' Felica with a user CardType of "Mifare" clears the card data,
                            ' biometric data and AuthData.
                            Select Case useAuthDataType
                                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                Case CAuthDeviceSetting.AuthDataTypeEnum.None
                                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                                    If _User.UserAuthData.CardType = "Felica" Then
                                    Else
                                        _User.AuthUserSetting.CardAuthData = Nothing
                                        _User.AuthUserSetting.BiometricAuthData = Nothing
                                        _User.UserAuthData.AuthData = ""
                                    End If
                                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                    If _User.UserAuthData.CardType = "Mifare" Then
                                    Else
                                        _User.AuthUserSetting.CardAuthData = Nothing
                                        _User.AuthUserSetting.BiometricAuthData = Nothing
                                        _User.UserAuthData.AuthData = ""
                                    End If
                                Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                                    If _User.UserAuthData.CardType = "Hid" Then
                                    Else
                                        _User.AuthUserSetting.CardAuthData = Nothing
                                        _User.AuthUserSetting.BiometricAuthData = Nothing
                                        _User.UserAuthData.AuthData = ""
                                    End If
                                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                                    If _User.UserAuthData.CardType = "FcfGeneral" Then
                                    Else
                                        _User.AuthUserSetting.CardAuthData = Nothing
                                        _User.AuthUserSetting.BiometricAuthData = Nothing
                                        _User.UserAuthData.AuthData = ""
                                    End If
                                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                                    If _User.UserAuthData.CardType = "FcfCampus" Then
                                    Else
                                        _User.AuthUserSetting.CardAuthData = Nothing
                                        _User.AuthUserSetting.BiometricAuthData = Nothing
                                        _User.UserAuthData.AuthData = ""
                                    End If
                                Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                                    If _User.UserAuthData.CardType = "Ssfc" Then
                                    Else
                                        _User.AuthUserSetting.CardAuthData = Nothing
                                        _User.AuthUserSetting.BiometricAuthData = Nothing
                                        _User.UserAuthData.AuthData = ""
                                    End If
                                Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                    If _User.UserAuthData.CardType = "LegicPid" Then
                                    Else
                                        _User.AuthUserSetting.CardAuthData = Nothing
                                        _User.AuthUserSetting.BiometricAuthData = Nothing
                                        _User.UserAuthData.AuthData = ""
                                    End If
                                Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                    If _User.UserAuthData.CardType = "MifarePid" Then
                                    Else
                                        _User.AuthUserSetting.CardAuthData = Nothing
                                        _User.AuthUserSetting.BiometricAuthData = Nothing
                                        _User.UserAuthData.AuthData = ""
                                    End If
                                Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                                    If _User.UserAuthData.CardType = "FelicaPrivate" Then
                                    Else
                                        _User.AuthUserSetting.CardAuthData = Nothing
                                        _User.AuthUserSetting.BiometricAuthData = Nothing
                                        _User.UserAuthData.AuthData = ""
                                    End If
                                Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                    If _User.UserAuthData.CardType = "HidIClass" Then
                                    Else
                                        _User.AuthUserSetting.CardAuthData = Nothing
                                        _User.AuthUserSetting.BiometricAuthData = Nothing
                                        _User.UserAuthData.AuthData = ""
                                    End If
                            End Select
                        Else
                            ' Users with an empty AuthData string keep it as it is; only their
                            ' card and biometric objects are removed.
                            _User.AuthUserSetting.CardAuthData = Nothing
                            _User.AuthUserSetting.BiometricAuthData = Nothing
                        End If
                    Else
                        _User.AuthUserSetting.CardAuthData = Nothing
                        _User.AuthUserSetting.BiometricAuthData = Nothing
                    End If
			    Next
			Catch ex As Exception
                ret = True
            End Try

            Return ret
        End Function

        ''' <summary>
        ''' Write-only; the stored option defaults to E_Public until a caller sets it.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                Me.myBoxDeleteOption = value
            End Set
        End Property
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
    End Class
End Namespace
