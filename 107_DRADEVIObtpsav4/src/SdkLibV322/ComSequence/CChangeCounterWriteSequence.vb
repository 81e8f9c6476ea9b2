' Writes a device's user and track authentication data, with their counters, back to the device,
' saving an encrypted backup first and reading the device data again afterwards. Execute copies
' the target device's data, calls WriteDeviceInfo, and on success builds the result device that
' the Device property returns, then raises TakEnd. WriteDeviceInfo connects and logs in, takes the
' device lock, and checks the audit log and conflicting settings. It then saves the backup, makes
' user boxes Public, deletes tracks and users and registers them again with renumbered IDs, and
' sets the box owners again. Once its Try block is entered, its Finally block releases the lock,
' logs out and closes the logger, and on error marks the backup for super restore. Progress goes
' out through NextProgress, and the Parent form must be set before any audit log dialog can be
' shown.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.BackupV322
Imports DRADEVIO.bt.psa.v4.SdkLibV322.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV322.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV322.Converter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine


Namespace SdkLibV322.ComSequence

    ''' <summary>
    ''' Counter付き機器情報 書き込みシーケンス クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CChangeCounterWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' 進行状況イベント
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' The object returned by Device. Each Execute run that has a target sets it to a copy of
        ''' the target, and it is filled with the written data only when WriteDeviceInfo succeeds.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Passed unchanged to CBackupDataFactory.SaveWithCryptoTo when the pre-write backup file
        ''' is saved.
        ''' </summary>
        Private m_CryptoKey As String 'バックアップ暗号キー
        ''' <summary>
        ''' Outcome of the last Execute run, read through ExecuteResult. It is False when there is
        ''' no target device or when WriteDeviceInfo returns False.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner window for the audit log dialogs. progressSuspend and progressResume call Invoke
        ''' on it, so it must be set through Parent before the audit log can report Full or
        ''' NearFull.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_TargetDevice">対象機器情報</param>
        ''' <param name="_LogFolder">ログ出力フォルダ</param>
        ''' <param name="_CryptoKey">バックアップ暗号キー</param>
        ''' <remarks>
        ''' </remarks>
        Public Sub New(ByVal _TargetDevice As CDevice, _
                       ByVal _LogFolder As String, _
                       ByVal _DataFolder As String, _
                       ByVal _CryptoKey As String)
            ' The log and data folders go straight to the base constructor; the constructor does
            ' nothing else with them.
            MyBase.New(_LogFolder, _DataFolder)

            ' The key and the target are only stored here; no device work starts until Execute.
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice

        End Sub

        ''' <summary>
        ''' シーケンス実行
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets the message loop handle pending window messages before the long device exchange
            ' begins.
            Windows.Forms.Application.DoEvents()

            ' Progress runs 10 here, then 20 to 90 inside WriteDeviceInfo, then 100 below.
            ' WriteDeviceInfo also raises 100 on its own success path.
            RaiseEvent NextProgress(10)

            'ターゲット機器が空の場合、処理を行わない
            If Me.m_targetDevice Is Nothing Then
                ' With no target the run ends at once with a False result and TakEnd.
                ' m_ResultDevice is left as it was, so Device returns whatever it held before.
                Me.m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If

            ' 結果用オブジェクトを生成し、シリアルナンバーコピー
            m_ResultDevice = Me.m_targetDevice.Copy()

            ' Reset for each run, so an error code from an earlier run cannot affect this run's
            ' checks or what the error properties report.
            Me.m_LastError = ESDKLIBERROR.NO_ERROR

            ' バックアップ用オブジェクトを生成
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
            ' 書き戻し用オブジェクトを生成
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy
            ' データ書き込みシーケンス実行
            Me.m_ExecuteResult = WriteDeviceInfo()

            ' Raised whether or not the write succeeded, so listeners always see 100 before TakEnd
            ' on this path.
            RaiseEvent NextProgress(100)

            'シーケンスが成功した場合は以下の処理
            If Me.m_ExecuteResult Then
                ' 書き込み前データをバックアップデータに移し変え
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
                ' On success the result's DeviceData starts from the DeviceDataB02 snapshot taken
                ' before the write, which is also kept as DeviceDataB01. Its Authentication,
                ' Address and DeviceAdminSetting are then replaced with copies of the target's
                ' DeviceDataB02 parts as they stand after WriteDeviceInfo.
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
                m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                ' AdminDeviceInfo is copied from the target as well, so the result carries the
                ' target's management info.
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy
                ' DeviceDataB02 is set last, from the finished DeviceData, so after a successful
                ' write both members of the result hold the same data.
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy

            End If
            ' Callers read ExecuteResult, Device and the error properties once this event arrives.
            RaiseEvent TakEnd()

        End Sub

        ''' <summary>
        ''' データ書き込み実行
        ''' </summary>
        ''' <returns>True：書き込み成功 / False: 書き込み失敗</returns>
        ''' <remarks>
        ''' </remarks>
        Public Function WriteDeviceInfo() As Boolean
            ' An empty name means no backup file exists. The Finally block relies on
            ' this to decide on super restore.
            Dim _BackupFileName As String = ""               'バックアップファイル名
            ' Filled by GetAuditLogStatus. Only the Full and NearFull values change the flow
            ' below.
            Dim auditlogStatus As EAuditLogStatus
            Me.LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(20)

            'Debug用開始ログの出力
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeCounter"))

            '機器への ログイン
            If Not Me.Connect(m_DeviceManagementInfo) Then
                ' A connection failure returns before the Try block, so none of the Finally
                ' cleanup (lock release, logout, footer, logger close) runs for it.
                Me.LastError = ESDKLIBERROR.CONNECT
                Return False
            End If

            RaiseEvent NextProgress(30)
            ' A login failure also returns before the Try block, so the logger is closed here
            ' because the Finally block will not close it.
            If Not Me.Login() Then
                Me.LastError = ESDKLIBERROR.LOGIN
                myLogger.Close()
                Return False
            End If

            'ログインWAIT時間がある場合は、ウェイト処理を行う
            If AFTER_LOGIN_WAIT Then
                ' AFTER_LOGIN_WAIT serves both as a flag (any non-zero value means wait) and as
                ' the Sleep time in milliseconds. The Finally block repeats the same wait before
                ' and after logout.
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            ' This failure is still outside the Try block, so the path logs out and closes the
            ' logger itself.
            If Not Me.GetDeviceInfo_SupportFunction() Then
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                myLogger.Close()
                Return False
            End If

            ' From here on every Return passes through the Finally block, which releases the
            ' device lock, reads the device status, logs out, writes the success or error footer
            ' and closes the logger.
            Try
                ''' 書き戻しは必須のため、デバイスロックされてない場合書き戻し処理をキャンセルする
                If Not Me.EnterDeviceLock Then
                    Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                '監査ログの確認
                If Not GetAuditLogStatus(auditlogStatus) Then
                    ' 監査ログ状態取得失敗
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    ' A failed audit log query is reported with the support-function error code
                    ' rather than a code of its own.
                    Return False
                End If

                ' A full audit log always stops the run with USER_CANCEL after an error dialog. A
                ' nearly full log asks the user and goes on only when the answer is not No.
                If auditlogStatus = EAuditLogStatus.Full Then
                    Dim _msgBox As New DRADEVIO.bt.psa.v4.SdkLibV322.Gui.Utility.CMessageBox()
                    ' progressSuspend pauses the progress display and disables the parent form
                    ' while the dialog is open. progressResume undoes both, in reverse order.
                    Me.progressSuspend()
                    CMessageBox.ShowError(Me.m_Parent, "ERROR_LOG_FULL")
                    Me.progressResume()
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                ElseIf auditlogStatus = EAuditLogStatus.NearFull Then
                    Dim _msgBox As New DRADEVIO.bt.psa.v4.SdkLibV322.Gui.Utility.CMessageBox()
                    Me.progressSuspend()
                    If CMessageBox.ShowYesNoWarning(Me.m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                        Me.progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    Else
                        Me.progressResume()
                    End If
                End If

                ' Before any write, the admin, authentication and box data are fetched in this
                ' order. The conflict checks below compare the target's DeviceDataB02 after these
                ' calls.
                RaiseEvent NextProgress(40)
                If Not GetAdminDataCommon() Then
                    Return False
                End If

                If Not GetAuthData() Then
                    Return False
                End If

                ' The box list is requested up to the user box maximum held in DeviceDataB02's box
                ' configuration. The box owner changes further down all work on this list.
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    'Boxのロードに失敗した場合、処理を中断し側のクラスにfalseを返す
                    Me.LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If


                '' 排他項目チェック
                If Not m_targetDevice.DeviceDataB02.Authentication.Equals(Me.m_BeforeDeviceData.Authentication) Then
                    ' The authentication data in DeviceDataB02 is compared with the snapshot taken
                    ' in Execute, while the security setting and the market area below are
                    ' compared with the target's DeviceData. Any difference stops the run before
                    ' the backup is written, and the Finally block logs each conflict code as
                    ' ConflictData.
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                ' The backup file goes in m_DataFolder. Its name is built from the host address
                ' with every ':' replaced by '_', so fe80::1 gives fe80__1, which keeps the colons
                ' out of the file name. The container holds the target device as SDKConfig data
                ' and is encrypted with m_CryptoKey. From a successful save until the file is
                ' deleted on success, a non-empty _BackupFileName tells the Finally block to
                ' enable super restore.
                RaiseEvent NextProgress(50)
                ''' 書き戻し前のバックアップ
                ' バックアップファイルパスの設定
                _BackupFileName = Me.m_DataFolder & System.IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.SDKSystem)

                ' バックアップ情報の準備(Configをバックアップ)
                Dim backup As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.SDKConfig)

                ' バックアップの実行
                Dim result As Boolean = CBackupDataFactory.SaveWithCryptoTo(backup, _BackupFileName, m_CryptoKey)
                If Not result Then
                    ' バックアップに失敗している場合、不測の事態に備え、その段階で処理を停止し、エラーを返す
                    Me.LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    ' Clearing the name keeps the Finally block from pointing super restore at a
                    ' file that failed to save.
                    _BackupFileName = ""
                    Return False
                End If

                ' The target's DeviceData is reset to the copy taken in Execute, so every write
                ' below uses the caller's edited data even if the loads above changed the target's
                ' DeviceData.
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

                RaiseEvent NextProgress(60)

                ''' 書き込み処理
                Dim DoSetAuthnticationNode As Boolean = True

                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    DoSetAuthnticationNode = False
                End If

                'XH57-000, XH57-407 両対応
                'Publicボックスへ変更
                If Not (Me.ChangeBoxTypeToPublic(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)) Then
                    ' Boxes owned by users or tracks are first made Public, so no box is tied to a
                    ' user or track while those are deleted and registered again. The owners are
                    ' set again after the users have been written.
                    Me.LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                ' The edited authentication settings are sent before any user or track is touched.
                ' A failure here is reported as SET_AUTHSETTING, the same code that
                ' WritePublicUser uses.
                result = WriteAuthentication()
                If Not result Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' Users and tracks are deleted only when the edited auth setting has user
                ' authentication or track management turned on. The device is emptied first and
                ' then filled again from the edited collections.
                If Me.isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    '[SessionPool][SaaS] サーバ通信のためSession有り
                    result = Me.DeleteUserAll()
                    If Not result Then
                        Me.LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                If Me.isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    '[SessionPool][SaaS] サーバ通信のためSession有り
                    result = Me.DeleteTrackAll()
                    If Not result Then
                        Me.LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                '書き込み時、機器に登録されている情報を削除してから登録する
                'TrackIDの連番化のためのトラックID連番化対応Table作成
                Dim trackIDLink As New Hashtable
                ' Tracks are renumbered 1 to n in collection order before they are registered, and
                ' trackIDLink records each old ID against its new one. For example, tracks 5, 9
                ' and 12 become 1, 2 and 3, with 9→2. The same table later rewrites the users'
                ' TrackIDs and the Group box owners, so it has to be built before both.
                Me.renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, trackIDLink)
                '[SessionPool][SaaS] サーバ通信のためSession有り
                result = Me.RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                ' If track registration fails after the deletes, the backup file is still in
                ' place, so the Finally block enables super restore for it.
                If Not result Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                RaiseEvent NextProgress(70)

                '[SessionPool][SaaS] サーバ通信のためSession有り
                result = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                ' Track counters are written after the tracks exist on the device. They use the
                ' renumbered IDs, which renumberTrackID also set on each TrackCounter.
                If Not result Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                    Return False
                End If

                'TrackID連番化対応によるUser側のTrackID書き換え
                Me.updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, trackIDLink)
                'AuthNo連番化処理
                Me.renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)

                ' By this point the users' TrackIDs have been mapped through trackIDLink and
                ' AuthNo has been renumbered 1 to n. Both must happen before
                ' RegistUserAuthSetting, so that users point at the renumbered tracks.
                RaiseEvent NextProgress(90)

                '[SessionPool][SaaS] サーバ通信のためSession有り
                result = Me.RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection)
                If Not result Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                '[SessionPool][SaaS] サーバ通信のためSession有り
                result = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                ' User counters are written after the users are registered and are matched by the
                ' AuthNo values that renumberAuthNo set on both AuthUserSetting and AuthCounter.
                If Not result Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                '[SessionPool][SaaS] サーバ通信のためSession有り
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") OrElse _
                   m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    ' Per-user authentication data is written only when the device's stored auth
                    ' method is exactly BiometricAuth or CardAuth. String.Equals is
                    ' case-sensitive, so other spellings skip this step.
                    result = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not result Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If

                ' With server authentication, the three-argument overload matches boxes to
                ' authentication server indexes. Otherwise every Private box goes back to its
                ' creator on server index 1.
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then

                    result = Me.ChangeBoxTypeToPrivate(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList _
                                                       , m_targetDevice.DeviceData.Authentication.UserCollection _
                                                       , m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
                    If Not result Then
                        Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                Else
                    'XH57-000,XH57-407 両対応
                    '書き戻し前Privateボックス及びトラック統合モードであった場合、Groupボックスへ変更
                    result = Me.ChangeBoxTypeToPrivate(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not result Then
                        Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If
                'XH57-000,XH57-407 両対応
                'バックアップデータに対してトラック統合モードの場合Groupボックスへ変更
                If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
                    ' Group boxes are given back to their tracks only when the edited data uses a
                    ' simple track mode other than None, and their track IDs are mapped through
                    ' trackIDLink.
                    result = Me.ChangeBoxTypeToGroup(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, trackIDLink)
                    If Not result Then
                        Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If
                ' WritePublicUser runs after the box owners have been set again. Its failure
                ' shares the SET_AUTHSETTING code with WriteAuthentication.
                result = WritePublicUser()
                If Not result Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                RaiseEvent NextProgress(100)
                'エラーでない場合、バックアップファイルを削除
                System.IO.File.Delete(_BackupFileName)
                ' The backup is deleted only after every write has succeeded. Clearing the name
                ' means a failure in the reads that follow no longer enables super restore.
                _BackupFileName = ""

                ' After GetAuthData runs, the target's DeviceDataB02.Authentication is copied into
                ' the result, so the result holds the data as read after the write.
                result = GetAuthData()
                If Not result Then
                    Return False
                End If
                Me.m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()

                ' Address data is fetched only when ADDRESS is among the loaded functions. The box
                ' names in the abbreviation and program key entries are then refreshed from the
                ' box list before the copy to the result.
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADDRESS) Then
                    result = GetAddressData()
                    If Not result Then
                        Return False
                    End If
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    Me.m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy()
                End If

                ' Admin data is fetched again only when ADMIN is among the loaded functions. A
                ' failure returns False after the device has already been written.
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADMIN) Then
                    '管理設定ロード
                    result = GetAdminData()
                    If Not result Then
                        Return False
                    End If
                End If


                ' Returning True still runs the Finally block. LastError is NO_ERROR here, so the
                ' success footer is written.
                Return True
            Catch ex As Exception

            Finally
                ' The whole cleanup is wrapped so that an exception inside it is swallowed and
                ' does not replace the function's return value.
                Try
                    ' On error, a non-empty backup name means the device may hold only part of the
                    ' new data. Super restore is then enabled with the file's bare name, without
                    ' its folder, taken from FileInfo.Name.
                    If (Me.LastError <> ESDKLIBERROR.NO_ERROR) Then
                        'ここでsuperrestore file 設定をする
                        If Not _BackupFileName.Equals("") Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim _item As New System.IO.FileInfo(_BackupFileName)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = _item.Name
                        End If

                        ' Only the four conflict codes add a ConflictData log line here; every
                        ' other code adds nothing at this point.
                        Select Case Me.LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                'ログ出力
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_MARKETAREA
                                'ログ出力
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                'ログ出力
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                'ログ出力
                                log("ConflictData", False)
                            Case Else
                        End Select
                    End If

                    ' The lock is released first, then the wait and the device status read happen,
                    ' and only then Logout. The comments require the wait to come before the
                    ' device state changes.
                    ExitDeviceLock()

                    'ログアウトWAIT時間がある場合は、ウェイト処理を行う
                    '機器状態変更が行われる前に行うこと
                    If AFTER_LOGIN_WAIT Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    GetDeviceStatus()

                    'ログアウト処理
                    Logout()

                    ' ログアウトWAIT時間がある場合は、処理を待機する
                    If AFTER_LOGIN_WAIT Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    'ログアウト時のログ出力
                    If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    myLogger.Close()
                Catch ex As Exception
                End Try
            End Try

        End Function

#Region "ボックス変更"

        ''' <summary>
        ''' ChangeBoxTypeToPrivate()
        ''' Privateへ属性変更
        ''' (ボックスは削除されたユーザIndex配下に作られるため、
        ''' ユーザIndexと元のボックスオーナーが一致するため変更は不要
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection) As Boolean

            ' The monitor ID 0 and the timeout 1000 are passed unchanged to m_Req.Request for
            ' every box.
            Dim iMonitorID As Integer = 0
            Dim iTimeOut As Integer = 1000
            ' Stays True when the list is empty or holds no Private box.
            Dim isSuccess As Boolean = True

            Try

                Dim sREQ As String
                Dim sRES As String

                Dim oBoxInfo As CBoxInfo

                ' Boxes are handled in list order. The first reply that is not an ACK stops the
                ' loop and leaves later boxes unchanged, and its fault stays in m_Fault for
                ' LastSdkErrorInfo and LastOpenAPIErrorDetail.
                For i As Integer = 0 To oUserBoxList.Count - 1

                    oBoxInfo = oUserBoxList.Item(i)

                    ' Only boxes whose attribute is exactly "Private" are sent. The new owner is
                    ' the box's creator as a User on server index 1 with track 1.
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        sREQ = _
                        "<AppReqChangeUserBoxOwner>" & _
                            "<OperatorInfo>" & _
                                "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "<LockKey>{1}</LockKey>" & _
                            "<NewOwnerInfo>" & _
                                "<UserType>User</UserType>" & _
                                "<UserName>{2}</UserName>" & _
                                "<ServerIndex>1</ServerIndex>" & _
                                "<TrackID>1</TrackID>" & _
                            "</NewOwnerInfo>" & _
                            "<BoxInfo>" & _
                                "<BoxID>{3}</BoxID>" & _
                            "</BoxInfo>" & _
                        "</AppReqChangeUserBoxOwner>"

                        ' The creator's name is XML-escaped with SecurityElement.Escape, so A&B
                        ' goes in as A&amp;B and stays valid inside the UserName element. The keys
                        ' and the BoxID are inserted as they are.
                        sREQ = String.Format(sREQ, _
                                             Me.m_AuthKey, _
                                             Me.m_LockKey, _
                                             System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), _
                                             oBoxInfo.BoxID)

                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_In", sREQ)
                        ' The request body is logged before sending and the reply after it, under
                        ' names that tell this overload apart from the server variant.
                        sRES = m_Req.Request("AppReqChangeUserBoxOwner", iMonitorID, iTimeOut, sREQ)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Out", sRES)

                        ' m_Response keeps the last raw reply, whether it succeeded or not.
                        m_Response = sRES
                        ' IsAck checks the reply against m_MessageNamespace. Any reply not
                        ' recognized as an ACK counts as a failure.
                        If CMessageUtility.IsAck(sRES, Me.m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(sRES, Me.m_MessageNamespace)
                            isSuccess = False
                            log("ChangeBoxTypeToPrivate", False, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                            Exit For
                        End If

                        log("ChangeBoxTypeToPrivate", True, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)

                    End If


                Next

                Return (isSuccess)

            Catch ex As Exception
                ' An exception ends the method without a Return, so the method gives the Boolean
                ' default, False.
                isSuccess = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

        End Function

        ''' <summary>
        ''' ChangeBoxTypeToPrivate()
        ''' Privateへ属性変更
        ''' (ボックスは削除されたユーザIndex配下にあるため、
        ''' ユーザIndex、サーバIndex、Track ID、が同一である対象への変更が必要
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <param name="oUserInfoCollection"></param>
        ''' <param name="oAuthenticationServerInfoList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean

            Dim iMonitorID As Integer = 0
            Dim iTimeOut As Integer = 1000
            Dim isSuccess As Boolean = True

            Dim iServerIndex As Short
            ' Maps each registered server's name to its index as an Int16. If a name appears
            ' twice, the later index wins, because Item assignment overwrites.
            Dim oServerInfoHash As New Hashtable

            Try

                Dim sREQ As String
                Dim sRES As String

                Dim oBoxInfo As CBoxInfo
                Dim oAuthenticationServerInfo As CAuthenticationServerInfo

                For Each oAuthenticationServerInfo In oAuthenticationServerInfoList

                    If oAuthenticationServerInfo.IsEntry() Then
                        ' The index is converted to Int16, so a value outside the Short range
                        ' throws, and the Catch makes the method return False.
                        oServerInfoHash.Item(oAuthenticationServerInfo.ServerName) = Convert.ToInt16(oAuthenticationServerInfo.Index)
                    End If
                Next

                For i As Integer = 0 To oUserBoxList.Count - 1

                    oBoxInfo = oUserBoxList.Item(i)

                    ' Boxes whose ServerName is not a registered server are skipped. A box on
                    ' server srvA, with srvA at index 2, is sent with ServerIndex 2.
                    If oServerInfoHash.Contains(oBoxInfo.ServerName) Then
                        iServerIndex = Convert.ToInt16(oServerInfoHash.Item(oBoxInfo.ServerName))

                        If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            sREQ = _
                            "<AppReqChangeUserBoxOwner>" & _
                                "<OperatorInfo>" & _
                                    "<AuthKey>{0}</AuthKey>" & _
                                "</OperatorInfo>" & _
                                "<LockKey>{1}</LockKey>" & _
                                "<NewOwnerInfo>" & _
                                    "<UserType>User</UserType>" & _
                                    "<UserName>{2}</UserName>" & _
                                    "<ServerIndex>{3}</ServerIndex>" & _
                                    "<TrackID>1</TrackID>" & _
                                "</NewOwnerInfo>" & _
                                "<BoxInfo>" & _
                                    "<BoxID>{4}</BoxID>" & _
                                "</BoxInfo>" & _
                            "</AppReqChangeUserBoxOwner>"
                            ' This overload differs from the two-argument one only in the
                            ' ServerIndex, which comes from the box's server instead of being
                            ' fixed at 1.
                            sREQ = String.Format(sREQ, _
                                                 Me.m_AuthKey, _
                                                 Me.m_LockKey, _
                                                 System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), iServerIndex.ToString, _
                                                 oBoxInfo.BoxID)

                            myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Server_In", sREQ)
                            sRES = m_Req.Request("AppReqChangeUserBoxOwner", iMonitorID, iTimeOut, sREQ)
                            myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Server_Out", sRES)

                            m_Response = sRES
                            If CMessageUtility.IsAck(sRES, Me.m_MessageNamespace) = False Then
                                m_Fault = CMessageUtility.GetFault(sRES, Me.m_MessageNamespace)
                                isSuccess = False
                                log("ChangeBoxTypeToPrivate", False, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                                Exit For
                            End If

                            log("ChangeBoxTypeToPrivate", True, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)

                        End If
                    End If
                Next

                Return (isSuccess)

            Catch ex As Exception
                ' As in the other overload, an exception leaves the method without a Return, so it
                ' gives False.
                isSuccess = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

        End Function

        ''' <summary>
        ''' ChangeBoxTypeToGroup()
        ''' Groupへ属性変更
        ''' TrackIDによって属性変更前後においてボックス所有者が一致するため
        ''' BoxOwner情報が変更対象の所持するGrouボックスを検索し変更対象をTrackID指定で所持しているという情報に書き換える
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <param name="oLinkHash">トラックID連番化対応Table（旧ID→新ID）</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList, ByVal oLinkHash As Hashtable) As Boolean

            Dim iMonitorID As Integer = 0
            Dim iTimeOut As Integer = 1000
            Dim isSuccess As Boolean = True

            Try

                Dim sREQ As String
                Dim sRES As String

                Dim oBoxInfo As CBoxInfo

                For i As Integer = 0 To oUserBoxList.Count - 1

                    oBoxInfo = oUserBoxList.Item(i)

                    ' Only boxes whose attribute is exactly "Group" are sent, and their new owner
                    ' is a Track rather than a User.
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                        sREQ = _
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
                        "</AppReqChangeUserBoxOwner>"

                        ' The box's TrackID, mapped to its renumbered value, fills both UserName
                        ' and TrackID, with owner type Track.
                        Dim sTrackID As String = oBoxInfo.TrackID
                        ' A TrackID that is Nothing, or that is not in the table, is sent
                        ' unchanged; String.Format turns Nothing into an empty element. With 9→2
                        ' in the table, box TrackID 9 is sent as 2, while 15 with no entry stays
                        ' 15.
                        If sTrackID IsNot Nothing AndAlso oLinkHash.ContainsKey(sTrackID) Then
                            sTrackID = Convert.ToString(oLinkHash.Item(sTrackID))
                        End If
                        sREQ = String.Format(sREQ, _
                                             Me.m_AuthKey, _
                                             Me.m_LockKey, _
                                             sTrackID, _
                                             sTrackID, _
                                             oBoxInfo.BoxID)

                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_In", sREQ)
                        sRES = m_Req.Request("AppReqChangeUserBoxOwner", iMonitorID, iTimeOut, sREQ)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_Out", sRES)

                        m_Response = sRES
                        If CMessageUtility.IsAck(sRES, Me.m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(sRES, Me.m_MessageNamespace)
                            isSuccess = False
                            ' The log line names the box's original TrackID, not the mapped one.
                            log("ChangeBoxTypeToPrivate_Group", False, oBoxInfo.BoxID, oBoxInfo.TrackID)
                            Exit For
                        End If

                        log("ChangeBoxTypeToPrivate_Group", True, oBoxInfo.BoxID, oBoxInfo.TrackID)

                    End If


                Next

                Return (isSuccess)

            Catch ex As Exception
                ' An exception ends the loop with the Boolean default, False, and boxes after the
                ' failing one keep their Public owner.
                isSuccess = False
                log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try

        End Function

        ''' <summary>
        ''' ChangeBoxTypeToPublic()
        ''' ボックスをPublicへ変更する処理
        ''' ・属性がPrivateのもの
        ''' ・属性がGroupのもの
        ''' を対象にPublic運用へ移行する
        ''' </summary>
        ''' <param name="oUserBoxList">読み込み済みボックス情報リスト</param>
        ''' <returns>本処理の成否 成功：True　失敗：False</returns>
        ''' <remarks></remarks>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean

            Dim iMonitorID As Integer = 0
            Dim iTimeOut As Integer = 1000
            Dim isSuccess As Boolean = True

            Try

                Dim sREQ As String
                Dim sRES As String

                Dim oBoxInfo As CBoxInfo
                Dim tmpTrackId As String

                For i As Integer = 0 To oUserBoxList.Count - 1

                    oBoxInfo = oUserBoxList.Item(i)

                    ' Both Private and Group boxes become owned by Public. Private boxes are sent
                    ' with track 1, while Group boxes keep their own TrackID so the track can
                    ' still be found later. Boxes with any other attribute are not sent.
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" _
                        Or oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then

                        If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            tmpTrackId = "1"
                        Else
                            tmpTrackId = oBoxInfo.TrackID
                        End If

                        sREQ = _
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
                        "</AppReqChangeUserBoxOwner>"

                        sREQ = String.Format(sREQ, _
                                             Me.m_AuthKey, _
                                             Me.m_LockKey, _
                                             tmpTrackId, _
                                             oBoxInfo.BoxID)

                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_In", sREQ)
                        sRES = m_Req.Request("AppReqChangeUserBoxOwner", iMonitorID, iTimeOut, sREQ)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_Out", sRES)

                        m_Response = sRES
                        If CMessageUtility.IsAck(sRES, Me.m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(sRES, Me.m_MessageNamespace)
                            isSuccess = False
                            log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
                            Exit For
                        End If

                        log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")

                    End If

                Next

                ' True when every matching box was ACKed, including when the list holds none.
                Return (isSuccess)

            Catch ex As Exception
                isSuccess = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

        End Function

#End Region

#Region "TrackID再採番処理"

        ''' <summary>
        ''' renumberTrackID()
        ''' TrackIDを連番に振り直す処理
        ''' Requestに先立って行う処理のため先に整えてあるオブジェクトに対して再採番処理を行うこと
        ''' </summary>
        ''' <param name="oTrackInfoCollection">TrackIDを整えるコレクションオブジェクト</param>
        ''' <param name="oTrackIDLinkTable">再採番ログテーブル：再採番によってTrackIDが変化したデータの管理参照用テーブル</param>
        ''' <remarks></remarks>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)

            Dim sTrackIDBefore As String
            Dim sTrackIDAfter As String
            ' New IDs follow the position in the collection and are written to both TrackSetting
            ' and TrackCounter, and each entry is flagged Modified. If two tracks share an old ID,
            ' the table keeps the later position: two tracks with ID 7 at positions 0 and 1 leave
            ' 7→2.
            For i As Integer = 0 To oTrackInfoCollection.Count - 1

                sTrackIDBefore = oTrackInfoCollection.Item(i).TrackSetting.TrackID
                ' The new ID is the 1-based position as a string, so index 0 becomes "1".
                sTrackIDAfter = (i + 1).ToString

                oTrackInfoCollection.Item(i).TrackSetting.TrackID = sTrackIDAfter
                oTrackInfoCollection.Item(i).TrackCounter.TrackID = sTrackIDAfter
                oTrackInfoCollection.Item(i).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified

                ' Hashtable.Item assignment adds the key or overwrites it, so duplicate old IDs do
                ' not throw.
                oTrackIDLinkTable.Item(sTrackIDBefore) = sTrackIDAfter

            Next

        End Sub

        ''' <summary>
        ''' updateLinkTrackID
        ''' TrackID採番後、UserとTrackのTrackID情報を整合化するための連番後TrackIDへの書き換え処理
        ''' </summary>
        ''' <param name="oUserInfoCollection">TrackID連番化によるTrackID書き換え対象コレクション</param>
        ''' <param name="oLinkHash">TrackID再採番時に記録された再採番後TrackIDの管理テーブル</param>
        ''' <remarks></remarks>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal oLinkHash As Hashtable)

            Dim sBeforeTrackID As String
            For i As Integer = 0 To oUserInfoCollection.Count - 1

                sBeforeTrackID = oUserInfoCollection.Item(i).AuthUserSetting.TrackID
                ' Users with no TrackID, an empty one, or one missing from the table keep their
                ' value unchanged.
                If Not (sBeforeTrackID Is Nothing OrElse sBeforeTrackID.Equals("")) Then
                    If oLinkHash.ContainsKey(sBeforeTrackID) Then
                        oUserInfoCollection.Item(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash.Item(sBeforeTrackID))
                    End If
                End If

            Next

        End Sub
        ''' <summary>
        ''' renumberAuthNo()
        ''' AuthNoを連番化するための連番化処理
        ''' </summary>
        ''' <param name="oUserInfoCollection">書き込み対象コレクション</param>
        ''' <remarks></remarks>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection)

            Dim sAuthNo As String
            ' AuthNo follows the collection order, so the third user gets 3. It is set on both
            ' AuthUserSetting and AuthCounter so the counter write matches the user, and each user
            ' is flagged Modified.
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                sAuthNo = (i + 1).ToString
                oUserInfoCollection.Item(i).AuthUserSetting.AuthNo = sAuthNo
                oUserInfoCollection.Item(i).AuthCounter.AuthNo = sAuthNo
                oUserInfoCollection.Item(i).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
            Next

        End Sub

#End Region

#Region "Propertyバッキングメソッド群"

        ''' <summary>
        ''' 書き込み未完の機器情報オブジェクト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Device() As CDevice Implements IComExecutable.Device

            Get
                ' Nothing until an Execute run that has a target device. After a failed write it
                ' holds the plain copy of the target made at the start of that run.
                Return m_ResultDevice
            End Get
            Set(ByVal Value As CDevice)
                m_ResultDevice = Value
            End Set


        End Property

        ''' <summary>
        ''' 実行結果格納オブジェクト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult

            Get
                ExecuteResult = m_ExecuteResult
            End Get

        End Property

        ''' <summary>
        ''' 親ウィンドウのプロパティ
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

        ''' <summary>
        ''' 処理停止イベント
        ''' </summary>
        ''' <remarks></remarks>
        Public Event PauseProgress As IComExecutable.PauseProgressEventHandler Implements IComExecutable.PauseProgress

        ''' <summary>
        ''' 処理終了イベント
        ''' </summary>
        ''' <remarks></remarks>
        Public Event TakEnd As IComExecutable.TakEndEventHandler Implements IComExecutable.TakEnd

        ''' <summary>
        ''' 処理対象機器管理情報のプロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' 最終SDKエラーコードのプロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The fault code of the last non-ACK reply stored in m_Fault.
                Return m_Fault.faultcode
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = value
            End Set
        End Property

        ''' <summary>
        ''' 最終エラー情報のプロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' 最終エラー詳細のプロパティ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' Returns an empty string when no fault has been recorded.
                If m_Fault Is Nothing Then Return ""
                Return m_Fault.faultstring
            End Get
            Set(ByVal value As String)
                m_Fault.faultstring = value
            End Set
        End Property

        ''' <summary>
        ''' 次の処理の進行状況表示　イベント
        ''' </summary>
        ''' <remarks></remarks>
        Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress

        ''' <summary>
        ''' LogFileName
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string when no logger exists.
                If Me.myLogger Is Nothing Then
                    Return ""
                End If

                Return Me.myLogger.FileName
            End Get
        End Property

#End Region

#Region "機器ロード有無判定関数群"
        ''' <summary>
        ''' isLoadFromDevice
        ''' 機器情報のロードを行うか否かの判定 DeviceMgmtInfoから取得する
        ''' admin/auth/addressのうち一つが要求された場合、処理を実行する。
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">判定に使用するプラグインパラメータが含まれている機器管理情報</param>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean

            '管理設定からロードするかの判別
            If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ADMIN) Then
                Return True
            End If
            '認証設定からロードするかの判別
            If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.AUTH) Then
                Return True
            End If

            'アドレス帳設定からロードするかの判別
            If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ADDRESS) Then
                Return True
            End If

            ' Reached only when none of ADMIN, AUTH or ADDRESS is set to load; the checks above
            ' return True at the first one that is.
            Return False
        End Function

        ''' <summary>
        ''' isLoadFromDevice
        ''' 機器情報のロードを行うか否かの判定 DeviceMgmtInfoから取得する
        ''' 引数で指定されたFunctionでの情報取得を行うか否かを判定する
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">判定に使用するプラグインパラメータが含まれている機器管理情報</param>
        ''' <param name="_Function">判定を行う機能</param>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim _Enable As CEnumDefine.ELoadOption
            Dim _loadconfig As DeviceManagement.CLoadConfig

            _loadconfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            _Enable = _loadconfig.LoadOption

            ' A function counts as loaded only when its load config has DoLoad set and its
            ' LoadOption is LOAD; any other combination gives False.
            If _loadconfig.DoLoad Then
                If _Enable = CEnumDefine.ELoadOption.LOAD Then
                    Return True
                End If
            End If

            Return False
        End Function

#End Region

        ''' <summary>
        ''' The progress display is paused before the form is disabled, and on resume the form is
        ''' enabled again before progress restarts.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            ' Invoke runs ParentEnable on the thread that owns the form and waits for it to
            ' finish, so the form's Enabled state is always changed on its own UI thread.
            Me.m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {False})
        End Sub

        Private Sub progressResume()
            Me.m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {True})
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' Has the same signature as ParentEnable, so that ParentEnable can be passed through
        ''' Control.Invoke with a single Boolean argument.
        ''' </summary>
        Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

        ''' <summary>
        ''' ParentEnable
        ''' 指定イネーブル設定でのエネーブルセットを行う
        ''' </summary>
        ''' <param name="IsEnable">設定したい状態</param>
        ''' <remarks></remarks>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            Me.m_Parent.Enabled = IsEnable
        End Sub
    End Class
End Namespace
