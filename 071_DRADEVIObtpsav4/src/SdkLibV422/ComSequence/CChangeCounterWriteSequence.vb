' Writes the authentication, track, user and counter data held in the target device's DeviceData
' to a device in one locked session, and keeps an encrypted backup of the device's current system
' data while the write runs. Execute takes snapshots of the device's current section
' (DeviceDataB02) and the section to be written (DeviceData), calls WriteDeviceInfo, and then
' builds the result device that the Device property returns. WriteDeviceInfo connects, logs in,
' reads the support functions and locks the device, then reads current data, checks for conflicts,
' saves the backup and writes boxes, authentication, tracks, users and counters in a fixed order.
' Each failing step records an ESDKLIBERROR and returns False. The Finally block then marks the
' backup for restore, unlocks the device, logs out and closes the log. Progress goes out through
' NextProgress, and PauseProgress together with disabling the parent form brackets each dialog
' shown during the run.
Imports System.Threading
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Converter
Imports DRADEVIO.bt.psa.v4.BackupV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth

Namespace SdkLibV422.ComSequence
    ''' <summary>
    ''' Runs as an IComExecutable: the caller sets DeviceManagementInfo and Parent, calls Execute,
    ''' waits for TakEnd, then reads ExecuteResult, Device and the error properties.
    ''' </summary>
    Public Class CChangeCounterWriteSequence : Inherits CSdkSequence : Implements IComExecutable

        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Device handed back through the Device property; Execute fills it from copies and never
        ''' hands out m_targetDevice itself.
        ''' </summary>
        Private m_ResultDevice As CDevice ' m_targetDeviceGのパラメータっぽい気がするので要らないかも知れない

        ''' <summary>
        ''' Key passed to SaveWithCryptoTo when the system backup file is written.
        ''' </summary>
        Private m_CryptoKey As String

        ''' <summary>
        ''' Outcome of the last Execute; stays False when there is no target device or any write
        ''' step fails.
        ''' </summary>
        Private m_ExecuteResult As Boolean

        ''' <summary>
        ''' Owner window for the audit-log dialogs, and the form that progressSuspend and
        ''' progressResume disable and enable through Invoke.
        ''' </summary>
        Private m_Parent As Form

        ''' <summary>
        ''' Stores the target device reference and the crypto key; folders go to the base sequence,
        ''' and nothing is read from the device until Execute.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice

        End Sub

        ''' <summary>
        ''' Completes with TakEnd in every path, including the early exit for a missing device, so a
        ''' caller waiting on TakEnd is always released.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute

            ' Pumps pending window messages before the first progress event is raised.
            Application.DoEvents()
            RaiseEvent NextProgress(10) ' 最初の閾値
            ' Without a target there is nothing to write, so the run reports 100% and ends with
            ' ExecuteResult False while Device keeps its previous value.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent NextProgress(100)
                RaiseEvent TakEnd()
                Return
            End If
            ' m_targetDeviceと同じオブジェクトが来るはず
            m_ResultDevice = m_targetDevice.Copy()
            ' Clears the stored error before the run; on failure WriteDeviceInfo overwrites it
            ' with the failing step's code.
            m_LastError = ESDKLIBERROR.NO_ERROR
            ' Snapshot of the device's current section, taken before any call; WriteDeviceInfo
            ' compares it against authentication read later, and Execute rebuilds the result from
            ' it on success.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy() ' B01取得しておくべき？
            ' Snapshot of the data to be written. WriteDeviceInfo copies it back into DeviceData
            ' just before writing, so the Get calls in between cannot change what gets written.
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy() ' WriteDeviceされているデータを退避
            ' Progress then ends at 100 twice on success, once from WriteDeviceInfo and once
            ' below.
            m_ExecuteResult = WriteDeviceInfo()

            ' 完了時の閾値
            RaiseEvent NextProgress(100)

            ' On failure m_ResultDevice stays the copy made above, plus any sections
            ' WriteDeviceInfo had already copied into its DeviceDataB02 before it failed.
            If m_ExecuteResult Then
                ' 前処理でデバイスから取得したデータをBefららのデータとしてCopyする
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
                ' Both DeviceDataB01 and DeviceData start from the pre-run snapshot; the lines
                ' below then replace the authentication, address and admin sections with the
                ' values the target holds after the run.
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()
                ' Execute()内では、prinerDataは更新されていないので（m_targetDeviceは、バックアップ復元で取得したデータのまま）
                ' m_targetDevice.DeviceData.～の必要なデータをm_deviceData.DeviceDataにCopyする
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                ' Each section is copied separately, so the result device shares no objects with
                ' m_targetDevice.
                m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                ' AdminDeviceInfo is taken from the target device itself, not from its data
                ' sections.
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy()

                ' Replaces the whole DeviceDataB02 of the result, including the authentication and
                ' address copies WriteDeviceInfo put there, with the DeviceData just assembled, so
                ' all three data sections end up matching.
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()

            End If

            ' Raised only after m_ResultDevice is complete, so a handler can read Device and
            ' ExecuteResult straight away.
            RaiseEvent TakEnd()

        End Sub

        ''' <summary>
        ''' Public as well, but it reads m_targetDevice, m_BeforeDeviceData and m_AfterDeviceData,
        ''' which only Execute sets, so it must run after Execute has prepared them.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean

            Dim funcResult As Boolean
            Dim backupFileName As String = ""

            ' Every later failure sets its own code; the Finally block uses NO_ERROR to choose
            ' between the success and error log footers.
            LastError = ESDKLIBERROR.NO_ERROR

            ' Progress steps in this run are 20, 30, 40, 50, 60, 70, 90 and 100, raised as each
            ' phase is reached.
            RaiseEvent NextProgress(20) ' 前処理（ログインなど）とその後でガイダンス表示があるので、閾値は履歴管理クラスでなく、ロジック個別に実装
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeCounter"))
            ' Connect and Login failures return before the Try, so these paths never reach the
            ' device unlock, logout or log footer in the Finally.
            If Not (Me.Connect(m_DeviceManagementInfo)) Then
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If

            ' 30% marks the login step.
            RaiseEvent NextProgress(30) ' ログインに閾値を付与、これ以降数回ログイン発生かも

            ' The login supplies the session that m_AuthKey and m_LockKey come from in the box
            ' owner requests.
            If Not (Me.Login()) Then
                LastError = ESDKLIBERROR.LOGIN
                Return False
            End If

            ' AFTER_LOGIN_WAIT is passed straight to Thread.Sleep, so it is in milliseconds; zero
            ' skips the wait.
            If Me.AFTER_LOGIN_WAIT <> 0 Then
                ' AuthSupportFunction取るのに時間かかるケースだけ待っておく
                Thread.Sleep(Me.AFTER_LOGIN_WAIT)
            End If

            ' AuthSupportFunction取らないと先に進めない
            If Me.GetDeviceInfo_SupportFunction = False Then
                ' This branch does its own cleanup, because it returns before the Try whose
                ' Finally handles logout for later steps.
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                ' Logout and log closing errors are swallowed, so the caller still gets False with
                ' GET_SUPPORTFUNCTION.
                Try
                    Me.Logout()
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    myLogger.Close()
                Catch ex As Exception
                End Try
                ' Returns before the Try, so no unlock is attempted here; the device was never
                ' locked at this point.
                Return False
            End If

            ' Any exception inside this Try ends in the empty Catch below, and the function then
            ' returns False, the Boolean default. LastError keeps whatever value it had at that
            ' point. Returns before this Try skip the Finally, so failures in Connect or Login
            ' never reach the logout or the log footer.
            Try

                ' 排他していないと、共通データの取得（管理者パスワードが取得できない）ができず、
                ' 自動的に更新が発生する（インテグレーションの安全措置？）ため、必ず排他しておきたい
                If Me.EnterDeviceLock = False Then
                    ' The Finally below still runs after this return, so ExitDeviceLock is called
                    ' even though the lock was never taken.
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                '-----------------------------
                ' 監査ログの容量チェック
                Dim AuditLogStatus As EAuditLogStatus
                ' Fills AuditLogStatus through its ByRef argument; a failed read is reported with
                ' the same code as a support-function failure.
                Dim ret As Boolean = GetAuditLogStatus(AuditLogStatus)
                If ret = False Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                ' Full always stops the run; NearFull lets the user choose; any other status
                ' continues without a dialog.
                If AuditLogStatus = EAuditLogStatus.Full Then
                    ' ログフル→中止
                    Dim myMessageBox = New DRADEVIO.bt.psa.v4.SdkLibV422.Gui.Utility.CMessageBox
                    ' Pauses progress and disables the parent before the modal error, so Parent
                    ' must be set before Execute for this path.
                    progressSuspend()
                    DRADEVIO.bt.psa.v4.SdkLibV422.Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    progressResume()
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                ElseIf AuditLogStatus = EAuditLogStatus.NearFull Then
                    ' ニアフル→処理続行確認（中止なら中止）
                    Dim myMessageBox = New DRADEVIO.bt.psa.v4.SdkLibV422.Gui.Utility.CMessageBox
                    ' progressResume is called on both the No and the Yes path, so the parent is
                    ' re-enabled before the run either ends or continues.
                    progressSuspend()
                    ' Answering No stops the run with USER_CANCEL; any other answer continues.
                    If DRADEVIO.bt.psa.v4.SdkLibV422.Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If

                ' 40% marks the read phase that comes before the backup.
                RaiseEvent NextProgress(40) ' 後続処理のデバイス管理者権限によるタスクと（解析不可だが）バックアップの平均

                ' 共通管理者パスワード取得
                If GetAdminDataCommon() = False Then
                    ' No error code is set here or for GetAuthData; LastError keeps whatever these
                    ' calls stored.
                    Return False
                End If

                If GetAuthData() = False Then
                    Return False
                End If

                ' MaxNumberOfBox is converted to Int32 here, so a value that does not convert
                ' throws and the Catch ends the run with False.
                If GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                    LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If

                '認証方式の一致比較処理
                If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                    ' Fails when the DeviceDataB02 authentication at this point no longer equals
                    ' the copy Execute took before the run began.
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' The security mode of the data to be written must equal the device's current
                ' mode; any difference stops the run before the backup.
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                    ' dataのセキュリティモードと現機種のモードと異なっているかどうか
                    LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If

                ' 仕向地違反のチェック
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    ' The market area of the data to be written must likewise equal the device's
                    ' current one.
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                ' 50% marks the point where all checks have passed and the backup begins.
                RaiseEvent NextProgress(50) ' 次の閾値候補

                '--------------------------------------------------------------
                ' バックアップ処理追加
                '--------------------------------------------------------------
                ' バックアップファイル名作成
                backupFileName = m_DataFolder & System.IO.Path.DirectorySeparatorChar _
                    & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.AUTH_SYSTEM)

                ' The file name is set in the line above before the save is attempted, so after
                ' this point the Finally treats any failure as having a backup, even if the save
                ' itself failed. Colons in the host address are replaced because they are not
                ' allowed in Windows file names, so fe80::1 becomes fe80__1.
                Dim backupCountainer As CCommonBackupContainer = Nothing

                ' バックアップ用データへ変換
                backupCountainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.SYSTEM)
                ' ファイルへ書き込み
                Dim result As Boolean = CBackupDataFactory.SaveWithCryptoTo(backupCountainer, backupFileName, m_CryptoKey)
                ' With no backup written, nothing below may change the device, so the run stops
                ' here.
                If Not result Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                'printerDataをバックアップdataに変更
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy() ' あらかじめ退避しておいたデータから取得する

                ' 60% marks the start of the writes to the device.
                RaiseEvent NextProgress(60) ' 書き込み開始の段階

                Dim funcExute As Boolean = True
                'サーバ認証の場合は以下の処理を実行しない
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() = True Then
                    ' funcExute is set here, but none of the write steps below read it.
                    funcExute = False
                End If

                ' プライベートBOX→パブリックBOXへ変更
                '-----------------------------------------------------------------
                If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    ' All Private and Group boxes are made Public first, so the user and track
                    ' deletes below can run while the boxes have no personal or group owner.
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                '--------------------------------------------
                '21FWから4桁認証システム設定が無くなった
                'キャビネ書き込み時認証設定をOFFにしてもAuthSettingが書き込み出来るよう対応を入れる
                '--------------------------------------------
                funcResult = WriteAuthentication()
                ' Runs before the user and track deletes, so the device's authentication settings
                ' are those of the written data while they run.
                If funcResult = False Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' ユーザー全削除（ただし、ユーザー認証をONにしている場合のみ）
                '-----------------------
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Users are deleted only when isUserAuthOn holds for the settings being
                    ' written, so existing users stay when user authentication is off.
                    funcResult = DeleteUserAll()
                    If funcResult = False Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                ' トラック全削除（User全削除もTrue返すのでfuncExuteの判定不要）
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Tracks are deleted under the same kind of test, using isTrackManagementOn.
                    funcResult = DeleteTrackAll()
                    If funcResult = False Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If


                ' Maps each old track ID to the new sequential ID; updateLinkTrackID uses it later
                ' to re-point users to their tracks.
                Dim trackIDLinkTable As New Hashtable
                ' Must run before RegistTrackSetting so the tracks are registered under the new
                ' IDs 1..n.
                renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, trackIDLinkTable)

                ' トラック書き込み有り
                funcResult = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                ' The counters can only be set once the tracks exist, so this step comes first.
                If funcResult = False Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                ' 70% marks the point where the tracks are registered.
                RaiseEvent NextProgress(70)

                ' Uses the TrackCounter IDs that renumberTrackID set to the same values as the
                ' TrackSetting IDs.
                funcResult = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection) 'トラックカウンタを設定
                If funcResult = False Then
                    LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                    Return False
                End If

                ' Runs before renumberAuthNo and before the user registration, so each user is
                ' written with the new ID of its track.
                updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, trackIDLinkTable)

                ' Gives the users AuthNo 1..n in list order, in both the setting and the counter.
                renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection) 'User用連番付け

                ' 90% is raised before the user writes.
                RaiseEvent NextProgress(90) ' 後処理（デバイス自動再起動）を除いてカウントアップしておく

                ' ユーザー書き込み有り
                funcResult = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                ' Users are written with the authentication mode of the data being written, not
                ' with the device's current mode.
                If funcResult = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                'カウンタの取得と登録--ユーザー設定書き込み後にカウンターの書き込み
                funcResult = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                ' User counters need the users to exist, so they are written only after
                ' registration succeeds.
                If funcResult = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                ' Authentication data is written only when the device's current method is exactly
                ' BiometricAuth or CardAuth; String.Equals is case-sensitive.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") OrElse _
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    ' 生体認証データの書き込み
                    funcResult = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)
                    ' A failed write stops the run before any box gets its owner back, so the
                    ' boxes stay Public.
                    If Not (funcResult) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If

                'パブリックBOX→プライベートBOXへ変更
                '--------------------------------------------------
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    ' With server authentication, each box's server name is turned into a server
                    ' index from the entries in the device's server list.
                    funcResult = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
                    If Not funcResult Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                Else
                    ' Without a server, every private box goes to server index 1.
                    funcResult = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not funcResult Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If
                '--------------------------------------------------

                '簡易トラックモードの処理
                If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
                    ' When simple track mode is on, boxes marked Group get their tracks back as
                    ' owners.
                    funcResult = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    If Not funcResult Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If

                'publicユーザーをBox所有者に設定
                funcResult = WritePublicUser()
                ' Shares the SET_AUTHSETTING code with WriteAuthentication, so the code alone does
                ' not tell which of the two failed.
                If funcResult = False Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                'BOXデータの現行からの変更無い場合でもバックアップファイルは削除
                RaiseEvent NextProgress(100) ' 後処理（自動再起動）がないならここが100、ある場合は押してこないと100にならない
                ' The backup is deleted only on this success path; every earlier failure leaves it
                ' on disk for the restore info set in the Finally.
                System.IO.File.Delete(backupFileName)

                '--------------------------------
                ' カウンター設定のControllerに渡すインスタンスへのデータ取得
                ' （m_DeviceData.DeviceDataのAuthentication）
                ' ※m_DeviceDataにはセットされているが、m_DevideData.DeviceDataにはない
                ' また、ResultDeviceにもデータ入れる処理を呼び出し元にまかせるため
                funcResult = GetAuthData()
                ' Re-reads the authentication after the write, so the result device gets what the
                ' device now holds.
                If funcResult = False Then
                    Return False
                End If
                ' Execute later replaces this whole DeviceDataB02 on success, so this copy only
                ' remains on the result if a later step fails.
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()


                ' 再度生体認証データをとることもできますが、とる必要ないと考える

                ' アドレス書き込み後の現行機データ取得処理
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADDRESS) = True Then
                    ' 当該処理がロード対象だったときのみ
                    funcResult = GetAddressData()
                    ' The address is re-read only when the address function is marked for loading;
                    ' box names in abbreviations and program keys are then matched to the current
                    ' box list.
                    If funcResult = False Then
                        Return False
                    End If
                    '--------------------------------------------
                    ' BOX名を合わせる
                    ' m_DeviceDataB02のBOX情報から取得すべき
                    '--------------------------------------------
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    '--------------------------------------------
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                    ' using後の最新状態をセット
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()

                End If

                ' デバイス設定の取得
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADMIN_INFO) = True Then
                    ' 当該処理がロード対象だったときのみ
                    funcResult = GetAdminData()
                    ' Admin data is re-read only when the admin info function is marked for
                    ' loading; a failure here, after the write is done, still makes the run report
                    ' False.
                    If funcResult = False Then
                        Return False
                    End If
                End If

                ' LastError is still NO_ERROR at this point, so the Finally writes the success
                ' footer.
                Return True

            Catch ex As Exception
                ' ユーザー再起動ダイアログが出た後に、GetDeviceStatusでエラーになった場合のcatch処理(2005-06-08)

            Finally
                ' Exceptions here are swallowed; one thrown by ExitDeviceLock or GetDeviceStatus
                ' skips the rest, including Logout and myLogger.Close.
                Try
                    ' 再起動対策を実施している場合があるため、ログインしていない場合があるので
                    ' エラーが出てもかまわず処理する
                    ' チェックせずにLogoutを発行すると例外でGetDeviceStatusを発行できないのでこうした

                    ' ここでスーパー管理者に開放とかField覆うと再起動がかかるので要注意

                    ' トラブルシュートのため、最後のエラーは必ずログ出力で記録に残す
                    If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                        ' backupFileName is non-empty only once the run has reached the backup
                        ' step, so earlier failures do not mark a restore.
                        If Not backupFileName.Equals("") Then
                            ' NOT_REGIFERかつシステムバックアップファイルがある場合は書き戻しのち枠に設定
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            ' FileInfo.Name keeps only the last path segment, so the restore info
                            ' holds the file name without m_DataFolder.
                            Dim finfo As New IO.FileInfo(backupFileName)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = finfo.Name
                        End If

                        ' Only the four conflict codes get the extra ConflictData log entry; other
                        ' errors get nothing beyond the error footer.
                        Select Case Me.LastError
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, _
                                 CSdkSequence.ESDKLIBERROR.CONFLICT_MARKETAREA, _
                                 CSdkSequence.ESDKLIBERROR.CONFLICT_SECURITY_MODE, _
                                 CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                            Case Else

                        End Select

                    End If
                    ' Runs on success and failure alike, and also after a failed lock attempt.
                    Me.ExitDeviceLock()
                    ' The same millisecond wait is used before the status read and again after
                    ' logout.
                    If Me.AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    End If
                    ' Status is read while still logged in, before Logout.
                    Me.GetDeviceStatus()
                    Me.Logout()
                    If Me.AFTER_LOGIN_WAIT <> 0 Then
                        ' connectとlogin（ログアウトが続くならログアウトの後も）だけ待っておく
                        Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    End If
                    ' エラーの有無で完了ログと処理終了ログを判断
                    If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                        ' LastError decides the footer, so a run that ended in the Catch with
                        ' NO_ERROR still gets the success footer while returning False.
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    ' After Close, LogFileName still reports the logger's file name.
                    myLogger.Close()
                Catch ex As Exception
                End Try

            End Try

        End Function
        '-----------------------------------------------------------------------
        ' BoxOwner変更
        '-----------------------------------------------------------------------

        '-----------------------------------------------------------------------
        '''<summary>
        '''BOX所有者をプライベートに変更します
        '''</summary>
        '''<param name="oUserBoxList">ユーザーBOX一覧オブジェクト</param>
        '''<param name="oUserInfoCollection">ユーザー一覧オブジェクト</param>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box.CUserBoxList, ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection) As Boolean


            ' Stays True unless a box request throws or is rejected while CanContinueBoxChange is
            ' False.
            Dim bExecuteResult As Boolean = True

            Dim iCurrentRetry As Integer = 0
            Dim iTimeOut As Integer = 1000

            ' Exit Try below leaves the For loop and the Try together, so no further boxes are
            ' sent once one is rejected.
            Try

                Dim row As Integer
                ' An empty list sends no requests and returns True.
                For row = 0 To oUserBoxList.Count - 1

                    Dim oCreateBoxInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box.CBoxInfo

                    oCreateBoxInfo = CType(oUserBoxList(row), DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box.CBoxInfo)

                    ' Only boxes whose attribute is exactly Private are changed; every other box
                    ' is skipped.
                    If oCreateBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then

                        'OpenAPI Request
                        Dim request As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                            & "<LockKey>{1}</LockKey>" _
                                            & "<NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>" _
                                            & "<ServerIndex>1</ServerIndex><TrackID>1</TrackID></NewOwnerInfo>" _
                                            & "<BoxInfo><BoxID>{3}</BoxID></BoxInfo>" _
                                            & "</AppReqChangeUserBoxOwner>"
                        ' SecurityElement.Escape turns XML characters in the user name into
                        ' entities, such as a&b into a&amp;b; the server index is fixed at 1 and
                        ' the track ID at 1.
                        Dim sRequest As String = String.Format(request, _
                                                        m_AuthKey, _
                                                        m_LockKey, _
                                                        System.Security.SecurityElement.Escape(oCreateBoxInfo.CreateInf.UserName), _
                                                        oCreateBoxInfo.BoxID)

                        ' The request and response are both written to the XML log.
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_In", sRequest)
                        'request送信
                        Dim response As String = m_Req.Request("AppReqChangeUserBoxOwner", iCurrentRetry, iTimeOut, sRequest)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Out", response)
                        m_Response = response


                        ' m_Fault keeps the last rejection, which LastSdkErrorInfo and
                        ' LastOpenAPIErrorDetail report; it is not cleared after a later success.
                        If Not DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate", False, oCreateBoxInfo.BoxID, oCreateBoxInfo.CreateInf.UserName)
                            ' When CanContinueBoxChange is True, a rejected box is logged and
                            ' skipped, and the method can still return True.
                            If CanContinueBoxChange = True Then
                                Continue For
                            Else
                                bExecuteResult = False
                                Exit Try
                            End If
                        End If
                        log("ChangeBoxTypeToPrivate", True, oCreateBoxInfo.BoxID, oCreateBoxInfo.CreateInf.UserName)
                    End If
                Next
            Catch ex As Exception
                ' Any exception, including a box that is not a CBoxInfo, ends the loop with False.
                bExecuteResult = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

            ' Boxes already changed before a failure keep their new owner; nothing is rolled back.
            Return bExecuteResult

        End Function
        '-----------------------------------------------------------------------
        '''<summary>
        '''BOX所有者をプライベートに変更します
        '''</summary>
        '''<param name="oUserBoxList">ユーザーBOX一覧オブジェクト</param>
        '''<param name="oUserInfoCollection">ユーザー一覧オブジェクト</param>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, _
                ByVal oAuthenticationServerInfoList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean

            ' Same flow as the overload above, but each box's server index comes from the server
            ' list.
            Dim bExecuteResult As Boolean = True

            Dim iCurrentRetry As Integer = 0
            Dim iTimeOut As Integer = 1000
            ' Int16, matching the Convert.ToInt16 applied to the server index when the map is
            ' built.
            Dim iTargetServerIndex As Short
            ' Maps server name to server index for the entries with IsEntry set.
            Dim htServerList As New Hashtable

            ' A Nothing server name used as a Hashtable key throws ArgumentNullException, which
            ' the Catch turns into False.
            Try
                'サーバー名とインデックス通し番号のリストを作成
                For Each oAuthenticationServerInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthenticationServerInfo In oAuthenticationServerInfoList
                    ' Entries without IsEntry are left out, so boxes on those servers are skipped
                    ' below.
                    If oAuthenticationServerInfo.IsEntry Then
                        ' Assigning through Item overwrites, so if two entries share a name the
                        ' later index wins.
                        htServerList.Item(oAuthenticationServerInfo.ServerName) = Convert.ToInt16(oAuthenticationServerInfo.Index)
                    End If
                Next

                ' Boxes whose server name is not in the map are skipped entirely, even when
                ' Private.
                Dim row As Integer
                For row = 0 To oUserBoxList.Count - 1

                    Dim oCreateBoxInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box.CBoxInfo

                    oCreateBoxInfo = CType(oUserBoxList(row), DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box.CBoxInfo)
                    If htServerList.Contains(oCreateBoxInfo.ServerName) Then
                        ' For example, a map of {SrvA: 2} and a box on SrvA gives ServerIndex 2 in
                        ' the request.
                        iTargetServerIndex = Convert.ToInt16(htServerList.Item(oCreateBoxInfo.ServerName))

                        If oCreateBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then

                            'OpenAPI Request
                            Dim request As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                & "<LockKey>{1}</LockKey>" _
                                                & "<NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>" _
                                                & "<ServerIndex>{3}</ServerIndex><TrackID>1</TrackID></NewOwnerInfo>" _
                                                & "<BoxInfo><BoxID>{4}</BoxID></BoxInfo>" _
                                                & "</AppReqChangeUserBoxOwner>"
                            ' The server index goes into the ServerIndex element; the track ID
                            ' stays 1.
                            Dim sRequest As String = String.Format(request, _
                                                            m_AuthKey, _
                                                            m_LockKey, _
                                                            System.Security.SecurityElement.Escape(oCreateBoxInfo.CreateInf.UserName), _
                                                            iTargetServerIndex.ToString, _
                                                            oCreateBoxInfo.BoxID)

                            ' The XML log keys carry the _Server suffix, so entries from this
                            ' overload can be told apart from the one above.
                            myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Server_In", sRequest)
                            'request送信
                            Dim response As String = m_Req.Request("AppReqChangeUserBoxOwner", iCurrentRetry, iTimeOut, sRequest)
                            myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Server_Out", response)
                            m_Response = response


                            If Not DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                                log("ChangeBoxTypeToPrivate", False, oCreateBoxInfo.BoxID, oCreateBoxInfo.CreateInf.UserName)
                                ' Same continue-or-stop rule as the overload without a server
                                ' list.
                                If CanContinueBoxChange = True Then
                                    Continue For
                                Else
                                    bExecuteResult = False
                                    Exit Try
                                End If
                            End If
                            log("ChangeBoxTypeToPrivate", True, oCreateBoxInfo.BoxID, oCreateBoxInfo.CreateInf.UserName)
                        End If
                    End If
                Next
            Catch ex As Exception
                bExecuteResult = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

            ' Returns True when the box list is empty or no listed box matched a server.
            Return bExecuteResult

        End Function
        '-----------------------------------------------------------------------
        '''<summary>
        '''BOX所有者をグループに変更します
        '''</summary>
        '''<param name="oUserBoxList">ユーザーBOX一覧オブジェクト</param>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean

            ' Gives every Group box back to its track, sent as a Track-type owner.
            Dim bExecuteResult As Boolean = True

            Dim iCurrentRetry As Integer = 0
            Dim iTimeOut As Integer = 1000

            Try

                Dim row As Integer
                For row = 0 To oUserBoxList.Count - 1

                    Dim oCreateBoxInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box.CBoxInfo

                    oCreateBoxInfo = CType(oUserBoxList(row), DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box.CBoxInfo)

                    ' Only boxes with the exact attribute Group are sent.
                    If oCreateBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then

                        'OpenAPI Request
                        Dim request As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                            & "<LockKey>{1}</LockKey>" _
                                            & "<NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName>" _
                                            & "<ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo>" _
                                            & "<BoxInfo><BoxID>{4}</BoxID></BoxInfo>" _
                                            & "</AppReqChangeUserBoxOwner>"
                        ' The box's TrackID fills both the UserName and the TrackID elements, and
                        ' the server index is fixed at 1.
                        Dim sRequest As String = String.Format(request, _
                                                        m_AuthKey, _
                                                        m_LockKey, _
                                                        oCreateBoxInfo.TrackID, _
                                                        oCreateBoxInfo.TrackID, _
                                                        oCreateBoxInfo.BoxID)

                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_In", sRequest)
                        'request送信
                        Dim response As String = m_Req.Request("AppReqChangeUserBoxOwner", iCurrentRetry, iTimeOut, sRequest)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_Out", response)
                        m_Response = response


                        ' A rejection is logged under ChangeBoxTypeToPrivate_Group with the box ID
                        ' and track ID.
                        If Not DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate_Group", False, oCreateBoxInfo.BoxID, oCreateBoxInfo.TrackID)
                            If CanContinueBoxChange = True Then
                                Continue For
                            Else
                                bExecuteResult = False
                                Exit Try
                            End If
                        End If
                        log("ChangeBoxTypeToPrivate_Group", True, oCreateBoxInfo.BoxID, oCreateBoxInfo.TrackID)
                    End If
                Next
            Catch ex As Exception
                bExecuteResult = False
                log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try

            Return bExecuteResult

        End Function

        '-----------------------------------------------------------------------
        '''<summary>
        '''BOX所有者をパブリックに変更します
        '''</summary>
        '''<param name="oUserBoxList">ユーザーBOX一覧オブジェクト</param>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean

            ' Called before the deletes in WriteDeviceInfo, so every Private or Group box has
            ' Public as its owner while users and tracks are removed.
            Dim bExecuteResult As Boolean = True
            Dim iCurrentRetry As Integer = 0
            Dim iTimeOut As Integer = 1000

            Try

                Dim row As Integer
                For row = 0 To oUserBoxList.Count - 1

                    Dim oCreateBoxInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box.CBoxInfo

                    oCreateBoxInfo = CType(oUserBoxList(row), DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box.CBoxInfo)

                    ' Or is not short-circuit, but both sides only compare strings, so both being
                    ' evaluated changes nothing.
                    If oCreateBoxInfo.ComInf.BoxAttribute.Attribute = "Group" _
                        Or oCreateBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then

                        Dim trackID As String
                        ' Private boxes send track ID 1; Group boxes send their own TrackID.
                        If oCreateBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            trackID = "1"
                        Else
                            trackID = oCreateBoxInfo.TrackID
                        End If

                        'OpenAPI Request
                        Dim request As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                            & "<LockKey>{1}</LockKey>" _
                                            & "<NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName>" _
                                            & "<ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo>" _
                                            & "<BoxInfo><BoxID>{3}</BoxID></BoxInfo>" _
                                            & "</AppReqChangeUserBoxOwner>"
                        ' The user type and user name are both fixed at Public, so no user name is
                        ' sent.
                        Dim sRequest As String = String.Format(request, _
                                                        m_AuthKey, _
                                                        m_LockKey, _
                                                        trackID, _
                                                        oCreateBoxInfo.BoxID)

                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_In", sRequest)
                        'request送信
                        Dim response As String = m_Req.Request("AppReqChangeUserBoxOwner", iCurrentRetry, iTimeOut, sRequest)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_Out", response)
                        m_Response = response


                        ' Rejections are logged with Public in place of a user name.
                        If Not DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                            log("ChangeBoxTypeToPublic", False, oCreateBoxInfo.BoxID, "Public")
                            If CanContinueBoxChange = True Then
                                Continue For
                            Else
                                bExecuteResult = False
                                Exit Try
                            End If
                        End If
                        log("ChangeBoxTypeToPublic", True, oCreateBoxInfo.BoxID, "Public")
                    End If
                Next
            Catch ex As Exception
                bExecuteResult = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            ' Only exceptions, or a rejection while continuing is not allowed, give False.
            Return bExecuteResult

        End Function
        '----------------------------
        'Privateユーザー書き込み用
        '----------------------------
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)

            ' Renumbers in list order, for example old IDs 5, 9, 2 become 1, 2, 3 with the table
            ' {5→1, 9→2, 2→3}.
            Dim row As Integer
            Dim trackID As String
            '----------------------------
            ' UserのIDを振り直す
            ' 並んでいる順に付け直し
            For row = 0 To oTrackInfoCollection.Count - 1
                ' The ID is read before it is overwritten so the table can map old to new; if two
                ' tracks share an old ID, the later row's new ID wins.
                Dim oldTrackID As String = oTrackInfoCollection(row).TrackSetting.TrackID
                ' The setting and counter get the same new ID, which SetTrackCounter relies on to
                ' match counters to tracks.
                trackID = Convert.ToString(row + 1)
                oTrackInfoCollection(row).TrackSetting.TrackID = trackID
                oTrackInfoCollection(row).TrackCounter.TrackID = trackID
                oTrackInfoCollection(row).EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                ' Marks every track as Modified, so all of them count as edited.
                oTrackIDLinkTable(oldTrackID) = trackID
            Next
        End Sub
        '----------------------------
        'Privateユーザー書き込み用
        '-----------------------------
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            ' Each user's TrackID is looked up once, so there is no chained remapping: with {5→1,
            ' 9→2, 2→3}, a user on old track 2 gets 3 and is not moved again to 2.
            Dim row As Integer
            '----------------------------------------------------------
            ' User毎に所属するTrackIDの繋がりを合わせる
            For row = 0 To oUserInfoCollection.Count - 1
                ' Users with no track, Nothing or an empty string, are left unchanged.
                Dim userTrackIDR1 As String = oUserInfoCollection(row).AuthUserSetting.TrackID
                If Not userTrackIDR1 Is Nothing AndAlso Not userTrackIDR1.Equals("") Then
                    ' A user whose old track ID is not in the table keeps it as it was.
                    If oLinkHash.ContainsKey(userTrackIDR1) Then
                        ' The table values are the strings set by renumberTrackID;
                        ' Convert.ToString just returns them as String.
                        oUserInfoCollection(row).AuthUserSetting.TrackID = Convert.ToString(oLinkHash(userTrackIDR1))
                    End If
                End If
            Next
        End Sub
        '----------------------------------------------------------
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)
            ' Renumbers users in list order to 1..n, whatever their old numbers.
            Dim row As Integer
            Dim authNo As String

            '----------------------------
            ' UserのIDを振り直す
            ' 並んでいる順に付け直し
            For row = 0 To oUserInfoCollection.Count - 1
                ' For example, three users get AuthNo 1, 2 and 3.
                authNo = Convert.ToString(row + 1)
                oUserInfoCollection(row).AuthUserSetting.AuthNo = authNo
                ' The counter gets the same AuthNo as the setting, which SetUserCounter relies on
                ' to match counters to users.
                oUserInfoCollection(row).AuthCounter.AuthNo = authNo
                oUserInfoCollection(row).EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified

            Next
        End Sub
        '-----------------------------------------------------------------------
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Returns the result device that Execute builds; before Execute runs, it is
                ' whatever a caller last set.
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property

        ''' <summary>
        ''' Only meaningful after TakEnd has been raised.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' Must be set before Execute for the audit-log dialogs and for the disabling and
        ''' re-enabling of the form.
        ''' </summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' Raised with False before a dialog and with True after it.
        ''' </summary>
        Public Event PauseProgress(ByVal [Resume] As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Raised exactly once at the end of every Execute call.
        ''' </summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd
        ''' <summary>
        ''' Connect, the backup name, the restore info and the load checks all read this, so it must
        ''' be set before Execute.
        ''' </summary>
        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Returns 0 when no fault has been recorded; otherwise the fault code of the last rejected
        ''' request.
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' m_Fault is set only when a request is rejected, so after a run with no
                ' rejections it stays Nothing.
                If m_Fault Is Nothing Then
                    Return 0
                End If
                Return m_Fault.faultcode
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = value
            End Set
        End Property


        ''' <summary>
        ''' Reads the same field that Execute clears at the start of the run.
        ''' </summary>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' Returns an empty string when no fault has been recorded; otherwise the fault string of
        ''' the last rejection.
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

        ''' <summary>
        ''' Percentages are sent as Double, although this class only raises whole numbers from 10 to
        ''' 100.
        ''' </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress
        ''' <summary>
        ''' True when any of ADMIN_INFO, ADDRESS or AUTH_DEVICE loads from the device; the checks
        ''' stop at the first match, which does not change the result.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ADMIN_INFO) = True Then
                Return True
            ElseIf isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ADDRESS) = True Then
                Return True
            ElseIf isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.AUTH_DEVICE) = True Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' True only when the function is marked DoLoad and its load option is Device; a function
        ''' loaded from another source gives False.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            ' ItemByFunction has to return a config for every function asked for, since its result
            ' is used without a Nothing check.
            Dim LoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If LoadConfig.DoLoad = True AndAlso LoadConfig.LoadOption = CEnumDefine.ELoadOption.Device Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Pauses progress first and then disables the parent through Invoke, so the change happens
        ''' on the form's own thread.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            ' Invoke needs m_Parent to be set and its window handle created.
            Me.m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), False)
        End Sub
        ''' <summary>
        ''' Runs the steps of progressSuspend in reverse: re-enables the parent and then resumes
        ''' progress.
        ''' </summary>
        Private Sub progressResume()
            Me.m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), True)
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' Returns an empty string while no logger exists.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property

        ''' <summary>
        ''' Delegate type used with Invoke so that ParentEnable runs on the form's thread.
        ''' </summary>
        Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)
        ''' <summary>
        ''' Only sets Enabled; the caller must run it on the form's thread, as progressSuspend and
        ''' progressResume do through Invoke.
        ''' </summary>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub

        ''' <summary>
        ''' Declared for the interface; nothing in this class raises it.
        ''' </summary>
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice
    End Class
End Namespace
