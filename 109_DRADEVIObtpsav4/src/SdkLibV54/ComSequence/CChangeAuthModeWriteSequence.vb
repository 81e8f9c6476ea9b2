' Changes a copier's authentication mode over the device connection and builds a result device
' that reflects what the device holds afterwards. Execute snapshots the target device and calls
' WriteDeviceInfo. WriteDeviceInfo connects, logs in and locks the device, then checks the audit
' log. It re-reads admin and authentication data to detect conflicting changes and saves an
' encrypted backup. Next it deletes tracks and users, writes the new mode, re-registers renumbered
' tracks and users, and reassigns box owners before reading the data back. The shared state is
' m_targetDevice, whose DeviceData holds the settings to write and whose DeviceDataB02 is compared
' and refreshed, plus the before/after snapshots and m_ResultDevice. DeviceManagementInfo and
' Parent must be set before Execute, because Connect, the backup name and the dialogs use them.
Imports DRADEVIO.bt.psa.v4.SdkLibV54.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV54.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV54.Converter
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Namespace SdkLibV54.ComSequence

    ''' <summary>
    ''' Ethernet経由で情報を設定するシーケンスクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CChangeAuthModeWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Signature used by progressSuspend and progressResume to run ParentEnable through the
        ''' parent form's Invoke.
        ''' </summary>
        Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

        ''' <summary>
        ''' 処理の進捗を伝える為のメソッドを格納するためのイベント
        ''' </summary>
        ''' <remarks></remarks>
        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' 書き込み結果データ
        ''' </summary>
        ''' <remarks></remarks>
        Private m_ResultDevice As CDevice

        ''' <summary>
        ''' コンバート・暗号化するためのキー
        ''' </summary>
        ''' <remarks></remarks>
        Private m_CryptoKey As String

        ''' <summary>
        ''' 実行結果
        ''' </summary>
        ''' <remarks></remarks>
        Private m_ExecuteResult As Boolean

        ''' <summary>
        ''' 実行元画面
        ''' </summary>
        ''' <remarks></remarks>
        Private m_Parent As Form

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_TargetDevice">設定するコピー機</param>
        ''' <param name="_LogFolder">ログ保存フォルダ</param>
        ''' <param name="_DataFolder">データ保存フォルダ</param>
        ''' <param name="_CryptoKey">暗号化キー</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            ' The data folder passed here is where WriteDeviceInfo later writes its encrypted
            ' backup file, through m_DataFolder.
            MyBase.New(_LogFolder, _DataFolder)
            ' Used only when WriteDeviceInfo saves the backup with SaveWithCryptoTo.
            m_CryptoKey = _CryptoKey
            ' Execute snapshots this object and WriteDeviceInfo mutates it. Its DeviceData holds
            ' the settings to write, and DeviceDataB02 holds the data compared against the
            ' snapshot and read back.
            Me.m_targetDevice = _TargetDevice
        End Sub
#End Region

        ''' <summary>
        ''' 取得シーケンス実行メソッド
        ''' OnProgressイベントを発生し、処理の進捗を通知する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets pending window messages be processed so the UI can repaint before the long,
            ' blocking device sequence starts.
            System.Windows.Forms.Application.DoEvents()
            RaiseEvent NextProgress(10)

            ' With no target device the method raises TakEnd and returns with ExecuteResult =
            ' False.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Return
            End If

            '結果取得用のデバイスのコピーを作成
            Me.m_ResultDevice = m_targetDevice.Copy()

            '書き込み実施
            m_LastError = ESDKLIBERROR.NO_ERROR
            ' Snapshot of DeviceDataB02 taken before any device access. WriteDeviceInfo compares
            ' the freshly fetched Authentication against it to detect changes made since the data
            ' was loaded, and on success it is the base of the result device.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            ' Snapshot of the desired settings. After the backup is saved, WriteDeviceInfo
            ' restores m_targetDevice.DeviceData from it, so the values written are those present
            ' when Execute began.
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

            ' WriteDeviceInfo reports detail through LastError. This field keeps only the
            ' True/False outcome exposed by ExecuteResult.
            m_ExecuteResult = WriteDeviceInfo()

            ' Raised whether or not the write succeeded, so a listener cannot infer success from
            ' reaching 100; it must read ExecuteResult after TakEnd.
            RaiseEvent NextProgress(100)

            '処理が成功していれば結果を格納する
            If m_ExecuteResult Then
                ' Both DeviceDataB01 and DeviceData start from the pre-write snapshot. The
                ' sections refreshed during the write (authentication, boxes, address, admin
                ' settings) are then overlaid from DeviceDataB02, and finally DeviceDataB02 is
                ' replaced by a copy of the merged DeviceData so both views agree.
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                ' AdminDeviceInfo is taken as it stands on the target device after the sequence,
                ' not from the snapshot.
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy()
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
            End If

            ' Raised on success and failure alike; callers read ExecuteResult and LastErrorInfo
            ' once it fires.
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' コピー機へのデータ書き込み処理
        ''' </summary>
        ''' <return>正常終了(True)</return>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo() As Boolean
            ' Compared against Full and NearFull after GetAuditLogStatus has been given it.
            Dim iResultGetAuditLogStatus As CSdkSequence.EAuditLogStatus
            ' Stays empty until the backup path is built. The Finally block offers a restore only
            ' when this is non-empty, so failures before the backup step point at no file.
            Dim backupFilePath As String = ""
            ' Reset at the start so an error code from an earlier run cannot reach the Finally
            ' block's decisions.
            LastError = ESDKLIBERROR.NO_ERROR
            Dim resu As Boolean

            RaiseEvent NextProgress(20)

            '処理開始ログ出力
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeAuthMode"))

            'Connect
            If Connect(m_DeviceManagementInfo) = False Then
                ' Nothing is open on the device yet, so there is neither a logout nor a lock to
                ' release.
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If

            '進捗状況更新
            RaiseEvent NextProgress(30)

            'Login
            If Login() = False Then
                LastError = ESDKLIBERROR.LOGIN
                ' The Finally block below is not reached on this path, so the error footer is
                ' written and the logger closed here.
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If

            'ログイン後DCON通信で情報が取得できない場合を考慮しディレイを行う。
            'ログイン後XWalk、openAPI通信を行っても問題ない機種はAFTER_LOGIN_WAIT=0にしておく
            If (AFTER_LOGIN_WAIT <> 0) Then
                ' Thread.Sleep takes milliseconds. The same wait is repeated in the Finally block
                ' after unlocking and after logging out.
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            'Get SupportFunction
            If GetDeviceInfo_SupportFunction() = False Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                ' Logged in but not yet locked, so only Logout is needed here. Locked steps are
                ' cleaned up by the Finally block.
                Logout()
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If

            ' Failures in Connect, Login or GetDeviceInfo_SupportFunction return before this Try,
            ' so unlock is skipped for them, and a Connect failure also skips the log footer and
            ' closing the logger. From here on, the Finally runs on every Return, including the
            ' successful one.
            Try
                'Start DevLock
                If EnterDeviceLock() = False Then
                    ' Even on this path the Finally block still calls ExitDeviceLock,
                    ' GetDeviceStatus and Logout.
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                'get log log state   
                If (GetAuditLogStatus(iResultGetAuditLogStatus) = False) Then
                    ' A failure to read the log state is reported with the same code as a full log
                    ' below.
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' A full audit log stops the sequence before anything is written. The progress
                ' display is paused and the parent form disabled while the error dialog is shown,
                ' then both are restored.
                If (iResultGetAuditLogStatus = CSdkSequence.EAuditLogStatus.Full) Then
                    Dim messagebox As New CMessageBox
                    progressSuspend()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    progressResume()
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' With a nearly full log the user decides: No ends with USER_CANCEL, and Yes
                ' continues. progressResume runs on both branches, so the form is re-enabled
                ' either way.
                If (iResultGetAuditLogStatus = CSdkSequence.EAuditLogStatus.NearFull) Then
                    Dim messagebox As New CMessageBox
                    progressSuspend()
                    If (System.Windows.Forms.DialogResult.No = CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL")) Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If
                '進捗状況更新
                RaiseEvent NextProgress(40)

                'AdminSetting
                If GetAdminDataCommon() = False Then
                    ' No error code is assigned here. The Finally block's restore info, error
                    ' logging and footer depend only on LastError.
                    Return False
                End If

                'Get Auth
                If (GetAuthData() = False) Then
                    Return False
                End If

                'Check conflict
                If (Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication)) Then
                    ' Authentication just fetched into DeviceDataB02 must equal the snapshot taken
                    ' in Execute. Any difference means the device changed since it was loaded, and
                    ' nothing is written.
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
                ' The desired data must carry the same security setting as the device, otherwise
                ' the write is refused.
                If (Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security)) Then
                    LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If

                ' The same check for the market area in the general device info.
                If (Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea)) Then
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If
                'End check conflic


                '進捗状況更新
                RaiseEvent NextProgress(50)

                'データを保存するためWBへ返すデータを作成
                backupFilePath = m_DataFolder + System.IO.Path.DirectorySeparatorChar + DRADEVIO.bt.psa.v4.BackupV54.CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), DRADEVIO.bt.psa.v4.BackupV54.CBackupConst.EFunctionType.System)
                ' The backup is built and saved encrypted before any write to the device. Its file
                ' name comes from the host address with ":" replaced by "_", so "fe80::1" becomes
                ' "fe80__1". The file sits under m_DataFolder.
                Dim backupData As DRADEVIO.bt.psa.v4.BackupV54.CCommonBackupContainer = DRADEVIO.bt.psa.v4.BackupV54.CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, BackupV54.CBackupConst.EFunctionType.System)
                resu = DRADEVIO.bt.psa.v4.BackupV54.CBackupDataFactory.SaveWithCryptoTo(backupData, backupFilePath, m_CryptoKey)
                If (Not resu) Then
                    ' The device is still unchanged at this point. Because backupFilePath is
                    ' already set, the Finally block still records restore info.
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                'get after device info
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

                '進捗状況更新
                RaiseEvent NextProgress(60)

                Dim forceChangeUnsecuredAuthType As Boolean = True
                If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() = True) Then
                    forceChangeUnsecuredAuthType = False
                End If
                ' Both adjustments run before the deletion branches below, which read DeviceData's
                ' AuthSetting to decide what to delete and register.
                DRADEVIO.bt.psa.v4.SdkLibV54.Converter.CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)
                DRADEVIO.bt.psa.v4.SdkLibV54.Converter.CAuthDataUtility.ForceChangeForFromAddress(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, m_targetDevice.DeviceDataB02.Authentication.AuthSetting, m_targetDevice.DeviceData.Authentication.AuthSetting)

                'clear all user auth before chage Auth Type
                If (isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)) Then
                    If (Not isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                        If (Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete) Then
                            resu = DeleteTrackAll(True)
                        Else
                            resu = DeleteTrackAll(False)
                        End If
                    Else
                        resu = DeleteTrackAll(False)
                    End If

                    If (Not resu) Then
                        ' A failure here leaves the authentication mode unchanged on the device.
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If
                'delete user auth
                If (isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)) Then
                    If (Not isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                        If (Me.myBoxDeleteOption = EUserBoxDeleteOption.E_Delete) Then
                            resu = DeleteUserAll(True)
                        Else
                            resu = DeleteUserAll(False)
                        End If
                    Else ' both User Auth
                        resu = DeleteUserAll(False)
                    End If

                    If (Not resu) Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If
                ' The new authentication setting is sent only after the old tracks and users have
                ' been deleted.
                resu = WriteAuthentication()
                If (Not resu) Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
                ' delete again
                If (isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                    resu = Me.DeleteTrackAll(False)
                    If (Not resu) Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If
                'delete user auth
                If (isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                    resu = Me.DeleteUserAll(False)
                    If (Not resu) Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If
                'Renumbered track account id from new index

                Dim oTrackNumberHash As New Hashtable
                ' Tracks are re-registered only when track management is on both before and after
                ' the change. Otherwise the hash stays empty, and updateLinkTrackID and
                ' ChangeBoxTypeToGroup keep track IDs as they are. With tracks "5", "9", "12",
                ' renumbering gives "1", "2", "3" and maps "5"→"1", "9"→"2", "12"→"3".
                If (isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) AndAlso isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                    ' Renumbering happens before convertTrackData and registration, because
                    ' registration sends the new IDs and the user and group-box steps later need
                    ' the old→new map.
                    renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, oTrackNumberHash)
                    'refine track data
                    convertTrackData(m_targetDevice)
                    'Track account
                    resu = Me.RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If (Not resu) Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    ' Raised only on the track path, so progress can jump from 60 straight to 80
                    ' or 90.
                    RaiseEvent NextProgress(70)

                    'Track counter
                    resu = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    ' Counters are set after the accounts they belong to have been registered.
                    If (Not resu) Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If


                ' Users are re-registered only when user authentication is on both before and
                ' after. If the new mode keeps track management, each user's TrackID is mapped
                ' through the renumber table; otherwise every user loses its track link.
                If (isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)) Then
                    If (isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
                        updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, oTrackNumberHash)
                    Else
                        clearLinkTrack(m_targetDevice.DeviceData.Authentication.UserCollection, oTrackNumberHash)
                    End If
                    ' Uses the new AuthType, so a "DeviceAndExtServer" mode numbers users from
                    ' 30001 instead of 1.
                    renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType)

                    RaiseEvent NextProgress(80)

                    ' Users are sent with the new AuthMode and with the AuthNo values assigned
                    ' just above.
                    resu = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                    If (Not resu) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    'Set user counter
                    resu = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If (Not resu) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    'Regist User Auth data
                    If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth")) Then
                        ' With card authentication, auth data for every user in the new collection
                        ' is written.
                        resu = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)
                        If (Not resu) Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    ElseIf (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth")) Then
                        ' With biometric authentication, the list written comes from the target
                        ' device and the pre-change user collection. For any other method, no user
                        ' auth data is written.
                        Dim oRegistUserList As CUserInfoCollection = CAuthDataUtility.CreateRegistUserList(m_targetDevice)
                        Dim oRegistBiometricUserList As CUserInfoCollection = Nothing
                        oRegistBiometricUserList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, oRegistUserList)
                        'regist user auth data
                        resu = WriteUserAuthData(oRegistBiometricUserList, False)
                        If (Not resu) Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                    'change User Box of Device to Private Mode
                    resu = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
                    ' Private boxes from the box list read earlier are given back to their
                    ' creators. The server list from the pre-change mode supplies ServerIndex
                    ' values.
                    If (Not resu) Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If

                    'reset public user info
                    resu = WritePublicUser()
                    ' A failure here is reported with the same code as a failed
                    ' WriteAuthentication.
                    If (Not resu) Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                'change User Box of Device to Group Mode
                If (m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.NONE) Then
                    ' This runs whenever the new simple track mode is not NONE, even if the track
                    ' renumber branch was skipped; unmapped track IDs are then sent as they are.
                    resu = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, oTrackNumberHash)
                    If (Not resu) Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If

                If (Not WriteOperationLevelSetting()) Then
                    ' A failed operation-level write is reported as GET_OPTION.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                RaiseEvent NextProgress(90)
                ' Reached only after every write step has succeeded, so the backup is removed. The
                ' remaining steps are the Get calls that refresh local data.
                System.IO.File.Delete(backupFilePath)

                ' The data is read back so the result reflects what the device actually stored
                ' after renumbering.
                resu = GetAuthData()
                If (Not resu) Then
                    Return False
                End If

                ' Address and admin data are re-read only if the management info marks those
                ' functions as loaded.
                If (m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESS)) Then
                    resu = GetAddressData()
                    If (Not resu) Then
                        Return False
                    End If
                End If

                If (m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.SYSTEM)) Then
                    resu = GetAdminData()
                    If (Not resu) Then
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(98)

                'Get box data
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    ' MaxNumberOfBox is text converted with Convert.ToInt32. Non-numeric text
                    ' throws, which is caught by the empty Catch and ends with False.
                    Return False
                End If

                'copy user, track info to result object
                'Get & Set Auth finish
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

                ' Box names in abbreviation and program-key entries are updated from the freshly
                ' read box list before the address data is copied into the result.
                If (m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESS)) Then
                    'set address data
                    DRADEVIO.bt.psa.v4.SdkLibV54.Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    DRADEVIO.bt.psa.v4.SdkLibV54.Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                End If
                ' On success, the Finally block still unlocks, reads status, logs out and writes
                ' the success footer.
                Return True
            Catch ex As Exception
            Finally
                ' Any exception during cleanup is swallowed, so cleanup cannot change the value
                ' already being returned.
                Try

                    If (Not LastError = ESDKLIBERROR.NO_ERROR) Then
                        If Not backupFilePath.Equals("") Then
                            ' The restore info gets only the file name; FileInfo.Name drops the
                            ' folder part of the path.
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim fInfo As New System.IO.FileInfo(backupFilePath)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = fInfo.Name
                        End If

                        ' The four conflict codes all log "ConflictData" and skip
                        ' GetLastOpenApiError. Every other error code fetches the last OpenAPI
                        ' error instead.
                        If (LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE) Then
                            log("ConflictData", False)
                        ElseIf (LastError = ESDKLIBERROR.CONFLICT_MARKETAREA) Then
                            log("ConflictData", False)
                        ElseIf (LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE) Then
                            log("ConflictData", False)
                        ElseIf (LastError = ESDKLIBERROR.CONFLICT_AUTHDATA) Then
                            log("ConflictData", False)
                        Else
                            GetLastOpenApiError()
                        End If
                    End If

                    'UnLock device
                    ExitDeviceLock()
                    ' Unlock is attempted even when EnterDeviceLock failed.
                    If (AFTER_LOGIN_WAIT <> 0) Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    'GetDeviceStatus
                    GetDeviceStatus()

                    'Logout
                    Logout()
                    If (AFTER_LOGIN_WAIT <> 0) Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    '処理終了ログ出力
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        ' The footer is chosen by LastError alone, not by the value the function
                        ' returns.
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    ' Closes the logger for every path that entered the Try block.
                    myLogger.Close()
                Catch ex As Exception
                    'no nothing
                End Try
            End Try
            ' Reached only after a caught exception, because every other path returns inside the
            ' Try block.
            Return False
        End Function

