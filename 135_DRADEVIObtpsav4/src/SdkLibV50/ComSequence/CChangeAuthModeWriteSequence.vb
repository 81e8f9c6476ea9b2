' Changes a device's authentication mode from an edited copy of its settings. Execute snapshots
' the target device and calls WriteDeviceInfo, which connects, logs in, locks the device and
' checks the audit log. It then re-reads authentication and admin data to detect conflicts with
' the snapshot, saves an encrypted rollback backup, and deletes and re-registers tracks and users.
' It also reassigns box owners and writes the operation level setting before reloading the
' device's data. Execute then builds the result device from those reads, which Device exposes, and
' raises TakEnd after WriteDeviceInfo returns. Dialogs pause progress and disable the parent form,
' and once the Try is entered the Finally block unlocks, logs out, closes the log and, on failure,
' marks the backup for restore.
Imports System.Threading
Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Service
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.DeviceSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.DeviceSetting.OperationLevel

Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.BackupV50

Imports DRADEVIO.bt.psa.v4.SdkLibV50
Imports DRADEVIO.bt.psa.v4.SdkLibV50.CConvertUtil
Imports DRADEVIO.bt.psa.v4.SdkLibV50.ConvertUtil
Imports DRADEVIO.bt.psa.v4.SdkLibV50.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV50.Gui.Utility.CDeviceUtility
Imports DRADEVIO.bt.psa.v4.SdkLibV50.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV50.Converter

