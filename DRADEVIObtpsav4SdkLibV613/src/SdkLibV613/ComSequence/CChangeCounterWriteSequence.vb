' Performs a counter-change write to one device and reports its progress and outcome. Execute
' snapshots the target device's pre-write and planned data and calls WriteDeviceInfo. On success
' it builds the result device from the pre-write data, overlaid with sections re-read from the
' device. WriteDeviceInfo connects and logs in, locks the device, checks audit-log space and
' re-reads admin, auth and box data. It then rejects conflicting data, saves an encrypted backup,
' frees the boxes, rewrites tracks and users with fresh sequential numbers, and restores the box
' owners. Once past login, its Finally block unlocks, logs out and closes the log, and on error
' marks SuperRestoreInfo with the backup file name.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.BackupV613
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
Imports DRADEVIO.bt.psa.v2.SdkLibV613.CardPluginLibrary
Imports DRADEVIO.bt.psa.v2.SdkLibV613.CardPluginLibrary.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Namespace SdkLibV613.ComSequence

    ''' <summary>
    '''  PropfileRAW to Devieへのカウンタ書込みクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CChangeCounterWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        '''-------------------------------------------------------------------------------
        ''' <summary>
        '''  進捗イベント用デリゲート
        ''' </summary>
        '''-------------------------------------------------------------------------------
        Public Delegate Sub OnProgressEventHandler(ByVal percentage As Integer)

        '''-------------------------------------------------------------------------------
        ''' <summary>
        '''  進捗イベント
        ''' </summary>
        '''-------------------------------------------------------------------------------
        Public Event OnProgress As OnProgressEventHandler

        ''' <summary>
        ''' Value returned by the Device property. It starts as a copy of the target. After a
        ''' successful write, Execute rebuilds it from the pre-write data plus sections re-read from
        ''' the device.
        ''' </summary>
        Private m_ResultDevice As DataObjectV613.CDevice '読込んだデバイス情報
        ''' <summary>
        ''' Key passed to SaveWithCryptoTo when the pre-write backup container is written to disk.
        ''' </summary>
        Private m_CryptoKey As String '暗号鍵
        ''' <summary>
        ''' Outcome that Execute stores from WriteDeviceInfo. It stays False when Execute returns
        ''' early because no target device was given.
        ''' </summary>
        Private m_ExecuteResult As Boolean '実行結果
        ''' <summary>
        ''' Owner form for the audit-log message boxes and for the Invoke calls in ProgressSuspend
        ''' and ProgressResume. Those calls use it without a check, so Parent must be set before a
        ''' Full or NearFull log status can be met.
        ''' </summary>
        Private m_Parent As Form

        '-------------------------------------------------------------------------------
        ' メソッド（Public）
        '-------------------------------------------------------------------------------

        Public Sub New(_TargetDevice As DataObjectV613.CDevice, _LogFolder As String, _DataFolder As String, _CryptoKey As String)
            ' The base class receives the log and data folders; m_DataFolder later becomes the
            ' directory of the backup file.
            MyBase.New(_LogFolder, _DataFolder)

            m_CryptoKey = _CryptoKey
            ' m_targetDevice is the inherited state that every read, compare and write step in
            ' WriteDeviceInfo works on; Execute treats Nothing as an immediate failure.
            m_targetDevice = _TargetDevice
        End Sub

        ''' <summary>
        ''' 実行処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Pumps pending window messages once before the sequence starts its blocking device
            ' calls.
            System.Windows.Forms.Application.DoEvents()

            ' Execute reports 10 and 100 itself; WriteDeviceInfo raises the steps from 20 to 100
            ' in between.
            RaiseEvent NextProgress(10)

            ' With no target, the sequence ends at once with ExecuteResult False, but TakEnd is
            ' still raised so listeners always see an end signal.
            If Me.m_targetDevice Is Nothing Then
                Me.m_ExecuteResult = False
                RaiseEvent TakEnd()
                Return
            End If

            ' If the write fails, Device returns this copy, plus any sections WriteDeviceInfo
            ' assigned into it before failing.
            Me.m_ResultDevice = Me.m_targetDevice.Copy

            ' Cleared before the run; WriteDeviceInfo sets a specific code at each failing step,
            ' and its Finally block branches on that code.
            m_LastError = ESDKLIBERROR.NO_ERROR
            '書込み対象の書込み前データ
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            '書込み対象の書込み後データ
            '書込み対象に既にセットで格納されているため、書き込み対象そのものを返す
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

            ' The snapshots above must be taken before this call. The conflict check inside
            ' compares freshly read authentication data against m_BeforeDeviceData, and
            ' m_AfterDeviceData is restored into DeviceData before writing.
            m_ExecuteResult = WriteDeviceInfo()
            ' Progress reaches 100 whether the write succeeded or not.
            RaiseEvent NextProgress(100)

            ' On success, B01 keeps the pre-write data as the change-start state. DeviceData then
            ' starts from the same pre-write data, and the sections the device owns are
            ' overwritten from the target's device-read DeviceDataB02.
            If m_ExecuteResult Then
                '書込み前データに、書込み対象と差分のある項目を、書込み対象のデータで上書き

                '変更開始時データを書込み前データへ
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
                '書込み前データを書込み後データへ
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
                'カウンタ変更では、変更対象だった項目以外は管理装置上のデータで上書きされる

                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                ' Address is taken from DeviceDataB02, which WriteDeviceInfo re-reads only when
                ' the Address load function is enabled; otherwise it is whatever the target
                ' already held.
                m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
                'ADMIN
                m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                ' Last, DeviceDataB02 is set to a copy of the assembled DeviceData, so both slots
                ' describe the device state after the write.
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy()
                'Bデータは、実機データと一致するため書込み前データをセット
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy
            End If


            ' Raised on both the success and failure paths so the caller can read ExecuteResult
            ' and the error properties.
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' カウンタの入れ替えを行う
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo() As Boolean

            ' errInfo holds the backup file path once it is built. It stays empty until then, and
            ' the Finally block uses emptiness to decide whether to fill SuperRestoreInfo.
            Dim errInfo As String = ""

            ' Each failing step below sets its own LastError code before returning False. The
            ' Finally block picks its log footer and restore marking from this value.
            LastError = ESDKLIBERROR.NO_ERROR
            ' Progress steps of 10 are raised as the sequence passes connect, auth reads, backup,
            ' track writes and user writes.
            RaiseEvent NextProgress(20)
            'ログヘッダ出力
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeCounter"))

            'デバイス接続
            If Not Connect(m_DeviceManagementInfo) Then
                ' This and the login failure return before the Try, so they skip the Finally
                ' cleanup of unlock, logout, footer and closing myLogger.
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If
            RaiseEvent NextProgress(30)
            'ログイン
            If Not Login() Then
                LastError = ESDKLIBERROR.LOGIN
                Return False
            End If
            ' AFTER_LOGIN_WAIT is a pause in milliseconds. It is repeated after unlocking and
            ' after logout in the Finally block, and zero skips all three pauses.
            If Me.AFTER_LOGIN_WAIT <> 0 Then
                System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
            End If

            ' From here on, every exit passes through the Finally block, including exceptions,
            ' which the empty Catch absorbs.
            Try
                '機能情報取得
                If Not GetDeviceInfo_SupportFunction() Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                '認証-機能制限改変データ書込み

                'デバイスロック
                'ロック中である場合、管理装置から強制解除を行う
                If Not EnterDeviceLock() Then
                    ' The owner-change requests below send m_LockKey. The Finally block calls
                    ' ExitDeviceLock on every exit from the Try, even when this lock failed.
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                'ログ逼迫チェック
                Dim _status As EAuditLogStatus
                ' A failure to read the audit-log status is reported with the same
                ' GET_SUPPORTFUNCTION code as the support-function read.
                If Not GetAuditLogStatus(_status) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' Full always aborts after an error dialog. NearFull asks the user and aborts only
                ' on No. Any other status continues without a prompt; both aborts are recorded as
                ' USER_CANCEL.
                If _status = EAuditLogStatus.Full Then
                    '見込未で書込み不可

                    Dim oMessageBox As New Gui.Utility.CMessageBox

                    ' The dialog is bracketed by ProgressSuspend and ProgressResume so the
                    ' progress display pauses and the parent form is disabled while it shows.
                    ' Every normal path out of the dialog re-enables the form.
                    ProgressSuspend()

                    oMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")

                    ProgressResume()

                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False

                ElseIf _status = EAuditLogStatus.NearFull Then
                    '見込みであれば書込み要否を聞く
                    Dim oMessageBox As New Gui.Utility.CMessageBox
                    Dim dr As DialogResult

                    ProgressSuspend()

                    ' Only a No answer cancels; any other DialogResult continues to the writes.
                    dr = oMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL")

                    If dr = DialogResult.No Then
                        ProgressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If

                    ProgressResume()

                End If

                RaiseEvent NextProgress(40)
                '書込み前に、管理装置からデータその他を取得し更新をかける
                'AdminDataCommon取得
                If Not GetAdminDataCommon() Then
                    ' This refresh and the GetAuthData refresh return False without setting a code
                    ' here, leaving LastError as those calls left it.
                    Return False
                End If

                'Authデータ取得
                If Not GetAuthData() Then
                    Return False
                End If

                'Boxデータ取得
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    ' The box read is bounded by the user MaxNumberOfBox from DeviceDataB02 via
                    ' Convert.ToInt32. If that value cannot be converted, the exception goes to
                    ' the empty Catch and the function ends returning False.
                    LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If

                ' Three conflict checks must pass before anything is saved or written.
                ' Authentication just read from the device must equal the pre-write snapshot.
                ' Security mode and market area read from the device must equal those in the
                ' planned DeviceData. A mismatch is logged as ConflictData in the Finally block.
                If Not Me.m_targetDevice.DeviceDataB02.Authentication.Equals(Me.m_BeforeDeviceData.Authentication) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                If Not Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                    LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If

                If Not Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                ' The backup path below is built in errInfo from the data folder and HostAddress,
                ' with ':' replaced by '_'. For example, host "fe80::1" gives a name built from
                ' "fe80__1", which keeps ':' out of the file name.
                RaiseEvent NextProgress(50)

                'CountChange
                'バックアップデータを保存
                'SuperRestoreInfoを最新化→もしくは保存後、管理CSVファイル上書き（更新処理になる）
                '保存する（管理装置ごとのパス指定が入る）
                errInfo = Me.m_DataFolder & System.IO.Path.DirectorySeparatorChar &
                   CBackupConst.GetBackupFileName(Me.m_DeviceManagementInfo.HostAddress.Replace(":", "_"),
                                                   CBackupConst.EFunctionType.ChangeCounterRangeWizard)

                ' The container is built from the converted management info and the current
                ' target, so its contents reflect the device data just refreshed by the reads
                ' above.
                Dim ctnr As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(Me.m_DeviceManagementInfo), Me.m_targetDevice, CBackupConst.EFunctionType.ChangeCounterRangeWizard)
                ' The encrypted backup is written before any destructive step, such as the user
                ' and track deletes. Any failure after the path is set makes the Finally block
                ' point SuperRestoreInfo at this file.
                Dim DataSaveResult As Boolean = CBackupDataFactory.SaveWithCryptoTo(ctnr, errInfo, Me.m_CryptoKey)


                If DataSaveResult = False Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR

                    Return False
                End If

                'バックアップデータ保存完了後にデータを戻す（書込むDev情報をgetで得た実機状態へ）
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy

                ' DeviceData was just reset from m_AfterDeviceData, so the writes below use the
                ' planned data captured by Execute regardless of what the reads left in it.
                RaiseEvent NextProgress(60)
                'ServerAuth時はBoxをPublicへ切り替える
                Dim CheckDeviceData As Boolean = True
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    'サーバー認証である場合は、デバイスデータの確認を行わない
                    CheckDeviceData = False
                End If
                ' Every Private and Group box in the device-read list is moved to Public before
                ' users and tracks are deleted. ChangeBoxTypeToPrivate and ChangeBoxTypeToGroup
                ' later set owners again from the same DeviceDataB02 list.
                If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                '認証書込み
                Dim WriteResult As Boolean = True
                '機能制限データは認証共通基本データとトラック文字列のグループ
                'を書込む
                WriteResult = WriteAuthentication()
                ' The authentication base settings are written before the deletes, and the deletes
                ' are decided from the planned AuthSetting.
                If Not WriteResult Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                '認証種別がユーザー認証ONであれば、書込む前にユーザー情報を全削除
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Runs only when the planned AuthSetting has user authentication on; the False
                    ' argument is passed through to DeleteUserAll.
                    WriteResult = DeleteUserAll(False)
                    If Not WriteResult Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                'トラック管理がONであれば、書込む前にトラック情報を全削除
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Runs only when the planned AuthSetting has track management on, so existing
                    ' tracks are removed before the renumbered ones are registered.
                    WriteResult = DeleteTrackAll(False)
                    If Not WriteResult Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                'トラックIDの番号振り直し
                '次にユーザー情報の書込みを行う。

                'トラック情報のIDに合わせた、ユーザー情報のトラック番号のつけかえを行う
                Dim linkTable As New Hashtable
                ' Tracks are renumbered by position, and linkTable records old ID to new ID. For
                ' example, IDs "5", "9", "12" become "1", "2", "3" with links 5→1, 9→2, 12→3. This
                ' must run before updateLinkTrackID uses the table.
                renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, linkTable)

                ' Tracks are registered with the new sequential IDs; their counters are written
                ' separately in the next step.
                WriteResult = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                If Not WriteResult Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                RaiseEvent NextProgress(70)

                ' SetTrackCounter uses TrackCounter.TrackID, which renumberTrackID set to the same
                ' value as TrackSetting.TrackID.
                WriteResult = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                If Not WriteResult Then
                    LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                    Return False
                End If

                'ユーザー情報のIDに附番
                'ユーザーIDの再附番とユーザーIDリンクテーブルの生成を行う
                updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, linkTable)
                ' User track links are remapped first, then AuthNo is set to 1..n by position, so
                ' each user's settings and counters carry matching numbers before registration.
                renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)

                RaiseEvent NextProgress(90)
                ' RegistUserAuthSetting receives the planned AuthMode along with the renumbered
                ' users.
                WriteResult = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                If Not WriteResult Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                ' User counters are written after the settings they belong to have been
                ' registered.
                WriteResult = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                If Not WriteResult Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                ' Authentication data is written only for the device-read auth methods "CardAuth"
                ' and "BiometricAuth" (String.Equals is case-sensitive); any other method skips
                ' this step.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    WriteResult = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)
                    If Not WriteResult Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                    Dim userlist As DataObjectV613.Device.UserAuth.CUserInfoCollection
                    ' For biometric devices, a registration list built from the target is combined
                    ' with the users just read into DeviceDataB02, and only that combined list is
                    ' written.
                    userlist = CAuthDataUtility.CreateRegistUserList(m_targetDevice)
                    Dim resultUserInfoCollection As DataObjectV613.Device.UserAuth.CUserInfoCollection = Nothing
                    resultUserInfoCollection = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, userlist)
                    WriteResult = WriteUserAuthData(resultUserInfoCollection, False)
                    If Not WriteResult Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If

                'BOX登録者をPrivateへ切り替える。
                WriteResult = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList)
                ' The owners of boxes recorded as Private are restored using the rewritten user
                ' collection and the device-read authentication server list.
                If Not WriteResult Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If

                '簡易トラックの場合のみBOX登録者をUserTrackから、Trackへ変更する
                If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode = DataObjectV613.Device.UserAuth.CAuthSetting.ETrackModeSimple.None Then
                Else
                    ' Group boxes are handed back to tracks only in simple-track mode; with
                    ' SimpleTrackMode None, they stay Public after the earlier switch.
                    WriteResult = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    If Not WriteResult Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If

                'Box登録者の書込みが終わった後に、PublicUserを戻す。
                WriteResult = WritePublicUser()
                ' WritePublicUser runs only after all box owners are set again; its failure shares
                ' the SET_AUTHSETTING code with WriteAuthentication.
                If Not WriteResult Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                RaiseEvent NextProgress(100)

                'テンポラリバックアップ削除
                System.IO.File.Delete(errInfo)

                ' The temporary backup was just deleted because every write succeeded. Auth data
                ' is then re-read so the result reflects the device after the write.
                WriteResult = GetAuthData()
                If Not WriteResult Then
                    Return False
                End If
                '読込済認証データを書き込み結果にいれる
                m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                '最新のアドレス帳の取得
                If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) Then

                    ' Address data is re-read only when the Address load function is enabled. Box
                    ' names in the abbreviation and program-key entries are then refreshed from
                    ' the current box list.
                    WriteResult = GetAddressData()
                    If Not WriteResult Then
                        Return False
                    End If
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                    '読込済アドレス帳データを書き込み結果にいれる
                    m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
                End If

                ' AdminDataの取得
                If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.Common) Then
                    ' Admin data is re-read only when the Common load function is enabled; a
                    ' failure here still returns False after all writes have succeeded.
                    WriteResult = GetAdminData()
                    If Not WriteResult Then
                        Return False
                    End If
                End If

                ' The Finally block still runs after this return and writes the success footer
                ' because LastError is NO_ERROR.
                Return True

            Catch ex As Exception

            Finally
                '管理者認証OFF （finallyを使用して確実に処理が完了するまで動作するようにする）
                Try
                    ' On error with a backup path set, SuperRestoreInfo is enabled and given only
                    ' the file name; FileInfo.Name drops the folder, so "D:\data\x.bak" gives
                    ' "x.bak".
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        If errInfo.Equals("") Then
                        Else
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim ofileInfo As New System.IO.FileInfo(errInfo)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = ofileInfo.Name
                        End If
                        ' The four conflict codes share one ConflictData log entry; other error
                        ' codes add nothing here.
                        Select Case LastError
                            Case Is = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                log("ConflictData", False)
                            Case Is = ESDKLIBERROR.CONFLICT_MARKETAREA
                                log("ConflictData", False)
                            Case Is = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                log("ConflictData", False)
                            Case Is = ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                        End Select
                    End If

                    ' Unlocking, the status read and logout run on every exit from the Try, in
                    ' this order; any exception in them is absorbed by the inner Catch.
                    ExitDeviceLock()

                    If Me.AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    End If

                    'ログアウト前にステータス取得
                    GetDeviceStatus()

                    Logout()
                    If Me.AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    End If

                    ' The footer depends only on LastError, and the logger is closed here, so
                    ' myLogger is not written again by this run.
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    myLogger.Close()
                Catch ex As Exception

                End Try
            End Try

            ' Reached only when the Try raised an exception, since every other path returns inside
            ' the Try.
            Return False

        End Function

        ''' <summary>
        ''' Box登録者をPrivate設定に変更する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As DataObjectV613.Device.Box.CUserBoxList, ByVal oUserInfoCollection As DataObjectV613.Device.UserAuth.CUserInfoCollection, ByVal oAuthenticationServerInfoList As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean
            ' Both wait values are passed unchanged to m_Req.Request with each owner-change
            ' request, in the same way as in the Group and Public variants.
            Dim WaitTime As Integer = 0
            Dim OpeWaitTime As Integer = 1000
            Dim ReturnValue As Boolean = True
            ' Maps the server name of each entry whose IsEntry is true to its Int16 index; a later
            ' entry with the same name overwrites an earlier one.
            Dim ServerIndexLinkHash As New Hashtable

            Try
                'Make hashtable which has key of UserAuthInfo.ServerName & value of AuthenticationServerInfo.Index
                If (Not oAuthenticationServerInfoList Is Nothing) Then
                    For Each _ServerItem As DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If _ServerItem.IsEntry() Then
                            ServerIndexLinkHash(_ServerItem.ServerName) = Convert.ToInt16(_ServerItem.Index)
                        End If
                    Next
                End If

                ' Only boxes recorded as Private are handled. The owner is set to the box
                ' creator's user name, escaped with SecurityElement.Escape so that, for example,
                ' "A&B" is sent as "A&amp;B".
                For i = 0 To oUserBoxList.Count - 1
                    Dim _BoxInfo As DataObjectV613.Device.Box.CBoxInfo = oUserBoxList.Item(i)

                    If _BoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        '-認証由来のBoxだった場合にはサーバー種別を付与
                        Dim oAuthServerIndex As Int16

                        Dim xInstructionBody As String
                        Dim xResponseBody As String
                        ' A box whose ServerName is a known server gets a ServerIndex element,
                        ' such as "<ServerIndex>2</ServerIndex>"; otherwise the element is left
                        ' out.
                        If ServerIndexLinkHash.Contains(_BoxInfo.ServerName) Then
                            oAuthServerIndex = Convert.ToInt16(ServerIndexLinkHash.Item(_BoxInfo.ServerName))
                            xInstructionBody = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", Me.m_AuthKey, Me.m_LockKey, System.Security.SecurityElement.Escape(_BoxInfo.CreateInf.UserName), String.Format("<ServerIndex>{0}</ServerIndex>", oAuthServerIndex.ToString()), _BoxInfo.BoxID)
                        Else
                            xInstructionBody = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", Me.m_AuthKey, Me.m_LockKey, System.Security.SecurityElement.Escape(_BoxInfo.CreateInf.UserName), "", _BoxInfo.BoxID)
                        End If
                        Me.myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_In", xInstructionBody)
                        ' The raw response is kept in m_Response, and on failure the parsed fault
                        ' goes into m_Fault, which LastSdkErrorInfo and LastOpenAPIErrorDetail
                        ' expose.
                        xResponseBody = Me.m_Req.Request("AppReqChangeUserBoxOwner", WaitTime, OpeWaitTime, xInstructionBody)
                        Me.myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Out", xResponseBody)
                        Me.m_Response = xResponseBody
                        If Not DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(xResponseBody, Me.m_MessageNamespace) Then
                            Me.m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(xResponseBody, Me.m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPrivate", False, _BoxInfo.BoxID, _BoxInfo.CreateInf.UserName)
                            ' When CanContinueBoxChange is true, a rejected box is skipped and the
                            ' result stays True. Otherwise the loop stops with False, and boxes
                            ' already changed keep their new owner.
                            If Me.CanContinueBoxChange Then
                                Continue For
                            Else
                                ReturnValue = False
                                Exit For
                            End If
                        End If
                        Me.log("ChangeBoxTypeToPrivate", True, _BoxInfo.BoxID, _BoxInfo.CreateInf.UserName)
                    End If
                Next
            Catch ex As Exception
                ' Any exception fails the whole call; boxes processed before it keep their
                ' changes.
                ReturnValue = False
                Me.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Reassigns every Group box to a Track owner. The request fills UserName and TrackID with
        ''' the box's own TrackID, fixes ServerIndex at 1, and follows the same Ack, continue and
        ''' stop rules as ChangeBoxTypeToPrivate.
        ''' </summary>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As DataObjectV613.Device.Box.CUserBoxList) As Boolean
            Dim WaitTime As Integer = 0
            Dim OpeWaitTime As Integer = 1000
            Dim ReturnValue As Boolean = True

            Try
                For i = 0 To oUserBoxList.Count - 1
                    Dim _BoxInfo As DataObjectV613.Device.Box.CBoxInfo = oUserBoxList.Item(i)

                    If _BoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then

                        Dim xInstructionBody As String = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", Me.m_AuthKey, Me.m_LockKey, _BoxInfo.TrackID, _BoxInfo.TrackID, _BoxInfo.BoxID)
                        Dim xResponseBody As String
                        Me.myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_In", xInstructionBody)
                        xResponseBody = Me.m_Req.Request("AppReqChangeUserBoxOwner", WaitTime, OpeWaitTime, xInstructionBody)
                        Me.myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_Out", xResponseBody)
                        Me.m_Response = xResponseBody
                        If Not DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(xResponseBody, Me.m_MessageNamespace) Then
                            Me.m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(xResponseBody, Me.m_MessageNamespace)
                            ' Failures and successes are logged under the
                            ' "ChangeBoxTypeToPrivate_Group" key, with the TrackID in place of a
                            ' user name.
                            Me.log("ChangeBoxTypeToPrivate_Group", False, _BoxInfo.BoxID, _BoxInfo.TrackID)
                            If Me.CanContinueBoxChange Then
                                Continue For
                            Else
                                ReturnValue = False
                                Exit For
                            End If
                        End If
                        Me.log("ChangeBoxTypeToPrivate_Group", True, _BoxInfo.BoxID, _BoxInfo.TrackID)
                    End If
                Next
            Catch ex As Exception
                ReturnValue = False
                Me.log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Moves every Group and Private box to a Public owner named Public with ServerIndex 1. The
        ''' TrackID is "1" for Private boxes and the box's own TrackID for Group boxes. The same
        ''' CanContinueBoxChange rule decides whether a rejected box stops the loop.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As DataObjectV613.Device.Box.CUserBoxList) As Boolean
            Dim WaitTime As Integer = 0
            Dim OpeWaitTime As Integer = 1000
            Dim ReturnValue As Boolean = True

            Try
                For i = 0 To oUserBoxList.Count - 1
                    Dim _BoxInfo As DataObjectV613.Device.Box.CBoxInfo = oUserBoxList.Item(i)

                    If _BoxInfo.ComInf.BoxAttribute.Attribute = "Group" _
                        Or _BoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then

                        Dim _trackid As String
                        If _BoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            _trackid = "1"
                        Else
                            _trackid = _BoxInfo.TrackID
                        End If

                        Dim xInstructionBody As String = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", Me.m_AuthKey, Me.m_LockKey, _trackid, _BoxInfo.BoxID)
                        Dim xResponseBody As String
                        Me.myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_In", xInstructionBody)
                        xResponseBody = Me.m_Req.Request("AppReqChangeUserBoxOwner", WaitTime, OpeWaitTime, xInstructionBody)
                        Me.myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_Out", xResponseBody)
                        Me.m_Response = xResponseBody
                        If Not DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(xResponseBody, Me.m_MessageNamespace) Then
                            Me.m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(xResponseBody, Me.m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPublic", False, _BoxInfo.BoxID, "Public")
                            If Me.CanContinueBoxChange Then
                                Continue For
                            Else
                                ReturnValue = False
                                Exit For
                            End If
                        End If
                        Me.log("ChangeBoxTypeToPublic", True, _BoxInfo.BoxID, "Public")
                    End If
                Next
            Catch ex As Exception
                ReturnValue = False
                Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Track番号の付替え
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As DataObjectV613.Device.UserAuth.CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
            ' Gives each track the ID of its position plus one in both TrackSetting and
            ' TrackCounter and marks it Modified. The old ID goes into the link table; duplicate
            ' old IDs keep the last mapping. An empty collection leaves the table empty.
            Dim iCount As Integer
            For iCount = 0 To oTrackInfoCollection.Count - 1
                Dim key As String = oTrackInfoCollection.Item(iCount).TrackSetting.TrackID
                Dim changed As String = (iCount + 1).ToString
                oTrackInfoCollection.Item(iCount).TrackSetting.TrackID = changed
                oTrackInfoCollection.Item(iCount).TrackCounter.TrackID = changed
                oTrackInfoCollection.Item(iCount).EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                oTrackIDLinkTable(key) = changed
            Next
        End Sub

        ''' <summary>
        ''' ユーザー情報の持つトラック番号振り直し
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As DataObjectV613.Device.UserAuth.CUserInfoCollection, ByVal oLinkHash As Hashtable)
            ' Users whose TrackID is Nothing, empty or absent from the table keep it unchanged.
            ' For example, with the link 9→2, a user with "9" becomes "2".
            Dim iCount As Integer
            For iCount = 0 To oUserInfoCollection.Count - 1
                Dim key As String = oUserInfoCollection.Item(iCount).AuthUserSetting.TrackID
                If Not key Is Nothing Then
                    If Not key.Equals("") Then
                        If oLinkHash.ContainsKey(key) Then
                            oUserInfoCollection.Item(iCount).AuthUserSetting.TrackID = Convert.ToString(oLinkHash.Item(key))
                        End If
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' User番号の付替え
        ''' Authnoは認証種別によって、書込む処理、書込まない処理が決まる
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As DataObjectV613.Device.UserAuth.CUserInfoCollection)
            ' Numbers users 1..n by position in both AuthUserSetting and AuthCounter and marks
            ' each Modified, so earlier AuthNo values are discarded.
            Dim iCount As Integer
            For iCount = 0 To oUserInfoCollection.Count - 1
                Dim changed As String = (iCount + 1).ToString
                oUserInfoCollection.Item(iCount).AuthUserSetting.AuthNo = changed
                oUserInfoCollection.Item(iCount).AuthCounter.AuthNo = changed
                oUserInfoCollection.Item(iCount).EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
            Next
        End Sub

#Region "インターフェース定義(IComExecutable)"

        ''' <summary>
        ''' Exposes m_ResultDevice, which Execute fills; setting it replaces the result object.
        ''' </summary>
        Public Property Device As DataObjectV613.CDevice Implements IComExecutable.Device
            Get
                Return Me.m_ResultDevice
            End Get
            Set(ByVal Value As DataObjectV613.CDevice)
                Me.m_ResultDevice = Value
            End Set
        End Property

        Public ReadOnly Property ExecuteResult As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property

        Public Property Parent As Form Implements IComExecutable.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(Value As Form)
                Me.m_Parent = Value
            End Set
        End Property

        Public Event PauseProgress(ByVal _IsResume As Boolean) Implements IComExecutable.PauseProgress

        Public Event TakEnd() Implements IComExecutable.TakEnd

        Public Property DeviceManagementInfo As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(Value As CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = Value
            End Set
        End Property

        Public Property LastSdkErrorInfo As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The fault code is converted with CInt, and the setter writes into the current
                ' m_Fault object.
                Return CInt(Me.m_Fault.faultcode)
            End Get
            Set(value As Integer)
                Me.m_Fault.faultcode = value
            End Set
        End Property

        Public Property LastErrorInfo As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(value As ESDKLIBERROR)
                Me.m_LastError = value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' Returns an empty string when no fault has been recorded yet.
                If m_Fault Is Nothing Then
                    Return ""
                Else
                    Return Me.m_Fault.faultstring
                End If
            End Get
            Set(value As String)
                Me.m_Fault.faultstring = value
            End Set
        End Property

        Public Event NextProgress(ByVal _Progress As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' ログファイル名を返します
        ''' </summary>
        ''' <returns>ログファイル名</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string until a logger exists, otherwise the logger's file name.
                If MyLogger Is Nothing Then
                    Return ""
                End If
                Return MyLogger.FileName
            End Get
        End Property

        ''' <summary>
        ''' ProgressSuspend and ProgressResume use this delegate to run ParentEnable on the parent
        ''' form's thread through Control.Invoke, which waits for the call to finish.
        ''' </summary>
        Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            ' Returns True when the Common, Authentication or Address function is configured to
            ' load from the device, checking them in that order and stopping at the first match.
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.Common) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.Authentication) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.Address) Then
                Return True
            End If
            Return False
        End Function

        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
            ' A function counts as loaded from the device only when its config has DoLoad set and
            ' LoadOption fromDevice.
            Dim loadconf As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If loadconf.DoLoad AndAlso loadconf.LoadOption = ELoadOption.fromDevice Then
                Return True
            End If
            Return False
        End Function

        Private Sub ProgressSuspend()
            ' Raises PauseProgress(False), then disables the parent; ProgressResume does the
            ' reverse: it re-enables the parent, then raises PauseProgress(True).
            RaiseEvent PauseProgress(False)
            ' プログレスバー表示中にSDKLibを使用している上位Appのメインフォームを押されると
            'フリーズする不具合が発生しいるため処置
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), False)
        End Sub

        Private Sub ProgressResume()
            ' プログレスバー表示中にSDKLibを使用している上位Appのメインフォームを押されると
            'フリーズする不具合が発生しいるため処置
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), True)
            RaiseEvent PauseProgress(True)
        End Sub

#End Region


#Region ":用語変更版"

        ''' <summary>
        ''' Write-only setting stored in myBoxDeleteOption, which defaults to E_Public.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption As EUserBoxDeleteOption
            Set(value As EUserBoxDeleteOption)
                myBoxDeleteOption = Value
            End Set
        End Property
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

#End Region

    End Class

End Namespace
