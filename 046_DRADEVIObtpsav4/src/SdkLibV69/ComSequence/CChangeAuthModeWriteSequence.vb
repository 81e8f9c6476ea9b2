' Changes a device's authentication mode in one locked session and reports the outcome through
' IComExecutable. Execute snapshots the target device, runs WriteDeviceInfo, and on success builds
' m_ResultDevice from the snapshot plus the values read back from the device, then raises TakEnd.
' WriteDeviceInfo first connects and logs in. It then checks the audit log and rereads the device.
' It refuses to write if authentication, security or market area no longer match. Otherwise it
' saves an encrypted backup, clears old tracks and users, writes the new setting, registers
' renumbered tracks and users, and moves box owners. The private helpers renumber IDs in place and
' send box owner requests through the base class's request channel, keys and fault fields. Once
' its Try block is entered, the Finally block releases the lock and logs out, and it marks the
' backup for restore when an error follows the save.
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.BackupV69

Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement


Namespace SdkLibV69.ComSequence

    ''' <summary>
    ''' Inherits the connection, login, lock, read and write steps from CSdkSequence and exposes
    ''' them to the caller through the IComExecutable members declared below.
    ''' </summary>
    Public Class CChangeAuthModeWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

#Region "Event"
        Public Event OnProgress(ByVal percentage As Integer)
#End Region

