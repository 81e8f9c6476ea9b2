' Switches a device's authentication mode and rewrites the data that depends on it, reporting
' progress through NextProgress and completion through TakEnd. Execute snapshots the target
' device's current data (DeviceDataB02) and edited data (DeviceData), then calls WriteDeviceInfo.
' WriteDeviceInfo connects, logs in, locks the device and checks that nothing changed on the
' device since the snapshot. It then saves an encrypted backup, rewrites box owners, tracks and
' users in a fixed order, and reads the device back. On success Execute builds the result device
' from those re-read values; its Finally block always unlocks, logs out and closes the log.
Imports DRADEVIO.bt.psa.v4.SdkLibV322.ComSequence
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV322.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV322.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV322.Converter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Box
Imports DRADEVIO.bt.psa.v4.BackupV322
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV322.ComSequence
''' <summary>
''' 認証方式切換書込みシーケンス
''' </summary>
''' <remarks></remarks>
Public Class CChangeAuthModeWriteSequence
    Inherits CSdkSequence
    Implements IComExecutable

#Region "EventDelegate"
    Public Delegate Sub OnProgressEventHandler(ByVal percentage As Integer)
#End Region

#Region "Event"
    Public Event OnProgress As OnProgressEventHandler
#End Region

#Region "Property"
    ''' <summary>
    ''' Result handed back through the Device property. It stays Nothing until Execute has a target
    ''' device to copy.
    ''' </summary>
    Private m_ResultDevice As DataObjectV322.CDevice
    ''' <summary>
    ''' Key passed to SaveWithCryptoTo when the pre-write backup file is encrypted.
    ''' </summary>
    Private m_CryptoKey As String     '暗号化キー
    ''' <summary>
    ''' Outcome of the last Execute run, exposed through ExecuteResult. It is False when there is no
    ''' target device or when WriteDeviceInfo fails.
    ''' </summary>
    Private m_ExecuteResult As Boolean
    ''' <summary>
    ''' Owner form for the audit-log dialogs, and the form that progressSuspend and progressResume
    ''' disable and re-enable. It must be set before Execute whenever those dialogs can appear.
    ''' </summary>
    Private m_Parent As Form
#End Region


#Region "Constructor"
    ''' <summary>
    ''' 認証方式切換書込みシーケンス 
    ''' </summary>
    ''' <param name="_TargetDevice">対象デバイス</param>
    ''' <param name="_LogFolder">ログフォルダ</param>
    ''' <param name="_DataFolder">データフォルダ</param>
    ''' <param name="_CryptoKey">暗号化キー</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _TargetDevice As DataObjectV322.CDevice, _
                   ByVal _LogFolder As String, _
                   ByVal _DataFolder As String,
                   ByVal _CryptoKey As String)

        ' The base sequence receives the log and data folders; the device and key are only stored
        ' here, so nothing touches the device until Execute.
        MyBase.New(_LogFolder, _DataFolder)
        Me.m_CryptoKey = _CryptoKey
        Me.m_targetDevice = _TargetDevice


    End Sub

#End Region

