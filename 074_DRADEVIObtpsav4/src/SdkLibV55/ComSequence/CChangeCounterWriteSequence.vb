' Runs a counter-change write against one device. Execute snapshots the target device's
' device-side data (DeviceDataB02) and its edited data (DeviceData), calls WriteDeviceInfo, and on
' success assembles the result device that the Device property returns. WriteDeviceInfo connects,
' logs in, locks the device, checks the audit log, and refuses the write if the data has changed.
' It then saves an encrypted backup and rewrites the device: boxes move to Public ownership,
' authentication, tracks and users are rewritten with renumbered IDs, and box owners are restored.
' The three box-owner methods send the same request shape, and the error properties expose
' LastError and the fault from the last rejected response.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Box
Imports DRADEVIO.bt.psa.v4.BackupV55
Imports DRADEVIO.bt.psa.v4.Utility

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Converter

Imports System.Threading

Namespace SdkLibV55.ComSequence

    ''' <summary>
    ''' Driven through IComExecutable: the caller sets DeviceManagementInfo, and Parent where
    ''' dialogs can appear, then calls Execute. Afterwards it reads ExecuteResult, Device and the
    ''' error properties, and waits for TakEnd.
    ''' </summary>
    Public Class CChangeCounterWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Signature of ParentEnable, so that method can be passed to Control.Invoke and run on the
        ''' thread that owns the parent form.
        ''' </summary>
        Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

        ''' <summary>
        ''' Device returned through the Device property. Execute replaces it with a copy of the
        ''' target on each run that has a target, and fills its data sections only when the write
        ''' succeeds.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key passed to CBackupDataFactory.SaveWithCryptoTo when the pre-write backup file is
        ''' saved.
        ''' </summary>
        Private m_CryptoKey As String

        ''' <summary>
        ''' The folders go to the base class, and WriteDeviceInfo writes its backup file into the
        ''' data folder. The device is kept in the inherited m_targetDevice and is edited in place
        ''' during the write.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            Me.m_CryptoKey = _CryptoKey
            Me.m_targetDevice = _TargetDevice


        End Sub


#Region "IComExecutable"

        ''' <summary>
        ''' Outcome of the last Execute. It is False when there is no target device or when
        ''' WriteDeviceInfo returns False.
        ''' </summary>
        Private m_ExecuteResult As Boolean

        Public Sub Execute() Implements IComExecutable.Execute
            ' Pumps pending window messages before the long blocking sequence. Progress is then
            ' raised at 10 here, at 20 through 100 inside WriteDeviceInfo, and at 100 again here.
            System.Windows.Forms.Application.DoEvents()
            RaiseEvent NextProgress(10)
            ' With no target nothing is written and ExecuteResult is False, but TakEnd is still
            ' raised. m_LastError is reset only after this check, so this path keeps the previous
            ' run's error code and result device.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Return
            End If
            m_ResultDevice = m_targetDevice.Copy()
            m_LastError = ESDKLIBERROR.NO_ERROR
            ' m_BeforeDeviceData is the device-side snapshot and m_AfterDeviceData the edited
            ' data. WriteDeviceInfo compares against the first and writes from a copy of the
            ' second, so both must be set before it runs; calling it directly without Execute
            ' needs them assigned first.
            Me.m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
            Me.m_AfterDeviceData = m_targetDevice.DeviceData.Copy
            'WriteDeviceInfo実施
            m_ExecuteResult = WriteDeviceInfo()
            RaiseEvent NextProgress(100)
            ' Builds the result from the pre-write snapshot, then overwrites Authentication,
            ' Address and DeviceAdminSetting with the target's DeviceDataB02 sections as
            ' WriteDeviceInfo left them after its re-reads. DeviceDataB02 is then set to a copy of
            ' the assembled DeviceData so both views agree. On failure only the sections
            ' WriteDeviceInfo copied into the result have changed.
            If m_ExecuteResult = True Then
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy()
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
            End If

            RaiseEvent TakEnd()

        End Sub

        'v4.1.0.0 XMLLog出力対応
        Public Function WriteDeviceInfo() As Boolean
            ' Performs the whole write and returns True only when every step, including the
            ' closing re-reads, succeeds. ret is set only at the end of the Try block, so any
            ' early Return or caught exception yields False. LastError names the failing step,
            ' except where a Get call returns False without a code being assigned here.
            Dim ret As Boolean
            ' Stays empty until the backup path is built. The Finally block treats an empty name
            ' as a failure before the backup step and then records no restore information.
            Dim fileName As String = ""
            LastError = ESDKLIBERROR.NO_ERROR
            Dim AuditLogStatus As EAuditLogStatus

            RaiseEvent NextProgress(20)

            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeCounter"))
            'Connect
            If Connect(Me.m_DeviceManagementInfo) = False Then
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If
            RaiseEvent NextProgress(30)

            'Login
            If Login() = False Then
                LastError = ESDKLIBERROR.LOGIN
                Return False
            End If
            ' The same AFTER_LOGIN_WAIT pause, skipped when zero, is applied after login, after
            ' unlocking and after logout.
            If AFTER_LOGIN_WAIT <> 0 Then
                ' ログイン後スリープ
                Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            'Get SupportFunctionList
            If GetDeviceInfo_SupportFunction() = False Then
                ' This failure is still outside the Try, so cleanup is done inline: logout, error
                ' footer and log close. No unlock is needed because no lock has been requested
                ' yet.
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If

            ' From here every Return passes through Finally, which unlocks, logs out, writes the
            ' footer and closes the log. ExitDeviceLock is called even when EnterDeviceLock itself
            ' failed.
            Try
                'EnterDeviceLock
                If EnterDeviceLock() = False Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                ' Audit Logの残数をチェック。先にAuditLogを確認して不足する可能性がある場合は書き込み処理を行わずにエラー終了する
                If Not GetAuditLogStatus(AuditLogStatus) Then
                    ' A failed status query is reported as GET_SUPPORTFUNCTION. A Full log shows
                    ' an error dialog and cancels, and NearFull asks Yes/No, where No cancels and
                    ' Yes continues. Any other status continues without a dialog, and both cancels
                    ' set USER_CANCEL.
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                If AuditLogStatus = EAuditLogStatus.Full Then
                    Dim dispMsg As New CMessageBox
                    ' Progress is paused and the parent form disabled while the modal dialog is
                    ' open, then restored. Both helpers call Invoke on Parent, so Parent must be
                    ' set whenever this branch can be reached.
                    progressSuspend()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                ElseIf AuditLogStatus = EAuditLogStatus.NearFull Then
                    Dim dispMsg As New CMessageBox
                    progressSuspend()
                    If (CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No) Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If

                RaiseEvent NextProgress(40)
                '実機情報を取得する(共通して使用する情報)
                If GetAdminDataCommon() = False Then
                    Return False
                End If
                '認証情報を取得する
                If GetAuthData() = False Then
                    Return False
                End If

                '実機のBOX情報を更新する。(削除されたBOX、追加されたことをキャッチできるようにする。
                '認証情報の変更チェックのため)

                If GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                    LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If
                '実機から取得した情報と差があるかチェックする。
                If m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) = False Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' The security mode here, and the market area below, must be equal in the
                ' device-side data and the edited data. A mismatch aborts before the backup and
                ' before anything is written to the device.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) = False Then
                    LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False

                End If

                'V3.5.00より追加
                '	市場フラグ不一致エラー処理
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) = False Then
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If


                RaiseEvent NextProgress(50)
                'バックアップを実行する.
                fileName = Me.m_DataFolder & IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.System)

                Dim backupdata As CCommonBackupContainer

                Dim saveresult As Boolean
                ' The backup is built from the target device before its DeviceData is replaced
                ' below, typed as a ChangeCounter backup and saved encrypted with m_CryptoKey.
                ' Nothing is written to the device unless this save succeeds.
                backupdata = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(Me.m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.ChangeCounter)
                saveresult = CBackupDataFactory.SaveWithCryptoTo(backupdata, fileName, Me.m_CryptoKey)
                If saveresult = False Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                'バックアップの後、ExeuteResultのベースデータをAfterDeviceDataへ置き換える。
                m_targetDevice.DeviceData = Me.m_AfterDeviceData.Copy

                RaiseEvent NextProgress(60)
                Dim ShouldPrivate As Boolean = True
                If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer = True) Then
                    ShouldPrivate = False
                End If
                '''''' 1.Public でない場合に、Publicにする。
                'AuthenticationがOffの場合に、Privateだったとしても、かまわずPublic化する。
                If ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) = False Then
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                '''''' 2.認証情報を設定する
                saveresult = WriteAuthentication()

                If saveresult = False Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                '''''' 3.ユーザー情報（全部）の削除
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    saveresult = DeleteUserAll(False)
                    If saveresult = False Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                '''''' 4.トラック情報の削除

                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    saveresult = DeleteTrackAll(False)
                    If saveresult = False Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                ' Tracks are renumbered 1 to n in collection order before registration, and the
                ' table maps each old TrackID to its new one so user links can follow. For
                ' example, tracks 5 and 9 become 1 and 2, giving the table 5 to 1 and 9 to 2.
                Dim trackIDLink_Table As New Hashtable
                renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, trackIDLink_Table)
                ' expect trackSetting, trackCounter
                saveresult = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                If saveresult = False Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                RaiseEvent NextProgress(70)
                ' Counters are written with the same renumbered IDs, which renumberTrackID placed
                ' on both TrackSetting and TrackCounter.
                saveresult = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)

                If saveresult = False Then
                    LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                    Return False
                End If

                ' User TrackID links are remapped through the table before the users are
                ' registered. AuthNo is then renumbered in user order on both the user setting and
                ' its counter.
                updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, trackIDLink_Table)
                renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)
                ''''''6.ユーザー情報の登録
                RaiseEvent NextProgress(90)
                saveresult = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                If saveresult = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If
                ''''''7.ユーザー情報のカウンタ設定
                saveresult = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)

                If saveresult = False Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                ''''''8.ユーザー情報の登録　カード認証の場合

                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") = True Then

                    ' Card authentication writes auth data for every user in the edited
                    ' collection. Biometric authentication writes only the narrowed list built
                    ' below, and any other DeviceAuthMethod writes no per-user auth data.
                    saveresult = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)
                    If saveresult = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If

                    ' 生体認証の場合
                ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") = True Then
                    ' The registration list is built from the whole target device, then narrowed
                    ' against the device-side user collection to give the users actually written.
                    Dim registUserlist As CUserInfoCollection
                    registUserlist = CAuthDataUtility.CreateRegistUserList(m_targetDevice)

                    '可変地のデータをデータコレクションに詰め込む
                    Dim biometricRegistUserList As CUserInfoCollection = Nothing

                    '以下で、IDのみ登録したい人、指を登録したい人のコレクションが作成される　
                    '　外国の場合は全てのユーザーが対象
                    biometricRegistUserList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserlist)

                    saveresult = Me.WriteUserAuthData(biometricRegistUserList, False)

                    If saveresult = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If


                ''''''9.Boxのオーナー変更
                '各BOXのオーナーを個別に変更する(OpenAPIが変わる)
                saveresult = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)

                ' Private boxes go back to their creator user, with a server index when the box's
                ' server name matches an entry server in the device-side authentication settings.
                If saveresult = False Then
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If

                ' Group boxes get a track owner only when SimpleTrackMode is not None; otherwise
                ' they keep the Public owner set in step 1.
                If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
                    saveresult = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    If saveresult = False Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If

                ' The public user's information is written last, after all ownership changes, and
                ' its failure is reported as SET_AUTHSETTING.
                saveresult = WritePublicUser()

                '''''' パブリックユーザーのユーザー情報登録
                If saveresult = False Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' The backup file is deleted only after every write step has succeeded. On any
                ' earlier failure it stays on disk, and the Finally block records its name for
                ' restoring.
                RaiseEvent NextProgress(100)


                '削除
                System.IO.File.Delete(fileName)

                '''共通APIを再取得
                saveresult = GetAuthData()
                ' Authentication is re-read and copied into the result. Address and AdminSetting
                ' are re-read only when those functions are loaded for this device, and any failed
                ' re-read makes the call return False even though the write itself completed.
                If saveresult = False Then
                    Return False
                End If

                'ExecuteResultへの反映
                'AuthDataの反映
                'Addressの再取得
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) = True Then
                    saveresult = GetAddressData()
                    If saveresult = False Then
                        Return False
                    End If
                    ' Refreshes the box names in the abbreviation and program-key address entries
                    ' from the current user box list before the address data is copied into the
                    ' result.
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()

                End If

                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.AdminSetting) = True Then
                    '管理情報を再取得
                    saveresult = GetAdminData()
                    If saveresult = False Then
                        Return False
                    End If

                End If

                ret = True

            Catch ex As Exception
                ' An exception with no error recorded yet becomes SET_AUTHSETTING only while the
                ' backup file exists, that is, between its save and its deletion. Otherwise
                ' LastError keeps its value. The exception is not rethrown, and ret stays False.
                If LastError = ESDKLIBERROR.NO_ERROR AndAlso System.IO.File.Exists(fileName) Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                End If
            Finally
                Try
                    ' For any recorded error after the backup path was built, SuperRestoreInfo is
                    ' enabled with the file name alone, without its folder. For example, a full
                    ' path ending in x.bak is stored as x.bak.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        If fileName.Equals("") = False Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim fi As New IO.FileInfo(fileName)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = fi.Name
                        End If

                        'v4.1.0.0 ログ文言の変更
                        Select Case LastError
                            ' All four conflict codes write the same ConflictData failure entry;
                            ' other error codes add no entry here.
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                '検出情報から、Function 固有の書き込み関連チェックから呼ばれることが保証されている
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_MARKETAREA
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                log("ConflictData", False)
                        End Select
                    End If

                    'Device Status Delete
                    ExitDeviceLock()
                    ' Unlocking, waiting, querying device status, logging out and waiting again
                    ' run on every exit from the outer Try. The inner Try swallows any exception,
                    ' so cleanup cannot change the return value.
                    If AFTER_LOGIN_WAIT <> 0 Then
                        ' ログイン後スリープ
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    GetDeviceStatus()

                    Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        ' ログイン後スリープ
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' The footer is chosen from LastError alone, not from ret.
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    myLogger.Close()

                Catch ex As Exception

                End Try
            End Try

            Return ret

        End Function


        ''' <summary>
        ''' Sends one AppReqChangeUserBoxOwner request per Private box, making the box's creator the
        ''' owner, with the name XML-escaped (a&amp;b is sent as a&amp;amp;b). It returns True
        ''' unless a rejected box stops the loop or an exception occurs. When CanContinueBoxChange
        ''' is set, a rejection is only logged and skipped, so True can still mean some boxes
        ''' failed.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
            Dim ret As Boolean = True
            Dim requesttemplate As String
            Dim xmlstring As String
            Dim index As Integer = 0
            Dim serverIndex As Int16
            Dim timeout As Integer = 1000

            ' Maps each entry server's name to its index as Int16. A later server with the same
            ' name overwrites the earlier mapping.
            Dim servernamedictionary As New Hashtable

            Dim response As String

            Try
                If oAuthenticationServerInfoList Is Nothing = False Then
                    For Each authserverInfo As CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If authserverInfo.IsEntry = True Then
                            servernamedictionary(authserverInfo.ServerName) = Convert.ToInt16(authserverInfo.Index)
                        End If
                    Next
                End If

                Dim userbox As CBoxInfo
                For i As Integer = 0 To oUserBoxList.Count - 1
                    userbox = oUserBoxList(i)
                    If userbox.ComInf.BoxAttribute.Attribute = "Private" Then
                        ' A box whose server name matches an entry server gets a ServerIndex
                        ' element inside NewOwnerInfo. Any other Private box is sent with the
                        ' fourth format slot empty, so no ServerIndex is sent.
                        If servernamedictionary.Contains(userbox.ServerName) Then

                            serverIndex = Convert.ToInt16(servernamedictionary.Item(userbox.ServerName))

                            requesttemplate = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                "<LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo>" &
                                "<BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"

                            xmlstring = String.Format(requesttemplate, m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(userbox.CreateInf.UserName),
                                                      String.Format("<ServerIndex>{0}</ServerIndex>", serverIndex.ToString), userbox.BoxID)

                            myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_In", xmlstring)
                            response = m_Req.Request("AppReqChangeUserBoxOwner", index, timeout, xmlstring)
                            myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Out", response)

                            ' m_Response and m_Fault keep the last response and the last fault.
                            ' LastSdkErrorInfo and LastOpenAPIErrorDetail read them after the
                            ' sequence ends.
                            m_Response = response
                            If CMessageUtility.IsAck(response, m_MessageNamespace) = False Then
                                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                log("ChangeBoxTypeToPrivate", False, userbox.BoxID, userbox.CreateInf.UserName)
                                If CanContinueBoxChange = True Then
                                    Continue For
                                Else
                                    ret = False
                                    Exit For
                                End If
                            Else
                                log("ChangeBoxTypeToPrivate", True, userbox.BoxID, userbox.CreateInf.UserName)
                            End If

                        Else

                            requesttemplate = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                            "<LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo>" &
                            "<BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"

                            xmlstring = String.Format(requesttemplate, m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(userbox.CreateInf.UserName), "", userbox.BoxID)

                            myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_In", xmlstring)
                            response = m_Req.Request("AppReqChangeUserBoxOwner", index, timeout, xmlstring)
                            myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Out", response)

                            m_Response = response
                            If CMessageUtility.IsAck(response, m_MessageNamespace) = False Then
                                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                log("ChangeBoxTypeToPrivate", False, userbox.BoxID, userbox.CreateInf.UserName)
                                If CanContinueBoxChange = True Then
                                    Continue For
                                Else
                                    ret = False
                                    Exit For
                                End If
                            Else
                                log("ChangeBoxTypeToPrivate", True, userbox.BoxID, userbox.CreateInf.UserName)
                            End If
                        End If
                    End If
                Next

            Catch ex As Exception
                ' An exception stops the loop at the current box. Boxes already processed keep
                ' their new owner, and the log entry uses Exception in place of the box and user.
                ret = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

            Return ret

        End Function

        ''' <summary>
        ''' Makes every Group box owned by a track: the box's TrackID fills both UserName and
        ''' TrackID, with ServerIndex fixed at 1. Rejections are handled as in
        ''' ChangeBoxTypeToPrivate, including the CanContinueBoxChange skip, and log under the
        ''' ChangeBoxTypeToPrivate_Group key.
        ''' </summary>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim ret As Boolean = True
            Dim xmlstring As String
            Dim index As Integer = 0
            Dim timeout As Integer = 1000

            Dim request As String
            Dim response As String

            Try
                Dim userbox As CBoxInfo
                For i As Integer = 0 To oUserBoxList.Count - 1
                    userbox = oUserBoxList(i)
                    If userbox.ComInf.BoxAttribute.Attribute = "Group" Then

                        request = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                        "<LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName>" &
                        "<ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"

                        xmlstring = String.Format(request, m_AuthKey, m_LockKey, userbox.TrackID, userbox.TrackID, userbox.BoxID)

                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_In", xmlstring)
                        response = m_Req.Request("AppReqChangeUserBoxOwner", index, timeout, xmlstring)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_Out", response)
                        m_Response = response
                        If CMessageUtility.IsAck(response, m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate_Group", False, userbox.BoxID, userbox.TrackID)
                            If CanContinueBoxChange = True Then
                                Continue For
                            Else
                                ret = False
                                Exit For
                            End If
                        Else
                            log("ChangeBoxTypeToPrivate_Group", True, userbox.BoxID, userbox.TrackID)
                        End If
                    End If
                Next
            Catch ex As Exception
                ret = False
                log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try

            Return ret

        End Function

        ''' <summary>
        ''' Moves every Group and Private box to the Public user with ServerIndex 1; boxes with any
        ''' other attribute are skipped without a request. An empty list sends nothing and returns
        ''' True.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim ret As Boolean = True
            Dim xmlstring As String
            Dim index As Integer = 0
            Dim timeout As Integer = 1000
            Dim request As String
            Dim response As String
            Dim trackID As String
            Try
                Dim userbox As CBoxInfo
                For i As Integer = 0 To oUserBoxList.Count - 1
                    userbox = oUserBoxList(i)
                    If userbox.ComInf.BoxAttribute.Attribute = "Group" Or userbox.ComInf.BoxAttribute.Attribute = "Private" Then

                        ' Private boxes are sent with TrackID 1, and Group boxes with their own
                        ' TrackID, so a Group box with TrackID 7 is sent with 7.
                        If userbox.ComInf.BoxAttribute.Attribute = "Private" Then
                            '3.5.0における変更点　すべてTrackID=1にする。（または server info index = 1）
                            trackID = "1"
                        Else
                            trackID = userbox.TrackID
                        End If

                        request = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                        "<LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName>" &
                        "<ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"

                        xmlstring = String.Format(request, m_AuthKey, m_LockKey, trackID, userbox.BoxID)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_In", xmlstring)
                        response = m_Req.Request("AppReqChangeUserBoxOwner", index, timeout, xmlstring)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_Out", response)
                        m_Response = response
                        ' A rejected box is logged. When CanContinueBoxChange is set it is skipped
                        ' so the rest still become Public; otherwise the loop stops and False is
                        ' returned.
                        If CMessageUtility.IsAck(response, m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            log("ChangeBoxTypeToPublic", False, userbox.BoxID, "Public")
                            If CanContinueBoxChange = True Then
                                Continue For
                            Else
                                ret = False
                                Exit For
                            End If
                        Else
                            log("ChangeBoxTypeToPublic", True, userbox.BoxID, "Public")
                        End If
                    Else
                        Continue For
                    End If
                Next
            Catch ex As Exception
                ret = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            Return ret

        End Function

        ''' <summary>
        ''' Rewrites the collection in place: the item at position i gets TrackID i+1 on both its
        ''' setting and counter and is flagged Modified, and the table records old to new. If two
        ''' tracks shared an old ID, the table keeps the later mapping. This must run before
        ''' updateLinkTrackID, which reads the table.
        ''' </summary>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
            For i As Integer = 0 To oTrackInfoCollection.Count - 1
                Dim before_trackid As String = oTrackInfoCollection(i).TrackSetting.TrackID
                Dim after_trackid As String = (i + 1).ToString

                oTrackInfoCollection(i).TrackSetting.TrackID = after_trackid
                oTrackInfoCollection(i).TrackCounter.TrackID = after_trackid
                oTrackInfoCollection(i).EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified

                oTrackIDLinkTable.Item(before_trackid) = after_trackid
            Next
        End Sub

        ''' <summary>
        ''' Replaces each user's TrackID with its mapped new ID; with the table 9 to 2, a user
        ''' linked to 9 becomes 2. Users with no TrackID, an empty one, or one missing from the
        ''' table keep their value.
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                Dim now_trackid As String = oUserInfoCollection(i).AuthUserSetting.TrackID
                If now_trackid Is Nothing = False AndAlso now_trackid.Equals("") = False AndAlso oLinkHash.ContainsKey(now_trackid) Then
                    oUserInfoCollection(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash.Item(now_trackid))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Assigns AuthNo 1 to n in collection order to both the user setting and the counter, and
        ''' flags each user Modified. Numbers become contiguous whatever they were: users numbered
        ''' 3, 8 and 12 become 1, 2 and 3.
        ''' </summary>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                Dim authno As String = (i + 1).ToString
                oUserInfoCollection(i).AuthUserSetting.AuthNo = authno
                oUserInfoCollection(i).AuthCounter.AuthNo = authno
                oUserInfoCollection(i).EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
            Next
        End Sub

        ''' <summary>
        ''' Returns the result device built by Execute. A value set here is replaced the next time
        ''' Execute runs with a target.
        ''' </summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Set(ByVal value As DataObjectV55.CDevice)
                Me.m_ResultDevice = value
            End Set
            Get
                Return Me.m_ResultDevice
            End Get
        End Property

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' Form that owns the audit-log dialogs and is disabled while they are shown.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property
        Public Event PauseProgress(ByVal IsResume As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd

        ''' <summary>
        ''' Holds the connection details, host address, load configuration and restore information.
        ''' WriteDeviceInfo reads it and may update SuperRestoreInfo, so it must be set before
        ''' Execute.
        ''' </summary>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property


#End Region

#Region "ChangeBoxOwner Option"

        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

#End Region

#Region "Property"

        ''' <summary>
        ''' LastSDKError2のWrapperPropery
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' faultcode is stored as text and converted with CInt, so it must hold a numeric
                ' string. The setter stores the number back as text.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = CStr(value)
            End Set
        End Property

        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' Returns an empty string until a rejected response has set m_Fault.
                If m_Fault Is Nothing = True Then
                    Return ""
                End If
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property
        Public Event NextProgress(ByVal percentToAdd As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' True when AdminSetting, Authentication or Address is configured to load from the device.
        ''' They are checked in that order, stopping at the first match.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.AdminSetting) = True Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Authentication) = True Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.Address) = True Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' A function counts only when its load config has DoLoad set and LoadOption is FromDevice;
        ''' DoLoad with any other option gives False.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim loadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If loadConfig.DoLoad AndAlso loadConfig.LoadOption = CEnumDefine.ELoadOption.FromDevice Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Pauses progress before disabling the parent form, and progressResume reverses the order.
        ''' Invoke runs ParentEnable on the thread that owns the form, so the Enabled change is made
        ''' there.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), False)
        End Sub

        Private Sub progressResume()
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), True)
            RaiseEvent PauseProgress(True)
        End Sub

        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string when no logger exists.
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub

        Public Event NextDevice As IComExecutable.NextDeviceEventHandler Implements IComExecutable.NextDevice

#End Region

    End Class

End Namespace