#Region "Private Member"
        ''' <summary>
        ''' What the Device property hands back; Execute builds it from Copy() results of the target
        ''' device rather than returning the target itself.
        ''' </summary>
        Private m_ResultDevice As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice
        ''' <summary>
        ''' Key passed to SaveWithCryptoTo when the backup is written before any change reaches the
        ''' device.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Outcome of the last Execute: false when no target device was given or when
        ''' WriteDeviceInfo returned False.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner window for the audit-log dialogs and the control that progressSuspend and
        ''' progressResume disable through Invoke; it must be set through Parent before a near-full
        ''' or full audit log can be reported.
        ''' </summary>
        Private m_Parent As Form
        ''' <summary>
        ''' Defaults to E_Public; this class only tests for E_Delete, which makes the clear step
        ''' pass True to DeleteTrackAll or DeleteUserAll when the new setting turns tracks or user
        ''' authentication off.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
#End Region


#Region "Private Delegate Method for WinForm"
        ''' <summary>
        ''' Has the same signature as ParentEnable so that call can be marshalled to the window's
        ''' thread with Control.Invoke.
        ''' </summary>
        Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)
#End Region


#Region "Interface"

        ''' <summary>
        ''' Only stores its arguments; DeviceManagementInfo must still be set before Execute,
        ''' because WriteDeviceInfo connects with it and builds the backup name from its host
        ''' address.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice,
                       ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            Me.m_targetDevice = _TargetDevice
        End Sub

        ''' <summary>
        ''' Runs synchronously and blocks while the device work goes on; progress and completion
        ''' reach the caller only through NextProgress and TakEnd.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute

            ' Lets pending window messages run once before the long blocking device work starts.
            Application.DoEvents()
            RaiseEvent NextProgress(10)

            ' With no target the sequence ends at once: ExecuteResult is false, TakEnd fires and
            ' NextProgress never reaches 100.
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Return
            End If

            ' Snapshots are taken before any device call: m_BeforeDeviceData holds DeviceDataB02
            ' and m_AfterDeviceData holds DeviceData, and WriteDeviceInfo both compares against
            ' and restores from them.
            m_ResultDevice = m_targetDevice.Copy()
            m_LastError = ESDKLIBERROR.NO_ERROR
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

            m_ExecuteResult = WriteDeviceInfo()

            RaiseEvent NextProgress(100)

            ' On success the result starts from the DeviceDataB02 snapshot, then takes
            ' authentication, boxes, address, admin setting and admin device info from the
            ' target's DeviceDataB02 as it stands after WriteDeviceInfo's final reads.
            If m_ExecuteResult Then
                m_ResultDevice.DeviceDataB01 = Me.m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData = Me.m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()

                ' 管理ボックス追加処理
                m_ResultDevice.DeviceData.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                m_ResultDevice.DeviceData.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy()

                ' QA0362 Bug #0000426 管理者設定及び端末情報を更新
                m_ResultDevice.DeviceData.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                ' 管理者設定内のデバイス情報を更新
                m_ResultDevice.AdminDeviceInfo = Me.m_targetDevice.AdminDeviceInfo.Copy()

                ' Makes DeviceDataB02 a copy of the finished DeviceData, so both views of the
                ' result device hold the same values.
                m_ResultDevice.DeviceDataB02 = Me.m_ResultDevice.DeviceData.Copy()
            End If

            ' Raised on success and on failure alike; the caller tells them apart through
            ' ExecuteResult and LastErrorInfo.
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' Returns True only when every step through the final box read succeeded; on failure
        ''' LastError names the failing step, except where a read helper returns False and no code
        ''' is set here.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean '実施処理
            ' Stays empty until the backup below is saved.
            Dim PATH As String = ""

            LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(20)

            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeAuthMode"))

            ' Failures at connect and login return before the Try block, so no lock release or
            ' logout runs on those paths; the support-function failure logs out and closes the log
            ' itself.
            If Not Connect(m_DeviceManagementInfo) Then
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If

            RaiseEvent NextProgress(30)

            If Not Login() Then
                LastError = ESDKLIBERROR.LOGIN
                Return False
            End If

            ' AFTER_LOGIN_WAIT is a pause in milliseconds given to Thread.Sleep, and zero skips
            ' it; the same pause follows the lock release and the logout in Finally.
            If AFTER_LOGIN_WAIT <> 0 Then
                Thread.Sleep(AFTER_LOGIN_WAIT)
            End If


            If Not GetDeviceInfo_SupportFunction() Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If

            Try
                ' From here every return passes through Finally, which calls ExitDeviceLock and
                ' Logout even when EnterDeviceLock itself failed.
                If Not EnterDeviceLock() Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                Dim auditLogStatus As EAuditLogStatus
                ' A failed audit status read reuses GET_SUPPORTFUNCTION as its error code.
                If Not GetAuditLogStatus(auditLogStatus) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' A full audit log stops the change with USER_CANCEL after an error dialog;
                ' progress is paused and the parent disabled while the dialog is open.
                If auditLogStatus = EAuditLogStatus.Full Then
                    Dim msgbox As New CMessageBox
                    progressSuspend()
                    Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If

                ' A nearly full log asks the user: No cancels with USER_CANCEL, while Yes resumes
                ' progress and carries on.
                If auditLogStatus = EAuditLogStatus.NearFull Then
                    Dim msgbox As New CMessageBox
                    progressSuspend()
                    If Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If

                RaiseEvent NextProgress(40)


                ' These reads return False without a code being set here, so whatever LastError
                ' they leave is what the caller sees.
                If Not GetAdminDataCommon() Then
                    Return False
                End If

                ' After these reads three checks compare device values with the snapshots.
                ' Authentication in DeviceDataB02 must equal the one taken in Execute. Security
                ' and market area in DeviceDataB02 must equal those in DeviceData. Any difference
                ' stops before the backup with a CONFLICT_ code, which Finally logs as
                ' ConflictData.
                If Not GetAuthData() Then
                    Return False
                End If

                ' 認証方式が予定通りに変更されているか
                If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication()) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' 管理者設定の内容に変わりはないか
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                    LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If

                'デバイスの枚挙方式が送信した値から変わっていないか
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If


                RaiseEvent NextProgress(50)

                '################
                'バックアップ
                '################
                PATH = m_DataFolder & System.IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.SYSTEM)
                ' The host address given to GetBackupFileName has each ':' replaced by '_', so a
                ' value such as host:8080 is passed as host_8080. The container is built from the
                ' target device as it stands after the reads, with a converted form of
                ' DeviceManagementInfo.
                Dim oContainer As CCommonBackupContainer
                oContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(Me.m_DeviceManagementInfo), Me.m_targetDevice, CBackupConst.EFunctionType.SYSTEM)
                ' The backup is encrypted with m_CryptoKey. If saving fails, the sequence returns
                ' before any clear or write reaches the device. From the save until the backup is
                ' deleted PATH is non-empty, so a failure in that span records this file in
                ' SuperRestoreInfo.
                Dim bolRet As Boolean = CBackupDataFactory.SaveWithCryptoTo(oContainer, PATH, Me.m_CryptoKey)

                ' A failed save clears PATH so Finally does not point the restore information at a
                ' file that was never written; no device data has changed yet.
                If Not bolRet Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    PATH = ""
                    Return False
                End If


                ' Puts back the DeviceData snapshot from Execute, so the writes below start from
                ' the caller's intended values whatever the reads above left in DeviceData.
                Me.m_targetDevice.DeviceData = Me.m_AfterDeviceData.Copy()

                RaiseEvent NextProgress(60)

                Dim isPublic As Boolean = True
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                    isPublic = False
                End If

                ' These run before any clear or write, so anything they change in the new
                ' AuthSetting is what the deletions, WriteAuthentication and the registrations
                ' use.
                CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)
                CAuthDataUtility.ForceChangeForFromAddress(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, m_targetDevice.DeviceDataB02.Authentication.AuthSetting, m_targetDevice.DeviceData.Authentication.AuthSetting)


                '############################
                'データクリア
                '############################

                If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    ' トラック削除前に旧ユーザボックスを削除する
                    If Not isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        ' Worked case: the old setting has track management on, the new one has it
                        ' off, and the option is E_Delete, so DeleteTrackAll gets True. Every
                        ' other case with tracks on in the old setting passes False. With tracks
                        ' off in the old setting nothing is deleted here.
                        If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                            bolRet = DeleteTrackAll(True)
                        Else
                            bolRet = DeleteTrackAll(False)
                        End If
                    Else
                        bolRet = DeleteTrackAll(False)
                    End If

                    If Not bolRet Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                ' Same rule for users: True only when the old setting has user authentication on,
                ' the new one has it off and the option is E_Delete.
                If isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    ' トラック削除前に旧ユーザボックスを削除する
                    If Not isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        If myBoxDeleteOption = EUserBoxDeleteOption.E_Delete Then
                            bolRet = DeleteUserAll(True)
                        Else
                            bolRet = DeleteUserAll(False)
                        End If
                    Else
                        bolRet = DeleteUserAll(False)
                    End If

                    If Not bolRet Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If
                ' The new authentication setting is written only after the old tracks and users
                ' are cleared; a failure from here on leaves the saved backup marked for restore.
                bolRet = WriteAuthentication()

                If Not bolRet Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' Clears again, now judged by the new setting, so track and user registration
                ' starts from an empty list on the device.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' トラック登録前データクリア
                    bolRet = DeleteTrackAll(False)
                    If Not bolRet Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If
                ' ユーザ登録前データクリア
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    bolRet = DeleteUserAll(False)
                    If Not bolRet Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                ' Maps old TrackID to new TrackID. It is filled only when tracks are managed under
                ' both settings; otherwise it stays empty and updateLinkTrackID leaves user links
                ' as they are.
                Dim Hash_OldNewTrackID As New Hashtable

                'TRACK  ::  -----------------------------------------------------------------------
                If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) AndAlso isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    '通し番号でTrackIDを再振り
                    renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, Hash_OldNewTrackID)
                    ' Renumbering runs before convertTrackData and before registration, so the
                    ' device receives IDs 1 to n in collection order.
                    convertTrackData(m_targetDevice)
                    bolRet = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)

                    If Not bolRet Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    RaiseEvent NextProgress(70)

                    ' Counters are written after the settings and carry the same renumbered
                    ' TrackID.
                    bolRet = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If Not bolRet Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If

                End If
                'TRACK  ::  -----------------------------------------------------------------------

                'USER   ::  -----------------------------------------------------------------------
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    'TRACKとの紐付IDを更新
                    If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        ' Links follow the track renumbering when the new setting manages tracks;
                        ' when it does not, every user's track ID and name are blanked.
                        updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, Hash_OldNewTrackID)
                    Else
                        clearLinkTrack(m_targetDevice.DeviceData.Authentication.UserCollection, Hash_OldNewTrackID)
                    End If

                    '通し番号でAuthNoを再振り
                    renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType)

                    ' AuthNo values were renumbered just before this, so users go to the device
                    ' numbered 1 to n in collection order.
                    RaiseEvent NextProgress(80)

                    ' Order for users: settings, counters, per-method auth data, box owners, then
                    ' the public user; the first failure stops the rest and sets its own error
                    ' code.
                    bolRet = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                    If Not bolRet Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    bolRet = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not bolRet Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    'カード認証
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                        ' Chosen by the DeviceAuthMethod read from the device. CardAuth writes the
                        ' renumbered collection directly. BiometricAuth writes a list built from
                        ' the read users and the renumbered ones. Any other value writes no auth
                        ' data.
                        bolRet = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False)
                        If Not bolRet Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If

                    ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                        'バイオ認証
                        '再振り後のユーザーデータをもとに、登録リストを作成
                        Dim oRegistUserList = CAuthDataUtility.CreateRegistUserList(m_targetDevice)

                        'デバイスへ登録
                        Dim oBiometricUserList As DataObjectV69.Device.UserAuth.CUserInfoCollection = Nothing
                        ' The registration list comes from the renumbered DeviceData users, and it
                        ' goes together with DeviceDataB02's user collection into the list written
                        ' to the device.
                        oBiometricUserList = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, oRegistUserList)
                        bolRet = WriteUserAuthData(oBiometricUserList, False)
                        If Not bolRet Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                    ' ボックスをプライベートに変更
                    bolRet = ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList)
                    ' Owners are moved using the box list and server list read from the device and
                    ' the renumbered user collection; with CanContinueBoxChange set, single box
                    ' failures do not surface here.
                    If Not bolRet Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If

                    ' パブリックユーザーを登録
                    bolRet = WritePublicUser()
                    If Not bolRet Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If

                End If

                '※ユーザ更新はない
                'GROUPはユーザ共通の扱い

                'USER   ::  -----------------------------------------------------------------------

                'GROUP  ::  -----------------------------------------------------------------------
                If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> 0 Then
                    ' ボックスをグループに変更
                    bolRet = ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                    ' Group boxes are handed to their tracks only when the new setting has a
                    ' nonzero SimpleTrackMode, and after the user steps.
                    If Not bolRet Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If
                'GROUP  ::  -----------------------------------------------------------------------


                '権限設定を書き込む
                If Not WriteOperationLevelSetting() Then
                    ' A failed operation-level write is reported as GET_OPTION.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                ' 再取得
                RaiseEvent NextProgress(90)

                ' ユーザ情報の再取得
                System.IO.File.Delete(PATH)
                ' With every write done the backup file is deleted and PATH cleared, so a failure
                ' in the reads below does not enable restore.
                PATH = ""
                ' The reads refresh the device model: authentication always, address and system
                ' data only when those functions are loaded, then boxes up to the user
                ' MaxNumberOfBox converted to Int32.
                bolRet = GetAuthData()
                If Not bolRet Then
                    Return False
                End If
                ' アドレス帳再取得
                If m_DeviceManagementInfo.IsLoadFunction(EFunction.ADDRESS) Then
                    bolRet = GetAddressData()
                    If Not bolRet Then
                        Return False
                    End If
                End If

                ' SYSTEM情報の再取得
                If m_DeviceManagementInfo.IsLoadFunction(EFunction.SYSTEM) Then
                    bolRet = GetAdminData()
                    If Not bolRet Then
                        Return False
                    End If
                End If

                ' ボックスの再取得
                RaiseEvent NextProgress(98)
                ' ID:0000093 STT) 定型部分のあるボックスの場合は、GetBoxData内でWithoutTextの取得と
                ' 定型部分取得処理の前であることをデバックチェックさせる
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If

                ' Copies the refreshed authentication into the result device before the address
                ' step below.
                Me.m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()

                ' 管理ボックス
                If m_DeviceManagementInfo.IsLoadFunction(EFunction.ADDRESS) Then
                    ' Box names in address abbreviations and program keys are refreshed from the
                    ' box list just read, before the address goes to the result.
                    CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    Me.m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy()
                End If

                ' Return True still runs Finally with LastError at NO_ERROR, so the success footer
                ' is written. An exception jumps to the empty Catch and no value is returned, so
                ' the function yields False while LastError keeps whatever it held.
                Return True

            Catch ex As Exception

            Finally
                '後処理
                Try
                    ' On error with the backup still on disk, SuperRestoreInfo is enabled and
                    ' given only the file's name, not its folder.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        If Not PATH.Equals("") Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim fi As New System.IO.FileInfo(PATH)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = fi.Name
                        End If

                        ' Conflict errors found before the backup are logged as ConflictData; any
                        ' other error has the base class fetch the last device API error.
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, _
                                ESDKLIBERROR.CONFLICT_MARKETAREA, _
                                ESDKLIBERROR.CONFLICT_SECURITY_MODE, _
                                ESDKLIBERROR.CONFLICT_AUTHDATA _
                                    : log("ConflictData", False)
                            Case Else : GetLastOpenApiError()

                        End Select
                    End If

                    ' Cleanup runs in this order: lock release, pause, device status read, logout,
                    ' pause, footer, log close.
                    ExitDeviceLock()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If


                    GetDeviceStatus()
                    Logout()

                    If AFTER_LOGIN_WAIT <> 0 Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    ' The inner Catch keeps an exception during cleanup from replacing the
                    ' function's result.
                    myLogger.Close()
                Catch e As Exception

                End Try
            End Try
        End Function

        ''' <summary>
        ''' Tracks are rewritten only on a switch between Account and PASSWORD. Account to PASSWORD:
        ''' the name takes the password and the info is blanked. PASSWORD to Account: password and
        ''' info both take the name. For example, a track named A with password p becomes name p and
        ''' info empty on the first switch.
        ''' </summary>
        Private Sub convertTrackData(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice)
            Dim ChangeTrackNameFlg As Boolean = False
            Dim BeforeSimpleModeType As DataObjectV69.Device.UserAuth.CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            Dim AfterSimpleModeType As DataObjectV69.Device.UserAuth.CAuthSetting.ETrackModeSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode

            If BeforeSimpleModeType = DataObjectV69.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account AndAlso _
                AfterSimpleModeType = DataObjectV69.Device.UserAuth.CAuthSetting.ETrackModeSimple.PASSWORD Then
                ChangeTrackNameFlg = True
            ElseIf BeforeSimpleModeType = DataObjectV69.Device.UserAuth.CAuthSetting.ETrackModeSimple.PASSWORD AndAlso _
                AfterSimpleModeType = DataObjectV69.Device.UserAuth.CAuthSetting.ETrackModeSimple.Account Then
                ChangeTrackNameFlg = True
            End If

            If ChangeTrackNameFlg Then
                Dim oTrackInfoCollection As DataObjectV69.Device.UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
                For i As Integer = 0 To oTrackInfoCollection.Count - 1
                    If AfterSimpleModeType = DataObjectV69.Device.UserAuth.CAuthSetting.ETrackModeSimple.PASSWORD Then
                        oTrackInfoCollection(i).TrackSetting.TrackName = oTrackInfoCollection(i).TrackSetting.TrackPassword
                        oTrackInfoCollection(i).TrackSetting.TrackInfo = ""
                    Else
                        oTrackInfoCollection(i).TrackSetting.TrackPassword = oTrackInfoCollection(i).TrackSetting.TrackName
                        oTrackInfoCollection(i).TrackSetting.TrackInfo = oTrackInfoCollection(i).TrackSetting.TrackName
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        '''     ボックスをパブリック⇒プライベート（グループも含む）に変更する
        ''' </summary>
        ''' <remarks>2014/08/11 Bug #0000289 私書箱の所有権変更後設定</remarks>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As DataObjectV69.Device.Box.CUserBoxList, ByVal oUserInfoCollection As DataObjectV69.Device.UserAuth.CUserInfoCollection, ByVal oAuthenticationServerInfoList As DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfoList) As Boolean

            ' FETCHNUM and TIMEOUT go straight to m_Req.Request for every owner change request
            ' this function sends.
            Dim FETCHNUM As Integer = 0
            Dim TIMEOUT As Integer = 1000
            Dim ret As Boolean = True

            Try

                ' 認証サーバのIndexを取得する
                Dim htAuthenticationServerInfoList As New Hashtable
                ' Maps server name to Index for entries marked IsEntry, and a repeated name keeps
                ' the last index; a null list leaves the map empty, so no request then carries
                ' ServerIndex.
                If Not (oAuthenticationServerInfoList Is Nothing) Then
                    For Each info As DataObjectV69.Device.UserAuth.Parameter.CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If info.IsEntry Then
                            htAuthenticationServerInfoList(info.ServerName) = Convert.ToInt16(info.Index)
                        End If
                    Next
                End If


                ' Only boxes whose attribute is Private get a request; all other boxes are passed
                ' over.
                For i As Integer = 0 To oUserBoxList.Count - 1 Step 1
                    Dim oBoxInfo As DataObjectV69.Device.Box.CBoxInfo = oUserBoxList(i)
                    ' プライベートのBOXの所有権変更
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then

                        Dim ServerIndex As Int16
                        Dim SendReq As String
                        ' A box whose ServerName is in the map gets a ServerIndex element;
                        ' otherwise an empty string fills {3}. The owner name is XML-escaped, so
                        ' a&b is sent as a&amp;b.
                        If htAuthenticationServerInfoList.Contains(oBoxInfo.ServerName) Then
                            ServerIndex = Convert.ToInt16(htAuthenticationServerInfoList(oBoxInfo.ServerName))
                            'Bug #0000426 セーフティコード一致のため、<ChangeIDFlag/>を削除
                            SendReq = String.Format("<AppReqChangeUserBoxOwner>" _
                                    & "<OperatorInfo>" _
                                    & "<AuthKey>{0}</AuthKey>" _
                                    & "</OperatorInfo>" _
                                    & "<LockKey>{1}</LockKey>" _
                                    & "<NewOwnerInfo>" _
                                    & "<UserType>User</UserType>" _
                                    & "<UserName>{2}</UserName>" _
                                    & "{3}" _
                                    & "</NewOwnerInfo>" _
                                    & "<BoxInfo>" _
                                    & "<BoxID>{4}</BoxID>" _
                                    & "</BoxInfo>" _
                                    & "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), String.Format("<ServerIndex>{0}</ServerIndex>", ServerIndex.ToString), oBoxInfo.BoxID)
                        Else
                            SendReq = String.Format("<AppReqChangeUserBoxOwner>" _
                                    & "<OperatorInfo>" _
                                    & "<AuthKey>{0}</AuthKey>" _
                                    & "</OperatorInfo>" _
                                    & "<LockKey>{1}</LockKey>" _
                                    & "<NewOwnerInfo>" _
                                    & "<UserType>User</UserType>" _
                                    & "<UserName>{2}</UserName>" _
                                    & "{3}" _
                                    & "</NewOwnerInfo>" _
                                    & "<BoxInfo>" _
                                    & "<BoxID>{4}</BoxID>" _
                                    & "</BoxInfo>" _
                                    & "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oBoxInfo.CreateInf.UserName), "", oBoxInfo.BoxID)
                        End If

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_In", SendReq)
                        ' Each request and reply is logged; the reply is kept in m_Response and,
                        ' if it is not an ack, parsed into m_Fault for the error properties.
                        Dim receive As String = m_Req.Request("AppReqChangeUserBoxOwner", FETCHNUM, TIMEOUT, SendReq)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Out", receive)

                        m_Response = receive
                        If Not CMessageUtility.IsAck(receive, Me.m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(receive, Me.m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPrivate", False, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                            ' With CanContinueBoxChange the failed box is skipped and the result
                            ' stays True; otherwise the first failure returns False.
                            If Me.CanContinueBoxChange = True Then
                                Continue For
                            Else
                                Return False
                            End If
                        Else
                            Me.log("ChangeBoxTypeToPrivate", True, oBoxInfo.BoxID, oBoxInfo.CreateInf.UserName)
                        End If
                    End If
                Next
            Catch ex As Exception
                ' An exception anywhere in the loop, including while reading the list, ends the
                ' loop and yields False.
                ret = False

                Me.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

            Return ret
        End Function

        ''' <summary>
        '''     グループボックスの所有権をTrackに変更する
        ''' </summary>
        ''' <remarks>2014/08/11 Bug #0000289 私書箱の所有権変更後設定</remarks>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As DataObjectV69.Device.Box.CUserBoxList) As Boolean

            Dim FETCHNUM As Integer = 0
            Dim TIMEOUT As Integer = 1000
            Dim ret As Boolean = True

            Try
                For i As Integer = 0 To oUserBoxList.Count - 1 Step 1
                    Dim oBoxInfo As DataObjectV69.Device.Box.CBoxInfo = oUserBoxList(i)
                    ' グループのBOXの所有権変更
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                        ' A Group box goes to a Track owner whose UserName and TrackID are both
                        ' the box's TrackID, with ServerIndex fixed at 1.
                        Dim SendReq As String = String.Format("<AppReqChangeUserBoxOwner>" _
                                & "<OperatorInfo>" _
                                & "<AuthKey>{0}</AuthKey>" _
                                & "</OperatorInfo>" _
                                & "<LockKey>{1}</LockKey>" _
                                & "<NewOwnerInfo>" _
                                & "<UserType>Track</UserType>" _
                                & "<UserName>{2}</UserName>" _
                                & "<ServerIndex>1</ServerIndex>" _
                                & "<TrackID>{3}</TrackID>" _
                                & "</NewOwnerInfo>" _
                                & "<BoxInfo>" _
                                & "<BoxID>{4}</BoxID>" _
                                & "</BoxInfo>" _
                                & "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, oBoxInfo.TrackID, oBoxInfo.TrackID, oBoxInfo.BoxID)

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_In", SendReq)
                        Dim receive As String = m_Req.Request("AppReqChangeUserBoxOwner", FETCHNUM, TIMEOUT, SendReq)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_Out", receive)

                        m_Response = receive
                        ' Failure handling matches ChangeBoxTypeToPrivate, but the log lines use
                        ' the ChangeBoxTypeToPrivate_Group key.
                        If Not CMessageUtility.IsAck(receive, Me.m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(receive, Me.m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPrivate_Group", False, oBoxInfo.BoxID, oBoxInfo.TrackID)
                            If Me.CanContinueBoxChange = True Then
                                Continue For
                            Else
                                Return False
                            End If
                        Else
                            Me.log("ChangeBoxTypeToPrivate_Group", True, oBoxInfo.BoxID, oBoxInfo.TrackID)
                        End If
                    End If
                Next
            Catch ex As Exception
                ret = False

                Me.log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try

            Return ret
        End Function

        ''' <summary>
        '''     プライベート・グループボックスをパブリックに変更する
        ''' </summary>
        Function ChangeBoxTypeToPublic(ByVal oUserBoxList As DataObjectV69.Device.Box.CUserBoxList) As Boolean

            Dim FETCHNUM As Integer = 0
            Dim TIMEOUT As Integer = 1000
            Dim ret As Boolean = True

            Try
                ' Group and Private boxes both become Public, and no other attribute is sent.
                For i As Integer = 0 To oUserBoxList.Count - 1 Step 1
                    Dim oBoxInfo As DataObjectV69.Device.Box.CBoxInfo = oUserBoxList(i)
                    ' グループ or プライベートのBOXの所有権変更
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        Dim TrackID As String = ""
                        ' A Private box sends TrackID 1, while a Group box sends its own TrackID.
                        If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            TrackID = "1"
                        Else
                            TrackID = oBoxInfo.TrackID
                        End If

                        Dim SendReq As String = String.Format("<AppReqChangeUserBoxOwner>" _
                                & "<OperatorInfo>" _
                                & "<AuthKey>{0}</AuthKey>" _
                                & "</OperatorInfo>" _
                                & "<LockKey>{1}</LockKey>" _
                                & "<NewOwnerInfo>" _
                                & "<UserType>Public</UserType>" _
                                & "<UserName>Public</UserName>" _
                                & "<ServerIndex>1</ServerIndex>" _
                                & "<TrackID>{2}</TrackID>" _
                                & "</NewOwnerInfo>" _
                                & "<BoxInfo>" _
                                & "<BoxID>{3}</BoxID>" _
                                & "</BoxInfo>" _
                                & "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, TrackID, oBoxInfo.BoxID)

                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_In", SendReq)
                        Dim receive As String = m_Req.Request("AppReqChangeUserBoxOwner", FETCHNUM, TIMEOUT, SendReq)
                        myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_Out", receive)

                        m_Response = receive
                        ' Same skip-or-stop rule as the other owner changes.
                        If Not CMessageUtility.IsAck(receive, Me.m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(receive, Me.m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
                            If Me.CanContinueBoxChange = True Then
                                Continue For
                            Else
                                Return False
                            End If
                        Else
                            Me.log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
                        End If

                    End If
                Next

            Catch ex As Exception
                ret = False
                Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            Return ret
        End Function

        ''' <summary>
        '''     過去IDを保存しておく
        '''     新しいIDを付番する
        ''' </summary>
        ''' <remarks>2014/12/03 Bug #0000531 ユーザー数の上限の統一仕様に基づく上限数の制限実装</remarks>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As DataObjectV69.Device.UserAuth.CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
            ' Position i gets ID i+1 in both TrackSetting and TrackCounter and is flagged
            ' Modified, and the map records old to new. For example, IDs 5 and 9 become 1 and 2,
            ' mapped 5 to 1 and 9 to 2. A repeated old ID keeps the last new ID.
            For i As Integer = 0 To oTrackInfoCollection.Count - 1
                Dim OldTrackID As String = oTrackInfoCollection.Item(i).TrackSetting.TrackID
                Dim newTrackID As String = (i + 1).ToString

                oTrackInfoCollection.Item(i).TrackSetting.TrackID = newTrackID
                oTrackInfoCollection.Item(i).TrackCounter.TrackID = newTrackID
                oTrackInfoCollection.Item(i).EditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified

                oTrackIDLinkTable(OldTrackID) = newTrackID '紐付トラックID群

            Next
        End Sub


        ''' <summary>
        '''     デバイスに登録されているトラックIDと、紐づいているユーザーの
        '''     紐づけトラックIDが一致しない場合、通し番号で、ユーザーの紐づけIDを採番しなおす
        ''' </summary>
        ''' <remarks>2014/12/03 Bug #0000531 ユーザー数の上限の統一仕様に基づく上限数の制限実装</remarks>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As DataObjectV69.Device.UserAuth.CUserInfoCollection, ByVal oLinkHash As Hashtable)
            ' Null, empty and unmapped links stay as they are; with the map above, a user linked
            ' to 9 is relinked to 2.
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                Dim oldTrackID As String = oUserInfoCollection.Item(i).AuthUserSetting.TrackID
                If Not oldTrackID Is Nothing AndAlso Not oldTrackID.Equals("") Then
                    If oLinkHash.ContainsKey(oldTrackID) Then
                        oUserInfoCollection.Item(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash.Item(oldTrackID))
                    End If
                End If
            Next

        End Sub
        ''' <summary>
        ''' Blanks every user's TrackID and TrackName whatever the map holds.
        ''' </summary>
        Private Sub clearLinkTrack(ByVal oUserInfoCollection As DataObjectV69.Device.UserAuth.CUserInfoCollection, ByVal oLinkHash As Hashtable)
            For i As Integer = 0 To oUserInfoCollection.Count - 1

                oUserInfoCollection.Item(i).AuthUserSetting.TrackID = ""
                oUserInfoCollection.Item(i).AuthUserSetting.TrackName = ""

            Next
        End Sub

        ''' <summary>
        ''' Each user gets its position plus one as AuthNo in both AuthUserSetting and AuthCounter
        ''' and is flagged Modified; for example, AuthNo 4, 7 and 12 become 1, 2 and 3.
        ''' </summary>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As DataObjectV69.Device.UserAuth.CUserInfoCollection, ByVal sAuthType As String)
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                Dim newAuthID As String = (i + 1).ToString
                oUserInfoCollection.Item(i).AuthUserSetting.AuthNo = newAuthID '順番通し番号
                oUserInfoCollection.Item(i).AuthCounter.AuthNo = newAuthID '順番通し番号
                oUserInfoCollection.Item(i).EditFlag = DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified

            Next
        End Sub
#End Region

#Region "Property"
        ''' <summary>
        ''' Returns m_ResultDevice, which stays Nothing until Execute copies the target or a caller
        ''' sets it here.
        ''' </summary>
        Public Property Device() As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice)
                m_ResultDevice = value
            End Set
        End Property

        Public ReadOnly Property ExecuteResult As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As Form)
                m_Parent = value
            End Set
        End Property

        Public Event PauseProgress As IComExecutable.PauseProgressEventHandler Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd
        ''' <summary>
        ''' Shadows hides the base member of the same name, so the interface maps to this accessor
        ''' over m_DeviceManagementInfo.
        ''' </summary>
        Public Shadows Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' -1 means no fault was recorded; a fault code that is not an integer reads as 0 because
        ''' TryParse then leaves code at zero. The setter writes into the existing m_Fault, so a
        ''' fault must exist first.
        ''' </summary>
        Public Shadows Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                If m_Fault Is Nothing Then
                    Return -1
                End If
                Dim code As Integer
                Integer.TryParse(m_Fault.faultcode, code)
                Return code
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = CStr(value)
            End Set
        End Property

        Public Shadows Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' Empty when no fault was recorded; the setter also needs an existing m_Fault.
        ''' </summary>
        Public Shadows Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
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
        ''' Empty until a logger exists.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

        Public Event NextDevice As IComExecutable.NextDeviceEventHandler Implements IComExecutable.NextDevice

        ''' <summary>
        ''' Set before Execute; only the clear step of WriteDeviceInfo reads it.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

#End Region

#Region "private Method"
        ''' <summary>
        ''' True when any of SYSTEM, SECURITY or ADDRESS is set to load from the device, tested in
        ''' that order.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.SYSTEM) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.SECURITY) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, EFunction.ADDRESS) Then
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' A function counts only when DoLoad is set and its option is LoadFromDevice;
        ''' ItemByFunction must return an entry for the function asked for.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean

            Dim lc As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

            If lc.DoLoad AndAlso lc.LoadOption = ELoadOption.LoadFromDevice Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Progress is paused before the parent is disabled, and progressResume undoes both in
        ''' reverse order; Invoke runs ParentEnable on the thread that owns the parent window.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), False)
        End Sub

        Private Sub progressResume()
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), True)
            RaiseEvent PauseProgress(True)
        End Sub

        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            m_Parent.Enabled = IsEnable
        End Sub
#End Region

    End Class
End Namespace
