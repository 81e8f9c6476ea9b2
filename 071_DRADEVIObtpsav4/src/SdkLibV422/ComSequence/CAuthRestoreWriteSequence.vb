' Restores the authentication part of a saved device image onto a live device and rebuilds the
' in-memory device record afterwards. Execute prepares snapshots of the target device (counters
' reset unless allowed, plus a copy with authentication switched off), calls WriteDeviceInfo, and
' on success assembles m_ResultDevice from the pre-restore image plus the data left in the
' target's DeviceDataB02. WriteDeviceInfo connects, logs in and locks the device. It stops when
' the device's authentication has changed since the stored image, or when its security or market
' area differ from the restore data. Otherwise it saves an encrypted backup, then writes in a
' fixed order: box ownership, authentication off then on, tracks, users, optional device settings,
' public user and operation level. Once inside its Try, a Finally block tries to unlock, log out
' and close the log on every exit, and on failure offers the backup file for a super restore.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger

Namespace SdkLibV422.ComSequence
''' <summary>
''' Implements IComExecutable so a caller sets DeviceManagementInfo and Parent, runs Execute, then
''' reads ExecuteResult, Device and the error properties; progress, pause and end are reported
''' through the interface events.
''' </summary>
Public Class CAuthRestoreWriteSequence
    Inherits CSdkSequence
    Implements IComExecutable

    ''' <summary>
    ''' Device record handed back through the Device property; Execute sets it to a copy of the
    ''' target before writing and replaces its data only when the restore succeeds.
    ''' </summary>
    Dim m_ResultDevice As CDevice
    ''' <summary>
    ''' Copy of the target with AuthType and TrackType set to "None"; WriteDeviceInfo writes it
    ''' before the real authentication so the device passes through a no-authentication state.
    ''' </summary>
    Dim m_NoAuthDevice As CDevice
    ''' <summary>
    ''' Key given to SaveWithCryptoTo to encrypt the backup file that is written before any setting
    ''' on the device changes.
    ''' </summary>
    Dim m_CryptoKey As String = ""

    ''' <summary>
    ''' When False, Execute resets every user and track counter to its defaults, keeping only
    ''' AuthNo/UserType and TrackID/TrackType, before anything is written.
    ''' </summary>
    Dim m_CanRestoreAuthCounter As Boolean = False
    ''' <summary>
    ''' Enables both the refer-licence write in WriteDeviceInfo and the copy of that setting into
    ''' the result device in Execute.
    ''' </summary>
    Dim m_CanRestoreReferLicence As Boolean = False

    ''' <summary>
    ''' Stays False unless WriteDeviceInfo returns True; callers read it through ExecuteResult after
    ''' Execute.
    ''' </summary>
    Dim m_ExecuteResult As Boolean = False
    ''' <summary>
    ''' Owner form for the audit-log error and warning dialogs shown during WriteDeviceInfo.
    ''' </summary>
    Dim m_Parent As System.Windows.Forms.Form
    ''' <summary>
    ''' Gates WriteDevicePermanentSetting_AuthDevice, which is reached only inside the
    ''' user-authentication branch.
    ''' </summary>
    Dim m_CanRestoreAuthDevice As Boolean = False
    ''' <summary>
    ''' Gates WriteUserAuthData; that write is also skipped when DeviceDataB02 shows "None" as the
    ''' authentication device method.
    ''' </summary>
    Dim m_CanRestoreUserAuthData As Boolean = False

    ''' <summary>
    ''' Stores the options only; nothing touches the device until Execute runs.
    ''' </summary>
    Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, _
                   ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean, _
                   ByVal _CanRestoreAuthDevice As Boolean, ByVal _CanRestoreUserAuthData As Boolean)
        MyBase.New(_LogFolder, _DataFolder)
        Me.m_CryptoKey = _CryptoKey
        Me.m_targetDevice = _TargetDevice
        Me.m_CanRestoreAuthCounter = _CanRestoreAuthCounter
        Me.m_CanRestoreReferLicence = _CanRestoreReferLicence
        Me.m_CanRestoreAuthDevice = _CanRestoreAuthDevice
        Me.m_CanRestoreUserAuthData = _CanRestoreUserAuthData
    End Sub

    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            Return m_ResultDevice
        End Get
        Set(ByVal value As CDevice)
            m_ResultDevice = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before Execute: WriteDeviceInfo connects with it, names the backup after its
    ''' HostAddress, checks which functions are loaded and, on failure, records the backup in its
    ''' SuperRestoreInfo.
    ''' </summary>
    Public Property DeviceManagementInfo() As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
        Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal value As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            m_DeviceManagementInfo = value
        End Set
    End Property

