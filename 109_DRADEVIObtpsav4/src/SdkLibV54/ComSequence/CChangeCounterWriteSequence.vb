' Writes an edited user, track and counter configuration back to a device and rebuilds box
' ownership around it. Execute takes snapshots of the device's current and edited data, runs
' WriteDeviceInfo, and on success assembles a result device that callers read through Device.
' WriteDeviceInfo connects, logs in and locks the device, then reloads its data. It stops if the
' authentication settings differ from the entry snapshot, or if security or market area differ
' from the edited data. Otherwise it saves an encrypted backup, releases owned boxes to Public,
' rewrites authentication, tracks, users, counters and auth data, and hands boxes back as Private
' or Group. Track IDs and AuthNo values are renumbered from 1, and one old-to-new track ID table
' keeps users and Group boxes pointing at the right tracks. Progress, pause and completion go out
' through events, and a Finally block handles unlocking, logout and log closing.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v4.Utility

Imports DRADEVIO.bt.psa.v4.SdkLibV54
Imports DRADEVIO.bt.psa.v4.SdkLibV54.Logger

Imports DRADEVIO.bt.psa.v4.SdkLibV54.Gui.Utility

Imports DRADEVIO.bt.psa.v4.BackupV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Box
Imports System.IO

Namespace SdkLibV54.ComSequence

    ''' <summary>
    ''' Runs as one IComExecutable job: a caller sets Parent and DeviceManagementInfo, calls
    ''' Execute, waits for TakEnd, then reads ExecuteResult, Device and the error properties. The
    ''' request methods all share m_AuthKey, m_LockKey, m_Req, m_Response, m_Fault and myLogger, so
    ''' the last failing call decides what the error properties report.
    ''' </summary>
    Public Class CChangeCounterWriteSequence

        Inherits CSdkSequence
        Implements IComExecutable