#Region "# XA"
        ''' <summary>
        ''' Track data is converted only when the simple track mode switches between Password and
        ''' Account. Any other pair of modes leaves the tracks untouched.
        ''' </summary>
        Private Sub convertTrackData(ByVal device As CDevice)
            Dim bNeedConvert As Boolean = False
            Dim oBeforeSimpleMode As CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            Dim oAfterSimpleMode As CAuthSetting.ETrackModeSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode
            If ((oBeforeSimpleMode = CAuthSetting.ETrackModeSimple.Password) AndAlso (oAfterSimpleMode = CAuthSetting.ETrackModeSimple.Account)) Then
                bNeedConvert = True
            ElseIf ((oBeforeSimpleMode = CAuthSetting.ETrackModeSimple.Account) AndAlso (oAfterSimpleMode = CAuthSetting.ETrackModeSimple.Password)) Then
                bNeedConvert = True
            End If
            If (bNeedConvert = False) Then
                Return
            End If
            Dim oTrackCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            For idx As Integer = 0 To oTrackCollection.Count - 1
                ' Switching to Account copies the password into the name and clears the info.
                ' Switching to Password copies the name into both the password and the info. A
                ' track with password "1234" moving to Account gets name "1234" and empty info.
                If (oAfterSimpleMode = CAuthSetting.ETrackModeSimple.Account) Then
                    oTrackCollection(idx).TrackSetting.TrackName = oTrackCollection(idx).TrackSetting.TrackPassword
                    oTrackCollection(idx).TrackSetting.TrackInfo = ""
                Else
                    oTrackCollection(idx).TrackSetting.TrackPassword = oTrackCollection(idx).TrackSetting.TrackName
                    oTrackCollection(idx).TrackSetting.TrackInfo = oTrackCollection(idx).TrackSetting.TrackName
                End If
            Next
        End Sub

        ''' <summary>
        ''' For each box whose attribute is "Private", one AppReqChangeUserBoxOwner request names
        ''' the box's creator as the new User owner. The result is False after an exception, or on
        ''' the first refusal unless CanContinueBoxChange allows the loop to go on.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean
            Dim ConnectionID As Integer = 0
            Dim Timeout As Integer = 1000
            Dim Ret As Boolean = True
            Dim serverIndex As Int16
            ' Maps server name to index, only for entries where IsEntry is true. A later entry
            ' with the same name overwrites an earlier one.
            Dim oHashtable As New Hashtable()
            Dim requestMessage As String
            Try
                If oAuthenticationServerInfoList IsNot Nothing Then
                    For Each oAuthenticationServerInfo As CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If oAuthenticationServerInfo.IsEntry() Then
                            ' Convert.ToInt16 throws for values outside -32768..32767. The Catch
                            ' below then ends the whole method with False.
                            oHashtable(oAuthenticationServerInfo.ServerName) = Convert.ToInt16(oAuthenticationServerInfo.Index)
                        End If
                    Next
                End If
                Dim request As String
                For index As Integer = 0 To oUserBoxList.Count - 1
                    Dim oBoxInfo As CBoxInfo = oUserBoxList.Item(index)
                    If (oBoxInfo.ComInf.BoxAttribute.Attribute = "Private") Then
                        If (oHashtable.Contains(oBoxInfo.ServerName)) Then
                            serverIndex = Convert.ToInt16(oHashtable(oBoxInfo.ServerName))
                            'Create request message

                            request = "<AppReqChangeUserBoxOwner>" + _
                                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                        "<LockKey>{1}</LockKey>" + _
                                        "<NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo>" + _
                                        "<BoxInfo><BoxID>{4}</BoxID></BoxInfo>" + _
                                        "</AppReqChangeUserBoxOwner>"
                            ' The user name is escaped with SecurityElement.Escape so characters
                            ' such as "<" or "&" keep the XML well formed. A server index of 2
                            ' inserts "<ServerIndex>2</ServerIndex>" at {3}.
                            requestMessage = String.Format(request, m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), String.Format("<ServerIndex>{0}</ServerIndex>", serverIndex.ToString()), oBoxInfo.BoxID)
                        Else
                            request = "<AppReqChangeUserBoxOwner>" + _
                                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                        "<LockKey>{1}</LockKey>" + _
                                        "<NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo>" + _
                                        "<BoxInfo><BoxID>{4}</BoxID></BoxInfo>" + _
                                        "</AppReqChangeUserBoxOwner>"
                            ' Without a matching server name, {3} is empty and NewOwnerInfo
                            ' carries no ServerIndex.
                            requestMessage = String.Format(request, m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), "", oBoxInfo.BoxID)
                        End If

                        'Request
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_In", requestMessage)
                        Dim response As String = m_Req.Request("AppReqChangeUserBoxOwner", ConnectionID, Timeout, requestMessage)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Out", response)
                        ' m_Response and m_Fault keep the last response and fault.
                        ' LastOpenAPIErrorDetail and LastSdkErrorInfo read m_Fault.
                        m_Response = response
                        If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate", False, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                            ' When CanContinueBoxChange allows continuing, a refused box is only
                            ' logged and Ret stays True.
                            If Not CanContinueBoxChange Then
                                Ret = False
                                Exit For
                            End If
                        Else
                            log("ChangeBoxTypeToPrivate", True, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                        End If
                    End If
                Next

            Catch ex As Exception
                Ret = False
                ' The log gets placeholder values because the failing box is not known at this
                ' point.
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try
            Return Ret
        End Function

        ''' <summary>
        ''' Change BoxType to Group
        ''' </summary>
        ''' <param name="oLinkHash">old TrackID to renumbered TrackID</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList, ByVal oLinkHash As Hashtable) As Boolean
            ' Only Group boxes are sent. The box's TrackID, mapped to its renumbered value, is
            ' used both as UserName and as TrackID, with ServerIndex fixed at 1.
            Dim ConnectionID As Integer = 0
            Dim Timeout As Integer = 1000
            Dim Ret As Boolean = True
            Dim requestMessage As String
            Try
                For index As Integer = 0 To oUserBoxList.Count - 1
                    Dim oBoxInfo As CBoxInfo = oUserBoxList.Item(index)
                    If (oBoxInfo.ComInf.BoxAttribute.Attribute = "Group") Then
                        'Create request message
                        Dim request As String = "<AppReqChangeUserBoxOwner>" + _
                                                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                                "<LockKey>{1}</LockKey>" + _
                                                "<NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo>" + _
                                                "<BoxInfo><BoxID>{4}</BoxID></BoxInfo>" + _
                                                "</AppReqChangeUserBoxOwner>"
                        Dim sTrackID As String = oBoxInfo.TrackID
                        ' A TrackID that is Nothing, or that is missing from the map, is sent
                        ' unchanged. A box with TrackID "9" and the mapping "9"→"2" is sent as
                        ' "2".
                        If sTrackID IsNot Nothing AndAlso oLinkHash.ContainsKey(sTrackID) Then
                            sTrackID = Convert.ToString(oLinkHash.Item(sTrackID))
                        End If
                        requestMessage = String.Format(request, m_AuthKey, m_LockKey, sTrackID, sTrackID, oBoxInfo.BoxID)
                        'Request
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_In", requestMessage)
                        Dim response As String = m_Req.Request("AppReqChangeUserBoxOwner", ConnectionID, Timeout, requestMessage)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_Out", response)
                        m_Response = response
                        If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            ' The log records the box's original TrackID, not the mapped value
                            ' sent.
                            log("ChangeBoxTypeToPrivate_Group", False, oBoxInfo.BoxID, oBoxInfo.TrackID)
                            If Not CanContinueBoxChange Then
                                Ret = False
                                Exit For
                            End If
                        Else
                            log("ChangeBoxTypeToPrivate_Group", True, oBoxInfo.BoxID, oBoxInfo.TrackID)
                        End If
                    End If
                Next

            Catch ex As Exception
                Ret = False
                log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try
            Return Ret
        End Function

        ''' <summary>
        ''' Each box whose attribute is "Group" or "Private" is given a Public owner. The TrackID
        ''' element holds "1" for Private boxes and the box's own TrackID for Group boxes, while
        ''' UserName is always "Public".
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim ConnectionID As Integer = 0
            Dim Timeout As Integer = 1000
            Dim Ret As Boolean = True
            Dim requestMessage As String
            Try
                Dim strUserName As String
                For index As Integer = 0 To oUserBoxList.Count - 1
                    Dim oBoxInfo As CBoxInfo = oUserBoxList.Item(index)
                    If (oBoxInfo.ComInf.BoxAttribute.Attribute = "Group") Or (oBoxInfo.ComInf.BoxAttribute.Attribute = "Private") Then
                        If (oBoxInfo.ComInf.BoxAttribute.Attribute = "Private") Then
                            strUserName = "1"
                        Else
                            strUserName = oBoxInfo.TrackID
                        End If
                        'Create request message
                        Dim request As String = "<AppReqChangeUserBoxOwner>" + _
                                                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                                "<LockKey>{1}</LockKey>" + _
                                                "<NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo>" + _
                                                "<BoxInfo><BoxID>{3}</BoxID></BoxInfo>" + _
                                                "</AppReqChangeUserBoxOwner>"
                        requestMessage = String.Format(request, m_AuthKey, m_LockKey, strUserName, oBoxInfo.BoxID)
                        'Request
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_In", requestMessage)
                        Dim response As String = m_Req.Request("AppReqChangeUserBoxOwner", ConnectionID, Timeout, requestMessage)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_Out", response)
                        m_Response = response
                        ' Refusals and exceptions follow the same CanContinueBoxChange rule as the
                        ' other owner changes.
                        If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
                            If Not CanContinueBoxChange Then
                                Ret = False
                                Exit For
                            End If
                        Else
                            log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
                        End If
                    End If
                Next

            Catch ex As Exception
                Ret = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
            Return Ret
        End Function

