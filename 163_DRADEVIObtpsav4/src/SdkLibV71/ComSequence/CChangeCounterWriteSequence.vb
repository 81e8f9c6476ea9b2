' Writes edited authentication data (authentication settings, tracks, users, their counters and
' card or biometric data) back to a device through the request layer inherited from CSdkSequence,
' then builds a result device from what the device reports afterwards. Execute snapshots the
' target device's DeviceDataB02 and DeviceData, runs WriteDeviceInfo, and on success assembles
' m_ResultDevice from those snapshots and refreshed data before raising TakEnd. WriteDeviceInfo
' follows a fixed order: connect, login, lock, audit-log and conflict checks, an encrypted system
' backup, box owners made Public, old users and tracks deleted, renumbered ones registered, then
' box owners restored. Its Finally block records restore information on error, then unlocks, logs
' out and closes the logger. Progress events and suspending the parent form let a caller's UI
' follow the run and answer its prompts.
Imports System.Threading
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Box
Imports DRADEVIO.bt.psa.v4.BackupV71
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.CardPluginLibrary
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Gui.Utility
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Converter

Namespace SdkLibV71.ComSequence
Public Class CChangeCounterWriteSequence
    Inherits CSdkSequence
    Implements IComExecutable

    ''' <summary>
    ''' Signature used with Control.Invoke in progressSuspend and progressResume so that
    ''' ParentEnable runs on the thread that owns the parent form.
    ''' </summary>
    Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)
    Public Event OnProgress(ByVal percentage As Integer)
    '結果デバイス
    Private m_ResultDevice As CDevice

    ''' <summary>
    ''' Key passed to CBackupDataFactory.SaveWithCryptoTo when the system backup is written before
    ''' any change reaches the device.
    ''' </summary>
    Private m_CryptoKey As String
    '実行の結果（True:成功/False:失敗）
    Private m_ExecuteResult As Boolean
    '呼出し元画面（プログレス処理の一時中断・再開時に使用）
    Private m_Parent As Form
    Public Sub New( _
        ByVal _TargetDevice As CDevice, _
        ByVal _LogFolder As String,
        ByVal _DataFolder As String, _
        ByVal _CryptoKey As String)
        ' The log and data folders go to the base sequence; m_DataFolder later decides where the
        ' temporary system backup file is written.
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
        ' m_targetDevice is inherited state that every step of WriteDeviceInfo reads and modifies,
        ' so the device passed here is changed in place, not copied.
        m_targetDevice = _TargetDevice
    End Sub

#Region "IComExecutable.Execute"
    Sub Execute() Implements IComExecutable.Execute
        ' Lets pending window messages be processed before the sequence starts blocking on device
        ' requests.
        Application.DoEvents()
        RaiseEvent NextProgress(10)

        ' With no target there is nothing to write; m_ResultDevice keeps whatever value it had
        ' (Nothing unless set through Device), and TakEnd is still raised so the caller is not
        ' left waiting.
        If m_targetDevice Is Nothing Then
            m_ExecuteResult = False
            RaiseEvent TakEnd()
            Return
        End If

        'チェック済みの結果デバイスを生成
        m_ResultDevice = m_targetDevice.Copy()

        ' m_BeforeDeviceData is a snapshot of DeviceDataB02 taken before the run and
        ' m_AfterDeviceData a snapshot of the edited DeviceData; WriteDeviceInfo compares against
        ' the first and restores DeviceData from the second.
        m_LastError = ESDKLIBERROR.NO_ERROR
        m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy

        ' NextProgress(100) is raised whatever the outcome, so a progress bar reaches its end on
        ' failure too.
        m_ExecuteResult = WriteDeviceInfo()
        RaiseEvent NextProgress(100)
        If m_ExecuteResult Then
            ' The result starts from the pre-run snapshot, then takes authentication, address and
            ' admin settings from the target's DeviceDataB02, which WriteDeviceInfo refreshed from
            ' the device.
            m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
            m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
            m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
            m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
            m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
            m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy
            ' This replaces the whole DeviceDataB02, including the Authentication and Address
            ' copied into it inside WriteDeviceInfo, with a copy of the DeviceData assembled just
            ' above.
            m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
        End If
        ' TakEnd is raised on both success and failure; callers read ExecuteResult and
        ' LastErrorInfo to tell them apart.
        RaiseEvent TakEnd()
    End Sub

