' Restores authentication data onto a connected device and builds a result device object that
' describes the device afterwards. The restored data covers users, tracks, counters, card and
' biometric data, and the auth-device and licence settings. Execute snapshots the target's
' DeviceData (the values to restore) and DeviceDataB02 (the device-side values), then calls
' WriteDeviceInfo. WriteDeviceInfo connects, logs in, locks the device, checks for conflicts,
' saves an encrypted backup, rewrites authentication in a fixed order and reads the device back.
' Progress and pause events report to the caller, and the private helpers filter or clear per-user
' card and biometric data before it is written.
Imports System.IO
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.BackupV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Utility

Namespace SdkLibV53.ComSequence
    ''' <summary>
    ''' Driven through IComExecutable. WriteDeviceInfo reads m_DeviceManagementInfo for the
    ''' connection, the backup file name and SuperRestoreInfo, so DeviceManagementInfo must be set
    ''' before Execute. Parent is used as the owner of the audit-log dialogs; after Execute, read
    ''' ExecuteResult, LastErrorInfo and Device.
    ''' </summary>
    Public Class CAuthRestoreWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

#Region "Declarations"
        ''' <summary>
        ''' Device handed back through the Device property. It is Nothing until Execute runs, then a
        ''' copy of the target taken after the counter reset. On success it is rebuilt from the
        ''' snapshot and the data read back from the device.
        ''' </summary>
        Private m_ResultDevice As DataObjectV53.CDevice
        ''' <summary>
        ''' Copy of the target with its auth and track types forced to "None". Unless the restore
        ''' auth type is "DeviceAndExtServer", WriteDeviceInfo writes this copy first, so the device
        ''' passes through a no-authentication state before the restore setting is written.
        ''' </summary>
        Private m_NoAuthDevice As DataObjectV53.CDevice
        ''' <summary>
        ''' Key handed to SaveWithCryptoTo when the backup file taken before the writes is saved
        ''' encrypted.
        ''' </summary>
        Private m_CryptoKey As String = ""
        ''' <summary>
        ''' When False, Execute resets every user and track counter to its defaults before anything
        ''' is written, keeping only the identifying number and type fields.
        ''' </summary>
        Private m_CanRestoreAuthCounter As Boolean = False
        ''' <summary>
        ''' Gates two things: the licence write in WriteDeviceInfo, and copying the device's licence
        ''' setting into the result in Execute.
        ''' </summary>
        Private m_CanRestoreReferLicence As Boolean = False
        ''' <summary>
        ''' Outcome of the last WriteDeviceInfo run, reported through ExecuteResult.
        ''' </summary>
        Private m_ExecuteResult As Boolean = False
        Private m_Parent As System.Windows.Forms.Form
        ''' <summary>
        ''' When True, the restore's auth-device setting is written to the device. When False, the
        ''' device's earlier setting, snapshotted before DeviceData is replaced, is put back into
        ''' DeviceDataB02, and card users may be filtered through CnvCard.
        ''' </summary>
        Private m_CanRestoreAuthDevice As Boolean = False
        Private m_CanRestoreUserAuthData As Boolean = False
        ''' <summary>
        ''' Starts as E_Public and is changed only through the write-only BoxDeleteOption property.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
#End Region

