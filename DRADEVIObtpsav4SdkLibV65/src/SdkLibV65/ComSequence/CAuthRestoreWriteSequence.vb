' Restores authentication data (users, tracks, authentication settings, auth device and licence
' settings) from the target device's DeviceData onto the connected device, as one IComExecutable
' job that reports progress through events. Execute takes snapshots of the target's DeviceDataB02
' and DeviceData, can reset usage counters, and builds a copy whose authentication and track modes
' are "None". WriteDeviceInfo then connects, logs in, locks the device and checks for conflicts.
' It saves an encrypted backup, writes the settings in a fixed order and re-reads the device. On
' success Execute merges the re-read state into the Device result; on failure the backup file name
' goes into DeviceManagementInfo.SuperRestoreInfo. DeviceManagementInfo and Parent must be set
' before Execute.
Imports DRADEVIO.bt.psa.v4.SdkLibV65
Imports PluginInterface = DRADEVIO.bt.psa.v2.Plugin


Namespace SdkLibV65.ComSequence
''' <summary>
''' The base CSdkSequence supplies the target device, connection, logger, lock key and error fields
''' used here; Execute rebuilds every snapshot on each call.
''' </summary>
Public Class CAuthRestoreWriteSequence : Inherits CSdkSequence : Implements IComExecutable

    ''' <summary>
    ''' Result returned by the Device property: a copy of the target taken in Execute after any
    ''' counter reset, rebuilt from the re-read DeviceDataB02 when the write succeeds.
    ''' </summary>
    Private m_ResultDevice As DataObjectV65.CDevice
    ''' <summary>
    ''' Copy of the target whose AuthType and TrackType are forced to "None". WriteDeviceInfo writes
    ''' its authentication first, so the device passes through a no-authentication state before the
    ''' real settings go on, unless the restore data's AuthType is "DeviceAndExtServer".
    ''' </summary>
    Private m_NoAuthDevice As DataObjectV65.CDevice

    '/// Restoreファイルの暗号鍵を保持する変数
    Private m_CryptoKey As String = ""


    ''/// [x.x.x]認証デバイスの復元可否をチェックする項目
    Private m_CanRestoreAuthCounter As Boolean = False


    ''/// [x.x.x]FFF参照ライセンス情報復元可能チェックボックス
    Private m_CanRestoreReferLicence As Boolean = False


    ''' <summary>
    ''' Set only by Execute from WriteDeviceInfo's return value; stays False until Execute has run.
    ''' </summary>
    Private m_ExecuteResult As Boolean = False

    ''/// 実行元フォームのオーナーを保持する
    Private m_Parent As System.Windows.Forms.Form


    ''' <summary>
    ''' When False, the device keeps its own AuthDeviceSetting (the copy taken before any write is
    ''' put back into DeviceDataB02), and CardAuth users are filtered by CnvCard to the card types
    ''' the device already enables.
    ''' </summary>
    Private m_CanRestoreAuthDevice As Boolean = False
    Private m_CanRestoreUserAuthData As Boolean = False

    ''' <summary>
    ''' Only stores arguments; nothing talks to the device until Execute. _TargetDevice goes into
    ''' the base field m_targetDevice and is changed in place by Execute and WriteDeviceInfo.
    ''' _CryptoKey encrypts the safety backup file.
    ''' </summary>
    Public Sub New(ByVal _TargetDevice As DataObjectV65.CDevice, _
    ByVal _LogFolder As String, _
    ByVal _DataFolder As String, _
    ByVal _CryptoKey As String, _
    ByVal _CanRestoreAuthCounter As Boolean, _
    ByVal _CanRestoreReferLicence As Boolean, ByVal _CanRestoreAuthDevice As Boolean, _
    ByVal _CanRestoreUserAuthData As Boolean)

        ' The base constructor takes the log and data folders; the safety backup written in
        ' WriteDeviceInfo is placed under m_DataFolder.
        MyBase.New(_LogFolder, _DataFolder)

        Me.m_CryptoKey = _CryptoKey
        Me.m_targetDevice = _TargetDevice
        Me.m_CanRestoreAuthCounter = _CanRestoreAuthCounter
        Me.m_CanRestoreReferLicence = _CanRestoreReferLicence


        Me.m_CanRestoreAuthDevice = _CanRestoreAuthDevice
        Me.m_CanRestoreUserAuthData = _CanRestoreUserAuthData

    End Sub

    ''' <summary>
    ''' Holds Nothing until Execute assigns the result copy; Execute overwrites whatever a caller
    ''' set here on every run.
    ''' </summary>
    Public Property Device() As DataObjectV65.CDevice Implements IComExecutable.Device
        Get
            Return Me.m_ResultDevice
        End Get
        Set(ByVal value As DataObjectV65.CDevice)
            Me.m_ResultDevice = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before Execute: WriteDeviceInfo connects with it, builds the backup file name
    ''' from its HostAddress, checks IsLoadFunction before the address and admin re-reads, and on
    ''' failure writes SuperRestoreInfo into it.
    ''' </summary>
    Public Property DeviceManagementInfo() As PluginInterface.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return Me.m_DeviceManagementInfo
        End Get
        Set(ByVal value As PluginInterface.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            Me.m_DeviceManagementInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Runs the whole job synchronously and raises TakEnd at the end whatever the outcome; callers
    ''' read ExecuteResult and LastErrorInfo afterwards. Progress goes 10 here, 20 to 98 inside
    ''' WriteDeviceInfo, then 100.
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute
        ' Lets pending Windows Forms messages run so the first progress report can be drawn before
        ' the long device exchange starts.
        System.Windows.Forms.Application.DoEvents()
        RaiseEvent NextProgress(10)

        If Me.m_targetDevice Is Nothing Then
            Me.m_ExecuteResult = False
        End If

        ' When counters are not to be restored, each user's AuthCounter and each track's
        ' TrackCounter in DeviceData are reset with SetDefault. This happens before any snapshot
        ' is taken, so the reset values are what gets backed up and written.
        If Not m_CanRestoreAuthCounter Then

            Dim _Auth As DataObjectV65.Device.CAuthentication = Me.m_targetDevice.DeviceData.Authentication
            Dim _UserInfoCollection As DataObjectV65.Device.UserAuth.CUserInfoCollection = New DataObjectV65.Device.UserAuth.CUserInfoCollection
            For Each _UserInfo As DataObjectV65.Device.UserAuth.CUserInfo In _Auth.UserCollection

                Dim _AuthNo As String
                Dim _UserType As String
                ' AuthNo and UserType are saved and put back around SetDefault, so the counter
                ' stays tied to its user whatever SetDefault does to those fields.
                _AuthNo = _UserInfo.AuthCounter.AuthNo
                _UserType = _UserInfo.AuthCounter.UserType
                _UserInfo.AuthCounter.SetDefault()
                _UserInfo.AuthCounter.AuthNo = _AuthNo
                _UserInfo.AuthCounter.UserType = _UserType

                _UserInfoCollection.Add(_UserInfo)
            Next

            ' The collection is replaced by a copy only when it holds at least one user; an empty
            ' UserCollection is left as is.
            If _UserInfoCollection.Count > 0 Then
                _Auth.UserCollection = _UserInfoCollection.Copy()
            End If


            Dim _TrackInfoCollection As DataObjectV65.Device.UserAuth.CTrackInfoCollection = New DataObjectV65.Device.UserAuth.CTrackInfoCollection
            For Each _TrackInfo As DataObjectV65.Device.UserAuth.CTrackInfo In _Auth.TrackCollection
                Dim _TrackID As String
                Dim _TrackType As String
                ' Same reset for tracks: TrackID and TrackType survive, the rest of TrackCounter
                ' goes back to its defaults.
                _TrackID = _TrackInfo.TrackCounter.TrackID
                _TrackType = _TrackInfo.TrackCounter.TrackType
                _TrackInfo.TrackCounter.SetDefault()
                _TrackInfo.TrackCounter.TrackID = _TrackID
                _TrackInfo.TrackCounter.TrackType = _TrackType


                _TrackInfoCollection.Add(_TrackInfo)
            Next

            If _TrackInfoCollection.Count > 0 Then
                _Auth.TrackCollection = _TrackInfoCollection.Copy()
            End If

            '/// 変更を破棄して後処理
            _Auth = Nothing
        End If

        ' The result starts as a copy of the target after the counter reset. On failure it is
        ' returned in this state; on success its data sets are rebuilt below.
        Me.m_ResultDevice = Me.m_targetDevice.Copy()

        'Commonのログ情報をInitialize
        Me.m_LastError = ESDKLIBERROR.NO_ERROR

        '/// 各種前後の設定データを退避
        Me.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB02.Copy()
        ' m_BeforeDeviceData is taken from DeviceDataB02 and m_AfterDeviceData from DeviceData
        ' before anything is written. WriteDeviceInfo compares the first with the authentication
        ' read back from the device, and copies the second back into DeviceData before the backup
        ' and again before writing.
        Me.m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy()

        ''/// デバイスの復帰秘予備コピー
        Me.m_NoAuthDevice = Me.m_targetDevice.Copy()
        ' The no-authentication copy is taken after the counter reset, so apart from these two
        ' modes it carries the same data as the restore.
        With Me.m_NoAuthDevice.DeviceData.Authentication.AuthSetting
            .AuthMode.AuthType = "None"
            .TrackMode.TrackType = "None"
        End With

        ' Progress 100 is raised after WriteDeviceInfo returns, whether it succeeded or not.
        Me.m_ExecuteResult = Me.WriteDeviceInfo()
        RaiseEvent NextProgress(100)

        If Me.m_ExecuteResult Then
            With Me.m_ResultDevice
                ' DeviceDataB01 and DeviceData start from the pre-write snapshot of DeviceDataB02.
                ' The parts this job writes (authentication, boxes, addresses, admin settings) are
                ' then laid over them from the target's DeviceDataB02 as it stands after the
                ' re-reads at the end of WriteDeviceInfo.
                .DeviceDataB01 = Me.m_BeforeDeviceData.Copy()

                .DeviceData = Me.m_BeforeDeviceData.Copy()
                .DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()
                .DeviceData.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox.Copy()

                .DeviceData.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy()

                'Add'
                .DeviceData.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                .DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()

                ' ReferLicenceSetting is copied from DeviceDataB02 only when licence restore was
                ' requested.
                If Me.m_CanRestoreReferLicence Then
                    .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                End If
                '~Add
                .DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel.Copy()

                ' DeviceData and DeviceDataB02 end up equal, while DeviceDataB01 keeps the plain
                ' pre-write snapshot without the overlays.
                .DeviceDataB02 = .DeviceData.Copy()

            End With
        End If

        ' Raised on both success and failure, once ExecuteResult and the result device are final.
        RaiseEvent TakEnd()

    End Sub

    ''' <summary>
    ''' False until Execute has run; after that, the outcome of WriteDeviceInfo.
    ''' </summary>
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

    ''' <summary>
    ''' Reads and writes the faultcode of m_Fault, which ChangeBoxTypeToPublic fills from a device
    ''' response that is not an acknowledgement.
    ''' </summary>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            Return Me.m_Fault.faultcode
        End Get
        Set(ByVal Value As Integer)
            Me.m_Fault.faultcode = Value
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
    ''' Empty string when no logger exists; otherwise the logger's file name. The logger is closed
    ''' at the end of WriteDeviceInfo, so the name still refers to the finished log.
    ''' </summary>
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            If myLogger Is Nothing Then
                Return ""
            Else
                Return Me.myLogger.FileName
            End If
        End Get
    End Property

    ''' <summary>
    ''' This class raises the values 10, 20, 30, 40, 50, 60, 70, 80, 90, 98 and 100 in that order
    ''' along the job. Steps inside branches that are skipped are not raised.
    ''' </summary>
    Public Event NextProgress(ByVal ProgressValue As Double) Implements IComExecutable.NextProgress

    ''' <summary>
    ''' Owner form for the audit log error and warning boxes shown from WriteDeviceInfo.
    ''' </summary>
    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return Me.m_Parent
        End Get
        Set(value As System.Windows.Forms.Form)
            Me.m_Parent = value
        End Set
    End Property

    ''' <summary>
    ''' Raised True just before an audit log message box is shown and False after it closes, so a
    ''' listener can hold its progress display while the user decides.
    ''' </summary>
    Public Event PauseProgress(ByVal pauseValue As Boolean) Implements IComExecutable.PauseProgress
    Public Event TakEnd() Implements IComExecutable.TakEnd

    ''' <summary>
    ''' Performs the device side of the restore and returns True only when every write and re-read
    ''' succeeded. The order is: connect, login, lock, conflict checks, encrypted backup, box owner
    ''' change, authentication write through the no-auth copy, deletion of existing tracks and
    ''' users, registration of tracks, users and user data, licence, public user and operation
    ''' level, then re-reads. Failing steps return False, most of them after setting a matching
    ''' LastError.
    ''' </summary>
    Public Function WriteDeviceInfo() As Boolean

        Dim bSuccess As Boolean
        Dim _SystemBackupString As String = ""
        bSuccess = False
        ' LastError is reset because the Finally chooses between error and success handling by its
        ' value.
        Me.LastError = ESDKLIBERROR.NO_ERROR

        RaiseEvent NextProgress(20)


        ' The header opens this run's log; the Finally writes the matching footer and closes the
        ' logger.
        Me.myLogger.LogHeader(Logger.CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))

        ' Connect and login return before the Try, so the Finally with
        ' unlock, logout and log footer does not run for them.
        If Me.Connect(Me.m_DeviceManagementInfo) = False Then
            Me.LastError = ESDKLIBERROR.CONNECT
            Return False
        End If


        RaiseEvent NextProgress(30)

        If Me.Login = False Then
            Me.LastError = ESDKLIBERROR.LOGIN
            Return False
        End If

        ' AFTER_LOGIN_WAIT is passed to Thread.Sleep in milliseconds; zero skips the pause. The
        ' same pause follows unlock and logout in the Finally.
        If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

        ' From here every exit, including the early Returns, passes through the Finally. An
        ' exception is caught without setting a value, so the function then returns the Boolean
        ' default False.
        Try
            If Me.GetDeviceInfo_SupportFunction = False Then
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            If Me.EnterDeviceLock = False Then
                Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                Return False
            End If

            '--- 処理追加 Start ---'
            Dim _obj As EAuditLogStatus
            ' A failure to read the audit log status is reported as GET_SUPPORTFUNCTION.
            If Me.GetAuditLogStatus(_obj) = False Then
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            ' A full audit log stops the job after an error box the user can only close; the
            ' result is recorded as USER_CANCEL.
            If _obj = EAuditLogStatus.Full Then
                Dim _msgbox As New Gui.Utility.CMessageBox
                RaiseEvent PauseProgress(True)

                Gui.Utility.CMessageBox.ShowError(Me.m_Parent, "ERROR_LOG_FULL")
                RaiseEvent PauseProgress(False)
                Me.LastError = ESDKLIBERROR.USER_CANCEL
                Return False
            ElseIf _obj = EAuditLogStatus.NearFull Then
                Dim _msgbox As New Gui.Utility.CMessageBox
                RaiseEvent PauseProgress(True)

                If (Gui.Utility.CMessageBox.ShowYesNoWarning(Me.m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No) Then
                    RaiseEvent PauseProgress(False)
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If
                RaiseEvent PauseProgress(False)
            End If
            '--- 処理追加 End ---'

            RaiseEvent NextProgress(40)

            ' Reads the current admin and authentication data from the device; these Returns set
            ' no LastError here.
            If Me.GetAdminDataCommon = False Then
                Return False
            End If

            If Me.GetAuthData = False Then
                Return False
            End If


            ' The authentication in DeviceDataB02 after the reads must equal the snapshot taken in
            ' Execute. A difference means the device no longer matches what was loaded, and the
            ' job stops with CONFLICT_AUTHMODE_CHANGE before anything is written.
            If Me.m_targetDevice.DeviceDataB02.Authentication.Equals(Me.m_BeforeDeviceData.Authentication) = False Then
                Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If

            ' These values are taken from DeviceDataB02 now because the no-auth step further down
            ' replaces DeviceDataB02 with a copy of DeviceData. _AuthDeviceSetting is put back
            ' when the auth device setting is not restored; DeviceAuthMethod and
            ' myEnableCardTypeList drive the CardAuth user filter.
            Dim _AuthDeviceSetting As DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()
            Dim DeviceAuthMethod As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            Dim myEnableCardTypeList As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CEnableCardTypeList = Nothing

            '-- カードタイプチェック Start
            If DeviceAuthMethod = "CardAuth" Then
                ' The enabled card type list is copied only for CardAuth and stays Nothing
                ' otherwise. CnvCard is reached only when DeviceAuthMethod is CardAuth, so it
                ' never receives Nothing from here.
                myEnableCardTypeList = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Copy()
            End If

            '/// [x.x.x]SecurityLevelが変わっていれば編集を許可しない
            With Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
                ' SecurityLevel and PasswordAgreement on the device (DeviceDataB02) must both
                ' equal those in the restore data (DeviceData); either mismatch stops the job with
                ' CONFLICT_SECURITY_MODE.
                If (Not .SecurityLevel.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel)) OrElse _
                    (Not .PasswordAgreement.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement)) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If
            End With
            '1003812
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) = False Then
                Me.LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                Return False

            End If

            '/// IPフィルタリング有効判定を変数に退避しておく
            Dim IsAllowIPFilterSetting As Boolean = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting


            RaiseEvent NextProgress(50)


            ' DeviceData goes back to the snapshot taken in Execute, so the backup below is built
            ' from it whatever the reads above did to DeviceData.
            Me.m_targetDevice.DeviceData = Me.m_AfterDeviceData.Copy()

            RaiseEvent NextProgress(60)

            '/// バックアップを踏み台デバイスオブジェクトに強制取得
            Dim IsBackup As Boolean = True
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                IsBackup = False
            End If
            ' The path is m_DataFolder, the platform directory separator and a name built from the
            ' host address with every ':' turned into '_', since ':' cannot appear in a Windows
            ' file name; a host fe80::1 becomes fe80__1. Once this variable is set, the Finally
            ' records the file for recovery on any later failure.
            _SystemBackupString = Me.m_DataFolder & System.IO.Path.DirectorySeparatorChar & BackupV65.CBackupConst.GetBackupFileName(Me.m_DeviceManagementInfo.HostAddress.Replace(":", "_"), BackupV65.CBackupConst.EFunctionType.AuthRestoreWizard)
            Dim _backup As BackupV65.CCommonBackupContainer = BackupV65.CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(Me.m_DeviceManagementInfo), Me.m_targetDevice, BackupV65.CBackupConst.EFunctionType.AuthRestoreWizard)
            ' The container holds the converted management info and the whole target device and is
            ' saved encrypted with m_CryptoKey. A failed save stops the job before any write, with
            ' SAVE_BACKUP_ERROR.
            bSuccess = BackupV65.CBackupDataFactory.SaveWithCryptoTo(_backup, _SystemBackupString, Me.m_CryptoKey)
            If bSuccess = False Then
                Me.LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                Return bSuccess
            End If
            ' DeviceData is reset again after the backup. Next every Group or Private user box is
            ' handed to the Public owner, before authentication is rewritten and users are
            ' deleted; a failure stops the job with CHANGE_BOX_OWNER.
            Me.m_targetDevice.DeviceData = Me.m_AfterDeviceData.Copy()

            '/// A-0
            If Me.ChangeBoxTypeToPublic(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) = False Then
                Me.LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                Return False
            End If


            '/// [x.x.x]SecurityLevelをここでも上書き(復帰後ログインできないパターンの暫定一次回避)
            Converter.CAuthDataUtility.ForceChangeForSecurityHigh(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, Me.m_targetDevice.DeviceData.Authentication.AuthSetting)

            '/// [x.x.x]NoAuthに退避
            If Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then


                ' Unless the restore data uses DeviceAndExtServer, the no-auth copy is written
                ' first, taking the device through AuthType and TrackType None. The IP filter flag
                ' taken earlier is passed to both authentication writes.
                bSuccess = Me.WriteAuthentication(Me.m_NoAuthDevice, IsAllowIPFilterSetting)
                If bSuccess = False Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' After the no-auth write DeviceDataB02 becomes a copy of the restore data, so
                ' later checks that read DeviceDataB02 see the restore values.
                Me.m_targetDevice.DeviceDataB02 = Me.m_targetDevice.DeviceData.Copy()

            End If

            ' The real authentication from the restore data is written next; failure stops the job
            ' with SET_AUTHSETTING.
            bSuccess = Me.WriteAuthentication(Me.m_targetDevice, IsAllowIPFilterSetting)
            If bSuccess = False Then
                Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            '/// Trackが設定できるならば、初期設定ではTrank無しとするため、全てのTrankIDを削除するロジックを入れる
            If Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' Deletion comes before registration, so the register call further down starts
                ' from an empty track list on the device.
                bSuccess = Me.DeleteTrackAll(False)
                If bSuccess = False Then
                    Me.LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
            End If

            '/// UserAuthが設定できるならば、初期設定ではユーザー無しとするため、全てのユーザーIDを削除するロジックを入れる
            If Me.isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' Users are handled the same way: all are deleted before RegistUserAuthSetting, so
                ' only restored users remain.
                bSuccess = Me.DeleteUserAll(False)
                If bSuccess = False Then
                    Me.LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
            End If

            Dim userHash As Hashtable = New Hashtable()


            '/// TRACK情報の登録と復号 *******************************************
            If Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' Tracks are registered first and their counters written afterwards, with progress
                ' 70 in between; each step has its own error code.
                bSuccess = Me.RegistTrackSetting(Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
                If bSuccess = False Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                RaiseEvent NextProgress(70)

                bSuccess = Me.SetTrackCounter(Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
                If bSuccess = False Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                    Return False
                End If

            End If

            '/// USERAUTH情報の登録と復号
            If Me.isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' UserEditForRestore clears card and biometric data that does not fit the device's
                ' card settings before the users are registered; its return value is not checked.
                Me.UserEditForRestore(Me.m_targetDevice)

                RaiseEvent NextProgress(80)

                ' Users are registered with the restore data's AuthMode, then their counters are
                ' written.
                bSuccess = Me.RegistUserAuthSetting(Me.m_targetDevice.DeviceData.Authentication.UserCollection, Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                If bSuccess = False Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If


                bSuccess = Me.SetUserCounter(Me.m_targetDevice.DeviceData.Authentication.UserCollection)
                If bSuccess = False Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                '◆IsPrinterJobStoreModeのチェック
                If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") AndAlso _
                    Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication AndAlso _
                    Not Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") AndAlso Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                    ' PrinterJobStoreMode in the restore data is switched off when the restore
                    ' data has DeviceAuthMethod None and no track-with-user-auth, while
                    ' DeviceDataB02 has another method with the mode on. For example, restore None
                    ' with DeviceDataB02 CardAuth and the mode on, TrackMode not with user auth,
                    ' gives False here.
                    Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
                End If

                ' When the auth device setting is to be restored it is written to the device.
                ' Otherwise the copy taken before the no-auth step is put back into DeviceDataB02,
                ' undoing the overwrite of that part.
                If Me.m_CanRestoreAuthDevice Then
                    bSuccess = Me.WriteDevicePermanentSetting_AuthDevice()
                    If bSuccess = False Then
                        Me.LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
                        Return False
                    Else
                    End If
                Else
                    Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = _AuthDeviceSetting.Copy()

                End If

                ' User auth data is written according to the method now in DeviceDataB02. CardAuth
                ' writes the users, filtered when the device keeps its own CardAuth setting;
                ' BiometricAuth writes a list built by the converter; any other method writes no
                ' user auth data.
                If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then

                    If Me.m_CanRestoreAuthDevice = False Then
                        If DeviceAuthMethod = "CardAuth" Then
                            ' Filtering applies only when the device keeps its own setting and
                            ' that setting was CardAuth, which is also exactly when
                            ' myEnableCardTypeList was filled.
                            Me.m_targetDevice.DeviceData.Authentication.UserCollection = Me.CnvCard(Me.m_targetDevice.DeviceData.Authentication.UserCollection, myEnableCardTypeList)
                        End If
                    End If

                    bSuccess = Me.WriteUserAuthData(Me.m_targetDevice.DeviceData.Authentication.UserCollection, True)
                    If bSuccess = False Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If

                ElseIf Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                    Dim RegisterUserList As DataObjectV65.Device.UserAuth.CUserInfoCollection = Nothing
                    ' The biometric register list is derived from the restore users by the
                    ' converter and written in place of the full collection.
                    RegisterUserList = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(Me.m_targetDevice.DeviceData.Authentication.UserCollection)
                    bSuccess = Me.WriteUserAuthData(RegisterUserList, True)
                    If bSuccess = False Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If

            End If

            ' Licence settings are copied into DeviceDataB02 and written only when restore was
            ' requested and isModifiedReferLicenceSetting reports a change.
            If Me.m_CanRestoreReferLicence Then
                If Me.isModifiedReferLicenceSetting Then
                    Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                    If Me.WriteDevicePermanentSetting_ReferLicence() = False Then
                        Me.LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                        Return False
                    Else
                    End If
                End If
            End If


            If Me.isPublicOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                '/// 16.2.2 Publicユーザーの設定
                Dim PublicUserSetting As DataObjectV65.Device.UserAuth.CUserInfo = Converter.CAuthDataUtility.CreateRegistPublicUserSetting(Me.m_targetDevice)
                ' With public use on, a public user built from the target device is written; a
                ' failure reuses SET_AUTHSETTING.
                bSuccess = Me.WritePublicUser(PublicUserSetting)
                If bSuccess = False Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If


            ''2016/09　AUTHREST時に、復元先のOPERATIONLEVEL設定を復元するように
            If Me.WriteOperationLevelSetting = False Then
                ' The operation level is written to the restore target; a failure is reported as
                ' GET_OPTION.
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If


            RaiseEvent NextProgress(90)

            ' The backup is deleted only here, after every write has succeeded. On any earlier
            ' failure it stays on disk and the Finally points SuperRestoreInfo at it.
            System.IO.File.Delete(_SystemBackupString)

            ' Re-reads authentication, then address and admin data only for the functions loaded
            ' in DeviceManagementInfo, so Execute can merge current device values into the result.
            bSuccess = Me.GetAuthData()
            If bSuccess = False Then
                Return False
            End If


            If Me.m_DeviceManagementInfo.IsLoadFunction(PluginInterface.InterfaceDefine.CEnumDefine.EFunction.ADDRESS) Then
                bSuccess = Me.GetAddressData
                If bSuccess = False Then
                    Return False
                End If
            End If

            If Me.m_DeviceManagementInfo.IsLoadFunction(PluginInterface.InterfaceDefine.CEnumDefine.EFunction.ADMIN) Then
                bSuccess = Me.GetAdminData
                If bSuccess = False Then
                    Return False
                End If
            End If

            RaiseEvent NextProgress(98)

            ''BigEndian 1003836
            If Me.GetBoxData(System.Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                ' Box data is read with the user box maximum from DeviceDataB02 converted to
                ' Int32; a value Convert.ToInt32 cannot handle throws and ends in the Catch.
                Return False
            End If

            ''COPY AUTH_SETTING
            Me.m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()

            ' Box names in the abbreviated and program key address entries are updated from the
            ' re-read user box list before the address data is copied into the result;
            ' authentication was copied into the result just above.
            If Me.m_DeviceManagementInfo.IsLoadFunction(PluginInterface.InterfaceDefine.CEnumDefine.EFunction.ADDRESS) Then
                Converter.CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                Converter.CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                Me.m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy()
            End If


            ' The only path that returns True.
            Return True

        Catch ex As Exception

        Finally
            ' Cleanup runs for every exit from the Try; the inner Try keeps an exception raised
            ' during cleanup from leaving the function.
            Try




                ' Error handling runs only when LastError was set.
                If Me.LastError <> ESDKLIBERROR.NO_ERROR Then

                    ' The backup path is non-empty only once the backup step was reached, so
                    ' errors before it record nothing here. SuperRestoreInfo gets Enable True and
                    ' the bare file name, because FileInfo.Name drops the folder part.
                    If Not _SystemBackupString.Equals("") Then

                        Me.m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                        Dim _BackupFileInfo As New System.IO.FileInfo(_SystemBackupString)
                        Me.m_DeviceManagementInfo.SuperRestoreInfo.FileName = _BackupFileInfo.Name
                    End If

                    ' Conflict errors are logged as ConflictData without asking the device; any
                    ' other error fetches the last OpenAPI error detail.
                    Select Case Me.LastError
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



                ' Unlock, status read and logout run even after an error, with the login wait
                ' after unlock and after logout when AFTER_LOGIN_WAIT is not zero.
                Me.ExitDeviceLock()
                If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                Me.GetDeviceStatus()
                Me.Logout()
                If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)


                ' The footer text is chosen by LastError, then the logger is closed.
                If Me.LastError = ESDKLIBERROR.NO_ERROR Then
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
    ''' Returns copies of only those users whose DeviceAuthMethod is CardAuth and whose CardType is
    ''' in EnableCardType; all others are dropped. The hashtable maps list index to card type and is
    ''' searched by value. Example: with Felica and Mifare enabled, a CardAuth/Felica user is kept,
    ''' while CardAuth/Hid and a user with method None are dropped. An empty enabled list gives an
    ''' empty collection.
    ''' </summary>
    Private Function CnvCard(ByVal _UserInfoCollection As DataObjectV65.Device.UserAuth.CUserInfoCollection, ByVal EnableCardType As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CEnableCardTypeList) As DataObjectV65.Device.UserAuth.CUserInfoCollection
        Dim ret As DataObjectV65.Device.UserAuth.CUserInfoCollection = New DataObjectV65.Device.UserAuth.CUserInfoCollection()
        Dim _ENABLE_CARD_TYPE As Hashtable = New Hashtable()
        Dim i As Integer
        Dim iCount As Integer
        For i = 0 To EnableCardType.Count - 1
            _ENABLE_CARD_TYPE(i) = EnableCardType(i).CardType
        Next
        Dim _UserInfo As DataObjectV65.Device.UserAuth.CUserInfo
        For iCount = 0 To _UserInfoCollection.Count - 1
            _UserInfo = _UserInfoCollection.Item(iCount)
            If _UserInfo.UserAuthData.DeviceAuthMethod = "CardAuth" Then

                ' ContainsValue scans every entry, so each user costs one pass over the enabled
                ' types.
                If _ENABLE_CARD_TYPE.ContainsValue(_UserInfo.UserAuthData.CardType) Then
                    ret.Add(_UserInfo.Copy())
                End If
            End If

        Next iCount


        Return ret

    End Function


    ''' <summary>
    ''' Moves every user box whose attribute is Group or Private to the Public owner with one
    ''' AppReqChangeUserBoxOwner request per box; Public and other boxes are skipped. The message
    ''' carries m_AuthKey and m_LockKey, so this runs after login and EnterDeviceLock. It returns
    ''' False when a failure ends the loop or an exception occurs, and True for an empty list and in
    ''' every other case.
    ''' </summary>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As DataObjectV65.Device.Box.CUserBoxList) As Boolean

        Dim _ReadCount As Integer = 0
        Dim _ReadIndex As Integer = 1000

        Dim Message As String
        Dim Response As String
        Dim res As Boolean = True
        Try
            For i = 0 To oUserBoxList.Count - 1
                Dim obj As DataObjectV65.Device.Box.CBoxInfo = oUserBoxList.Item(i)
                If obj.ComInf.BoxAttribute.Attribute = "Group" Or obj.ComInf.BoxAttribute.Attribute = "Private" Then
                    Dim _TrackID As String

                    ' Private boxes are given TrackID 1; Group boxes keep their own TrackID.
                    If obj.ComInf.BoxAttribute.Attribute = "Private" Then
                        _TrackID = "1"
                    Else
                        _TrackID = obj.TrackID
                    End If
                    Const managementDataTemplate As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"

                    ' The request and response XML are both logged, and the response is kept in
                    ' m_Response.
                    Message = String.Format(managementDataTemplate, Me.m_AuthKey, Me.m_LockKey, _TrackID, obj.BoxID)
                    Me.myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_In", Message)
                    Response = Me.m_Req.Request("AppReqChangeUserBoxOwner", _ReadCount, _ReadIndex, Message)
                    Me.myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_Out", Response)
                    Me.m_Response = Response
                    ' A response that is not an ack sets m_Fault, which LastSdkErrorInfo exposes,
                    ' and logs the failure for this box ID.
                    If Utility.CMessageUtility.IsAck(Response, Me.m_MessageNamespace) = False Then
                        Me.m_Fault = Utility.CMessageUtility.GetFault(Response, Me.m_MessageNamespace)
                        Me.log("ChangeBoxTypeToPublic", False, obj.BoxID, "Public")


                        ' CanContinueBoxChange decides whether a failed box skips to the next one
                        ' or ends the loop with False; boxes after that stop are not changed.
                        If CanContinueBoxChange Then
                            Continue For
                        Else
                            res = False
                            Exit For
                        End If
                    End If
                    Me.log("ChangeBoxTypeToPublic", True, obj.BoxID, "Public")
                End If

            Next

        Catch ex As Exception
            ' An exception anywhere in the loop ends the method with False and a log entry naming
            ' Exception instead of a box ID.
            res = False
            Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try

        Return res

    End Function

    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    Private Function IsConflictCardAuth4NotRestoreDevice(ByVal _UseInfo As DataObjectV65.Device.UserAuth.CUserInfo,
                                           ByVal _CurrentDevice As DataObjectV65.Device.CDeviceData) As Boolean

    End Function

    ''' <summary>
    ''' Compares the restore card type with the card options loaded on the current device; True
    ''' means an error state. It returns True when neither the card authentication device nor the
    ''' loadable device is ON (compared in upper case), or EnableCardType is Nothing. It also does
    ''' so when the restore CardType is not one of the listed names, when the device's Enable flag
    ''' for that type is off, or on any exception.
    ''' </summary>
    Private Function IsConflictCardAuth(ByVal _Device As DataObjectV65.Device.CDeviceData, _
                                        ByVal _CurrentDevice As DataObjectV65.Device.CDeviceData) As Boolean
        '★要検討　※もう復元はしない可能性大
        '/// Return Trueは、エラー状態として設定される状態

        IsConflictCardAuth = True

        Try
            If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("ON") OrElse _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("ON") Then

                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType Is Nothing Then
                    Return True
                End If


                Dim cardtype As String = _Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                Select Case cardtype
                    Case "FcfCampus"
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfCampus Then
                            Return True
                        End If
                    Case "FcfGeneral"
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfGeneral Then
                            Return True
                        End If
                    Case "Felica"
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFelica Then
                            Return True
                        End If
                    Case "Hid"
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableHid Then
                            Return True
                        End If
                    Case "LegicPid"
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableLegicPid Then
                            Return True
                        End If
                    Case "Mifare"
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifare Then
                            Return True
                        End If
                    Case "MifarePid"
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifarePid Then
                            Return True
                        End If
                    Case "Ssfc"
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableSsfc Then
                            Return True
                        End If
                    Case "Multiple"
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMultiple Then
                            Return True
                        End If
                    Case "Android"
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableAndroid Then
                            Return True
                        End If

                    Case Else
                        Return True
                End Select
            Else
                'PCだけモードならカードタイプは不要
                Return True
            End If
        Catch ex As Exception
            Return True
        End Try

    End Function

    ''' <summary>
    ''' Same style of check for biometric authentication: True when the biometric device option is
    ''' not ON, its type is Nothing, the two types differ when compared in upper case, or an
    ''' exception occurs.
    ''' </summary>
    Private Function IsConflictBioAuth(ByVal _Device As DataObjectV65.Device.CDeviceData, _
                                    ByVal _CurrentDevice As DataObjectV65.Device.CDeviceData) As Boolean
        '/// Return Trueは、エラー状態として設定される状態

        IsConflictBioAuth = True

        Try
            If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") Then

                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                    Return True
                End If


                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals(_Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) Then
                Else
                    Return True
                End If
            Else
                Return True
            End If

        Catch ex As Exception
            Return True
        End Try

    End Function


    ''' <summary>
    ''' Returns True when the user's AuthDataType is the member of the user-side enum with the same
    ''' name as deviceAuthType, for example Mifare with Mifare. Biometric and any value not listed
    ''' give False. It only reads _User.
    ''' </summary>
    Private Function UserEditForCardType(ByRef _User As DataObjectV65.Device.UserAuth.CUserInfo, ByVal deviceAuthType As DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum) As Boolean
        Select Case deviceAuthType

            Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                If _User.UserAuthData.AuthDataType = DataObjectV65.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None Then
                    Return True
                End If
            Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                If _User.UserAuthData.AuthDataType = DataObjectV65.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica Then
                    Return True
                End If
            Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                If _User.UserAuthData.AuthDataType = DataObjectV65.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare Then
                    Return True
                End If
            Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                If _User.UserAuthData.AuthDataType = DataObjectV65.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Hid Then
                    Return True
                End If
            Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                If _User.UserAuthData.AuthDataType = DataObjectV65.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral Then
                    Return True
                End If
            Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                If _User.UserAuthData.AuthDataType = DataObjectV65.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus Then
                    Return True
                End If
            Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                If _User.UserAuthData.AuthDataType = DataObjectV65.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc Then
                    Return True
                End If
            Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                If _User.UserAuthData.AuthDataType = DataObjectV65.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid Then
                    Return True
                End If
            Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                If _User.UserAuthData.AuthDataType = DataObjectV65.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid Then
                    Return True
                End If
            Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                If _User.UserAuthData.AuthDataType = DataObjectV65.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FelicaPrivate Then
                    Return True
                End If
            Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                If _User.UserAuthData.AuthDataType = DataObjectV65.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass Then
                    Return True
                End If

            Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                If _User.UserAuthData.AuthDataType = DataObjectV65.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Multiple Then
                    Return True
                End If


            Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                If _User.UserAuthData.AuthDataType = DataObjectV65.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Android Then
                    Return True
                End If

            Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
        End Select

        Return False
    End Function


    ''' <summary>
    ''' Before users are registered, clears stored card and biometric data that does not fit the
    ''' device's card setting. Two types are read per user from GetAuthDataType and
    ''' GetAuthDataType2; the first Select picks ResultAuthType and the second keeps or clears the
    ''' user's data by it. res starts True and no path sets it False.
    ''' </summary>
    Private Function UserEditForRestore(ByRef _Device As DataObjectV65.CDevice) As Boolean

        Dim res As Boolean = True

        Try
            For Each _User As DataObjectV65.Device.UserAuth.CUserInfo In _Device.DeviceData.Authentication.UserCollection

                If Not _User.UserAuthData.AuthData Is Nothing AndAlso _User.UserAuthData.AuthData.Length > 0 Then
                    Dim DeviceSetCardType As DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = Me.GetAuthDataType
                    Dim DeviceAuthType As DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = Me.GetAuthDataType2
                    '/// 1002342
                    Dim ResultAuthType As DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric

                    ' ResultAuthType starts as Biometric, which the second Select skips, so a user
                    ' is left untouched unless a card type is chosen here.
                    Select Case DeviceSetCardType
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                            ' With no card type set, data is cleared only when the biometric
                            ' device type differs between the restore data (DeviceData) and the
                            ' device (DeviceDataB02). ResultAuthType stays Biometric, so the
                            ' second Select then skips the user.
                            If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType <> _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType Then

                                _User.AuthUserSetting.CardAuthData = Nothing
                                _User.AuthUserSetting.BiometricAuthData = Nothing

                                _User.UserAuthData.AuthData = ""

                            End If
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric

                        Case Else
                            ' The user's AuthDataType must match the set card type. Failing that,
                            ' the second type is tried only when it is None or Biometric. Example:
                            ' set Mifare with a Mifare user gives Mifare; set Mifare with a Felica
                            ' user and second type None leaves Biometric and the user unchanged.
                            If UserEditForCardType(_User, DeviceSetCardType) Then
                                ResultAuthType = DeviceSetCardType
                            ElseIf DeviceAuthType = DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None OrElse DeviceAuthType = DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                                If UserEditForCardType(_User, DeviceAuthType) Then
                                    ResultAuthType = DeviceAuthType
                                End If
                            End If

                    End Select

                    ' For a chosen card type the user keeps the data only when CardType has
                    ' exactly the same name; otherwise CardAuthData, BiometricAuthData and
                    ' AuthData are cleared. Example: result Felica with CardType FelicaPrivate
                    ' clears the data.
                    Select Case ResultAuthType

                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                            Continue For

                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            Continue For

                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            '/// [x.x.x]FELICA_PRIVATEをFELICAに置き換える

                            If _User.UserAuthData.CardType = "Felica" Then
                                Continue For
                            End If
                            _User.AuthUserSetting.CardAuthData = Nothing
                            _User.AuthUserSetting.BiometricAuthData = Nothing
                            _User.UserAuthData.AuthData = ""

                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            If _User.UserAuthData.CardType = "Mifare" Then
                                Continue For
                            End If
                            _User.AuthUserSetting.CardAuthData = Nothing
                            _User.AuthUserSetting.BiometricAuthData = Nothing
                            _User.UserAuthData.AuthData = ""

                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            If _User.UserAuthData.CardType = "Hid" Then
                                Continue For
                            End If
                            _User.AuthUserSetting.CardAuthData = Nothing
                            _User.AuthUserSetting.BiometricAuthData = Nothing
                            _User.UserAuthData.AuthData = ""
                            '----------------
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            If _User.UserAuthData.CardType = "FcfGeneral" Then
                                Continue For
                            End If
                            _User.AuthUserSetting.CardAuthData = Nothing
                            _User.AuthUserSetting.BiometricAuthData = Nothing
                            _User.UserAuthData.AuthData = ""
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            If _User.UserAuthData.CardType = "FcfCampus" Then
                                Continue For
                            End If
                            _User.AuthUserSetting.CardAuthData = Nothing
                            _User.AuthUserSetting.BiometricAuthData = Nothing
                            _User.UserAuthData.AuthData = ""
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            If _User.UserAuthData.CardType = "Ssfc" Then
                                Continue For
                            End If
                            _User.AuthUserSetting.CardAuthData = Nothing
                            _User.AuthUserSetting.BiometricAuthData = Nothing
                            _User.UserAuthData.AuthData = ""
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            If _User.UserAuthData.CardType = "LegicPid" Then
                                Continue For
                            End If
                            _User.AuthUserSetting.CardAuthData = Nothing
                            _User.AuthUserSetting.BiometricAuthData = Nothing
                            _User.UserAuthData.AuthData = ""
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            If _User.UserAuthData.CardType = "MifarePid" Then
                                Continue For
                            End If
                            _User.AuthUserSetting.CardAuthData = Nothing
                            _User.AuthUserSetting.BiometricAuthData = Nothing
                            _User.UserAuthData.AuthData = ""
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            If _User.UserAuthData.CardType = "FelicaPrivate" Then
                                Continue For
                            End If
                            _User.AuthUserSetting.CardAuthData = Nothing
                            _User.AuthUserSetting.BiometricAuthData = Nothing
                            _User.UserAuthData.AuthData = ""
                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            If _User.UserAuthData.CardType = "HidIClass" Then
                                Continue For
                            End If
                            _User.AuthUserSetting.CardAuthData = Nothing
                            _User.AuthUserSetting.BiometricAuthData = Nothing
                            _User.UserAuthData.AuthData = ""

                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            If _User.UserAuthData.CardType = "Multiple" Then
                                Continue For
                            End If
                            _User.AuthUserSetting.CardAuthData = Nothing
                            _User.AuthUserSetting.BiometricAuthData = Nothing
                            _User.UserAuthData.AuthData = ""


                        Case DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                            If _User.UserAuthData.CardType = "Android" Then
                                Continue For
                            End If
                            _User.AuthUserSetting.CardAuthData = Nothing
                            _User.AuthUserSetting.BiometricAuthData = Nothing
                            _User.UserAuthData.AuthData = ""

                    End Select


                Else
                    '/// [x.x.x]臨時(案）
                    _User.AuthUserSetting.CardAuthData = Nothing
                    ' Users whose AuthData is Nothing or empty lose their card and biometric
                    ' settings unconditionally.
                    _User.AuthUserSetting.BiometricAuthData = Nothing
                End If
            Next

        Catch ex As Exception
            res = True
        End Try

        Return res

    End Function

    '/// ユーザーボックス削除関連オプションを保持する変数
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public


    ''' <summary>
    ''' Setter only; myBoxDeleteOption stays E_Public until a caller sets it.
    ''' </summary>
    Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
        Set(ByVal value As EUserBoxDeleteOption)
            Me.myBoxDeleteOption = value
        End Set
    End Property

End Class
End Namespace