#End Region

#Region "WriteDeviceInfo実行処理"
    ''' <summary>
    ''' デバイス情報出力処理（SDK処理ののちBackupV4出力処理を行う）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteDeviceInfo() As Boolean
        ' Stays empty until the backup path is built; the Finally block uses the empty value to
        ' decide whether restore information can be recorded.
        Dim SuperRestoreFileTmpPath As String = ""
        Dim auditLogStatus As EAuditLogStatus
        'エラー情報初期化
        LastError = ESDKLIBERROR.NO_ERROR
        '進捗(２０％):処理開始
        RaiseEvent NextProgress(20)

        ' The header is written before Connect; the matching footer and Close come from the
        ' Finally block or from the support-function failure branch.
        myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeCounter"))
        '接続
        If Not Connect(m_DeviceManagementInfo) Then
            ' On connect or login failure the method returns before the Try, so no lock release,
            ' logout or footer is done by this method for these cases.
            LastError = ESDKLIBERROR.CONNECT
            'エラーログ記録は、Connectメソッド中にて実施
            Return False
        End If

        '進捗(３０％):接続完了
        RaiseEvent NextProgress(30)

        'ログイン
        If Not Login() Then
            LastError = ESDKLIBERROR.LOGIN
            'エラーログ記録は、Loginメソッド中にて実施
            Return False
        End If

        'AllowEcho=false対応
        If AFTER_LOGIN_WAIT <> 0 Then
            ' AFTER_LOGIN_WAIT is a pause in milliseconds; zero skips it. The same pause surrounds
            ' logout in the Finally block.
            System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
        End If

        If Not GetDeviceInfo_SupportFunction() Then
            LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
            Logout()
            myLogger.Close()
            Return False
        End If
        ' Only the steps from here on are covered by the Finally that unlocks, logs out and closes
        ' the logger; the support-function check logs out and closes the log itself.
        Try
            'デバイスロック
            If Not EnterDeviceLock() Then
                ' The Finally block still calls ExitDeviceLock after this failure, as it does for
                ' every exit from the Try.
                LastError = ESDKLIBERROR.DEVICE_LOCK
                Return False
            End If

            If Not GetAuditLogStatus(auditLogStatus) Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            ' A full audit log stops the run after an error dialog; a nearly full one asks the
            ' user, and answering No ends it with USER_CANCEL. The progress display is suspended
            ' around each dialog so that the parent form is disabled while it is shown.
            If auditLogStatus = EAuditLogStatus.Full Then
                Dim msgBox As New CMessageBox()
                progressSuspend()
                CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                progressResume()
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION

                Return False
            ElseIf auditLogStatus = EAuditLogStatus.NearFull Then
                Dim msgBox As New CMessageBox()
                progressSuspend()
                If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If
                progressResume()
            End If

            '進捗(４０％)：終了
            RaiseEvent NextProgress(40)

            ' No LastError is set on these two failures, so whatever the called method left in
            ' LastError decides the footer and restore handling in the Finally block.
            If Not GetAdminDataCommon() Then
                Return False
            End If

            If Not GetAuthData() Then
                Return False
            End If

            ' The user box limit from the device's box configuration is passed as the number of
            ' boxes to read, so the box list used for owner changes below comes from this fresh
            ' read.
            If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If
            '20150331 add start
            '事前チェック
            '①取得取得したAuthModeが取得時点のMode＝＞check
            If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If
            '②取得取得したセキュリティーモードが取得時点のMode＝＞check
            If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                Return False
            End If

            '③取得取得したMarketAreaが取得時点のMode＝＞check）
            If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                Return False
            End If
            RaiseEvent NextProgress(50)

            '7.13.4.4 共通項目の保存ぞく 
            '共通項目をSystem-xmlに書き出しておく
            SuperRestoreFileTmpPath = m_DataFolder & Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.SYSTEM)
            ' This backup is written before anything on the device changes; if a later step fails,
            ' the Finally block points SuperRestoreInfo at this file.
            If Not CBackupDataFactory.SaveWithCryptoTo(CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.PRESENTATION), SuperRestoreFileTmpPath, m_CryptoKey) Then
                LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                Return False
            End If


            '７．１６．５．２責務分割 &確定
            '※２．結果デバイスは、「参照デバイス」で表示しているデバイスアイテムを代入します。
            m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

            RaiseEvent NextProgress(60)
            m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer()
            ' All Private and Group boxes are handed to the Public owner before users and tracks
            ' are deleted and renumbered; ChangeBoxTypeToPrivate and ChangeBoxTypeToGroup reassign
            ' them afterwards using the new numbering.
            If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                Return False
            End If
            If Not WriteAuthentication() Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            '認証機能を使用する場合のみ
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Not DeleteUserAll(False) Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
            End If

            '部門管理を使用する場合のみ
            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Not DeleteTrackAll(False) Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
            End If

            ' Maps each old track ID to its new sequential ID; it is filled by renumberTrackID and
            ' must be used by updateLinkTrackID before users are registered so that users keep
            ' pointing at the same tracks.
            Dim oTrackIDLinkTable As New Hashtable
            renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, oTrackIDLinkTable)

            If Not RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection) Then
                LastError = ESDKLIBERROR.SET_TRACK
                Return False
            End If

            RaiseEvent NextProgress(70)

            ' Counters are set after the tracks are registered and carry the renumbered IDs that
            ' renumberTrackID also wrote into TrackCounter.
            If Not SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection) Then
                LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                Return False
            End If

            ' The order matters: user track IDs are remapped first, then AuthNo is renumbered
            ' 1..n, then users and their counters are registered with those numbers.
            updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, oTrackIDLinkTable)
            renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)

            RaiseEvent NextProgress(90)

            If Not RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) Then
                LastError = ESDKLIBERROR.SET_USERAUTH
                Return False
            End If

            If Not SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection) Then
                LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                Return False
            End If

            '認証データはカード認証・生体認証の場合のみ保存する
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                If Not WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                Dim oRegistUserList As CUserInfoCollection = CAuthDataUtility.CreateRegistUserList(m_targetDevice, False)
                Dim oRegistUserListAu102 As CUserInfoCollection = Nothing
                oRegistUserListAu102 = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, oRegistUserList)
                If Not WriteUserAuthData(oRegistUserListAu102, False) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                    Return False
                End If
            End If

            ' Runs after users are registered so that each Private box can be handed to its
            ' creator's user name, with the server index taken from the device's authentication
            ' server list.
            If Not ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, _
                                                   m_targetDevice.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList) Then
                LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                Return False
            End If

            ' Group owners are restored only when a simple track mode is set.
            If Not m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode = CAuthSetting.ETrackModeSimple.None Then
                If Not ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If
            End If

            If Not WritePublicUser() Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If


            '進捗(100％)：処理完了
            RaiseEvent NextProgress(100)

            ' The backup is deleted only on this path; every earlier failure leaves it on disk for
            ' the restore information set in the Finally block.
            File.Delete(SuperRestoreFileTmpPath)

            ' After the writes, authentication data is read back so the result device reflects
            ' what the device holds rather than what was sent.
            If Not GetAuthData() Then
                Return False
            End If

            m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

            'OpenAPIからAddress情報取得
            If m_DeviceManagementInfo.IsLoadFunction(EFunction.ADDRESS) Then
                '------------------------------------------------
                '　アドレス情報を取得する
                '------------------------------------------------
                If Not GetAddressData() Then
                    Return False
                End If

                ' Box names inside abbreviation and program key entries are refreshed from the
                ' current box list before the address data is copied into the result.
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
            End If

            If m_DeviceManagementInfo.IsLoadFunction(EFunction.ADMIN) Then
                '------------------------------------------------
                '　管理設定を取得する
                '------------------------------------------------
                If Not GetAdminData() Then
                    Return False
                End If
            End If


            Return True
        Catch ex As Exception
            ' An exception ends the run with False without setting LastError here; the Finally
            ' block still runs.
            Return False
        Finally
            Try
                'エラーコードが指定されていたら
                If LastError <> ESDKLIBERROR.NO_ERROR Then

                    ' Restore information is recorded only when a backup path was built, i.e. the
                    ' failure happened at or after the backup step; only the file name is stored,
                    ' and its folder is m_DataFolder.
                    If Not SuperRestoreFileTmpPath.Equals("") Then
                        '復元で使用する場合は置き場所とファイル名を指定する
                        m_DeviceManagementInfo.SuperRestoreInfo.Enable = True


                        '置き場所とファイル名を指定する
                        Dim oFileInfo As New FileInfo(SuperRestoreFileTmpPath)
                        m_DeviceManagementInfo.SuperRestoreInfo.FileName = oFileInfo.Name
                    End If
                    ' All conflict codes produce the same "ConflictData" log entry; other error
                    ' codes add no entry here.
                    Select Case LastError
                        Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                            log("ConflictData", False)
                        Case ESDKLIBERROR.CONFLICT_MARKETAREA
                            log("ConflictData", False)
                        Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
                            log("ConflictData", False)
                        Case ESDKLIBERROR.CONFLICT_AUTHDATA
                            log("ConflictData", False)
                    End Select
                End If


                'デバイスロック解除
                ExitDeviceLock()

                'ログアウト
                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                ' The device status is read after unlocking and before logout, between the two
                ' optional waits.
                GetDeviceStatus()

                Logout()

                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                ' The footer reflects LastError, not the return value, so a failure that left
                ' LastError at NO_ERROR is logged as a success.
                If LastError = ESDKLIBERROR.NO_ERROR Then
                    Me.myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                Else
                    Me.myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                End If
                ' The surrounding Try swallows any exception from unlocking, logging out or
                ' logging, so cleanup errors never replace the method's result.
                myLogger.Close()

            Catch ex As Exception
            End Try

        End Try


    End Function