#Region "メンバー変数"
        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary>
        ''' Result handed back through Device; it starts as Copy() of the target in Execute, is
        ''' rebuilt only when the write succeeds, and is left as it was if the target is Nothing.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key passed to SaveWithCryptoTo when the pre-write backup file is encrypted.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Set only by Execute; stays False when the target is Nothing or WriteDeviceInfo returns
        ''' False.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner window for the audit log dialogs and the control disabled while they are open; it
        ''' must be set before Execute if the device reports a full or nearly full audit log.
        ''' </summary>
        Private m_Parent As Form
#End Region

        ''' <summary>
        ''' The log and data folders go to the base class; the data folder, read back as
        ''' m_DataFolder, is where WriteDeviceInfo places the backup file.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
        End Sub

        Public Sub Execute() Implements IComExecutable.Execute

            ' Lets pending window messages run before the long blocking sequence starts.
            Application.DoEvents()

            ' Progress goes to 10 here, 20 through 100 inside WriteDeviceInfo, and 100 again after
            ' it returns.
            RaiseEvent NextProgress(10)

            ' A missing target ends the job at once with a failed result, but TakEnd is still
            ' raised so the caller is not left waiting.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If
            ' The result is copied before any writing starts and is only rebuilt below when the
            ' write succeeds.
            m_ResultDevice = m_targetDevice.Copy()

            m_LastError = ESDKLIBERROR.NO_ERROR
            ' m_BeforeDeviceData holds DeviceDataB02 as it was on entry and m_AfterDeviceData the
            ' edited DeviceData; WriteDeviceInfo checks the first against the reloaded state and
            ' later puts the second into the target before writing.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

            m_ExecuteResult = WriteDeviceInfo()

            RaiseEvent NextProgress(100)

            ' On success the result's DeviceData starts from the entry snapshot of DeviceDataB02,
            ' then takes authentication, address and admin settings from the target's
            ' DeviceDataB02 as it stands after WriteDeviceInfo. DeviceDataB01 keeps the plain
            ' snapshot, and DeviceDataB02 becomes a copy of the assembled DeviceData, so those two
            ' end up equal.
            If m_ExecuteResult Then
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy()
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
            End If

            ' Raised on both the success and failure paths once the result is final.
            RaiseEvent TakEnd()

        End Sub

        ''' <summary>
        ''' Performs the write in a fixed order and returns True only when every step succeeds; a
        ''' failing step records an ESDKLIBERROR code in LastError and returns False. Boxes are
        ''' released to Public before users and tracks are deleted and re-registered, and handed
        ''' back as Private or Group only after the new users and tracks are written.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean

            Dim _Result As Boolean

            ' Stays empty until the backup step; the Finally block uses a non-empty name to tell
            ' that a backup file was attempted and offer it for restore.
            Dim _BackupFileName As String = ""

            ' Cleared first so the Finally block can judge the outcome by LastError alone.
            LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(20)
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeCounter"))

            '-----------------------------------------------
            '   機器と接続
            '-----------------------------------------------
            Dim Connect_result As Boolean = Connect(m_DeviceManagementInfo)
            ' Connect and Login failures return before the Try, so no lock release, logout or log
            ' footer runs for them, and the function returns the default False.
            If Not Connect_result Then
                LastError = ESDKLIBERROR.CONNECT
                Exit Function
            End If

            '-----------------------------------------------
            '   Login
            '-----------------------------------------------
            RaiseEvent NextProgress(30)
            If Not Login() Then
                LastError = ESDKLIBERROR.LOGIN
                Exit Function
            End If

            '-----------------------------------------------
            '   Login後のWait
            '-----------------------------------------------
            If AFTER_LOGIN_WAIT Then
                ' AFTER_LOGIN_WAIT passes the If when nonzero and is then used as the pause length
                ' in milliseconds.
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            '-----------------------------------------------
            '   対応機能情報取得　(対応機能情報の取得)
            '-----------------------------------------------
            If Not GetDeviceInfo_SupportFunction() Then
                ' This failure happens before the Try, so it does its own logout, error footer and
                ' log close instead of relying on the Finally block.
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Exit Function
            End If

            ' From here on every exit, including Return True and exceptions, goes through the
            ' Finally block; an exception is discarded by the empty Catch, which leaves the
            ' default False as the result.
            Try

                '-----------------------------------------------
                '   機器ロックの取得
                '-----------------------------------------------
                If Not EnterDeviceLock() Then
                    ' A lock failure is reported as DEVICE_LOCK, and the Finally block still calls
                    ' ExitDeviceLock.
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                ' AuditLogChk
                Dim auditLogStatus As EAuditLogStatus
                ' The audit log state is read before any change: Full stops the write outright,
                ' NearFull asks the user, and any other value continues without a prompt.
                If Not GetAuditLogStatus(auditLogStatus) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                If auditLogStatus = EAuditLogStatus.Full Then
                    Dim Msg As New CMessageBox
                    ' progressSuspend pauses the progress display and disables Parent while the
                    ' dialog is open; progressResume undoes both in reverse order.
                    progressSuspend()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    progressResume()
                    ' A full audit log is reported with the GET_SUPPORTFUNCTION code.
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                If auditLogStatus = EAuditLogStatus.NearFull Then
                    Dim Msg As New CMessageBox
                    progressSuspend()
                    ' Answering No cancels with USER_CANCEL; any other answer resumes progress and
                    ' carries on.
                    If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    Else
                        progressResume()
                    End If
                End If

                '-----------------------------------------------
                '   管理情報取得
                '-----------------------------------------------
                RaiseEvent NextProgress(40)
                ' These two loads return False without setting LastError here, so whatever code
                ' they set themselves is what the Finally block sees.
                If Not GetAdminDataCommon() Then Return False

                '-----------------------------------------------
                '   認証情報取得　(認証情報設定の取得)
                '-----------------------------------------------
                If Not GetAuthData() Then Return False

                '-----------------------------------------------
                '   ボックスデータ取得
                '-----------------------------------------------
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If

                '-----------------------------------------------
                '   データチェック①(ユーザー、トラックモード)
                '-----------------------------------------------
                '認証方式の変更がないかを確認(連動して変わっている項目があるため)
                If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                '-----------------------------------------------
                '   データチェック②(セキュリティ設定)
                '-----------------------------------------------
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                    LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If

                '-----------------------------------------------
                '   データチェック③(マーケットエリア)
                '-----------------------------------------------
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                '-----------------------------------------------
                '   バックアップ機器情報(システムのみ)
                '-----------------------------------------------
                RaiseEvent NextProgress(50)
                ' The backup path is the data folder plus a name built from the host address with
                ' colons replaced by underscores, since colons are not allowed in Windows file
                ' names; for example fe80::1 becomes fe80__1 before GetBackupFileName adds the
                ' rest.
                _BackupFileName = m_DataFolder & System.IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.Administrator)
                Dim _Container As CCommonBackupContainer
                ' The container is built and saved before DeviceData is overwritten below; if
                ' saving fails, the file name is already set, so the Finally block still records
                ' it for restore.
                _Container = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.System)
                _Result = CBackupDataFactory.SaveWithCryptoTo(_Container, _BackupFileName, m_CryptoKey)
                If Not _Result Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                '-----------------------------------------------
                '   モデルデータを更新後の情報に進める(上書き前にバックアップ)
                '-----------------------------------------------
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy
                '-----------------------------------------------
                '   ユーザー認証情報登録(SetAuthenticationSetting)
                '-----------------------------------------------
                RaiseEvent NextProgress(60)

                Dim Auth_PublicUser As Boolean = True

                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    Auth_PublicUser = False
                End If


                '-----------------------------------------------
                ' すべてのボックスのオーナーをPublicに変更
                '-----------------------------------------------
                If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If
                '-----------------------------------------------
                ' Authentication書き込み
                '-----------------------------------------------
                _Result = WriteAuthentication()
                If Not _Result Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                '-----------------------------------------------
                ' ユーザーが登録モードなら
                '   ユーザー情報削除
                '-----------------------------------------------
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    _Result = DeleteUserAll(False)
                    If Not _Result Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                '-----------------------------------------------
                ' トラックが登録モードなら
                '   Track情報書き込み
                '   Track情報削除(SetConfiguration)
                '-----------------------------------------------
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    _Result = DeleteTrackAll(False)
                    If Not _Result Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                '-----------------------------------------------
                '（Track番号をつめてから登録する）
                '-----------------------------------------------
                Dim oTrackIDLinkTable As New Hashtable
                ' Must run before RegistTrackSetting so tracks are registered as 1 to n, and the
                ' filled table is reused by updateLinkTrackID and ChangeBoxTypeToGroup; for
                ' example old IDs 4, 9, 12 become 1, 2, 3 with the table 4 to 1, 9 to 2, 12 to 3.
                renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, oTrackIDLinkTable)

                'Track設定のレジストSequence
                _Result = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                If Not _Result Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                '-----------------------------------------------
                ' TRACKカウンタ情報設定(SetTrackCounter)
                '-----------------------------------------------
                RaiseEvent NextProgress(70)
                '情報のセット(カウンタ)
                _Result = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                If Not _Result Then
                    LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                    Return False
                End If

                '-----------------------------------------------
                '（Track番号をつめたことに伴う連動調整を行う）
                '-----------------------------------------------
                updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, oTrackIDLinkTable)

                '-----------------------------------------------
                '（AuthNo（内部ID)をDeviceのNoに合わせる）
                '（連動：カウンタのAuthNoもここで同時に連動させる）
                '-----------------------------------------------
                renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)


                RaiseEvent NextProgress(90)
                '-----------------------------------------------
                ' ユーザー認証情報書き込み(SetAuthenticationSetting)
                '-----------------------------------------------
                _Result = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                If Not _Result Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                '-----------------------------------------------
                ' UserAuthCounter情報書き込み(SetUserAuthCounter)
                '-----------------------------------------------
                _Result = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                If Not _Result Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If
                '-----------------------------------------------
                ' UserAuth情報書き込み(SetUserAuthData)
                '-----------------------------------------------
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    _Result = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)
                    If Not _Result Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                    Dim oUserInfoList As CUserInfoCollection = Converter.CAuthDataUtility.CreateRegistUserList(m_targetDevice)
                    Dim oRegistUserlist As CUserInfoCollection = Nothing
                    '対応機能情報を取得するまでは仮でAU102のみに対応
                    oRegistUserlist = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, oUserInfoList)
                    _Result = WriteUserAuthData(oRegistUserlist, False)
                    If Not _Result Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If

                '-----------------------------------------------
                ' ログインモードに基づいてボックスオーナーをPrivateに再設定する
                '-----------------------------------------------
                _Result = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
                If Not _Result Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If

                '-----------------------------------------------
                '  ログインモードに基づいてボックスオーナーをGroupに再設定する
                '-----------------------------------------------
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode = CAuthSetting.ETrackModeSimple.None Then
                    _Result = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, oTrackIDLinkTable)
                    If Not _Result Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If


                '-----------------------------------------------
                ' Publicユーザー設定復旧
                '-----------------------------------------------
                _Result = WritePublicUser()
                If Not _Result Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                RaiseEvent NextProgress(100)


                ' エラー発生時にはバックアップファイルを残す
                File.Delete(_BackupFileName)

                '-----------------------------------------------
                '   認証情報取得　(認証情報設定の最終状態を取得)
                '-----------------------------------------------
                _Result = GetAuthData()
                If Not _Result Then Return False
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

                '-----------------------------------------------
                'アドレス帳リストの取得
                '-----------------------------------------------
                If m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address) Then
                    _Result = GetAddressData()
                    If Not _Result Then Return False
                    ' アドレス帳の更新
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) '上書きする
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) '上書きする
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                End If

                '-----------------------------------------------
                '   管理情報取得　(結果を取得)
                '-----------------------------------------------
                If m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Administrator) Then
                    _Result = GetAdminData()
                    If Not _Result Then Return False
                    '以降のデータのチェックは行わない。
                End If

                '-----------------------------------------------
                '   正常終了
                '-----------------------------------------------
                Return True

            Catch ex As Exception
            Finally
                Try
                    ' On failure, a backup whose name was set is offered for restore by
                    ' FileInfo.Name, which keeps the file name and drops the folder part of the
                    ' path.
                    If Not LastError = ESDKLIBERROR.NO_ERROR Then
                        'データチェックエラー時にバックアップファイル情報をセットする
                        If Not _BackupFileName.Equals("") Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim _fileInfo As New IO.FileInfo(_BackupFileName)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = _fileInfo.Name
                        End If

                        ' Only the four CONFLICT codes add a ConflictData log entry; other errors
                        ' log nothing extra here.
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, ESDKLIBERROR.CONFLICT_MARKETAREA, ESDKLIBERROR.CONFLICT_SECURITY_MODE, ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                            Case Else
                        End Select
                    End If

                    ' 機器ロックの解除
                    ExitDeviceLock()

                    ' The same login wait is applied after unlocking and again after logout.
                    If AFTER_LOGIN_WAIT Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    '-----------------------------------------------
                    '   機器の状態取得(再起動処理のため)
                    '-----------------------------------------------
                    GetDeviceStatus()

                    '-----------------------------------------------
                    '   Logout
                    '-----------------------------------------------
                    Logout()

                    If AFTER_LOGIN_WAIT Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    '-----------------------------------------------
                    '   ログを閉じる
                    '-----------------------------------------------
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    ' Any exception during cleanup is discarded so the function still returns the
                    ' value chosen in the Try.
                    myLogger.Close()
                Catch ex As Exception
                End Try

            End Try

        End Function

        ''' <summary>
        ''' 与えられたボックス情報コレクションから対象となるボックスの属性をPrivateに変更する
        ''' </summary>
        ''' <param name="oUserBoxList">オーナーを変更するボックス情報コレクション</param>
        ''' <returns>変更結果</returns>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
            ' RequestTimeout 0 and ConnectionTimeout 1000 go unchanged to m_Req.Request for each
            ' box. The result is True when every Private box was reassigned, or when failures were
            ' allowed to pass by CanContinueBoxChange.
            Dim RequestTimeout As Integer = 0
            Dim ConnectionTimeout As Integer = 1000 '1000秒
            Dim Result As Boolean = True

            'サーバの登録情報をTableに格納しておく
            Dim serverTable As New Hashtable

            Try
                ' Builds a server name to index table from registered entries only; for example an
                ' entry named S1 with Index 2 and IsEntry set maps S1 to 2, while an entry without
                ' IsEntry is ignored.
                If Not oAuthenticationServerInfoList Is Nothing Then
                    For Each oAuthenticationServerInfo As CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If oAuthenticationServerInfo.IsEntry Then
                            serverTable(oAuthenticationServerInfo.ServerName) = Convert.ToInt16(oAuthenticationServerInfo.Index)
                        End If
                    Next
                End If

                For i As Integer = 0 To oUserBoxList.Count - 1
                    Dim oUserBoxInfo As CBoxInfo = oUserBoxList(i)
                    ' Only boxes whose attribute is Private are sent; Public and Group boxes are
                    ' skipped.
                    If oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        Dim ServerIndex As Int16
                        Dim strRequestXml As String
                        ' A box whose server is in the table gets a ServerIndex element, for
                        ' example ServerIndex 2 for server S1 above; otherwise the element is left
                        ' out and the owner is given by user name alone.
                        If serverTable.Contains(oUserBoxInfo.ServerName) Then
                            ServerIndex = Convert.ToInt16(serverTable(oUserBoxInfo.ServerName))
                            ' The user name is XML-escaped with SecurityElement.Escape so
                            ' characters such as & or < do not break the request.
                            strRequestXml = String.Format("" & _
                             "<AppReqChangeUserBoxOwner>" & _
                             "<OperatorInfo>" & _
                             "<AuthKey>{0}</AuthKey>" & _
                             "</OperatorInfo>" & _
                             "<LockKey>{1}</LockKey>" & _
                             "<NewOwnerInfo>" & _
                             "<UserType>User</UserType>" & _
                             "<UserName>{2}</UserName>{3}" & _
                             "</NewOwnerInfo>" & _
                             "<BoxInfo>" & _
                             "<BoxID>{4}</BoxID>" & _
                             "</BoxInfo>" & _
                             "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oUserBoxInfo.CreateInf.UserName), String.Format("<ServerIndex>{0}</ServerIndex>", ServerIndex.ToString), oUserBoxInfo.BoxID)
                        Else
                            strRequestXml = String.Format("" & _
                             "<AppReqChangeUserBoxOwner>" & _
                             "<OperatorInfo>" & _
                             "<AuthKey>{0}</AuthKey>" & _
                             "</OperatorInfo>" & _
                             "<LockKey>{1}</LockKey>" & _
                             "<NewOwnerInfo>" & _
                             "<UserType>User</UserType>" & _
                             "<UserName>{2}</UserName>{3}" & _
                             "</NewOwnerInfo>" & _
                             "<BoxInfo>" & _
                             "<BoxID>{4}</BoxID>" & _
                             "</BoxInfo>" & _
                             "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oUserBoxInfo.CreateInf.UserName), "", oUserBoxInfo.BoxID)
                        End If

                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_In", strRequestXml)
                        ' m_Response keeps the latest reply, and on a non-ACK reply m_Fault keeps
                        ' its fault, which LastSdkErrorInfo and LastOpenAPIErrorDetail report.
                        Dim strResponseXml As String = m_Req.Request("AppReqChangeUserBoxOwner", RequestTimeout, ConnectionTimeout, strRequestXml)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Out", strResponseXml)
                        m_Response = strResponseXml

                        If Not CMessageUtility.IsAck(strResponseXml, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(strResponseXml, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate", False, oUserBoxInfo.BoxID, oUserBoxInfo.CreateInf.UserName)
                            ' CanContinueBoxChange decides whether a refused box ends the loop
                            ' with False, or is only logged while the loop moves on with Result
                            ' still True.
                            If Not CanContinueBoxChange Then
                                Result = False
                                Exit For
                            End If
                        Else
                            log("ChangeBoxTypeToPrivate", True, oUserBoxInfo.BoxID, oUserBoxInfo.CreateInf.UserName)
                        End If
                    End If
                Next i
            Catch ex As Exception
                Result = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try
            Return Result
        End Function

        ''' <summary>
        ''' 与えられたボックス情報コレクションから対象となるボックスの属性をGroupに変更する
        ''' </summary>
        ''' <param name="oUserBoxList">オーナーを変更するボックス情報コレクション</param>
        ''' <param name="oLinkHash">トラックID連番化対応Table（旧ID→新ID）</param>
        ''' <returns>変更結果</returns>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList, ByVal oLinkHash As Hashtable) As Boolean
            ' Uses the same timeouts and continue rule as ChangeBoxTypeToPrivate, applied to Group
            ' boxes only.
            Dim RequestTimeout As Integer = 0
            Dim ConnectionTimeout As Integer = 1000 '1000秒
            Dim Result As Boolean = True

            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    Dim oUserBoxInfo As CBoxInfo = oUserBoxList(i)
                    If oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then

                        ' For Group boxes, both UserName and TrackID are filled from the box's
                        ' TrackID, mapped to its renumbered value, and ServerIndex is fixed at 1.
                        Dim sTrackID As String = oUserBoxInfo.TrackID
                        ' A Nothing TrackID, or one not in the table, is sent as it is; with the
                        ' table 4 to 1 and 9 to 2, TrackID 9 is sent as 2 while TrackID 7 stays 7.
                        If sTrackID IsNot Nothing AndAlso oLinkHash.ContainsKey(sTrackID) Then
                            sTrackID = Convert.ToString(oLinkHash.Item(sTrackID))
                        End If
                        Dim strRequestXml As String = String.Format("" & _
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
                         "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, sTrackID, sTrackID, oUserBoxInfo.BoxID)


                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_In", strRequestXml)
                        Dim strResponseXml As String = m_Req.Request("AppReqChangeUserBoxOwner", RequestTimeout, ConnectionTimeout, strRequestXml)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_Out", strResponseXml)

                        m_Response = strResponseXml

                        If Not CMessageUtility.IsAck(strResponseXml, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(strResponseXml, m_MessageNamespace)
                            ' The log entries record the box's original TrackID, not the
                            ' renumbered one that was sent.
                            log("ChangeBoxTypeToPrivate_Group", False, oUserBoxInfo.BoxID, oUserBoxInfo.TrackID)
                            If Not CanContinueBoxChange Then
                                Result = False
                                Exit For
                            End If
                        Else
                            log("ChangeBoxTypeToPrivate_Group", True, oUserBoxInfo.BoxID, oUserBoxInfo.TrackID)
                        End If
                    End If
                Next i
            Catch ex As Exception
                Result = False
                log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try
            Return Result
        End Function

        ''' <summary>
        ''' 与えられたボックス情報コレクションから対象となるボックスの属性をPublicに変更する
        ''' </summary>
        ''' <param name="oUserBoxList">オーナーを変更するボックス情報コレクション</param>
        ''' <returns>変更結果</returns>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
            ' Releases every Group and Private box to the Public owner, with the same timeouts and
            ' continue rule as the other ownership methods.
            Dim RequestTimeout As Integer = 0
            Dim ConnectionTimeout As Integer = 1000 '1000秒
            Dim Result As Boolean = True

            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    Dim oUserBoxInfo As CBoxInfo = oUserBoxList(i)
                    If oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        Dim noTrackID As String
                        ' Private boxes are sent with TrackID 1, while Group boxes keep their own
                        ' TrackID; this runs before renumbering, so that ID is still the one the
                        ' device has.
                        If oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            noTrackID = "1"
                        Else
                            noTrackID = oUserBoxInfo.TrackID
                        End If

                        Dim strRequestXml As String = String.Format("" & _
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
                         "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, noTrackID, oUserBoxInfo.BoxID)


                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_In", strRequestXml)
                        Dim strResponseXml As String = m_Req.Request("AppReqChangeUserBoxOwner", RequestTimeout, ConnectionTimeout, strRequestXml)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_Out", strResponseXml)

                        m_Response = strResponseXml

                        If Not CMessageUtility.IsAck(strResponseXml, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(strResponseXml, m_MessageNamespace)
                            log("ChangeBoxTypeToPublic", False, oUserBoxInfo.BoxID, "Public")
                            If Not CanContinueBoxChange Then
                                Result = False
                                Exit For
                            End If
                        Else
                            log("ChangeBoxTypeToPublic", True, oUserBoxInfo.BoxID, "Public")
                        End If
                    End If
                Next i
            Catch ex As Exception
                Result = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
            Return Result
        End Function

        ''' <summary>
        ''' Assigns track IDs 1 to n in collection order, updates TrackSetting and TrackCounter
        ''' together, marks each track Modified and records old to new in the table. An empty
        ''' collection leaves the table empty, and if two tracks share an old ID, the later one's
        ''' new ID wins in the table.
        ''' </summary>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
            For i As Integer = 0 To oTrackInfoCollection.Count - 1

                Dim strOLD As String = oTrackInfoCollection.Item(i).TrackSetting.TrackID
                Dim strNEW As String = (i + 1).ToString

                oTrackInfoCollection.Item(i).TrackSetting.TrackID = strNEW

                oTrackInfoCollection.Item(i).TrackCounter.TrackID = strNEW  '連動

                oTrackInfoCollection.Item(i).EditFlag = EEditFlag.Modified  '編集領域を更新

                oTrackIDLinkTable(strOLD) = strNEW
            Next i
        End Sub

        ''' <summary>
        ''' Rewrites each user's TrackID through the old-to-new table; Nothing or empty IDs, and IDs
        ''' with no entry, are left unchanged.
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                Dim sLinkTrackID As String = oUserInfoCollection.Item(i).AuthUserSetting.TrackID
                If Not sLinkTrackID Is Nothing AndAlso Not sLinkTrackID.Equals("") Then
                    If oLinkHash.ContainsKey(sLinkTrackID) Then
                        oUserInfoCollection.Item(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash(sLinkTrackID))
                    End If
                End If
            Next
        End Sub


        ''' <summary>
        ''' Sets AuthNo to 1 to n in collection order on AuthUserSetting and AuthCounter and marks
        ''' each user Modified; three users become 1, 2 and 3 whatever their previous numbers were.
        ''' </summary>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)
            For i As Integer = 0 To oUserInfoCollection.Count - 1


                Dim strNEW As String = (i + 1).ToString

                oUserInfoCollection.Item(i).AuthUserSetting.AuthNo = strNEW
                oUserInfoCollection.Item(i).AuthCounter.AuthNo = strNEW  '連動

                oUserInfoCollection.Item(i).EditFlag = EEditFlag.Modified  '編集領域を更新
            Next i
        End Sub

        ''' <summary>
        ''' Returns the result built by Execute, not the target passed to the constructor; the
        ''' setter replaces it directly.
        ''' </summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As Form)
                m_Parent = Value
            End Set
        End Property

        Public Event PauseProgress(ByVal IsResume As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd
        ''' <summary>
        ''' Must be set before Execute: it supplies the connection target, the host address for the
        ''' backup name, the load settings, and the restore information updated on failure.
        ''' </summary>
        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = Value
            End Set
        End Property
        ''' <summary>
        ''' Reads the fault code stored by the last non-ACK response.
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return m_Fault.faultcode
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = Value
            End Set
        End Property
        ''' <summary>
        ''' Exposes m_LastError, which Execute resets to NO_ERROR before writing.
        ''' </summary>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                Me.m_LastError = Value
            End Set
        End Property
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' Returns an empty string when no fault has been stored.
                If m_Fault Is Nothing Then
                    Return ""
                End If
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property

        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' True when any of the Administrator, System or Address functions is set to load from the
        ''' device; they are checked in that order and the first match returns.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            If isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Administrator) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.System) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' A function counts only when its load config has DoLoad set and LoadOption Device; an
        ''' enabled function loaded from another source returns False.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
            Dim _LoadConfig As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If _LoadConfig.DoLoad AndAlso _LoadConfig.LoadOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.Device Then
                Return True
            End If
            Return False
        End Function

#Region "SubForm Event Handler"

        ''' <summary>
        ''' Pauses progress before disabling the parent; Invoke runs ParentEnable on the thread that
        ''' owns the form's handle, as Windows Forms controls require.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), False)
        End Sub

        ''' <summary>
        ''' Reverses progressSuspend: the parent is enabled first, then progress resumes.
        ''' </summary>
        Private Sub progressResume()
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), True)
            RaiseEvent PauseProgress(True)
        End Sub

#End Region
        ''' <summary>
        ''' Returns an empty string when no logger exists yet, otherwise the current log file name.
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
        ''' Signature used with Invoke so that ParentEnable runs on the form's thread.
        ''' </summary>
        Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub


        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        ''' <summary>
        ''' Starts as E_Public and can only be set from outside.
        ''' </summary>
        Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public
        Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
            Set(ByVal Value As CSdkSequence.EUserBoxDeleteOption)
                myBoxDeleteOption = Value
            End Set
        End Property
    End Class

End Namespace
