' Runs the device write that switches the authentication mode. It connects, logs in, locks the
' device, checks audit-log capacity and confirms the device still matches the data captured when
' the sequence started. It then saves an encrypted backup, clears and re-registers tracks, users
' and box owners to fit the new mode, and reads the result back. Execute is the entry point: it
' snapshots both data sets of the target device, runs WriteDeviceInfo and, on success, rebuilds
' the result device from the read-back DeviceDataB02. DeviceDataB02 holds the device's current
' state and DeviceData holds the edited target, and most checks compare the two. Progress is
' reported through NextProgress from 10 up to 100.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.BackupV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports InterfaceEnumDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports CommonEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Namespace SdkLibV613.ComSequence
''' <summary>
''' Connection, login, locking, the reads and writes, and the error state (m_LastError, m_Fault,
''' m_AuthKey, m_LockKey, myLogger) are used here without being declared in this class. This class
''' adds the ordering of those calls and the box-owner requests.
''' </summary>
Public Class CChangeAuthModeWriteSequence
    Inherits CSdkSequence
    Implements IComExecutable

    Public Delegate Sub OnProgressEventHandler(ByVal percentage As Integer)
    ''' <summary>
    ''' Lets ParentEnable be passed to Form.Invoke, so the parent form is enabled or disabled on its
    ''' own UI thread.
    ''' </summary>
    Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

    Public Event OnProgress As OnProgressEventHandler

    ''' <summary>
    ''' Starts in Execute as a copy of the target device, and is what the Device property returns.
    ''' Its data sets are replaced from the read-back state only when the write succeeds.
    ''' </summary>
    Private m_ResultDevice As CDevice
    ''' <summary>
    ''' Passed to SaveWithCryptoTo to encrypt the backup file written before any change is sent to
    ''' the device.
    ''' </summary>
    Private m_CryptoKey As String
    ''' <summary>
    ''' Holds WriteDeviceInfo's return value, which ExecuteResult exposes after TakEnd is raised.
    ''' </summary>
    Private m_ExecuteResult As Boolean
    ''' <summary>
    ''' Owner of the audit-log dialogs and the target of Invoke in progressSuspend and
    ''' progressResume, so it must be set through Parent before Execute runs when a dialog can
    ''' appear.
    ''' </summary>
    Private m_Parent As Form

    ''' <summary>
    ''' The folders go to the base sequence; the data folder is later joined with the backup file
    ''' name, and the device becomes m_targetDevice, which all later steps read and change.
    ''' </summary>
    Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
        MyBase.New(_LogFolder, _DataFolder)

        m_CryptoKey = _CryptoKey

        m_targetDevice = _TargetDevice
    End Sub

    Public Sub Execute() Implements IComExecutable.Execute
        ' Lets the UI process pending messages before the blocking device work begins on this
        ' thread.
        System.Windows.Forms.Application.DoEvents()
        RaiseEvent NextProgress(10)
        If m_targetDevice Is Nothing Then
            m_ExecuteResult = False
        End If
        ' The result starts as a full copy, so on failure the caller still gets the device as it
        ' was passed in.
        m_ResultDevice = m_targetDevice.Copy
        m_LastError = ESDKLIBERROR.NO_ERROR
        ' These snapshots are the reference for the conflict check: m_BeforeDeviceData is the
        ' state read before editing, and m_AfterDeviceData is the edited data that WriteDeviceInfo
        ' restores before writing.
        m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
        m_ExecuteResult = WriteDeviceInfo()
        RaiseEvent NextProgress(100)
        ' On success the result keeps the original read state as DeviceDataB01 and builds
        ' DeviceData from it, taking authentication, boxes, address and admin settings from
        ' DeviceDataB02, which WriteDeviceInfo has just re-read from the device.
        If m_ExecuteResult Then
            m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
            m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
            m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
            m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
            m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()
            m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
            m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy
            ' Both current data sets of the result end up holding equal copies of the assembled
            ' state.
            m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy
        End If
        ' Raised whether or not the write succeeded; callers read ExecuteResult and LastErrorInfo
        ' afterwards.
        RaiseEvent TakEnd()
    End Sub

    ''' <summary>
    ''' Returns True only after every write and read-back step succeeds. Each failing step sets
    ''' LastError (some reads may set it themselves) and returns False at once. The Finally block
    ''' then records the backup for restore, unlocks, reads status, logs out and closes the log, so
    ''' the device is left unlocked on every path that passes login.
    ''' </summary>
    Public Function WriteDeviceInfo() As Boolean
        Dim sFileName As String = ""
        LastError = ESDKLIBERROR.NO_ERROR
        RaiseEvent NextProgress(20)

        myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeAuthMode"))

        ' m_DeviceManagementInfo must be set through DeviceManagementInfo before Execute, since it
        ' carries the connection target.
        If Not Connect(m_DeviceManagementInfo) Then
            LastError = ESDKLIBERROR.CONNECT
            Return False
        End If
        RaiseEvent NextProgress(30)

        If Not Login() Then
            LastError = ESDKLIBERROR.LOGIN
            Return False
        End If
        ' A nonzero AFTER_LOGIN_WAIT pauses this thread for that many milliseconds after login,
        ' and again after unlock and logout.
        If AFTER_LOGIN_WAIT Then
            Thread.Sleep(AFTER_LOGIN_WAIT)
        End If

        ' Failures above (connect, login) return before this Try, so they skip
        ' the Finally block: no unlock, status read, logout or log footer. An exception inside the
        ' Try is caught, the function returns False, and the Finally block still runs.
        Try
            ' The supported-function query comes before the device lock, and every later step runs
            ' while the lock is held.
            If Not GetDeviceInfo_SupportFunction() Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If
            'ログ-データ容量確認(残容量があるか)
            If Not Me.EnterDeviceLock() Then
                LastError = ESDKLIBERROR.DEVICE_LOCK
                Return False
            End If

            Dim auditlogStatus As EAuditLogStatus
            ' A failed status query reuses the GET_SUPPORTFUNCTION error code rather than a code
            ' of its own.
            If Not Me.GetAuditLogStatus(auditlogStatus) Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            ' Full stops the write with only an error dialog, while NearFull lets the user choose;
            ' both cancel paths report USER_CANCEL.
            If auditlogStatus = EAuditLogStatus.Full Then
                Dim msg As CMessageBox = New CMessageBox()
                ' Progress is marked not interruptible and the parent form is disabled while the
                ' modal dialog is open, then restored in reverse order.
                Me.progressSuspend()
                CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                Me.progressResume()
                LastError = ESDKLIBERROR.USER_CANCEL
                Return False
            ElseIf auditlogStatus = EAuditLogStatus.NearFull Then
                Dim msg As CMessageBox = New CMessageBox()
                Me.progressSuspend()
                If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
                    Me.progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                Else
                    Me.progressResume()
                End If
            End If

            RaiseEvent NextProgress(40)

            ' These reads refresh DeviceDataB02 from the device, so the checks below compare live
            ' device state with the data the user edited.
            If Not GetAdminDataCommon() Then
                Return False
            End If
            If Not GetAuthData() Then
                Return False
            End If
            '競合チェック
            '認証方式が変更されていないか確認
            If Not m_targetDevice.DeviceDataB02.Authentication.Equals(Me.m_BeforeDeviceData.Authentication) Then
                ' Reached when the authentication read now differs from the snapshot taken in
                ' Execute, which means the device was changed after its data was loaded; nothing
                ' has been written yet.
                LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If
            'セキュリティが変更されていないか確認
            If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                ' The security level and market area must match between the live device and the
                ' edited data, because the new settings were prepared for that combination.
                LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                Return False
            End If

            'マーケットエリアが変更されていないか確認
            If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                Return False
            End If

            RaiseEvent NextProgress(50)

            ' Colons in the host address become underscores so an IPv6 address can be part of a
            ' file name; for example "fe80::1" becomes "fe80__1".
            sFileName = Me.m_DataFolder & Path.DirectorySeparatorChar &
                        CBackupConst.GetBackupFileName(Me.m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.ChangeModeWizard)
            ' The backup holds the target device as it is now, so a failed write can be restored
            ' from this file.
            Dim oContainer As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(Me.m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.ChangeModeWizard)
            Dim bResult As Boolean
            ' No device setting has been changed yet, so failing to save the backup stops the
            ' whole write.
            bResult = CBackupDataFactory.SaveWithCryptoTo(oContainer, sFileName, Me.m_CryptoKey)
            If Not bResult Then
                LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                Return False
            End If

            'B02で上書き
            m_targetDevice.DeviceData = m_AfterDeviceData.Copy
            ' DeviceData has just been reset to the edited snapshot from Execute, so anything the
            ' reads above did to DeviceData is dropped before writing.
            RaiseEvent NextProgress(60)

            bResult = True

            '認証方式がサーバー連携の場合、アドレスFromをなしに戻さない
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                bResult = False
            End If

            'FromAddress対応　セキュリティー高の場合、FromAddress強制変更
            CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)

            ' This call and the one before it adjust the new AuthSetting in place before it is
            ' written: first for the current security level, then for the new operation level and
            ' the current AuthSetting.
            CAuthDataUtility.ForceChangeForFromAddress(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, m_targetDevice.DeviceDataB02.Authentication.AuthSetting, m_targetDevice.DeviceData.Authentication.AuthSetting)

            ' Cleanup before the mode write depends on the current mode. When tracking is being
            ' turned off, BoxDeleteOption decides the flag DeleteTrackAll gets; otherwise it gets
            ' False.
            If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                'トラッキングをONにされていたらonに
                If Not isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' With the default E_Public, or any value other than E_Delete, DeleteTrackAll
                    ' is called with False.
                    If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                        bResult = DeleteTrackAll(True)
                    Else
                        bResult = DeleteTrackAll(False)
                    End If
                Else
                    bResult = DeleteTrackAll(False)
                End If
                If Not bResult Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
            End If

            ' Same rule for users: the delete flag follows BoxDeleteOption only when user
            ' authentication goes from on to off.
            If isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                'ユーザー認証をONにされていたらonに
                If Not isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                        bResult = DeleteUserAll(True)
                    Else
                        bResult = DeleteUserAll(False)
                    End If
                Else
                    bResult = DeleteUserAll(False)
                End If

                If Not bResult Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
            End If

            ' The new authentication setting is written only after the old tracks and users have
            ' been cleared, and before the ones for the new mode are registered.
            bResult = WriteAuthentication()
            If Not bResult Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            ' After the mode write, tracks are cleared again when the new mode uses tracking, so
            ' registration below starts from an empty list.
            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                bResult = DeleteTrackAll(False)
                If Not bResult Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
            End If


            ' Likewise users are cleared under the new mode when it uses user authentication.
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                'ユーザー認証をONにされていたらonに
                bResult = DeleteUserAll(False)
                If Not bResult Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
            End If

            ' Maps each old track ID to its renumbered ID. It stays empty unless the block below
            ' runs, so updateLinkTrackID then leaves every user's track ID unchanged.
            Dim oTrackIDLinkTable As Hashtable = New Hashtable()
            ' Tracks are re-registered only when tracking is on both before and after the change.
            If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) AndAlso isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                'トラッキングをONにされていたらonに
                renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, oTrackIDLinkTable)


                ' Runs after renumbering, so the name, password and info rewrite applies to tracks
                ' that already carry their new IDs.
                convertTrackData(m_targetDevice)


                ' Counters are set only after the track settings are registered, because they use
                ' the same renumbered IDs.
                bResult = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                If Not bResult Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                RaiseEvent NextProgress(70)

                bResult = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                If Not bResult Then
                    LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                    Return False
                End If


            End If

            ' Users are re-registered only when user authentication is on both before and after
            ' the change.
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                'ユーザー認証をONにされていたらonに
                'ユーザーのトラッキングIDを更新
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Moves each user's linked track to its renumbered ID; when tracking is off in
                    ' the new mode, the link is cleared instead.
                    updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, oTrackIDLinkTable)
                Else
                    clearLinkTrack(m_targetDevice.DeviceData.Authentication.UserCollection, oTrackIDLinkTable)
                End If
                '認証番号を更新
                renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType)

                RaiseEvent NextProgress(80)

                ' Users get AuthNo values 1 to n in collection order before they are registered
                ' with the new AuthMode, and the counters follow with the same numbers.
                bResult = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                If Not bResult Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                bResult = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                If Not bResult Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                ' Which extra user data is written depends on the device's current auth method;
                ' for any method other than the two named here, this step is skipped.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    bResult = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)

                    If Not bResult Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                    ' Au100 2列対応 変更対応
                    Dim registUserInfoList As CUserInfoCollection = CAuthDataUtility.CreateRegistUserList(m_targetDevice)

                    ' Built from the device's current users and the users prepared for
                    ' registration, so the biometric data is written for the combined list.
                    Dim biometricRegisterUserList As CUserInfoCollection = Nothing
                    '系統２列対応
                    biometricRegisterUserList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserInfoList)
                    bResult = WriteUserAuthData(biometricRegisterUserList, False)

                    If Not bResult Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If


                ' Private boxes from the current box list are handed back to their creators, using
                ' the server indexes from the current server settings.
                bResult = Me.ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList)
                If Not bResult Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If

                ' Failure here reports SET_AUTHSETTING, the same code as the mode write itself.
                bResult = WritePublicUser()
                If Not bResult Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

            End If

            '後：簡易追跡モード＝グループ
            If Not m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode = CAuthSetting.ETrackModeSimple.None Then

                ' When the new simple track mode is anything but None, Group boxes are re-owned by
                ' their tracks.
                bResult = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                If Not bResult Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If

            End If


            ' The operation-level write reports GET_OPTION when it fails.
            If Not WriteOperationLevelSetting() Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            RaiseEvent NextProgress(90)
            ' The backup is removed only after every write has succeeded; if an earlier step
            ' fails, the file is kept and Finally offers it for restore.
            IO.File.Delete(sFileName)
            ' These reads bring DeviceDataB02 up to date with what the device now holds, which
            ' Execute then copies into the result.
            bResult = GetAuthData()
            If Not bResult Then
                Return False
            End If



            If m_DeviceManagementInfo.IsLoadFunction(InterfaceEnumDefine.EFunction.ADDRESS) Then
                bResult = GetAddressData()
                If Not bResult Then
                    Return False
                End If
                'Address含めて、管理情報ロード対象ファンクション
            End If

            If m_DeviceManagementInfo.IsLoadFunction(InterfaceEnumDefine.EFunction.ADMIN) Then
                bResult = GetAdminData()
                If Not bResult Then
                    Return False
                End If
            End If

            RaiseEvent NextProgress(98)

            ' Box data is read up to the user box limit from the current configuration, converted
            ' to Int32.
            If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                Return False
            Else


                '取り込み後に書き込み時の情報を付加する部分
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

                ' Address entries take their box names from the freshly read user boxes before the
                ' address book is copied into the result.
                If m_DeviceManagementInfo.IsLoadFunction(InterfaceEnumDefine.EFunction.ADDRESS) Then
                    '2014-11-7 アドレス帳のボックス設定を新しいボックスに
                    '書き込みの場合、ボックス設定をユーザーボックス設定から取る
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)


                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                End If

            End If
            ' Returning here still runs the Finally block, which logs the success footer when
            ' LastError is NO_ERROR.
            Return True


        Catch ex As Exception
        Finally
            ' The inner Try means an error during cleanup cannot escape WriteDeviceInfo or replace
            ' its return value.
            Try

                ' Restore and error-detail handling run only when a step recorded an error code.
                If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                    ' sFileName is assigned just before the backup is saved, so errors from the
                    ' connection, lock, audit and conflict checks leave the restore info
                    ' untouched.
                    If Not sFileName.Equals("") Then
                        m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                        Dim fi As FileInfo = New FileInfo(sFileName)
                        m_DeviceManagementInfo.SuperRestoreInfo.FileName = fi.Name
                    End If


                    ' Conflict codes come from comparisons done in this class, so they are logged
                    ' as conflict data; any other code fetches the device's last API error
                    ' instead.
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

                ' Order of cleanup: unlock, wait, read device status, log out, wait, write the
                ' footer, close the log.
                ExitDeviceLock()
                If AFTER_LOGIN_WAIT Then
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                'デバイス状態取得
                GetDeviceStatus()

                Logout()
                If AFTER_LOGIN_WAIT Then
                    Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                ' The footer is chosen from LastError alone, not from the function's return value.
                If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                Else
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                End If
                ' After this, LogFileName still returns the file name as long as myLogger is set.
                myLogger.Close()

            Catch ex As Exception

            End Try
        End Try
    End Function

    ''' <summary>
    ''' Rewrites track name, password and info only when the simple track mode switches between
    ''' Password and Account in either direction; for any other pair it returns without changes.
    ''' </summary>
    Private Sub convertTrackData(ByVal device As CDevice)
        Dim onoffFlag As Boolean = False
        Dim trackVisiblityB02 As CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
        Dim trackVisiblityB01 As CAuthSetting.ETrackModeSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode

        ' Current mode Password to new mode Account, or the reverse; other pairs, such as None to
        ' Account, set no flag.
        If trackVisiblityB02 = CAuthSetting.ETrackModeSimple.Password AndAlso trackVisiblityB01 = CAuthSetting.ETrackModeSimple.Account Then
            onoffFlag = True
        ElseIf trackVisiblityB02 = CAuthSetting.ETrackModeSimple.Account AndAlso trackVisiblityB01 = CAuthSetting.ETrackModeSimple.Password Then
            onoffFlag = True
        End If

        If Not onoffFlag Then
            Exit Sub
        End If

        Dim trackInfoColl As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
        For i As Integer = 0 To trackInfoColl.Count - 1
            ' When the new mode is Password, a track whose password is "1234" gets the name "1234"
            ' and empty info. When it is Account, the password and info both take the track name.
            If trackVisiblityB01 = CAuthSetting.ETrackModeSimple.Password Then
                trackInfoColl.Item(i).TrackSetting.TrackName = trackInfoColl.Item(i).TrackSetting.TrackPassword
                trackInfoColl.Item(i).TrackSetting.TrackInfo = ""
            Else
                trackInfoColl.Item(i).TrackSetting.TrackPassword = trackInfoColl.Item(i).TrackSetting.TrackName
                trackInfoColl.Item(i).TrackSetting.TrackInfo = trackInfoColl.Item(i).TrackSetting.TrackName
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sends one owner-change request per Private box, making the box's creator its owner. A failed
    ''' reply stops the loop unless CanContinueBoxChange is set, and an exception makes the result
    ''' False.
    ''' </summary>
    Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
        Dim iUserIndex As Integer = 0
        Dim iTimeout As Integer = 1000
        Dim bResult As Boolean = True

        '認証サーバーインデックス退避用Hash
        Dim sServerIndexTable As New Hashtable()
        Dim sServerIndex As System.Int16

        Dim sReq As String
        Dim sRes As String
        Try
            If Not oAuthenticationServerInfoList Is Nothing Then
                '認証サーバーインデックスを記録
                For Each AtherServerInfo As CAuthenticationServerInfo In oAuthenticationServerInfoList
                    If AtherServerInfo.IsEntry() Then
                        ' Only registered servers are recorded; if two share a ServerName, the
                        ' later entry's index wins.
                        sServerIndexTable(AtherServerInfo.ServerName) = Convert.ToInt16(AtherServerInfo.Index)
                    End If
                Next
            End If

            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim uBox As CBoxInfo
                uBox = oUserBoxList.Item(i)
                ' Boxes with any other attribute are skipped without a request.
                If uBox.ComInf.BoxAttribute.Attribute = "Private" Then

                    ' A ServerIndex element is added only when the box's server name matches a
                    ' registered server; otherwise the owner is given by user name alone.
                    If sServerIndexTable.Contains(uBox.ServerName) Then
                        sServerIndex = Convert.ToInt16(sServerIndexTable(uBox.ServerName))
                        sReq = String.Format("<AppReqChangeUserBoxOwner>" &
                                       "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                       "<LockKey>{1}</LockKey>" &
                                       "<NewOwnerInfo>" &
                                       "<UserType>User</UserType>" &
                                       "<UserName>{2}</UserName>" &
                                       "{3}" &
                                       "</NewOwnerInfo>" &
                                       "<BoxInfo>" &
                                       "<BoxID>{4}</BoxID>" &
                                       "</BoxInfo>" &
                                       "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(uBox.CreateInf.UserName), String.Format("<ServerIndex>{0}</ServerIndex>", sServerIndex.ToString), uBox.BoxID)
                    Else
                        sReq = String.Format("<AppReqChangeUserBoxOwner>" &
                                       "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                       "<LockKey>{1}</LockKey>" &
                                       "<NewOwnerInfo>" &
                                       "<UserType>User</UserType>" &
                                       "<UserName>{2}</UserName>" &
                                       "{3}" &
                                       "</NewOwnerInfo>" &
                                       "<BoxInfo>" &
                                       "<BoxID>{4}</BoxID>" &
                                       "</BoxInfo>" &
                                       "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(uBox.CreateInf.UserName), String.Empty, uBox.BoxID)
                    End If
                    ' The AuthKey value is masked before the request is logged, and the response
                    ' is logged as received.
                    myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_In", Regex.Replace(sReq, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>"))
                    ' Uses user index 0 and the value 1000 as timeout; the reply is kept in
                    ' m_Response.
                    sRes = m_Req.Request("AppReqChangeUserBoxOwner", iUserIndex, iTimeout, sReq)
                    myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Out", sRes)
                    m_Response = sRes
                    ' A reply that is not an ACK stores its fault, which LastSdkErrorInfo and
                    ' LastOpenAPIErrorDetail then report.
                    If Not CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                        m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                        log("ChangeBoxTypeToPrivate", False, uBox.BoxID, uBox.CreateInf.UserName)

                        ' With continuation allowed, a failed box is logged and skipped and the
                        ' function can still return True.
                        If Me.CanContinueBoxChange Then
                            Continue For
                        End If

                        '続行でない
                        bResult = False
                        Exit For
                    End If

                    log("ChangeBoxTypeToPrivate", True, uBox.BoxID, uBox.CreateInf.UserName)
                End If
            Next
        Catch ex As Exception
            ' An exception also ends the loop, so boxes after the failing one are not changed.
            bResult = False
            log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
        End Try

        Return bResult
    End Function

    ''' <summary>
    ''' Gives each Group box to a Track owner whose user name and track ID are both the box's
    ''' TrackID, with server index fixed at 1. It follows the same ACK and continue rules as
    ''' ChangeBoxTypeToPrivate.
    ''' </summary>
    Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
        Dim iUserIndex As Integer = 0
        Dim iTimeout As Integer = 1000
        Dim bResult As Boolean = True

        Dim sReq As String
        Dim sRes As String
        Try
            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim uBox As CBoxInfo
                uBox = oUserBoxList.Item(i)
                ' Only Group boxes get a request.
                If uBox.ComInf.BoxAttribute.Attribute = "Group" Then
                    sReq = String.Format("<AppReqChangeUserBoxOwner>" &
                                       "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                       "<LockKey>{1}</LockKey>" &
                                       "<NewOwnerInfo>" &
                                       "<UserType>Track</UserType>" &
                                       "<UserName>{2}</UserName>" &
                                       "<ServerIndex>1</ServerIndex>" &
                                       "<TrackID>{3}</TrackID>" &
                                       "</NewOwnerInfo>" &
                                       "<BoxInfo>" &
                                       "<BoxID>{4}</BoxID>" &
                                       "</BoxInfo>" &
                                       "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, uBox.TrackID, uBox.TrackID, uBox.BoxID)
                    myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_In", Regex.Replace(sReq, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>"))
                    sRes = m_Req.Request("AppReqChangeUserBoxOwner", iUserIndex, iTimeout, sReq)
                    myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_Out", sRes)
                    m_Response = sRes
                    If Not CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                        m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                        ' Failures here are logged under the name "ChangeBoxTypeToPrivate_Group",
                        ' with the box's TrackID as the second detail.
                        log("ChangeBoxTypeToPrivate_Group", False, uBox.BoxID, uBox.TrackID)
                        If Me.CanContinueBoxChange Then
                            Continue For
                        End If

                        '続行でない
                        bResult = False
                        Exit For
                    End If

                    log("ChangeBoxTypeToPrivate_Group", True, uBox.BoxID, uBox.TrackID)
                End If
            Next
        Catch ex As Exception
            bResult = False
            log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
        End Try

        Return bResult
    End Function

    ''' <summary>
    ''' Gives every Group or Private box to the Public owner with server index 1, following the same
    ''' ACK and continue rules as the other owner changes.
    ''' </summary>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As DataObjectV613.Device.Box.CUserBoxList) As Boolean
        Dim iUserIndex As Integer = 0
        Dim iTimeout As Integer = 1000
        Dim bResult As Boolean = True

        Dim sReq As String
        Dim sRes As String
        Dim trackID As String

        Try
            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim uBox As CBoxInfo
                uBox = oUserBoxList.Item(i)
                ' Boxes of any other attribute are left untouched.
                If uBox.ComInf.BoxAttribute.Attribute = "Group" Or uBox.ComInf.BoxAttribute.Attribute = "Private" Then

                    If uBox.ComInf.BoxAttribute.Attribute = "Private" Then
                        ' Private boxes are sent track ID "1", while Group boxes keep their own
                        ' TrackID.
                        trackID = "1"
                    Else
                        trackID = uBox.TrackID
                    End If

                    sReq = String.Format("<AppReqChangeUserBoxOwner>" &
                                                       "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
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
                                                       "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, trackID, uBox.BoxID)

                    myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_In", Regex.Replace(sReq, "<AuthKey>.*?</AuthKey>", "<AuthKey>****</AuthKey>"))
                    sRes = m_Req.Request("AppReqChangeUserBoxOwner", iUserIndex, iTimeout, sReq)
                    myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_Out", sRes)
                    m_Response = sRes
                    If Not CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                        m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                        log("ChangeBoxTypeToPublic", False, uBox.BoxID, "Public")
                        If Me.CanContinueBoxChange Then
                            Continue For
                        End If

                        '続行でない
                        bResult = False
                        Exit For
                    End If

                    log("ChangeBoxTypeToPublic", True, uBox.BoxID, "Public")
                End If

            Next
        Catch ex As Exception
            bResult = False
            log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try


        Return bResult

    End Function

    ''' <summary>
    ''' Numbers the tracks 1 to n in collection order in both setting and counter, and marks each
    ''' one Modified so it is written. For example, IDs "5" and "9" become "1" and "2", and the
    ''' table maps "5" to "1" and "9" to "2".
    ''' </summary>
    Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
        Dim sID As String
        Dim sOriginalID As String
        For i As Integer = 0 To oTrackInfoCollection.Count - 1
            sOriginalID = oTrackInfoCollection(i).TrackSetting.TrackID
            sID = (i + 1).ToString()
            oTrackInfoCollection(i).TrackSetting.TrackID = sID
            oTrackInfoCollection(i).TrackCounter.TrackID = sID
            oTrackInfoCollection(i).EditFlag = CommonEnumDefine.EEditFlag.Modified

            ' If two tracks share an original ID, the later one's new ID replaces the earlier
            ' mapping.
            oTrackIDLinkTable(sOriginalID) = sID

        Next
    End Sub

    ''' <summary>
    ''' Replaces each user's track ID with its renumbered value.
    ''' </summary>
    Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
        Dim sTmp As String
        For i As Integer = 0 To oUserInfoCollection.Count - 1

            sTmp = oUserInfoCollection(i).AuthUserSetting.TrackID
            ' Empty or missing IDs, and IDs not found in the table, are left as they are.
            If Not sTmp Is Nothing AndAlso Not sTmp.Equals("") AndAlso oLinkHash.ContainsKey(sTmp) Then
                oUserInfoCollection(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash(sTmp))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears the track ID and track name of every user in the collection.
    ''' </summary>
    Private Sub clearLinkTrack(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
        For i As Integer = 0 To oUserInfoCollection.Count - 1
            oUserInfoCollection(i).AuthUserSetting.TrackID = ""

            oUserInfoCollection(i).AuthUserSetting.TrackName = ""
        Next
    End Sub

    ''' <summary>
    ''' Gives users AuthNo values 1 to n in collection order in both setting and counter, and marks
    ''' each one Modified.
    ''' </summary>
    Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection, ByVal sAuthType As String)


        Dim sID As String
        For i As Integer = 0 To oUserInfoCollection.Count - 1
            sID = (i + 1).ToString()
            oUserInfoCollection(i).AuthUserSetting.AuthNo = sID
            oUserInfoCollection(i).AuthCounter.AuthNo = sID

            oUserInfoCollection(i).EditFlag = CommonEnumDefine.EEditFlag.Modified

        Next
    End Sub

    ''' <summary>
    ''' True when any of ADMIN, SECURE or ADDRESS is configured to load from the device; the three
    ''' checks stop at the first match.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

        If isLoadFromDevice(_DeviceManagementInfo, InterfaceEnumDefine.EFunction.ADMIN) Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, InterfaceEnumDefine.EFunction.SECURE) Then
            Return True
        End If
        If isLoadFromDevice(_DeviceManagementInfo, InterfaceEnumDefine.EFunction.ADDRESS) Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' A function counts only when its load config has DoLoad set and its load option is
    ''' FROM_DEVICE.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As InterfaceEnumDefine.EFunction) As Boolean

        Dim _LoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

        If _LoadConfig.DoLoad = True AndAlso _LoadConfig.LoadOption = InterfaceEnumDefine.ELoadOption.FROM_DEVICE Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Returns the result device, not the target: a copy of the input on failure, and the device
    ''' rebuilt from read-back data on success.
    ''' </summary>
    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            Return m_ResultDevice
        End Get
        Set(ByVal value As CDevice)
            m_ResultDevice = value
        End Set
    End Property

    ''' <summary>
    ''' False until Execute has run, and afterwards the value WriteDeviceInfo returned.
    ''' </summary>
    Public ReadOnly Property ExecuteResult As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property

    ''' <summary>
    ''' Owner form for the dialogs and the thread that Invoke uses to enable or disable it.
    ''' </summary>
    Public Property Parent As Form Implements IComExecutable.Parent

        Set(value As Form)
            Me.m_Parent = value
        End Set
        Get
            Return m_Parent
        End Get
    End Property

    Public Event PauseProgress(ByVal IsActive As Boolean) Implements IComExecutable.PauseProgress

    Public Event TakEnd() Implements IComExecutable.TakEnd

    Public Property DeviceManagementInfo As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo

        Get
            Return Me.m_DeviceManagementInfo
        End Get
        Set(value As CDeviceManagementInfo)
            Me.m_DeviceManagementInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the fault code stored from the last non-ACK reply.
    ''' </summary>
    Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
        Set(Value As Integer)
            m_Fault.faultcode = Value
        End Set
        Get
            Return m_Fault.faultcode
        End Get
    End Property

    Public Property LastErrorInfo As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Set(Value As CSdkSequence.ESDKLIBERROR)
            m_LastError = Value
        End Set
        Get
            Return m_LastError
        End Get
    End Property

    Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
        Set(Value As String)
            m_Fault.faultstring = Value
        End Set
        Get
            ' Returns an empty string when no fault has been stored.
            If m_Fault Is Nothing Then
                Return ""
            End If
            Return m_Fault.faultstring
        End Get
    End Property

    Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

    ''' <summary>
    ''' Marks progress as not interruptible, then disables the parent through Invoke so the call
    ''' works from a thread other than the form's.
    ''' </summary>
    Private Sub progressSuspend()
        '中断可フラグをFALSEにする。
        RaiseEvent PauseProgress(False)
        ' Invoke blocks until ParentEnable has run on the form's thread.
        m_Parent.Invoke(New EnablerDelegate(AddressOf Me.ParentEnable), False)
    End Sub

    ''' <summary>
    ''' Re-enables the parent first, then marks progress interruptible again, which reverses
    ''' progressSuspend.
    ''' </summary>
    Private Sub progressResume()
        m_Parent.Invoke(New EnablerDelegate(AddressOf Me.ParentEnable), True)
        '中断可フラグをTRUEにする。
        RaiseEvent PauseProgress(True)
    End Sub

    ''' <summary>
    ''' Empty when no logger exists; otherwise the logger's file name, which stays available after
    ''' the logger is closed.
    ''' </summary>
    Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName

        Get
            If myLogger Is Nothing Then
                Return ""
            End If
            Return myLogger.FileName
        End Get

    End Property

    Private Sub ParentEnable(ByVal IsEnable As Boolean)
        m_Parent.Enabled = IsEnable
    End Sub

    Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

    ''' <summary>
    ''' The default E_Public makes DeleteTrackAll and DeleteUserAll receive False; only E_Delete
    ''' passes True, and only when tracking or user authentication is being turned off.
    ''' </summary>
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

    ''' <summary>
    ''' Must be set before Execute for the chosen option to affect the deletions done during the
    ''' mode change.
    ''' </summary>
    Public WriteOnly Property BoxDeleteOption As EUserBoxDeleteOption
        Set(value As EUserBoxDeleteOption)
            Me.myBoxDeleteOption = value
        End Set
    End Property

End Class
End Namespace
