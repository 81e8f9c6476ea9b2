' Changes a device's authentication mode in one locked session. Execute snapshots the target's
' DeviceDataB02 and its wanted DeviceData, then calls WriteDeviceInfo. On success it builds
' m_ResultDevice from that snapshot plus the sections read back from the device. WriteDeviceInfo
' connects, logs in, locks the device, checks audit-log capacity and conflicts, and saves an
' encrypted backup. It then deletes and re-registers tracks and users, renumbering their IDs
' through the private helpers, and moves box ownership to match the new mode. Its Finally block
' unlocks, logs out and closes the log, and after an error it records the backup file in
' SuperRestoreInfo.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Box
Imports DRADEVIO.bt.psa.v4.BackupV53
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Converter
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV53.ComSequence

    ''' <summary>
    ''' Works through the session members Connect, Login, m_Req, m_AuthKey, m_LockKey and myLogger,
    ''' and reports its outcome through the IComExecutable properties and events below.
    ''' </summary>
    Public Class CChangeAuthModeWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' Result handed back through Device. Execute seeds it with a copy of the target and
        ''' replaces its data sections only when the write succeeds, so after a failure it still
        ''' holds that unchanged copy.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key given to SaveWithCryptoTo to encrypt the backup file, which is written before
        ''' anything on the device is changed.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Return value of WriteDeviceInfo from the last Execute, read through ExecuteResult.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner of the audit-log dialogs and the form that progressSuspend and progressResume
        ''' reach through Invoke, so it must be set through Parent before the near-full warning can
        ''' be shown.
        ''' </summary>
        Private m_Parent As Form

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_TargetDevice"></param>
        ''' <param name="_LogFolder"></param>
        ''' <param name="_DataFolder"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            ' The data folder passed on here is where WriteDeviceInfo writes the backup file.
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            ' Execute copies both DeviceDataB02 and DeviceData of this target, so both must be
            ' filled before Execute runs.
            m_targetDevice = _TargetDevice
        End Sub

        ''' <summary>
        ''' シーケンス実行用オーバーライドメソッド
        ''' シーケンスの本体
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets pending window messages run before the device calls start.
            Application.DoEvents()

            ' Progress goes to 10 here, from 20 to 98 inside WriteDeviceInfo, and to 100 after it
            ' returns.
            RaiseEvent NextProgress(10.0)

            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
            End If
            ' The result starts as a copy of the target, so callers get a device object even when
            ' the write fails.
            m_ResultDevice = m_targetDevice.Copy
            ' Cleared at the start of each run so that an error from an earlier run is not
            ' reported for this one.
            m_LastError = ESDKLIBERROR.NO_ERROR

            '変更前データの退避(ロールバック用)
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            ' m_BeforeDeviceData, copied just above from DeviceDataB02, is later compared with the
            ' authentication held after the reads to detect conflicting changes. m_AfterDeviceData
            ' keeps the wanted settings so that WriteDeviceInfo can reset DeviceData to them after
            ' those reads.
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

            'データ変更
            m_ExecuteResult = WriteDeviceInfo()

            RaiseEvent NextProgress(100.0)

            '結果の保存
            If m_ExecuteResult Then
                ' On success, DeviceDataB01 and DeviceData both start from the pre-write snapshot,
                ' and the sections the write touched are then replaced below.
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()

                ' Authentication, boxes, addresses and admin settings are taken from the target's
                ' DeviceDataB02 as WriteDeviceInfo left it after its final reads. The result
                ' therefore shows the device state after the change.
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
                m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
                m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy
                ' DeviceDataB02 becomes a copy of the merged DeviceData, so both sections start
                ' out equal in the result.
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
            End If

            ' TakEnd fires on success and on failure alike. Callers tell the two apart by reading
            ' ExecuteResult and LastErrorInfo.
            RaiseEvent TakEnd()
        End Sub


        ''' <summary>
        ''' デバイス設定書き込み
        ''' デバイス設定のバックアップを行った後、設定を書き込む
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo() As Boolean

            ' Stays empty until the backup path is built. The Finally block treats an empty value
            ' as meaning there is no backup to hand over.
            Dim backupfilepath As String = ""
            LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(20.0)
            ' Opens the log section that is closed with a footer either by the login-failure
            ' branch or by the Finally block.
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeAuthMode"))

            '接続
            If Not Me.Connect(m_DeviceManagementInfo) Then
                LastError = ESDKLIBERROR.CONNECT
                Return False    '処理中断
            End If

            RaiseEvent NextProgress(30.0)

            'ログイン
            If Not Me.Login() Then
                LastError = ESDKLIBERROR.LOGIN
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False    '処理中断
            End If
            ' AFTER_LOGIN_WAIT is a pause in milliseconds passed to Thread.Sleep, and zero skips
            ' it. The same pause is repeated around the logout in the Finally block.
            If AFTER_LOGIN_WAIT <> 0 Then
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            'デバイスロック
            Try
                '各種デバイス情報取得SetSupportFunction
                If Not GetDeviceInfo_SupportFunction() Then
                    ' From here on, every return passes through the Finally block, so unlock,
                    ' logout and closing the log also happen on these early exits.
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False    '処理中断
                End If

                ' Failures before this Try return outside it, so the Finally (unlock, logout,
                ' log footer, restore info) does not run for connect or login errors.
                If Not (Me.EnterDeviceLock) Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                'オーディットログサイズチェック
                Dim size As CSdkSequence.EAuditLogStatus
                ' Reads the audit-log state into size. If the read itself fails, the error is
                ' reported with the GET_SUPPORTFUNCTION code.
                If Not Me.GetAuditLogStatus(size) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                ' A full audit log stops the run with USER_CANCEL after an error dialog, without
                ' asking the user.
                If (size = EAuditLogStatus.Full) Then
                    Dim msgBox As New CMessageBox
                    progressResume()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If

                ' A nearly full log asks Yes or No. Progress is paused and the parent form
                ' disabled while the dialog is open. No cancels with USER_CANCEL, and Yes resumes
                ' progress and continues.
                If (size = EAuditLogStatus.NearFull) Then
                    Dim msgBox As New CMessageBox
                    progressSuspend()
                    If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If

                RaiseEvent NextProgress(40.0)

                '認証デバイス設定項目を取得
                If Not GetAdminDataCommon() Then Return False

                '認証関連情報を取得
                If Not Me.GetAuthData() Then Return False

                '変更の競合をチェック
                If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                    ' The snapshot in m_BeforeDeviceData was taken in Execute, before GetAuthData
                    ' ran. If the authentication in DeviceDataB02 after the calls above no longer
                    ' equals it, the run stops with CONFLICT_AUTHMODE_CHANGE before anything is
                    ' written.
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False    '処理中断
                End If

                'セキュリティーモードの競合をチェック
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                    ' Security mode and market area in the wanted DeviceData must equal those in
                    ' DeviceDataB02 exactly. Each mismatch stops the run with its own conflict
                    ' code, before the backup is made.
                    LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False    '処理中断
                End If

                '仕向け地の競合をチェック
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False    '処理中断
                End If

                RaiseEvent NextProgress(50.0)

                '情報をバックアップ
                backupfilepath = m_DataFolder & System.IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.OTHER)
                ' The backup holds the target as it stands now, before DeviceData is reset below,
                ' and is encrypted with m_CryptoKey. If saving fails, nothing on the device has
                ' been changed yet.
                Dim ccc As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.OTHER)
                Dim save_rtn As Boolean = CBackupDataFactory.SaveWithCryptoTo(ccc, backupfilepath, m_CryptoKey)

                If save_rtn = False Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                'バックアップ後、復元対象機器に変更前の情報を設定
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy


                ' DeviceData was just reset to the copy made in Execute, so the writes below use
                ' the wanted settings whatever the reads above left in it.
                RaiseEvent NextProgress(60.0)


                '設定書き込み処理---------------------
                Dim rtn As Boolean

                'Localログインセッション中はBackupしないFlag
                Dim blnLocalNoBackup As Boolean = True

                'LocalLoginログインしたセッションの中は、Backupしないを設定
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                    blnLocalNoBackup = False
                End If

                'バックアップ後、復元対象機器に変更前の情報を設定
                CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)

                ' Both ForceChange calls adjust the wanted AuthSetting in place before the delete
                ' and write steps use it. The first uses the current security setting, and the
                ' second uses the wanted operation level together with the current and wanted
                ' settings.
                CAuthDataUtility.ForceChangeForFromAddress(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, m_targetDevice.DeviceDataB02.Authentication.AuthSetting, m_targetDevice.DeviceData.Authentication.AuthSetting)

                'まず現在登録されているトラック・ユーザーを削除
                If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    ' Tracks are deleted whenever track management is on in the current settings.
                    ' DeleteTrackAll gets True only when the new settings turn track management
                    ' off and the box option is E_Delete; every other case passes False.
                    If Not isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then 'AC, AB.J
                            rtn = Me.DeleteTrackAll(True)
                        Else
                            rtn = Me.DeleteTrackAll(False)
                        End If
                    Else
                        rtn = Me.DeleteTrackAll(False)
                    End If
                    ' A failed delete stops the run with DELETE_TRACK, and the Finally block then
                    ' records the backup file for restoring.
                    If rtn = False Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                ' Same three-way choice as for tracks, here using the user-auth setting and
                ' DeleteUserAll.
                If isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    If Not isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then 'AC, AB.J
                            rtn = Me.DeleteUserAll(True)
                        Else
                            rtn = Me.DeleteUserAll(False)
                        End If
                    Else
                        rtn = Me.DeleteUserAll(False)
                    End If

                    If rtn = False Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                '認証データの設定
                rtn = WriteAuthentication()
                ' WriteAuthentication runs only after the current tracks and users have been
                ' deleted, and a failure is reported as SET_AUTHSETTING.
                If rtn = False Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' With the new settings written, tracks and then users are deleted again (with
                ' False) whenever the new settings have them on, before the re-registration below.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    rtn = Me.DeleteTrackAll(False)
                    If rtn = False Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    rtn = Me.DeleteUserAll(False)
                    If rtn = False Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                ' Maps each old track ID to its new one. renumberTrackID fills it and
                ' updateLinkTrackID reads it. It stays empty when tracks are not re-registered, so
                ' user links then find no match and are left unchanged.
                Dim newOldTrackConvertor As New Hashtable   '旧TrackID->新TrackID

                ' Tracks are re-registered only when track management is on in both the current
                ' and the new settings. Turning it on from off registers no tracks in this block.
                If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) AndAlso isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    'トラック管理の再登録
                    '------------------------

                    'トラックID再採番
                    renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, newOldTrackConvertor)
                    'トラック名コンバート処理
                    convertTrackData(m_targetDevice)
                    ' Order matters here: IDs are renumbered first and names converted second. The
                    ' collection is then registered and its counters set, both using the new IDs.
                    rtn = Me.RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If rtn = False Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    RaiseEvent NextProgress(70.0)

                    rtn = Me.SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If rtn = False Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If

                ' Users are re-registered only when user authentication is on in both the current
                ' and the new settings.
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    'ユーザー認証の再登録
                    '------------------------

                    '連結TrackIDのクリア、更新
                    If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                        '連結TrackIDの更新
                        updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, newOldTrackConvertor)
                    Else
                        '連結Track情報のクリア
                        clearLinkTrack(m_targetDevice.DeviceData.Authentication.UserCollection, newOldTrackConvertor)
                    End If
                    'ユーザー認証のID再採番
                    renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType)

                    RaiseEvent NextProgress(80.0)

                    ' Users are registered with the new AuthMode, so the AuthNo values from
                    ' renumberAuthNo must already match that mode's numbering.
                    rtn = Me.RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                    If rtn = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    rtn = Me.SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If rtn = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    '機器認証データの登録
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then   'カード認証の場合
                        ' Card authentication writes auth data for the whole new user list.
                        ' Biometric authentication writes only the list that
                        ' CreateBiometricRegiserUserList_Au102 builds from the current users and
                        ' the registration list. Any other DeviceAuthMethod writes no auth data,
                        ' and the method names are matched exactly and case-sensitively.
                        rtn = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)
                        If rtn = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If

                    ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then   '生態認証の場合

                        Dim registUserList As CUserInfoCollection = CAuthDataUtility.CreateRegistUserList(m_targetDevice)
                        Dim biometricRegisterUserList As CUserInfoCollection = Nothing

                        biometricRegisterUserList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)

                        rtn = WriteUserAuthData(biometricRegisterUserList, False)
                        If rtn = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                    'ユーザーボックスOwner(User)をPrivate⇒Group変更
                    rtn = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)

                    ' ChangeBoxTypeToPrivate receives the current box list and the current server
                    ' list. It returns False only when a refused change meets CanContinueBoxChange
                    ' off, or when an exception occurs.
                    If (rtn = False) Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If

                    'Public User 設定する
                    rtn = WritePublicUser()

                    ' A WritePublicUser failure is reported with SET_AUTHSETTING, the same code as
                    ' the authentication write.
                    If rtn = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If

                End If

                'ユーザーボックスOwner(Track)をグループに変更
                If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
                    ' Whenever the new SimpleTrackMode is anything but None, Group boxes in the
                    ' current box list get their track as owner. This step runs whether or not
                    ' users were re-registered.
                    rtn = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    If rtn = False Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If

                'Operation Level認証時のMFPプリンタ設定を更新する
                If Not WriteOperationLevelSetting() Then
                    ' A failed operation-level write is reported with the GET_OPTION code.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                '-------------------------------------
                RaiseEvent NextProgress(90.0)

                'バックアップを破棄
                System.IO.File.Delete(backupfilepath)
                ' Modelにより、"ユーザーボックスOwner(User)をPrivate⇒Group変更"に失敗するので、AuthInfoのリロードを行い、再度、ユーザーボックスOwner(User)をPrivate⇒Group変更
                Dim authResult As Boolean = GetAuthData()
                If authResult = False Then
                    Return False
                End If

                '仮登録情報取得
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) Then
                    ' Addresses and admin data are read again only for the functions that the
                    ' management info marks as loaded.
                    authResult = GetAddressData()
                    If authResult = False Then
                        Return False
                    End If
                End If

                '管理者データの取得
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Admin) Then
                    authResult = GetAdminData()
                    If authResult = False Then
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(98.0)

                ' The user-box limit from the current box configuration is converted to Int32 for
                ' GetBoxData. A value Convert.ToInt32 cannot handle throws, and the Catch below
                ' then returns False.
                If GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                    Return False
                End If
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

                '仮データのアップデート
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) Then
                    ' Box names in the abbreviation and program-key entries are refreshed from the
                    ' reread box list before the addresses are copied into the result.
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                End If

                ' This is the only path that returns True.
                Return True
            Catch exp As Exception
                ' Any exception ends the run with False, and LastError keeps whatever value it had
                ' when the exception was thrown.
                Return False
            Finally

                ' Cleanup runs on every exit from the outer Try. Its own Try swallows exceptions,
                ' so a cleanup error never replaces the return value already chosen.
                Try
                    '認証情報が復元対象である場合、Backupファイル情報を引き渡し
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        ' When an error is set and a backup path was built, SuperRestoreInfo is
                        ' enabled and given the backup's bare file name, without the folder, taken
                        ' from FileInfo.Name.
                        If Not backupfilepath.Equals("") Then
                            'バックアップファイル情報の保存
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim fi As System.IO.FileInfo = New System.IO.FileInfo(backupfilepath)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = fi.Name
                        End If

                        'エラー要因が競合によるものか
                        Select Case LastError
                            ' Conflict errors are logged as ConflictData. Every other error
                            ' instead asks the device for the cause of its last failure through
                            ' GetLastOpenApiError.
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, ESDKLIBERROR.CONFLICT_MARKETAREA, ESDKLIBERROR.CONFLICT_SECURITY_MODE, ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                            Case Else
                                GetLastOpenApiError() '失敗原因判断
                        End Select
                    End If

                    'デバイスロック解除
                    ExitDeviceLock()

                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    ' Device status is read after unlocking and before logout, with the login
                    ' pause on both sides of the logout.
                    GetDeviceStatus()
                    Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' The footer reports success only when LastError still holds NO_ERROR.
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    myLogger.Close()

                Catch exp As Exception
                End Try
            End Try

        End Function


        ''' <summary>
        ''' トラック名称変換(AC5代用->AC05116変換)
        ''' </summary>
        ''' <param name="device"></param>
        ''' <remarks></remarks>

        Private Sub convertTrackData(ByVal device As CDevice)
            ' Converts only between the Account and Password simple track modes. Any other pair of
            ' current and new modes leaves the tracks untouched.
            Dim convertFlag As Boolean = False

            Dim curModeSimple As CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            Dim nextModeSimple As CAuthSetting.ETrackModeSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode
            If curModeSimple = CAuthSetting.ETrackModeSimple.Account AndAlso nextModeSimple = CAuthSetting.ETrackModeSimple.Password Then
                convertFlag = True
            ElseIf curModeSimple = CAuthSetting.ETrackModeSimple.Password AndAlso nextModeSimple = CAuthSetting.ETrackModeSimple.Account Then
                convertFlag = True
            End If

            If convertFlag = False Then Exit Sub

            Dim trackInfoList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            ' Moving to Account makes each track's name its old password and clears its info.
            ' Moving to Password copies the name into both password and info, so a track named
            ' 1234 gets password 1234 and info 1234.
            For i As Integer = 0 To trackInfoList.Count - 1
                If nextModeSimple = CAuthSetting.ETrackModeSimple.Account Then
                    trackInfoList(i).TrackSetting.TrackName = trackInfoList(i).TrackSetting.TrackPassword
                    trackInfoList(i).TrackSetting.TrackInfo = ""
                Else
                    trackInfoList(i).TrackSetting.TrackPassword = trackInfoList(i).TrackSetting.TrackName
                    trackInfoList(i).TrackSetting.TrackInfo = trackInfoList(i).TrackSetting.TrackName
                End If
            Next

        End Sub

        ''' <summary>
        ''' ユーザーボックスOwner(User)をPrivate⇒Group変更
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean

            ' offset and getRecCount are passed unchanged to each owner-change request.
            Dim offset As Integer = 0
            Dim getRecCount As Integer = 1000
            Dim lResult As Boolean = True
            Const BOX_ATTRIBUTE_PRIVATE As String = "Private"
            Dim boxChangeOwnerReq As String
            Dim boxChangeOwnerRes As String
            Dim boxInfo As CBoxInfo
            Dim ServerIndex As Int16

            Try

                ' Maps the ServerName of each server entry marked IsEntry to its Index as Int16. A
                ' later entry with the same name replaces the earlier one.
                Dim userIndexTable As New Hashtable
                If Not oAuthenticationServerInfoList Is Nothing Then
                    Dim oAuthenticationServerInfo As CAuthenticationServerInfo
                    For Each oAuthenticationServerInfo In oAuthenticationServerInfoList
                        If oAuthenticationServerInfo.IsEntry Then
                            userIndexTable.Item(oAuthenticationServerInfo.ServerName) = Convert.ToInt16(oAuthenticationServerInfo.Index)
                        End If
                    Next
                End If

                For nBoxIndex As Int32 = 0 To oUserBoxList.Count - 1

                    boxInfo = oUserBoxList.Item(nBoxIndex)

                    If (boxInfo.ComInf.BoxAttribute.Attribute = BOX_ATTRIBUTE_PRIVATE) Then
                        '属性がPrivateのBoxにのみ処理

                        If (userIndexTable.Contains(boxInfo.ServerName)) Then
                            '取得したUserIndexを元に処理
                            ServerIndex = Convert.ToInt16(userIndexTable.Item(boxInfo.ServerName))
                            ' A box whose ServerName is in the table gets a ServerIndex element
                            ' for that server; otherwise the element is left out. The owner's name
                            ' is escaped with SecurityElement.Escape, so a name like A&B is sent
                            ' as A&amp;B.
                            boxChangeOwnerReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(boxInfo.CreateInf.UserName), String.Format("<ServerIndex>{0}</ServerIndex>", ServerIndex.ToString), boxInfo.BoxID)
                        Else
                            boxChangeOwnerReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(boxInfo.CreateInf.UserName), "", boxInfo.BoxID)
                        End If

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_In", boxChangeOwnerReq)

                        ' Each box is changed by its own request. m_Response and m_Fault keep only
                        ' the most recent response and fault.
                        boxChangeOwnerRes = m_Req.Request("AppReqChangeUserBoxOwner", offset, getRecCount, boxChangeOwnerReq)

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Out", boxChangeOwnerRes)

                        m_Response = boxChangeOwnerRes
                        If (Not CMessageUtility.IsAck(boxChangeOwnerRes, m_MessageNamespace)) Then
                            m_Fault = CMessageUtility.GetFault(boxChangeOwnerRes, m_MessageNamespace)               'ユーザーボックスOwner(User)をPrivate⇒Group要求失敗

                            log("ChangeBoxTypeToPrivate", False, boxInfo.BoxID, boxInfo.CreateInf.UserName)

                            ' A refused change ends the loop with False only when
                            ' CanContinueBoxChange is off. Otherwise the failure is logged, the
                            ' loop goes on, and the result stays True.
                            If Not CanContinueBoxChange Then
                                lResult = False
                                Exit For
                            End If
                        Else
                            log("ChangeBoxTypeToPrivate", True, boxInfo.BoxID, boxInfo.CreateInf.UserName)           'ユーザーボックスOwner(User)をPrivate⇒Group要求成功
                        End If
                    End If
                Next

            Catch e As Exception
                ' Any exception, including one raised because the list is Nothing, ends the loop
                ' and makes the method return False.
                lResult = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

            Return lResult

        End Function

        ''' <summary>
        ''' ユーザーボックスOwner変更（Group_User）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>f19.11でも流用</remarks>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim offset As Integer = 0
            Dim getRecCount As Integer = 1000
            Dim lResult As Boolean = True
            Const BOX_ATTRIBUTE_GROUP As String = "Group"
            Dim boxChangeOwnerReq As String
            Dim boxChangeOwnerRes As String
            Dim boxInfo As CBoxInfo

            Try
                ' ユーザーボックスを１つずつ走査し、プライベートボックスだったらＯＫです。
                For nIndex As Int32 = 0 To oUserBoxList.Count - 1

                    boxInfo = oUserBoxList.Item(nIndex)

                    If (boxInfo.ComInf.BoxAttribute.Attribute = BOX_ATTRIBUTE_GROUP) Then
                        '属性GroupのBoxにのみ処理

                        boxChangeOwnerReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, boxInfo.TrackID, boxInfo.TrackID, boxInfo.BoxID)
                        ' Each Group box is handed to its own track. The box's TrackID goes into
                        ' both UserName and TrackID, and ServerIndex is fixed at 1, so a box with
                        ' TrackID 7 sends 7 in both fields.
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_In", boxChangeOwnerReq)

                        boxChangeOwnerRes = m_Req.Request("AppReqChangeUserBoxOwner", offset, getRecCount, boxChangeOwnerReq)

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_Out", boxChangeOwnerRes)

                        m_Response = boxChangeOwnerRes
                        If (Not CMessageUtility.IsAck(boxChangeOwnerRes, m_MessageNamespace)) Then
                            m_Fault = CMessageUtility.GetFault(boxChangeOwnerRes, m_MessageNamespace)               'ユーザーボックスOwner(User)をPrivate⇒Group要求失敗
                            log("ChangeBoxTypeToPrivate_Group", False, boxInfo.BoxID, boxInfo.TrackID)

                            ' Same stop rule as ChangeBoxTypeToPrivate: a refusal ends the loop
                            ' only when CanContinueBoxChange is off.
                            If Not CanContinueBoxChange Then
                                lResult = False
                                Exit For
                            End If
                        Else
                            log("ChangeBoxTypeToPrivate_Group", True, boxInfo.BoxID, boxInfo.TrackID)           'ユーザーボックスOwner(User)をPrivate⇒Group要求成功
                        End If

                    End If

                Next

            Catch e As Exception
                lResult = False
                log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try

            Return lResult
        End Function

        ''' <summary>
        ''' Gives each Private or Group box in the list a Public owner and skips all other boxes.
        ''' The TrackID sent is 1 for a Private box and the box's own TrackID for a Group box. A
        ''' refusal stops the loop by the same rule as the other two box methods.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean

            Dim offset As Integer = 0
            Dim getRecCount As Integer = 1000
            Dim lResult As Boolean = True
            Const BOX_ATTRIBUTE_GROUP As String = "Group"
            Const BOX_ATTRIBUTE_PRIVATE As String = "Private"       'プライベート属性
            Dim boxChangeOwnerReq As String
            Dim boxChangeOwnerRes As String
            Dim boxInfo As CBoxInfo
            Dim Owner As String

            Try
                ' ユーザーボックスを１つずつ走査し、プライベートボックスだったらＯＫです。
                For nIndex As Int32 = 0 To oUserBoxList.Count - 1

                    boxInfo = oUserBoxList.Item(nIndex)

                    If boxInfo.ComInf.BoxAttribute.Attribute = BOX_ATTRIBUTE_GROUP _
                       Or boxInfo.ComInf.BoxAttribute.Attribute = BOX_ATTRIBUTE_PRIVATE _
                        Then
                        '属性Private,GroupのBoxにのみ処理

                        If boxInfo.ComInf.BoxAttribute.Attribute = BOX_ATTRIBUTE_PRIVATE Then
                            Owner = "1"
                        Else

                            Owner = boxInfo.TrackID

                        End If


                        boxChangeOwnerReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, Owner, boxInfo.BoxID)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_In", boxChangeOwnerReq)

                        boxChangeOwnerRes = m_Req.Request("AppReqChangeUserBoxOwner", offset, getRecCount, boxChangeOwnerReq)

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_Out", boxChangeOwnerRes)

                        m_Response = boxChangeOwnerRes
                        If (Not CMessageUtility.IsAck(boxChangeOwnerRes, m_MessageNamespace)) Then

                            m_Fault = CMessageUtility.GetFault(boxChangeOwnerRes, m_MessageNamespace)               'ユーザーボックスOwner(User)をPrivate⇒Group要求失敗

                            log("ChangeBoxTypeToPublic", False, boxInfo.BoxID, "Public")
                            If Not CanContinueBoxChange Then
                                lResult = False
                                Exit For
                            End If
                        Else
                            log("ChangeBoxTypeToPublic", True, boxInfo.BoxID, "Public")           'ユーザーボックスOwner(User)をPrivate⇒Group要求成功
                        End If

                    End If

                Next

            Catch e As Exception
                lResult = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            Return lResult

        End Function

        ''' <summary>
        ''' トラックID採番
        ''' </summary>
        ''' <param name="oTrackInfoCollection"></param>
        ''' <param name="oTrackIDLinkTable"></param>
        ''' <remarks></remarks>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)

            ' Tracks get IDs 1, 2, 3 in collection order, set in both TrackSetting and
            ' TrackCounter, and each is marked Appended. For example, tracks 5, 9 and 12 become 1,
            ' 2 and 3, and the table maps 5 to 1, 9 to 2 and 12 to 3; two tracks sharing an old ID
            ' leave only the later mapping.
            Dim newTrackID As String
            Dim oldTrackID As String

            For i As Integer = 0 To oTrackInfoCollection.Count - 1
                oldTrackID = oTrackInfoCollection.Item(i).TrackSetting.TrackID
                newTrackID = (i + 1).ToString
                oTrackInfoCollection.Item(i).TrackSetting.TrackID = newTrackID
                oTrackInfoCollection.Item(i).TrackCounter.TrackID = newTrackID
                oTrackInfoCollection.Item(i).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                oTrackIDLinkTable(oldTrackID) = newTrackID
            Next

        End Sub

        ''' <summary>
        ''' 連結トラックID採番
        ''' </summary>
        ''' <param name="oUserInfoCollection"></param>
        ''' <param name="oLinkHash"></param>
        ''' <remarks></remarks>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)

            Dim oldTrackID As String

            For i As Integer = 0 To oUserInfoCollection.Count - 1
                '連結  Track

                oldTrackID = oUserInfoCollection.Item(i).AuthUserSetting.TrackID
                ' A user whose TrackID is Nothing, empty or not in the table keeps it unchanged.
                ' With the example above, a user linked to track 9 is relinked to track 2.
                If oldTrackID IsNot Nothing AndAlso Not oldTrackID.Equals("") AndAlso oLinkHash.ContainsKey(oldTrackID) Then
                    oUserInfoCollection.Item(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash(oldTrackID))
                End If

            Next


        End Sub

        ''' <summary>
        ''' Called when the new settings turn track management off. Each user loses both its linked
        ''' TrackID and its TrackName.
        ''' </summary>
        Private Sub clearLinkTrack(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                '連結  Track

                oUserInfoCollection.Item(i).AuthUserSetting.TrackID = ""
                oUserInfoCollection.Item(i).AuthUserSetting.TrackName = ""

            Next
        End Sub

        ''' <summary>
        ''' 認証No採番
        ''' </summary>
        ''' <param name="oUserInfoCollection"></param>
        ''' <param name="sAuthType"></param>
        ''' <remarks></remarks>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection, ByVal sAuthType As String)

            Dim newAuthNo As String
            Dim startNumber As Integer = 0

            ' sAuthType must not be Nothing, since Equals is called on it. Only the exact text
            ' DeviceAndExtServer moves the numbering start to 30000.
            If (sAuthType.Equals("DeviceAndExtServer")) Then
                startNumber = 30000
            End If

            ' AuthNo is index + 1, so user 0 gets 1. For DeviceAndExtServer the numbers start
            ' after 30000, so user 0 gets 30001.
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                newAuthNo = (startNumber + i + 1).ToString
                oUserInfoCollection.Item(i).AuthUserSetting.AuthNo = newAuthNo
                oUserInfoCollection.Item(i).AuthCounter.AuthNo = newAuthNo
                ' Each user is marked Appended, as renumberTrackID does for tracks.
                oUserInfoCollection.Item(i).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
            Next

        End Sub

        ''' <summary>
        ''' 処理結果デバイスプロパティ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return Me.m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                Me.m_ResultDevice = value
            End Set
        End Property

        ''' <summary>
        ''' 設定書き込み処理結果
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property


        ''' <summary>
        ''' 親フォーム
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                Me.m_Parent = value
            End Set
        End Property


        Public Event PauseProgress(ByVal bContus As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd

        ''' <summary>
        ''' デバイス情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' 最後のエラー情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return Me.m_Fault.faultcode
            End Get
            Set(ByVal value As Integer)
                Me.m_Fault.faultcode = value
            End Set
        End Property

        ''' <summary>
        ''' 最後のエラー情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                Me.m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' 最後のエラー情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' Returns an empty string until a refused request has recorded a fault.
                If (Me.m_Fault Is Nothing) Then Return ""
                Return Me.m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                Me.m_Fault.faultstring = Value
            End Set
        End Property

        ''' <summary>
        ''' １つの通信が終わる毎に発生
        ''' %を渡してください
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Event NextProgress(ByVal value As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' 対象機能からデバイス動作を行うかを返します
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            '全ての機能をチェック
            '認証
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Admin) Then
                ' Returns True as soon as any of Admin, AddressBook or Address is set to load from
                ' the device, checked in that order.
                Return True
            End If
            'Addressbook
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.AddressBook) Then
                Return True
            End If
            '仮登録
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Address) Then
                Return True
            End If
            '動作無し
            Return False
        End Function

        ''' <summary>
        ''' 対象機能からデバイス動作を行うかを返します
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_Function"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            ' A function counts only when DoLoad is on and its LoadOption is Device.
            Dim lDevCondig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

            'VerUp対応 2011/08/17
            'デバイス上からであった場合
            If (lDevCondig.DoLoad = True) AndAlso (lDevCondig.LoadOption = CEnumDefine.ELoadOption.Device) Then
                Return True
            End If

            Return False
        End Function

        Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

        Private Sub progressSuspend()
            ' Pauses progress first, then disables the parent. Invoke runs ParentEnable on the
            ' thread that owns the form, which Windows Forms requires when the call comes from
            ' another thread.
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Invoke(New EnablerDelegate(AddressOf Me.ParentEnable), False)
        End Sub

        Private Sub progressResume()
            ' Reverses the order of progressSuspend: the parent form is enabled again before
            ' progress resumes.
            Me.m_Parent.Invoke(New EnablerDelegate(AddressOf Me.ParentEnable), True)
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' ログファイル名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string when no logger exists.
                If (myLogger Is Nothing) Then Return ""
                Return myLogger.FileName
            End Get
        End Property

        ''' <summary>
        ''' 親コントロールを操作
        ''' </summary>
        ''' <param name="IsEnable"></param>
        ''' <remarks></remarks>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub

        ''' <summary>
        ''' デバイスの切り替わりで発生
        ''' IPアドレス文字列を渡してください
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Event NextDevice(ByVal value As String) Implements IComExecutable.NextDevice

        ''' <summary>
        ''' ボックス削除オプション
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        ''' <summary>
        ''' Only E_Delete changes behaviour here: it makes WriteDeviceInfo pass True to its deletes
        ''' when the new settings turn tracks or users off. The default is E_Public.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property


    End Class
End Namespace
