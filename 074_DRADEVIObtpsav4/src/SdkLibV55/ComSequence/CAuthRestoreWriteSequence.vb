' Restores a device's authentication settings from backup data and reports progress through the
' NextProgress, PauseProgress and TakEnd events. Execute prepares the target device: it can reset
' user and track counters, snapshots DeviceDataB02 and DeviceData, and builds a copy with
' authentication set to None. It then calls WriteDeviceInfo, which connects, logs in and locks the
' device, runs conflict checks and saves an encrypted safety backup. WriteDeviceInfo then writes
' authentication, track, user and card data and re-reads the device. Its Finally block unlocks,
' logs out and closes the log once the lock step is reached. On success Execute merges the re-read
' data into the result device exposed through Device.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.BackupV55
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine


Namespace SdkLibV55.ComSequence
    ''' <summary>
    ''' 認証設定リストアを行うシーケンス
    ''' </summary>
    Public Class CAuthRestoreWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Result handed back through the Device property. Execute sets it to a copy of the target
        ''' before writing and, only when the write succeeds, overwrites its data with the state
        ''' re-read from the device.
        ''' </summary>
        Private m_ResultDevice As CDevice

        ''' <summary>
        ''' Copy of the target whose AuthType and TrackType are "None". For every mode except
        ''' DeviceAndExtServer, WriteDeviceInfo writes it first, so the device leaves its current
        ''' authentication mode before the restored mode is written.
        ''' </summary>
        Private m_NoAuthDevice As CDevice
        ''' <summary>暗号化キー</summary>
        Private m_CryptoKey As String = ""

        ''' <summary>Register Authentication Counter information</summary>
        Private m_CanRestoreAuthCounter As Boolean = False

        ''' <summary>Register Refer licence information</summary>
        Private m_CanRestoreReferLicence As Boolean = False

        ''' <summary>
        ''' False until Execute stores WriteDeviceInfo's outcome. Execute also forces it to False
        ''' when there is no target device, so ExecuteResult is meaningful only after TakEnd.
        ''' </summary>
        Private m_ExecuteResult As Boolean = False

        ''' <summary>formタイトルの指定用</summary>
        Private m_Parent As Form

        ''' <summary>
        ''' When False, WriteDeviceInfo does not write the auth device setting. It puts the snapshot
        ''' of that setting, taken after the authentication conflict check, back into DeviceDataB02.
        ''' For card authentication it first narrows the users to the card types that the snapshot
        ''' enables.
        ''' </summary>
        Private m_CanRestoreAuthDevice As Boolean = False

        Private m_CanRestoreUserAuthData As Boolean = False

        ''' <summary>次進捗</summary>
        Public Event NextProgress(ByVal Persent As Double) Implements IComExecutable.NextProgress
        ''' <summary>一時停止</summary>
        Public Event PauseProgress(ByVal IsPause As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>処理完了（成否問わず）</summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd

        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public
        '---------------------------------------------------------------------------
        '   Function    ：Sub New
        '   Description ：コンストラクタ
        '   Parameter   ：_LogFolder    [in]    LogFolder
        '   　　　　　　：_DataFolder   [in]    DataFolder
        '   　　　　　　：_CryptoKey    [in]    Cryptokey
        '   Create      ：2011-04-01
        '---------------------------------------------------------------------------
        Public Sub New(ByVal _TargetDevice As CDevice, _
                       ByVal _LogFolder As String, _
                       ByVal _DataFolder As String, _
                       ByVal _CryptoKey As String, _
                       ByVal _CanRestoreAuthCounter As Boolean, _
                       ByVal _CanRestoreReferLicence As Boolean, _
                       ByVal _CanRestoreAuthDevice As Boolean, _
                       ByVal _CanRestoreUserAuthData As Boolean)
            ' The base constructor takes both folders. WriteDeviceInfo later builds the encrypted
            ' safety backup path from m_DataFolder and encrypts that file with m_CryptoKey.
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
            m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            m_CanRestoreReferLicence = _CanRestoreReferLicence
            m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            m_CanRestoreUserAuthData = _CanRestoreUserAuthData
        End Sub


        ''' <summary>
        ''' Callers read the outcome here after TakEnd. A value set before Execute is discarded,
        ''' because Execute replaces m_ResultDevice with a fresh copy of the target.
        ''' </summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
            Get
                Return m_ResultDevice
            End Get
        End Property

        ''' <summary>
        ''' Stored in the base field that WriteDeviceInfo reads for Connect, the backup file name
        ''' (HostAddress), the ADDRESS and ADMIN load checks and SuperRestoreInfo. It must therefore
        ''' be set before Execute runs.
        ''' </summary>
        Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Set(ByVal Value As DeviceManagement.CDeviceManagementInfo)
                MyBase.m_DeviceManagementInfo = Value
            End Set
            Get
                Return MyBase.m_DeviceManagementInfo
            End Get
        End Property
        ''' <summary>
        ''' 実行する処理
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets the UI process pending messages before the long synchronous device session
            ' starts on this thread.
            Application.DoEvents()
            Dim oUserInfoCollection As CUserInfoCollection
            Dim sAuthNo As String
            Dim sUserType As String
            Dim oUSerInfo As CUserInfo

            Dim oTrackCollection As CTrackInfoCollection
            Dim sTrackID As String
            Dim sTrackType As String
            Dim oTrackInfo As CTrackInfo

            ' Progress runs 10, 20, 30, 40, 50, 60, 70, 80, 90, 98 and 100 across Execute and
            ' WriteDeviceInfo. Steps whose feature is off are skipped, so listeners must not
            ' expect every value.
            RaiseEvent NextProgress(10)

            ''@@@MDIM_DOC(J-FRE-MDIM-N506)
            If m_targetDevice Is Nothing Then
                'データがない場合は失敗とする
                m_ExecuteResult = False
                ' On this early exit NextProgress(100) is never raised, so listeners should treat
                ' TakEnd, not the 100 mark, as the end signal.
                RaiseEvent TakEnd()
                Return
            End If
            ''@@@MDIM_DOC(J-FRE-MDIM-N506)

            If m_CanRestoreAuthCounter = False Then
                ' When counters are not to be restored, each user's AuthCounter is reset with
                ' SetDefault, but AuthNo and UserType are saved first and written back. For
                ' example, a user with AuthNo "12" keeps "12" while every other counter field
                ' returns to its default.
                With m_targetDevice.DeviceData.Authentication
                    oUserInfoCollection = New CUserInfoCollection()

                    For Each oUSerInfo In .UserCollection
                        sAuthNo = oUSerInfo.AuthCounter.AuthNo
                        sUserType = oUSerInfo.AuthCounter.UserType

                        oUSerInfo.AuthCounter.SetDefault()
                        oUSerInfo.AuthCounter.AuthNo = sAuthNo
                        oUSerInfo.AuthCounter.UserType = sUserType
                        oUserInfoCollection.Add(oUSerInfo)

                    Next
                    ' The rebuilt list replaces UserCollection only when it has entries. With no
                    ' users the existing collection is left as it is.
                    If oUserInfoCollection.Count > 0 Then
                        .UserCollection = oUserInfoCollection.Copy()
                    End If
                    oTrackCollection = New CTrackInfoCollection()

                    ' Same treatment for tracks: TrackID and TrackType survive SetDefault and the
                    ' rest of TrackCounter is reset. The collection is replaced only when at least
                    ' one track was processed.
                    For Each oTrackInfo In .TrackCollection
                        sTrackID = oTrackInfo.TrackCounter.TrackID
                        sTrackType = oTrackInfo.TrackCounter.TrackType

                        oTrackInfo.TrackCounter.SetDefault()
                        oTrackInfo.TrackCounter.TrackID = sTrackID
                        oTrackInfo.TrackCounter.TrackType = sTrackType
                        oTrackCollection.Add(oTrackInfo)
                    Next
                    If oTrackCollection.Count > 0 Then
                        .TrackCollection = oTrackCollection.Copy()
                    End If

                End With
            End If

            ' Taken before any device write, so a failed run still leaves the result as a copy of
            ' the prepared target, counter resets included.
            m_ResultDevice = m_targetDevice.Copy()
            m_LastError = ESDKLIBERROR.NO_ERROR

            ' m_BeforeDeviceData snapshots DeviceDataB02 and m_AfterDeviceData snapshots
            ' DeviceData before WriteDeviceInfo starts changing m_targetDevice. WriteDeviceInfo
            ' compares authentication against the first and resets DeviceData from the second.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

            ' Built from the target after the optional counter reset, so the None-first write
            ' carries the same users and tracks as the real write. Only the two mode types differ.
            m_NoAuthDevice = m_targetDevice.Copy()
            With m_NoAuthDevice.DeviceData.Authentication.AuthSetting
                .AuthMode.AuthType = "None"
                .TrackMode.TrackType = "None"

            End With
            ' All device work happens inside WriteDeviceInfo. LastError has already been reset to
            ' NO_ERROR, so any failure code seen afterwards comes from this run.
            m_ExecuteResult = WriteDeviceInfo()

            RaiseEvent NextProgress(100)

            ' On success the result starts from m_BeforeDeviceData. Authentication, boxes, address
            ' and admin settings are then taken from DeviceDataB02 as WriteDeviceInfo left it
            ' after re-reading the device, so those parts show the post-restore device state.
            If m_ExecuteResult = True Then
                With m_ResultDevice
                    .DeviceDataB01 = m_BeforeDeviceData.Copy()
                    .DeviceData = m_BeforeDeviceData.Copy()
                    .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                    .DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                    .DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                    .DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()

                    '------------2017.01.29  認証機能リストア時の認証装置設定の取り扱い変更
                    .DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()

                    If m_CanRestoreReferLicence = True Then
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                    End If
                    .DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel.Copy()

                    ' DeviceDataB02 is set to the merged DeviceData so both views of the result
                    ' match, while DeviceDataB01 keeps the untouched m_BeforeDeviceData snapshot.
                    .DeviceDataB02 = .DeviceData.Copy()
                End With
            End If

            ' Raised on both success and failure. Callers read ExecuteResult and LastErrorInfo
            ' after it.
            RaiseEvent TakEnd()
        End Sub

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                ' True only when WriteDeviceInfo reached its final successful return during the
                ' last Execute.
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' エラー情報
        ''' </summary>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                ' Holds the first failure code WriteDeviceInfo recorded. WriteDeviceInfo resets it
                ' to NO_ERROR at its start.
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        ''' <summary>
        ''' SDKエラー情報
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The fault code is kept as a string and converted with CInt. A non-numeric code
                ' such as "Client" makes CInt throw an InvalidCastException instead of returning a
                ' number.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' OpenAPIエラー情報
        ''' </summary>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_LastErrorApi
            End Get
            Set(ByVal Value As String)
                m_LastErrorApi = Value
            End Set
        End Property

        ''' <summary>ログファイル名</summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string when no logger has been created, so callers can read
                ' this before or after a run without a null check.
                If Me.myLogger Is Nothing Then
                    Return ""
                End If
                Return Me.myLogger.FileName

            End Get
        End Property


        ''' <summary>
        ''' 親フォーム
        ''' </summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Set(ByVal Value As System.Windows.Forms.Form)
                m_Parent = Value
            End Set
            Get
                Return m_Parent
            End Get
        End Property


        ''' <summary>
        ''' Runs the whole device session and returns True only after every write and re-read
        ''' succeeds. Each failing step sets LastError and returns False. Once the Try is entered,
        ''' the Finally block records restore-recovery information, unlocks, logs out and writes the
        ''' log footer. An exception inside the Try is caught without setting LastError, and the
        ''' function then returns False, the Boolean default.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean
            Dim ret As Boolean = False
            Dim backupFileName As String = ""

            ret = False
            ' Cleared so the Finally block can tell success from failure by LastError alone.
            LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(20)
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))
            ' A failed connect returns before login and before the Try, so nothing is logged out
            ' or unlocked, and the header written just above gets no footer.
            If Connect(m_DeviceManagementInfo) = False Then
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If

            RaiseEvent NextProgress(30)
            If Login() = False Then
                LastError = ESDKLIBERROR.LOGIN
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If

            ' The same wait follows login here and follows both unlock and logout in the Finally
            ' block, giving the device time between session steps when AFTER_LOGIN_WAIT is
            ' non-zero.
            If AFTER_LOGIN_WAIT <> 0 Then
                Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            If GetDeviceInfo_SupportFunction() = False Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If

            ' Connect, login and the support-function read return before this Try. On those
            ' failures the Finally block below does not run, so there is no unlock; login and
            ' support-function failures write the footer and close the log themselves.
            Try
                ' This return is inside the Try, so the Finally block still calls ExitDeviceLock
                ' and Logout even though the lock was never taken.
                If EnterDeviceLock() = False Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                Dim auditLogStatus As EAuditLogStatus
                ' A failed audit-log status read is reported with the same GET_SUPPORTFUNCTION
                ' code as a failed support-function read.
                If GetAuditLogStatus(auditLogStatus) = False Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    'ないものはないのでエラー終了
                    Return False
                End If
                ' A full audit log stops the restore. PauseProgress(False) is raised before the
                ' dialog and PauseProgress(True) after it, and the run ends as USER_CANCEL
                ' whichever way the dialog is closed.
                If auditLogStatus = EAuditLogStatus.Full Then
                    Dim oMes As DRADEVIO.bt.psa.v4.SdkLibV55.Gui.Utility.CMessageBox
                    oMes = New DRADEVIO.bt.psa.v4.SdkLibV55.Gui.Utility.CMessageBox()

                    RaiseEvent PauseProgress(False)
                    DRADEVIO.bt.psa.v4.SdkLibV55.Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    RaiseEvent PauseProgress(True)
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                ElseIf auditLogStatus = EAuditLogStatus.NearFull Then
                    'ログがもう少しでフルになります。
                    Dim oMes As DRADEVIO.bt.psa.v4.SdkLibV55.Gui.Utility.CMessageBox
                    oMes = New DRADEVIO.bt.psa.v4.SdkLibV55.Gui.Utility.CMessageBox()

                    RaiseEvent PauseProgress(False)
                    ' Answering No cancels with USER_CANCEL. Any other answer continues.
                    ' PauseProgress(True) is raised on both paths once the dialog closes.
                    If DRADEVIO.bt.psa.v4.SdkLibV55.Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
                        RaiseEvent PauseProgress(True)
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    RaiseEvent PauseProgress(True)
                End If

                RaiseEvent NextProgress(40)

                ' These reads do not set LastError here. Whatever code the failing call left is
                ' what the Finally block acts on.
                If GetAdminDataCommon() = False Then
                    Return False
                End If

                'バックアップ直後の認証情報をセット
                If GetAuthData() = False Then
                    Return False
                End If

                '2015.04.14 VerUp ---
                '認証データの整合性をチェック(追加)
                If (Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication)) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE '認証モードが異なるのでエラー
                    Return False
                End If
                '2015.04.14 VerUp +++

                '------------2017.01.29  認証機能リストア時の認証装置設定の取り扱い変更
                Dim oAuthDeviceSetting_BeforeAbnormal As CAuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()
                Dim sDeviceAuthMethod_Abnormal As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                Dim oEnableCardTypeList_Abnormal As CEnableCardTypeList = Nothing
                If sDeviceAuthMethod_Abnormal = "CardAuth" Then
                    oEnableCardTypeList_Abnormal = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Copy()
                End If
                '------------2017.01.29  認証機能リストア時の認証装置設定の取り扱い変更

                'セキュリティレベルをチェック
                With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
                    ' The restore is refused with CONFLICT_SECURITY_MODE when either the security
                    ' level or the password agreement in DeviceDataB02 differs from the backup in
                    ' DeviceData. Both must match.
                    If .SecurityLevel.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) = False OrElse _
                       .PasswordAgreement.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) = False Then
                        LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                        Return False
                    End If
                End With

                '市場コードをチェック
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) = False Then
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                ' Read before DeviceData is reset. Both authentication writes below pass the same
                ' value.
                Dim isAllowIPFilterSetting As Boolean = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting

                RaiseEvent NextProgress(50)

                'バックアップ復帰直後(After)の設定を代入
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy()


                RaiseEvent NextProgress(60)

                Dim bEraseLog As Boolean = True
                ' サーバー認証の場合は操作ログを消去しない
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() = True Then
                    bEraseLog = False
                End If

                ' The host address becomes part of the file name with each colon replaced by an
                ' underscore. For example, "fe80::1" becomes "fe80__1". From here on
                ' backupFileName is non-empty, so later failures record it in SuperRestoreInfo.
                backupFileName = m_DataFolder & System.IO.Path.DirectorySeparatorChar & _
                   CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.eSystem)

                Dim backupData As V4.BackupV55.CCommonBackupContainer
                backupData = V4.BackupV55.CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.eSystem)

                ' The whole target device is packed as a system backup and encrypted with
                ' m_CryptoKey. A failed save ends with SAVE_BACKUP_ERROR before anything is
                ' written to the device.
                ret = V4.BackupV55.CBackupDataFactory.SaveWithCryptoTo(backupData, backupFileName, m_CryptoKey)

                '2011.04.06 ---->
                If ret = False Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If
                '<----2011.04.06

                '復帰直前のデータを元の状態に戻す
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

                ' ログインユーザーをオーナーとしているUserBoxをPublic Boxに変更する
                If ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) = False Then
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                '第三水準特権強制設定のされた装置の場合に認証機能を設定する前に設定を行う
                V4.SdkLibV55.Converter.CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)

                'DeviceAndExtServer以外の場合は一度認証設定をNoneにする
                If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") = False Then
                    ' For every mode except DeviceAndExtServer, authentication is first switched
                    ' off with m_NoAuthDevice. Afterwards DeviceDataB02 becomes a copy of the
                    ' backup DeviceData, so later checks that compare the two see matching values
                    ' on this path.
                    ret = WriteAuthentication(m_NoAuthDevice, isAllowIPFilterSetting)    '認証設定書込み
                    If ret = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                    m_targetDevice.DeviceDataB02 = m_targetDevice.DeviceData.Copy
                End If


                ' Writes the backup's authentication mode. Both this write and the None-first
                ' write fail with the same SET_AUTHSETTING code.
                ret = WriteAuthentication(m_targetDevice, isAllowIPFilterSetting)    '認証設定書込み
                If ret = False Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                'データを全削除
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    ret = DeleteTrackAll(False)
                    If ret = False Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                ' Users are deleted only when the backup's AuthSetting has user authentication on,
                ' matching the user registration below.
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    ret = DeleteUserAll(False)
                    If ret = False Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If
                'UserItemDataを用意する
                Dim UserItemList As Hashtable

                UserItemList = New Hashtable()

                'トラック設定(Track情報登録)
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    ' Tracks are registered before their counters. SetTrackCounter works on the
                    ' same collection, so counters reset in Execute are written here as defaults.
                    ret = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If ret = False Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    RaiseEvent NextProgress(70)

                    'トラックカウンタを追加
                    ret = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If ret = False Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If

                'ユーザー設定
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then

                    ' Clears per-user card and biometric data that does not fit the auth types
                    ' before registration. Its return value is discarded.
                    Call UserEditForRestore(m_targetDevice)

                    RaiseEvent NextProgress(80)

                    ' Users are registered with the backup's AuthMode, and their counters are set
                    ' next from the same collection.
                    ret = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) 'Userを登録
                    If ret = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If
                    'ユーザカウンタを追加
                    ret = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection) 'Userを登録
                    If ret = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If
                    '2016.11.24 HID/Legic/と内蔵無し/その他テキストのカードタイプにおいて、ログインユーザーをオーナーとしているBOXが動かない問題の解消
                    'HID / Legic / Felica(SSFC)を使用している際に、無しで運用していたケースで特定の条件下においてログインユーザーの認証情報をクリアしてしまっていた問題の対応
                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") = True AndAlso _
                       m_targetDevice.DeviceData.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication = False AndAlso _
                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") = False AndAlso _
                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = True Then

                        'AU-101（デバイス、後にバイオ）→ なし(Aなし) で、印刷データの保存しない場合
                        'カードID、認証登録情報をクリア
                        m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
                    End If
                    ' Just before this, IsPrinterJobStoreMode was cleared in DeviceData when the
                    ' backup uses no auth device, tracking is not tied to user authentication, and
                    ' DeviceDataB02 has a device method with printer job store on. Because the
                    ' None-first step copies DeviceData into DeviceDataB02, that case can only
                    ' arise for DeviceAndExtServer. When the auth device is not restored,
                    ' DeviceDataB02's setting is replaced with the earlier snapshot instead.
                    If m_CanRestoreAuthDevice = True Then
                        '認証装置設定 PKI,CardReader Setting
                        ret = WriteDevicePermanentSetting_AuthDevice()
                        If ret = False Then
                            LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
                            Return False
                        End If
                    Else
                        '認証デバイスのリストアを行わない場合でもPrinter Jobの保存ONを戻さないように機能リストアで書込みエラーを防止するための対処
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = oAuthDeviceSetting_BeforeAbnormal.Copy()
                    End If

                    'Card認証予約設定の場合、登録情報をカードID設定で上書き
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then

                        '------------2017.01.29  認証機能リストア時の認証装置設定の取り扱い変更
                        If Me.m_CanRestoreAuthDevice = False AndAlso sDeviceAuthMethod_Abnormal = "CardAuth" Then
                            'バックアップ時の認証装置設定の運用状況　かつ　認証装置設定を書き込まない
                            m_targetDevice.DeviceData.Authentication.UserCollection = CnvCard(m_targetDevice.DeviceData.Authentication.UserCollection, oEnableCardTypeList_Abnormal)
                        End If
                        '------------2017.01.29  認証機能リストア時の認証装置設定の取り扱い変更

                        'カードID設定
                        ret = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, True)
                        ' The card method is checked on DeviceDataB02, which is either the backup
                        ' setting or the restored snapshot. When the auth device was not restored
                        ' and the snapshot used CardAuth, the user list was first narrowed by
                        ' CnvCard to the snapshot's enabled card types, and that narrowed list
                        ' replaced UserCollection.
                        If ret = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                        Dim userData_BiometricAuth As CUserInfoCollection = Nothing

                        ' For biometric authentication a separate registration list is built from
                        ' the user collection, and only that list is written. UserCollection
                        ' itself is left as it is.
                        userData_BiometricAuth = V4.SdkLibV55.Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)


                        ret = WriteUserAuthData(userData_BiometricAuth, True)

                        If ret = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If

                    End If
                End If

                ' The referral licence is written only when restoring it is allowed and the
                ' setting was modified. It is copied into DeviceDataB02 before the write.
                If m_CanRestoreReferLicence = True AndAlso isModifiedReferLicenceSetting() = True Then
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()

                    If WriteDevicePermanentSetting_ReferLicence() = False Then
                        LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                        Return False
                    End If

                End If

                ' When the backup's AuthSetting enables public use, a public user built from the
                ' target is written. Its failure reuses the SET_AUTHSETTING code.
                If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    'ユーザーを作る
                    Dim targetUSer As CUserInfo
                    targetUSer = Converter.CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
                    ret = WritePublicUser(targetUSer)
                    If ret = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If

                End If

                'OP動作設定
                If WriteOperationLevelSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                RaiseEvent NextProgress(90)

                ' The safety backup is deleted only after all writes succeed. On any earlier
                ' failure it stays in m_DataFolder, and the Finally block records its name in
                ' SuperRestoreInfo.
                System.IO.File.Delete(backupFileName)

                'バックアップ直後(Before)、復帰後(After)の状態を取得する
                ret = GetAuthData()
                If ret = False Then
                    Return False
                End If

                ' Address and admin data are re-read only when the device management info has
                ' those functions loaded.
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADDRESS) = True Then
                    ret = GetAddressData()
                    If ret = False Then
                        Return False
                    End If
                End If

                'リストア直前の状態を取得する
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADMIN) = True Then
                    ret = GetAdminData()
                    If ret = False Then
                        Return False
                    End If
                End If
                RaiseEvent NextProgress(98)
                'リストア直前の状態を取得する
                If GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                    Return False
                End If

                ' The re-read authentication goes into the result now. Execute later rebuilds the
                ' result's DeviceDataB02 on success, so this copy matters only to readers of the
                ' result before then.
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADDRESS) = True Then
                    'アドレス登録後に書込み可能への対応
                    V4.SdkLibV55.Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    V4.SdkLibV55.Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)


                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()

                End If

                ' The Finally block still runs after this return. It sees LastError as NO_ERROR,
                ' so it logs success and skips SuperRestoreInfo.
                Return True
            Catch ex As Exception
                'なにもしない
            Finally
                ' Runs for every exit once the Try is entered, including the successful return.
                ' Exceptions raised during cleanup are swallowed by the inner catch.
                Try
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        ' SuperRestoreInfo is filled only on failure and only after the backup
                        ' path was built. It stores FileInfo.Name without the folder, so for
                        ' example "D:\data\host.bak" is stored as "host.bak". Conflict failures
                        ' happen before the path exists and record nothing.
                        If backupFileName.Equals("") = False Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim fileInfo As System.IO.FileInfo
                            fileInfo = New System.IO.FileInfo(backupFileName)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = fileInfo.Name
                        End If
                        'カストマイズデータが復帰できないエラーは操作ログに記録しないようにするため
                        '特定のエラーの場合ログ出力
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                Me.log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_MARKETAREA
                                Me.log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                Me.log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                Me.log("ConflictData", False)
                            Case Else
                                GetLastOpenApiError()
                        End Select
                    End If

                    ' Unlock, wait, status read, logout and wait run in this order on both success
                    ' and failure, and the lock is released before logging out.
                    ExitDeviceLock()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    GetDeviceStatus()
                    Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' The footer reflects LastError alone, and the log is closed last.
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
        ''' Returns copies of the users whose DeviceAuthMethod is "CardAuth" and whose CardType
        ''' appears in the enabled list. Every other user is left out. For example, with [Felica,
        ''' Mifare] enabled, a CardAuth/Felica user is kept, a CardAuth/Hid user is dropped and a
        ''' BiometricAuth user is dropped. An empty enabled list returns an empty collection.
        ''' </summary>
        Private Function CnvCard(ByVal _UserInfoCollection As CUserInfoCollection, ByVal EnableCardType As CEnableCardTypeList) As CUserInfoCollection
            Dim retlist As New CUserInfoCollection
            Dim EnableCardTypeTable As New Hashtable
            Dim user As CUserInfo

            ' The enabled card types are stored by index so that the membership test below can use
            ' ContainsValue.
            For iLoop As Integer = 0 To EnableCardType.Count - 1 Step 1
                EnableCardTypeTable(iLoop) = EnableCardType(iLoop).CardType
            Next

            For iLoop As Integer = 0 To _UserInfoCollection.Count - 1 Step 1
                user = _UserInfoCollection.Item(iLoop)
                ' The user's stored method decides first. A user whose method is not "CardAuth" is
                ' never kept, whatever its card type.
                If user.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                    'CardType指定の場合
                    If EnableCardTypeTable.ContainsValue(user.UserAuthData.CardType) = True Then
                        retlist.Add(user.Copy())
                    End If
                End If
            Next
            Return retlist

        End Function

        ''' <summary>
        ''' Hands boxes to the Public user, one device request per box. Only boxes whose attribute
        ''' is "Group" or "Private" are sent. An empty list returns True without any request.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Box.CUserBoxList) As Boolean
            Dim str As String
            Dim ret As String
            Dim TrackID As String

            Dim ServerIndex As Integer = 0
            Dim Timeout As Integer = 1000

            ChangeBoxTypeToPublic = True
            Try

                For i As Integer = 0 To oUserBoxList.Count - 1
                    With oUserBoxList.Item(i)
                        ' Private boxes get TrackID "1", and group boxes keep their own TrackID
                        ' for the new Public owner.
                        If .ComInf.BoxAttribute.Attribute = "Group" Or _
                           .ComInf.BoxAttribute.Attribute = "Private" Then
                            If .ComInf.BoxAttribute.Attribute = "Private" Then
                                TrackID = "1"
                            Else
                                TrackID = .TrackID
                            End If
                            ' TrackID が返される場合は Public ユーザーとして 復元を行う

                            Dim sTemplate As String = _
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
                            ' The request carries m_AuthKey and m_LockKey from the current
                            ' session, so it only works between login and unlock, as
                            ' WriteDeviceInfo calls it.
                            str = String.Format(sTemplate, m_AuthKey, m_LockKey, TrackID, .BoxID)

                            ' The logged copy replaces the auth key with asterisks. Only the sent
                            ' string contains the real key.
                            myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_In", String.Format(sTemplate, "********", m_LockKey, TrackID, .BoxID))

                            ' The call passes server index 0 and a timeout of 1000. The XML body
                            ' carries its own ServerIndex of 1.
                            ret = m_Req.Request("AppReqChangeUserBoxOwner", ServerIndex, Timeout, str)

                            myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_Out", ret)
                            m_Response = ret
                            ' A non-ACK reply stores the fault for LastSdkErrorInfo and logs the
                            ' box as failed.
                            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(ret, m_MessageNamespace) = False Then
                                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(ret, m_MessageNamespace)
                                log("ChangeBoxTypeToPublic", False, .BoxID, "Public")
                                ' When CanContinueBoxChange is True, a refused box is skipped and
                                ' the loop moves on. Otherwise the function returns False at the
                                ' first refusal.
                                If CanContinueBoxChange = True Then
                                    Continue For
                                End If
                                ChangeBoxTypeToPublic = False
                                Exit Function
                            Else
                                log("ChangeBoxTypeToPublic", True, .BoxID, "Public")

                            End If
                        End If
                    End With
                Next

            Catch ex As Exception
                ' Any exception, including one from the request call, ends the whole box loop with
                ' False and a log entry labelled "Exception".
                ChangeBoxTypeToPublic = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

        End Function

        ''' <summary>次のデバイス（複数対応を容易にするために追加）</summary>
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        Private Function IsConflictCardAuth4NotRestoreDevice(ByVal _UseInfo As CUserInfo, _
                                                             ByVal _CurrentDevice As CDeviceData) As Boolean

        End Function

        Private Function IsConflictCardAuth(ByVal _Device As CDeviceData, _
                                            ByVal _CurrentDevice As CDeviceData) As Boolean

            IsConflictCardAuth = True

            Try
                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("ON") OrElse _
                   _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("ON") Then
                    'ここは外付け認証だけだからV1.3のまま
                    'または内蔵対応(Ver.1.5)
                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType Is Nothing Then
                        '未対応なので吸収
                        IsConflictCardAuth = True
                    Else
                        Select Case _Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                            Case "FcfCampus"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfCampus = False Then
                                    IsConflictCardAuth = True
                                End If
                            Case "FcfGeneral"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfGeneral = False Then
                                    IsConflictCardAuth = True
                                End If
                            Case "Felica"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFelica = False Then
                                    IsConflictCardAuth = True
                                End If
                            Case "Hid"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableHid = False Then
                                    IsConflictCardAuth = True
                                End If
                            Case "LegicPid"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableLegicPid = False Then
                                    IsConflictCardAuth = True
                                End If
                            Case "Mifare"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifare = False Then
                                    IsConflictCardAuth = True
                                End If
                            Case "MifarePid"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifarePid = False Then
                                    IsConflictCardAuth = True
                                End If
                            Case "Ssfc"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableSsfc = False Then
                                    IsConflictCardAuth = True
                                End If
                            Case "Multiple"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMultiple = False Then
                                    IsConflictCardAuth = True
                                End If
                            Case "Android"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableAndroid = False Then
                                    IsConflictCardAuth = True
                                End If
                            Case Else
                                IsConflictCardAuth = True
                        End Select
                    End If
                Else
                    IsConflictCardAuth = True
                End If
            Catch ex As Exception
                IsConflictCardAuth = True
            End Try
        End Function

        Private Function IsConflictBioAuth(ByVal _Device As CDeviceData, _
                                           ByVal _CurrentDevice As CDeviceData) As Boolean

            IsConflictBioAuth = True

            Try
                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") Then
                    'ここは外付け認証だけだからV1.3のまま
                    'または内蔵対応(Ver.1.5)
                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                        '未対応なので吸収
                        IsConflictBioAuth = True
                    Else
                        If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals(_Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) = False Then
                            IsConflictBioAuth = True
                        End If
                    End If
                Else
                    IsConflictBioAuth = True
                End If
            Catch ex As Exception
                IsConflictBioAuth = True
            End Try
        End Function

        ''' <summary>
        ''' Returns True when the user's AuthDataType matches the given device auth type. For
        ''' example, a device type of Felica with a user type of Mifare gives False. Members with no
        ''' case, such as Biometric or ExtraCardType, always fall through to False. The ByRef user
        ''' is only read.
        ''' </summary>
        Private Function UserEditForCardType(ByRef _User As CUserInfo, _
                                             ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum) As Boolean
            '使用できるカード種類
            Select Case deviceAuthType
                Case CAuthDeviceSetting.AuthDataTypeEnum.None
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.None Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Felica Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Mifare Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Hid Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.FcfGeneral Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.FcfCampus Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Ssfc Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.LegicPid Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.MifarePid Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.FelicaPrivate Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.HidIClass Then
                        Return True
                    End If
                ' The one mapping that is not name-for-name: a Multiple device type matches a user
                ' whose data type is ExtraCardType.
                Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.ExtraCardType Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Android Then
                        Return True
                    End If
            End Select

            ' Reached whenever the case for the type finds no match, or the type has no case.
            Return False
        End Function

        ''' <summary>
        ''' Walks every user in the backup and clears card data, biometric data or AuthData that the
        ''' auth types do not support. It returns True on every path, including after an exception,
        ''' and the caller ignores the result.
        ''' </summary>
        Private Function UserEditForRestore(ByRef _Device As CDevice) As Boolean

            Dim authMethodOfFunc As CAuthDeviceSetting.AuthDataTypeEnum
            Dim authMethodOfDev As CAuthDeviceSetting.AuthDataTypeEnum
            Dim targetAuthDataType As CAuthDeviceSetting.AuthDataTypeEnum

            UserEditForRestore = True
            Try
                For Each userInfo As CUserInfo In _Device.DeviceData.Authentication.UserCollection
                    'UserItemData登録時にAuthaDataに入れたため一度削除
                    If Not userInfo.UserAuthData.AuthData Is Nothing AndAlso userInfo.UserAuthData.AuthData.Length > 0 Then

                        ' Both types come from GetAuthDataType and GetAuthDataType2 and are
                        ' fetched again for each user that has AuthData.
                        authMethodOfFunc = GetAuthDataType()
                        authMethodOfDev = GetAuthDataType2()
                        targetAuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.None

                        '認証方式を優先して判断
                        Select Case authMethodOfFunc
                            ' For biometric authentication, a user's data is cleared only when
                            ' BiometricAuthDeviceType differs between DeviceData and
                            ' DeviceDataB02.
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                ' ADD 2013/03/18 ScanとCopyの指紋IDを別にして登録できるように修正
                                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType <> _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType Then
                                    userInfo.AuthUserSetting.CardAuthData = Nothing
                                    userInfo.AuthUserSetting.BiometricAuthData = Nothing
                                    userInfo.UserAuthData.AuthData = ""
                                End If

                            Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                                '  カードの場合で対応することはない
                            Case Else

                                '認証デバイス種類を判断
                                If UserEditForCardType(userInfo, authMethodOfFunc) Then
                                    ' The target type is set from the first type only when the
                                    ' user's data type matches it. The second branch can only
                                    ' assign None, which is already the default, so any other user
                                    ' ends with a target of None.
                                    targetAuthDataType = authMethodOfFunc
                                ElseIf authMethodOfDev = CAuthDeviceSetting.AuthDataTypeEnum.None OrElse _
                                       authMethodOfDev = CAuthDeviceSetting.AuthDataTypeEnum.None Then
                                    If UserEditForCardType(userInfo, authMethodOfDev) Then
                                        targetAuthDataType = authMethodOfDev
                                    End If
                                End If

                                ' The None cases leave the user untouched, as ID and password.
                                ' Each card case keeps the data only when the user's CardType
                                ' string equals the case's name exactly. For example, a Felica
                                ' target with CardType "FelicaPrivate" is cleared.
                                Select Case targetAuthDataType
                                    'MEMO:上記のCase文では必ず以下の値が選ばれる
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.None
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.None
                                        '選択なしはIDandPassとして処理
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                                        If userInfo.UserAuthData.CardType = "Felica" Then
                                            ' Do Nothing
                                        Else
                                            userInfo.AuthUserSetting.CardAuthData = Nothing
                                            userInfo.AuthUserSetting.BiometricAuthData = Nothing
                                            userInfo.UserAuthData.AuthData = ""
                                        End If
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                        If userInfo.UserAuthData.CardType = "Mifare" Then
                                            ' Do Nothing
                                        Else
                                            userInfo.AuthUserSetting.CardAuthData = Nothing
                                            userInfo.AuthUserSetting.BiometricAuthData = Nothing
                                            userInfo.UserAuthData.AuthData = ""
                                        End If
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                                        If userInfo.UserAuthData.CardType = "Hid" Then
                                            ' Do Nothing
                                        Else
                                            userInfo.AuthUserSetting.CardAuthData = Nothing
                                            userInfo.AuthUserSetting.BiometricAuthData = Nothing
                                            userInfo.UserAuthData.AuthData = ""
                                        End If
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                                        If userInfo.UserAuthData.CardType = "FcfGeneral" Then
                                            ' Do Nothing
                                        Else
                                            userInfo.AuthUserSetting.CardAuthData = Nothing
                                            userInfo.AuthUserSetting.BiometricAuthData = Nothing
                                            userInfo.UserAuthData.AuthData = ""
                                        End If
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                                        If userInfo.UserAuthData.CardType = "FcfCampus" Then
                                            ' Do Nothing
                                        Else
                                            userInfo.AuthUserSetting.CardAuthData = Nothing
                                            userInfo.AuthUserSetting.BiometricAuthData = Nothing
                                            userInfo.UserAuthData.AuthData = ""
                                        End If
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                                        If userInfo.UserAuthData.CardType = "Ssfc" Then
                                            ' Do Nothing
                                        Else
                                            userInfo.AuthUserSetting.CardAuthData = Nothing
                                            userInfo.AuthUserSetting.BiometricAuthData = Nothing
                                            userInfo.UserAuthData.AuthData = ""
                                        End If
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                        If userInfo.UserAuthData.CardType = "LegicPid" Then
                                            ' Do Nothing
                                        Else
                                            userInfo.AuthUserSetting.CardAuthData = Nothing
                                            userInfo.AuthUserSetting.BiometricAuthData = Nothing
                                            userInfo.UserAuthData.AuthData = ""
                                        End If
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                        If userInfo.UserAuthData.CardType = "MifarePid" Then
                                            ' Do Nothing
                                        Else
                                            userInfo.AuthUserSetting.CardAuthData = Nothing
                                            userInfo.AuthUserSetting.BiometricAuthData = Nothing
                                            userInfo.UserAuthData.AuthData = ""
                                        End If
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                                        If userInfo.UserAuthData.CardType = "FelicaPrivate" Then
                                            ' Do Nothing
                                        Else
                                            userInfo.AuthUserSetting.CardAuthData = Nothing
                                            userInfo.AuthUserSetting.BiometricAuthData = Nothing
                                            userInfo.UserAuthData.AuthData = ""
                                        End If
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                        If userInfo.UserAuthData.CardType = "HidIClass" Then
                                            ' Do Nothing
                                        Else
                                            userInfo.AuthUserSetting.CardAuthData = Nothing
                                            userInfo.AuthUserSetting.BiometricAuthData = Nothing
                                            userInfo.UserAuthData.AuthData = ""
                                        End If
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                                        If userInfo.UserAuthData.CardType = "Multiple" Then
                                            ' Do Nothing
                                        Else
                                            userInfo.AuthUserSetting.CardAuthData = Nothing
                                            userInfo.AuthUserSetting.BiometricAuthData = Nothing
                                            userInfo.UserAuthData.AuthData = ""
                                        End If
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                                        If userInfo.UserAuthData.CardType = "Android" Then
                                            ' Do Nothing
                                        Else
                                            userInfo.AuthUserSetting.CardAuthData = Nothing
                                            userInfo.AuthUserSetting.BiometricAuthData = Nothing
                                            userInfo.UserAuthData.AuthData = ""
                                        End If
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                                End Select
                        End Select

                    Else
                        ' Users whose AuthData is Nothing or empty always lose their card and
                        ' biometric data, whatever the auth types are.
                        userInfo.AuthUserSetting.CardAuthData = Nothing
                        userInfo.AuthUserSetting.BiometricAuthData = Nothing
                    End If
                Next
            Catch ex As Exception
                ' An exception stops the loop at the current user. Users already processed keep
                ' their changes, and the remaining users are left untouched.
                UserEditForRestore = True
            End Try

        End Function

        ''' <summary>
        ''' Write-only setter that stores the option in myBoxDeleteOption, which starts as E_Public.
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
            ' UserBoxをPublicボックス以外削除する場合の設定処理実装
            Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
                Me.myBoxDeleteOption = value
            End Set
        End Property
    End Class
End Namespace
