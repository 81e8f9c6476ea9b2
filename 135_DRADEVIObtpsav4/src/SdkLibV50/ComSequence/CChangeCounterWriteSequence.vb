' Runs a counter-change write against one device: it connects and logs in, locks the device, reads
' the device's current admin, authentication and box data, and stops if that data conflicts with
' the data the caller loaded. It then saves an encrypted recovery backup and rewrites tracks,
' users, counters and box owners from the caller's new data. Execute takes the before and after
' snapshots and calls WriteDeviceInfo, which runs the base-class commands in a fixed order and
' records each failure in LastError. Boxes owned by users or tracks are handed to a public owner
' before users and tracks are deleted and registered again, and their private or group owners are
' set again afterwards. Once past login, the Finally block releases the lock, logs out, closes the
' log and, on failure after the backup path is set, points the restore info at the backup file.
Option Strict On
Imports System.IO
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV50
Imports DRADEVIO.bt.psa.v4.SdkLibV50.Logger
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV50.ComSequence
    ''' <summary>
    ''' Holds the state of one run. m_targetDevice carries the caller's new data in DeviceData and
    ''' the device-read data in DeviceDataB02. The checks in WriteDeviceInfo read DeviceDataB02
    ''' after the Get calls and compare it with the snapshot taken in Execute. m_ResultDevice is the
    ''' separate copy handed back through Device.
    ''' </summary>
    Public Class CChangeCounterWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' Copy of the target taken at the start of Execute; on success it is filled with merged
        ''' data, and Device returns it in either case.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key handed to SaveWithCryptoTo to encrypt the recovery backup file.
        ''' </summary>
        Private m_CryptoKey As String

        ''' <summary>
        ''' Outcome of the last Execute, set from WriteDeviceInfo's return value and exposed by
        ''' ExecuteResult.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner form for the message boxes, and the form that is disabled while the near-full
        ''' prompt waits; progressSuspend and progressResume call Invoke on it, so it must be set
        ''' before an audit log status of Full or NearFull is met.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form
        ''' <summary>
        ''' Raised with False to pause and with True to resume the caller's progress display around
        ''' the near-full prompt.
        ''' </summary>
        Public Event PauseProgress(ByVal [Resume] As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Raised once at the end of Execute, after the result device has been built.
        ''' </summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd
        ''' <summary>
        ''' Carries percentages from 10 to 100 as the steps of Execute and WriteDeviceInfo pass.
        ''' </summary>
        Public Event NextProgress(ByVal percent As Double) Implements IComExecutable.NextProgress
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        ''' <summary>
        ''' Stores the target device and the crypto key and hands the log and data folders to the
        ''' base constructor. DeviceManagementInfo must still be assigned before Execute, because
        ''' Connect and the backup file name read it.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)

            MyBase.New(_LogFolder, _DataFolder)
            Me.m_CryptoKey = _CryptoKey
            Me.m_targetDevice = _TargetDevice
        End Sub
        ''' <summary>
        ''' Runs the whole sequence and builds the result device. DoEvents lets the UI handle
        ''' pending messages before the long blocking work starts. The snapshots are taken in this
        ''' order, before WriteDeviceInfo assigns DeviceData again: m_BeforeDeviceData copies what
        ''' was last read from the device (DeviceDataB02), and m_AfterDeviceData copies the data to
        ''' write (DeviceData).
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute

            System.Windows.Forms.Application.DoEvents()

            RaiseEvent NextProgress(10.0) 'ブランクを排除するため10%から始める

            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
            End If

            ' Copy taken before writing, so on failure the returned device matches the target as
            ' it was when Execute began.
            m_ResultDevice = m_targetDevice.Copy

            ' Clears any error left by an earlier run; WriteDeviceInfo resets LastError again
            ' before it starts.
            m_LastError = ESDKLIBERROR.NO_ERROR
            '元のデバイス情報を入れておく
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()

            'ターゲットのデバイス情報を入れておく
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

            m_ExecuteResult = WriteDeviceInfo()

            RaiseEvent NextProgress(100.0) 'ブランクを排除するため100%で終わる

            ' On success, DeviceDataB01 and DeviceData start from the before snapshot.
            ' Authentication, address and admin settings are then taken from
            ' m_targetDevice.DeviceDataB02 as it stands after WriteDeviceInfo's closing
            ' GetAuthData, GetAddressData and GetAdminData calls. Finally DeviceDataB02 is set to
            ' a copy of the merged DeviceData.
            If m_ExecuteResult Then
                'Device情報が有ればそれを上書きする
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
                'ReadV40.add.start --->
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
                m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy
                'ReadV40.add.end <---
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy

            End If

            ' Raised on failure as well as on success, so listeners learn that the run ended
            ' either way and can then read ExecuteResult.
            RaiseEvent TakEnd()

        End Sub

        '================================================================================
        ' コマンドを実行する
        '================================================================================
        Public Function WriteDeviceInfo() As Boolean

            ' Each failing step sets LastError to its own code and returns False; Return Nothing
            ' in this Boolean function also yields False. Connect and Login failures return before
            ' the Try, so the cleanup in its Finally block does not run for them.
            Dim loginResult As Boolean
            Dim finish As Boolean

            ' Stays empty until the backup path is built. The Finally block sets up a restore only
            ' when this is non-empty, so failures before the backup step request no restore.
            Dim recoveryFileName As String = ""

            LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(20.0)

            '1.メソッドシーケンスのログ出力
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeCounter"))

            ' Connect uses m_DeviceManagementInfo, so the DeviceManagementInfo property has to be
            ' assigned before this point.
            finish = Me.Connect(Me.m_DeviceManagementInfo)
            If Not finish Then

                'エラー処理
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If

            RaiseEvent NextProgress(30.0)

            '3.Loginシーケンスコマンドを発行する。
            loginResult = Me.Login

            If Not loginResult Then

                LastError = ESDKLIBERROR.LOGIN
                Return Nothing

            End If

            'Login後Wait
            If AFTER_LOGIN_WAIT <> 0 Then
                ' Waits AFTER_LOGIN_WAIT milliseconds after login when the value is nonzero; the
                ' Finally block repeats the same wait before and after logout.
                Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            Try
                '' 機器情報取得（機種特定のため）
                If Not Me.GetDeviceInfo_SupportFunction Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return Nothing
                End If

                'デバイスロック処理
                If Not Me.EnterDeviceLock() Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                ' The audit log state decides whether writing may go ahead. Full shows an error
                ' and stops, NearFull asks the user whether to go on, and any other state
                ' continues without a prompt.
                Dim logStatus As EAuditLogStatus
                If Not Me.GetAuditLogStatus(logStatus) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                If logStatus = EAuditLogStatus.Full Then
                    Dim msgBox As New Gui.Utility.CMessageBox
                    Me.progressResume()
                    Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                ElseIf logStatus = EAuditLogStatus.NearFull Then
                    Dim msgBox As New Gui.Utility.CMessageBox
                    ' Pauses progress and disables the parent form while the Yes/No warning is
                    ' shown. Both branches resume before moving on, so the form is enabled again
                    ' whether the user cancels or continues.
                    Me.progressSuspend()
                    If Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                        Me.progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    Me.progressResume()
                End If
                '設定確認
                RaiseEvent NextProgress(40.0)

                ' These reads come before the conflict checks below, which compare the data they
                ' leave in DeviceDataB02.
                If Not Me.GetAdminDataCommon Then

                    Return False
                End If

                '3.機器情報の認証設定を取得する。
                If Not Me.GetAuthData Then

                    Return False
                End If

                ' MaxNumberOfBox from the device-read box configuration is passed to GetBoxData as
                ' an Int32. The three box-owner passes later walk
                ' DeviceDataB02.DeviceBox.UserBoxList.
                If Not Me.GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    LastError = ESDKLIBERROR.GET_BOX
                    Return Nothing
                End If

                ' The conflict checks run before anything is written. Authentication read from the
                ' device must equal the snapshot taken in Execute, and the security and market
                ' area settings read from the device must equal those in the data to write. Each
                ' mismatch has its own code, and the Finally block logs all of them as
                ' ConflictData.
                If Not Me.m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return Nothing
                End If

                '機密設定が書込時から変更されている場合エラーとする
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                    LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return Nothing
                End If

                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return Nothing
                End If

                ' The backup path is m_DataFolder plus a name built from the host address with
                ' each colon replaced by an underscore; for example, a host address of fe80::1
                ' appears as fe80__1 in the file name.
                RaiseEvent NextProgress(50.0)
                '2.他コマンドと同様に通常スーパーバックアップを実行する
                recoveryFileName = m_DataFolder + System.IO.Path.DirectorySeparatorChar + BackupV50.CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), BackupV50.CBackupConst.EFunctionType.System)

                ' Builds a ChangeCounter system backup container from the target device and saves
                ' it encrypted with m_CryptoKey. The restore info points at this file if a later
                ' step fails.
                Dim backupData As BackupV50.CCommonBackupContainer
                backupData = BackupV50.CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, BackupV50.CBackupConst.EFunctionType.ChangeCounter)
                finish = BackupV50.CBackupDataFactory.SaveWithCryptoTo(backupData, recoveryFileName, m_CryptoKey)
                If Not finish Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                '新しいに最新の情報を書き込む。
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy

                RaiseEvent NextProgress(60.0)

                Dim sdkWriteMode As Boolean = True

                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    sdkWriteMode = False
                End If

                ' Private and Group boxes are handed to the public owner before authentication,
                ' users and tracks change. Their private and group owners are set again near the
                ' end from the same box list.
                If Not Me.ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                ' Writes the authentication settings before the existing users and tracks are
                ' deleted and registered again.
                finish = WriteAuthentication()

                If Not finish Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                '既存ユーザー削除
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' All existing users are deleted only when the new auth setting has user
                    ' authentication on, and all tracks only when it has track management on, as
                    ' isUserAuthOn and isTrackManagementOn report.
                    finish = DeleteUserAll(False)
                    If Not finish Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If
                '既存トラック削除
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    finish = DeleteTrackAll(False)
                    If Not finish Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                ' Maps each old track ID to its new one. renumberTrackID fills it and
                ' updateLinkTrackID reads it, so tracks must be renumbered before the users' track
                ' links are rewritten.
                Dim trackIDLink As New Hashtable
                'TrackID採番しなおし
                renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, trackIDLink)

                'トラック登録
                finish = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                If Not finish Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                ' Track counters are set only after the tracks have been registered under their
                ' new IDs.
                RaiseEvent NextProgress(70.0)

                'トラックカウンタ設定
                finish = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                ' After the counters, the users' TrackIDs are rewritten through trackIDLink and
                ' their AuthNo values are renumbered from 1.
                If Not finish Then
                    LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                    Return False
                End If

                'ユーザー情報のTrackID置き換え
                Me.updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, trackIDLink)

                '認証ユーザー登録しなおし
                renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)

                RaiseEvent NextProgress(90.0)

                ' Users are registered after their track links and AuthNo values have been
                ' rewritten, so they point at the track IDs registered just above.
                finish = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                If Not finish Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                ' User counters follow user registration and use the same renumbered AuthNo
                ' values.
                finish = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                If Not finish Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                ' Extra per-user auth data is written only for card or biometric device
                ' authentication. Card writes the whole new user collection. Biometric writes a
                ' list built from the device-read users and the registration list derived from the
                ' target. Any other method skips this step.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    finish = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not finish Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If

                ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                    Dim registUserList As CUserInfoCollection = Converter.CAuthDataUtility.CreateRegistUserList(Me.m_targetDevice)
                    Dim biometricList As CUserInfoCollection = Nothing
                    biometricList = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                    finish = WriteUserAuthData(biometricList)
                    If Not finish Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If

                End If

                '8.  機器情報のグループボックスをプライベートで作成する。（書込）　
                finish = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
                ' A failure here, or in the group pass below, is reported as BOX_CHANGE_OWNER, a
                ' different code from the CHANGE_BOX_OWNER used for the public pass.
                If Not finish Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return Nothing
                End If

                'SimpleTrackMode
                If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
                    ' Group box ownership is restored only when a simple track mode other than
                    ' None is set.
                    finish = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    If Not finish Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return Nothing
                    End If

                End If

                ' The public user is written after every box has its final owner.
                finish = WritePublicUser()
                If Not finish Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' Progress reaches 100 here, and Execute raises 100 again after this function
                ' returns.
                RaiseEvent NextProgress(100.0)

                'バックアップファイルを削除する。
                System.IO.File.Delete(recoveryFileName)

                '機器の認証情報を取得 今回は他コマンドと異なる
                finish = Me.GetAuthData
                ' The backup file is deleted once every write has succeeded, before the read-back.
                ' A failing read-back returns False with LastError still NO_ERROR, so the Finally
                ' block sets up no restore.
                If Not finish Then
                    Return False
                End If
                ' Only the authentication part of the re-read data goes into the result here;
                ' Execute copies the other parts from m_targetDevice.
                m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy


                ' Address data is re-read only when that function is enabled for loading. Box
                ' names in the abbreviated and program-key address entries are updated from the
                ' current box list before the copy.
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADDRESS) Then

                    finish = Me.GetAddressData
                    If Not finish Then
                        Return False
                    End If
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
                End If
                ' Admin data is re-read only when the INFO function is enabled for loading;
                ' Execute copies its result from m_targetDevice.
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.INFO) Then
                    finish = Me.GetAdminData
                    If Not finish Then
                        Return False
                    End If
                End If
                Return True

            Catch ex As Exception

                ' Any exception returns False, and LastError keeps whatever code was set last,
                ' which may be NO_ERROR.
                Return False
            Finally
                ' The cleanup has its own Try, so an exception here is swallowed and cannot
                ' replace the function's return value.
                Try
                    '実行結果ログ出力①エラー箇所
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        '異常復帰コマンドを実行する。
                        If (Not recoveryFileName.Equals("")) Then
                            ' When a failure comes after the backup path was set, the restore info
                            ' is enabled and given only the file name, without its folder.
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim fileInf As New FileInfo(recoveryFileName)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = fileInf.Name
                        End If

                        ' All four conflict codes log the same ConflictData entry; other codes add
                        ' no entry here.
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_MARKETAREA
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                log("ConflictData", False)
                            'ReadV40.add.start --->
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                            'ReadV40.add.end <---
                        End Select
                    End If

                    'DeviceLock解除
                    Me.ExitDeviceLock()

                    'Logoutシーケンスコマンドを発行する。
                    If AFTER_LOGIN_WAIT <> 0 Then
                        ' Once the Try has been entered, lock release, status read and logout run
                        ' in this order whatever the outcome, with the configured wait before and
                        ' after logout.
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    Me.GetDeviceStatus()

                    Me.Logout()

                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If


                    ' The footer follows LastError, not the value the function returns.
                    If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                        '実行結果ログ出力②（成功）
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        '実行結果ログ出力③（エラー）
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    ' Closing the logger ends this run's log; LogFileName still reads
                    ' myLogger.FileName afterwards.
                    myLogger.Close()

                Catch ex As Exception

                End Try
            End Try


        End Function

        'ログ出力用に認証キーを伏せる
        Private Function MaskAuthKey(ByVal strReq As String) As String
            ' Replaces every occurrence of the current auth key with eight asterisks so request
            ' XML can be logged; for example, with key abc, <AuthKey>abc</AuthKey> is logged as
            ' <AuthKey>********</AuthKey>. A null request or an empty key returns the text
            ' unchanged, because String.Replace rejects an empty search string.
            Dim authKey As String = Convert.ToString(m_AuthKey)
            If strReq Is Nothing OrElse String.IsNullOrEmpty(authKey) Then
                Return strReq
            End If
            Return strReq.Replace(authKey, "********")
        End Function

        '2012/02/22 v3.5.1 Box系コマンド専用処理に分離 ユーザ種別を指定して機密化する
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, _
                                                  ByVal oUserInfoCollection As CUserInfoCollection, _
                                                  ByVal oAuthenticationServerInfoList As Parameter.CAuthenticationServerInfoList) As Boolean

            ' Gives every Private box in the list a User owner named after the box's creator, and
            ' adds a ServerIndex element when the box's ServerName matches an entered server. A
            ' rejected reply is logged; then the box is skipped if CanContinueBoxChange is true,
            ' and otherwise the function returns False at once.
            Dim strReq As String
            Dim retCode As String
            Dim i As Integer

            Dim startIndex As Integer = 0
            Dim timeOut As Integer = 1000
            Dim serverIndex As Int16

            ' Starts as True, so an empty list, or one with no Private boxes, returns True without
            ' sending any request.
            ChangeBoxTypeToPrivate = True

            ' Maps each server name to its Index as Int16, only for entries with IsEntry set; a
            ' later entry with the same name overwrites the earlier index.
            Dim ht As New Hashtable
            Try
                'サーバ認証設定からサーバ名とIndex(ServerID)のテーブルを作成
                If Not oAuthenticationServerInfoList Is Nothing Then
                    'サーバ情報ハッシュコレクション作成
                    For Each oAuthenticationServerInfo As CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If oAuthenticationServerInfo.IsEntry Then
                            ht(oAuthenticationServerInfo.ServerName) = Convert.ToInt16(oAuthenticationServerInfo.Index)
                        End If
                    Next
                End If

                '既存ボックスオーナー置き換え
                For i = 0 To oUserBoxList.Count - 1
                    ' Only Private boxes are sent; boxes with any other attribute are left as they
                    ' are.
                    If oUserBoxList.Item(i).ComInf.BoxAttribute.Attribute = "Private" Then
                        'サーバに存在する場合のオーナー変更
                        If ht.Contains(oUserBoxList.Item(i).ServerName) Then
                            'サーバのシリアル番号を取得
                            serverIndex = Convert.ToInt16(ht(oUserBoxList.Item(i).ServerName))
                            ' The user name is XML-escaped before it goes into the request; for
                            ' example, a name a&b is sent as a&amp;b.
                            strReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oUserBoxList.Item(i).CreateInf.UserName), String.Format("<ServerIndex>{0}</ServerIndex>", serverIndex.ToString), oUserBoxList.Item(i).BoxID)
                        Else
                            strReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oUserBoxList.Item(i).CreateInf.UserName), "", oUserBoxList.Item(i).BoxID)
                        End If
                        '(1)OpenAPI通信要求
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_In", MaskAuthKey(strReq))
                        ' Each box is one synchronous request with start index 0 and timeout value
                        ' 1000. The reply is kept in m_Response and, when it is not an ack, its
                        ' fault goes to m_Fault for LastOpenAPIErrorDetail and LastSdkErrorInfo.
                        retCode = m_Req.Request("AppReqChangeUserBoxOwner", startIndex, timeOut, strReq)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Out", retCode)
                        m_Response = retCode

                        If Not Utility.CMessageUtility.IsAck(retCode, Me.m_MessageNamespace) Then
                            m_Fault = Utility.CMessageUtility.GetFault(retCode, Me.m_MessageNamespace)

                            log("ChangeBoxTypeToPrivate", False, oUserBoxList.Item(i).BoxID, oUserBoxList.Item(i).CreateInf.UserName)
                            ' With CanContinueBoxChange set, the failure is only logged and the
                            ' loop moves on to the next box, so the function can still return
                            ' True.
                            If CanContinueBoxChange Then
                                GoTo NextUserBox
                            Else
                                ChangeBoxTypeToPrivate = False
                                Exit Function
                            End If
                        Else
                            log("ChangeBoxTypeToPrivate", True, oUserBoxList.Item(i).BoxID, oUserBoxList.Item(i).CreateInf.UserName)
                        End If
                    End If
NextUserBox:
                Next i
            Catch ex As Exception
                ' An exception stops the loop and returns False; boxes already changed keep their
                ' new owner.
                ChangeBoxTypeToPrivate = False
                Me.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

        End Function

        '2012/02/22 v3.5.1 Box系コマンド専用処理に分離
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean

            ' Gives every Group box a Track owner. The box's TrackID is used both as UserName and
            ' as TrackID, and ServerIndex is fixed at 1. Failure handling matches
            ' ChangeBoxTypeToPrivate, including the skip when CanContinueBoxChange is set.
            Dim strReq As String
            Dim retCode As String
            Dim i As Integer

            Dim startIndex As Integer = 0
            Dim timeOut As Integer = 1000

            ChangeBoxTypeToGroup = True

            Try
                '既存ボックスオーナー置き換え
                For i = 0 To oUserBoxList.Count - 1
                    If oUserBoxList.Item(i).ComInf.BoxAttribute.Attribute = "Group" Then
                        strReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, oUserBoxList.Item(i).TrackID, oUserBoxList.Item(i).TrackID, oUserBoxList.Item(i).BoxID)
                        '(1)OpenAPI通信要求
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_In", MaskAuthKey(strReq))
                        ' Same request pattern as the private pass: start index 0, timeout value
                        ' 1000, and the reply kept in m_Response.
                        retCode = m_Req.Request("AppReqChangeUserBoxOwner", startIndex, timeOut, strReq)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_Out", retCode)
                        m_Response = retCode

                        If Not Utility.CMessageUtility.IsAck(retCode, Me.m_MessageNamespace) Then
                            m_Fault = Utility.CMessageUtility.GetFault(retCode, Me.m_MessageNamespace)
                            ' Log entries use the ChangeBoxTypeToPrivate_Group key, with the box's
                            ' TrackID as the detail.
                            log("ChangeBoxTypeToPrivate_Group", False, oUserBoxList.Item(i).BoxID, oUserBoxList.Item(i).TrackID)
                            If CanContinueBoxChange Then
                                GoTo NextUserBox
                            Else
                                ChangeBoxTypeToGroup = False
                                Exit Function
                            End If
                        Else
                            log("ChangeBoxTypeToPrivate_Group", True, oUserBoxList.Item(i).BoxID, oUserBoxList.Item(i).TrackID)
                        End If
                    End If
NextUserBox:
                Next i
            Catch ex As Exception
                ChangeBoxTypeToGroup = False
                Me.log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try

        End Function

        ''' <summary>
        ''' Hands every Private or Group box to the Public owner with ServerIndex 1. Group boxes
        ''' keep their own TrackID and Private boxes are given track 1; for example, a Group box
        ''' with TrackID 7 is sent with &lt;TrackID&gt;7&lt;/TrackID&gt;, and a Private box with
        ''' &lt;TrackID&gt;1&lt;/TrackID&gt;. WriteDeviceInfo calls it before users and tracks are
        ''' deleted.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean

            Dim strReq As String
            Dim retCode As String
            Dim i As Integer

            Dim startIndex As Integer = 0
            Dim timeOut As Integer = 1000

            ChangeBoxTypeToPublic = True

            Dim TrackID As String
            Try
                '既存ボックスオーナー置き換え
                For i = 0 To oUserBoxList.Count - 1
                    If oUserBoxList.Item(i).ComInf.BoxAttribute.Attribute = "Group" Or _
                        oUserBoxList.Item(i).ComInf.BoxAttribute.Attribute = "Private" Then
                        If oUserBoxList.Item(i).ComInf.BoxAttribute.Attribute = "Private" Then
                            'プライベートボックスを一般にする場合の処理
                            TrackID = "1"
                        Else
                            TrackID = oUserBoxList.Item(i).TrackID
                        End If
                        strReq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, TrackID, oUserBoxList.Item(i).BoxID)
                        '(1)OpenAPI通信要求
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_In", MaskAuthKey(strReq))
                        retCode = m_Req.Request("AppReqChangeUserBoxOwner", startIndex, timeOut, strReq)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_Out", retCode)
                        m_Response = retCode

                        ' A rejected reply records its fault and logs the box with Public as the
                        ' detail; CanContinueBoxChange decides between skipping the box and
                        ' returning False.
                        If Not Utility.CMessageUtility.IsAck(retCode, Me.m_MessageNamespace) Then
                            m_Fault = Utility.CMessageUtility.GetFault(retCode, Me.m_MessageNamespace)
                            log("ChangeBoxTypeToPublic", False, oUserBoxList.Item(i).BoxID, "Public")
                            If CanContinueBoxChange Then
                                GoTo NextUserBox
                            Else
                                ChangeBoxTypeToPublic = False
                                Exit Function
                            End If
                        Else
                            log("ChangeBoxTypeToPublic", True, oUserBoxList.Item(i).BoxID, "Public")
                        End If
                    End If
NextUserBox:
                Next i
            Catch ex As Exception
                ' An exception stops the loop and returns False; boxes already made public stay
                ' public.
                ChangeBoxTypeToPublic = False
                Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
        End Function

        ''' <summary>
        ''' Gives the tracks IDs 1, 2, 3 and so on by list position, sets the same ID on both the
        ''' setting and the counter, marks each track Modified and records old to new in the table.
        ''' For example, tracks with IDs 5 and 9 become 1 and 2, and the table holds 5 to 1 and 9 to
        ''' 2. Two tracks that share an old ID leave only the last mapping.
        ''' </summary>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
            Dim orgTrackID As String
            Dim newTrackID As String

            For i As Integer = 0 To oTrackInfoCollection.Count - 1
                orgTrackID = oTrackInfoCollection(i).TrackSetting.TrackID
                newTrackID = (i + 1).ToString

                oTrackInfoCollection(i).TrackSetting.TrackID = newTrackID
                oTrackInfoCollection(i).TrackCounter.TrackID = newTrackID
                oTrackInfoCollection(i).EditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified

                oTrackIDLinkTable(orgTrackID) = newTrackID
            Next

        End Sub

        ''' <summary>
        ''' Rewrites each user's TrackID through the old-to-new table. Users with a null or empty
        ''' TrackID, or with an ID not in the table, keep their value. With the table above, a user
        ''' linked to 9 becomes linked to 2.
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            Dim orgTrackID As String

            For i As Integer = 0 To oUserInfoCollection.Count - 1
                orgTrackID = oUserInfoCollection(i).AuthUserSetting.TrackID
                If orgTrackID IsNot Nothing AndAlso Not orgTrackID.Equals("") Then
                    If oLinkHash.ContainsKey(orgTrackID) Then
                        '存在すればTrackID置き換え
                        oUserInfoCollection(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash.Item(orgTrackID))
                    Else
                        'テストカウンタ再実行時などTrackIDが存在しない場合がるため
                    End If
                End If

            Next

        End Sub

        ''' <summary>
        ''' Sets each user's AuthNo, on both the setting and the counter, to its one-based list
        ''' position and marks the user Modified, so the numbers run without gaps from 1 whatever
        ''' values were read earlier.
        ''' </summary>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)
            Dim newAuthNo As String
            'AuthNoがサーバの内容とズレている場合があるため
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                newAuthNo = (i + 1).ToString

                oUserInfoCollection(i).AuthUserSetting.AuthNo = newAuthNo
                oUserInfoCollection(i).AuthCounter.AuthNo = newAuthNo
                oUserInfoCollection(i).EditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified

            Next

        End Sub


        ''' <summary>
        ''' Returns the result device built by Execute, not the target passed to the constructor.
        ''' </summary>
        Public Property Device() As DataObjectV50.CDevice Implements IComExecutable.Device

            Get
                Return m_ResultDevice
            End Get
            Set(ByVal Value As DataObjectV50.CDevice)
                m_ResultDevice = Value
            End Set
        End Property


        ''' <summary>
        ''' False until an Execute run completes with WriteDeviceInfo returning True.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult

            Get
                Return m_ExecuteResult
            End Get

        End Property

        ''' <summary>
        ''' Form used as the owner of prompts and enabled or disabled around the near-full warning.
        ''' </summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent

            Get
                Return m_Parent
            End Get
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
        End Property

