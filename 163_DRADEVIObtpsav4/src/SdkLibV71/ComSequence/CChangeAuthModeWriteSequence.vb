' Changes a device's authentication mode by writing a prepared target device back to the machine
' and handing back a refreshed copy. Execute snapshots the target's DeviceDataB02 and DeviceData,
' plus their VLAN forms, into before/after fields, then calls WriteDeviceInfo and, on success,
' assembles m_ResultDevice, which the Device property exposes. WriteDeviceInfo connects, logs in,
' locks the device and checks the audit log and the conflict rules, then saves an encrypted
' backup. It then deletes, rewrites and re-registers users, tracks and box owners along either a
' VLAN-detail branch or a plain branch, re-reads the device, and in its Finally releases the lock
' and logs out. DeviceManagementInfo and Parent, and optionally BoxDeleteOption, must be set
' before Execute. The caller follows progress and completion through the NextProgress,
' PauseProgress and TakEnd events.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV71

Namespace SdkLibV71.ComSequence
	''' <summary>
	''' Implements IComExecutable so that a host can run it through Execute and afterwards read
	''' ExecuteResult, LastErrorInfo and Device. The shared write helpers and state it uses, such as
	''' m_targetDevice, m_LastError, m_IsVLAN_Detail and the before/after snapshot fields, are
	''' inherited rather than declared here.
	''' </summary>
	Public Class CChangeAuthModeWriteSequence
		Inherits CSdkSequence
		Implements IComExecutable

        Public Event OnProgress(ByVal percentage As Integer)
		''' <summary>
		''' Matches the signature of ParentEnable, so that method can be passed to Control.Invoke
		''' and the form's Enabled flag is changed on the thread that owns the form.
		''' </summary>
		Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

        ''' <summary>
        ''' Device reported to the caller through the Device property. It starts as a copy of the
        ''' target in Execute, is rebuilt from snapshots and re-read data only when the write
        ''' succeeds, and otherwise keeps the pre-write copy.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key handed to SaveWithCryptoTo when the system backup is written before any change
        ''' reaches the device.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Outcome of the last Execute, exposed through ExecuteResult. It is False when there is no
        ''' target device or when WriteDeviceInfo fails.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner form for the audit-log message boxes; progressSuspend and progressResume disable
        ''' and re-enable it. It must be set whenever the audit log may be Full or NearFull, because
        ''' those paths call Invoke on it.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form

        'Set Auth Mode も行う
        Public Sub New(ByVal _TargetDevice As DataObjectV71.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _bIsVLAN_Detail As Boolean)
            ' The log and data folders go to the base sequence. The data folder is later joined
            ' with the backup file name in WriteDeviceInfo.
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            Me.m_targetDevice = _TargetDevice
            ' Selects which branch WriteDeviceInfo takes: True writes the VLAN authentication and
            ' registers VLAN users, while False writes the normal authentication, tracks and
            ' users.
            m_IsVLAN_Detail = _bIsVLAN_Detail
        End Sub

        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets the UI process pending messages before the long, blocking sequence starts.
            System.Windows.Forms.Application.DoEvents()
			RaiseEvent NextProgress(10)

			' With no target there is nothing to write. The sequence reports failure and still
			' raises TakEnd so the caller is not left waiting, and m_ResultDevice stays unset.
			If m_targetDevice Is Nothing Then
				m_ExecuteResult = False
				RaiseEvent TakEnd()
				Return
			End If

            ' Copy taken before any write, so on failure the caller gets back the device as it
            ' stood before the attempt.
            m_ResultDevice = m_targetDevice.Copy
            m_LastError = ESDKLIBERROR.NO_ERROR

            ' DeviceDataB02 is kept as the "before" snapshot and DeviceData as the "after"
            ' snapshot. WriteDeviceInfo later compares freshly read data against the before copy
            ' to detect conflicts and restores DeviceData from the after copy before it writes.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy
            m_BeforeDeviceDataVLAN = m_targetDevice.DeviceDataB02VLAN.Copy
            m_AfterDeviceDataVLAN = m_targetDevice.DeviceDataVLAN.Copy
            ' The before/after fields must be filled before this call, since the conflict checks
            ' and the DeviceData restore inside WriteDeviceInfo read them.
            m_ExecuteResult = WriteDeviceInfo()

            RaiseEvent NextProgress(100)

            ' On success the result is assembled in layers. The before snapshot becomes the base
            ' for B01 and DeviceData (and their VLAN forms), then the sections re-read into the
            ' target's DeviceDataB02 are laid over it, and finally DeviceDataB02 is made a copy of
            ' DeviceData so both views agree.
            If m_ExecuteResult Then
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceDataB01VLAN = m_BeforeDeviceDataVLAN.Copy
                m_ResultDevice.DeviceDataVLAN = m_BeforeDeviceDataVLAN.Copy

                ' Authentication, DeviceBox, Address and DeviceAdminSetting come from the target's
                ' DeviceDataB02, which WriteDeviceInfo refreshes from the device after writing.
                ' All other sections keep the before-snapshot values.
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
                m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
                m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy

                ' Copied after all the overlays above so that DeviceDataB02 carries exactly the
                ' same combined data as DeviceData.
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy

                ' Only Authentication and Address are overlaid on the VLAN side; other VLAN
                ' sections keep the before snapshot.
                m_ResultDevice.DeviceDataVLAN.Authentication = m_targetDevice.DeviceDataB02VLAN.Authentication.Copy
                m_ResultDevice.DeviceDataVLAN.Address = m_targetDevice.DeviceDataB02VLAN.Address.Copy

                m_ResultDevice.DeviceDataB02VLAN = m_ResultDevice.DeviceDataVLAN.Copy
            End If
			' Raised on the success and failure paths alike, after ExecuteResult and Device are
			' final.
			RaiseEvent TakEnd()
		End Sub

        ''' <summary>
        ''' Runs the whole device session and returns True only when every step, including the final
        ''' re-reads, succeeded. On failure LastError names the step. Returns before the Try skip
        ''' the Finally cleanup, while every exit from the Try, early returns included, runs the
        ''' unlock, logout and log footer.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean
            Dim sBackupFileFullPath As String = ""
            Dim auditLogStatus As EAuditLogStatus

            ' Cleared first because the Finally block treats any value other than NO_ERROR as a
            ' failed run.
            LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(20)
            myLogger.LogHeader(Logger.CResourceUtility.GetResourceMessage("Common.Function.ChangeAuthMode"))

            ' Uses m_DeviceManagementInfo, so DeviceManagementInfo must be assigned before
            ' Execute.
            If Connect(m_DeviceManagementInfo) = False Then
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If

            RaiseEvent NextProgress(30)

            If Login() = False Then
                LastError = ESDKLIBERROR.LOGIN
                Return False
            End If

            ' A nonzero AFTER_LOGIN_WAIT pauses this thread for that long after login; zero skips
            ' the pause.
            If AFTER_LOGIN_WAIT <> 0 Then
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            ' A failure here logs out and closes the log itself, because it happens before the Try
            ' whose Finally would otherwise do that.
            If GetDeviceInfo_SupportFunction() = False Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                myLogger.Close()
                Return False
            End If

            ' From this point the Finally block owns cleanup, so every Return False below still
            ' unlocks the device, logs out and writes the failure footer.
            Try
                'Lock
                If EnterDeviceLock() = False Then
                    ' ExitDeviceLock in the Finally still runs even when the lock was not
                    ' obtained.
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                'AuditLogチェック
                If GetAuditLogStatus(auditLogStatus) = False Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                ' A full log aborts with USER_CANCEL after the error box. A nearly full log pauses
                ' progress and lets the user choose: No cancels with USER_CANCEL, while Yes
                ' resumes and continues.
                If auditLogStatus = EAuditLogStatus.Full Then
                    Dim oMessageBox As New Gui.Utility.CMessageBox
                    progressResume()
                    Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                ElseIf auditLogStatus = EAuditLogStatus.NearFull Then
                    Dim oMessageBox As New Gui.Utility.CMessageBox
                    ' Raises PauseProgress(False) and disables Parent so the Yes/No dialog is the
                    ' only live input. Each exit from this block calls progressResume to undo it.
                    progressSuspend()
                    If Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If

                Dim bResult As Boolean
                RaiseEvent NextProgress(40)

                ' The common admin data and both authentication sets are read before the conflict
                ' checks, which compare what these reads leave in the target against the snapshots
                ' taken in Execute.
                If GetAdminDataCommon() = False Then
                    Return False
                End If

                bResult = GetAuthData()
                If bResult = False Then
                    Return False
                End If

                bResult = GetAuthDataVLAN()
                If bResult = False Then
                    Return False
                End If

                If m_IsVLAN_Detail Then
                    '競合チェック
                    '認証モード、Information Details、MarketAreaが変更されていたらエラー
                    If Not m_targetDevice.DeviceDataB02VLAN.Authentication.Equals(m_BeforeDeviceDataVLAN.Authentication) Then
                        LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                        Return False
                    End If

                    ' Security and MarketArea are compared between DeviceDataB02 and DeviceData,
                    ' the values as read versus the values to be written. A mismatch in either
                    ' stops the run with its own conflict code.
                    If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                        'Security ModeをHighに設定している機器で実行した場合、Device Registrationの競合とする
                        LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                        Return False
                    End If

                    If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                        LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                        Return False
                    End If

                    RaiseEvent NextProgress(50)

                    ' Host address colons become underscores, since colons are not allowed in
                    ' Windows file names; for example "fe80::1" is used as "fe80__1" when building
                    ' the name. The full path is kept because Finally uses it for restore info if
                    ' a later step fails.
                    sBackupFileFullPath = m_DataFolder & IO.Path.DirectorySeparatorChar & BackupV71.CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), BackupV71.CBackupConst.EFunctionType.SystemCommon)
                    ' The backup holds the whole target device as it stands after the reads,
                    ' encrypted with m_CryptoKey. A failed save stops the run before any write
                    ' reaches the device.
                    bResult = BackupV71.CBackupDataFactory.SaveWithCryptoTo(BackupV71.CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), Me.m_targetDevice, BackupV71.CBackupConst.EFunctionType.SystemCommon), sBackupFileFullPath, Me.m_CryptoKey)
                    If bResult = False Then
                        LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                        Return False
                    End If

                    '機器のデータを書き込み後の状態で更新する
                    m_targetDevice.DeviceData = m_AfterDeviceData.Copy
                    m_targetDevice.DeviceDataVLAN = m_AfterDeviceDataVLAN.Copy
                    RaiseEvent NextProgress(60)

                    'セキュリティモードハイの時はADMIN NO1で上書き
                    Converter.CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting)
                    Converter.CAuthDataUtility.ForceChangeForFromAddress(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting, m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting)

                    ' Only when user authentication is on both before and after is every Private
                    ' box re-owned by its creator through ChangeBoxTypeToPrivateVLAN. The server
                    ' indexes come from the before-side server list.
                    If isUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) _
                    AndAlso isUserAuthOnVLAN(m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting) = True Then
                        '認証保留前が認証、認証保留後が認証なら、Private Boxの保存先も変更が必要

                        'Private： ログイン前の設定と、ログイン後の設定でサーバーが異なる場合のみ変更する
                        bResult = ChangeBoxTypeToPrivateVLAN(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList)
                        If bResult = False Then
                            LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                            Return False
                        End If
                    End If

                    ' Pre-write deletion applies only if VLAN user auth was on before. Worked
                    ' cases: before on and after off with BoxDeleteOption E_Delete calls
                    ' DeleteUserAllVLAN(True); the same change with the default E_Public calls it
                    ' with False; before on and after on also calls it with False. If VLAN user
                    ' auth was off before, nothing is deleted here.
                    If isUserAuthOnVLAN(m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting) Then
                        If isUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) = False Then
                            If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                'Publicの変更を伴わない場合はBKUP時と同様の取り扱い
                                bResult = DeleteUserAllVLAN(True)
                            Else
                                bResult = DeleteUserAllVLAN(False)
                            End If
                        Else
                            bResult = DeleteUserAllVLAN(False)
                        End If
                        If bResult = False Then
                            LastError = ESDKLIBERROR.DELETE_USER
                            Return False
                        End If
                    End If

                    '認証関連設定変更(VLAN)
                    bResult = WriteAuthenticationVLAN()
                    If bResult = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If

                    ' When the new VLAN mode uses user auth, the list is cleared again before
                    ' registration, so the renumbered list starting at 1 is registered into an
                    ' empty set.
                    If isUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) Then
                        bResult = DeleteUserAllVLAN(False)
                        If bResult = False Then
                            LastError = ESDKLIBERROR.DELETE_USER
                            Return False
                        End If
                    End If

                    ' The same delete rules as the VLAN block above, applied to the non-VLAN
                    ' authentication: before-on and after-off with E_Delete passes True, every
                    ' other before-on case passes False.
                    If isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                        If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = False Then
                            If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                'Publicの変更を伴わない場合はBKUP時と同様の取り扱い
                                bResult = DeleteUserAll(True)
                            Else
                                bResult = DeleteUserAll(False)
                            End If
                        Else
                            bResult = DeleteUserAll(False)
                        End If
                        If bResult = False Then
                            LastError = ESDKLIBERROR.DELETE_USER
                            Return False
                        End If
                    End If

                    '既存ユーザ削除
                    If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        bResult = DeleteUserAll(False)
                        If bResult = False Then
                            LastError = ESDKLIBERROR.DELETE_USER
                            Return False
                        End If
                    End If

                    'ユーザー登録(VLAN含めなくても、MU登録時は設定される)
                    If isUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) _
                    AndAlso isUserAuthOnVLAN(m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting) = True Then
                        ' Must run before registration because it assigns fresh sequential AuthNo
                        ' values and marks every user Appended; see renumberAuthNo for the
                        ' DeviceAndExtServer case.
                        renumberAuthNo(m_targetDevice.DeviceDataVLAN.Authentication.UserCollection, m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType)
                        RaiseEvent NextProgress(80)
                        bResult = RegistUserAuthSettingVLAN(m_targetDevice.DeviceDataVLAN.Authentication.UserCollection, m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.AuthMode)
                        If bResult = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH
                            Return False
                        End If

                        bResult = SetUserCounterVLAN(m_targetDevice.DeviceDataVLAN.Authentication.UserCollection)
                        If bResult = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                            Return False
                        End If
                        'カード認証の場合は、DeviceAuthMethodを書き込む
                        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") _
                        Then
                            bResult = WriteUserAuthDataVLAN(m_targetDevice.DeviceDataVLAN.Authentication.UserCollection, False)
                            If bResult = False Then
                                LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                                Return False
                            End If
                            'BiometricAuth の時は
                        ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") _
                        Then
                            Dim oRegistUserCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection
                            ' The registration list from the target feeds
                            ' CreateBiometricRegiserUserList_Au102 together with the before VLAN
                            ' user list, and only the resulting collection is written.
                            oRegistUserCollection = Converter.CAuthDataUtility.CreateRegistUserListVLAN(m_targetDevice)
                            Dim oBioUserCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection = Nothing
                            oBioUserCollection = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, oRegistUserCollection)
                            bResult = WriteUserAuthDataVLAN(oBioUserCollection, False)
                            If bResult = False Then
                                LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                                Return False
                            End If

                        End If

                        'PublicUserの登録
                        bResult = WritePublicUserVLAN()
                        If bResult = False Then
                            LastError = ESDKLIBERROR.SET_AUTHSETTING
                            Return False
                        End If
                    End If

                    '機能ごとの制限の変更（認証に伴い追加される権限があればそれを付与）
					bResult = WriteOperationLevelSetting()
                    If bResult = False Then
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If

                    RaiseEvent NextProgress(90)

                    ' Reached only after every write step succeeded, so after any earlier failure
                    ' the backup file stays on disk for the restore info set in Finally.
                    IO.File.Delete(sBackupFileFullPath)

                    ' The device is re-read after writing so the result reflects what the device
                    ' actually holds. Address and admin data are reloaded only when the matching
                    ' load function is enabled.
                    bResult = GetAuthData()
                    If bResult = False Then
                        Return False
                    End If
                    bResult = GetAuthDataVLAN()
                    If bResult = False Then
                        Return False
                    End If

                    If m_DeviceManagementInfo.IsLoadFunction(EFunction.ADDRESS) Then
                        bResult = GetAddressData()
                        If bResult = False Then
                            Return False
                        End If
                    End If

                    If m_DeviceManagementInfo.IsLoadFunction(EFunction.SYSTEM) Then
                        bResult = GetAdminData()
                        If bResult = False Then
                            Return False
                        End If
                    End If

                    RaiseEvent NextProgress(98)

                    ' MaxNumberOfBox sets how many user boxes are read. If Convert.ToInt32 throws
                    ' on its value, the Catch below maps the exception to SET_AUTHSETTING.
                    If GetBoxData(System.Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                        Return False
                    End If

                    ' In this branch both the normal and the VLAN re-read authentication go into
                    ' the result's DeviceDataB02.
                    m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                    m_ResultDevice.DeviceDataB02VLAN.Authentication = m_targetDevice.DeviceDataB02VLAN.Authentication.Copy

                    If m_DeviceManagementInfo.IsLoadFunction(EFunction.ADDRESS) Then
                        'Address設定の場合はBoxNameのみ取得後にUserBoxListから設定できる
                        Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy

                        Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        m_ResultDevice.DeviceDataB02VLAN.Address = m_targetDevice.DeviceDataB02VLAN.Address.Copy
                    End If

                Else
                    '競合チェック
                    '認証モード、Information Details、MarketAreaが変更されていたらエラー
                    If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                        LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                        Return False
                    End If

                    If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                        'Security ModeをHighに設定している機器で実行した場合、Device Registrationの競合とする
                        LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                        Return False
                    End If

                    If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                        LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                        Return False
                    End If

                    RaiseEvent NextProgress(50)

                    ' Same backup naming and encrypted save as the VLAN branch; the path is
                    ' remembered for the restore info in Finally.
                    sBackupFileFullPath = m_DataFolder & IO.Path.DirectorySeparatorChar & BackupV71.CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), BackupV71.CBackupConst.EFunctionType.SystemCommon)
                    bResult = BackupV71.CBackupDataFactory.SaveWithCryptoTo(BackupV71.CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), Me.m_targetDevice, BackupV71.CBackupConst.EFunctionType.SystemCommon), sBackupFileFullPath, Me.m_CryptoKey)
                    If bResult = False Then
                        LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                        Return False
                    End If

                    '機器のデータを書き込み後の状態で更新する
                    m_targetDevice.DeviceData = m_AfterDeviceData.Copy
                    RaiseEvent NextProgress(60)

                    'Admin
                    Dim bIsAuthTypeServer As Boolean
                    bIsAuthTypeServer = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer

                    'セキュリティモードハイの時はADMIN NO1で上書き
                    Converter.CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)
                    Converter.CAuthDataUtility.ForceChangeForFromAddress(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, m_targetDevice.DeviceDataB02.Authentication.AuthSetting, m_targetDevice.DeviceData.Authentication.AuthSetting)
                    'Track Management有りからTrack Management無しのモードに移行する場合は
                    'Track Account及びCardを削除しておく必要がある
                    If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                        If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = False Then
                            If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                'Publicの変更を伴わない場合はBKUP時と同様の取り扱い
                                bResult = DeleteTrackAll(True)
                            Else
                                bResult = DeleteTrackAll(False)
                            End If
                        Else
                            bResult = DeleteTrackAll(False)
                        End If

                        If bResult = False Then
                            LastError = ESDKLIBERROR.DELETE_TRACK
                            Return False
                        End If
                    End If
                    'Group/PublicからPrivate Boxにする場合
                    If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                        'Private： ログイン前の設定と、ログイン後の設定でサーバーが異なる場合のみ変更する
                        bResult = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList)
                        If bResult = False Then
                            LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                            Return False
                        End If
                    End If

                    ' Pre-write user deletion with the same rule as for tracks: True only when
                    ' user auth goes off and the option is E_Delete.
                    If isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                        If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = False Then
                            If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                'Publicの変更を伴わない場合はBKUP時と同様の取り扱い
                                bResult = DeleteUserAll(True)
                            Else
                                bResult = DeleteUserAll(False)
                            End If
                        Else
                            bResult = DeleteUserAll(False)
                        End If
                        If bResult = False Then
                            LastError = ESDKLIBERROR.DELETE_USER
                            Return False
                        End If

                    End If

                    '認証関連設定変更
                    bResult = WriteAuthentication()
                    If bResult = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If

                    '既存Track削除
                    If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        bResult = DeleteTrackAll(False)
                        If bResult = False Then
                            LastError = ESDKLIBERROR.DELETE_TRACK
                            Return False
                        End If
                    End If

                    '既存ユーザ削除
                    If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        bResult = DeleteUserAll(False)
                        If bResult = False Then
                            LastError = ESDKLIBERROR.DELETE_USER
                            Return False
                        End If
                    End If

                    '認証関連設定変更
                    If isUserAuthOnVLAN(m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting) Then
                        If isUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) = False Then
                            If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                'Publicの変更を伴わない場合はBKUP時と同様の取り扱い
                                bResult = DeleteUserAllVLAN(True)
                            Else
                                bResult = DeleteUserAllVLAN(False)
                            End If
                        Else
                            bResult = DeleteUserAllVLAN(False)
                        End If
                        If bResult = False Then
                            LastError = ESDKLIBERROR.DELETE_USER
                            Return False
                        End If
                    End If

                    If isUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) Then
                        bResult = DeleteUserAllVLAN(False)
                        If bResult = False Then
                            LastError = ESDKLIBERROR.DELETE_USER
                            Return False
                        End If
                    End If

                    ' Maps old track IDs to new ones. It stays empty unless the track block below
                    ' runs, and updateLinkTrackID then changes nothing.
                    Dim htLinkTrackID As New Hashtable

                    ' Tracks are re-registered only when track management is on both before and
                    ' after. The order is fixed: renumber IDs (which fills htLinkTrackID), convert
                    ' simple-mode fields, register, set counters.
                    If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) _
                    AndAlso isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, htLinkTrackID)
                        convertTrackData(m_targetDevice)
                        bResult = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                        If bResult = False Then
                            LastError = ESDKLIBERROR.SET_TRACK
                            Return False
                        End If
                        RaiseEvent NextProgress(70)
                        bResult = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                        If bResult = False Then
                            LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                            Return False
                        End If
                    End If

                    'ユーザー登録
                    If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) _
                    AndAlso isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                        If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                            ' Must follow renumberTrackID so that, for example, a user linked to
                            ' old track "9", which became "2", is relinked to "2".
                            updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, htLinkTrackID)
                        Else
                            clearLinkTrack(m_targetDevice.DeviceData.Authentication.UserCollection, htLinkTrackID)
                        End If
                        renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType)

                        RaiseEvent NextProgress(80)

                        bResult = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                        If bResult = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH
                            Return False
                        End If

                        bResult = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                        If bResult = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                            Return False
                        End If
                        'カード認証の場合は、DeviceAuthMethodを書き込む
                        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") _
                        Then
                            bResult = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)
                            If bResult = False Then
                                LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                                Return False
                            End If
                            'BiometricAuth の時は
                        ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") _
                        Then
                            Dim oRegistUserCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection
                            oRegistUserCollection = Converter.CAuthDataUtility.CreateRegistUserList(m_targetDevice, False)
                            Dim oBioUserCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection = Nothing
                            oBioUserCollection = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, oRegistUserCollection)
                            bResult = WriteUserAuthData(oBioUserCollection, False)
                            If bResult = False Then
                                LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                                Return False
                            End If
                        End If

                        'PublicUserの登録
                        bResult = WritePublicUser()
                        If bResult = False Then
                            LastError = ESDKLIBERROR.SET_AUTHSETTING
                            Return False
                        End If
                    End If

                    ' Any simple track mode other than None in the new settings hands every Group
                    ' box to its track through ChangeBoxTypeToGroup.
                    If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> DataObjectV71.Device.UserAuth.CAuthSetting.ETrackModeSimple.None Then
                        bResult = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        If bResult = False Then
                            LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                            Return False
                        End If
                    End If

                    '機能ごとの制限の変更（認証に伴い追加される権限があればそれを付与）
					bResult = WriteOperationLevelSetting()
                    If bResult = False Then
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If

                    RaiseEvent NextProgress(90)

                    ' As in the VLAN branch, the backup is removed only once every write has
                    ' succeeded.
                    IO.File.Delete(sBackupFileFullPath)

                    bResult = GetAuthData()
                    If bResult = False Then
                        Return False
                    End If
                    bResult = GetAuthDataVLAN()
                    If bResult = False Then
                        Return False
                    End If

                    If m_DeviceManagementInfo.IsLoadFunction(EFunction.ADDRESS) Then
                        bResult = GetAddressData()
                        If bResult = False Then
                            Return False
                        End If
                    End If

                    If m_DeviceManagementInfo.IsLoadFunction(EFunction.SYSTEM) Then
                        bResult = GetAdminData()
                        If bResult = False Then
                            Return False
                        End If
                    End If

                    RaiseEvent NextProgress(98)

                    If GetBoxData(System.Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                        Return False
                    End If

                    ' Only the non-VLAN authentication and address are copied into the result
                    ' here.
                    m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

                    If m_DeviceManagementInfo.IsLoadFunction(EFunction.ADDRESS) Then
                        'Address設定の場合はBoxNameのみ取得後にUserBoxListから設定できる
                        Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy

                    End If

                End If

                ' Returns True only from inside the Try, so the Finally sees LastError still
                ' NO_ERROR and logs success.
                Return True
            Catch ex As Exception
                ' An unexpected exception keeps an error code already set by a step and otherwise
                ' becomes SET_AUTHSETTING. The function then falls through and returns False.
                If LastError = ESDKLIBERROR.NO_ERROR Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                End If
            Finally
                ' Cleanup is wrapped in its own Try, so an exception while unlocking or logging
                ' out cannot replace the result already decided.
                Try
                    '失敗した場合のバックアップファイルを設定する
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        ' The restore info is enabled only if a backup path was built, which is
                        ' the case only for failures at or after the backup step; it records the
                        ' file name without the folder.
                        If sBackupFileFullPath.Equals("") = False Then
                            Me.m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim oFileInfo As IO.FileInfo
                            oFileInfo = New IO.FileInfo(sBackupFileFullPath)
                            Me.m_DeviceManagementInfo.SuperRestoreInfo.FileName = oFileInfo.Name
                        End If

                        ' Conflict errors are logged as "ConflictData" because no device call
                        ' failed. Every other error calls GetLastOpenApiError.
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, _
                            ESDKLIBERROR.CONFLICT_MARKETAREA, _
                            ESDKLIBERROR.CONFLICT_SECURITY_MODE, _
                            ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                            Case Else
                                Me.GetLastOpenApiError()
                        End Select
                    End If

                    ' Runs on every exit from the Try: unlock, optional wait, status read, logout,
                    ' optional wait, then a success or error footer chosen by LastError, and the
                    ' log is closed last.
                    ExitDeviceLock()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    GetDeviceStatus()
                    Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    myLogger.Close()
                Catch ex As Exception

                End Try
            End Try
        End Function

        ''' <summary>
        ''' Rewrites the fields of each track in DeviceData only when one simple track mode is
        ''' Password and the other is Account. Here DeviceDataB02 supplies the mode held in
        ''' eAfterSimpleMode and DeviceData supplies eBeforeSimpleMode. Equal modes, or any other
        ''' pair, leave the tracks untouched.
        ''' </summary>
        Private Sub convertTrackData(ByVal device As CDevice)
            Dim bSimpleToEasy As Boolean = False
            Dim eAfterSimpleMode As DataObjectV71.Device.UserAuth.CAuthSetting.ETrackModeSimple
            eAfterSimpleMode = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            Dim eBeforeSimpleMode As DataObjectV71.Device.UserAuth.CAuthSetting.ETrackModeSimple
            eBeforeSimpleMode = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode
            If eAfterSimpleMode = DataObjectV71.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password _
            AndAlso eBeforeSimpleMode = DataObjectV71.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account Then
                bSimpleToEasy = True
            ElseIf eAfterSimpleMode = DataObjectV71.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account _
            AndAlso eBeforeSimpleMode = DataObjectV71.Device.UserAuth.CAuthSetting.ETrackModeSimple.Password Then
                bSimpleToEasy = True
            End If

            If bSimpleToEasy Then
                Dim oTracks As DataObjectV71.Device.UserAuth.CTrackInfoCollection
                oTracks = device.DeviceData.Authentication.TrackCollection
                ' If DeviceData is in Account mode, a track with TrackPassword "1234" ends with
                ' TrackName "1234" and an empty TrackInfo. In Password mode, TrackName "A1" is
                ' copied into both TrackPassword and TrackInfo.
                For index As Integer = 0 To oTracks.Count - 1
                    '対象先のSimpleモードと現在のSimpleモードの情報を利用して位置を変換するルールを決定するのが望ましい
                    'しかし現状は変換できる組み合わせは１つのみ
                    If eBeforeSimpleMode = DataObjectV71.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account Then
                        '名前を非表示にして、カード名をパスワードとして設定
                        oTracks(index).TrackSetting.TrackName = oTracks(index).TrackSetting.TrackPassword
                        oTracks(index).TrackSetting.TrackInfo = ""
                    Else
                        'パスワードを非表示にして、カード名をパスワードとして設定
                        oTracks(index).TrackSetting.TrackPassword = oTracks(index).TrackSetting.TrackName
                        oTracks(index).TrackSetting.TrackInfo = oTracks(index).TrackSetting.TrackName
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Re-owns every box whose attribute is "Private" to the user who created it, one
        ''' AppReqChangeUserBoxOwner request per box. Returns False on an exception, or on a
        ''' rejected request when CanContinueBoxChange is False; otherwise it returns True even if
        ''' some boxes were skipped.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, _
                                             ByVal oUserInfoCollection As CUserInfoCollection, _
                                             ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
            Dim sRequest As String
            Dim sResponse As String
            Dim iMin As Integer = 0
            Dim iMax As Integer = 1000
            Dim oBoxInfo As CBoxInfo
            Dim bResultUserInfo As Boolean = True

            'ServerInfoListからServer IndexのHashtable作成
            Dim oServerIndex As New Hashtable

            Try
                ' Only entries flagged IsEntry are indexed by server name. A repeated name keeps
                ' the index of its last entry, and a Nothing list leaves the table empty, so no
                ' request gets a ServerIndex element.
                If oAuthenticationServerInfoList Is Nothing = False Then
                    For Each oServerInfo As Parameter.CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If oServerInfo.IsEntry Then
                            oServerIndex(oServerInfo.ServerName) = System.Convert.ToInt16(oServerInfo.Index)
                        End If
                    Next
                End If

                For i As Integer = 0 To oUserBoxList.Count - 1
                    oBoxInfo = oUserBoxList(i)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        ' For example, with entry "srvA" at index 2, a box on "srvA" gets
                        ' "<ServerIndex>2</ServerIndex>" after its UserName, while a box on an
                        ' unlisted server gets no ServerIndex element.
                        If oServerIndex.Contains(oBoxInfo.ServerName) Then
                            Dim usi As Int16 = System.Convert.ToInt16(oServerIndex(oBoxInfo.ServerName))
                            sRequest = String.Format("<AppReqChangeUserBoxOwner>" & _
                                                         "<OperatorInfo>" & _
                                                             "<AuthKey>{0}</AuthKey>" & _
                                                         "</OperatorInfo>" & _
                                                         "<LockKey>{1}</LockKey>" & _
                                                         "<NewOwnerInfo>" & _
                                                             "<UserType>User</UserType>" & _
                                                             "<UserName>{2}</UserName>{3}" & _
                                                         "</NewOwnerInfo>" & _
                                                         "<BoxInfo>" & _
                                                             "<BoxID>{4}</BoxID>" & _
                                                         "</BoxInfo>" & _
                                                     "</AppReqChangeUserBoxOwner>", _
                                                         m_AuthKey, _
                                                         m_LockKey, _
                                                         System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), _
                                                         String.Format("<ServerIndex>{0}</ServerIndex>", usi.ToString), _
                                                         oBoxInfo.BoxID)
                        Else
                            sRequest = String.Format("<AppReqChangeUserBoxOwner>" & _
                                                   "<OperatorInfo>" & _
                                                       "<AuthKey>{0}</AuthKey>" & _
                                                   "</OperatorInfo>" & _
                                                   "<LockKey>{1}</LockKey>" & _
                                                   "<NewOwnerInfo>" & _
                                                       "<UserType>User</UserType>" & _
                                                       "<UserName>{2}</UserName>{3}" & _
                                                   "</NewOwnerInfo>" & _
                                                   "<BoxInfo>" & _
                                                       "<BoxID>{4}</BoxID>" & _
                                                   "</BoxInfo>" & _
                                               "</AppReqChangeUserBoxOwner>", _
                                                   m_AuthKey, _
                                                   m_LockKey, _
                                                   System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), _
                                                   "", _
                                                   oBoxInfo.BoxID)
                        End If

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_In", sRequest)
                        sResponse = m_Req.Request("AppReqChangeUserBoxOwner", iMin, iMax, sRequest)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Out", sResponse)

                        ' The last response is kept in m_Response, and on a rejection its fault
                        ' goes into m_Fault, which LastSdkErrorInfo and LastOpenAPIErrorDetail
                        ' read afterwards.
                        m_Response = sResponse
                        If CMessageUtility.IsAck(sResponse, m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate", False, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                            ' CanContinueBoxChange decides whether a rejected box is skipped,
                            ' leaving the result True, or ends the loop with False.
                            If CanContinueBoxChange Then
                                Continue For
                            Else
                                bResultUserInfo = False
                                Exit For
                            End If
                        End If

                        log("ChangeBoxTypeToPrivate", True, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                    End If
                Next
            Catch ex As Exception
                bResultUserInfo = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

            Return bResultUserInfo
        End Function

        ''' <summary>
        ''' Same re-owning of Private boxes as ChangeBoxTypeToPrivate, with the same server-index
        ''' lookup, escaping and continue-or-stop rule. Only the XML log tags differ; the success
        ''' and failure log entries still use the "ChangeBoxTypeToPrivate" name.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivateVLAN(ByVal oUserBoxList As CUserBoxList, _
                                                      ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
            Dim sRequest As String
            Dim sResponse As String
            Dim iMin As Integer = 0
            Dim iMax As Integer = 1000
            Dim oBoxInfo As CBoxInfo
            Dim bResultUserInfo As Boolean = True

            'ServerInfoListからServer IndexのHashtable作成
            Dim oServerIndex As New Hashtable

            Try
                If oAuthenticationServerInfoList Is Nothing = False Then
                    For Each oServerInfo As Parameter.CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If oServerInfo.IsEntry Then
                            oServerIndex(oServerInfo.ServerName) = System.Convert.ToInt16(oServerInfo.Index)
                        End If
                    Next
                End If

                For i As Integer = 0 To oUserBoxList.Count - 1
                    oBoxInfo = oUserBoxList(i)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        If oServerIndex.Contains(oBoxInfo.ServerName) Then
                            Dim usi As Int16 = System.Convert.ToInt16(oServerIndex(oBoxInfo.ServerName))
                            sRequest = String.Format("<AppReqChangeUserBoxOwner>" & _
                                                         "<OperatorInfo>" & _
                                                             "<AuthKey>{0}</AuthKey>" & _
                                                         "</OperatorInfo>" & _
                                                         "<LockKey>{1}</LockKey>" & _
                                                         "<NewOwnerInfo>" & _
                                                             "<UserType>User</UserType>" & _
                                                             "<UserName>{2}</UserName>{3}" & _
                                                         "</NewOwnerInfo>" & _
                                                         "<BoxInfo>" & _
                                                             "<BoxID>{4}</BoxID>" & _
                                                         "</BoxInfo>" & _
                                                     "</AppReqChangeUserBoxOwner>", _
                                                         m_AuthKey, _
                                                         m_LockKey, _
                                                         System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), _
                                                         String.Format("<ServerIndex>{0}</ServerIndex>", usi.ToString), _
                                                         oBoxInfo.BoxID)
                        Else
                            sRequest = String.Format("<AppReqChangeUserBoxOwner>" & _
                                                   "<OperatorInfo>" & _
                                                       "<AuthKey>{0}</AuthKey>" & _
                                                   "</OperatorInfo>" & _
                                                   "<LockKey>{1}</LockKey>" & _
                                                   "<NewOwnerInfo>" & _
                                                       "<UserType>User</UserType>" & _
                                                       "<UserName>{2}</UserName>{3}" & _
                                                   "</NewOwnerInfo>" & _
                                                   "<BoxInfo>" & _
                                                       "<BoxID>{4}</BoxID>" & _
                                                   "</BoxInfo>" & _
                                               "</AppReqChangeUserBoxOwner>", _
                                                   m_AuthKey, _
                                                   m_LockKey, _
                                                   System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), _
                                                   "", _
                                                   oBoxInfo.BoxID)
                        End If

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivateVLAN_In", sRequest)
                        sResponse = m_Req.Request("AppReqChangeUserBoxOwner", iMin, iMax, sRequest)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivateVLAN_Out", sResponse)

                        m_Response = sResponse
                        If CMessageUtility.IsAck(sResponse, m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate", False, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                            If CanContinueBoxChange Then
                                Continue For
                            Else
                                bResultUserInfo = False
                                Exit For
                            End If
                        End If

                        log("ChangeBoxTypeToPrivate", True, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                    End If
                Next
            Catch ex As Exception
                bResultUserInfo = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

            Return bResultUserInfo
        End Function

        ''' <summary>
        ''' Hands every box whose attribute is "Group" to a Track owner, with the box's TrackID used
        ''' as both UserName and TrackID and a fixed ServerIndex of 1. Rejections follow the
        ''' CanContinueBoxChange rule and exceptions return False.
        ''' </summary>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim sRequest As String
            Dim sResponse As String
            Dim iMin As Integer = 0
            Dim iMax As Integer = 1000
            Dim oBoxInfo As CBoxInfo
            Dim bResultTrackInfo As Boolean = True

            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    oBoxInfo = oUserBoxList(i)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                        sRequest = String.Format("<AppReqChangeUserBoxOwner>" & _
                                                     "<OperatorInfo>" & _
                                                         "<AuthKey>{0}</AuthKey>" & _
                                                     "</OperatorInfo>" & _
                                                     "<LockKey>{1}</LockKey>" & _
                                                     "<NewOwnerInfo>" & _
                                                         "<UserType>Track</UserType>" & _
                                                         "<UserName>{2}</UserName><ServerIndex>1</ServerIndex>" & _
                                                         "<TrackID>{3}</TrackID>" & _
                                                     "</NewOwnerInfo>" & _
                                                     "<BoxInfo>" & _
                                                         "<BoxID>{4}</BoxID>" & _
                                                     "</BoxInfo>" & _
                                                 "</AppReqChangeUserBoxOwner>", _
                                                     m_AuthKey, _
                                                     m_LockKey, _
                                                     oBoxInfo.TrackID, _
                                                     oBoxInfo.TrackID, _
                                                     oBoxInfo.BoxID)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_In", sRequest)
                        sResponse = m_Req.Request("AppReqChangeUserBoxOwner", iMin, iMax, sRequest)

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_Out", sResponse)
                        m_Response = sResponse
                        If CMessageUtility.IsAck(sResponse, m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                            ' Success and failure entries are logged with the box ID and its
                            ' TrackID rather than a user name.
                            log("ChangeBoxTypeToPrivate_Group", False, oBoxInfo.BoxID, oBoxInfo.TrackID)
                            If CanContinueBoxChange Then
                                Continue For
                            Else
                                bResultTrackInfo = False
                                Exit For
                            End If
                        End If

                        log("ChangeBoxTypeToPrivate_Group", True, oBoxInfo.BoxID, oBoxInfo.TrackID)
                    End If
                Next
            Catch ex As Exception
                bResultTrackInfo = False
                log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try

            Return bResultTrackInfo
        End Function

        ''' <summary>
        ''' Hands every Group or Private box to the Public owner. Private boxes send TrackID "1",
        ''' while Group boxes send their own TrackID. Failure handling follows the same
        ''' CanContinueBoxChange rule as the other owner changes.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim sRequest As String
            Dim sResponse As String
            Dim iMin As Integer = 0
            Dim iMax As Integer = 1000
            Dim oBoxInfo As CBoxInfo
            Dim bResultTrackInfo As Boolean = True

            Try
                Dim sTrackID As String

                For i As Integer = 0 To oUserBoxList.Count - 1
                    oBoxInfo = oUserBoxList(i)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" _
                    Or oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            sTrackID = "1"
                        Else
                            sTrackID = oBoxInfo.TrackID
                        End If

                        sRequest = String.Format("<AppReqChangeUserBoxOwner>" &
                                                    "<OperatorInfo>" &
                                                        "<AuthKey>{0}</AuthKey>" &
                                                    "</OperatorInfo>" &
                                                    "<LockKey>{1}</LockKey>" &
                                                    "<NewOwnerInfo>" &
                                                        "<UserType>Public</UserType>" &
                                                        "<UserName>Public</UserName>" &
                                                        "<ServerIndex>1</ServerIndex>" &
                                                        "<TrackID>{2}</TrackID>" &
                                                    "</NewOwnerInfo>" &
                                                    "<BoxInfo>" &
                                                        "<BoxID>{3}</BoxID>" &
                                                    "</BoxInfo>" &
                                                "</AppReqChangeUserBoxOwner>",
                                                     m_AuthKey,
                                                     m_LockKey,
                                                     sTrackID,
                                                     oBoxInfo.BoxID)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_In", sRequest)
                        sResponse = m_Req.Request("AppReqChangeUserBoxOwner", iMin, iMax, sRequest)

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_Out", sResponse)
                        m_Response = sResponse
                        If CMessageUtility.IsAck(sResponse, m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                            log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
                            If CanContinueBoxChange Then
                                Continue For
                            Else
                                bResultTrackInfo = False
                                Exit For
                            End If
                        End If

                        log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
                    End If
                Next
            Catch ex As Exception
                bResultTrackInfo = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            Return bResultTrackInfo
        End Function

        ''' <summary>
        ''' Renumbers tracks in list order from "1" and mirrors each new ID into the counter. Every
        ''' track is marked Appended, and each old ID is recorded against its new one for
        ''' updateLinkTrackID.
        ''' </summary>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, _
                                    ByVal oTrackIDLinkTable As Hashtable)
            Dim sFromTrackID As String
            Dim sToTrackID As String
            For i As Integer = 0 To oTrackInfoCollection.Count - 1
                sFromTrackID = oTrackInfoCollection(i).TrackSetting.TrackID
                sToTrackID = (i + 1).ToString
                oTrackInfoCollection(i).TrackSetting.TrackID = sToTrackID
                oTrackInfoCollection(i).TrackCounter.TrackID = sToTrackID
                oTrackInfoCollection(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                ' For example, tracks "5" and "9" become "1" and "2", and the table holds "5"→"1"
                ' and "9"→"2". A repeated old ID keeps only the last new ID it was given.
                oTrackIDLinkTable(sFromTrackID) = sToTrackID
            Next
        End Sub

        ''' <summary>
        ''' Relinks each user through the old-to-new track table. Users with a Nothing or empty
        ''' TrackID are skipped, and an ID missing from the table, such as "7" when only "5" and "9"
        ''' were renumbered, is kept unchanged.
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, _
                                  ByVal oLinkHash As Hashtable)
            Dim sTrackID As String
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                sTrackID = oUserInfoCollection(i).AuthUserSetting.TrackID
                If sTrackID Is Nothing = False _
                AndAlso sTrackID.Equals("") = False Then

                    'ログイン時の設定状態を参照
                    If oLinkHash.ContainsKey(sTrackID) Then
                        oUserInfoCollection(i).AuthUserSetting.TrackID = System.Convert.ToString(oLinkHash(sTrackID))
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Empties the track ID and name of every user, used when the new mode has no track
        ''' management, so that no user refers to a track that no longer exists.
        ''' </summary>
        Private Sub clearLinkTrack(ByVal oUserInfoCollection As CUserInfoCollection, _
                                        ByVal oLinkHash As Hashtable)
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                oUserInfoCollection(i).AuthUserSetting.TrackID = ""
                oUserInfoCollection(i).AuthUserSetting.TrackName = ""
            Next
        End Sub

        ''' <summary>
        ''' Numbers users "1", "2", "3"… in list order for the counters and marks every entry
        ''' Appended, ready for the re-registration that follows the deletions. For
        ''' "DeviceAndExtServer" the user setting's AuthNo is left blank, while the counter still
        ''' gets the sequence number.
        ''' </summary>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection, ByVal sAuthType As String)
            Dim sAuthNo As String
            Dim bIsUserSpecialCase As Boolean = False

            If sAuthType.Equals("DeviceAndExtServer") = True Then
                bIsUserSpecialCase = True
            End If

            For i As Integer = 0 To oUserInfoCollection.Count - 1
                sAuthNo = (i + 1).ToString
                If bIsUserSpecialCase = True Then
                    oUserInfoCollection(i).AuthUserSetting.AuthNo = ""
                Else
                    oUserInfoCollection(i).AuthUserSetting.AuthNo = sAuthNo
                End If
                oUserInfoCollection(i).AuthCounter.AuthNo = sAuthNo
                oUserInfoCollection(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
            Next
        End Sub

        ''' <summary>
        ''' Returns the result device, not the target passed to the constructor; it is meaningful
        ''' only after Execute has run.
        ''' </summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property
        Public Event PauseProgress(ByVal IsContinue As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd
        Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property
        ''' <summary>
        ''' Converts between the fault code string in m_Fault and an integer, so it relies on the
        ''' last failing request having set m_Fault.
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = CStr(value)
            End Set
        End Property

        Public Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As CSdkSequence.ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' Returns an empty string when no fault has been recorded, otherwise the fault string from
        ''' the last rejected request.
        ''' </summary>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                If m_Fault Is Nothing Then
                    Return ""
                Else
                    Return m_Fault.faultstring
                End If
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property

        ''' <summary>
        ''' Raised with rising percentages (10, 20, 30, 40, 50, 60, 70 on the track path, 80, 90,
        ''' 98, 100) as WriteDeviceInfo and Execute reach each stage.
        ''' </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' True when any of the ADMIN, SCAN or ADDRESS load configurations is set to load from the
        ''' device; checks stop at the first match.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.ADMIN) = True Then
                Return True
            ElseIf isLoadFromDevice(_DeviceManagementInfo, EFunction.SCAN) = True Then
                Return True
            ElseIf isLoadFromDevice(_DeviceManagementInfo, EFunction.ADDRESS) = True Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' A function counts as loaded from the device only when its configuration both has DoLoad
        ''' set and uses the LoadFromDevice option.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
            Dim oLoadConfig As CLoadConfig
            oLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If oLoadConfig.DoLoad = True AndAlso oLoadConfig.LoadOption = ELoadOption.LoadFromDevice Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Tells listeners that progress is paused, then disables Parent through Invoke so the form
        ''' is changed on its own thread. progressResume undoes the two steps in reverse order.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), False)
        End Sub

        Private Sub progressResume()
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), True)
            RaiseEvent PauseProgress(True)
        End Sub


        ''' <summary>
        ''' Returns an empty string when no logger has been created, otherwise the logger's file
        ''' name.
        ''' </summary>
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
        ''' Called only through EnablerDelegate and Invoke, so it runs on Parent's UI thread.
        ''' </summary>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub


        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        ''' <summary>
        ''' Defaults to E_Public. Only E_Delete makes the delete calls in WriteDeviceInfo pass True,
        ''' and only when the mode change turns user auth or track management off.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        ''' <summary>
        ''' Write-only, so it must be set before Execute for the E_Delete behaviour to apply.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
            Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

    End Class
End Namespace