#Region "Constructor"
        ''' <summary>
        ''' The target device reference is stored as passed, with no copy. Execute's counter reset
        ''' and the later DeviceData and DeviceDataB02 assignments therefore change the caller's own
        ''' object. The data folder also receives the temporary backup file written by
        ''' WriteDeviceInfo.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As DataObjectV53.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, _
            ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean, ByVal _CanRestoreAuthDevice As Boolean, _
            ByVal _CanRestoreUserAuthData As Boolean)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
            m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            m_CanRestoreReferLicence = _CanRestoreReferLicence
            m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            m_CanRestoreUserAuthData = _CanRestoreUserAuthData
        End Sub
#End Region

#Region "Properties"
        ''' <summary>
        ''' Returns m_ResultDevice rather than the target. Read it after Execute to get the
        ''' post-restore picture of the device.
        ''' </summary>
        Public Property Device As DataObjectV53.CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal Value As DataObjectV53.CDevice)
                m_ResultDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' Connection description used by WriteDeviceInfo for Connect, for the backup file name
        ''' built from HostAddress, and for the SuperRestoreInfo fields it fills in on failure.
        ''' </summary>
        Public Property DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property
#End Region

#Region "Function"
        ''' <summary>
        ''' Runs the whole restore synchronously and raises TakEnd at the end whatever
        ''' WriteDeviceInfo returned, so callers check ExecuteResult. Progress goes 10 here, then 20
        ''' to 98 inside WriteDeviceInfo, then 100.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets the UI thread handle pending messages before the long blocking run, since
            ' Execute does not return until all device work has ended.
            Application.DoEvents()
            RaiseEvent NextProgress(10)
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
            End If

            '非リストア対象の項目を代入する
            'カウンタ
            If Not m_CanRestoreAuthCounter Then
                ' Counters are reset in place on the target's user objects. AuthNo and UserType
                ' are saved and put back after SetDefault so each user keeps its identity. For
                ' example, a user with AuthNo "12" keeps "12" while every counter value falls back
                ' to SetDefault's defaults.
                With m_targetDevice.DeviceData.Authentication

                    'ユーザー認証カウンタ
                    Dim userColl As New DataObjectV53.Device.UserAuth.CUserInfoCollection
                    For Each user As DataObjectV53.Device.UserAuth.CUserInfo In .UserCollection
                        Dim AuthNo As String = user.AuthCounter.AuthNo
                        Dim UserType As String = user.AuthCounter.UserType
                        user.AuthCounter.SetDefault()
                        user.AuthCounter.AuthNo = AuthNo
                        user.AuthCounter.UserType = UserType
                        userColl.Add(user)
                    Next user
                    ' The collection is replaced only when at least one user existed; an empty
                    ' collection is left as it was.
                    If userColl.Count > 0 Then
                        .UserCollection = userColl.Copy()
                    End If

                    'トラック認証カウンタ
                    Dim trackColl As New DataObjectV53.Device.UserAuth.CTrackInfoCollection
                    ' Same treatment for track counters: TrackID and TrackType survive SetDefault,
                    ' and the collection is replaced only when it was not empty.
                    For Each track As DataObjectV53.Device.UserAuth.CTrackInfo In .TrackCollection
                        Dim TrackId As String = track.TrackCounter.TrackID
                        Dim TrackType As String = track.TrackCounter.TrackType
                        track.TrackCounter.SetDefault()
                        track.TrackCounter.TrackID = TrackId
                        track.TrackCounter.TrackType = TrackType
                        trackColl.Add(track)
                    Next track
                    If trackColl.Count > 0 Then
                        .TrackCollection = trackColl.Copy()
                    End If
                End With
            End If

            ' Taken after the counter reset, so when m_CanRestoreAuthCounter is False the result
            ' starts with reset counters as well.
            m_ResultDevice = m_targetDevice.Copy
            m_LastError = ESDKLIBERROR.NO_ERROR

            'プラグインに登録されているデータをバックアップに退避
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            ' m_BeforeDeviceData is later compared with a fresh read of the device to detect an
            ' auth-mode change, and it is the base of the result on success. m_AfterDeviceData
            ' keeps the values to restore, because WriteDeviceInfo reassigns DeviceData from it
            ' twice.
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

            'まず最初に認証なしに
            m_NoAuthDevice = m_targetDevice.Copy()
            ' Only the auth and track mode types change. Everything else in this copy is still the
            ' restore data, so WriteAuthentication receives the full setting with authentication
            ' switched off.
            With m_NoAuthDevice.DeviceData.Authentication.AuthSetting
                .AuthMode.AuthType = "None"
                .TrackMode.TrackType = "None"
            End With
            ' False means some step failed; LastErrorInfo names the step for the failures that set
            ' it.
            m_ExecuteResult = WriteDeviceInfo()

            RaiseEvent NextProgress(100)

            '実施えらったで戻す
            If m_ExecuteResult Then
                ' The snapshot supplies the base for both DeviceDataB01 and DeviceData.
                ' Authentication, boxes, address and admin settings are then taken from the
                ' target's DeviceDataB02, which holds the values read back at the end of
                ' WriteDeviceInfo.
                With m_ResultDevice
                    .DeviceDataB01 = m_BeforeDeviceData.Copy()
                    .DeviceData = m_BeforeDeviceData.Copy()
                    .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

                    .DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                    .DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()

                    .DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                    .DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()
                    ' The licence part is copied again only when licence restore was requested.
                    If (m_CanRestoreReferLicence) Then
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                    End If
                    .DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel.Copy()
                    ' DeviceDataB02 ends equal to DeviceData, so both views of the result agree.
                    .DeviceDataB02 = .DeviceData.Copy
                End With
            End If
            ' Raised on both the success and the failure path.
            RaiseEvent TakEnd()
        End Sub

        Public ReadOnly Property ExecuteResult As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property LastErrorInfo As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        ''' <summary>
        ''' The fault code is stored as a string. The getter converts it with CInt, so a code of
        ''' "105" reads back as 105, while a non-numeric code raises InvalidCastException. The
        ''' setter stores the number as text through CStr.
        ''' </summary>
        Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = CStr(Value)
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_LastErrorApi
            End Get
            Set(ByVal Value As String)
                m_LastErrorApi = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty string when no logger has been created.
        ''' </summary>
        Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName
            Get
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

        Public Event NextProgress(ByVal Percent As Double) Implements IComExecutable.NextProgress

        Public Property Parent As Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property

        ''' <summary>
        ''' WriteDeviceInfo raises this with True before, and False after, each audit-log dialog.
        ''' The caller can then hold its progress display while the user answers.
        ''' </summary>
        Public Event PauseProgress(ByVal Pause As Boolean) Implements IComExecutable.PauseProgress

        Public Event TakEnd() Implements IComExecutable.TakEnd

        ''' <summary>
        ''' Steps run in a fixed order. It connects, logs in, locks and checks for conflicts, then
        ''' saves the backup and moves boxes to Public. Next it writes authentication, deletes and
        ''' re-registers tracks and users, and writes the device, licence, public-user and
        ''' operation-level settings. Finally it deletes the backup and reads the device back. Every
        ''' return inside the Try passes through Finally, which unlocks, logs out and closes the
        ''' logger; True is returned only after all the reads succeed.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean
            Dim backupFileName As String = ""
            Dim result As Boolean = False
            LastError = ESDKLIBERROR.NO_ERROR


            RaiseEvent NextProgress(20)

            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))

            ' Connect and Login failures return before the Try. For these two, the unlock, logout,
            ' log footer and logger close in Finally are not run.
            If Not Connect(m_DeviceManagementInfo) Then
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If

            RaiseEvent NextProgress(30)
            If Not Login() Then
                LastError = ESDKLIBERROR.LOGIN
                Return False
            End If


            ' Optional pause after login when AFTER_LOGIN_WAIT is non-zero. The same wait is
            ' applied around unlock and logout in Finally.
            If AFTER_LOGIN_WAIT <> 0 Then
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            Try

                If Not GetDeviceInfo_SupportFunction() Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' The lock is held until ExitDeviceLock in Finally, and every later return goes
                ' through that block.
                If Not EnterDeviceLock() Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                ' A failed audit-log status read is reported with GET_SUPPORTFUNCTION, the same
                ' code as the support-function read above.
                Dim strAuditLogStatus As EAuditLogStatus
                If Not GetAuditLogStatus(strAuditLogStatus) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' Full shows an error and aborts as USER_CANCEL without asking. NearFull asks yes
                ' or no, and only No aborts; Yes continues. Any other status continues with no
                ' dialog.
                If strAuditLogStatus = EAuditLogStatus.Full Then
                    Dim msgbox As New CMessageBox
                    RaiseEvent PauseProgress(True)
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    RaiseEvent PauseProgress(False)
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                ElseIf strAuditLogStatus = EAuditLogStatus.NearFull Then
                    Dim msgbox As New CMessageBox
                    RaiseEvent PauseProgress(True)
                    Dim _DialogResult As System.Windows.Forms.DialogResult
                    _DialogResult = CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL")
                    If _DialogResult = Windows.Forms.DialogResult.No Then
                        RaiseEvent PauseProgress(False)
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    RaiseEvent PauseProgress(False)
                End If

                RaiseEvent NextProgress(40)

                '管理情報取得
                If Not GetAdminDataCommon() Then
                    Return False
                End If

                '認証情報取得
                If Not GetAuthData() Then
                    Return False
                End If

                '取得した現状の認証モードとリストア時に取得した認証モードが異なっている場合NG
                If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                    ' Reached when the authentication just read differs from the
                    ' m_BeforeDeviceData snapshot taken in Execute, meaning the device's auth data
                    ' changed after the restore data was prepared. Finally logs this error as
                    ' ConflictData.
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' Snapshots the device's auth-device setting before DeviceData is replaced, to be
                ' put back later when auth-device restore is off. enableCardTypeList stays Nothing
                ' unless the device method is "CardAuth". CnvCard is only called under that same
                ' condition, so it never receives Nothing from here.
                Dim authDeviceSetting As CAuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy
                Dim _deviceAuthType As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                Dim enableCardTypeList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CEnableCardTypeList = Nothing
                If _deviceAuthType = "CardAuth" Then
                    enableCardTypeList = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Copy
                End If

                'セキュリティモードの中でパスワードポリシーの設定と認証の有効無効が再リストア元とシアリーズ元で異なる場合NG
                With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
                    ' Both the security level and the password agreement must be equal between the
                    ' device (DeviceDataB02) and the restore data (DeviceData). Either difference
                    ' stops the run before anything is written.
                    If Not .SecurityLevel.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) OrElse _
                            Not .PasswordAgreement.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) Then
                        LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                        Return False
                    End If
                End With

                'マーケットエリアが異なっている場合NG
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo. _
                    DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                ' Read before DeviceData is replaced, and passed unchanged to both
                ' WriteAuthentication calls.
                Dim allowIPFilteringSetting As Boolean = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting

                RaiseEvent NextProgress(50)
                'ここまで来たら初めて再リストアの設定を代入
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

                RaiseEvent NextProgress(60)

                Dim bResult As Boolean = True
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                    bResult = False
                End If

                '認証無しでデータをバックアップ
                backupFileName = m_DataFolder & System.IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.AUTH)

                ' The backup path is the data folder plus a name from GetBackupFileName. Colons in
                ' the host address become underscores because Windows file names cannot contain
                ' ':'; for example "fe80::1" becomes "fe80__1". The container is built from the
                ' whole target device and written encrypted with m_CryptoKey. From this point any
                ' failure makes Finally record the file in SuperRestoreInfo.
                Dim bkupContainer As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), _
                                                                                                            m_targetDevice, CBackupConst.EFunctionType.AUTH)
                result = CBackupDataFactory.SaveWithCryptoTo(bkupContainer, backupFileName, m_CryptoKey)
                If Not result Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If
                ' DeviceData is reassigned from the snapshot again so the writes below start from
                ' the restore values, whatever building the backup container did to
                ' m_targetDevice.
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

                ' The boxes come from DeviceDataB02, the device-side list. Group and Private boxes
                ' are handed to Public before users and tracks are deleted further down.
                result = ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                If Not result Then
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                'セキュリティモードのハイ設定を内部的に反映していなければ
                CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, _
                                                                        m_targetDevice.DeviceData.Authentication.AuthSetting)

                ' For every auth type except "DeviceAndExtServer", the device is first switched to
                ' no authentication through m_NoAuthDevice. DeviceDataB02 is then set to the
                ' restore data before the second write.
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                    'IAに直す
                    result = WriteAuthentication(m_NoAuthDevice, allowIPFilteringSetting)
                    If Not result Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                    m_targetDevice.DeviceDataB02 = m_targetDevice.DeviceData.Copy
                End If

                ' Writes the restore authentication setting itself; this runs for every auth type.
                result = WriteAuthentication(m_targetDevice, allowIPFilteringSetting)
                If Not result Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
                ' Deletions run only for the modes the restore setting turns on, and both happen
                ' before any track or user is registered.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    result = DeleteTrackAll(False)
                    If Not result Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If

                End If

                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    result = DeleteUserAll(False)
                    If Not result Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If

                End If

                Dim userNumMap As New System.Collections.Hashtable

                ' Tracks are registered before users, and each counter write follows the
                ' registration of its entries.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    result = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If Not result Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    RaiseEvent NextProgress(70)

                    result = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)

                    If Not result Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If

                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    ' Clears card or biometric data that no longer fits the device before users
                    ' are registered. Its Boolean result is not checked here.
                    UserEditForRestore(m_targetDevice)

                    RaiseEvent NextProgress(80)

                    result = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                    If Not result Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    result = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not result Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    ' Job store mode is cleared in the restore data only when all four hold. The
                    ' restore method is "None", and the track mode is not with user auth. The
                    ' device method is not "None", and the device has job store mode on. For
                    ' example, a device on "CardAuth" with job store on, restored from a "None"
                    ' setting, gets the flag cleared before the auth-device write.
                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") AndAlso _
                        Not m_targetDevice.DeviceData.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication AndAlso _
                        Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") AndAlso _
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                        m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
                    End If

                    ' When auth-device restore is off, DeviceDataB02 gets back the snapshot from
                    ' before the replacement. The card or biometric branch below then follows the
                    ' device's own method.
                    If m_CanRestoreAuthDevice Then
                        result = WriteDevicePermanentSetting_AuthDevice()
                        If Not result Then
                            LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
                            Return False
                        End If
                    Else
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = authDeviceSetting.Copy
                    End If

                    ' The branch is chosen by the method in DeviceDataB02. Only "CardAuth" and
                    ' "BiometricAuth" write user auth data; any other method writes none.
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then

                        ' Users are filtered only when the device setting is kept and the device
                        ' was on card auth when read. Only in that case is enableCardTypeList
                        ' filled.
                        If Not m_CanRestoreAuthDevice AndAlso _deviceAuthType = "CardAuth" Then
                            m_targetDevice.DeviceData.Authentication.UserCollection = CnvCard(m_targetDevice.DeviceData.Authentication.UserCollection, enableCardTypeList)

                        End If

                        result = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, True)
                        If Not result Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then

                        'Au102生体を登録（中身を削除）
                        Dim tmpBiometricRegiserUserList As DataObjectV53.Device.UserAuth.CUserInfoCollection = Nothing

                        tmpBiometricRegiserUserList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)
                        result = WriteUserAuthData(tmpBiometricRegiserUserList, True)

                        If Not result Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                End If

                ' The licence is written only when requested and when
                ' isModifiedReferLicenceSetting reports a change. DeviceDataB02 takes the restore
                ' value before the write.
                If m_CanRestoreReferLicence AndAlso isModifiedReferLicenceSetting() Then
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                    If Not WriteDevicePermanentSetting_ReferLicence() Then
                        LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                        Return False
                    End If
                End If

                ' The public user is built from the whole target device after tracks and users are
                ' written, and only when public use is on in the restore setting.
                If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    Dim publicUserSetting As DataObjectV53.Device.UserAuth.CUserInfo = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)

                    result = WritePublicUser(publicUserSetting)
                    If Not result Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If

                End If

                ' A failed operation-level write is reported as GET_OPTION.
                If Not WriteOperationLevelSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                RaiseEvent NextProgress(90)

                ' The backup is deleted only here, after every write has succeeded. On earlier
                ' failures the file stays, and Finally points SuperRestoreInfo at it.
                System.IO.File.Delete(backupFileName)

                ' Reads the device back after writing. Address and admin data are read only when
                ' DeviceManagementInfo has those functions loaded, and a failed read returns False
                ' without setting LastError here.
                result = GetAuthData()
                If Not result Then
                    Return False
                End If
                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.ADDRESS_VALUE) Then
                    result = GetAddressData()
                    If Not result Then
                        Return False
                    End If
                End If
                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.ADMIN) Then
                    result = GetAdminData()
                    If Not result Then
                        Return False
                    End If
                End If
                RaiseEvent NextProgress(98)
                ' The box read is limited by the user-box maximum from DeviceDataB02, converted
                ' with Convert.ToInt32.
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If

                ' The result takes the re-read authentication. Box names in the abbreviation and
                ' program-key address collections are refreshed from the re-read user box list
                ' before the address is copied.
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.ADDRESS_VALUE) Then
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, _
                                                                                                 m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, _
                                                                                                 m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                End If
                Return True
            Catch e As Exception
            Finally
                ' An exception inside the Try lands in the empty Catch, and the function then ends
                ' returning the Boolean default, False.
                Try
                    ' On failure only the file name part is stored, because FileInfo.Name drops
                    ' the folder: "...\data\x.dat" gives "x.dat". The four conflict errors are
                    ' logged as ConflictData; any other error fetches the API error detail through
                    ' GetLastOpenApiError.
                    If Not LastError = ESDKLIBERROR.NO_ERROR Then
                        If Not backupFileName.Equals("") Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim finfo As New System.IO.FileInfo(backupFileName)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = finfo.Name
                        End If

                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_MARKETAREA
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                            Case Else
                                GetLastOpenApiError()

                        End Select
                    End If
                    ' Unlock, device status read and logout run on every exit from the Try, on
                    ' success and failure alike. The footer text follows LastError, and the inner
                    ' Try keeps cleanup errors from escaping Finally.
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
        ''' Returns copies of users whose DeviceAuthMethod is "CardAuth" and whose CardType appears
        ''' in the enabled list; every other user is dropped. The Hashtable is keyed by index, and
        ''' only its values are searched with ContainsValue. Example: with {"Felica","Mifare"}
        ''' enabled and users on "Felica", "Hid" and password auth, only a copy of the Felica user
        ''' is returned. An empty enabled list gives an empty collection.
        ''' </summary>
        Private Function CnvCard(ByVal _UserInfoCollection As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                ByVal EnableCardType As Device.AdminSetting.Permanent.Parameter.CEnableCardTypeList) As DataObjectV53.Device.UserAuth.CUserInfoCollection
            Dim userColl As New DataObjectV53.Device.UserAuth.CUserInfoCollection
            Dim tmpUser As DataObjectV53.Device.UserAuth.CUserInfo
            Dim tmpCT As New System.Collections.Hashtable
            For i As Integer = 0 To EnableCardType.Count - 1
                tmpCT(i) = EnableCardType.Item(i).CardType
            Next
            For i As Integer = 0 To _UserInfoCollection.Count - 1
                tmpUser = _UserInfoCollection.Item(i)
                If tmpUser.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                    If tmpCT.ContainsValue(tmpUser.UserAuthData.CardType) Then
                        userColl.Add(tmpUser.Copy())
                    End If
                End If
            Next
            Return userColl
        End Function

        ''' <summary>
        ''' Sends one owner-change request per Group or Private box, giving it to the Public user.
        ''' Public boxes send nothing. The result is False on an exception, or when a refused change
        ''' stops the loop; otherwise it is True.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Box.CUserBoxList) As Boolean
            Dim reqData As String
            Dim res As String
            Dim StartNum As Integer = 0
            Dim EndNum As Integer = 1000
            Dim tmpRet As Boolean = True
            Dim tmptrackid As String

            Try
                For index As Integer = 0 To oUserBoxList.Count - 1
                    Dim boxinfo As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Box.CBoxInfo = oUserBoxList.Item(index)
                    ' Private boxes are given TrackID "1", while Group boxes keep their own
                    ' TrackID.
                    If boxinfo.ComInf.BoxAttribute.Attribute = "Group" Or boxinfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        If boxinfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            tmptrackid = "1"
                        Else
                            tmptrackid = boxinfo.TrackID
                        End If
                        reqData = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, tmptrackid, boxinfo.BoxID)
                        myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_In", reqData)
                        ' The request and the response are each written to the XML log. StartNum 0
                        ' and EndNum 1000 are passed unchanged for every box.
                        res = m_Req.Request("AppReqChangeUserBoxOwner", StartNum, EndNum, reqData)
                        myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_Out", res)

                        m_Response = res
                        ' The response is kept in m_Response. On a refusal the parsed fault goes
                        ' to m_Fault, so LastSdkErrorInfo reports that box's fault code.
                        If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                            log("ChangeBoxTypeToPublic", True, boxinfo.BoxID, "Public")
                        Else
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                            log("ChangeBoxTypeToPublic", False, boxinfo.BoxID, "Public")
                            ' CanContinueBoxChange decides whether a refused box ends the loop.
                            ' When it allows continuing, the remaining boxes are still sent and
                            ' the result stays True.
                            If Not Me.CanContinueBoxChange Then
                                tmpRet = False
                                Exit For
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                ' An exception ends the loop with False and logs "Exception" in place of a box ID.
                tmpRet = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            Return tmpRet
        End Function

        Public Event NextDevice As IComExecutable.NextDeviceEventHandler Implements IComExecutable.NextDevice

        'コピー元のデバイス名:機器情報:オプション情報(メールボックスオプション情報/FAXオプション)の組み合わせと
        '登録先の機器情報が一致しない場合
        Private Function IsConflictCardAuth4NotRestoreDevice(ByVal _UseInfo As DataObjectV53.Device.UserAuth.CUserInfo, _
                                       ByVal _CurrentDevice As CDeviceData) As Boolean
        End Function

        '(コピー元のデバイス名:機器情報:オプション情報(カードと生体)の組み合わせ)と
        '(登録先の認証デバイス設定:カード認証に関する設定:利用可能なカードの設定)の組み合わせが一致しない場合
        Private Function IsConflictCardAuth(ByVal _Device As DataObjectV53.Device.CDeviceData, _
                                       ByVal _CurrentDevice As CDeviceData) As Boolean
            ' Option values are compared case-insensitively through ToUpper, so "on" matches "ON".
            ' The card type in _Device's setting must have its enable flag set in the current
            ' device's EnableCardType. A missing EnableCardType, an unlisted card type, both
            ' options off, or an exception all yield True.
            Try
                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("ON") OrElse _
                    _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("ON") Then


                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType Is Nothing Then
                        Return True
                    End If


                    Select Case _Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                        Case "FcfCampus"
                            If Not (_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfCampus) Then
                                Return True
                            End If
                        Case "FcfGeneral"
                            If Not (_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfGeneral) Then
                                Return True
                            End If
                        Case "Felica"
                            If Not (_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFelica) Then
                                Return True
                            End If
                        Case "Hid"
                            If Not (_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableHid) Then
                                Return True
                            End If
                        Case "LegicPid"
                            If Not (_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableLegicPid) Then
                                Return True
                            End If
                        Case "Mifare"
                            If Not (_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifare) Then
                                Return True
                            End If
                        Case "MifarePid"
                            If Not (_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifarePid) Then
                                Return True
                            End If
                        Case "Ssfc"
                            If Not (_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableSsfc) Then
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
            Return True
        End Function

        '(コピー元のデバイス名:機器情報:オプション情報(カードと生体)の組み合わせ)と
        '(登録先の認証デバイス設定:生体認証に関する設定:生体認証デバイス)の組み合わせが一致しない
        Private Function IsConflictBioAuth(ByVal _Device As DataObjectV53.Device.CDeviceData, _
                                         ByVal _CurrentDevice As CDeviceData) As Boolean
            Try
                ' Needs the biometric option "ON" and a non-null device type on the current
                ' device. The types are then compared case-insensitively, so "abc" and "ABC" count
                ' as equal. A difference, the option being off, or an exception yields True.
                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") Then

                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                        Return True
                    End If


                    If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals _
                            (_Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) Then
                        Return True
                    End If
                Else
                    Return True
                End If
            Catch ex As Exception
                Return True
            End Try
            Return True
        End Function

        ''' <summary>
        ''' True when the user's AuthDataType is the member with the same name as deviceAuthType in
        ''' the user-auth enum. Eleven pairs are checked: Biometric and ten card types. For example,
        ''' Felica against a user on Felica gives True, and against a user on Mifare gives False.
        ''' None, or any other value, gives False.
        ''' </summary>
        Private Function UserEditForCardType(ByRef _User As DataObjectV53.Device.UserAuth.CUserInfo, ByVal deviceAuthType As DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum) As Boolean
            Select Case deviceAuthType
                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    If _User.UserAuthData.AuthDataType = DataObjectV53.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric Then
                        Return True
                    End If

                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If _User.UserAuthData.AuthDataType = DataObjectV53.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica Then
                        Return True
                    End If

                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If _User.UserAuthData.AuthDataType = DataObjectV53.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare Then
                        Return True
                    End If

                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    If _User.UserAuthData.AuthDataType = DataObjectV53.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Hid Then
                        Return True
                    End If

                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If _User.UserAuthData.AuthDataType = DataObjectV53.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral Then
                        Return True
                    End If

                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If _User.UserAuthData.AuthDataType = DataObjectV53.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus Then
                        Return True
                    End If

                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    If _User.UserAuthData.AuthDataType = DataObjectV53.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc Then
                        Return True
                    End If

                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If _User.UserAuthData.AuthDataType = DataObjectV53.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid Then
                        Return True
                    End If

                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If _User.UserAuthData.AuthDataType = DataObjectV53.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid Then
                        Return True
                    End If


                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If _User.UserAuthData.AuthDataType = DataObjectV53.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass Then
                        Return True
                    End If

                Case DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    If _User.UserAuthData.AuthDataType = DataObjectV53.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FelicaPrivate Then
                        Return True
                    End If
            End Select

            Return False
        End Function

        ''' <summary>
        ''' Edits users of _Device.DeviceData in place, deciding per user whether the stored card or
        ''' biometric data still fits what the device can write. Users with no AuthData lose their
        ''' card and biometric setting objects outright.
        ''' </summary>
        Private Function UserEditForRestore(ByRef _Device As DataObjectV53.CDevice) As Boolean
            Try
                For Each _user As DataObjectV53.Device.UserAuth.CUserInfo In _Device.DeviceData.Authentication.UserCollection

                    '認証データ利用
                    If Not _user.UserAuthData.AuthData Is Nothing AndAlso _user.UserAuthData.AuthData.Length > 0 Then

                        ' Both device types are fetched inside the loop, once for each user that
                        ' has AuthData.
                        Dim typeDevice As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType() '書き込み可能デバイスタイプ
                        Dim typeDevice2 As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType2() '書き込み可能デバイスタイプ
                        Dim resultDivece As CAuthDeviceSetting.AuthDataTypeEnum = DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None 'データが見つかった場合の最初に見つかったデバイスタイプ

                        ' For a biometric device, the data is cleared when the biometric device
                        ' type in the restore data differs from the device's. resultDivece stays
                        ' None, so the second Select leaves the user alone.
                        Select Case typeDevice
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric '生体認証データ
                                'デバイスのタイプが変わっていたらデータ削除
                                If Not _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType = _
                                        _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType Then
                                    _user.AuthUserSetting.CardAuthData = Nothing
                                    _user.AuthUserSetting.BiometricAuthData = Nothing
                                    _user.UserAuthData.AuthData = ""
                                End If

                            Case CAuthDeviceSetting.AuthDataTypeEnum.None '認証デバイスはID&パスワード

                            ' The primary type is tried first. The secondary type is tried only
                            ' when it is None or Biometric. Example: primary Felica, user on
                            ' Mifare, secondary None: UserEditForCardType(None) is False,
                            ' resultDivece stays None and the data is kept.
                            Case Else
                                '現在利用可能なカードで情報を見る
                                If UserEditForCardType(_user, typeDevice) Then
                                    resultDivece = typeDevice
                                ElseIf typeDevice2 = CAuthDeviceSetting.AuthDataTypeEnum.None OrElse _
                                    typeDevice2 = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                                    If UserEditForCardType(_user, typeDevice2) Then
                                        resultDivece = typeDevice2
                                    End If
                                End If

                        End Select

                        ' For a matched card type, AuthData and the card and biometric data are
                        ' cleared when the user's CardType string differs from that type's name.
                        ' Example: matched Felica but CardType "Mifare" clears the data. None, and
                        ' Biometric (which has no case here), leave the user unchanged.
                        Select Case resultDivece
                            Case CAuthDeviceSetting.AuthDataTypeEnum.None
                                ' OK なにもしない
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                                If Not _user.UserAuthData.CardType = "Felica" Then
                                    _user.AuthUserSetting.CardAuthData = Nothing
                                    _user.AuthUserSetting.BiometricAuthData = Nothing
                                    _user.UserAuthData.AuthData = ""
                                End If

                            Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                If Not _user.UserAuthData.CardType = "Mifare" Then
                                    _user.AuthUserSetting.CardAuthData = Nothing
                                    _user.AuthUserSetting.BiometricAuthData = Nothing
                                    _user.UserAuthData.AuthData = ""
                                End If

                            Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                                If Not _user.UserAuthData.CardType = "Hid" Then
                                    _user.AuthUserSetting.CardAuthData = Nothing
                                    _user.AuthUserSetting.BiometricAuthData = Nothing
                                    _user.UserAuthData.AuthData = ""
                                End If

                            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                                If Not _user.UserAuthData.CardType = "FcfGeneral" Then
                                    _user.AuthUserSetting.CardAuthData = Nothing
                                    _user.AuthUserSetting.BiometricAuthData = Nothing
                                    _user.UserAuthData.AuthData = ""
                                End If

                            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                                If Not _user.UserAuthData.CardType = "FcfCampus" Then
                                    _user.AuthUserSetting.CardAuthData = Nothing
                                    _user.AuthUserSetting.BiometricAuthData = Nothing
                                    _user.UserAuthData.AuthData = ""
                                End If

                            Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                                If Not _user.UserAuthData.CardType = "Ssfc" Then
                                    _user.AuthUserSetting.CardAuthData = Nothing
                                    _user.AuthUserSetting.BiometricAuthData = Nothing
                                    _user.UserAuthData.AuthData = ""
                                End If

                            Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                If Not _user.UserAuthData.CardType = "LegicPid" Then
                                    _user.AuthUserSetting.CardAuthData = Nothing
                                    _user.AuthUserSetting.BiometricAuthData = Nothing
                                    _user.UserAuthData.AuthData = ""
                                End If

                            Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                If Not _user.UserAuthData.CardType = "MifarePid" Then
                                    _user.AuthUserSetting.CardAuthData = Nothing
                                    _user.AuthUserSetting.BiometricAuthData = Nothing
                                    _user.UserAuthData.AuthData = ""
                                End If

                            Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                                If Not _user.UserAuthData.CardType = "FelicaPrivate" Then
                                    _user.AuthUserSetting.CardAuthData = Nothing
                                    _user.AuthUserSetting.BiometricAuthData = Nothing
                                    _user.UserAuthData.AuthData = ""
                                End If

                            Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                If Not _user.UserAuthData.CardType = "HidIClass" Then
                                    _user.AuthUserSetting.CardAuthData = Nothing
                                    _user.AuthUserSetting.BiometricAuthData = Nothing
                                    _user.UserAuthData.AuthData = ""
                                End If

                        End Select


                    Else

                        ' AuthData itself is left as it was; only the card and biometric setting
                        ' objects are set to Nothing.
                        _user.AuthUserSetting.CardAuthData = Nothing
                        _user.AuthUserSetting.BiometricAuthData = Nothing


                    End If
                Next
            Catch ex As Exception
                ' An exception ends the loop and leaves later users unedited; True is still
                ' returned.
                Return True
            End Try
            Return True
        End Function

#End Region

#Region "猫"


        ''' <summary>
        ''' Write-only and stores into myBoxDeleteOption.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

#End Region

    End Class

End Namespace
