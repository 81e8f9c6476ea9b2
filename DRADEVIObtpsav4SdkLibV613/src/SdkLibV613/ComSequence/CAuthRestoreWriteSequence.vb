' Restores a device's authentication environment from the restore data held in the target CDevice:
' authentication settings, tracks, users, counters, the authentication device, the licence
' setting, the public user and the operation level. Execute prepares copies of that data and then
' calls WriteDeviceInfo, which does all the device traffic in order: connect, login, lock,
' audit-log check, fresh reads, conflict checks, an encrypted backup file, the ordered writes and
' the re-reads. Its Finally block then unlocks, logs out and closes the log. Throughout, the
' target's DeviceData is used as the data to write and DeviceDataB02 as the state read from the
' device. DeviceManagementInfo, and Parent for dialogs, must be set before Execute; progress,
' dialog pauses and completion are reported through NextProgress, PauseProgress and TakEnd.
Imports DRADEVIO.bt.psa.v4.BackupV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports System.IO
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Gui.Utility

Namespace SdkLibV613.ComSequence
    Public Class CAuthRestoreWriteSequence
        Inherits DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.CSdkSequence
        Implements DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.IComExecutable
        ''' <summary>
        ''' Copy of the target exposed through Device; Execute fills it from a copy of the target,
        ''' and after a successful write it is rebuilt from the pre-restore snapshot overlaid with
        ''' the freshly read sections.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Copy of the target whose authentication and track modes are forced to "None";
        ''' WriteDeviceInfo writes it first, before the real settings, unless the restore data's
        ''' authentication type is "DeviceAndExtServer".
        ''' </summary>
        Private m_NoAuthDevice As CDevice
        ''' <summary>
        ''' Key passed to SaveWithCryptoTo when the pre-write backup file is saved; nothing else in
        ''' the shown code reads it.
        ''' </summary>
        Private m_CryptoKey As String = ""
        ''' <summary>
        ''' When False, Execute resets every user and track counter in the restore data to defaults
        ''' before anything is written, keeping only the identifying fields.
        ''' </summary>
        Private m_CanRestoreAuthCounter As Boolean = False
        ''' <summary>
        ''' Gates both the licence write in WriteDeviceInfo and the copy of ReferLicenceSetting into
        ''' the result device in Execute.
        ''' </summary>
        Private m_CanRestoreReferLicence As Boolean = False
        ''' <summary>
        ''' Result of WriteDeviceInfo; it is also False when Execute finds no target device.
        ''' </summary>
        Private m_ExecuteResult As Boolean = False
        ''' <summary>
        ''' Owner form for the audit-log error and warning dialogs shown inside WriteDeviceInfo.
        ''' </summary>
        Private m_Parent As Form
        ''' <summary>
        ''' When True, the authentication device setting from the restore data is written; when
        ''' False, the device's original setting is put back into DeviceDataB02, and for card
        ''' authentication the users are filtered by CnvCard.
        ''' </summary>
        Private m_CanRestoreAuthDevice As Boolean = False
        Private m_CanRestoreUserAuthData As Boolean = False

        ''' <summary>
        ''' Only stores the arguments; no device traffic happens here. The constructor does not set
        ''' DeviceManagementInfo, yet WriteDeviceInfo uses it to connect and to name the backup
        ''' file, so it must be assigned before Execute.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice, _
                              ByVal _LogFolder As String, _
                              ByVal _DataFolder As String, _
                              ByVal _CryptoKey As String, _
                              ByVal _CanRestoreAuthCounter As Boolean, _
                              ByVal _CanRestoreReferLicence As Boolean, _
                              ByVal _CanRestoreAuthDevice As Boolean, _
                              ByVal _CanRestoreUserAuthData As Boolean)

            ' The base class receives both folders; m_DataFolder is where WriteDeviceInfo places
            ' the backup file.
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            ' The reference is stored, not copied, so the caller's CDevice is modified in place:
            ' counters are reset, and DeviceData and DeviceDataB02 are replaced during the
            ' sequence.
            Me.m_targetDevice = _TargetDevice
            Me.m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            Me.m_CanRestoreReferLicence = _CanRestoreReferLicence
            Me.m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            Me.m_CanRestoreUserAuthData = _CanRestoreUserAuthData
        End Sub

        ''' <summary>
        ''' Returns Nothing until Execute has passed its early null check and taken the copy of the
        ''' target.
        ''' </summary>
        Public Property Device() As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice)
                m_ResultDevice = value
            End Set
        End Property

        ''' <summary>
        ''' Supplies the host to connect to, the host address used in the backup file name, the
        ''' SuperRestoreInfo filled on failure, and the IsLoadFunction switches for the final
        ''' re-reads.
        ''' </summary>
        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property


        ''' <summary>
        ''' Prepares the restore data (optional counter reset, snapshots, the no-authentication
        ''' copy), runs WriteDeviceInfo, and on success builds the result device. TakEnd is raised
        ''' both on the early return and at the normal end.
        ''' </summary>
        Public Sub Execute() Implements DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.IComExecutable.Execute

            ' Lets the UI thread process pending messages before the long, blocking device
            ' sequence starts.
            System.Windows.Forms.Application.DoEvents()

            RaiseEvent NextProgress(10)

            '２．デバイス設定読込情報の差し替え
            If m_targetDevice Is Nothing Then
                Me.m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If

            ' Example: a user whose counter has AuthNo "12" keeps AuthNo "12" and its UserType,
            ' while every other counter field takes the SetDefault value. Tracks are handled the
            ' same way, keeping TrackID and TrackType.
            If Not m_CanRestoreAuthCounter Then

                '認証回数カウンターは復元しないとなっている場合
                Dim _Auth As DataObjectV613.Device.CAuthentication = m_targetDevice.DeviceData.Authentication

                '現在のデバイス情報から認証回数部分を初期化
                Dim _NewUserInfoCollection As New DataObjectV613.Device.UserAuth.CUserInfoCollection
                ' The existing CUserInfo objects are modified in place and then collected; the
                ' copy assigned afterwards detaches the collection from the loop's instances.
                For Each _UseInfo As DataObjectV613.Device.UserAuth.CUserInfo In _Auth.UserCollection
                    Dim _AuthNo As String = _UseInfo.AuthCounter.AuthNo
                    Dim _UserType As String = _UseInfo.AuthCounter.UserType
                    _UseInfo.AuthCounter.SetDefault()
                    _UseInfo.AuthCounter.AuthNo = _AuthNo
                    _UseInfo.AuthCounter.UserType = _UserType
                    _NewUserInfoCollection.Add(_UseInfo)
                Next
                '更新したMは書き込むユーザー情報に差し替える
                If 0 < _NewUserInfoCollection.Count Then
                    _Auth.UserCollection = _NewUserInfoCollection.Copy
                End If

                ' Same reset for tracks. The same rule applies: an empty track collection keeps
                ' the original TrackCollection.
                Dim _NewTrackInfoCollection As New DataObjectV613.Device.UserAuth.CTrackInfoCollection
                For Each _userTrack As DataObjectV613.Device.UserAuth.CTrackInfo In _Auth.TrackCollection
                    Dim _trackID As String = _userTrack.TrackCounter.TrackID
                    Dim _trackType As String = _userTrack.TrackCounter.TrackType
                    _userTrack.TrackCounter.SetDefault()
                    _userTrack.TrackCounter.TrackID = _trackID
                    _userTrack.TrackCounter.TrackType = _trackType
                    _NewTrackInfoCollection.Add(_userTrack)
                Next
                '更新したMは書き込むユーザー情報に差し替える
                If 0 < _NewTrackInfoCollection.Count Then
                    _Auth.TrackCollection = _NewTrackInfoCollection.Copy
                End If


                _Auth = Nothing

            End If

            ' Taken after the counter reset, so the provisional result already carries the reset
            ' counters.
            m_ResultDevice = m_targetDevice.Copy

            m_LastError = ESDKLIBERROR.NO_ERROR

            ' m_BeforeDeviceData is the device-side state before the restore. WriteDeviceInfo uses
            ' it to detect authentication changes on the device, and Execute uses it as the base
            ' of the result. m_AfterDeviceData is the prepared restore data, re-applied to
            ' DeviceData after the device reads.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy

            '認証しない情報データ生成
            m_NoAuthDevice = m_targetDevice.Copy

            Dim _NoAuthAuthSetting As DataObjectV613.Device.UserAuth.CAuthSetting = m_NoAuthDevice.DeviceData.Authentication.AuthSetting
            ' Writing this copy first switches authentication and track management off on the
            ' device before the real settings are written.
            _NoAuthAuthSetting.AuthMode.AuthType = "None"
            _NoAuthAuthSetting.TrackMode.TrackType = "None"

            _NoAuthAuthSetting = Nothing


            ' WriteDeviceInfo connects, logs in and logs out by itself, so Execute needs no
            ' session handling of its own.
            m_ExecuteResult = WriteDeviceInfo()

            RaiseEvent NextProgress(100)


            ' The result starts from the pre-restore snapshot. Authentication, boxes, address and
            ' admin settings are then overlaid from DeviceDataB02 as re-read at the end of
            ' WriteDeviceInfo, and DeviceDataB01 keeps the snapshot.
            If m_ExecuteResult Then

                '復元前のデータ取得
                With m_ResultDevice
                    .DeviceDataB01 = m_BeforeDeviceData.Copy
                    .DeviceData = m_BeforeDeviceData.Copy
                    .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                    .DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
                    .DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
                    .DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                    .DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy
                    ' ReferLicenceSetting is copied again only when licence restore was requested,
                    ' mirroring the licence write gate in WriteDeviceInfo.
                    If m_CanRestoreReferLicence Then
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                    End If
                    .DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel.Copy
                    ' After this line DeviceData and DeviceDataB02 of the result are equal copies.
                    ' This replaces the Authentication and Address that WriteDeviceInfo had
                    ' already copied into the result's DeviceDataB02.
                    .DeviceDataB02 = .DeviceData.Copy

                End With
            End If

            RaiseEvent TakEnd()

        End Sub

        ''' <summary>
        ''' False until Execute has completed a successful WriteDeviceInfo.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' WriteDeviceInfo sets this to a step-specific code at each failure point; NO_ERROR after
        ''' the run means every step that sets it succeeded.
        ''' </summary>
        Public Overloads Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As CSdkSequence.ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        ''' <summary>
        ''' Fault code of the last non-Ack response parsed into m_Fault, for example by
        ''' ChangeBoxTypeToPublic.
        ''' </summary>
        Public Overloads Property LastSdkErrorInfo() As Integer Implements DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.IComExecutable.LastSdkErrorInfo
            Get
                Return m_Fault.faultcode
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = value
            End Set
        End Property
        Public Overloads Property LastOpenAPIErrorDetail() As String Implements DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_LastErrorApi
            End Get
            Set(ByVal Value As String)
                m_LastErrorApi = Value
            End Set
        End Property

        Public Overloads ReadOnly Property LogFileName() As String Implements DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.IComExecutable.LogFileName
            Get
                ' The logger may not exist yet, in which case an empty name is returned instead of
                ' failing.
                If myLogger Is Nothing Then Return ""
                Return myLogger.FileName
            End Get
        End Property

        ''' <summary>
        ''' Reports percentages. Execute and WriteDeviceInfo raise 10, 20, 30, 40, 50, 60, 70, 80,
        ''' 90, 98 and 100 in order, and some are skipped when tracks or users are off or a step
        ''' fails.
        ''' </summary>
        Public Event NextProgress(ByVal obj As Double) Implements DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.IComExecutable.NextProgress

        ''' <summary>
        ''' 親取得用プロパティ
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Parent() As System.Windows.Forms.Form Implements DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.IComExecutable.Parent
            Get
                ' Returned form is the owner for CMessageBox dialogs; Nothing is passed through as
                ' is.
                Return Me.m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                Me.m_Parent = Value

            End Set
        End Property

        '一時停止要求 2007/9/28 for Restore Confirm
        Public Event PauseProgress(ByVal start As Boolean) Implements DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.IComExecutable.PauseProgress

        ''' <summary>
        ''' Raised exactly once per Execute call, after ExecuteResult and Device hold their final
        ''' values.
        ''' </summary>
        Public Event TakEnd() Implements DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.IComExecutable.TakEnd

        ''' <summary>
        ''' 認証環境復元の実行
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo() As Boolean

            ' _BackupFileName stays empty until the backup path is built. The Finally block uses
            ' that emptiness to decide whether a failure can point to a backup file for
            ' SuperRestoreInfo.
            Dim _Result As Boolean = False
            Dim _BackupFileName As String = ""

            ' Reset before any step. The Finally block chooses the error handling and the log
            ' footer from this value, so every failure path that should count as an error must
            ' assign it before returning.
            LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(20)
            'ログヘッダー出力
            myLogger.LogHeader(Logger.CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))

            ' Every return inside passes through the Finally block. An exception is caught without
            ' rethrowing, and the function then falls through to End Function and returns False.
            Try

            ' 接続
            If Not Me.Connect(m_DeviceManagementInfo) Then
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If

            RaiseEvent NextProgress(30)

            'ログイン
            If Not Me.Login() Then
                LastError = ESDKLIBERROR.LOGIN
                Return False
            End If

            ' AFTER_LOGIN_WAIT is a pause in milliseconds; zero skips the pause. The same wait is
            ' repeated around unlock and logout in the Finally block.
            If AFTER_LOGIN_WAIT <> 0 Then
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            If Not Me.GetDeviceInfo_SupportFunction Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If


                ' The lock is released in the Finally block by ExitDeviceLock. That call runs on
                ' every exit, including exits before the lock was taken.
                If EnterDeviceLock() = False Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                Dim _LogStatus As EAuditLogStatus
                ' A failed status read is reported with the same code as a failed support-function
                ' read.
                If GetAuditLogStatus(_LogStatus) = False Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' A full audit log always cancels with USER_CANCEL after an error dialog.
                ' PauseProgress(True/False) brackets the dialog so a listener can hold its
                ' progress display while the user responds.
                If _LogStatus = EAuditLogStatus.Full Then
                    Dim oMessageBox As New CMessageBox
                    RaiseEvent PauseProgress(True)
                    'ダイアログの表示
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    RaiseEvent PauseProgress(False)
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If


                ' A nearly full log asks the user. "No" cancels with USER_CANCEL; any other answer
                ' resumes progress and continues.
                If _LogStatus = EAuditLogStatus.NearFull Then

                    Dim oMessageBox As New CMessageBox
                    RaiseEvent PauseProgress(True)
                    If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
                        RaiseEvent PauseProgress(False)
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    RaiseEvent PauseProgress(False)

                End If


                RaiseEvent NextProgress(40)

                ' These read failures return False without assigning LastError in this method.
                If GetAdminDataCommon() = False Then
                    Return False
                End If

                '認証情報取得
                If GetAuthData() = False Then
                    Return False
                End If

                '認証モード一致チェック
                If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' Kept so that, when the authentication device is not restored, DeviceDataB02 can
                ' be given back the device's original setting after the writes.
                Dim _OldAuthDevice As DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy

                'カードタイプを退避
                Dim _SavedMethod_OldInfo As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                Dim _SavedEnableCardList_OldInfo As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CEnableCardTypeList = Nothing
                If _SavedMethod_OldInfo = "CardAuth" Then
                    _SavedEnableCardList_OldInfo = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Copy
                End If

                ' Both the security level and the password agreement of the device must equal
                ' those in the restore data; either mismatch stops the run with
                ' CONFLICT_SECURITY_MODE before any write.
                With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
                    If Not (.SecurityLevel.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) AndAlso _
                            .PasswordAgreement.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement)) Then

                        LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                        Return False

                    End If

                End With

                ' Market area must match exactly between the device and the restore data;
                ' otherwise the run stops with CONFLICT_MARKETAREA before any write.
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals( _
                        m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then

                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False

                End If

                ' IPフィルター復元可能かの判断
                Dim _CanRestoreIPFilter As Boolean = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting

                RaiseEvent NextProgress(50)

                ' Re-applies the prepared restore data, so the backup and the writes use it
                ' whatever the reads left in DeviceData.
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy

                RaiseEvent NextProgress(60)

                ' バックアップ取得
                Dim _canUserAdmin As Boolean = True
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    _canUserAdmin = False
                End If
                ' Data folder plus separator plus a generated name. Colons in the host address
                ' become underscores because Windows file names cannot contain them; for example
                ' "fe80::1" becomes "fe80__1".
                _BackupFileName = m_DataFolder + System.IO.Path.DirectorySeparatorChar + CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.AuthRestoreWizard)
                ' The backup holds the target as it now stands: restore data in DeviceData and
                ' fresh device state in DeviceDataB02. It is encrypted with m_CryptoKey, and once
                ' the path is set a later failure reports this file in SuperRestoreInfo.
                Dim oCommonBackupContainer As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.AuthRestoreWizard)
                _Result = CBackupDataFactory.SaveWithCryptoTo(oCommonBackupContainer, _BackupFileName, m_CryptoKey)
                If Not _Result Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                ' 復元前の情報を書き込む
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy

                'パブリックへボックスタイプのチェンジ
                _Result = Me.ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                If Not _Result Then
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If
                ' Passes the device's security setting and the authentication setting about to be
                ' written to the helper before any authentication write.
                CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)
                ' 認証情報書き込み
                'DeviceAndExtServer の場合には強制的に初期化を行う必要ある
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                    _Result = WriteAuthentication(m_NoAuthDevice, _CanRestoreIPFilter)
                    If Not _Result Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                    'デバイス上にも反映
                    m_targetDevice.DeviceDataB02 = m_targetDevice.DeviceData.Copy()

                End If
                ' Real authentication write from the target. It is skipped only if an earlier step
                ' has already returned.
                _Result = WriteAuthentication(m_targetDevice, _CanRestoreIPFilter)
                If Not _Result Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' トラックID削除
                If Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    _Result = DeleteTrackAll(False)
                    If Not _Result Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                ' ユーザー情報削除
                If Me.isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    _Result = DeleteUserAll(False)
                    If Not _Result Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                Dim _UserInfoHash As New Hashtable


                ' ** トラック情報復元始まり **********************************************
                If Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then

                    ' トラック情報書き込み
                    _Result = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)

                    If Not _Result Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                    RaiseEvent NextProgress(70)

                    ' トラック認証回数書き込み
                    _Result = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If Not _Result Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If

                ' **** ユーザー情報復元始まり ******
                If Me.isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    ' Clears per-user authentication data that does not fit the device's
                    ' authentication type before the users are registered.
                    Me.UserEditForRestore(m_targetDevice)


                    RaiseEvent NextProgress(80)

                    ' ユーザー情報書き込み
                    _Result = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                    If Not _Result Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    ' ユーザー認証回数書き込み
                    _Result = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not _Result Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If


                    ' 認証デバイス情報を書き込む
                    '認証デバイスは、
                    '削除前に「プリンター」にセットされていて、かつ認証運用がONのときに削除した場合に自動でクリアされる場合があります。
                    '認証運用無しの状態で認証デバイスが「プリンター」の状態を復元する場合、ONに戻します
                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") AndAlso _
                            Not m_targetDevice.DeviceData.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication Then

                        'プリンターの状態でトラック管理無し（ユーザー認証のみのケース）
                        If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then

                            'ONの状態の場合に、プリンタージョブ動作禁止かをチェックする
                            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                                'デバイスONの場合に
                                'プリンタージョブ動作禁止をオフにしておかないと
                                'プリンター状態に戻らないため、この設定は動作によるものではなく
                                '復元するためによるものであり、この設定をOFFに設定する
                                m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False

                            End If

                        End If




                    End If

                    ' When the authentication device is not restored, DeviceDataB02 gets back its
                    ' original setting, so the method check below sees the device's own method.
                    If m_CanRestoreAuthDevice Then
                        _Result = WriteDevicePermanentSetting_AuthDevice()

                        If Not _Result Then
                            LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING

                            Return False
                        End If
                    Else
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = _OldAuthDevice.Copy
                    End If


                    ' With card authentication, the users are first filtered by CnvCard when the
                    ' authentication device was not restored and the device was already
                    ' "CardAuth". The filtered collection replaces UserCollection, and
                    ' WriteUserAuthData then writes that collection.
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then

                        If Not m_CanRestoreAuthDevice AndAlso _SavedMethod_OldInfo = "CardAuth" Then
                            Dim _EditUserInfo As DataObjectV613.Device.UserAuth.CUserInfoCollection
                            _EditUserInfo = Me.CnvCard(m_targetDevice.DeviceData.Authentication.UserCollection, _SavedEnableCardList_OldInfo)
                            m_targetDevice.DeviceData.Authentication.UserCollection = _EditUserInfo
                        End If

                        _Result = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, True)
                        If Not _Result Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If


                    ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                        Dim _RegistBioUser As CUserInfoCollection = Nothing
                        _RegistBioUser = CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)
                        _Result = WriteUserAuthData(_RegistBioUser, True)
                        If Not _Result Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If

                    End If


                End If ' ** ユーザー情報復元終わり ****


                ' 機能使用制限ライセンスを書き込む
                If m_CanRestoreReferLicence Then
                    If isModifiedReferLicenceSetting() Then

                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                        If (Not WriteDevicePermanentSetting_ReferLicence()) Then

                            LastError = ESDKLIBERROR.SET_REFERLICENCESETTING

                            Return False
                        End If

                    End If
                End If


                ' ** パブリックユーザー復元始まり ********************************************
                If Me.isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    ' The public user is built from the whole target device and written only when
                    ' the restore data enables public use; a failure is reported as
                    ' SET_AUTHSETTING.
                    Dim _PublicSetting As CUserInfo = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
                    _Result = WritePublicUser(_PublicSetting)
                    If Not _Result Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If

                End If


                'オペレーションレベル更新
                If (Not WriteOperationLevelSetting()) Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                RaiseEvent NextProgress(90)

                ' The backup is deleted only after all writes have succeeded. On any earlier
                ' failure it stays on disk, and the Finally block records its name.
                File.Delete(_BackupFileName)

                '１１．差し替えファイル再読込(ＥＵ指定の場合)
                _Result = GetAuthData()
                If Not _Result Then
                    Return False
                End If

                ' 以降は認証しない動作
                If m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) Then
                    _Result = GetAddressData()
                    If Not _Result Then
                        Return False
                    End If
                End If

                If m_DeviceManagementInfo.IsLoadFunction(EFunction.Admin) Then
                    _Result = GetAdminData()
                    If Not _Result Then
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(98)

                ' Box data is re-read with the user box limit taken from the device's box
                ' configuration.
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If

                '認証情報の更新
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

                ' Box names stored in abbreviated and program-key addresses are refreshed from the
                ' re-read box list. The updated address data goes to the result only when address
                ' loading is enabled.
                If m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) Then

                    'ユーザーボックス情報を更新
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                End If


                Return True

            Catch ex As Exception

            Finally

                ' Cleanup has its own Try so that a failing unlock, logout or log write cannot
                ' replace the function's return value.
                Try

                    If Not LastError = ESDKLIBERROR.NO_ERROR Then

                        ' On failure after the backup path was set, SuperRestoreInfo is enabled
                        ' with only the file name. For example, a full path ending in
                        ' "\host_x.bak" stores "host_x.bak".
                        If Not _BackupFileName.Equals("") Then

                            '書込み失敗時のバックアップファイルパス
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim _file As New FileInfo(_BackupFileName)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = _file.Name
                        End If

                        ' Conflict errors come from local comparisons, so only a "ConflictData"
                        ' log is written; every other error fetches the device API error detail
                        ' instead.
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, ESDKLIBERROR.CONFLICT_MARKETAREA, ESDKLIBERROR.CONFLICT_SECURITY_MODE, ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                            Case Else
                                Me.GetLastOpenApiError()

                        End Select
                    End If

                    ' Always runs: unlock, wait, status read, logout, wait, in that order.
                    ExitDeviceLock()

                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    Me.GetDeviceStatus()
                    'ログアウト
                    Me.Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    'ログフッター出力
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    ' After Close, LogFileName still returns the file name while the logger object
                    ' exists.
                    myLogger.Close()

                Catch ex As Exception
                End Try

            End Try

        End Function

        ''' <summary>
        ''' Returns copies of the users whose DeviceAuthMethod is "CardAuth" and whose CardType is
        ''' in the enabled list; all other users are dropped. For example, enabled "Felica" and
        ''' "Mifare" keep a Felica card user and drop a Hid card user and a password-only user. An
        ''' empty enabled list returns an empty collection.
        ''' </summary>
        Private Function CnvCard(ByVal _UserInfoCollection As CUserInfoCollection, ByVal EnableCardType As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CEnableCardTypeList) As CUserInfoCollection
            Dim _NewUserInfoCollection As New CUserInfoCollection

            ' Keys are list positions and values the card types (for example 0→"Felica",
            ' 1→"Mifare"); only the values are searched, by ContainsValue.
            Dim _CardTypeEnableList As New Hashtable
            Dim i As Integer
            For i = 0 To EnableCardType.Count - 1
                _CardTypeEnableList.Item(i) = EnableCardType.Item(i).CardType
            Next

            For i = 0 To _UserInfoCollection.Count - 1
                Dim _UserInfo As CUserInfo = _UserInfoCollection(i)
                If _UserInfo.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                    If _CardTypeEnableList.ContainsValue(_UserInfo.UserAuthData.CardType) Then
                        _NewUserInfoCollection.Add(_UserInfo.Copy)
                    End If
                End If
            Next i

            Return _NewUserInfoCollection
        End Function


        ''' <summary>
        ''' ボックスタイプのパブリック化
        ''' </summary>
        ''' <param name="oUserBoxList">変換元データ</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As Device.Box.CUserBoxList) As Boolean
            ' started and complete are passed unchanged to every Request call. An empty box list
            ' sends nothing and returns True.
            Dim started As Integer = 0
            Dim complete As Integer = 1000
            ' Starts as True and becomes False only on a non-continuable rejection or an
            ' exception. A rejection skipped through CanContinueBoxChange leaves it True.
            ChangeBoxTypeToPublic = True

            Try

                Dim _Query As String
                Dim _Response As String
                For i As Integer = 0 To oUserBoxList.Count - 1

                    ' Boxタイプがプライベートボックスとグループボックス以外は処理しない
                    With oUserBoxList(i)
                        ' Only group and private boxes change owner; boxes with any other
                        ' attribute are left alone.
                        If .ComInf.BoxAttribute.Attribute = "Group" Or .ComInf.BoxAttribute.Attribute = "Private" Then

                            Dim _CurrentTrackID As String
                            ' Private boxes are sent with TrackID "1"; group boxes keep their own
                            ' TrackID.
                            If .ComInf.BoxAttribute.Attribute = "Private" Then
                                _CurrentTrackID = "1"
                            Else
                                _CurrentTrackID = .TrackID
                            End If

                            ' レスポンスがAck以外の場合、チェンジボックスタイプ中断
                            _Query = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, _CurrentTrackID, .BoxID)
                            myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_In", _Query)
                            _Response = m_Req.Request("AppReqChangeUserBoxOwner", started, complete, _Query)
                            myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_Out", _Response)


                            m_Response = _Response
                            ' A non-Ack stores the fault for LastSdkErrorInfo.
                            ' CanContinueBoxChange then decides between moving on to the next box
                            ' and stopping with False.
                            If Not CMessageUtility.IsAck(_Response, m_MessageNamespace) Then
                                m_Fault = CMessageUtility.GetFault(_Response, m_MessageNamespace)

                                Me.log("ChangeBoxTypeToPublic", False, .BoxID, "Public")

                                If CanContinueBoxChange Then
                                    '継続可能の場合は戻す
                                    Continue For
                                Else
                                    Return False
                                End If
                            Else
                                Me.log("ChangeBoxTypeToPublic", True, .BoxID, "Public")
                            End If

                        End If

                    End With

                Next

            Catch ex As Exception
                ' An exception ends the loop with False; boxes already changed stay changed.
                ChangeBoxTypeToPublic = False
                Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

        End Function

        '2009/06/23 for Mantis2043
        '機器選択画面等で使用する再取得データ読込が終了した時発生するイベント
        Public Event NextDevice(ByVal sStatus As String) Implements DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence.IComExecutable.NextDevice


        Private Function IsConflictCardAuth4NotRestoreDevice(ByVal _UseInfo As CUserInfo, ByVal _CurrentDevice As CDeviceData) As Boolean



        End Function

        '再取得データ（デバイス）と選択データに選択したCardTypeが存在しているか確認
        Private Function IsConflictCardAuth(ByVal _Device As CDeviceData, ByVal _CurrentDevice As CDeviceData) As Boolean

            'デフォルトはTrueとし、復元可能とする
            IsConflictCardAuth = True

            Try

                ' _Device supplies the card type from the restore data's authentication device
                ' setting, and _CurrentDevice supplies the device's loading-option flags; each
                ' known card type is checked against its matching Enable flag.
                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("ON") OrElse _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("ON") Then

                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType Is Nothing Then
                        '2009/08/03 都合によりOFFとし、AU102にて復元を行われる前提から有効とする
                        Return True
                    End If

                    Dim _DeviceCardType = _Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                    If _DeviceCardType = "FcfCampus" Then
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfCampus Then
                            Return True
                        End If
                    ElseIf _DeviceCardType = "FcfGeneral" Then
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfGeneral Then
                            Return True
                        End If
                    ElseIf _DeviceCardType = "Felica" Then
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFelica Then
                            Return True
                        End If
                    ElseIf _DeviceCardType = "Hid" Then
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableHid Then
                            Return True
                        End If
                    ElseIf _DeviceCardType = "LegicPid" Then
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableLegicPid Then
                            Return True
                        End If
                    ElseIf _DeviceCardType = "Mifare" Then
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifare Then
                            Return True
                        End If
                    ElseIf _DeviceCardType = "MifarePid" Then
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifarePid Then
                            Return True
                        End If
                    ElseIf _DeviceCardType = "Ssfc" Then
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableSsfc Then
                            Return True
                        End If
                    ElseIf _DeviceCardType = "Multiple" Then
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMultiple Then
                            Return True
                        End If
                    ElseIf _DeviceCardType = "Android" Then
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableAndroid Then
                            Return True
                        End If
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
        Private Function IsConflictBioAuth(ByVal _Device As CDeviceData, ByVal _CurrentDevice As CDeviceData) As Boolean

            'デフォルトはTrueとし、復元可能とする
            IsConflictBioAuth = True

            Try
                ' The restore data's biometric device type is compared with the device's loading
                ' option without regard to case, after checking that a biometric device is
                ' present.
                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") Then


                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then


                        Return True
                    End If
                    Dim _selectedDeviceBio As String = _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType
                    If Not _selectedDeviceBio.ToUpper.Equals(_Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) Then

                        'Windows用では不一致の場合flase
                        ' Android用ではなにもしない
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
        ''' Returns True only when the user's authentication data type matches the given device type
        ''' of the same name; None or any type not listed returns False. _User is only read.
        ''' </summary>
        Private Function UserEditForCardType(ByRef _User As CUserInfo, ByVal deviceAuthType As DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum) As Boolean

            Select Case deviceAuthType
                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Biometric Then Return True
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Felica Then Return True
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Mifare Then Return True
                Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Hid Then Return True
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.FcfGeneral Then Return True
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.FcfCampus Then Return True
                Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Ssfc Then Return True
                Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.LegicPid Then Return True
                Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.MifarePid Then Return True
                Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.HidIClass Then Return True
                Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.FelicaPrivate Then Return True
                Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Multiple Then Return True
                Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Android Then Return True
            End Select

            Return False

        End Function
        ''' <summary>
        ''' For each user with authentication data, decides from the device's authentication type
        ''' whether that data still fits. Data that does not fit is cleared; users without such data
        ''' always lose their card and biometric data. The objects are changed in place, and the
        ''' function always returns True.
        ''' </summary>
        Private Function UserEditForRestore(ByRef _Device As DataObjectV613.CDevice) As Boolean

            Dim _Result As Boolean = True

            Try

                'ユーザー情報のイテレート
                '認証情報の項目の再構築を行う
                For Each oUserInfo As DataObjectV613.Device.UserAuth.CUserInfo In _Device.DeviceData.Authentication.UserCollection
                    'パスワード認証用データを持っていないユーザーに関しては認証情報を空にする
                    If Not oUserInfo.UserAuthData.AuthData Is Nothing AndAlso oUserInfo.UserAuthData.AuthData.Length > 0 Then


                        '   機器のデバイスタイプに見合わないユーザーに関しては認証情報を空にする


                        Dim DeviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
                        Dim DeviceAuthType2 As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType2()
                        ' Declared with an initializer inside the loop, so it returns to None for
                        ' every user. Users that match neither device type pass through the second
                        ' Select unchanged.
                        Dim PrivilegedAuthType As CAuthDeviceSetting.AuthDataTypeEnum = CAuthDeviceSetting.AuthDataTypeEnum.None
                        Select Case DeviceAuthType

                            ' Biometric case: when the biometric device type in the restore data
                            ' differs from the device's, card data, biometric data and AuthData
                            ' are all cleared.
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                '2017.07.05 FT-8982 バイオデバイスタイプが異なり復元又はコピーを行った場合、復元前の情報を消去する。
                                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType <> _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType Then
                                    oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                    oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    'JobSharingのXMLタグでバイオデータをクリアする
                                    oUserInfo.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.None
                                'ユーザー名 + パスワード のみをサポート
                            Case Else
                                ' The primary device type is tried first; the secondary type is
                                ' tried only when it is Biometric or None. None never matches in
                                ' UserEditForCardType, so only a Biometric match can take this
                                ' path.
                                If UserEditForCardType(oUserInfo, DeviceAuthType) Then
                                    PrivilegedAuthType = DeviceAuthType
                                ElseIf DeviceAuthType2 = CAuthDeviceSetting.AuthDataTypeEnum.Biometric OrElse DeviceAuthType2 = CAuthDeviceSetting.AuthDataTypeEnum.None Then
                                    If UserEditForCardType(oUserInfo, DeviceAuthType2) Then
                                        PrivilegedAuthType = DeviceAuthType2
                                    End If
                                End If
                        End Select

                        ' A user whose type matches is still cleared when its CardType string
                        ' differs. For example, with the device on Felica, a user with Felica data
                        ' and CardType "Felica" is kept, while CardType "Mifare" is cleared.
                        Select Case PrivilegedAuthType

                            Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                                If Not (oUserInfo.UserAuthData.CardType = "Felica") Then
                                    oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                    oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    oUserInfo.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                If Not (oUserInfo.UserAuthData.CardType = "Mifare") Then
                                    oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                    oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    oUserInfo.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                                If Not (oUserInfo.UserAuthData.CardType = "Hid") Then
                                    oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                    oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    oUserInfo.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                                If Not (oUserInfo.UserAuthData.CardType = "FcfGeneral") Then
                                    oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                    oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    oUserInfo.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                                If Not (oUserInfo.UserAuthData.CardType = "FcfCampus") Then
                                    oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                    oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    oUserInfo.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                                If Not (oUserInfo.UserAuthData.CardType = "Ssfc") Then
                                    oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                    oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    oUserInfo.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                If Not (oUserInfo.UserAuthData.CardType = "LegicPid") Then
                                    oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                    oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    oUserInfo.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                If Not (oUserInfo.UserAuthData.CardType = "MifarePid") Then
                                    oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                    oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    oUserInfo.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                                If Not (oUserInfo.UserAuthData.CardType = "FelicaPrivate") Then
                                    oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                    oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    oUserInfo.UserAuthData.AuthData = ""
                                End If

                            Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                If Not (oUserInfo.UserAuthData.CardType = "HidIClass") Then
                                    oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                    oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    oUserInfo.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                                If Not (oUserInfo.UserAuthData.CardType = "Multiple") Then
                                    oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                    oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    oUserInfo.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                                If Not (oUserInfo.UserAuthData.CardType = "Android") Then
                                    oUserInfo.AuthUserSetting.CardAuthData = Nothing
                                    oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    oUserInfo.UserAuthData.AuthData = ""
                                End If
                        End Select

                    Else
                        'パスワードがない場合
                        'クリアする必要が有る

                        oUserInfo.AuthUserSetting.CardAuthData = Nothing
                        ' AuthData is left as it is here, since it is already empty or Nothing on
                        ' this path.
                        oUserInfo.AuthUserSetting.BiometricAuthData = Nothing
                    End If

                Next

            Catch ex As Exception
                _Result = True
            End Try

            Return _Result

        End Function


        Public Overloads WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
            Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to E_Public until BoxDeleteOption is set.
        ''' </summary>
        Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public

    End Class
End Namespace