#End Region

#Region "Boxタイプ変更関連メソッド"

    '   #### 名称   #### ChangeBoxTypeToPrivate
    '   #### 機能   #### privateボックスの所有者をユーザーに変更する
    '   #### 引数   #### ユーザーボックス一覧情報、ユーザー情報一覧、認証サーバー情報一覧
    '   #### 戻り値 #### 結果(成否)
    Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, _
                                              ByVal oUserInfoCollection As CUserInfoCollection, _
                                              ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
        ' Each box gets one AppReqChangeUserBoxOwner request making its creator the owner; only
        ' boxes whose attribute is exactly "Private" are sent.
        Dim msgRequest As String        'リクエストメッセージ
        Dim msgResponse As String       'レスポンスメッセージ
        Dim offset As Integer = 0       'オフセット
        Dim limit As Integer = 1000     'リミット
        Dim oUserBoxInfo As CBoxInfo    'ユーザーボックス情報
        Dim result As Boolean = True    '結果(成否)
        Dim sAuthId As Short            '認証サーバー番号
        ' Maps server name to server index for registered servers only; a repeated server name
        ' keeps the index of the last entry.
        Dim OwnerUserList As New Hashtable

        Try 'OpenAPI実行
            If Not oAuthenticationServerInfoList Is Nothing Then
                For Each oAuthenticationServerInfo As CAuthenticationServerInfo In oAuthenticationServerInfoList
                    If oAuthenticationServerInfo.IsEntry = True Then
                        OwnerUserList.Item(oAuthenticationServerInfo.ServerName) = Convert.ToInt16(oAuthenticationServerInfo.Index)
                    End If
                Next
            End If

            ' An empty box list sends no requests and returns True.
            For i As Integer = 0 To oUserBoxList.Count - 1  'ボックスすべてより
                oUserBoxInfo = oUserBoxList.Item(i)         'ボックス情報を取得

                If oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then  'Boxタイプがprivateの時

                    '認証サーバーの一覧からサーバー番号を取り出す
                    If OwnerUserList.Contains(oUserBoxInfo.ServerName) Then
                        sAuthId = Convert.ToInt16(OwnerUserList.Item(oUserBoxInfo.ServerName))
                        'リクエストメッセージの作成
                        msgRequest = String.Format( _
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
                        System.Security.SecurityElement.Escape(oUserBoxInfo.CreateInf.UserName), _
                        String.Format("<ServerIndex>{0}</ServerIndex>", _
                                      sAuthId.ToString), _
                        oUserBoxInfo.BoxID _
                        )
                    Else
                        ' Same request as above with the {3} slot empty, so NewOwnerInfo carries
                        ' only the user type and name.
                        msgRequest = String.Format( _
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
                        System.Security.SecurityElement.Escape(oUserBoxInfo.CreateInf.UserName), _
                        "", _
                        oUserBoxInfo.BoxID _
                        )
                    End If

                    ' Request and response are both written to the XML log under tags named after
                    ' this method, so a failing box can be matched with its exchange.
                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_In", msgRequest)

                    'SDK関数コール
                    msgResponse = m_Req.Request( _
                        "AppReqChangeUserBoxOwner" _
                        , offset _
                        , limit _
                        , msgRequest _
                    )

                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Out", msgResponse)
                    'レスポンスメッセージ格納
                    m_Response = msgResponse
                    'レスポンスメッセージ判定
                    If Not CMessageUtility.IsAck(msgResponse, m_MessageNamespace) Then
                        'フォルトメッセージを設定
                        m_Fault = CMessageUtility.GetFault(msgResponse, m_MessageNamespace)
                        ' On a non-ack reply the fault is kept in m_Fault for LastSdkErrorInfo and
                        ' LastOpenAPIErrorDetail; when CanContinueBoxChange is True the box is
                        ' skipped and the result stays True, otherwise processing stops at this
                        ' box.
                        log("ChangeBoxTypeToPrivate", False, oUserBoxInfo.BoxID, oUserBoxInfo.CreateInf.UserName)
                        If CanContinueBoxChange = True Then
                            Continue For
                        End If
                        result = False
                        Exit For
                    End If
                    log("ChangeBoxTypeToPrivate", True, oUserBoxInfo.BoxID, oUserBoxInfo.CreateInf.UserName)

                End If
            Next
        Catch ex As Exception 'OpenAPI実行時に例外発生
            ' An exception stops the loop; boxes already changed keep their new owner.
            result = False
            log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
        End Try

        Return result
    End Function

    '   #### 名称   #### ChangeBoxTypeToGroup
    '   #### 機能   #### groupボックスの所有者を部門に変更する
    '   #### 引数   #### ユーザーボックス一覧情報
    '   #### 戻り値 #### 結果(成否)
    Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
        ' Hands every box whose attribute is "Group" to the track recorded on the box, using the
        ' same continue-or-stop rule on a non-ack reply as ChangeBoxTypeToPrivate.
        Dim msgRequest As String        'リクエストメッセージ
        Dim msgResponse As String       'レスポンスメッセージ
        Dim offset As Integer = 0       'オフセット
        Dim limit As Integer = 1000     'リミット
        Dim oUserBoxInfo As CBoxInfo    'ユーザーボックス情報
        Dim result As Boolean = True    '結果(成否)

        Try 'OpenAPI実行
            For i As Integer = 0 To oUserBoxList.Count - 1  'ボックスすべてより
                oUserBoxInfo = oUserBoxList.Item(i)         'ボックス情報を取得

                If oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then  'Boxタイプがgroupの時

                    'リクエストメッセージの作成
                    msgRequest = String.Format( _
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
                          oUserBoxInfo.TrackID, _
                          oUserBoxInfo.TrackID, _
                          oUserBoxInfo.BoxID _
                          )

                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_In", msgRequest)

                    'SDK関数コール
                    msgResponse = m_Req.Request( _
                        "AppReqChangeUserBoxOwner" _
                        , offset _
                        , limit _
                        , msgRequest _
                    )

                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_Out", msgResponse)
                    'レスポンスメッセージ格納
                    m_Response = msgResponse

                    'レスポンスメッセージ判定
                    If Not CMessageUtility.IsAck(msgResponse, m_MessageNamespace) Then
                        'フォルトメッセージを設定
                        m_Fault = CMessageUtility.GetFault(msgResponse, m_MessageNamespace)
                        ' Log entries from this method use the tag "ChangeBoxTypeToPrivate_Group",
                        ' with the track ID in place of a user name.
                        log("ChangeBoxTypeToPrivate_Group", False, oUserBoxInfo.BoxID, oUserBoxInfo.TrackID)
                        If CanContinueBoxChange = True Then
                            Continue For
                        End If
                        result = False
                        Exit For
                    End If
                    log("ChangeBoxTypeToPrivate_Group", True, oUserBoxInfo.BoxID, oUserBoxInfo.TrackID)
                End If
            Next
        Catch ex As Exception 'OpenAPI実行時に例外発生
            result = False
            log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Hands every Private or Group box to the Public owner so the device no longer ties them to
    ''' users or tracks; other attributes are not touched.
    ''' </summary>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
        Dim msgRequest As String        'リクエストメッセージ
        Dim msgResponse As String       'レスポンスメッセージ
        Dim offset As Integer = 0       'オフセット
        Dim limit As Integer = 1000     'リミット
        Dim oUserBoxInfo As CBoxInfo    'ユーザーボックス情報
        Dim result As Boolean = True    '結果(成否)
        Dim sTrackID As String

        Try 'OpenAPI実行
            For i As Integer = 0 To oUserBoxList.Count - 1  'ボックスすべてより
                oUserBoxInfo = oUserBoxList.Item(i)         'ボックス情報を取得
                If oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then  'Boxタイプがgroupまたはprivateの時
                    ' Private boxes are sent with TrackID "1", Group boxes with their own track
                    ' ID; e.g. a Group box on track "7" is sent with TrackID 7.
                    If oUserBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        sTrackID = "1"
                    Else
                        sTrackID = oUserBoxInfo.TrackID
                    End If
                    'リクエストメッセージの作成
                    msgRequest = String.Format( _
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
                          sTrackID, _
                          oUserBoxInfo.BoxID _
                          )

                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_In", msgRequest)

                    'SDK関数コール
                    msgResponse = m_Req.Request( _
                        "AppReqChangeUserBoxOwner" _
                        , offset _
                        , limit _
                        , msgRequest _
                    )

                    myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_Out", msgResponse)
                    'レスポンスメッセージ格納
                    m_Response = msgResponse

                    'レスポンスメッセージ判定
                    If Not CMessageUtility.IsAck(msgResponse, m_MessageNamespace) Then
                        'フォルトメッセージを設定
                        m_Fault = CMessageUtility.GetFault(msgResponse, m_MessageNamespace)
                        log("ChangeBoxTypeToPublic", False, oUserBoxInfo.BoxID, "Public")
                        ' On a non-ack reply the same continue-or-stop rule applies as in the
                        ' other owner-change methods, governed by CanContinueBoxChange.
                        If CanContinueBoxChange = True Then
                            Continue For
                        End If
                        result = False
                        Exit For
                    End If
                    log("ChangeBoxTypeToPublic", True, oUserBoxInfo.BoxID, "Public")
                End If
            Next
        Catch ex As Exception 'OpenAPI実行時に例外発生
            result = False
            log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try

        Return result
    End Function