#Region "MFP - Fix data insert to DB"

        ''' <summary>
        ''' IDs run from 1 in collection order and go to both the setting and the counter. Each
        ''' entry is marked Modified so registration sends it.
        ''' </summary>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
            'renumber track account
            For idx As Integer = 0 To oTrackInfoCollection.Count - 1
                Dim oldTrackID As String = oTrackInfoCollection(idx).TrackSetting.TrackID
                Dim newTrackID As String = (idx + 1).ToString()
                oTrackInfoCollection(idx).TrackSetting.TrackID = newTrackID
                oTrackInfoCollection(idx).TrackCounter.TrackID = newTrackID
                oTrackInfoCollection(idx).EditFlag = EEditFlag.Modified
                ' The Hashtable indexer adds or overwrites, so if two tracks share an old ID, the
                ' later one's new ID wins.
                oTrackIDLinkTable(oldTrackID) = newTrackID
            Next
        End Sub

        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            For idx As Integer = 0 To oUserInfoCollection.Count - 1
                Dim trackIDAtUser As String = oUserInfoCollection(idx).AuthUserSetting.TrackID
                ' A user TrackID that is Nothing, empty or not in the map stays unchanged.
                If ((Not trackIDAtUser Is Nothing) AndAlso (Not trackIDAtUser.Equals("")) AndAlso oLinkHash.ContainsKey(trackIDAtUser)) Then
                    oUserInfoCollection(idx).AuthUserSetting.TrackID = Convert.ToString(oLinkHash(trackIDAtUser))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Clears both TrackID and TrackName for every user, whatever the map holds.
        ''' </summary>
        Private Sub clearLinkTrack(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            For idx As Integer = 0 To oUserInfoCollection.Count - 1
                oUserInfoCollection(idx).AuthUserSetting.TrackID = ""
                oUserInfoCollection(idx).AuthUserSetting.TrackName = ""
            Next
        End Sub

        ''' <summary>
        ''' Each user gets AuthNo equal to the start number plus its index plus one and is marked
        ''' for registration. With the start number of 0, users at positions 0, 1, 2 get "1", "2", "3".
        ''' </summary>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection, ByVal sAuthType As String)
            Dim startAuthNo As Integer = 0
            ' The match is case-sensitive; every other AuthType starts numbering at 1.
            If (sAuthType.Equals("DeviceAndExtServer")) Then
                ' if AUTH_TYPE is Server, then Auth_no start from 30000
                startAuthNo = 30000
            End If
            'renumber user account
            For idx As Integer = 0 To oUserInfoCollection.Count - 1
                Dim newAuthNo As String = (startAuthNo + idx + 1).ToString()
                oUserInfoCollection(idx).AuthUserSetting.AuthNo = newAuthNo
                oUserInfoCollection(idx).AuthCounter.AuthNo = newAuthNo
                oUserInfoCollection(idx).EditFlag = EEditFlag.Modified
            Next
        End Sub

#End Region

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' 結果取得用のデバイス(コピー機)情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Nothing until Execute has passed its null check. After a failed write it is
                ' still the copy made at the start of Execute, with only what WriteDeviceInfo set
                ' on its DeviceDataB02.
                Return m_ResultDevice
            End Get
            Set(ByVal Value As CDevice)
                ' Execute replaces this value on every run.
                m_ResultDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' 実行結果
        ''' </summary>
        ''' <value></value>
        ''' <returns>正常終了ならTrue</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                ' Stays False until Execute has finished a successful write.
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' 実行元画面
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                ' Used as the dialog owner and as the target of Invoke in progressSuspend and
                ' progressResume, so it must be set whenever an audit log dialog can appear.
                Return m_Parent
            End Get
            Set(ByVal Value As Form)
                m_Parent = Value
            End Set
        End Property

