' Changes a device's authentication mode as an IComExecutable sequence. The host sets
' DeviceManagementInfo, Parent and optionally BoxDeleteOption, calls Execute, follows
' NextProgress, PauseProgress and TakEnd, then reads ExecuteResult and Device. Execute snapshots
' the target's DeviceDataB02 and DeviceData sets, plain and VLAN, and calls WriteDeviceInfo. That
' method connects, logs in, locks the device and checks the audit log. It then rereads the device
' and stops if it changed since the snapshot, saves an encrypted backup, deletes and rewrites
' users, tracks and box owners, and rereads everything. On success Execute builds the result
' device from the reread data.
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.BackupV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV74.ComSequence
	''' <summary>
	''' change authentication mode.
	''' this sequence not write a autorization data.(only change authentication mode.)
	''' </summary>
	''' <remarks></remarks>
	Public Class CChangeAuthModeWriteSequence : Inherits CSdkSequence
		Implements IComExecutable

		Public Event OnProgress(ByVal percentage As Integer)
		''' <summary>
		''' Result handed back through Device: a copy of the target taken at the start of Execute,
		''' overwritten with reread data only when WriteDeviceInfo succeeds.
		''' </summary>
		Private m_ResultDevice As CDevice
		''' <summary>
		''' Key passed to SaveWithCryptoTo to encrypt the backup file written before any change
		''' reaches the device; kept from the constructor.
		''' </summary>
		Private m_CryptoKey As String
		''' <summary>
		''' Outcome of the last Execute, exposed through ExecuteResult; stays False after a failed
		''' run or a missing target.
		''' </summary>
		Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner for the audit-log dialogs, and the form that is disabled while a Yes/No answer is
        ''' awaited; it must be set through Parent before WriteDeviceInfo reaches those dialogs,
        ''' because both progress helpers call Invoke on it.
        ''' </summary>
        Private m_Parent As Form
        ''' <summary>
        ''' Only E_Delete changes behaviour: it makes the user and track deletions pass True when a
        ''' mode is switched from on to off. The default E_Public, like any other value, passes
        ''' False in every case.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        ''' <summary>
        ''' Raised with False when the sequence stops to wait for a user answer and with True when
        ''' it resumes, so the host can pause and restart its progress display.
        ''' </summary>
        Public Event PauseProgress(ByVal IsProgress As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Raised at the end of every Execute, after ExecuteResult and Device are final, including
        ''' the early exit taken when there is no target device.
        ''' </summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd

        ''' <summary>
        ''' DeviceManagementInfo Propety
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property DeviceManagementInfo() As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                ' The backing field is not declared in this class; WriteDeviceInfo uses it for
                ' Connect, the backup file name, load checks and restore information, so it must
                ' be set before Execute.
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Last SDK Error Infomation
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The fault code is held as text: reading parses it with CType, so "12" gives 12,
                ' and writing stores CStr(value).
                Return CType(m_Fault.faultcode, Integer)
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Last Error Infomation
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
        ''' Last Error Infomation Detail
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' When no fault has been recorded yet, this reads as an empty string instead of
                ' failing.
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
        ''' NextProgress event(Imprementation)
        ''' </summary>
        ''' <remarks></remarks>
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' Keeps the device to change, the backup key and the VLAN flag, which chooses the write
        ''' path in WriteDeviceInfo; the log and data folders go to the base constructor.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _bIsVLAN_Detail As Boolean)
			MyBase.New(_LogFolder, _DataFolder)
			m_CryptoKey = _CryptoKey
			m_targetDevice = _TargetDevice
            m_IsVLAN_Detail = _bIsVLAN_Detail
		End Sub

        ''' <summary>
        ''' From this Function Select device Execution
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets pending window messages run before the long device exchange starts.
            System.Windows.Forms.Application.DoEvents()
            RaiseEvent NextProgress(10)

            ' With no target there is nothing to write: the result is False, TakEnd still fires,
            ' and Device keeps whatever it held before.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Return
            End If

            ' Taken before any device traffic, so a failed run hands back an untouched copy of the
            ' input through Device.
            m_ResultDevice = m_targetDevice.Copy()

            m_LastError = ESDKLIBERROR.NO_ERROR
            ' The first snapshot is compared later with the authentication reread into
            ' DeviceDataB02, to detect changes made on the device meanwhile; the second is
            ' reinstated into DeviceData just before writing.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy

            ' The same pair for VLAN data; the VLAN before snapshot is compared only on the
            ' m_IsVLAN_Detail path.
            m_BeforeDeviceDataVLAN = m_targetDevice.DeviceDataB02VLAN.Copy
            m_AfterDeviceDataVLAN = m_targetDevice.DeviceDataVLAN.Copy
            ' All device work and its cleanup happen inside WriteDeviceInfo; its Boolean becomes
            ' the public ExecuteResult.
            m_ExecuteResult = WriteDeviceInfo()
            RaiseEvent NextProgress(100)
            ' On success the result starts from the pre-write snapshot and takes authentication,
            ' boxes, addresses and admin settings from what WriteDeviceInfo reread into the
            ' target's DeviceDataB02. DeviceData and DeviceDataB02 of the result then describe the
            ' device as it is now, while DeviceDataB01 keeps the pre-write snapshot.
            If m_ExecuteResult = True Then
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceDataB01VLAN = m_BeforeDeviceDataVLAN.Copy
                m_ResultDevice.DeviceDataVLAN = m_BeforeDeviceDataVLAN.Copy
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
                m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
                m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy
                ' Copied after the overlays above so DeviceDataB02 equals the updated DeviceData;
                ' this also replaces the Authentication that WriteDeviceInfo set on it.
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy

                ' For VLAN data only authentication and addresses are overlaid; every other VLAN
                ' part stays as in the snapshot.
                m_ResultDevice.DeviceDataVLAN.Authentication = m_targetDevice.DeviceDataB02VLAN.Authentication.Copy
                m_ResultDevice.DeviceDataVLAN.Address = m_targetDevice.DeviceDataB02VLAN.Address.Copy
                m_ResultDevice.DeviceDataB02VLAN = m_ResultDevice.DeviceDataVLAN.Copy
            End If
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' Write DeviceInfo
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo() As Boolean
            ' Stays empty until a backup path is built; the Finally block reads an empty name as
            ' no restore file to report.
            Dim backup_filename As String = ""
            Dim bRet As Boolean
            Dim auditLogStat As EAuditLogStatus
            ' Cleared first, because both the callers of this method and the Finally block branch
            ' on LastError.
            LastError = ESDKLIBERROR.NO_ERROR
            RaiseEvent NextProgress(20)
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeAuthMode"))
            ' Connect, login and support-function failures return before the Try, so the Finally
            ' cleanup does not run for them. Login and support-function failures close the logger
            ' here, and only the latter also logs out.
            If Connect(m_DeviceManagementInfo) = False Then
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If
            RaiseEvent NextProgress(30)
            If Login() = False Then
                LastError = ESDKLIBERROR.LOGIN
                myLogger.Close()
                Return False
            End If

            ' Optional pause after login, skipped when the wait is 0; the same wait follows the
            ' unlock and the logout in Finally.
            If AFTER_LOGIN_WAIT <> 0 Then
                Thread.Sleep(AFTER_LOGIN_WAIT)
            End If
            If GetDeviceInfo_SupportFunction() = False Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                myLogger.Close()
                Return False
            End If
            Try
                ' From here on every Return passes through Finally, which releases the lock and
                ' logs out, even when taking the lock itself failed.
                If EnterDeviceLock() = False Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                ' A failed status read is reported with the support-function error code.
                If GetAuditLogStatus(auditLogStat) = False Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' A full audit log stops the sequence with an error dialog. A nearly full one asks
                ' the user and stops only on No. Both dialogs are owned by m_Parent.
                If auditLogStat = EAuditLogStatus.Full Then
                    Dim msg As CMessageBox = New CMessageBox
                    progressResume()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                ElseIf auditLogStat = EAuditLogStatus.NearFull Then
                    Dim msg As CMessageBox = New CMessageBox
                    ' The parent form is disabled and progress is paused while the question is
                    ' open; both are restored whichever answer is given.
                    progressSuspend()
                    Dim r As DialogResult = CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL")
                    If r = DialogResult.No Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If


                RaiseEvent NextProgress(40)

                '' 2011/01/28  Edit Start -----
                If GetAdminDataCommon() = False Then
                    ' These rereads fill the target with the device's present state before the
                    ' conflict checks below; on failure they return without setting LastError
                    ' here.
                    Return False
                End If
                If GetAuthData() = False Then
                    Return False
                End If
                If GetAuthDataVLAN() = False Then
                    Return False
                End If
                ' m_IsVLAN_Detail chooses one of two write paths. The first writes VLAN
                ' authentication and registers VLAN users. The other writes the plain
                ' authentication with tracks, plain users and group boxes, and only deletes VLAN
                ' users.
                If m_IsVLAN_Detail Then
                    ' The VLAN authentication just reread must still equal the snapshot from
                    ' Execute; any difference means the device changed after the data was loaded,
                    ' and nothing is written.
                    If m_targetDevice.DeviceDataB02VLAN.Authentication.Equals(m_BeforeDeviceDataVLAN.Authentication) = False Then
                        LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                        Return False
                    End If
                    ' Security level and market area must match between DeviceDataB02 and
                    ' DeviceData. Each mismatch has its own error code, which the Finally block
                    ' logs as ConflictData.
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) = False Then
                        LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                        Return False
                    End If
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) = False Then
                        LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                        Return False
                    End If

                    RaiseEvent NextProgress(50)
                    ' Colons in the host address become underscores, so an address written with
                    ' colons, such as an IPv6 literal, still gives a file name Windows accepts.
                    backup_filename = m_DataFolder & Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.PrintPowerSave)
                    ' The whole target device is saved, encrypted with m_CryptoKey, before
                    ' anything is written; if a later step fails, the file is kept and its name is
                    ' recorded in SuperRestoreInfo.
                    bRet = CBackupDataFactory.SaveWithCryptoTo(CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.PrintPowerSave), backup_filename, m_CryptoKey)
                    If bRet = False Then
                        LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                        Return False
                    End If
                    ' Puts back the edited data captured in Execute, so that the requested values,
                    ' not anything the rereads left in DeviceData, are what gets written. From
                    ' here on, DeviceData is the requested state and DeviceDataB02 the device's
                    ' state.
                    m_targetDevice.DeviceData = m_AfterDeviceData.Copy
                    m_targetDevice.DeviceDataVLAN = m_AfterDeviceDataVLAN.Copy

                    RaiseEvent NextProgress(60)
                    '' 2011/01/28  Edit  End  -----
                    CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting)
                    ' Like the call above, this adjusts the requested VLAN AuthSetting in place
                    ' before any of the on/off comparisons below read it.
                    CAuthDataUtility.ForceChangeForFromAddress(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting, m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting)

                    ' Private box owners are reassigned only when VLAN user authentication is on
                    ' both before and after the change.
                    If IsUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) = True AndAlso _
                       IsUserAuthOnVLAN(m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting) = True Then
                        bRet = ChangeBoxTypeToPrivateVLAN(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, _
                                            m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList)
                        If Not bRet Then
                            LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                            Return False
                        End If
                    End If

                    ' Existing VLAN users are deleted when VLAN user auth was on. The flag is True
                    ' only when auth goes from on to off and BoxDeleteOption is E_Delete; an
                    ' on-to-on change, or the default option, passes False.
                    If IsUserAuthOnVLAN(m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting) = True Then
                        If IsUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) = False Then
                            If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                bRet = DeleteUserAllVLAN(True)
                            Else
                                bRet = DeleteUserAllVLAN(False)
                            End If
                        Else
                            bRet = DeleteUserAllVLAN(False)
                        End If
                        If Not bRet Then
                            LastError = ESDKLIBERROR.DELETE_USER
                            Return False
                        End If
                    End If

                    ' The new VLAN authentication mode is written only after the old users have
                    ' been deleted.
                    bRet = WriteAuthenticationVLAN()
                    If Not bRet Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If

                    ' When the new mode has VLAN user auth on, users are deleted again after the
                    ' mode write, before they are registered below.
                    If IsUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) = True Then
                        bRet = DeleteUserAllVLAN(False)
                        If Not bRet Then
                            LastError = ESDKLIBERROR.DELETE_USER
                            Return False
                        End If
                    End If

                    ' Plain users follow the same on/off deletion rule, then are deleted again if
                    ' plain user auth is on in the requested data; this path never writes the
                    ' plain authentication mode itself.
                    If IsUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = True Then
                        If IsUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = False Then
                            If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                bRet = DeleteUserAll(True)
                            Else
                                bRet = DeleteUserAll(False)
                            End If
                        Else
                            bRet = DeleteUserAll(False)
                        End If
                        If Not bRet Then
                            LastError = ESDKLIBERROR.DELETE_USER
                            Return False
                        End If
                    End If
                    If IsUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                        bRet = DeleteUserAll(False)
                        If Not bRet Then
                            LastError = ESDKLIBERROR.DELETE_USER
                            Return False
                        End If
                    End If

                    ' Users are registered only when VLAN user auth is on both before and after;
                    ' when it has just been switched on or off, no users are written.
                    If IsUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) = True AndAlso IsUserAuthOnVLAN(m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting) = True Then
                        ' AuthNo values are renumbered 1..n in list order before registration;
                        ' RenumberAuthNo leaves the user setting blank for DeviceAndExtServer.
                        RenumberAuthNo(m_targetDevice.DeviceDataVLAN.Authentication.UserCollection, m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType)
                        RaiseEvent NextProgress(80)

                        bRet = RegistUserAuthSettingVLAN(m_targetDevice.DeviceDataVLAN.Authentication.UserCollection, m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.AuthMode)
                        If Not bRet Then
                            LastError = ESDKLIBERROR.SET_USERAUTH
                            Return False
                        End If

                        bRet = SetUserCounterVLAN(m_targetDevice.DeviceDataVLAN.Authentication.UserCollection)
                        If Not bRet Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                            Return False
                        End If
                        ' Extra user data depends on the device's auth method. CardAuth writes the
                        ' requested users as they are. BiometricAuth builds a registration list
                        ' from the target and passes it, with the previous DeviceDataB02VLAN user
                        ' list, to CreateBiometricRegiserUserList_Au102. Any other method writes
                        ' none.
                        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                            bRet = WriteUserAuthDataVLAN(m_targetDevice.DeviceDataVLAN.Authentication.UserCollection, False)
                            If Not bRet Then
                                LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                                Return False
                            End If
                        ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                            '' Create RegistUserData 
                            Dim oRegistUserList As CUserInfoCollection
                            oRegistUserList = CAuthDataUtility.CreateRegistUserListVLAN(m_targetDevice)
                            '' Get FingerInfomation.
                            Dim oRegistUserList_Edit As CUserInfoCollection = Nothing
                            oRegistUserList_Edit = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, _
                                         oRegistUserList)

                            bRet = WriteUserAuthDataVLAN(oRegistUserList_Edit, False)
                            If Not bRet Then
                                LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                                Return False
                            End If
                        End If
                        bRet = WritePublicUserVLAN()
                        If Not bRet Then
                            LastError = ESDKLIBERROR.SET_AUTHSETTING
                            Return False
                        End If

                    End If

                    ' A failure here is reported with the GET_OPTION code.
                    If WriteOperationLevelSetting() = False Then
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If

                    RaiseEvent NextProgress(90)
                    ' Reached only when every write succeeded, so the backup is removed; any
                    ' failure above leaves it for restore.
                    File.Delete(backup_filename)

                    ' The rereads that follow bring the target up to date. Addresses and admin
                    ' data are reread only when the management info loads those functions, so
                    ' Execute can copy the device's new state.
                    bRet = GetAuthData()
                    If bRet = False Then
                        Return False
                    End If

                    bRet = GetAuthDataVLAN()
                    If bRet = False Then
                        Return False
                    End If

                    If m_DeviceManagementInfo.IsLoadFunction(Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESS) = True Then
                        bRet = GetAddressData()
                        If bRet = False Then
                            Return False
                        End If
                    End If

                    If m_DeviceManagementInfo.IsLoadFunction(Plugin.InterfaceDefine.CEnumDefine.EFunction.ADMIN) = True Then
                        bRet = GetAdminData()
                        If bRet = False Then
                            Return False
                        End If
                    End If

                    RaiseEvent NextProgress(98)
                    ' Box data is reread up to the device's maximum number of user boxes,
                    ' converted to Int32.
                    If GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                        Return False
                    End If

                    m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                    m_ResultDevice.DeviceDataB02VLAN.Authentication = m_targetDevice.DeviceDataB02VLAN.Authentication.Copy

                    If m_DeviceManagementInfo.IsLoadFunction(Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESS) = True Then
                        ' Address entries that refer to boxes are updated from the reread box list
                        ' for both the plain and the VLAN address data; the plain box list serves
                        ' both.
                        CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy

                        CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        m_ResultDevice.DeviceDataB02VLAN.Address = m_targetDevice.DeviceDataB02VLAN.Address.Copy

                    End If

                Else
                    ' Same conflict rule as the VLAN path, applied to the plain authentication
                    ' reread into DeviceDataB02.
                    If m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) = False Then
                        LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                        Return False
                    End If

                    '' 2011/01/28  Edit  End  -----
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) = False Then
                        LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                        Return False
                    End If
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) = False Then
                        LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                        Return False
                    End If

                    RaiseEvent NextProgress(50)
                    backup_filename = m_DataFolder & Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.PrintPowerSave)
                    bRet = CBackupDataFactory.SaveWithCryptoTo(CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.PrintPowerSave), backup_filename, m_CryptoKey)
                    If bRet = False Then
                        LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                        Return False
                    End If
                    ' Only the plain DeviceData is reinstated here; DeviceDataVLAN is not restored
                    ' in this path.
                    m_targetDevice.DeviceData = m_AfterDeviceData.Copy
                    '' 2011/01/28  Edit Start -----
                    RaiseEvent NextProgress(60)
                    Dim isServerAuth As Boolean = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer
                    '' 2011/01/28  Edit  End  -----
                    CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)
                    ' Both helpers adjust the requested plain AuthSetting in place before the
                    ' track and user checks below read it.
                    CAuthDataUtility.ForceChangeForFromAddress(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, m_targetDevice.DeviceDataB02.Authentication.AuthSetting, m_targetDevice.DeviceData.Authentication.AuthSetting)

                    ' Tracks follow the same rule as users: they are deleted when track management
                    ' was on, with True passed only for an on-to-off change while BoxDeleteOption
                    ' is E_Delete.
                    If IsTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = True Then
                        If IsTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = False Then
                            If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                bRet = DeleteTrackAll(True)
                            Else
                                bRet = DeleteTrackAll(False)
                            End If
                        Else
                            bRet = DeleteTrackAll(False)
                        End If
                        If Not bRet Then
                            LastError = ESDKLIBERROR.DELETE_TRACK
                            Return False
                        End If
                    End If

                    ' Private box owners are reassigned only when plain user authentication is on
                    ' both before and after the change.
                    If IsUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True AndAlso _
                        IsUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = True Then
                        bRet = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, _
                                                     m_targetDevice.DeviceData.Authentication.UserCollection, _
                                                     m_targetDevice.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList)
                        If Not bRet Then
                            LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                            Return False
                        End If
                    End If


                    If IsUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = True Then
                        If IsUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = False Then
                            If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                bRet = DeleteUserAll(True)
                            Else
                                bRet = DeleteUserAll(False)
                            End If

                        Else
                            bRet = DeleteUserAll(False)
                        End If
                        If Not bRet Then
                            LastError = ESDKLIBERROR.DELETE_USER
                            Return False
                        End If
                    End If

                    ' The plain authentication mode is written once the old tracks and users are
                    ' gone.
                    bRet = WriteAuthentication()

                    If Not bRet Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If

                    ' Tracks and users are deleted again when the new mode has them on, before
                    ' they are registered below.
                    If IsTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                        bRet = DeleteTrackAll(False)
                        If Not bRet Then
                            LastError = ESDKLIBERROR.DELETE_TRACK
                            Return False
                        End If
                    End If
                    If IsUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                        bRet = DeleteUserAll(False)
                        If Not bRet Then
                            LastError = ESDKLIBERROR.DELETE_USER
                            Return False
                        End If
                    End If


                    ' VLAN users are deleted in this path as well, by the same on/off rule, but no
                    ' VLAN users are registered afterwards.
                    If IsUserAuthOnVLAN(m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting) Then
                        If IsUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) = False Then
                            If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                                bRet = DeleteUserAllVLAN(True)
                            Else
                                bRet = DeleteUserAllVLAN(False)
                            End If
                        Else
                            bRet = DeleteUserAllVLAN(False)
                        End If
                        If Not bRet Then
                            LastError = ESDKLIBERROR.DELETE_USER
                            Return False
                        End If
                    End If
                    If IsUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) Then
                        bRet = DeleteUserAllVLAN(False)
                        If Not bRet Then
                            LastError = ESDKLIBERROR.DELETE_USER
                            Return False
                        End If
                    End If


                    ' Maps each old TrackID to its new number. It stays empty unless tracks are
                    ' renumbered below, and then UpdateLinkTrackID leaves user TrackIDs as they
                    ' are.
                    Dim oTrackIDLinkTable As Hashtable = New Hashtable()

                    ' Tracks are written only when track management is on both before and after.
                    ' IDs are renumbered, names and passwords are converted for an
                    ' Account/Password switch, then settings and counters are registered.
                    If IsTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = True AndAlso _
                        IsTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                        RenumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, oTrackIDLinkTable)
                        ConvertTrackData(m_targetDevice)
                        bRet = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                        If Not bRet Then
                            LastError = ESDKLIBERROR.SET_TRACK
                            Return False
                        End If

                        RaiseEvent NextProgress(70)
                        bRet = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                        If Not bRet Then
                            LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                            Return False
                        End If
                    End If

                    ' User TrackIDs are remapped through the link table while track management
                    ' stays on, or cleared when it is off, before users are renumbered and
                    ' registered.
                    If IsUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True AndAlso _
                        IsUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = True Then

                        If IsTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                            UpdateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, oTrackIDLinkTable)
                        Else
                            ClearLinkTrack(m_targetDevice.DeviceData.Authentication.UserCollection, oTrackIDLinkTable)
                        End If
                        RenumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType)
                        RaiseEvent NextProgress(80)

                        bRet = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                        If Not bRet Then
                            LastError = ESDKLIBERROR.SET_USERAUTH
                            Return False
                        End If

                        bRet = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                        If Not bRet Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                            Return False
                        End If
                        ' Same auth-method split as the VLAN path, here with the plain user lists
                        ' and CreateRegistUserList.
                        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                            bRet = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)
                            If Not bRet Then
                                LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                                Return False
                            End If
                        ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                            '' Create RegistUserData 
                            Dim oRegistUserList As CUserInfoCollection
                            oRegistUserList = CAuthDataUtility.CreateRegistUserList(m_targetDevice, False)
                            '' Get FingerInfomation.
                            Dim oRegistUserList_Edit As CUserInfoCollection = Nothing
                            oRegistUserList_Edit = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, _
                                         oRegistUserList)

                            bRet = WriteUserAuthData(oRegistUserList_Edit, False)
                            If Not bRet Then
                                LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                                Return False
                            End If
                        End If
                        bRet = WritePublicUser()
                        If Not bRet Then
                            LastError = ESDKLIBERROR.SET_AUTHSETTING
                            Return False
                        End If

                    End If

                    ' Any simple track mode other than None hands each Group box to its track as
                    ' owner.
                    If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
                        bRet = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        If Not bRet Then
                            LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                            Return False
                        End If
                    End If

                    If WriteOperationLevelSetting() = False Then
                        LastError = ESDKLIBERROR.GET_OPTION
                        Return False
                    End If

                    RaiseEvent NextProgress(90)
                    ' The backup is removed only after every write has succeeded.
                    File.Delete(backup_filename)

                    bRet = GetAuthData()
                    If bRet = False Then
                        Return False
                    End If

                    bRet = GetAuthDataVLAN()
                    If bRet = False Then
                        Return False
                    End If

                    If m_DeviceManagementInfo.IsLoadFunction(Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESS) = True Then
                        bRet = GetAddressData()
                        If bRet = False Then
                            Return False
                        End If
                    End If

                    If m_DeviceManagementInfo.IsLoadFunction(Plugin.InterfaceDefine.CEnumDefine.EFunction.ADMIN) = True Then
                        bRet = GetAdminData()
                        If bRet = False Then
                            Return False
                        End If
                    End If

                    RaiseEvent NextProgress(98)
                    If GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                        Return False
                    End If

                    ' In this path only plain authentication and plain addresses are copied to the
                    ' result.
                    m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

                    If m_DeviceManagementInfo.IsLoadFunction(Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESS) = True Then
                        CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                    End If
                End If
                '' 2011/01/28  Edit End -----

                Return True
            Catch ex As Exception
                ' An unexpected exception keeps any error code already set and is otherwise
                ' reported as SET_AUTHSETTING. Control then leaves the Try without reaching Return
                ' True, so the function returns False, the Boolean default.
                If LastError = ESDKLIBERROR.NO_ERROR Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                End If
            Finally
                ' Any exception during cleanup is discarded by the inner Catch, so it cannot
                ' replace the function's result.
                Try

                    ' On failure the backup name, if one was built, is recorded in
                    ' SuperRestoreInfo for a later restore. FileInfo.Name keeps only the file
                    ' name, without the folder.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        If backup_filename.Equals("") = False Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim fi As FileInfo = New FileInfo(backup_filename)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = fi.Name
                        End If
                        ' Conflict codes come from local comparisons, not from the device, so they
                        ' are only logged; any other code fetches the device's last error.
                        Select Case LastError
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
                    'まず、デバイスの割り込みロックをはずした後、節電状態を取得する
                    ExitDeviceLock()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' The device status is read after the lock is released and before logout.
                    GetDeviceStatus()

                    Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    myLogger.Close()
                Catch ex As Exception
                End Try
            End Try
        End Function
        ''' <summary>
        ''' The Track Change
        ''' </summary>
        ''' <param name="device"></param>
        ''' <remarks></remarks>
        Private Sub ConvertTrackData(ByVal device As CDevice)

            ' Rewrites the requested track names and passwords only when the simple track mode
            ' switches between Account and Password; any other pair, including no change, returns
            ' at once. Switching to Password copies TrackPassword into TrackName and empties
            ' TrackInfo, so name "Sales" with password "1234" becomes name "1234" and info "".
            ' Switching to Account copies TrackName into TrackPassword and TrackInfo.
            Dim dataChange As Boolean = False
            Dim trackMode1 As CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            Dim trackMode2 As CAuthSetting.ETrackModeSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode
            If trackMode1 = CAuthSetting.ETrackModeSimple.Account AndAlso trackMode2 = CAuthSetting.ETrackModeSimple.Password Then
                dataChange = True
            ElseIf trackMode1 = CAuthSetting.ETrackModeSimple.Password AndAlso trackMode2 = CAuthSetting.ETrackModeSimple.Account Then
                dataChange = True
            Else
                Return
            End If

            Dim colTrack As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            For no As Integer = 0 To colTrack.Count - 1
                If trackMode2 = CAuthSetting.ETrackModeSimple.Password Then
                    colTrack(no).TrackSetting.TrackName = colTrack(no).TrackSetting.TrackPassword
                    colTrack(no).TrackSetting.TrackInfo = ""
                Else
                    colTrack(no).TrackSetting.TrackPassword = colTrack(no).TrackSetting.TrackName
                    colTrack(no).TrackSetting.TrackInfo = colTrack(no).TrackSetting.TrackName
                End If

            Next
        End Sub
        ''' <summary>
        ''' Change the owner of private boxes
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <param name="oUserInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean

            ' Sends one AppReqChangeUserBoxOwner for each Private box, naming the box's creator as
            ' the new User owner. When the device refuses, the fault is stored and the box is
            ' either skipped or the loop stops, as CanContinueBoxChange decides. Stopping or an
            ' exception returns False; refusals that were skipped still leave True.
            Dim sReq As String
            Dim sRet As String
            Dim iConnectWait As Integer = 0
            ' Command timeout passed to m_Req.Request for each owner change; the connect wait is
            ' 0.
            Dim iCommandTimeOut As Integer = 1000
            Dim oBoxInfo As CBoxInfo
            Dim bRet As Boolean = True
            Dim ServerIndex As Short
            Dim ServerName As String
            Dim ServerIndexHash As Hashtable = New Hashtable
            Try

                '' ServerName - Index Link get
                If Not oAuthenticationServerInfoList Is Nothing Then
                    For Each oServer As CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If oServer.IsEntry = True Then
                            ServerIndexHash(oServer.ServerName) = Convert.ToInt16(oServer.Index)
                        End If
                    Next
                End If

                For i As Integer = 0 To oUserBoxList.Count - 1
                    oBoxInfo = oUserBoxList(i)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        ' A box whose server is in the map gets a ServerIndex element, so index 2
                        ' gives <ServerIndex>2</ServerIndex>; otherwise the element is left out.
                        If ServerIndexHash.Contains(oBoxInfo.ServerName) Then
                            ServerIndex = Convert.ToInt16(ServerIndexHash(oBoxInfo.ServerName))
                            ServerName = String.Format("<ServerIndex>{0}</ServerIndex>", ServerIndex.ToString)
                        Else
                            ServerName = ""
                        End If
                        ' The user name is escaped by SecurityElement.Escape, so a&b is sent as
                        ' a&amp;b; the keys, server element and BoxID are inserted as they are.
                        sReq = String.Format("<AppReqChangeUserBoxOwner>" & _
                                       "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                       "<LockKey>{1}</LockKey>" & _
                                       "<NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo>" & _
                                       "<BoxInfo><BoxID>{4}</BoxID></BoxInfo>" & _
                                       "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, _
                                       System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), ServerName, oBoxInfo.BoxID)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_In", sReq)

                        sRet = m_Req.Request("AppReqChangeUserBoxOwner", iConnectWait, iCommandTimeOut, sReq)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Out", sRet)
                        ' The last reply is kept in m_Response; m_Fault is overwritten only when
                        ' the device refuses.
                        m_Response = sRet

                        If CMessageUtility.IsAck(sRet, m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(sRet, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate", False, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                            If CanContinueBoxChange = True Then
                                Continue For
                            End If
                            bRet = False
                            Exit For
                        End If
                        log("ChangeBoxTypeToPrivate", True, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                    End If
                Next
            Catch ex As Exception
                bRet = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

            Return bRet
        End Function
        '' END 2011/05/14

        '' 2011/01/28  Add Start -----
        Protected Function ChangeBoxTypeToPrivateVLAN(ByVal oUserBoxList As CUserBoxList, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean

            ' Same request and refusal handling as ChangeBoxTypeToPrivate, without the user list
            ' and with its own XML log tags; its result log still uses the ChangeBoxTypeToPrivate
            ' key.
            Dim sReq As String
            Dim sRet As String
            Dim iConnectWait As Integer = 0
            Dim iCommandTimeOut As Integer = 1000
            Dim oBoxInfo As CBoxInfo
            Dim bRet As Boolean = True
            Dim ServerIndex As Short
            Dim ServerName As String
            Dim ServerIndexHash As Hashtable = New Hashtable
            Try

                '' ServerName - Index Link get
                If Not oAuthenticationServerInfoList Is Nothing Then
                    For Each oServer As CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If oServer.IsEntry = True Then
                            ServerIndexHash(oServer.ServerName) = Convert.ToInt16(oServer.Index)
                        End If
                    Next
                End If

                For i As Integer = 0 To oUserBoxList.Count - 1
                    oBoxInfo = oUserBoxList(i)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        If ServerIndexHash.Contains(oBoxInfo.ServerName) Then
                            ServerIndex = Convert.ToInt16(ServerIndexHash(oBoxInfo.ServerName))
                            ServerName = String.Format("<ServerIndex>{0}</ServerIndex>", ServerIndex.ToString)
                        Else
                            ServerName = ""
                        End If
                        sReq = String.Format("<AppReqChangeUserBoxOwner>" & _
                                       "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                       "<LockKey>{1}</LockKey>" & _
                                       "<NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo>" & _
                                       "<BoxInfo><BoxID>{4}</BoxID></BoxInfo>" & _
                                       "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, _
                                       System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), ServerName, oBoxInfo.BoxID)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivateVLAN_In", sReq)

                        sRet = m_Req.Request("AppReqChangeUserBoxOwner", iConnectWait, iCommandTimeOut, sReq)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivateVLAN_Out", sRet)
                        m_Response = sRet

                        If CMessageUtility.IsAck(sRet, m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(sRet, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate", False, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                            If CanContinueBoxChange = True Then
                                Continue For
                            End If
                            bRet = False
                            Exit For
                        End If
                        log("ChangeBoxTypeToPrivate", True, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                    End If
                Next
            Catch ex As Exception
                bRet = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

            Return bRet
        End Function
        ''' <summary>
        ''' The Track Change
        ''' </summary>
        '' 2011/01/28  Add 
        ''' <param name="oUserBoxList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean

            ' For each Group box, makes its track the owner: UserType Track, the box's TrackID
            ' sent as both UserName and TrackID, and ServerIndex fixed at 1. Refusals are handled
            ' as in ChangeBoxTypeToPrivate.
            Dim sReq As String
            Dim sRet As String
            Dim iConnectWait As Integer = 0
            Dim iCommandTimeOut As Integer = 1000
            Dim oBoxInfo As CBoxInfo
            Dim bRet As Boolean = True
            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    oBoxInfo = oUserBoxList(i)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                        sReq = String.Format("<AppReqChangeUserBoxOwner>" & _
                                       "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                       "<LockKey>{1}</LockKey>" & _
                                       "<NewOwnerInfo><UserType>Track</UserType>" & _
                                       "<UserName>{2}</UserName>" & _
                                       "<ServerIndex>1</ServerIndex>" & _
                                       "<TrackID>{3}</TrackID></NewOwnerInfo>" & _
                                       "<BoxInfo><BoxID>{4}</BoxID></BoxInfo>" & _
                                       "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, _
                                       oBoxInfo.TrackID, oBoxInfo.TrackID, oBoxInfo.BoxID)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_In", sReq)

                        sRet = m_Req.Request("AppReqChangeUserBoxOwner", iConnectWait, iCommandTimeOut, sReq)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_Out", sRet)
                        m_Response = sRet

                        If CMessageUtility.IsAck(sRet, m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(sRet, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate_Group", False, oBoxInfo.BoxID, oBoxInfo.TrackID)
                            If CanContinueBoxChange = True Then
                                Continue For
                            End If
                            bRet = False
                            Exit For
                        End If
                        log("ChangeBoxTypeToPrivate_Group", True, oBoxInfo.BoxID, oBoxInfo.TrackID)
                    End If
                Next
            Catch ex As Exception
                bRet = False
                log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try

            Return bRet
        End Function

        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean

            ' Hands Group and Private boxes to the Public owner and skips every other attribute.
            ' TrackID is the box's own for a Group box and a fixed 1 for a Private box, so a Group
            ' box with TrackID 5 sends 5. Refusals follow CanContinueBoxChange as in the other
            ' owner changes.
            Dim sReq As String
            Dim sRet As String
            Dim iConnectWait As Integer = 0
            Dim iCommandTimeOut As Integer = 1000
            Dim oBoxInfo As CBoxInfo
            Dim bRet As Boolean = True
            Dim trackIDStr As String
            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    oBoxInfo = oUserBoxList(i)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or _
                        oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            trackIDStr = "1"
                        Else
                            trackIDStr = oBoxInfo.TrackID
                        End If
                        sReq = String.Format("<AppReqChangeUserBoxOwner>" &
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
                            m_AuthKey, m_LockKey, trackIDStr, oBoxInfo.BoxID)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_In", sReq)

                        sRet = m_Req.Request("AppReqChangeUserBoxOwner", iConnectWait, iCommandTimeOut, sReq)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_Out", sRet)
                        m_Response = sRet

                        If CMessageUtility.IsAck(sRet, m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(sRet, m_MessageNamespace)
                            log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
                            If CanContinueBoxChange = True Then
                                Continue For
                            End If
                            bRet = False
                            Exit For
                        End If
                        log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
                    End If
                Next
            Catch ex As Exception
                bRet = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
            Return bRet

        End Function

        ''' <summary>
        ''' Handling of RenumberTrackID
        ''' </summary>
        ''' <param name="oTrackInfoCollection"></param>
        ''' <param name="oTrackIDLinkTable"></param>
        ''' <remarks></remarks>
        Private Sub RenumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
            ' Renumbers tracks 1..n in list order, in both the setting and the counter, marks each
            ' as Modified and records old to new in the link table. IDs 3 and 7 become 1 and 2,
            ' with the table 3→1, 7→2. A repeated old ID keeps only its last mapping.
            Dim iOldNo As String
            Dim iNewNo As String

            For i As Integer = 0 To oTrackInfoCollection.Count - 1
                iOldNo = oTrackInfoCollection(i).TrackSetting.TrackID
                iNewNo = (i + 1).ToString
                oTrackInfoCollection(i).TrackSetting.TrackID = iNewNo
                oTrackInfoCollection(i).TrackCounter.TrackID = iNewNo
                oTrackInfoCollection(i).EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                oTrackIDLinkTable(iOldNo) = iNewNo
            Next
        End Sub

        ''' <summary>
        ''' Handling of Update LinkTrackID
        ''' </summary>
        ''' <param name="oUserInfoCollection"></param>
        ''' <param name="oLinkHash"></param>
        ''' <remarks></remarks>
        Private Sub UpdateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            ' Rewrites each user's TrackID through the link table. Blank or Nothing IDs, and IDs
            ' not in the table, stay as they are; with the table above, 7 becomes 2.
            Dim sID As String
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                sID = oUserInfoCollection(i).AuthUserSetting.TrackID
                If sID Is Nothing OrElse sID.Equals("") Then
                    Continue For
                End If
                If oLinkHash.ContainsKey(sID) Then
                    oUserInfoCollection(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash(sID))
                End If
            Next
        End Sub
        ''' <summary>
        ''' Handling of Clear LinkTrackID
        ''' </summary>
        ''' <param name="oUserInfoCollection"></param>
        ''' <param name="oLinkHash"></param>
        ''' <remarks></remarks>
        Private Sub ClearLinkTrack(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            ' Clears every user's track link, both ID and name; the link table is not consulted.
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                oUserInfoCollection(i).AuthUserSetting.TrackID = ""
                oUserInfoCollection(i).AuthUserSetting.TrackName = ""
            Next
        End Sub
        ''' <summary>
        ''' Handling of RenumberAuthNO
        ''' </summary>
        ''' <param name="oUserInfoCollection"></param>
        ''' <param name="sAuthType"></param>
        ''' <remarks></remarks>
        Private Sub RenumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection, ByVal sAuthType As String)
            ' Numbers users 1..n in list order and marks each as Modified. Counters always get the
            ' number. The user setting gets it too, except for DeviceAndExtServer, where it is
            ' left blank. Three users give counter numbers 1, 2 and 3.
            Dim sAuthNo As String
            Dim bIsExAccount As Boolean = False

            If sAuthType.Equals("DeviceAndExtServer") = True Then
                bIsExAccount = True
            End If

            For i As Integer = 0 To oUserInfoCollection.Count - 1
                sAuthNo = (i + 1).ToString
                If bIsExAccount = True Then
                    oUserInfoCollection(i).AuthUserSetting.AuthNo = ""
                Else
                    oUserInfoCollection(i).AuthUserSetting.AuthNo = sAuthNo
                End If
                oUserInfoCollection(i).AuthCounter.AuthNo = sAuthNo
                oUserInfoCollection(i).EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
            Next
        End Sub

        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Nothing until an Execute runs with a target; after a failed run, an unchanged
                ' copy of the input device.
                Return m_ResultDevice
            End Get
            Set(ByVal Value As CDevice)
                m_ResultDevice = Value
            End Set
        End Property

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            ' True when authentication, address or box data is set to load from the device with
            ' DeviceDataUpdate; the functions are checked in that order, stopping at the first
            ' match.
            If isLoadFromDevice(_DeviceManagementInfo, Plugin.InterfaceDefine.CEnumDefine.EFunction.AUTHENTICATION) = True Then
                Return True
            ElseIf isLoadFromDevice(_DeviceManagementInfo, Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESS) = True Then
                Return True
            ElseIf isLoadFromDevice(_DeviceManagementInfo, Plugin.InterfaceDefine.CEnumDefine.EFunction.BOX) = True Then
                Return True
            End If

            Return False

        End Function

        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                            ByVal _Function As Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean

            ' A function counts only when its load config has DoLoad set together with the
            ' DeviceDataUpdate option; either one alone gives False.
            Dim config As Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

            If config.DoLoad = True AndAlso config.LoadOption = Plugin.InterfaceDefine.CEnumDefine.ELoadOption.DeviceDataUpdate Then
                Return True
            End If

            Return False
        End Function

        Private Sub progressSuspend()
            ' Raises PauseProgress(False), then disables the parent form through Invoke, so the
            ' change runs on the form's UI thread.
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), False)
        End Sub
        Private Sub progressResume()
            ' Reverses progressSuspend in the opposite order: the form is enabled first, then
            ' progress resumes.
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), True)
            RaiseEvent PauseProgress(True)
        End Sub
        ''' <summary>
        ''' The log of file assignment consciousness folder attribute.
        ''' </summary>
        ''' <remarks></remarks>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Empty when no logger exists.
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property

        ''' <summary>
        ''' Delegate shape that Control.Invoke needs to call ParentEnable on the UI thread.
        ''' </summary>
        Public Delegate Sub EnablerDelegate(IsEnable As Boolean)

        Private Sub ParentEnable(IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub

        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property
        ''' <summary>
        ''' Write-only; set it before Execute to affect the user and track deletions in
        ''' WriteDeviceInfo.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property
    End Class

End Namespace
