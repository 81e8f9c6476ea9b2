' Restores authentication settings onto a live device from the restore data held in the target
' device's DeviceData, using DeviceDataB02 as the copy that is compared against and read back.
' Execute prepares the data: it optionally resets usage counters, snapshots both data sets, and
' builds a clone with authentication switched off. It then runs WriteDeviceInfo, which connects,
' logs in and locks the device, runs audit-log and conflict checks, and saves an encrypted safety
' backup file. Next it writes the no-auth clone and then the restore settings, re-registers
' trackers, users, card or biometric data, the public user and the operation level, and reads the
' results back. On success Execute builds the result device from the pre-restore snapshot,
' overlaid with the sections read back from the device. Callers follow progress through
' NextProgress and PauseProgress, and completion through TakEnd.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CSecurity
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.DeviceDetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v4.BackupV69
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV69
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Converter.CAuthDataUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter

Namespace SdkLibV69.ComSequence

    Public Class CAuthRestoreWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

#Region "Stracture"
        'Result Devise
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' A copy of the target device whose AuthType and TrackType are both "None". In most cases
        ''' it is written to the device before the real restore settings, so the device passes
        ''' through a no-authentication state. That step is skipped when the restore AuthType is
        ''' "DeviceAndExtServer".
        ''' </summary>
        Private m_NoAuthDevice As CDevice
#End Region