#End Region

#Region "ユーザー情報・部門情報の再採番関連メソッド"
    '2012.05.30追加
    ''' <summary>
    ''' 部門情報の再採番
    ''' </summary>
    ''' <param name="oTrackInfoCollection"></param>
    ''' <param name="oTrackIDLinkTable"></param>
    ''' <remarks></remarks>
    Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
        ' Renumbers tracks by position: IDs "5", "9", "12" become "1", "2", "3", and the table
        ' records "5"→"1", "9"→"2", "12"→"3"; if two tracks share an old ID, the later one's new
        ' ID wins.
        Dim before_trackId As String
        Dim after_trackId As String

        For i As Integer = 0 To (oTrackInfoCollection.Count - 1)
            before_trackId = oTrackInfoCollection.Item(i).TrackSetting.TrackID
            after_trackId = (i + 1).ToString()
            oTrackInfoCollection.Item(i).TrackSetting.TrackID = after_trackId
            ' The counter's ID is kept equal to the setting's ID, and the Appended flag marks each
            ' track for registration as new.
            oTrackInfoCollection.Item(i).TrackCounter.TrackID = after_trackId
            oTrackInfoCollection.Item(i).EditFlag = EEditFlag.Appended
            oTrackIDLinkTable.Item(before_trackId) = after_trackId
        Next
    End Sub
    ''' <summary>
    ''' 部門情報の再採番に伴うユーザー情報内容の更新
    ''' </summary>
    ''' <param name="oUserInfoCollection"></param>
    ''' <param name="oLinkHash"></param>
    ''' <remarks></remarks>
    Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
        ' Replaces each user's track ID through the link table, e.g. "9" becomes "2" with the
        ' table above; empty or Nothing IDs and IDs not in the table are left as they are.
        Dim trackId As String

        For i As Integer = 0 To (oUserInfoCollection.Count - 1)
            trackId = oUserInfoCollection.Item(i).AuthUserSetting.TrackID
            If Not trackId Is Nothing AndAlso Not trackId.Equals("") Then
                If oLinkHash.ContainsKey(trackId) Then
                    oUserInfoCollection.Item(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash.Item(trackId))
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' ユーザー情報の採番インクリメント
    ''' </summary>
    ''' <param name="oUserInfoCollection"></param>
    ''' <remarks></remarks>
    Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)
        ' Numbers users by position from "1", setting AuthNo in both the user setting and the
        ' counter and marking each user Appended; an empty collection is left unchanged.
        Dim after_authNo As String

        For i As Integer = 0 To (oUserInfoCollection.Count - 1)
            after_authNo = (i + 1).ToString()
            oUserInfoCollection.Item(i).AuthUserSetting.AuthNo = after_authNo
            oUserInfoCollection.Item(i).AuthCounter.AuthNo = after_authNo
            oUserInfoCollection.Item(i).EditFlag = EEditFlag.Appended
        Next
    End Sub
#End Region

#Region "IComExecutable実装"

    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            ' Holds Nothing until Execute copies the target device, unless a value was assigned
            ' through the setter.
            Return m_ResultDevice
        End Get
        Set(ByVal Value As CDevice)
            m_ResultDevice = Value
        End Set
    End Property

    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            ' Set once per Execute; False both for a missing target and for any failed step.
            Return m_ExecuteResult
        End Get
    End Property

    Public Property Parent() As Form Implements IComExecutable.Parent
        Get
            ' Must be set before a run that can show the audit-log dialogs, since progressSuspend
            ' and progressResume call Invoke on it.
            Return m_Parent
        End Get
        Set(ByVal Value As Form)
            m_Parent = Value
        End Set
    End Property

    Public Event PauseProgress(ByVal IsResume As Boolean) Implements IComExecutable.PauseProgress

    Public Shadows Event TakEnd() Implements IComExecutable.TakEnd

    Public Overloads Property DeviceManagementInfo() As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal Value As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            m_DeviceManagementInfo = Value
        End Set
    End Property

    ''' <summary>SDKエラーコードプロパティ</summary>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' The fault code is stored as a string and converted with CInt, so reading this needs
            ' m_Fault to be set and to hold a numeric code.
            Return CInt(m_Fault.faultcode)
        End Get
        Set(ByVal Value As Integer)
            m_Fault.faultcode = CStr(Value)
        End Set
    End Property

    ''' <summary>発生したエラーの種類を表すプロパティ</summary>
    Public Overloads Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal Value As ESDKLIBERROR)
            m_LastError = Value
        End Set
    End Property

    'SDKエラー詳細プロパティ
    Public Overloads Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            ' Unlike the fault code getter, this one returns an empty string when no fault was
            ' recorded.
            If m_Fault Is Nothing Then
                Return ""
            End If
            Return m_Fault.faultstring
        End Get
        Set(ByVal Value As String)
            m_Fault.faultstring = Value
        End Set
    End Property


    ''' <summary>実処理の進捗状況を表すイベント</summary>
    Public Event NextProgress As IComExecutable.NextProgressEventHandler Implements IComExecutable.NextProgress

    '-------------------------------------------------------------
    '   管理情報-権限情報指定のロード機能の確認
    '-------------------------------------------------------------
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

        ' True when any of the ADMIN, AUTHENTICATION or ADDRESS functions is configured to load
        ' from the device.
        If isLoadFromDevice(_DeviceManagementInfo, EFunction.ADMIN) Then
            Return True
        ElseIf isLoadFromDevice(_DeviceManagementInfo, EFunction.AUTHENTICATION) Then
            Return True
        ElseIf isLoadFromDevice(_DeviceManagementInfo, EFunction.ADDRESS) Then
            Return True
        End If
        Return False
    End Function

    '-------------------------------------------------------------
    '   管理情報-権限情報指定のロード機能の確認
    '-------------------------------------------------------------
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
        Dim LoadConfig As CLoadConfig
        ' A function's config counts only when DoLoad is set and its load option is OnDevice.
        LoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

        If LoadConfig.DoLoad AndAlso LoadConfig.LoadOption = ELoadOption.OnDevice Then
            Return True
        End If
        Return False

    End Function