#Region "実行処理"

    ''' <summary>
    ''' 認証方式切換書込みシーケンス実行
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Execute() Implements IComExecutable.Execute

        ' Lets pending window messages be processed before the long device run starts, so the
        ' first progress value can be shown.
        Application.DoEvents()

        '進捗更新のイベントハンドラをコール
        RaiseEvent NextProgress(10)

        ' With no target device there is nothing to copy or write, so the run ends with a False
        ' result. TakEnd is still raised so that listeners waiting for completion are released.
        If m_targetDevice Is Nothing Then
            'デバイス未設定
            m_ExecuteResult = False
            RaiseEvent TakEnd()
            Return
        End If

        '結果デバイス作成
        m_ResultDevice = m_targetDevice.Copy()
        'エラー番号クリア
        m_LastError = ESDKLIBERROR.NO_ERROR

        'バックアップ用の旧設定、新設定を退避
        m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
        ' The two snapshots are the reference for WriteDeviceInfo. Before holds the device state
        ' as last read and is used for conflict detection; After holds the user's edits and is
        ' restored into DeviceData before writing.
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy

        '治具書込み処理を実行
        m_ExecuteResult = WriteDeviceInfo()

        '進捗更新のイベントハンドラをコール
        RaiseEvent NextProgress(100)

        ' Only on success is the result device rebuilt; on failure it stays a plain copy of the
        ' target taken before the write.
        If m_ExecuteResult Then
            '結果を結果デバイスに設定
            m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
            ' Starts from the pre-write snapshot and then overlays the sections WriteDeviceInfo
            ' re-read into the target's DeviceDataB02. Sections that were not re-read therefore
            ' keep their snapshot values.
            m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
            m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
            m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
            m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
            m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
            m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy
            ' After this, DeviceData and DeviceDataB02 of the result hold the same values, so the
            ' result reads as freshly loaded with no pending edits.
            m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy
        End If

        '処理終了イベント発生
        RaiseEvent TakEnd()

    End Sub

    ''' <summary>
    ''' 認証方式切換書込みシーケンスの実行処理
    ''' </summary>
    ''' <returns>認証方式切換書込みシーケンス処理結果</returns>
    ''' <remarks></remarks>
    Public Function WriteDeviceInfo() As Boolean

        ' Stays empty until the backup is about to be saved. The Finally block uses an empty name
        ' to tell that no backup file exists to register for restore.
        Dim BackupFileName As String = ""

        ' Cleared at the start because the Finally block decides between success and error
        ' handling, and picks the log footer, solely from LastError.
        LastError = ESDKLIBERROR.NO_ERROR

        '進捗更新のイベントハンドラをコール
        RaiseEvent NextProgress(20)

        'ログヘッダー出力
        myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeAuthMode"))

        'デバイスに接続
        If Not Connect(m_DeviceManagementInfo) Then
            ' Connect, Login and the support-function read fail before the Try block. On these
            ' paths no unlock is done; a failed connect also skips logout, footer and logger close.
            LastError = ESDKLIBERROR.CONNECT
            Return False
        End If

        '進捗更新のイベントハンドラをコール
        RaiseEvent NextProgress(30)

        'ログインし、認証情報を受け取る
        If Not Login() Then
            ' Login failure happens after the connection is open, so the log footer and close are
            ' written here by hand; the Finally block is not reached on this path.
            LastError = ESDKLIBERROR.LOGIN
            myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
            myLogger.Close()
            Return False
        End If

        'ログイン後Wait
        If AFTER_LOGIN_WAIT <> 0 Then
            ' The pause length is AFTER_LOGIN_WAIT. A value of 0 skips the sleep entirely, and the
            ' same wait is repeated around unlock and logout in the Finally block.
            System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
        End If

        '先ずステータス情報を収集する。
        If Not GetDeviceInfo_SupportFunction() Then
            ' Logged in but not yet inside the Try, so logout, footer and close are done by hand
            ' here.
            LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
            Logout()
            myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
            myLogger.Close()
            Return False
        End If

        ' Every Return inside this Try, including early failures such as the lock, passes through
        ' the Finally block, which performs unlock, logout and log closing exactly once.
        Try

            ' The lock is taken before any reads used for conflict checks, so the checks and the
            ' writes see the same device state.
            If Not EnterDeviceLock() Then
                LastError = ESDKLIBERROR.DEVICE_LOCK
                Return False
            End If

            '監査ログの状態を取得する
            Dim oAuditLogStatus As EAuditLogStatus
            ' A failed status read is reported with the same error code as a failed
            ' support-function read.
            If Not GetAuditLogStatus(oAuditLogStatus) Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            '監査ログがFullの場合は、書き込み不可とする
            If oAuditLogStatus = EAuditLogStatus.Full Then
                Dim myMsgBox As CMessageBox = New CMessageBox
                progressSuspend()
                CMessageBox.ShowError(Me.m_Parent, "ERROR_LOG_FULL")
                progressResume()

                ' A full audit log stops the write before anything on the device has changed and
                ' before any backup exists.
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False

            End If

            'Nearfullである場合は警告表示を行う'
            If (oAuditLogStatus = EAuditLogStatus.NearFull) Then
                Dim oAuditLogMsgBox As CMessageBox = New CMessageBox
                '排他制御を解除し、OKならば続行
                progressSuspend()
                ' The dialog runs with progress paused and the parent form disabled. Answering No
                ' ends the run with USER_CANCEL; answering Yes re-enables the form and continues.
                If (CMessageBox.ShowYesNoWarning(Me.m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No) Then
                    '排他制御を再開し、Cancel処理へ
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If
                progressResume()
            End If

            '進捗更新のイベントハンドラをコール
            RaiseEvent NextProgress(40)

            'AdminDataCommon,AdministartorInfo,接続プロトコル情報、SNMP認証情報、DeviceSerachID、時刻設定情報の取得
            If Not GetAdminDataCommon() Then Return False

            '現在の認証情報を取得
            If Not GetAuthData() Then Return False

            ' Compares the authentication data just read into DeviceDataB02 against the snapshot
            ' taken in Execute. Any difference means someone changed it meanwhile, and the write
            ' is refused rather than overwriting their change.
            If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                '他で変更されている場合、エラーを返す。 
                LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If

            ' The edited data must have been prepared under the same security setting the device
            ' has now. For example, an edit made while the setting was one value is rejected if
            ' the device now reports another.
            If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                '他で変更されている場合、エラーを返す。 
                LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                Return False
            End If

            ' Same rule for the market area: the edited DeviceData and the device's current data
            ' must agree before writing.
            If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                '他で変更されている場合、エラーを返す。 
                LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                Return False
            End If


            'バックアップを保存する
            '進捗更新のイベントハンドラをコール
            RaiseEvent NextProgress(50)
            ' The host address is made file-name friendly by replacing every colon. For example
            ' "fe80::1" becomes "fe80__1" before the backup file name is built for the system
            ' backup type.
            BackupFileName = m_DataFolder & System.IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.BK_APP_VALUE_SYSTEM)
            ' The backup is built from the target device as it stands after the fresh reads, so it
            ' reflects the device before any write in this run.
            Dim backupContainer As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), Me.m_targetDevice, CBackupConst.EFunctionType.BK_APP_VALUE_SYSTEM)
            ' From here on BackupFileName is set, so a later failure registers this file for
            ' restore in the Finally block.
            Dim bResult As Boolean = CBackupDataFactory.SaveWithCryptoTo(backupContainer, BackupFileName, m_CryptoKey)
            If Not bResult Then
                LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                Return False
            End If

            '設定を読み替える
            Me.m_targetDevice.DeviceData = Me.m_AfterDeviceData.Copy

            '進捗更新のイベントハンドラをコール
            RaiseEvent NextProgress(60)

            Dim result As Boolean = True

            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                result = False
            End If

            ' All Private and Group boxes are made Public on the current box list before
            ' authentication changes. This way no box is left owned by a user or track that is
            ' about to be deleted.
            If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                Return False
            End If

            'セキュリティ強度変更の場合の強制変更
            Call CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, _
                                                            m_targetDevice.DeviceData.Authentication.AuthSetting)

            ' The authentication setting is written only after boxes are public and after the
            ' security-high adjustment, so the new mode is written in its adjusted form.
            result = WriteAuthentication()

            If Not result Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            'トラック管理がONの場合、削除する
            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' Tracks are cleared whenever the new setting uses track management, so
                ' re-registering starts from an empty list on the device.
                result = DeleteTrackAll()
                If Not result Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
            End If

            'ログインユーザー認証がONの場合、削除する
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' Users are cleared whenever the new setting uses user authentication; they are
                ' registered again below.
                result = DeleteUserAll()
                If Not result Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
            End If

            'トラック管理がONの場合の処理
            Dim trackIDLinkTable As Hashtable = New Hashtable()
            ' Tracks are renumbered and re-registered only when track management is on both before
            ' and after. Otherwise the link table stays empty, and the user step below then leaves
            ' users' track IDs unchanged.
            If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) _
                AndAlso isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                'トラックIDの採番
                renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, trackIDLinkTable)
                'トラック情報の変換
                convertTrackData(m_targetDevice)
                ' Registration uses the renumbered and, if needed, converted track collection. The
                ' counters are set afterwards against the same IDs.
                result = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                If Not result Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                '進捗更新のイベントハンドラをコール
                RaiseEvent NextProgress(70)

                ' Counters are written only after the tracks exist on the device under their new
                ' IDs.
                result = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                If Not result Then
                    LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                    Return False
                End If
            End If

            'ログインユーザー認証がONの場合の処理
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) _
                AndAlso isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                'トラック管理がONの場合
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Users keep their track link by mapping each old track ID through the table
                    ' filled by renumberTrackID.
                    updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, trackIDLinkTable)
                Else
                    ' Without track management in the new setting, every user's track link is
                    ' cleared.
                    clearLinkTrack(m_targetDevice.DeviceData.Authentication.UserCollection, trackIDLinkTable)
                End If
                'Noの採番
                renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)

                '進捗更新のイベントハンドラをコール
                RaiseEvent NextProgress(80)
                '認証ユーザー情報の書き込み 
                result = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection)
                If Not result Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If
                '認証ユーザーカウンタの設定
                result = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                If Not result Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If
                ' Extra authentication data for each user is written only when the device's
                ' current auth method is the text "BiometricAuth" or "CardAuth". Any other value
                ' skips this write.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") _
                    OrElse m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    '生体認証があればユーザー認証情報 バイオメトリックスの書き込みを行う。
                    result = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not result Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If

                ' The server-aware overload is chosen when the device currently authenticates
                ' through a server. It resolves each box's server name to the index the device
                ' expects.
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    result = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, _
                                                                             m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
                    If Not result Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                Else
                    ' Without server authentication every private box is reassigned with server
                    ' index 1.
                    result = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not result Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If
                ' Runs after users and boxes are in place and uses the same SET_AUTHSETTING error
                ' code as the authentication write.
                result = WritePublicUser()
                If Not result Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

            End If

            'トラック管理がONの場合の処理
            If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then

                ' Group boxes go back to their tracks whenever the new simple track mode is
                ' anything other than None.
                result = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                If Not result Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If

            '進捗更新のイベントハンドラをコール
            RaiseEvent NextProgress(90)

            '退避したバックアップファイルの削除
            System.IO.File.Delete(BackupFileName)

            '再度情報を収集
            '認証情報取得
            result = GetAuthData()
            ' Authentication is always read back. Address and admin data are read only when those
            ' functions are loaded, and a failed read ends the run as a failure.
            If Not result Then Return False


            '宛先情報取得
            If m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESS) Then
                result = GetAddressData()
                If Not result Then Return False
            End If


            'デバイス情報群を取得
            If m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADMIN) Then
                result = GetAdminData()
                If Not result Then Return False
            End If

            '進捗更新のイベントハンドラをコール
            RaiseEvent NextProgress(98)

            ' Reads boxes using the user-box limit from the current configuration. The text value
            ' is converted to Int32 and throws into the Catch if it is not a valid number.
            result = GetBoxData(System.Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox))
            If Not result Then Return False

            ' The refreshed authentication data is copied rather than shared, so later changes to
            ' the target do not leak into the result.
            m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()

            If m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESS) Then
                '宛先情報の更新
                '認証情報のボックス情報群に合わせて更新
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                ' Box names in abbreviations and program keys are updated to match the re-read box
                ' list. For example, an entry that points to a box renamed during the switch then
                ' shows the new name.
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                '全体を更新
                m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
            End If

            Return True
        Catch ex As Exception
            ' An exception keeps any code already set by a failed step; only an unexplained
            ' exception is reported as SET_AUTHSETTING.
            If LastError = ESDKLIBERROR.NO_ERROR Then LastError = ESDKLIBERROR.SET_AUTHSETTING
            Return False

        Finally
            ' The inner Try swallows cleanup exceptions, so a failure during unlock, logout or
            ' logging cannot replace the value returned above.
            Try
                If LastError <> ESDKLIBERROR.NO_ERROR Then

                    '2011/11/05 追加 ここから
                    'スーパーリストア情報設定
                    If Not BackupFileName.Equals("") Then
                        '有効フラグをセット
                        m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                        'ファイル名を設定
                        Dim fi As New System.IO.FileInfo(BackupFileName)
                        ' Only the file name, without the folder, is stored for restore. For
                        ' example "D:\data\x.bak" is stored as "x.bak".
                        m_DeviceManagementInfo.SuperRestoreInfo.FileName = fi.Name
                    End If
                    '2011/11/05 追加 ここまで

                    Select Case LastError
                        ' Conflict errors come from local comparisons rather than a device
                        ' response, so they are only logged. Every other error fetches the last
                        ' Open API error from the device.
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

                ' Runs on every path through the Try, including the one where EnterDeviceLock
                ' returned False. It is followed by a status read and logout with the configured
                ' waits.
                ExitDeviceLock()
                If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                GetDeviceStatus()
                Logout()

                'ログインWait
                If AFTER_LOGIN_WAIT <> 0 Then System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                ' The footer reflects LastError alone, so a step that returns False without
                ' setting a code is logged as a success.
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
    ''' Rewrites track fields when the simple track mode switches between Password and Account; any
    ''' other pair of modes leaves the tracks unchanged.
    ''' </summary>
    Private Sub convertTrackData(ByVal device As DataObjectV322.CDevice)
        Dim needToConvert As Boolean = False

        Dim beforeSimpleTrackMode As CAuthSetting.ETrackModeSimple _
            = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
        Dim afterSimpleTrackMode As CAuthSetting.ETrackModeSimple _
            = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode

        ' Only the two cross-switches set the flag. Same-to-same switches and switches involving
        ' other modes return at the check below.
        If beforeSimpleTrackMode = CAuthSetting.ETrackModeSimple.Password _
            AndAlso afterSimpleTrackMode = CAuthSetting.ETrackModeSimple.Account Then
            needToConvert = True
        ElseIf beforeSimpleTrackMode = CAuthSetting.ETrackModeSimple.Account _
            AndAlso afterSimpleTrackMode = CAuthSetting.ETrackModeSimple.Password Then
            needToConvert = True
        End If

        If needToConvert = False Then
            Return
        End If

        ' Works on the edited track collection in place, so the converted values are what
        ' RegistTrackSetting sends.
        Dim trackInfoColl As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
        For i As Integer = 0 To trackInfoColl.Count - 1
            If afterSimpleTrackMode = CAuthSetting.ETrackModeSimple.Account Then
                ' Moving to Account: the old password becomes the name and the info is cleared.
                ' For example password "1234" becomes name "1234" with empty info.
                trackInfoColl.Item(i).TrackSetting.TrackName = trackInfoColl.Item(i).TrackSetting.TrackPassword
                trackInfoColl.Item(i).TrackSetting.TrackInfo = ""
            Else
                ' Moving to Password: the name becomes both password and info. For example name
                ' "Sales" gives password "Sales" and info "Sales".
                trackInfoColl.Item(i).TrackSetting.TrackPassword = trackInfoColl.Item(i).TrackSetting.TrackName
                trackInfoColl.Item(i).TrackSetting.TrackInfo = trackInfoColl.Item(i).TrackSetting.TrackName
            End If
        Next

    End Sub


    ''' <summary>
    ''' ボックスの種類をPrivateに切り換える
    ''' </summary>
    ''' <param name="oUserBoxList">ボックス情報群</param>
    ''' <param name="oUserInfoCollection">変更後の認証情報</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overloads Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, _
                                                        ByVal oUserInfoCollection As CUserInfoCollection) As Boolean
        ' The sending loop below is repeated, with different owner fields, in each of the
        ' box-owner functions in this class.
        Dim SDKNumber As Integer = 0     '複数SDK時に関係
        Dim TimeoutSec As Integer = 1000
        Dim bRtn As Boolean = True


        Try
            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim oBoxInfo As CBoxInfo = oUserBoxList.Item(i)

                ' Only boxes whose attribute text is exactly "Private" are reassigned; Group and
                ' Public boxes are skipped.
                If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then

                    Dim sSend As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>1</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"
                    Dim sRcv As String

                    ' The user name is XML-escaped before being inserted, so "a&b" is sent as
                    ' "a&amp;b".
                    Dim cmdStr As String = String.Format(sSend, m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), oBoxInfo.BoxID)

                    myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_In", cmdStr)

                    ' Each box is a separate device request, sent one box at a time in list order.
                    sRcv = m_Req.Request("AppReqChangeUserBoxOwner", SDKNumber, TimeoutSec, cmdStr)

                    myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Out", sRcv)

                    'Responseが変化した時に、ログを取る。
                    m_Response = sRcv
                    ' The first non-acknowledged response stores the fault for LastSdkErrorInfo
                    ' and LastOpenAPIErrorDetail and stops the loop. Boxes already reassigned stay
                    ' reassigned.
                    If Not CMessageUtility.IsAck(sRcv, m_MessageNamespace) Then
                        m_Fault = CMessageUtility.GetFault(sRcv, m_MessageNamespace)
                        bRtn = False
                        log("ChangeBoxTypeToPrivate", False, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                        Exit For
                    End If

                    log("ChangeBoxTypeToPrivate", True, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                End If
            Next
        Catch ex As Exception
            ' An exception ends the loop the same way as a refusal, but leaves m_Fault as it was.
            bRtn = False
            log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
        End Try

        Return bRtn
    End Function

    ''' <summary>
    ''' ボックスの種類をPrivateに切り換える
    ''' </summary>
    ''' <param name="oUserBoxList">ボックス情報群</param>
    ''' <param name="oUserInfoCollection">変更後の認証情報</param>
    ''' <param name="oAuthenticationServerInfoList">認証サーバー情報群</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overloads Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, _
                                                        ByVal oUserInfoCollection As CUserInfoCollection, _
                                                        ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean

        Dim SDKNumber As Integer = 0     '複数SDK時に関係
        Dim TimeoutSec As Integer = 1000
        Dim bRtn As Boolean = True

        Dim ServerIndex As Short

        ' Maps server names to the device's server index. Only registered servers are added, and
        ' with a duplicate name the later entry wins.
        Dim serverNameLink As Hashtable = New Hashtable()

        Try
            For Each oServerInfo As CAuthenticationServerInfo In oAuthenticationServerInfoList
                If oServerInfo.IsEntry Then
                    ' The index is converted to Int16. A value outside that range throws and the
                    ' whole call returns False through the Catch.
                    serverNameLink.Item(oServerInfo.ServerName) = Convert.ToInt16(oServerInfo.Index)
                End If
            Next

            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim oBoxInfo As CBoxInfo = oUserBoxList.Item(i)
                ' Boxes whose server name is not among the registered servers are skipped, even if
                ' they are Private.
                If serverNameLink.Contains(oBoxInfo.ServerName) Then
                    ServerIndex = Convert.ToInt16(serverNameLink.Item(oBoxInfo.ServerName))
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        Dim sSend As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName><ServerIndex>{3}</ServerIndex><TrackID>1</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"
                        Dim sRcv As String

                        ' The box's server index is sent as text. For example a box on a server
                        ' with index 2 is sent with ServerIndex 2.
                        Dim cmdStr As String = String.Format(sSend, m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), ServerIndex.ToString(), oBoxInfo.BoxID)

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Server_In", cmdStr)

                        sRcv = m_Req.Request("AppReqChangeUserBoxOwner", SDKNumber, TimeoutSec, cmdStr)

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Server_Out", sRcv)

                        'Responseが変化した時に、ログを取る。
                        m_Response = sRcv
                        ' As in the other overload, the first refusal stops the loop and keeps the
                        ' device's fault.
                        If Not CMessageUtility.IsAck(sRcv, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(sRcv, m_MessageNamespace)
                            bRtn = False
                            log("ChangeBoxTypeToPrivate", False, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                            Exit For
                        End If

                        log("ChangeBoxTypeToPrivate", True, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)

                    End If
                End If
            Next
        Catch ex As Exception
            bRtn = False
            log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
        End Try

        Return bRtn
    End Function

    ''' <summary>
    ''' ボックスの種類をGroupに切り換える
    ''' </summary>
    ''' <param name="oUserBoxList">ボックス情報群</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
        Dim SDKNumber As Integer = 0     '複数SDK時に関係
        Dim TimeoutSec As Integer = 1000

        Dim bRtn As Boolean = True
        Try
            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim oBoxInfo As CBoxInfo = oUserBoxList.Item(i)
                ' Only Group boxes are handed back to tracks, using the renumbered track IDs
                ' already on the device.
                If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                    Dim sSend As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"
                    Dim sRcv As String

                    ' The box's TrackID fills both the owner name and the TrackID field of the
                    ' request.
                    Dim cmdStr As String = String.Format(sSend, m_AuthKey, m_LockKey, oBoxInfo.TrackID, oBoxInfo.TrackID, oBoxInfo.BoxID)

                    myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_In", cmdStr)
                    sRcv = m_Req.Request("AppReqChangeUserBoxOwner", SDKNumber, TimeoutSec, cmdStr)
                    myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_Out", sRcv)

                    'Responseが変化した時に、ログを取る。
                    m_Response = sRcv
                    If Not CMessageUtility.IsAck(sRcv, m_MessageNamespace) Then
                        m_Fault = CMessageUtility.GetFault(sRcv, m_MessageNamespace)
                        bRtn = False
                        ' Logged under the Private_Group entry name. Success and failure are told
                        ' apart by the boolean argument.
                        log("ChangeBoxTypeToPrivate_Group", False, oBoxInfo.BoxID, oBoxInfo.TrackID)
                        Exit For
                    End If

                    log("ChangeBoxTypeToPrivate_Group", True, oBoxInfo.BoxID, oBoxInfo.TrackID)
                End If
            Next
        Catch ex As Exception
            bRtn = False
            log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
        End Try

        Return bRtn
    End Function

    ''' <summary>
    ''' ボックスの種類をPublicに切り換える
    ''' </summary>
    ''' <param name="oUserBoxList">ボックス情報群</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
        Dim SDKNumber As Integer = 0     '複数SDK時に関係
        Dim TimeoutSec As Integer = 1000

        Dim bRtn As Boolean = True

        Try
            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim oBoxInfo As CBoxInfo = oUserBoxList.Item(i)
                ' Both Group and Private boxes become Public; the loop ignores other attributes.
                If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                    Dim trackID As String
                    ' The request needs a TrackID. Private boxes send "1", while Group boxes send
                    ' their own track ID.
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        'Privateの場合は、適当に1を設定
                        trackID = "1"
                    Else
                        trackID = oBoxInfo.TrackID
                    End If
                    Dim sSend As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"
                    Dim sRcv As String

                    Dim cmdStr As String = String.Format(sSend, m_AuthKey, m_LockKey, trackID, oBoxInfo.BoxID)

                    myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_In", cmdStr)
                    sRcv = m_Req.Request("AppReqChangeUserBoxOwner", SDKNumber, TimeoutSec, cmdStr)
                    myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_Out", sRcv)

                    'Responseが変化した時に、ログを取る。
                    m_Response = sRcv
                    ' A refusal stops the loop. Boxes converted before it stay Public, and
                    ' WriteDeviceInfo then ends with CHANGE_BOX_OWNER.
                    If Not CMessageUtility.IsAck(sRcv, m_MessageNamespace) Then
                        m_Fault = CMessageUtility.GetFault(sRcv, m_MessageNamespace)
                        bRtn = False
                        log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
                        Exit For
                    End If

                    log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
                End If
            Next
        Catch ex As Exception
            bRtn = False
            log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try

        Return bRtn
    End Function

    ''' <summary>
    ''' Gives tracks consecutive IDs starting at 1 in collection order and records old-to-new pairs
    ''' for relinking users.
    ''' </summary>
    Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, _
                                ByVal oTrackIDLinkTable As Hashtable)

        Dim oldTrackID As String
        Dim newTrackID As String

        For i As Integer = 0 To oTrackInfoCollection.Count - 1
            oldTrackID = oTrackInfoCollection.Item(i).TrackSetting.TrackID
            newTrackID = (i + 1).ToString
            oTrackInfoCollection.Item(i).TrackSetting.TrackID = newTrackID
            oTrackInfoCollection.Item(i).TrackCounter.TrackID = newTrackID
            oTrackInfoCollection.Item(i).EditFlag = CEnumDefine.EEditFlag.Modified
            ' For example IDs "5" and "9" become "1" and "2", with table entries 5→1 and 9→2. If
            ' two tracks share an old ID, the later mapping wins.
            oTrackIDLinkTable.Item(oldTrackID) = newTrackID
        Next
    End Sub

    ''' <summary>
    ''' Rewrites users' track IDs through the table built by renumberTrackID.
    ''' </summary>
    Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, _
                                  ByVal oLinkHash As Hashtable)

        Dim trackID As String

        For i As Integer = 0 To oUserInfoCollection.Count - 1
            trackID = oUserInfoCollection.Item(i).AuthUserSetting.TrackID
            ' Users with no track ID, an empty one, or one not in the table keep their current
            ' value.
            If Not trackID Is Nothing AndAlso Not trackID.Equals("") AndAlso _
                oLinkHash.ContainsKey(trackID) Then

                oUserInfoCollection.Item(i).AuthUserSetting.TrackID = _
                    Convert.ToString(oLinkHash.Item(trackID))

            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes every user's track link, both ID and name, when the new setting has no track
    ''' management.
    ''' </summary>
    Private Sub clearLinkTrack(ByVal oUserInfoCollection As CUserInfoCollection, _
                               ByVal oLinkHash As Hashtable)

        For i As Integer = 0 To oUserInfoCollection.Count - 1
            oUserInfoCollection.Item(i).AuthUserSetting.TrackID = ""
            oUserInfoCollection.Item(i).AuthUserSetting.TrackName = ""
        Next
    End Sub

    ''' <summary>
    ''' Gives users consecutive numbers starting at 1 in both the setting and the counter. Each user
    ''' is marked Modified so that registration sends all of them.
    ''' </summary>
    Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)
        Dim authNo As String

        For i As Integer = 0 To oUserInfoCollection.Count - 1
            authNo = (i + 1).ToString
            oUserInfoCollection.Item(i).AuthUserSetting.AuthNo = authNo
            oUserInfoCollection.Item(i).AuthCounter.AuthNo = authNo
            oUserInfoCollection.Item(i).EditFlag = CEnumDefine.EEditFlag.Modified
        Next
    End Sub

    ''' <summary>
    ''' 結果デバイスを返却します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Device() As DataObjectV322.CDevice Implements IComExecutable.Device

        Get
            ' Nothing until Execute has run with a target device. After a failed write it holds
            ' the pre-write copy.
            Return Me.m_ResultDevice
        End Get
        Set(ByVal value As DataObjectV322.CDevice)
            m_ResultDevice = value
        End Set
    End Property

    ''' <summary>
    ''' シーケンス実行結果を返します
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
    ''' 親フォームを設定・取得します
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Parent() As Form Implements IComExecutable.Parent

        Get
            Return Me.m_Parent
        End Get
        Set(ByVal value As Form)
            m_Parent = value
        End Set
    End Property

#End Region
    Public Event PauseProgress(ByVal bStart As Boolean) Implements IComExecutable.PauseProgress

    Public Event TakEnd() Implements IComExecutable.TakEnd
    Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements ComSequence.IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            m_DeviceManagementInfo = value
        End Set
    End Property

    Public Property LastSdkErrorInfo() As Integer Implements ComSequence.IComExecutable.LastSdkErrorInfo
        Get
            ' Needs a stored fault whose faultcode text is numeric; CInt fails otherwise.
            Return CInt(m_Fault.faultcode)
        End Get
        Set(ByVal value As Integer)
            m_Fault.faultcode = CStr(value)
        End Set
    End Property

    Public Property LastErrorInfo() As ComSequence.CSdkSequence.ESDKLIBERROR Implements ComSequence.IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal value As ComSequence.CSdkSequence.ESDKLIBERROR)
            m_LastError = value
        End Set
    End Property

    Public Property LastOpenAPIErrorDetail() As String Implements ComSequence.IComExecutable.LastOpenAPIErrorDetail
        Get
            ' Returns an empty string when no device fault has been recorded.
            If m_Fault Is Nothing Then Return ""
            Return m_Fault.faultstring
        End Get
        Set(ByVal Value As String)
            m_Fault.faultstring = Value
        End Set
    End Property

    Public Event NextProgress(ByVal Percentage As Double) Implements IComExecutable.NextProgress


    ''' <summary>
    ''' 該当機能をデバイスから読込むか調べます
    ''' </summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <returns>該当機能が存在すれば True 。無ければ False </returns>
    ''' <remarks></remarks>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

        'デバイス情報群機能
        If Me.isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADMIN) Then Return True

        '認証情報機能
        If Me.isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.USERAUTH) Then Return True

        '宛先情報機能
        If Me.isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.ADDRESS) Then Return True

        ' True when any of the admin, user authentication or address functions is set to load from
        ' the device.
        Return False

    End Function
    ''' <summary>
    ''' 該当機能をデバイスから読込むか調べます
    ''' </summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <param name="_Function"></param>
    ''' <returns>該当機能が存在すれば True 。無ければ False </returns>
    ''' <remarks></remarks>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean

        '読込機能の有無を取得し、
        If _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function).DoLoad Then
            'なおかつ読込機能がFromDeviceであればor処理
            If _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function).LoadOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.FROM_DEVICE Then
                ' A function counts only when loading is enabled and its load option is
                ' FROM_DEVICE.
                Return True
            End If
        End If

        Return False

    End Function

    Private Sub progressSuspend()
        ' Progress is paused before the form is disabled, so no progress update arrives while a
        ' dialog is shown.
        RaiseEvent PauseProgress(False)
        ' Invoke runs ParentEnable on the form's UI thread, so this works when the sequence runs
        ' on another thread. It requires m_Parent to be set.
        Me.m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), False)
    End Sub
    Private Sub progressResume()
        ' Resumes in reverse order: the form is re-enabled first, then progress restarts.
        Me.m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), True)
        RaiseEvent PauseProgress(True)
    End Sub

    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Returns an empty string when no logger exists yet.
            If myLogger Is Nothing Then
                Return ""
            End If
            Return myLogger.FileName
        End Get
    End Property

    ''' <summary>
    ''' Signature used to pass ParentEnable through Control.Invoke.
    ''' </summary>
    Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

    Private Sub ParentEnable(ByVal IsEnable As Boolean)
        Me.m_Parent.Enabled = IsEnable

    End Sub

End Class

End Namespace