#Region "Execute"

    ''' <summary>
    ''' Runs synchronously on the calling thread; DoEvents lets pending UI messages be handled
    ''' before the blocking device calls. Progress goes 10 here, 20 to 98 inside WriteDeviceInfo,
    ''' then 100.
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute

        System.Windows.Forms.Application.DoEvents()

        RaiseEvent NextProgress(10)

        'リストアには不要なデータを初期化する
        If m_targetDevice Is Nothing Then
            m_ExecuteResult = False
        End If
        ' Example: a user with AuthNo 3 whose counters show usage comes out with AuthNo 3, the
        ' same UserType and default counters, so a restore without counters never puts old usage
        ' figures back on the device.
        If m_CanRestoreAuthCounter = False Then
            '認証端末データのユーザー、ボックスカウンター、トラックカウンター情報を初期化する
            '（ユーザー名、パスワードは初期化しない）
            With m_targetDevice.DeviceData.Authentication
                '認証端末データのユーザー情報を初期化する
                Dim userlist As New CUserInfoCollection
                Dim myUserInfo As CUserInfo
                Dim authnostr As String
                Dim usertypestr As String
                For Each myUserInfo In .UserCollection
                    authnostr = myUserInfo.AuthCounter.AuthNo
                    usertypestr = myUserInfo.AuthCounter.UserType
                    myUserInfo.AuthCounter.SetDefault()
                    myUserInfo.AuthCounter.AuthNo = authnostr
                    myUserInfo.AuthCounter.UserType = usertypestr
                    '保存対象はカウンター情報のみのものとする
                    userlist.Add(myUserInfo)
                Next
                ' An empty user collection leaves UserCollection as it was; otherwise the rebuilt
                ' list replaces it.
                If 0 < userlist.Count Then
                    .UserCollection = userlist.Copy()
                End If
                '認証端末データのトラック情報を初期化する
                Dim tracklist As New CTrackInfoCollection
                Dim myTrackInfo As CTrackInfo
                Dim trackidstr As String
                Dim tracktypestr As String
                ' Same reset for tracks: TrackID and TrackType survive SetDefault, and every other
                ' counter field returns to its default.
                For Each myTrackInfo In .TrackCollection
                    trackidstr = myTrackInfo.TrackCounter.TrackID
                    tracktypestr = myTrackInfo.TrackCounter.TrackType
                    myTrackInfo.TrackCounter.SetDefault()
                    myTrackInfo.TrackCounter.TrackID = trackidstr
                    myTrackInfo.TrackCounter.TrackType = tracktypestr
                    '保存対象はカウンター情報のみのものとする
                    tracklist.Add(myTrackInfo)
                Next
                If 0 < tracklist.Count Then
                    .TrackCollection = tracklist.Copy()
                End If
            End With
        End If

        ' Taken after the counter reset, so the result device starts from the same data that will
        ' be written.
        m_ResultDevice = m_targetDevice.Copy()

        ' m_BeforeDeviceData holds the device-side image (DeviceDataB02) that WriteDeviceInfo
        ' compares against to detect authentication changes; m_AfterDeviceData holds the restore
        ' image it copies back into DeviceData before the backup and again before the writes.
        m_LastError = ESDKLIBERROR.NO_ERROR
        Me.m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
        Me.m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

        'WriteAuthentication処理をする前に
        '認証モードをノーマルに変更するためのデータを作成する
        m_NoAuthDevice = m_targetDevice.Copy()
        ' Only the two mode types change; the rest of this copy matches the target as it stands
        ' here.
        With m_NoAuthDevice.DeviceData.Authentication.AuthSetting
            .AuthMode.AuthType = "None"
            .TrackMode.TrackType = "None"
        End With

        '本処理実行
        m_ExecuteResult = WriteDeviceInfo()

        RaiseEvent NextProgress(100)

        ' Nothing below runs on failure, so m_ResultDevice then keeps the data copied from the
        ' target before writing.
        If (m_ExecuteResult = True) Then
            'リストア成功後、リストアの書き込みで変わってしまうデータは可能な限り復元する
            'ここではデバイスデータを作成してから置き換え
            With m_ResultDevice
                '事前データは取得時点データベースイメージに設定しなおし
                .DeviceDataB01 = m_BeforeDeviceData.Copy()
                '事後データは書き込み後のデータ全体をコピー（認証以外リストアされていないため）
                .DeviceData = m_BeforeDeviceData.Copy()
                '書き込み時にクリアされだらした認証・ボックス・アドレス帳をコピー
                .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                ' Box, address and admin data are taken from the target's DeviceDataB02 as
                ' WriteDeviceInfo left it after its read-back calls at the end.
                .DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                .DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                .DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                .DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()
                ' The refer-licence setting is taken from DeviceDataB02 only when the caller
                ' enabled its restore.
                If Me.m_CanRestoreReferLicence Then
                    .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                End If
                .DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel.Copy()
                '事後現データを設定
                .DeviceDataB02 = .DeviceData.Copy()
            End With
        End If

        ' Raised on success and on failure alike, so listeners must check ExecuteResult to learn
        ' the outcome.
        RaiseEvent TakEnd()

    End Sub
    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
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
    ''' The fault code is stored as text; CInt raises an exception when the stored code is not
    ''' numeric, and the setter stores the number as its decimal string.
    ''' </summary>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            Return CInt(m_Fault.faultcode)
        End Get
        Set(ByVal Value As Integer)
            m_Fault.faultcode = CStr(Value)
        End Set
    End Property
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return Me.m_LastErrorApi
        End Get
        Set(ByVal Value As String)
            Me.m_LastErrorApi = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns an empty string instead of failing when no logger exists.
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
    Public Event NextProgress(ByVal Progress As Double) Implements IComExecutable.NextProgress

    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            m_Parent = value
        End Set
    End Property

    Public Event PauseProgress(ByVal bPause As Boolean) Implements IComExecutable.PauseProgress
    Public Event TakEnd() Implements IComExecutable.TakEnd

    ''' <summary>
    ''' Returns True only after every write and read-back succeeds. For failures of
    ''' GetAdminDataCommon, GetAuthData, GetAddressData, GetAdminData and GetBoxData no LastError
    ''' code is set in this method.
    ''' </summary>
    Public Function WriteDeviceInfo() As Boolean

        Dim success As Boolean
        ' Stays empty until the backup file name is built; the Finally treats a non-empty value as
        ' a backup to offer for super restore.
        Dim backupPath As String = ""
        success = False

        ' Cleared first because the Finally chooses between success and error handling by
        ' comparing LastError with NO_ERROR.
        Me.LastError = ESDKLIBERROR.NO_ERROR

        RaiseEvent NextProgress(20)

        myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))

        If (Connect(m_DeviceManagementInfo) = False) Then
            Me.LastError = ESDKLIBERROR.CONNECT
            Return False
        End If
        RaiseEvent NextProgress(30)

        If (Me.Login() = False) Then
            Me.LastError = ESDKLIBERROR.LOGIN
            Return False
        End If

        ' AFTER_LOGIN_WAIT is a delay in milliseconds passed to Thread.Sleep, and zero skips the
        ' pause; the same wait is repeated around unlock and logout in the Finally.
        If Me.AFTER_LOGIN_WAIT <> 0 Then
            System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
        End If

        ' This check runs outside the Try, so it does its own Logout and log close before
        ' returning.
        If (Me.GetDeviceInfo_SupportFunction() = False) Then
            Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
            Logout()
            myLogger.Close()
            Return False
        End If

        ' An exception inside this Try is recorded as SET_AUTHSETTING; after the Finally the
        ' function ends without Return and so yields False.
        Try

            'デバイスロック
            If Me.EnterDeviceLock() = False Then
                ' A failed lock still reaches the Finally, which calls ExitDeviceLock whether or
                ' not the lock was obtained.
                Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                Return False
            End If

            Dim auditLogStatus As EAuditLogStatus
            ' The audit log status decides whether to go on: Full aborts with an error dialog,
            ' NearFull asks the user, and any other status proceeds with no dialog. A failed
            ' status read is reported as GET_SUPPORTFUNCTION.
            If Me.GetAuditLogStatus(auditLogStatus) = False Then
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            Else
                If auditLogStatus = EAuditLogStatus.Full Then
                    Dim dlg As New CMessageBox
                    ' PauseProgress is raised with False before each dialog opens and with True
                    ' after it closes, on every path out of the dialog.
                    RaiseEvent PauseProgress(False)
                    CMessageBox.ShowError(Me.m_Parent, "ERROR_LOG_FULL")
                    RaiseEvent PauseProgress(True)
                    '機械SDK : エラーログがいっぱいなのでできません
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                ElseIf auditLogStatus = EAuditLogStatus.NearFull Then
                    Dim dlg As New CMessageBox
                    RaiseEvent PauseProgress(False)
                    If CMessageBox.ShowYesNoWarning(Me.m_Parent, "WARNING_LOG_NEARFULL") = System.Windows.Forms.DialogResult.No Then
                        '機械SDK : エラーログが一杯に近いですが処理を続行しますか？
                        RaiseEvent PauseProgress(True)
                        ' Answering No is the only path in this method that yields USER_CANCEL.
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    RaiseEvent PauseProgress(True)
                End If
            End If

            RaiseEvent NextProgress(40)

            ' LastError is not set here for these two failures.
            If Me.GetAdminDataCommon() = False Then
                Return False
            End If

            ' The check below compares DeviceDataB02's authentication after GetAuthData with
            ' m_BeforeDeviceData, the copy Execute took before connecting; any difference aborts
            ' with CONFLICT_AUTHMODE_CHANGE before anything is written.
            If Me.GetAuthData() = False Then
                Return False
            End If
            'auth data has been modified by scanner
            If Not m_targetDevice.DeviceDataB02.Authentication.Equals(Me.m_BeforeDeviceData.Authentication) Then
                'authentication conflict, unsafe to restore the auth part
                Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If

            'security mode has been modified by scanner
            With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
                ' Compares the device side (DeviceDataB02) with the data to be restored
                ' (DeviceData); a difference in either SecurityLevel or PasswordAgreement aborts.
                If Not .SecurityLevel.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) _
                OrElse Not .PasswordAgreement.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) Then
                    'Security mode has been modified by scanner, unsafe to restor the auth part
                    Me.LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If
            End With

            'marketarea has been modified by scanner
            If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                ' MarketArea is compared the same way, device side against restore data; like the
                ' other conflict codes, the Finally logs it as ConflictData instead of querying
                ' the device for an API error.
                Me.LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                Return False
            End If
            RaiseEvent NextProgress(50)

            ' DeviceData is reset from m_AfterDeviceData so the backup and the writes below start
            ' from the restore image taken in Execute.
            m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

            RaiseEvent NextProgress(60)

            'スーパーリストア
            Dim checkAuthPwd As Boolean = True
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                'サーバ認証ならパスワード認証を行わない
                checkAuthPwd = False
            End If

            ' The host address has ':' replaced by '_' because a colon is not allowed in a Windows
            ' file name; a host written as name:port gives a backup file name built from
            ' name_port.
            backupPath = m_DataFolder & IO.Path.DirectorySeparatorChar & _
                BackupV422.CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), BackupV422.CBackupConst.EFunctionType.SystemData)
            ' The backup holds the system data of m_targetDevice encrypted with m_CryptoKey; it is
            ' written before any setting on the device changes and deleted only after every write
            ' has succeeded.
            Dim backup As BackupV422.CCommonBackupContainer = BackupV422.CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(Me.m_DeviceManagementInfo), m_targetDevice, BackupV422.CBackupConst.EFunctionType.SystemData)
            success = BackupV422.CBackupDataFactory.SaveWithCryptoTo(backup, backupPath, m_CryptoKey)
            If (success = False) Then
                Me.LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                Return False
            End If

            'if there are private-boxes
            'until the interface designation of change owner comes to be determined
            'use this way to convert private-boxs to public-box
            m_targetDevice.DeviceData = m_AfterDeviceData.Copy()
            ' Runs on the box list in DeviceDataB02 while the device is locked; CHANGE_BOX_OWNER
            ' covers both a refused box and an exception inside ChangeBoxTypeToPublic.
            If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                Me.LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                Return False
            End If

            Converter.CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)

            ' Authentication is written twice: first m_NoAuthDevice with both modes "None", then
            ' the real settings, so the device is taken out of authentication before users and
            ' tracks are replaced.
            success = WriteAuthentication(m_NoAuthDevice)
            If (success = False) Then
                'NG
                Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If
            'Writeauthentication後に再度設定
            m_targetDevice.DeviceDataB02 = m_targetDevice.DeviceData.Copy()

            ' Before this second write DeviceDataB02 was overwritten with the restore image, so
            ' checks on DeviceDataB02 further down see the restore values unless a call in between
            ' replaces them.
            success = WriteAuthentication(m_targetDevice)
            If (success = False) Then
                'NG
                Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            ' Existing tracks and users are deleted only when the restored setting turns track or
            ' user management on; tracks are deleted before users, and the same order holds for
            ' registration below.
            If Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                success = DeleteTrackAll()
                If (success = False) Then
                    'NG
                    Me.LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
            End If

            If Me.isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                success = DeleteUserAll()
                If (success = False) Then
                    'NG
                    Me.LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
            End If

            Dim userstring As New Hashtable

            ' Tracks are registered first and their counters set afterwards; when counter restore
            ' was not allowed these are the defaults set in Execute.
            If Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                success = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                If (success = False) Then
                    'NG
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                RaiseEvent NextProgress(70)
                success = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                If (success = False) Then
                    'NG
                    Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                    Return False
                End If

            End If

            ' UserEditForRestore runs before registration so users whose card or biometric data
            ' does not fit the card type are registered without it; its return value is ignored.
            If Me.isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                UserEditForRestore(m_targetDevice)

                RaiseEvent NextProgress(80)

                success = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, _
                                  m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                If (success = False) Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                ' User counters follow registration; as for tracks, they carry defaults when
                ' counter restore was not allowed.
                success = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                If (success = False) Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If
                ' for scanner disk encription, card number is empty after restore.
                ' after restore, set IsPrinterJobStoreMode to false
                ' if no card user data but printer job store is on, when read data from sdk we will convert auth device auth type as card
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                    If m_targetDevice.DeviceData.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication = False Then
                        If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = True Then
                                m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
                            End If
                        End If
                    End If
                End If

                ' Written only if the caller allowed it; a failure here aborts before user
                ' authentication data is written.
                If m_CanRestoreAuthDevice Then
                    success = WriteDevicePermanentSetting_AuthDevice()
                    If (success = False) Then
                        Me.LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
                        Return False
                    End If
                End If


                ' User authentication data is written only when the caller allowed it in the
                ' constructor and the method in DeviceDataB02 is not "None".
                If m_CanRestoreUserAuthData AndAlso Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                    success = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If (success = False) Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
            End If

            ' The device is written only when isModifiedReferLicenceSetting reports a change, and
            ' DeviceDataB02 receives the restore image's setting first; an unchanged setting costs
            ' no device call.
            If Me.m_CanRestoreReferLicence Then
                'check referlicence: only for epc434017
                If isModifiedReferLicenceSetting() = True Then
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                    If WriteDevicePermanentSetting_ReferLicence() = False Then
                        Me.LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                        Return False
                    End If
                End If
            End If

            ' When the restored setting enables the public user, a public user built from the
            ' target device is written; its failure reuses SET_AUTHSETTING.
            If Me.isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                Dim userinfo As CUserInfo
                userinfo = Converter.CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
                success = WritePublicUser(userinfo)
                If (success = False) Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If

            ' A failed operation-level write is reported as GET_OPTION.
            If Not WriteOperationLevelSetting() Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            RaiseEvent NextProgress(90)

            ' Reached only after every write has succeeded; File.Delete raises no exception when
            ' the file is already absent.
            IO.File.Delete(backupPath)

            '取得して日付を更新
            success = GetAuthData()
            If success = False Then
                Return False
            End If

            If m_DeviceManagementInfo.IsLoadFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESS_BOOK) = True Then
                '更新時に日時が更新されるため再取得
                success = GetAddressData()
                If success = False Then
                    Return False
                End If
            End If

            If m_DeviceManagementInfo.IsLoadFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADMIN) = True Then
                '更新時に日時が更新されるため再取得
                success = GetAdminData()
                If success = False Then
                    Return False
                End If
            End If

            RaiseEvent NextProgress(98)

            ' The maximum user box count from DeviceDataB02 is converted with Convert.ToInt32; a
            ' non-numeric value raises an exception that the Catch turns into SET_AUTHSETTING.
            If Me.GetBoxData(System.Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                Return False
            End If


            '  for BAC bug - after restore the auth setting to the scanner, we need get the real authsettiong
            '  from scanner.
            m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

            ' Both the abbreviation and the program-key collections take box names from the user
            ' box list just read, and only then is the address book copied into m_ResultDevice.
            If m_DeviceManagementInfo.IsLoadFunction(v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESS_BOOK) = True Then
                '整合性維持のため名前を更新
                Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
            End If

            ' The only True result; every other exit, including the Catch, yields False.
            Return True

        Catch exp As Exception
            Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
        Finally

            Try
                ' The Finally block runs for every exit from the Try, including the early Returns,
                ' so the lock is released, the device logged out and the log closed. Failures at
                ' connect or login return before the Try and skip this clean-up.
                If LastError <> ESDKLIBERROR.NO_ERROR Then
                    ' On error, a non-empty backupPath enables SuperRestoreInfo; only the file
                    ' name is stored there, and the folder part of backupPath is dropped.
                    If (backupPath.Equals("") = False) Then
                        m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                        Dim fileInfo As New IO.FileInfo(backupPath)
                        m_DeviceManagementInfo.SuperRestoreInfo.FileName = fileInfo.Name
                    End If

                    ' Conflict codes are logged as ConflictData with no device query; any other
                    ' error fetches the last OpenAPI error detail.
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
                            Me.GetLastOpenApiError()
                    End Select
                End If

                ' If any step in this inner Try throws, the clean-up steps after it are skipped
                ' and the exception is discarded.
                ExitDeviceLock()

                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                'デバイスステータス情報の取得(ログ出力)
                GetDeviceStatus()

                Logout()

                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                ' The footer text follows LastError: success only when it is still NO_ERROR.
                If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                Else
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                End If
                myLogger.Close()

            Catch exp2 As Exception
                'finallyブロック内でも例外を捕捉しとかないと、コンソールへの出力処理でエラー出る
            End Try

        End Try

    End Function

    ''' <summary>
    ''' Sends one AppReqChangeUserBoxOwner request per Group or Private box to hand it to the Public
    ''' user; other boxes are skipped, and an empty list returns True without any request. An
    ''' exception stops the loop and returns False, and boxes already changed stay changed.
    ''' </summary>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean

        ' Passed unchanged to m_Req.Request for every box.
        Dim beginNo As Integer = 0
        Dim endNo As Integer = 1000
        Dim success As Boolean = True

        Try

            Dim i As Integer
            For i = 0 To oUserBoxList.Count - 1
                Dim boxInfo As CBoxInfo = oUserBoxList(i)

                If boxInfo.ComInf.BoxAttribute.Attribute = "Group" _
                    Or boxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                    'ユーザーボックスのみ抽出(非ユーザーボックスはBoxType=nullになる)

                    Dim trackid As String

                    '登録はすべてパブリックユーザーで行う
                    If boxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        'ボックスのプロパティがプライベートの場合はProjectNameがnullになる
                        trackid = "1"
                    Else
                        'ボックスのプロパティがグループの場合はProjectName=トラックID
                        trackid = boxInfo.TrackID
                    End If

                    ' The placeholders take the auth key, lock key, track ID and box ID in that
                    ' order, and the new owner is always UserType and UserName Public with
                    ' ServerIndex 1. Example: a Group box with TrackID 12 and BoxID 5 yields
                    ' TrackID 12 and BoxID 5, while a Private box always sends TrackID 1.
                    Dim data As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"
                    data = String.Format(data, m_AuthKey, m_LockKey, trackid, boxInfo.BoxID)

                    myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_In", data)
                    Dim response As String = m_Req.Request("AppReqChangeUserBoxOwner", beginNo, endNo, data)
                    myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_Out", response)

                    ' The last response is kept in m_Response whether or not it was acknowledged.
                    m_Response = response
                    If (DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) = False) Then
                        'エラー発生
                        m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                        log("ChangeBoxTypeToPublic", False, boxInfo.BoxID, "Public")
                        ' When the loop continues past a refused box, the fault stays in m_Fault
                        ' but the method can still return True.
                        If CanContinueBoxChange Then
                            Continue For
                        Else
                            Return False
                        End If
                    End If

                    log("ChangeBoxTypeToPublic", True, boxInfo.BoxID, "Public")
                End If
            Next i

        Catch exp As Exception
            success = False
            log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try

        Return success

    End Function

    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    Private Function IsConflictCardAuth4NotRestoreDevice(ByVal _UseInfo As CUserInfo, _
           ByVal _CurrentDevice As CDeviceData) As Boolean


        Return False
    End Function

    ''' <summary>
    ''' Reads the card options of _CurrentDevice and the card type configured in _Device; a missing
    ''' EnableCardType ends the check at once, and any exception is caught.
    ''' </summary>
    Private Function IsConflictCardAuth(ByVal _Device As CDeviceData, _
                                    ByVal _CurrentDevice As CDeviceData) As Boolean

        Dim bRet As Boolean = True
        Try
            If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper().Equals("ON") _
                OrElse _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper().Equals("ON") Then
                '実機がカード認証OPを搭載してる場合
                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType Is Nothing Then
                    '主機書き込み対象外
                    'エラーにはならない
                    Return True
                End If
                ' Each card type name selects the Enable flag of the same name in the current
                ' device's options; unlisted names fall to Case Else.
                Select Case _Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                    Case "FcfCampus"
                        If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfCampus = False Then
                            bRet = True
                        End If
                    Case "FcfGeneral"
                        If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfGeneral = False Then
                            bRet = True
                        End If
                    Case "Felica"
                        If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFelica = False Then
                            bRet = True
                        End If
                    Case "Hid"
                        If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableHid = False Then
                            bRet = True
                        End If
                    Case "LegicPid"
                        If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableLegicPid = False Then
                            bRet = True
                        End If
                    Case "Mifare"
                        If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifare = False Then
                            bRet = True
                        End If
                    Case "MifarePid"
                        If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifarePid = False Then
                            bRet = True
                        End If
                    Case "Ssfc"
                        If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableSsfc = False Then
                            bRet = True
                        End If
                    Case Else
                        bRet = True
                End Select
            Else
                bRet = True
            End If

        Catch exp As Exception
            bRet = True
        End Try

        Return bRet
    End Function
    '認証装置が未更新エミュを考慮
    Private Function IsConflictBioAuth(ByVal _Device As CDeviceData, _
                                        ByVal _CurrentDevice As CDeviceData) As Boolean

        ' Compares the biometric device type of the current device with the one configured in
        ' _Device, ignoring case; a missing type on the current device ends the check early.
        Dim bRet As Boolean = True
        Try
            If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper().Equals("ON") Then
                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                    'nothing オプションがない場合等を考慮
                    Return True
                End If

                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper().Equals(_Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper()) Then
                Else
                    bRet = True
                End If
            Else
                bRet = True
            End If

        Catch exp As Exception
            bRet = True
        End Try

        Return bRet
    End Function

    ''' <summary>
    ''' Returns True when the user's AuthDataType is the member with the same name as
    ''' deviceAuthType, for example Mifare with Mifare; a different type, or a deviceAuthType not
    ''' listed, gives False. _User is passed ByRef but is not changed.
    ''' </summary>
    Private Function UserEditForCardType(ByRef _User As CUserInfo, _
                        ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum) As Boolean
        Select Case deviceAuthType
            Case CAuthDeviceSetting.AuthDataTypeEnum.None
                If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.None Then
                    Return True
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Felica Then
                    Return True
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Mifare Then
                    Return True
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Hid Then
                    Return True
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.FcfGeneral Then
                    Return True
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.FcfCampus Then
                    Return True
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Ssfc Then
                    Return True
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.LegicPid Then
                    Return True
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.MifarePid Then
                    Return True
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.HidIClass Then
                    Return True
                End If
            Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.FelicaPrivate Then
                    Return True
                End If
        End Select

        Return False
    End Function

    ''' <summary>
    ''' Edits each user of _Device.DeviceData before registration: users without auth data lose card
    ''' and biometric settings, while for users with data the card type found for them decides
    ''' whether the data is kept.
    ''' </summary>
    Private Function UserEditForRestore(ByRef _Device As CDevice) As Boolean


        Dim bRet As Boolean = True
        Try

            For Each oUserInfo As CUserInfo In _Device.DeviceData.Authentication.UserCollection
                Dim deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum
                Dim userAuthType As CAuthDeviceSetting.AuthDataTypeEnum
                Dim availableAuthtype As CAuthDeviceSetting.AuthDataTypeEnum
                ' AuthData that is Nothing or empty goes to the Else branch at the end of the
                ' loop.
                If Not oUserInfo.UserAuthData.AuthData Is Nothing AndAlso oUserInfo.UserAuthData.AuthData.Length > 0 Then

                    deviceAuthType = GetAuthDataType()
                    userAuthType = GetAuthDataType2()
                    ' Starts as None, so a user for whom no card type is found is skipped by the
                    ' second Select and keeps the data.
                    availableAuthtype = CAuthDeviceSetting.AuthDataTypeEnum.None

                    Select Case deviceAuthType

                        Case CAuthDeviceSetting.AuthDataTypeEnum.None
                            ' bio auth data type chaged, clear the user auth data
                            If Not _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType = _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType Then
                                oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                oUserInfo.UserAuthData.AuthData = ""
                            End If

                        Case CAuthDeviceSetting.AuthDataTypeEnum.None

                        Case Else

                            ' A user whose AuthDataType matches the device's card type takes that
                            ' type as the one checked below.
                            If (UserEditForCardType(oUserInfo, deviceAuthType)) Then
                                availableAuthtype = deviceAuthType
                            ElseIf (userAuthType = CAuthDeviceSetting.AuthDataTypeEnum.None OrElse _
                                userAuthType = CAuthDeviceSetting.AuthDataTypeEnum.None) Then

                                If (UserEditForCardType(oUserInfo, userAuthType)) Then
                                    availableAuthtype = userAuthType
                                End If
                            End If
                    End Select

                    ' For a found card type, the user's CardType string must equal the type's
                    ' name, or card, biometric and AuthData are cleared. Example: device type
                    ' Felica with a user whose CardType is "Mifare" loses all three; with "Felica"
                    ' the user keeps them.
                    Select Case availableAuthtype
                        Case CAuthDeviceSetting.AuthDataTypeEnum.None
                            Continue For
                        Case CAuthDeviceSetting.AuthDataTypeEnum.None
                            Continue For
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            If Not oUserInfo.UserAuthData.CardType = "Felica" Then
                                oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                oUserInfo.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            If Not oUserInfo.UserAuthData.CardType = "Mifare" Then
                                oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                oUserInfo.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            If Not oUserInfo.UserAuthData.CardType = "Hid" Then
                                oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                oUserInfo.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            If Not oUserInfo.UserAuthData.CardType = "FcfGeneral" Then
                                oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                oUserInfo.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            If Not oUserInfo.UserAuthData.CardType = "FcfCampus" Then
                                oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                oUserInfo.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            If Not oUserInfo.UserAuthData.CardType = "Ssfc" Then
                                oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                oUserInfo.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            If Not oUserInfo.UserAuthData.CardType = "LegicPid" Then
                                oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                oUserInfo.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            If Not oUserInfo.UserAuthData.CardType = "MifarePid" Then
                                oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                oUserInfo.UserAuthData.AuthData = ""
                            End If

                        Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            If Not oUserInfo.UserAuthData.CardType = "FelicaPrivate" Then
                                oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                oUserInfo.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            If Not oUserInfo.UserAuthData.CardType = "HidIClass" Then
                                oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                oUserInfo.UserAuthData.AuthData = ""
                            End If

                    End Select


                Else

                    ' Users with no auth data keep AuthData as it is but lose their card and
                    ' biometric settings.
                    oUserInfo.AuthUserSetting.CardAuthData = Nothing
                    oUserInfo.AuthUserSetting.BiometricAuthData = Nothing

                End If
            Next


        Catch exp As Exception
            ' An exception stops the loop with the later users unedited, and the function still
            ' returns True.
            bRet = True
        End Try

        Return bRet

    End Function
#End Region
End Class
End Namespace