#End Region

#Region "処理一時停止・再開関連"
    '--------------------------------------------------
    '　処理の一時中断
    '--------------------------------------------------
    Private Sub progressSuspend()

        ' Listeners learn of the pause before the form is disabled; progressResume re-enables the
        ' form first and then raises PauseProgress(True), reversing this order.
        RaiseEvent PauseProgress(False)

        ' Invoke blocks until ParentEnable has run on the form's owning thread, so the form is
        ' disabled before the dialog appears.
        m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), False)
    End Sub
    '--------------------------------------------------
    '　処理の再開
    '--------------------------------------------------
    Private Sub progressResume()
        m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), True)
        RaiseEvent PauseProgress(True)
    End Sub

    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Returns an empty string when no logger exists, otherwise the logger's file name.
            If (myLogger Is Nothing) Then
                Return ""
            End If
            Return myLogger.FileName
        End Get
    End Property

    Private Sub ParentEnable(ByVal IsEnable As Boolean)
        m_Parent.Enabled = IsEnable
    End Sub
#End Region

#Region "NextDeviceイベント"
    Public Event NextDevice As IComExecutable.NextDeviceEventHandler Implements IComExecutable.NextDevice
#End Region

#Region "BoxDeleteOption"
    ''' <summary>
    ''' Defaults to E_Public; the property offers only a setter.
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