#Region "Contstuctor"
        ''' <summary>
        ''' Restore for Auth setting write backup data.
        ''' </summary>
        ''' <param name="_TargetDevice">Restore Device</param>
        ''' <param name="_CryptoKey">Crypto Key for backup file. null or empty string is not crypto.</param>
        ''' <remarks>
        ''' </remarks>
        Public Sub New(ByVal _TargetDevice As CDevice _
        , ByVal _LogFolder As String _
        , ByVal _DataFolder As String _
                        , ByVal _CryptoKey As String _
                        , ByVal _CanRestoreAuthCounter As Boolean _
                        , ByVal _CanRestoreReferLicence As Boolean _
                        , ByVal _CanRestoreAuthDevice As Boolean _
                        , ByVal _CanRestoreUserAuthData As Boolean)

            ' The base class keeps both folders. The data folder is later combined with a
            ' generated file name to form the path of the safety backup that is written before any
            ' setting changes.
            MyBase.New(_LogFolder, _DataFolder)

            ' Passed unchanged to CBackupDataFactory.SaveWithCryptoTo when the safety backup file
            ' is written.
            m_CryptoKey = _CryptoKey

            ' Execute and WriteDeviceInfo both read and replace parts of this device. DeviceData
            ' holds the data to restore and DeviceDataB02 holds the copy compared against it, so
            ' the caller's object is modified in place.
            m_targetDevice = _TargetDevice

            ' When False, Execute resets every user and tracker counter in the restore data before
            ' anything is copied, so the counters written to the device are defaults.
            m_CanRestoreAuthCounter = _CanRestoreAuthCounter

            ' Controls whether the refer-licence setting is written to the device and whether it
            ' is carried into the result device.
            m_CanRestoreReferLicence = _CanRestoreReferLicence

            ' When False, the auth-device setting read from the device is kept in DeviceDataB02
            ' instead of being written. The card user list is then filtered to the card types that
            ' device enables.
            m_CanRestoreAuthDevice = _CanRestoreAuthDevice

            m_CanRestoreUserAuthData = _CanRestoreUserAuthData

        End Sub

#End Region

#Region "Delegate Property"
        ''' <summary>
        ''' Read Devise infomation.
        ''' </summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Holds a copy of the target device made during Execute, after any counter reset.
                ' Its data sections are rebuilt only when the write sequence succeeds, so after a
                ' failure it still shows the unwritten restore data.
                Return m_ResultDevice
            End Get
            Set(ByVal _Value As CDevice)
                m_ResultDevice = _Value
            End Set
        End Property

        Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                ' Supplies the host address for connecting and for the backup file name, decides
                ' which sections are read back after writing, and receives SuperRestoreInfo when a
                ' write fails after the backup was saved.
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal _Value As DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = _Value
            End Set
        End Property

        Private m_CryptoKey As String = ""

        Private m_CanRestoreAuthCounter As Boolean = False
        Private m_CanRestoreReferLicence As Boolean = False

        ''' <summary>
        ''' Set only by Execute, from the return value of WriteDeviceInfo; it is False when the
        ''' target device is missing.
        ''' </summary>
        Private m_ExecuteResult As Boolean = False
        ''' <summary>
        ''' Used as the owner window of the audit-log error and warning dialogs shown while the
        ''' device is locked.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form
        Private m_CanRestoreAuthDevice As Boolean = False
        Private m_CanRestoreUserAuthData As Boolean = False
#End Region
#Region "Sequence"

        ''' <summary>
        ''' Runs the whole restore synchronously on the calling thread. It prepares the snapshots,
        ''' delegates all device traffic to WriteDeviceInfo, assembles m_ResultDevice on success,
        ''' and raises TakEnd on every path.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute

            ' Lets the UI process pending messages before the long synchronous device session
            ' begins.
            System.Windows.Forms.Application.DoEvents()

            Dim usercollection As CUserInfoCollection
            Dim userAuth As CUserInfo

            Dim olduserid As String
            Dim oldtype As String

            Dim trackauth As CTrackInfo
            Dim FunctionNo As String
            Dim type As String

            Dim trackcollection As CTrackInfoCollection

            RaiseEvent NextProgress(10)

            ' Device Add check
            If m_targetDevice Is Nothing Then
                ' Without a target device nothing is written and LastError is left unchanged.
                ' TakEnd is still raised so that listeners waiting for completion are released.
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Return
            End If
            Dim auth As CAuthentication = Nothing

            ' The counters are reset in place on m_targetDevice.DeviceData. Because the snapshots
            ' below are taken afterwards, m_AfterDeviceData and m_ResultDevice already contain the
            ' reset counters.
            If m_CanRestoreAuthCounter = False Then

                auth = m_targetDevice.DeviceData.Authentication
                'User counter + value clear
                usercollection = New CUserInfoCollection()
                For Each userAuth In auth.UserCollection

                    'ID type some kep
                    olduserid = userAuth.AuthCounter.AuthNo
                    ' SetDefault clears every field of the counter. AuthNo and UserType are saved
                    ' first and put back afterwards, so each user keeps its identity and only the
                    ' usage values return to defaults.
                    oldtype = userAuth.AuthCounter.UserType
                    userAuth.AuthCounter.SetDefault()

                    'ID type some kep
                    userAuth.AuthCounter.AuthNo = olduserid
                    userAuth.AuthCounter.UserType = oldtype

                    usercollection.Add(userAuth)
                Next

                ' The collection is replaced only when at least one user was processed. With an
                ' empty UserCollection the original, already empty, collection stays in place.
                If 0 < usercollection.Count Then
                    auth.UserCollection = usercollection.Copy()
                End If

                'Tracker counter + value clear
                trackcollection = New CTrackInfoCollection()
                ' The same reset is applied to trackers: TrackID and TrackType survive SetDefault,
                ' and only the usage values are cleared.
                For Each trackauth In auth.TrackCollection

                    'ID type some kep
                    FunctionNo = trackauth.TrackCounter.TrackID
                    type = trackauth.TrackCounter.TrackType
                    trackauth.TrackCounter.SetDefault()
                    trackauth.TrackCounter.TrackID = FunctionNo
                    trackauth.TrackCounter.TrackType = type

                    trackcollection.Add(trackauth)
                Next

                If 0 < trackcollection.Count Then
                    auth.TrackCollection = trackcollection.Copy()
                End If
            End If

            ' The result starts as a full copy of the adjusted target device. The success branch
            ' below replaces its data sections with values read back from the device.
            m_ResultDevice = m_targetDevice.Copy

            m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR

            ' Two snapshots are taken. m_BeforeDeviceData copies DeviceDataB02 and is used for the
            ' authentication-change conflict check and as the base of the result.
            ' m_AfterDeviceData copies the restore data and is put back into DeviceData before the
            ' backup and before the writes.
            m_BeforeDeviceData = CType(m_targetDevice.DeviceDataB02.Copy, CDeviceData)
            m_AfterDeviceData = CType(m_targetDevice.DeviceData.Copy, CDeviceData)

            ' No Auth Device Create
            m_NoAuthDevice = m_targetDevice.Copy()
            With m_NoAuthDevice.DeviceData.Authentication.AuthSetting

                .AuthMode.AuthType = "None"
                .TrackMode.TrackType = "None"

            End With

            ' WriteDeviceInfo returns True only when every write and read-back step succeeded. Any
            ' False leaves LastError describing the failing step.
            m_ExecuteResult = Me.WriteDeviceInfo

            RaiseEvent NextProgress(100)

            ' The result is rebuilt from the pre-restore snapshot. Authentication, boxes, address
            ' book and admin settings are then replaced with the copies held in DeviceDataB02
            ' after the write sequence, and DeviceDataB02 of the result is set to match the
            ' rebuilt DeviceData.
            If m_ExecuteResult Then
                With m_ResultDevice

                    ' Data before restore
                    .DeviceDataB01 = CType(m_BeforeDeviceData.Copy, CDeviceData)
                    .DeviceData = CType(m_BeforeDeviceData.Copy, CDeviceData)
                    ' Auth
                    .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                    ' Box
                    .DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy

                    ' Address Book
                    .DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
                    ' Authenticationの内部設定
                    .DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                    .DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()
                    If m_CanRestoreReferLicence Then .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                    .DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel.Copy()

                    '復元によって書き込み設定された情報
                    .DeviceDataB02 = CType(.DeviceData.Copy, CDeviceData)

                End With
            End If
            ' TakEnd is raised on both success and failure, so callers must check ExecuteResult
            ' and LastErrorInfo to tell the two apart.
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' Get Execute Result
        ''' </summary>
        ''' <value>True is Execute Sucess</value>
        ''' <remarks></remarks>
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

        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The fault code is stored as a string and converted with CInt, so a code that is
                ' not numeric raises InvalidCastException in the getter.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = CStr(Value)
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
                ' Returns an empty name when no logger exists, so callers can read this property
                ' before or without a logging session.
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property



        ' Delegates
        Public Event NextProgress(ByVal progress As Double) Implements IComExecutable.NextProgress
        Public Property Parent() As Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property
        ''' <summary>
        ''' Raised with True before a modal dialog and with False after it, so a progress display
        ''' can stop while the user answers.
        ''' </summary>
        Public Event PauseProgress(ByVal Pause As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Raised at the end of Execute on every path, including the early exit when no target
        ''' device is set.
        ''' </summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd


        ''' <summary>
        ''' Write Auth setting info
        ''' </summary>
        ''' <returns>Bool</returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo() As Boolean

            ' Performs the device session: connect, log in, lock, validate, back up, write and
            ' read back. It returns True only when it reaches the end of the protected block.
            ' Every failing step sets LastError where it has a code for it and returns False, and
            ' the Finally block then unlocks, logs out and closes the log.
            Dim backuppath As String = ""
            ' Becomes True only after the safety backup file was written. The cleanup uses it
            ' together with the path to decide whether a SuperRestore can be offered.
            Dim isSaveBackup As Boolean
            Dim authdata As Boolean
            Dim isEnableGetAuthData As Boolean
            ' Taken from the device's support functions before DeviceData is replaced, and passed
            ' to both authentication writes.
            Dim isEnableIpFilter As Boolean

            isSaveBackup = False

            ' Reset at the start so that the cleanup can tell whether this run failed.
            LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(20)

            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))

            ' 機器に接続
            If Not Connect(m_DeviceManagementInfo) Then
                ' Connect and login failures happen before the Try block, so the logger is closed
                ' here directly. No lock is held yet, and no logout is needed before a login.
                LastError = ESDKLIBERROR.CONNECT
                myLogger.Close()
                Return False
            End If

            RaiseEvent NextProgress(30)

            ' ログインしてSessionKeyとLockKeyを取得する
            If Not Login() Then
                LastError = ESDKLIBERROR.LOGIN
                myLogger.Close()
                Return False
            End If

            ' An optional pause after login, repeated after unlocking and after logout. It is
            ' skipped when the wait is zero.
            If AFTER_LOGIN_WAIT <> 0 Then
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            ' 機器情報を取得
            If Not GetDeviceInfo_SupportFunction() Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                ' After a successful login a failed support-function read logs out before
                ' returning, because the Finally cleanup does not cover this point.
                Logout()
                myLogger.Close()
                Return False
            End If

            ' From here on every exit, including a caught exception, runs the Finally block, which
            ' releases the device lock, reads the status, logs out and writes the log footer.
            Try
                '機器をロック
                If Not EnterDeviceLock() Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                'リストア時の認証設定変更によるAuditLog満杯チェック
                Dim auditLogStatus As ComSequence.CSdkSequence.EAuditLogStatus
                ' Changing the authentication settings adds audit-log entries, so the log state is
                ' checked before any write. A failed status read is reported with the
                ' support-function error code.
                If GetAuditLogStatus(auditLogStatus) = False Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                ' A full audit log stops the restore after an error dialog. A nearly full log asks
                ' the user whether to continue, and answering No is recorded as USER_CANCEL.
                If auditLogStatus = ComSequence.CSdkSequence.EAuditLogStatus.Full Then
                    Dim msgbox = New CMessageBox()
                    RaiseEvent PauseProgress(True)
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    RaiseEvent PauseProgress(False)
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                ElseIf auditLogStatus = ComSequence.CSdkSequence.EAuditLogStatus.NearFull Then
                    Dim msgbox = New CMessageBox()
                    RaiseEvent PauseProgress(True)
                    If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                        RaiseEvent PauseProgress(False)
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    RaiseEvent PauseProgress(False)
                End If

                RaiseEvent NextProgress(40)

                ' Get Function Info
                If Not GetAdminDataCommon() Then
                    Return False
                End If

                ' Get Auth Info
                If Not GetAuthData() Then
                    Return False
                End If

                ' Don't have change Auth setting.  リストアデータを作った時点(GUI操作時点)とリストアを作った時点でAutMode変更している機器
                ' に対してリストアを実行した場合、リストア失敗するのを通知するチェック
                If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' 1.7 add
                ' Auth Device バックアップ元復元用の設定を保持
                Dim authdevice As CAuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()
                Dim backupMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                Dim enableCardList As CEnableCardTypeList = Nothing

                ' 160928 add
                If backupMethod = "CardAuth" Then
                    enableCardList = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Copy()
                End If


                ' 1.7 add end


                ' 機器復元後とリストアデータのセキュリティ設定が違う場合、リストアデータのセキュリティ設定へ設定変更を行わない
                Dim secure As CSecurity = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
                ' Security level and password agreement must both match between DeviceDataB02 and
                ' the restore data. Otherwise nothing is written and CONFLICT_SECURITY_MODE is
                ' returned.
                If Not secure.SecurityLevel.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) OrElse Not secure.PasswordAgreement.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) Then
                    LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If

                ' 機器復元後とリストアデータのモデルが違う場合、リストアデータのモデルへ設定変更を行わない
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                ' 機器復元後特有設定を維持
                isEnableIpFilter = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting

                '機器設定をリストア対象機器の設定に差し替える
                RaiseEvent NextProgress(50)
                ' The restore data is put back from the snapshot, so the backup container and the
                ' writes below start from the prepared values even if the reads above changed
                ' DeviceData.
                m_targetDevice.DeviceData = CType(m_AfterDeviceData.Copy, CDeviceData)
                RaiseEvent NextProgress(60)

                ' Try Backup
                isEnableGetAuthData = True
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    isEnableGetAuthData = False
                End If

                ' The host address has its colons replaced by underscores before it becomes part
                ' of the file name, so an IPv6 host such as "fe80::1" contributes "fe80__1". The
                ' path is set here, before the save; the cleanup treats the backup as existing
                ' only once the save has succeeded.
                backuppath = m_DataFolder & System.IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.AuthDevice)
                ' The backup container is built from the whole target device as it stands now. It
                ' is saved encrypted with the key supplied to the constructor, and it is the file
                ' offered for a SuperRestore if a later write fails.
                Dim backupContainer As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.AuthDevice)
                isSaveBackup = CBackupDataFactory.SaveWithCryptoTo(backupContainer, backuppath, m_CryptoKey)
                ' If the save fails, isSaveBackup stays False, so the cleanup does not offer a
                ' SuperRestore for a file that does not exist.
                If Not isSaveBackup Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If


                ' Auth Setting restore
                m_targetDevice.DeviceData = CType(m_AfterDeviceData.Copy, CDeviceData)

                ' Group and Private boxes in DeviceDataB02's user box list are handed to the
                ' Public owner before the authentication mode changes.
                If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                'セキュリティ：高の補正
                CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)

                ' For any restore AuthType other than "DeviceAndExtServer", the no-auth clone is
                ' written first and the restore settings second. With AuthType "Device" there are
                ' two writes; with "DeviceAndExtServer" there is only the second write.
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                    ' Set Auth Setting 
                    authdata = WriteAuthentication(m_NoAuthDevice, isEnableIpFilter)
                    If Not authdata Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                    ' After the intermediate write, DeviceDataB02 becomes a copy of the restore
                    ' data. Later comparisons between DeviceData and DeviceDataB02, such as the
                    ' auth-device method and biometric device type, therefore see restore values
                    ' on this path.
                    m_targetDevice.DeviceDataB02 = CType(m_targetDevice.DeviceData.Copy, CDeviceData)
                End If

                ' Set Auth Setting 
                authdata = WriteAuthentication(m_targetDevice, isEnableIpFilter)
                If Not authdata Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' Delete track
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    authdata = DeleteTrackAll(False)
                    If Not authdata Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                ' Delete user
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    authdata = DeleteUserAll(False)
                    If Not authdata Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                ' Set Track

                Dim credentialTable As New Hashtable
                Dim authDevUserList As CUserInfoCollection
                Dim loginPublicuser As CUserInfo

                ' Trackers must be registered before their counters are set, because
                ' SetTrackCounter works on the same collection that was just registered.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Regist Track
                    authdata = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If Not authdata Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    RaiseEvent NextProgress(70)

                    ' Set Track Counter
                    authdata = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If Not authdata Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If

                ' Set User Auth
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    ' 1.7 Add Use
                    UserEditForRestore(m_targetDevice)

                    RaiseEvent NextProgress(80)

                    ' Regist UserAuth
                    authdata = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                    If Not authdata Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    ' Set User Counter
                    authdata = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not authdata Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    ' 非認証→認証だと attributeを指定出来ないのでバックアップの設定を復元しディフォルトは保持
                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                        If m_targetDevice.DeviceData.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication = False AndAlso m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") = False Then
                            ' 存在しない attribure を指定していないか？
                            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = True Then
                                m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
                            End If
                        End If
                    End If


                    ' Either the restore data's auth-device setting is written, or DeviceDataB02
                    ' gets back the setting saved before the writes. In both cases the branch
                    ' below reads DeviceDataB02's method to choose how user auth data is written.
                    If m_CanRestoreAuthDevice Then
                        ' Set Auth Device
                        authdata = WriteDevicePermanentSetting_AuthDevice()
                        If Not authdata Then
                            LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
                            Return False
                        End If
                    Else
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = authdevice.Copy
                    End If

                    ' Set User Auth Data
                    If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth")) Then
                        ' When the device's own card setting is kept, card users are reduced to
                        ' those whose card type is enabled in the saved card list. For example,
                        ' with Felica and Mifare enabled, a user with an Hid card is dropped
                        ' before WriteUserAuthData.
                        If m_CanRestoreAuthDevice = False AndAlso backupMethod = "CardAuth" Then
                            m_targetDevice.DeviceData.Authentication.UserCollection = CnvCard(m_targetDevice.DeviceData.Authentication.UserCollection, enableCardList)
                        End If
                        ' Set User Auth Data
                        authdata = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, True)
                        If Not authdata Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If

                    ElseIf (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth")) Then

                        authDevUserList = Nothing
                        ' Biometric users go through a separate list builder, and its result, not
                        ' the raw user collection, is written.
                        authDevUserList = CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)

                        authdata = WriteUserAuthData(authDevUserList, True)
                        If Not authdata Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If

                    End If

                End If

                ' The refer-licence setting is written only when restoring it is allowed and it
                ' was modified. DeviceDataB02 receives the restore value before the write is
                ' called.
                If Me.m_CanRestoreReferLicence AndAlso Me.isModifiedReferLicenceSetting Then
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                    If Not Me.WriteDevicePermanentSetting_ReferLicence() Then
                        LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                        Return False
                    End If

                End If

                ' When the public user is enabled in the restored setting, its registration is
                ' built from the target device and written. A failure is reported as an
                ' authentication-setting error.
                If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    loginPublicuser = CreateRegistPublicUserSetting(m_targetDevice)
                    authdata = WritePublicUser(loginPublicuser)
                    If Not authdata Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                ' 運用管理レベルの設定書き込み
                If Not WriteOperationLevelSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If


                ' All writes are done at this point. The safety backup file is deleted next, and
                ' then authentication, address, admin and box data are read back to refresh
                ' DeviceDataB02.
                RaiseEvent NextProgress(90)
                ' Finished restore. Delete backup file
                System.IO.File.Delete(backuppath)

                ' 書き込み結果の取得.
                authdata = GetAuthData()

                If Not authdata Then
                    Return False
                End If

                ' The address book and admin data are read back only when those functions are
                ' enabled in the management info.
                If (m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address)) Then
                    authdata = GetAddressData()
                    If Not authdata Then
                        Return False
                    End If
                End If

                ' 管理情報の読み込み設定の場合
                If (m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.AdminDevice)) Then
                    authdata = GetAdminData()
                    If Not authdata Then
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(98)

                ' The maximum user box count is stored as a string and converted with
                ' Convert.ToInt32. A value that is not numeric throws, and the outer Catch handles
                ' it.
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If

                'アドレス帳復元後の状態に復元成功時点のBox設定を復元リストの状態に上書き

                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

                ' Boxes may have new owners or names after the restore, so the box names in
                ' abbreviation and program-key entries are refreshed from the box list before the
                ' address book is copied into the result.
                If (m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address)) Then
                    'boxの情報が書き換わっている可能性があるので，アドレス帳の中でもboxの情報は最新にする．
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                End If

                ' This is the only successful return. The Finally block still runs afterwards,
                ' unlocking the device and writing the success footer.
                Return True


            Catch ex As Exception

            Finally

                ' The cleanup has its own Try, so an error while unlocking, logging out or closing
                ' the log cannot replace the value already being returned.
                Try

                    ' Authenticationの内部設定
                    '       処理実行中の内部エラーが発生した場合で、バックアップファイルに書き込みが完了していれば
                    '       優先的にSuperRestoreが可能であることを通知できるように設定する
                    If LastError <> ESDKLIBERROR.NO_ERROR Then

                        'BackupDone情報がバックアップファイル書き込みがある場合
                        If Not backuppath.Equals("") AndAlso isSaveBackup Then
                            'SuperRestore実施可能通知
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            'BackupFile情報を設定
                            Dim superRestoreFile As System.IO.FileInfo = New System.IO.FileInfo(backuppath)
                            ' Only the file name, without the folder, is recorded. Whatever
                            ' performs the SuperRestore must combine it with the data folder
                            ' again.
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = superRestoreFile.Name
                        End If

                        ' The four conflict errors come from local comparisons and are logged as
                        ' "ConflictData". Any other error fetches the last OpenAPI error detail
                        ' from the device.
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

                    ' The lock is released before the status read and the logout, each step
                    ' separated by the optional wait, so the device is unlocked on every path
                    ' through the Try.
                    ExitDeviceLock()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    GetDeviceStatus()
                    Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' The footer reflects LastError alone, so a read-back step that returned False
                    ' without setting it still gets the success footer.
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    myLogger.Close()

                Catch ex As Exception
                End Try
            End Try

            ' Every path inside the Try returns explicitly, so this line is reached only after an
            ' exception was caught there.
            Return False

        End Function