Namespace SdkLibV50.ComSequence
''' <summary>
''' Its own state is the result device, crypto key, parent form and box delete option. The
''' connection, lock and auth keys, request object, logger and last fault are used as shared session
''' state by every request method below.
''' </summary>
Public Class CChangeAuthModeWriteSequence
    Inherits CSdkSequence
    Implements IComExecutable

    Public Event OnProgress(ByVal percentage As Integer)

    ''' <summary>
    ''' The log and data folders go to the base sequence. The data folder is where the rollback
    ''' backup is written, and the crypto key encrypts that backup.
    ''' </summary>
    Public Sub New(ByVal _TargetDevice As CDevice, _
                    ByVal _LogFolder As String, _
                    ByVal _DataFolder As String, _
                    ByVal _CryptoKey As String)
        MyBase.New(_LogFolder, _DataFolder)

        m_CryptoKey = _CryptoKey

        m_targetDevice = _TargetDevice

    End Sub

    ''' <summary>
    ''' Progress is reported at 10 before any check and at 100 after the write, whatever its
    ''' outcome. ExecuteResult holds the Boolean returned by WriteDeviceInfo, and LastErrorInfo can
    ''' be read for the reason.
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute

        Application.DoEvents()
        RaiseEvent NextProgress(10)

        ' With no target device the run ends here with ExecuteResult False, before the result
        ' device is created.
        If m_targetDevice Is Nothing Then
            m_ExecuteResult = False
            Return
        End If

        '結果再現用デバイスコピー。
        m_ResultDevice = m_targetDevice.Copy()

        m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR

        ' Two snapshots are taken before any device access. m_BeforeDeviceData is the state last
        ' read from the device (DeviceDataB02), and m_AfterDeviceData is the edited state the user
        ' wants (DeviceData). WriteDeviceInfo compares against the first and restores DeviceData
        ' from the second.
        m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

        m_ExecuteResult = WriteDeviceInfo()

        RaiseEvent NextProgress(100)

        If m_ExecuteResult = True Then
            '機器へ反映できたら、書込み後のデータをB01（現在の設定）にセットする。
            m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()

            ' The result starts from the pre-write snapshot. Only the four sections the write
            ' touches (authentication, boxes, address and admin settings) are then replaced with
            ' the target's DeviceDataB02, which WriteDeviceInfo refreshed after writing.
            m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()
            m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
            m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
            m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()
            m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()

            '上記のDeviceDataの部分を置き換えたので、ここでB02にコピー
            m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy()


            ' DeviceDataB02 is copied last so that it matches the DeviceData just assembled,
            ' including the four replaced sections.
            m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()

        End If

        ' TakEnd is raised on both success and failure once WriteDeviceInfo has returned.
        RaiseEvent TakEnd()

    End Sub

    ''' <summary>
    ''' Returns True only if every step succeeds. Each failure sets LastError to a step-specific
    ''' code and returns False. A Connect or Login failure returns before the Try, so the unlock,
    ''' logout and log footer in the Finally block run only for failures from the support-function
    ''' query onward.
    ''' </summary>
    Public Function WriteDeviceInfo() As Boolean

        Dim BackupDataFileName As String = ""
        Dim IsWriteAuth As Boolean
        Dim IsSuccess As Boolean

        LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR

        RaiseEvent NextProgress(20)

        'Log初期化
        myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeAuthMode"))

        '接続
        If Connect(Me.m_DeviceManagementInfo) = False Then
            LastError = CSdkSequence.ESDKLIBERROR.CONNECT
            Return False
        End If

        RaiseEvent NextProgress(30)

        'ログイン
        If Login() = False Then
            LastError = CSdkSequence.ESDKLIBERROR.LOGIN
            Return False
        End If

        'ログイン直後のウェイト
        If AFTER_LOGIN_WAIT Then
            ' AFTER_LOGIN_WAIT is treated as a Boolean in the If and as milliseconds in Sleep. Any
            ' non-zero value both enables the pause and sets its length.
            Thread.Sleep(AFTER_LOGIN_WAIT)
        End If

        ' From here on, every exit, including thrown exceptions, goes through the Finally block
        ' below.
        Try
            If GetDeviceInfo_SupportFunction() = False Then
                LastError = CSdkSequence.ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If
            'デバイスロック
            If EnterDeviceLock() = False Then
                LastError = CSdkSequence.ESDKLIBERROR.DEVICE_LOCK
                Return False
            End If

            Dim auditLogStatus As EAuditLogStatus
            If GetAuditLogStatus(auditLogStatus) = False Then
                LastError = CSdkSequence.ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            ' A full audit log ends the run after the error dialog is shown. LastError is set
            ' on this path.
            If auditLogStatus = EAuditLogStatus.Full Then
                Dim msgbox As New CMessageBox
                ' Progress is paused and the parent form disabled while the modal dialog is open,
                ' and both are restored before returning.
                progressSuspend()
                CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                progressResume()
                LastError = CSdkSequence.ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            ElseIf auditLogStatus = EAuditLogStatus.NearFull Then
                ' A nearly full audit log asks the user whether to continue. Choosing No ends the
                ' run with USER_CANCEL, and choosing Yes resumes progress and goes on.
                Dim msgbox As New CMessageBox
                progressSuspend()
                If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
                    progressResume()
                    LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                    Return False
                End If
                progressResume()
            End If

            RaiseEvent NextProgress(40)

            '初期管理者データの取得
            If GetAdminDataCommon() = False Then
                ' These return False without setting LastError here. Any error code for them has
                ' to come from the called methods.
                Return False
            End If

            If GetAuthData() = False Then
                Return False
            End If

            '初期管理者データ比較
            If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                ' The device's authentication, as now held in DeviceDataB02, must still equal the
                ' snapshot taken in Execute. Otherwise the device was changed since it was read
                ' and the run stops with CONFLICT_AUTHMODE_CHANGE.
                LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If
            ' The security setting and the market area must be identical in the device data and
            ' the edited data. These two checks compare DeviceDataB02 with DeviceData rather than
            ' with the snapshot.
            If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_SECURITY_MODE
                Return False
            End If

            If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_MARKETAREA
                Return False
            End If

            RaiseEvent NextProgress(50)

            'ロールバック用にシステムデータバックアップ
            BackupDataFileName = m_DataFolder + System.IO.Path.DirectorySeparatorChar + CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.SYSTEM)
            Dim systemBackupData As CCommonBackupContainer = _
                CBackupDataFactory.CreateSystemBackupContainer( _
                                        CConvertUtil.ConvertDeviceManagementInfo( _
                                                m_DeviceManagementInfo), _
                                                m_targetDevice, _
                                                CBackupConst.EFunctionType.SYSTEM)

            ' The backup holds the target device as it is before any write and is encrypted with
            ' the key from the constructor. No device change is made unless this save succeeds.
            IsSuccess = CBackupDataFactory.SaveWithCryptoTo(systemBackupData, BackupDataFileName, m_CryptoKey)
            If IsSuccess = False Then
                LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                Return False
            End If
            ' DeviceData is reset to the edited settings captured in Execute. The writes below
            ' therefore use exactly what the user edited, not anything altered during the reads
            ' above.
            m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

            RaiseEvent NextProgress(60)

            IsWriteAuth = True

            '認証を書込むSC製品かどうか
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                IsWriteAuth = False
            End If

            'セキュリティ強度の引き上げ
            CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)

            'セキュリティ強度の引き上げによって、認証形態を変更する場合に、動作レベルの設定内容を切り替える
            CAuthDataUtility.ForceChangeForFromAddress(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, m_targetDevice.DeviceDataB02.Authentication.AuthSetting, m_targetDevice.DeviceData.Authentication.AuthSetting)

            'トラック認証取得判定
            If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then

                'トラック認証をOFFへ
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = False Then

                    'Delete時のみBox削除処理を行う
                    If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                        ' When track management was on and is now being turned off, the delete
                        ' removes boxes only if BoxDeleteOption is E_Delete. In every other case
                        ' the tracks are deleted with False, because they are re-registered below.
                        IsSuccess = DeleteTrackAll(True)
                    Else
                        IsSuccess = DeleteTrackAll(False)
                    End If

                Else

                    IsSuccess = DeleteTrackAll(False)

                End If

                If IsSuccess = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If

            End If


            'ユーザー認証取得判定
            If isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then

                'ユーザー認証をOFFへ
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = False Then

                    'Delete時のみBox削除処理を行う
                    If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                        ' Users follow the same rule as tracks. Turning user authentication off
                        ' with E_Delete passes True, and every other case passes False.
                        IsSuccess = DeleteUserAll(True)
                    Else
                        IsSuccess = DeleteUserAll(False)
                    End If

                Else
                    IsSuccess = DeleteUserAll(False)
                End If

                If IsSuccess = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_USER
                    Return False
                End If

            End If

            ' The new auth setting is written only after the old tracks and users are gone, so the
            ' device never holds them under the new mode.
            IsSuccess = WriteAuthentication()
            If IsSuccess = False Then
                LastError = CSdkSequence.ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If


            '全部消し終わっているので、権限コードでのばらし取り込みを行う
            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                ' After the mode change, any tracks or users the device now reports are cleared
                ' again before re-registration. This runs whenever the new mode has them on, even
                ' if the old mode did not.
                IsSuccess = DeleteTrackAll(False)

                If IsSuccess = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If

            End If


            'ユーザー認証取得判定
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                IsSuccess = DeleteUserAll(False)

                If IsSuccess = False Then
                    LastError = CSdkSequence.ESDKLIBERROR.DELETE_USER
                    Return False
                End If

            End If


            'トラック設定とユーザー設定の書込み
            '旧トラックと新トラックのID変換用のテーブルとして使用する
            Dim TrackIDLinkTable As New Hashtable

            'トラック認証取得判定
            If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                ' Tracks are re-registered only when track management is on both before and after
                ' the change. Only on this path is TrackIDLinkTable filled, and the user step
                ' reads it later.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    ' Renumbering must come before convertTrackData and registration, because the
                    ' device receives the new IDs 1..n and the link table maps each old ID to its
                    ' new one.
                    renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, TrackIDLinkTable)

                    '単純トラック認証タイプの変換手順を追加
                    convertTrackData(m_targetDevice)

                    IsSuccess = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If IsSuccess = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    RaiseEvent NextProgress(70)

                    '全てのデータを移行しているので、トラックカウンターリセット処理を追加する
                    IsSuccess = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    ' The counters are written for the same collection, keyed by the new IDs that
                    ' were also copied into each TrackCounter.
                    If IsSuccess = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If

                End If
            End If


            'ユーザー認証取得判定
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' Users are re-registered only when user authentication is on both before and
                ' after the change.
                If isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then

                    ' If tracks are still in use, each user's TrackID is rewritten through the
                    ' link table. Otherwise every user's track link is blanked so that no user
                    ' points at a track that no longer exists.
                    If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, TrackIDLinkTable)
                    Else
                        clearLinkTrack(m_targetDevice.DeviceData.Authentication.UserCollection, TrackIDLinkTable)
                    End If

                    ' AuthNo is renumbered 1..n after the track links are fixed and before
                    ' registration and counter writes, which both use these numbers.
                    renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)

                    RaiseEvent NextProgress(80)

                    IsSuccess = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                    If IsSuccess = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If


                    '全てのデータを移行しているので、ユーザー認証カウンターリセット処理を追加する
                    IsSuccess = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)

                    If IsSuccess = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    'CardAuth対応
                    '2012/07/19 Add Start
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then

                        ' With card authentication, the user auth data of the whole edited user
                        ' collection is written.
                        IsSuccess = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)

                        If Not IsSuccess Then
                            LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If

                    ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then

                        ' With biometric authentication, the list to write is built from the
                        ' registered user list and the users read from the device (DeviceDataB02).
                        ' Any other auth method writes no user auth data.
                        Dim baseUserInfoColl As CUserInfoCollection = CAuthDataUtility.CreateRegistUserList(m_targetDevice)

                        Dim bioUserInfoColl As CUserInfoCollection = Nothing

                        bioUserInfoColl = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, baseUserInfoColl)

                        IsSuccess = WriteUserAuthData(bioUserInfoColl)

                        If Not IsSuccess Then
                            LastError = CSdkSequence.ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If

                    End If
                    '2012/07/19 Add End

                    '個人管理BOX関連#3351の処理改良にあわせて修正
                    IsSuccess = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, _
                                                        m_targetDevice.DeviceData.Authentication.UserCollection, _
                                                        m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
                    ' Box ownership is applied from the box list read from the device, so only
                    ' boxes recorded there as Private are handed to users.
                    If Not IsSuccess Then
                        LastError = CSdkSequence.ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If

                    ' A failure here is reported with the same code as a failed auth setting
                    ' write.
                    IsSuccess = WritePublicUser()
                    If IsSuccess = False Then
                        LastError = CSdkSequence.ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If

                End If
            End If
            '単純トラック認証を使用する時は、全BOXをDeviceへ書込む前に、対象BOXをTrackへ変換
            If Not CType(m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode, CAuthSetting.ETrackModeSimple) = 0 Then
                ' Any non-zero simple track mode sends each Group box to its track as owner. This
                ' runs after user registration and applies even when users were not re-registered.
                IsSuccess = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                If Not IsSuccess Then
                    LastError = CSdkSequence.ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If

            End If

            '動作レベルの設定の書込み
            If WriteOperationLevelSetting() = False Then
                ' A failure of the operation level write is reported as GET_OPTION. This is the
                ' last device write, so the backup is deleted right after it.
                LastError = CSdkSequence.ESDKLIBERROR.GET_OPTION
                Return False
            End If

            RaiseEvent NextProgress(90)

            '確定したバックアップデータは破棄
            System.IO.File.Delete(BackupDataFileName)

            ' These reads refresh DeviceDataB02 after the writes. The address book and system
            ' settings are reloaded only when IsLoadFunction reports them as loaded functions.
            IsSuccess = GetAuthData()
            If IsSuccess = False Then
                Return False
            End If

            If m_DeviceManagementInfo.IsLoadFunction(EFunction.AddressBook) Then
                IsSuccess = GetAddressData()

                If IsSuccess = False Then
                    Return False
                End If
            End If

            If m_DeviceManagementInfo.IsLoadFunction(EFunction.SystemSetting) Then
                IsSuccess = GetAdminData()
                If IsSuccess = False Then
                    Return False
                End If
            End If

            RaiseEvent NextProgress(98)

            ' The user box limit from the box configuration sets how many boxes are read. The
            ' value is converted to Int32, so a non-numeric value throws and is handled by the
            ' Catch.
            If GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                Return False
            End If

            '書込み後に、現在の設定に反映するデータのコピー
            m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

            If m_DeviceManagementInfo.IsLoadFunction(EFunction.AddressBook) Then
                ' Box names in abbreviation and program key entries are refreshed from the
                ' reloaded box list before the address data is copied into the result.
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
            End If
            ' Only this path returns True. After the Catch, the function falls through and returns
            ' the Boolean default, False.
            Return True

        Catch ex As Exception
            ' An unexpected exception keeps any code already set by a failed step. Only if none
            ' was set does it report SET_AUTHSETTING.
            If LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR Then
                LastError = CSdkSequence.ESDKLIBERROR.SET_AUTHSETTING
            End If

        Finally

            Try

                ' Cleanup depends only on LastError. A step that returned False without setting a
                ' code is logged here as a success.
                If LastError <> CSdkSequence.ESDKLIBERROR.NO_ERROR Then
                    If BackupDataFileName.Equals("") = False Then
                        ' Only the backup's file name, not its folder, is stored for restore. This
                        ' happens only when the run got as far as naming the backup.
                        m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                        Dim backupfileinfo As New System.IO.FileInfo(BackupDataFileName)
                        m_DeviceManagementInfo.SuperRestoreInfo.FileName = backupfileinfo.Name
                    End If

                    ' The four conflict codes log a data conflict. Every other error queries the
                    ' device for its last API error.
                    Select Case LastError

                        Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                            log("ConflictData", False)
                        Case CSdkSequence.ESDKLIBERROR.CONFLICT_MARKETAREA
                            log("ConflictData", False)
                        Case CSdkSequence.ESDKLIBERROR.CONFLICT_SECURITY_MODE
                            log("ConflictData", False)
                        Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                            log("ConflictData", False)
                        Case Else
                            ' Errors set before any request, such as a conflict, never reach this
                            ' query because they take the branches above.
                            GetLastOpenApiError()
                    End Select
                End If

                'デバイスロック解除
                ExitDeviceLock()

                'ログイン直後のウェイト
                If AFTER_LOGIN_WAIT Then
                    ' The same wait used after login is applied around unlock and logout.
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                'ログアウト
                GetDeviceStatus()
                ' The device status is read just before logout, while the session is still open.
                Logout()

                'ログアウト直後のウェイト
                If AFTER_LOGIN_WAIT Then
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                ' The log footer records success or error according to LastError alone.
                If LastError = ESDKLIBERROR.NO_ERROR Then
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                Else
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                End If

                ' Exceptions thrown during cleanup are swallowed by the inner Catch, so they never
                ' replace the function's return value.
                myLogger.Close()

            Catch ex As Exception

            End Try

        End Try

    End Function

    ''' <summary>
    ''' Track data is converted only when the simple track mode switches between Account and
    ''' Password in either direction. Any other pair leaves the tracks unchanged.
    ''' </summary>
    Private Sub convertTrackData(ByVal device As CDevice)

        Dim ConvertTrackFlg As Boolean = False

        Dim BeforeSimpleTrackMode As CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
        Dim AfterSimpleTrackMode As CAuthSetting.ETrackModeSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode

        '単純トラックのタイプが「トラックID」⇔「トラック名」である場合、入れ替え操作を行う
        If BeforeSimpleTrackMode = CAuthSetting.ETrackModeSimple.Account AndAlso AfterSimpleTrackMode = CAuthSetting.ETrackModeSimple.Password Then

            ConvertTrackFlg = True

        ElseIf BeforeSimpleTrackMode = CAuthSetting.ETrackModeSimple.Password AndAlso AfterSimpleTrackMode = CAuthSetting.ETrackModeSimple.Account Then

            ConvertTrackFlg = True

        End If

        If ConvertTrackFlg = False Then

            Exit Sub

        End If

        ' The tracks are edited in place in DeviceData, after renumbering and before registration.
        Dim advTrackInfoColl As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection

        For trackIndex As Integer = 0 To advTrackInfoColl.Count - 1

            ' Take a track with name "A" and password "123". Switching to Account gives name "123"
            ' and empty info. Switching to Password gives password "A" and info "A".
            If AfterSimpleTrackMode = CAuthSetting.ETrackModeSimple.Account Then

                ' シンプル トラック認証書き込み後の設定が単純トラックIDであれば、
                ' 強制設定により入れ替え後の値をセット
                advTrackInfoColl.Item(trackIndex).TrackSetting.TrackName = advTrackInfoColl.Item(trackIndex).TrackSetting.TrackPassword
                advTrackInfoColl.Item(trackIndex).TrackSetting.TrackInfo = ""

            Else

                ' シンプル トラック認証書き込み後の設定が単純トラック名であれば、
                ' 強制設定により入れ替え後の値をセット
                advTrackInfoColl.Item(trackIndex).TrackSetting.TrackPassword = advTrackInfoColl.Item(trackIndex).TrackSetting.TrackName
                advTrackInfoColl.Item(trackIndex).TrackSetting.TrackInfo = advTrackInfoColl.Item(trackIndex).TrackSetting.TrackName

            End If

        Next

    End Sub


    ' #3351対応 オーナー順変更
    Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, _
                                              ByVal oUserInfoCollection As CUserInfoCollection, _
                                              ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
        ' Sends one owner-change request per Private box, naming the box's creator as the new user
        ' owner. A rejected request fails the whole call unless CanContinueBoxChange is set. In
        ' that case the box is skipped and the result stays True. Any exception makes the result
        ' False.
        Dim IsSuccess As Boolean = True
        Dim BindMode As Integer = 0
        Dim TimeoutValue As Integer = 1000
        Dim ServerIndex As Short
        Dim serverIndexTable As New Hashtable()

        Try
            ' The table maps each server name to its index. Only entries with IsEntry are
            ' included, and a repeated name keeps the last index.
            If oAuthenticationServerInfoList IsNot Nothing Then
                For Each serverInfo As CAuthenticationServerInfo In oAuthenticationServerInfoList
                    ' 有効なデータは全て突っ込む
                    If serverInfo.IsEntry Then
                        serverIndexTable(serverInfo.ServerName) = Convert.ToInt16(serverInfo.Index)
                    End If
                Next
            End If

            '#3039:BOX権限(Private)をユーザIFから変更できない
            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim boxinfo As CBoxInfo = oUserBoxList(i)

                If boxinfo.ComInf.BoxAttribute.Attribute = "Private" Then
                    Dim SoapRequestString As String
                    Dim SoapResponseString As String

                    ' The ServerIndex element is sent only when the box's server name is in the
                    ' table. Otherwise {3} becomes an empty string and the owner is given without
                    ' a server.
                    If serverIndexTable.Contains(boxinfo.ServerName) Then
                        ServerIndex = Convert.ToInt16(serverIndexTable(boxinfo.ServerName))
                        SoapRequestString = String.Format( _
                        "<AppReqChangeUserBoxOwner>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "<NewOwnerInfo>" & _
                        "<UserType>User</UserType>" & _
                        "<UserName>{2}</UserName>" & _
                        "{3}" & _
                        "</NewOwnerInfo>" & _
                        "<BoxInfo>" & _
                        "<BoxID>{4}</BoxID>" & _
                        "</BoxInfo>" & _
                        "</AppReqChangeUserBoxOwner>", _
                        m_AuthKey, _
                        m_LockKey, _
                        System.Security.SecurityElement.Escape(boxinfo.CreateInf.UserName), _
                        String.Format("<ServerIndex>{0}</ServerIndex>", ServerIndex.ToString), _
                        boxinfo.BoxID _
                        )
                    Else
                        SoapRequestString = String.Format( _
                        "<AppReqChangeUserBoxOwner>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "<NewOwnerInfo>" & _
                        "<UserType>User</UserType>" & _
                        "<UserName>{2}</UserName>" & _
                        "{3}" & _
                        "</NewOwnerInfo>" & _
                        "<BoxInfo>" & _
                        "<BoxID>{4}</BoxID>" & _
                        "</BoxInfo>" & _
                        "</AppReqChangeUserBoxOwner>", _
                        m_AuthKey, _
                        m_LockKey, _
                        System.Security.SecurityElement.Escape(boxinfo.CreateInf.UserName), _
                        "", _
                        boxinfo.BoxID _
                        )
                    End If

                    ' The request and the response are both logged as XML. Every request is sent
                    ' with bind mode 0 and a timeout value of 1000.
                    myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_In", SoapRequestString)
                    SoapResponseString = m_Req.Request( _
                            "AppReqChangeUserBoxOwner", _
                            BindMode, _
                            TimeoutValue, _
                            SoapRequestString _
                    )
                    myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Out", SoapResponseString)

                    m_Response = SoapResponseString

                    ' The last response is kept in m_Response and the fault in m_Fault, so
                    ' LastSdkErrorInfo and LastOpenAPIErrorDetail report the most recent failed
                    ' box.
                    If CMessageUtility.IsAck(SoapResponseString, m_MessageNamespace) = False Then
                        m_Fault = CMessageUtility.GetFault(SoapResponseString, m_MessageNamespace)
                        log("ChangeBoxTypeToPrivate", False, boxinfo.BoxID, boxinfo.CreateInf.UserName)
                        If CanContinueBoxChange = False Then
                            IsSuccess = False
                            Exit For
                        Else
                            Continue For
                        End If
                    End If
                    log("ChangeBoxTypeToPrivate", True, boxinfo.BoxID, boxinfo.CreateInf.UserName)
                End If
            Next i

        Catch ex As Exception
            ' An exception stops the loop. Boxes already handled keep their new owners.
            IsSuccess = False
            log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")

        End Try

        Return IsSuccess

    End Function

    ''' <summary>
    ''' Hands every Group box to a track owner using one owner-change request per box. Failures
    ''' follow the same continue-or-stop rule as ChangeBoxTypeToPrivate.
    ''' </summary>
    Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
        Dim IsSuccess As Boolean = True
        Dim BindMode As Integer = 0
        Dim TimeoutValue As Integer = 1000

        Try
            '#3039:BOX権限(Private)をユーザIFから変更できない
            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim boxinfo As CBoxInfo = oUserBoxList(i)

                If boxinfo.ComInf.BoxAttribute.Attribute = "Group" Then

                    ' The box's TrackID is used as both the user name and the track ID, and the
                    ' server index is fixed at 1.
                    Dim SoapRequestString As String = String.Format( _
                        "<AppReqChangeUserBoxOwner>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "<NewOwnerInfo>" & _
                        "<UserType>Track</UserType>" & _
                        "<UserName>{2}</UserName>" & _
                        "<ServerIndex>1</ServerIndex>" & _
                        "<TrackID>{3}</TrackID>" & _
                        "</NewOwnerInfo>" & _
                        "<BoxInfo>" & _
                        "<BoxID>{4}</BoxID>" & _
                        "</BoxInfo>" & _
                        "</AppReqChangeUserBoxOwner>", _
                        m_AuthKey, _
                        m_LockKey, _
                        boxinfo.TrackID, _
                        boxinfo.TrackID, _
                        boxinfo.BoxID _
                    )

                    Dim SoapResponseString As String
                    myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_In", SoapRequestString)
                    SoapResponseString = m_Req.Request( _
                        "AppReqChangeUserBoxOwner", _
                        BindMode, _
                        TimeoutValue, _
                        SoapRequestString _
                    )
                    myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_Out", SoapResponseString)

                    m_Response = SoapResponseString

                    If CMessageUtility.IsAck(SoapResponseString, m_MessageNamespace) = False Then
                        m_Fault = CMessageUtility.GetFault(SoapResponseString, m_MessageNamespace)
                        log("ChangeBoxTypeToPrivate_Group", False, boxinfo.BoxID, boxinfo.TrackID)
                        If CanContinueBoxChange = False Then
                            IsSuccess = False
                            Exit For
                        Else
                            Continue For
                        End If
                    End If
                    log("ChangeBoxTypeToPrivate_Group", True, boxinfo.BoxID, boxinfo.TrackID)
                End If
            Next i


        Catch ex As Exception
            IsSuccess = False
            log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")

        End Try

        Return IsSuccess

    End Function

    ''' <summary>
    ''' Makes every Group or Private box public with one request per box. Other box types are
    ''' skipped, and failures follow the same continue-or-stop rule as the other owner changes.
    ''' </summary>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
        Dim IsSuccess As Boolean
        Dim BindMode As Integer = 0
        Dim TimeoutValue As Integer = 1000
        IsSuccess = True

        Try
            '#3039:BOX権限(Private)をユーザIFから変更できない
            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim boxinfo As CBoxInfo = oUserBoxList(i)

                If boxinfo.ComInf.BoxAttribute.Attribute = "Group" Or boxinfo.ComInf.BoxAttribute.Attribute = "Private" Then

                    '#3911 #3868 
                    Dim TrackId As String
                    ' Private boxes are sent with track ID "1", while Group boxes keep their own
                    ' TrackID.
                    If boxinfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        TrackId = "1"
                    Else
                        TrackId = boxinfo.TrackID

                    End If

                    Dim SoapRequestString As String = String.Format( _
                        "<AppReqChangeUserBoxOwner>" & _
                        "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "<NewOwnerInfo>" & _
                        "<UserType>Public</UserType>" & _
                        "<UserName>Public</UserName>" & _
                        "<ServerIndex>1</ServerIndex>" & _
                        "<TrackID>{2}</TrackID>" & _
                        "</NewOwnerInfo>" & _
                        "<BoxInfo>" & _
                        "<BoxID>{3}</BoxID>" & _
                        "</BoxInfo>" & _
                        "</AppReqChangeUserBoxOwner>", _
                        m_AuthKey, _
                        m_LockKey, _
                        TrackId, _
                        boxinfo.BoxID _
                    )

                    Dim SoapResponseString As String
                    myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_In", SoapRequestString)
                    SoapResponseString = m_Req.Request( _
                        "AppReqChangeUserBoxOwner", _
                        BindMode, _
                        TimeoutValue, _
                        SoapRequestString _
                    )
                    myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_Out", SoapResponseString)

                    m_Response = SoapResponseString

                    If CMessageUtility.IsAck(SoapResponseString, m_MessageNamespace) = False Then
                        m_Fault = CMessageUtility.GetFault(SoapResponseString, m_MessageNamespace)
                        log("ChangeBoxTypeToPublic", False, boxinfo.BoxID, "Public")
                        If CanContinueBoxChange = False Then
                            IsSuccess = False
                            Exit For
                        Else
                            Continue For
                        End If
                    End If
                    log("ChangeBoxTypeToPublic", True, boxinfo.BoxID, "Public")
                End If
            Next i

        Catch ex As Exception
            IsSuccess = False
            log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try

        Return IsSuccess

    End Function

#Region "認証設定リナンバリング"

    ''' <summary>
    ''' Gives tracks the sequential IDs 1..n in collection order, in both the setting and the
    ''' counter, and marks each track Modified. For example, IDs "5", "9" and "12" become "1", "2"
    ''' and "3", and the table gets 5→1, 9→2 and 12→3.
    ''' </summary>
    Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)

        For index As Integer = 0 To oTrackInfoCollection.Count - 1

            Dim before As String = oTrackInfoCollection.Item(index).TrackSetting.TrackID
            Dim after As String = (index + 1).ToString()

            oTrackInfoCollection.Item(index).TrackSetting.TrackID = after
            oTrackInfoCollection.Item(index).TrackCounter.TrackID = after
            oTrackInfoCollection.Item(index).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified

            ' If two tracks share an old ID, the later one's new ID overwrites the earlier entry
            ' in the table.
            oTrackIDLinkTable.Item(before) = after

        Next

    End Sub

    ''' <summary>
    ''' Applies the old-to-new track ID map to each user's TrackID. For example, with 9→2 a user
    ''' linked to "9" becomes linked to "2".
    ''' </summary>
    Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)

        For index As Integer = 0 To oUserInfoCollection.Count - 1
            Dim before As String = oUserInfoCollection.Item(index).AuthUserSetting.TrackID

            ' Users with no track, or with a track ID missing from the table, keep their TrackID
            ' unchanged.
            If Not before Is Nothing Then
                If Not before.Equals("") Then
                    If oLinkHash.ContainsKey(before) Then
                        oUserInfoCollection.Item(index).AuthUserSetting.TrackID = Convert.ToString(oLinkHash.Item(before))
                    End If
                End If
            End If

        Next


    End Sub

    ''' <summary>
    ''' Blanks both the track ID and the track name of every user. The table argument is not read.
    ''' </summary>
    Private Sub clearLinkTrack(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)

        For index As Integer = 0 To oUserInfoCollection.Count - 1

            oUserInfoCollection.Item(index).AuthUserSetting.TrackID = ""
            oUserInfoCollection.Item(index).AuthUserSetting.TrackName = ""

        Next

    End Sub

    ''' <summary>
    ''' Gives users the sequential AuthNo values 1..n, in both the setting and the counter, and
    ''' marks each user Modified.
    ''' </summary>
    Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)

        For index As Integer = 0 To oUserInfoCollection.Count - 1

            Dim after As String = (index + 1).ToString()

            oUserInfoCollection.Item(index).AuthUserSetting.AuthNo = after
            oUserInfoCollection.Item(index).AuthCounter.AuthNo = after
            oUserInfoCollection.Item(index).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified

        Next

    End Sub

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' Returns the device that Execute builds. A value set beforehand is replaced when Execute runs
    ''' with a non-null target.
    ''' </summary>
    Public Property Device() As CDevice Implements IComExecutable.Device

        Get
            Return m_ResultDevice

        End Get

        Set(ByVal Value As CDevice)
            m_ResultDevice = Value

        End Set

    End Property

    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult

        Get
            Return m_ExecuteResult


        End Get

    End Property

    ''' <summary>
    ''' This form owns the dialogs and is disabled while they are open, so it must be set before
    ''' Execute can reach the audit log prompts.
    ''' </summary>
    Public Property Parent() As Form Implements IComExecutable.Parent

        Get

            Return m_Parent

        End Get

        Set(ByVal value As Form)
            m_Parent = value

        End Set

    End Property

    ''' <summary>
    ''' Used with Invoke so that the form's Enabled property is changed on the thread that owns the
    ''' form.
    ''' </summary>
    Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

    Public Event PauseProgress(ByVal start As Boolean) Implements IComExecutable.PauseProgress

    Public Event TakEnd() Implements IComExecutable.TakEnd

    Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal value As CDeviceManagementInfo)
            m_DeviceManagementInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the faultcode of the last fault kept from a failed request, converted to
    ''' and from Integer.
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
    ''' Returns an empty string when no fault has been kept.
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

    Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

#End Region

    ''' <summary>
    ''' Device built by Execute. It is a copy of the target device, with the written sections taken
    ''' from the post-write reads on success.
    ''' </summary>
    Private m_ResultDevice As CDevice
    ''' <summary>
    ''' Key used to encrypt the rollback backup file.
    ''' </summary>
    Private m_CryptoKey As String
    ''' <summary>
    ''' Value returned by WriteDeviceInfo, or False when there is no target device.
    ''' </summary>
    Private m_ExecuteResult As Boolean
    ''' <summary>
    ''' Owner of the dialogs, disabled while they are shown.
    ''' </summary>
    Private m_Parent As Form