#Region "Implements"
        ''' <summary>
        ''' Raised with False before a dialog is shown and with True after it closes.
        ''' </summary>
        Public Event PauseProgress(ByVal isShow As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd

        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                ' Supplies the connection target, the host address used in the backup name, the
                ' load flags that decide the re-reads, and the restore info set on failure.
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' Converts the fault code text with CInt, which throws for non-numeric text;
                ' unlike LastOpenAPIErrorDetail, there is no check for a missing m_Fault.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = CStr(Value)
            End Set
        End Property

        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' Returns an empty string when no fault has been recorded.
                If (m_Fault Is Nothing) Then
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
        ''' Carries the percentages raised by Execute and WriteDeviceInfo, from 10 up to 100.
        ''' </summary>
        Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress

        ''' <summary>
        ''' True when any of SYSTEM, SECURITY or ADDRESS is configured to load, with the option of
        ''' loading from the device.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            If (isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.SYSTEM)) Then
                Return True
            ElseIf (isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.SECURITY)) Then
                Return True
            ElseIf (isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ADDRESS)) Then
                Return True
            Else
                Return False
            End If
        End Function

        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim oLoadConfig As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig
            oLoadConfig = _DeviceManagementInfo.LoadConfigList.Item(CType(_Function, CEnumDefine.EFunction))
            ' Both conditions must hold: DoLoad alone with another LoadOption gives False.
            If (oLoadConfig.DoLoad AndAlso (oLoadConfig.LoadOption = CEnumDefine.ELoadOption.DEVICE_LOAD)) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' The order is to pause the progress display first and then disable the form.
        ''' progressResume reverses it. Invoke runs ParentEnable on the thread that owns the form
        ''' and waits for it.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {False})
        End Sub


        Private Sub progressResume()
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {True})
            RaiseEvent PauseProgress(True)
        End Sub
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string when no logger exists.
                If ((myLogger Is Nothing) = True) Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get

        End Property

        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            ' Disabling the form blocks input to it while a dialog from the sequence is open.
            m_Parent.Enabled = IsEnable
        End Sub
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

#End Region

        'set box option
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        ''' <summary>
        ''' Defaults to E_Public. Only E_Delete changes the deletion argument to True, and only when
        ''' track management or user authentication is being turned off; it must be set before
        ''' Execute.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

#End Region

    End Class
End Namespace