#Region "インターフェース"
        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes the fault code of the last rejected reply as an integer, converting
        ''' with CInt on get and CStr on set.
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
                Return Me.m_LastError
            End Get
            Set(ByVal value As CSdkSequence.ESDKLIBERROR)
                Me.m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' Returns empty text when no fault has been recorded.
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

#End Region


        ''' <summary>
        ''' True when box, address or info loading is configured to come from the device.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.BOX) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ADDRESS) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.INFO) Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' Looks up the load configuration for one function and returns True only when both DoLoad
        ''' is set and the load option is FROM_DEVICE.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim loadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If loadConfig.DoLoad = True _
            AndAlso loadConfig.LoadOption = CEnumDefine.ELoadOption.FROM_DEVICE Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Tells listeners to pause first, then disables the form; Control.Invoke runs ParentEnable
        ''' on the form's UI thread.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), False)
        End Sub
        ''' <summary>
        ''' Reverse order of progressSuspend: the form is enabled again first, then listeners are
        ''' told to resume.
        ''' </summary>
        Private Sub progressResume()
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), True)
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' Empty when no logger exists; otherwise the logger's file name.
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
        ''' Delegate type that lets ParentEnable be passed to Control.Invoke with one Boolean
        ''' argument.
        ''' </summary>
        Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub

#Region "インターフェース"

        ''' <summary>
        ''' Defaults to E_Public and can be changed only through the write-only BoxDeleteOption
        ''' property.
        ''' </summary>
        Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public
        Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
            Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

#End Region

    End Class

End Namespace