#Region " IComExecutable メンバ "

    ''' <summary>
    ''' True when at least one of system settings, service settings or the address book is
    ''' configured to load from an external device.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

        If isLoadFromDevice(_DeviceManagementInfo, EFunction.SystemSetting) Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, EFunction.ServiceSetting) Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, EFunction.AddressBook) Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' True only when the function's load config has DoLoad set and its load option is
    ''' E_LoadFromExternalDevice.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean

        Dim config As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

        If config.DoLoad Then
            If config.LoadOption = ELoadOption.E_LoadFromExternalDevice Then
                Return True
            End If
        End If

        Return False
    End Function


    ''' <summary>
    ''' Progress is paused before the form is disabled. Invoke waits until the form has been updated
    ''' on its own thread.
    ''' </summary>
    Private Sub progressSuspend()

        RaiseEvent PauseProgress(False)
        m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {False})

    End Sub

    ''' <summary>
    ''' Runs in the reverse order of progressSuspend: the form is enabled first, then progress
    ''' resumes.
    ''' </summary>
    Private Sub progressResume()

        m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {True})
        RaiseEvent PauseProgress(True)

    End Sub

#End Region


    ''' <summary>
    ''' Returns an empty string while no logger exists.
    ''' </summary>
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName

        Get
            If myLogger Is Nothing Then
                Return ""
            End If

            Return myLogger.FileName

        End Get

    End Property

    ''' <summary>
    ''' Called through Invoke, so it runs on the thread that owns the parent form.
    ''' </summary>
    Private Sub ParentEnable(ByVal IsEnable As Boolean)
        m_Parent.Enabled = IsEnable
    End Sub


    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    ''' <summary>
    ''' Defaults to E_Public. Only E_Delete makes the deletes above remove boxes when track or user
    ''' authentication is being turned off.
    ''' </summary>
    Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public

#Region "プロパティ"

    '個人BOXを削除するかを保持するプロパティ
    Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption

        Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
            ' Must be set before Execute, because WriteDeviceInfo reads it during the delete step.
            myBoxDeleteOption = value

        End Set

    End Property

#End Region


End Class
End Namespace