#End Region

#Region "Create CnvCard"
        ''' <summary>
        ''' Builds a new collection holding copies of only those users whose method is "CardAuth"
        ''' and whose card type appears in the enabled list. Users with any other method are left
        ''' out. The input collection is not changed.
        ''' </summary>
        Private Function CnvCard(ByVal _UserInfoCollection As CUserInfoCollection, ByVal EnableCardType As CEnableCardTypeList) As CUserInfoCollection

            Dim ret As New CUserInfoCollection
            Dim cardHash As New Hashtable
            Dim i As Integer
            Dim info As CUserInfo

            For i = 0 To EnableCardType.Count - 1
                ' The table is keyed by position and used only through ContainsValue, so duplicate
                ' card types in the list make no difference.
                cardHash.Item(i) = EnableCardType.Item(i).CardType
            Next

            For i = 0 To _UserInfoCollection.Count - 1

                info = _UserInfoCollection.Item(i)

                If info.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                    If cardHash.ContainsValue(info.UserAuthData.CardType) Then
                        ' Copies are added, so the returned collection does not share user objects
                        ' with the restore data it came from.
                        ret.Add(info.Copy)
                    End If
                End If

            Next

            Return ret

        End Function

#End Region
#Region "Create Regist ChangeBoxTypeToPublic"

        ''' <summary>
        ''' For each box whose attribute is "Group" or "Private", sends AppReqChangeUserBoxOwner to
        ''' make the Public user its owner. Boxes with any other attribute are skipped. It returns
        ''' False when a request fails and CanContinueBoxChange is False, or when an exception
        ''' occurs.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim Result As Boolean = True

            Dim iStart As Integer = 0
            ' The start index and count are passed unchanged to every request made for a box.
            Dim iNum As Integer = 1000
            Dim i As Integer

            Try
                Dim sXml_In As String
                Dim sXml_Out As String
                Dim oBoxInfo As CBoxInfo
                Dim TrackID As String
                For i = 0 To oUserBoxList.Count - 1

                    oBoxInfo = oUserBoxList.Item(i)

                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            ' Private boxes are given track ID "1", while Group boxes keep their
                            ' own track ID in the new owner record.
                            TrackID = "1"
                        Else
                            TrackID = oBoxInfo.TrackID
                        End If

                        sXml_In = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, TrackID, oBoxInfo.BoxID)
                        ' The auth key is replaced with asterisks before the request is logged.
                        myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_In", sXml_In.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))

                        sXml_Out = m_Req.Request("AppReqChangeUserBoxOwner", iStart, iNum, sXml_In)
                        myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_Out", sXml_Out)
                        m_Response = sXml_Out

                        ' The fault is kept so that LastSdkErrorInfo can report it. Whether the
                        ' loop goes on to the next box after a failure depends on
                        ' CanContinueBoxChange.
                        If Not CMessageUtility.IsAck(sXml_Out, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(sXml_Out, m_MessageNamespace)
                            log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
                            If CanContinueBoxChange = False Then
                                Result = False
                                ' Exit Function returns the function's implicit return value,
                                ' which was never assigned and is therefore False. The caller gets
                                ' the same result that Result holds.
                                Exit Function
                            End If
                        Else
                            log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
                        End If

                    End If

                Next

            Catch ex As Exception
                ' An exception aborts the remaining boxes. Those already changed stay changed.
                Result = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
            Return Result
        End Function


#End Region
#Region "User counter status check function"

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

#End Region

#Region "IsConflict"
        ''' <summary>
        ''' Check Conflict Card auth data
        ''' </summary>
        ''' <param name="_UseInfo">Read User information</param>
        ''' <param name="_CurrentDevice">Current setting device part parameter</param>
        ''' <returns>True is Card Auth Data is conflict when restore</returns>
        ''' <remarks></remarks>
        Private Function IsConflictCardAuth4NotRestoreDevice(ByVal _UseInfo As CUserInfo, ByVal _CurrentDevice As CDeviceData) As Boolean


        End Function

        ''' <summary>
        ''' Check Conflict Card auth data
        ''' </summary>
        ''' <param name="_Device">Read User information</param>
        ''' <param name="_CurrentDevice">Current setting device part parameter</param>
        ''' <returns>True is Card Auth Data is conflict when restore</returns>
        ''' <remarks></remarks>
        Private Function IsConflictCardAuth(ByVal _Device As CDeviceData _
                                            , ByVal _CurrentDevice As CDeviceData) As Boolean

            Dim ret As Boolean = True

            Try

                ' The loaded card options count as present when either CardAuthenticationDevice or
                ' LoadableDevice reads "ON", compared without regard to case.
                If (_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("ON") OrElse _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("ON")) Then

                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType Is Nothing Then
                        Return True
                    End If

                    Select Case _Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                        Case "FcfCampus"
                            If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfCampus = False Then
                                ret = True
                            End If
                        Case "FcfGeneral"
                            If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfGeneral = False Then
                                ret = True
                            End If
                        Case "Felica"
                            If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFelica = False Then
                                ret = True
                            End If
                        Case "Hid"
                            If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableHid = False Then
                                ret = True
                            End If
                        Case "LegicPid"
                            If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableLegicPid = False Then
                                ret = True
                            End If
                        Case "Mifare"
                            If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifare = False Then
                                ret = True
                            End If
                        Case "MifarePid"
                            If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifarePid = False Then
                                ret = True
                            End If
                        Case "Ssfc"
                            If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableSsfc = False Then
                                ret = True
                            End If
                        Case "Multiple"
                            If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMultiple = False Then
                                ret = True
                            End If
                        Case "Android"
                            If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableAndroid = False Then
                                ret = True
                            End If
                        Case Else
                            ret = True
                    End Select

                Else
                    Return True
                End If
            Catch ex As Exception
                ret = True
            End Try

            Return ret


        End Function

        ''' <summary>
        ''' Check Conflict Card auth data
        ''' </summary>
        ''' <param name="_Device">Read User information</param>
        ''' <param name="_CurrentDevice">Current setting device part parameter</param>
        ''' <returns>True is Card Auth Data is conflict when restore</returns>
        ''' <remarks></remarks>
        Private Function IsConflictBioAuth(ByVal _Device As CDeviceData _
                                        , ByVal _CurrentDevice As CDeviceData) As Boolean

            Dim ret As Boolean = True

            Try

                ' The biometric device types are compared without regard to case, after checking
                ' that the device reports a biometric authentication device as "ON".
                If (_CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON")) Then


                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                        Return True
                    End If

                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals(_Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) = False Then
                        ret = True
                    End If

                Else
                    Return True
                End If
            Catch ex As Exception
                ret = True
            End Try

            Return ret


        End Function
#End Region

#Region "UserEdit"

        ''' <summary>
        ''' Reports whether the user's stored auth-data type equals the given type, for each card
        ''' and biometric type in the Select. Any other value, such as None, gives False. For
        ''' example, FELICA against a user holding MIFARE data returns False. The user is only read,
        ''' never changed.
        ''' </summary>
        Private Function UserEditForCardType(ByRef _User As CUserInfo, ByVal deviceAuthType As AuthDataTypeEnum) As Boolean


            Select Case deviceAuthType
                Case AuthDataTypeEnum.BIOMETRIC
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.BIOMETRIC Then
                        Return True
                    End If
                Case AuthDataTypeEnum.FELICA
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.FELICA Then
                        Return True
                    End If
                Case AuthDataTypeEnum.MIFARE
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.MIFARE Then
                        Return True
                    End If

                Case AuthDataTypeEnum.HID
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.HID Then
                        Return True
                    End If

                Case AuthDataTypeEnum.FcfGeneral
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.FcfGeneral Then
                        Return True
                    End If

                Case AuthDataTypeEnum.FcfCampus
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.FcfCampus Then
                        Return True
                    End If
                Case AuthDataTypeEnum.Ssfc
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Ssfc Then
                        Return True
                    End If
                Case AuthDataTypeEnum.LegicPid
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.LegicPid Then
                        Return True
                    End If
                Case AuthDataTypeEnum.MifarePid
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.MifarePid Then
                        Return True
                    End If

                Case AuthDataTypeEnum.FelicaPrivate
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.FelicaPrivate Then
                        Return True
                    End If
                Case AuthDataTypeEnum.HidIClass
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.HidIClass Then
                        Return True
                    End If
                Case AuthDataTypeEnum.Multiple
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Multiple Then
                        Return True
                    End If
                Case AuthDataTypeEnum.Android
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Android Then
                        Return True
                    End If
            End Select

            Return False

        End Function

        ''' <summary>
        ''' For each user holding auth data, chooses a target type and clears the card and biometric
        ''' data that do not match it. Users without auth data have their card and biometric
        ''' settings cleared. The function returns True on every path.
        ''' </summary>
        Private Function UserEditForRestore(ByRef _Device As CDevice) As Boolean
            Dim ret As Boolean = True

            Try

                For Each _User As CUserInfo In _Device.DeviceData.Authentication.UserCollection

                    If Not _User.UserAuthData.AuthData Is Nothing AndAlso _User.UserAuthData.AuthData.Length > 0 Then

                        ' Two types are obtained, one for the restore side and one for the backup
                        ' side. They decide which of the user's stored data is kept.
                        Dim restoreType As AuthDataTypeEnum = GetAuthDataType()
                        Dim backupType As AuthDataTypeEnum = GetAuthDataType2()
                        Dim setType As AuthDataTypeEnum = AuthDataTypeEnum.None

                        ' バイオメトリックの時CardTypeを参照していれば削除
                        Select Case restoreType
                            ' For biometric restores, a user's auth data is cleared only when the
                            ' biometric device type differs between DeviceData and DeviceDataB02.
                            ' The card-type checks below are skipped either way.
                            Case AuthDataTypeEnum.BIOMETRIC
                                'バイオメトリック綱領変更
                                If Not _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType = _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType Then
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                                Continue For

                            Case AuthDataTypeEnum.None
                                Continue For

                            Case Else

                        End Select
                        '  復元先機器のタイプと異なっていれば消す
                        If UserEditForCardType(_User, restoreType) Then
                            ' The restore type is chosen when the user's data already has it. The
                            ' backup type is considered only when it is BIOMETRIC or None. For
                            ' example, restoring FELICA to a user with MIFARE data while the
                            ' backup type is FELICA leaves setType as None, and the user is left
                            ' unchanged.
                            setType = restoreType
                        ElseIf backupType = AuthDataTypeEnum.BIOMETRIC OrElse backupType = AuthDataTypeEnum.None Then
                            If UserEditForCardType(_User, backupType) Then
                                setType = backupType
                            End If
                        End If

                        Select Case setType
                            Case AuthDataTypeEnum.BIOMETRIC
                                Continue For
                            Case AuthDataTypeEnum.None
                                Continue For

                            ' For a card type, the user's auth data is cleared when the CardType
                            ' string differs from the type's name. For example, setType FELICA
                            ' with CardType "Mifare" clears the data, while "Felica" keeps it.
                            Case AuthDataTypeEnum.FELICA
                                If Not _User.UserAuthData.CardType = "Felica" Then
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If

                            Case AuthDataTypeEnum.MIFARE
                                If Not _User.UserAuthData.CardType = "Mifare" Then
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If

                            Case AuthDataTypeEnum.HID
                                If Not _User.UserAuthData.CardType = "Hid" Then
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If

                            Case AuthDataTypeEnum.FcfGeneral
                                If Not _User.UserAuthData.CardType = "FcfGeneral" Then
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If

                            Case AuthDataTypeEnum.FcfCampus
                                If Not _User.UserAuthData.CardType = "FcfCampus" Then
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case AuthDataTypeEnum.Ssfc
                                If Not _User.UserAuthData.CardType = "Ssfc" Then
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case AuthDataTypeEnum.LegicPid
                                If Not _User.UserAuthData.CardType = "LegicPid" Then
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case AuthDataTypeEnum.MifarePid
                                If Not _User.UserAuthData.CardType = "MifarePid" Then
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case AuthDataTypeEnum.FelicaPrivate
                                If Not _User.UserAuthData.CardType = "FelicaPrivate" Then
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case AuthDataTypeEnum.HidIClass
                                If Not _User.UserAuthData.CardType = "HidIClass" Then
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case AuthDataTypeEnum.Multiple
                                If Not _User.UserAuthData.CardType = "Multiple" Then
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If

                            Case AuthDataTypeEnum.Android
                                If Not _User.UserAuthData.CardType = "Android" Then
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case AuthDataTypeEnum.HidIClass
                                '   Null
                            Case AuthDataTypeEnum.MULTIPLE
                                '   Null

                        End Select

                    Else
                        ' A user with empty auth data keeps no card or biometric settings, so
                        ' nothing stale is registered for that user.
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
        ''' Defaults to E_Public until it is replaced through the write-only BoxDeleteOption
        ''' property.
        ''' </summary>
        Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = ComSequence.CSdkSequence.EUserBoxDeleteOption.E_Public

        Public WriteOnly Property BoxDeleteOption As CSdkSequence.EUserBoxDeleteOption
            Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property
#End Region


    End Class
End Namespace
