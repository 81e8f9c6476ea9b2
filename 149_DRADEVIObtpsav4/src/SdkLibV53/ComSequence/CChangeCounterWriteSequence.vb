' Writes edited change-counter data (tracks, users, their counters and authentication data) back
' to a device and then reads back what the device holds. Execute snapshots the target device, runs
' WriteDeviceInfo, and on success builds the result device from the snapshot plus the read-back
' data. WriteDeviceInfo connects, logs in and locks the device, checks the audit log, reads
' current data, rejects conflicting changes and saves an encrypted backup. It then clears and
' re-registers tracks and users with freshly numbered IDs, reassigns box owners around that
' rewrite, and in its Finally unlocks, logs out and closes the log. The target device, the two
' snapshots, LastError and m_Fault are shared by all steps. Parent and DeviceManagementInfo must
' be set before Execute, because the sequence uses them for dialogs, connection and restore
' information.
Imports System.Threading
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.BackupV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV53.ComSequence
    ''' <summary>
    ''' FWチェンジカウンタimportシーケンス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CChangeCounterWriteSequence : Inherits CSdkSequence : Implements IComExecutable

        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Starts as a copy of the target in Execute and is patched with read-back data during and
        ''' after WriteDeviceInfo; callers read it through Device.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ' 暗号化キー
        Private m_CryptoKey As String
        ''' <summary>
        ''' Holds the WriteDeviceInfo outcome, or False when Execute found no target device.
        ''' </summary>
        Private m_ExecuteResult As Boolean

        ''' <summary>
        ''' Owner of the message boxes and the form that is disabled while a dialog waits; it must
        ''' be non-Nothing on the audit-log paths, which call Invoke on it.
        ''' </summary>
        Private m_Parent As Form
        ''' <summary>
        ''' The setter replaces only the result device; the device that Execute writes is the one
        ''' passed to the constructor.
        ''' </summary>
        Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property
        ''' <summary>シーケンス成否</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As Form)
                m_Parent = value
            End Set
        End Property
        ''' <summary>
        ''' Supplies the connection, the host address for the backup file name and the load options,
        ''' and receives the restore file information when a write fails.
        ''' </summary>
        Property DeviceManagementInfo() As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property
        ''' <summary>
        ''' The fault code is stored as a string and read back with CInt, so a non-numeric code
        ''' makes the getter throw.
        ''' </summary>
        Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = CStr(Value)
            End Set
        End Property
        Property LastErrorInfo() As CSdkSequence.ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As CSdkSequence.ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property
        ''' <summary>
        ''' The getter tolerates a missing fault and returns an empty string, but the setter writes
        ''' through m_Fault without that check.
        ''' </summary>
        Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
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
        ''' <summary>シーケンス遷移通知</summary>
        ''' <remarks></remarks>
        Public Event NextProgress(ByVal Percent As Double) Implements IComExecutable.NextProgress

        Public Event NextDevice As IComExecutable.NextDeviceEventHandler Implements IComExecutable.NextDevice

        ''' <summary>UserBox削除方法</summary>
        ''' <remarks></remarks>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

        ''' <summary>
        ''' ロードフラグチェック
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            ' True as soon as address book, admin setting or auth setting is configured to load
            ' from the device item; checks stop at the first match.
            If isLoadFromDevice(_DeviceManagementInfo, Plugin.InterfaceDefine.CEnumDefine.EFunction.addressbook) Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, Plugin.InterfaceDefine.CEnumDefine.EFunction.adminsetting) Then Return True
            If isLoadFromDevice(_DeviceManagementInfo, Plugin.InterfaceDefine.CEnumDefine.EFunction.authsetting) Then Return True
            Return False
        End Function
        ''' <summary>
        ''' ロードフラグチェック
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_Function"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _Function As Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
            Dim oLoadConfig As Plugin.InterfaceDefine.DeviceManagement.CLoadConfig
            ' Both conditions are required: for example, DoLoad True with a LoadOption other than
            ' DeviceItem still yields False.
            oLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If oLoadConfig.DoLoad Then
                If oLoadConfig.LoadOption = Plugin.InterfaceDefine.CEnumDefine.ELoadOption.DeviceItem Then
                    Return True
                End If
            End If
            Return False
        End Function
        Public Event PauseProgress(ByVal IsActive As Boolean) Implements IComExecutable.PauseProgress
        Public Event TakEnd() Implements IComExecutable.TakEnd
        ''' <summary>
        ''' Pauses the progress display first, then disables the parent through Invoke so that the
        ''' Enabled change runs on the form's UI thread.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), False)
        End Sub
        ''' <summary>
        ''' Reverses progressSuspend: the form is re-enabled before listeners are told that progress
        ''' may continue.
        ''' </summary>
        Private Sub progressResume()

            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), True)
            RaiseEvent PauseProgress(True)

        End Sub
        ''' <summary>
        ''' Empty when no logger exists, otherwise the logger's current file name.
        ''' </summary>
        ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property

        ''' <summary>UserBox削除方法</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                myBoxDeleteOption = value
            End Set
        End Property

        ''' <summary>
        ''' Signature used with Control.Invoke to marshal ParentEnable onto the parent form's
        ''' thread.
        ''' </summary>
        Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)
        Private Sub ParentEnable(ByVal IsEnable As Boolean)

            m_Parent.Enabled = IsEnable

        End Sub

        ''' <summary>
        ''' Copyして返したいが
        ''' </summary>
        ''' <param name="_CryptoKey">SaaS暗号化キー（CSV）を暗号化するためのキー</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            ' The folders go to the base sequence; the data folder later holds the backup file,
            ' which is encrypted with the stored key.
            MyBase.New(_LogFolder, _DataFolder)
            Me.m_CryptoKey = _CryptoKey
            Me.m_targetDevice = _TargetDevice
        End Sub

        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets queued window messages run before the long blocking device work starts.
            Application.DoEvents()

            RaiseEvent NextProgress(10)
            ' Without a target the sequence ends before TakEnd is raised, so listeners get no end
            ' event in this case.
            If m_targetDevice Is Nothing Then
                Me.m_ExecuteResult = False
                Exit Sub
            End If
            ' The result works on a copy so that later assignments to it do not alter the target.
            Me.m_ResultDevice = m_targetDevice.Copy()
            Me.m_LastError = ESDKLIBERROR.NO_ERROR

            'まず、バックアップを行う。
            Me.m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            ' The before snapshot is the data last read from the device (DeviceDataB02); the after
            ' snapshot is the edited data to write (DeviceData). WriteDeviceInfo checks against
            ' the first and restores DeviceData from the second.
            Me.m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
            Me.m_ExecuteResult = WriteDeviceInfo()
            RaiseEvent NextProgress(100)

            ' The result is rebuilt from the before snapshot, then authentication, address and
            ' admin setting are overlaid from the target's DeviceDataB02, which WriteDeviceInfo
            ' refreshes by reading back; DeviceDataB02 then mirrors that merged data.
            If ExecuteResult Then
                m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy()
                m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy()
                ' deviceDataB02の更新
                m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
            End If
            ' Raised on both success and failure once a target device existed.
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' Returns True only when every step succeeds; LastError names the step that stopped the
        ''' sequence, and progress is reported from 20 to 100 along the way.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean
            ' Stays empty until the backup path is built; the Finally records restore information
            ' only when it is non-empty, so failures before the backup leave SuperRestoreInfo
            ' untouched.
            Dim FileName As String = ""
            Dim bk_result As Boolean
            LastError = ESDKLIBERROR.NO_ERROR
            Dim touchFlag As Boolean
            Dim oAuditLogStatus As CSdkSequence.EAuditLogStatus
            RaiseEvent NextProgress(20)
            '開始ログ
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeCounter"))

            ' Connect and login failures close the log here, because they return before the Try
            ' that would otherwise do it.
            If Not Connect(m_DeviceManagementInfo) Then
                LastError = ESDKLIBERROR.CONNECT
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If
            RaiseEvent NextProgress(30)
            'ログインシーケンス
            If Not Login() Then
                LastError = ESDKLIBERROR.LOGIN
                myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                myLogger.Close()
                Return False
            End If
            ' A nonzero wait value counts as True and is also the sleep time in milliseconds; zero
            ' skips the pause.
            If AFTER_LOGIN_WAIT Then
                Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            ' Only exits from inside this Try reach the Finally. Failures in connect or login
            ' return without unlocking or logging out; they only write the footer and close the log.
            Try
                ' Support functions are read before locking, so a failure here still reaches the
                ' Finally, which calls ExitDeviceLock and Logout.
                If Not GetDeviceInfo_SupportFunction() Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                '５ デバイスをロックします。
                If Not EnterDeviceLock() Then
                    ' The Finally still calls ExitDeviceLock and Logout after this return.
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    ' ログアウトしてからリターン 
                    Return False
                End If
                '６ AppGetAuditLogStatusを呼び出し、監査ログの状況を取得します。
                'ここでデバイスに対する問い合わせを行う。

                If Not GetAuditLogStatus(oAuditLogStatus) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    ' ログアウトしてからリターン 
                    Return False
                End If

                ' A full audit log stops the sequence with USER_CANCEL after an error dialog; a
                ' nearly full log asks the user, and only No cancels.
                If oAuditLogStatus = EAuditLogStatus.Full Then
                    '監査ログが一杯のため、終了
                    Dim oMsgBox As New CMessageBox
                    progressResume()
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                ElseIf oAuditLogStatus = EAuditLogStatus.NearFull Then
                    Dim oMsgBox As New CMessageBox
                    ' The parent stays disabled and progress paused while the yes/no dialog is
                    ' open; both answers resume before going on.
                    progressSuspend()
                    Dim res As System.Windows.Forms.DialogResult
                    res = CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL")

                    If res = Windows.Forms.DialogResult.No Then
                        progressResume()
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    Else
                        progressResume()
                    End If
                End If

                '７ AppGetAdministratorDataCommonを呼び出し、管理情報を取得します。
                'AppGetAuthenticationSettingsを呼び出し、データを取得します。
                '* ボックス
                '1 AppGetUserBoxを呼び出し、ユーザーボックスを取得します。

                RaiseEvent NextProgress(40)

                If Not GetAdminDataCommon() Then
                    Return False
                End If

                If Not GetAuthData() Then
                    Return False
                End If
                '2 Box数分以下をループします。
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    ' GetBoxData was given the device's maximum user box count, converted to
                    ' Int32, as the number of boxes to read.
                    LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If
                ' 次以降で実行した時のためにチェック
                If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                    ' The freshly read authentication is compared with the before snapshot, so a
                    ' device whose authentication changed since the data was loaded is rejected;
                    ' the Finally logs these conflict codes as ConflictData.
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
                ' Security and market area read from the device must match the data about to be
                ' written.
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                    LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If
                RaiseEvent NextProgress(50)
                ' Colons in the host address are replaced so that the address forms a valid file
                ' name, for example "fe80::1" becomes "fe80__1".
                FileName = m_DataFolder & System.IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(Me.m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.authsetting)

                Dim oBackupContainer As DRADEVIO.bt.psa.v4.BackupV53.CCommonBackupContainer = _
                    DRADEVIO.bt.psa.v4.BackupV53.CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), Me.m_targetDevice, CBackupConst.EFunctionType.adminsetting)
                ' The backup is taken from the target as just read and encrypted with the key
                ' given to the constructor; if it cannot be saved, nothing has been written to the
                ' device yet.
                bk_result = CBackupDataFactory.SaveWithCryptoTo(oBackupContainer, FileName, Me.m_CryptoKey)

                If Not bk_result Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If
                ' Reloads the edited data captured in Execute, so the write steps use it whatever
                ' the reads above left in DeviceData.
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy()
                RaiseEvent NextProgress(60)
                '-----------------------
                '書き込みシーケンス
                '-----------------------

                ' 2-8 認証次の情報を書き込む
                '   以下の3つの要素は削除してから再登録する
                '   a)認証テーブル
                '   b)ユーザーテーブル
                '   c)トラックテーブル

                'ユーザーボックスの所持者に認証ユーザーが存在する場合、一度ボックスをパブリックに変更
                touchFlag = True
                ' ２－９ボックスの所持者をパブリックユーザーに変更します。

                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    touchFlag = False
                End If

                'One Touchでおこなう。
                If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    ' Works on the box list read from the device, so only boxes that are Private
                    ' or Group there are reassigned.
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                ' ２－１０ユーザ情報をすべて削除後、以下の順に書き込み
                '４書き込み順
                '①認証テーブルを更新
                '②ユーザーテーブルを削除
                '③トラックテーブルを削除
                '④トラックテーブルを新規登録
                '⑤トラックカウンタの更新
                '⑥ユーザーテーブルの新規登録
                '⑦ユーザーのカウンタの更新
                '⑧ユーザーの認証情報の登録
                '⑨ユーザーボックス所持者を先ほど登録したユーザーに再度設定
                '⑩Publicユーザ設定

                '①認証テーブルを更新
                If Not WriteAuthentication() Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                '３－６ユーザー情報をすべて削除
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Users are deleted only when user authentication is on in the data being
                    ' written, and tracks only when track management is on.
                    If Not DeleteUserAll(False) Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If


                ' ③トラックテーブルを削除
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If Not DeleteTrackAll(False) Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                'トラックテーブルを新規登録、換算結果のIDをトラックIDとユーザー情報に反映
                Dim oTrackIDChangeHash As New Hashtable

                ' Must run before tracks are registered. For example, tracks with IDs 5, 9 and 12
                ' become 1, 2 and 3, and the table records 5→1, 9→2 and 12→3 for the user links.
                renumberTrackID(m_targetDevice.DeviceData.Authentication.TrackCollection, oTrackIDChangeHash)

                ' Registers the tracks under the new sequential IDs; the counters that follow use
                ' the same renumbered collection.
                If Not RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                RaiseEvent NextProgress(70)

                ' ５－６ トラックカウンターを更新します。
                If Not SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection) Then
                    LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                    Return False
                End If

                ' ６－６ 取得した「トラックID」を入れ替えます。
                updateLinkTrackID(m_targetDevice.DeviceData.Authentication.UserCollection, oTrackIDChangeHash)


                ' Users are renumbered after their track links have been mapped, so each user's
                ' AuthNo is its position, starting at 1.
                renumberAuthNo(m_targetDevice.DeviceData.Authentication.UserCollection)
                RaiseEvent NextProgress(90)
                'ユーザーテーブルの新規登録、Box所有者登録は外部で行う
                If Not RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) Then
                    ' Registers users with the auth mode of the data being written; box ownership
                    ' is set separately afterwards.
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                ' ７－１ユーザーカウンター情報を書き込む
                If Not SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                ' ８－１ユーザー認証データを書き込む (カード認証の場合)
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    ' Card authentication writes authentication data for the whole user
                    ' collection, while biometric authentication writes a derived list; any other
                    ' method writes none here.
                    If Not WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, False) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                Else
                    ' ８ 必要に応じて、ユーザー認証データを書き込みます。
                    'AppSetUserAuthAuSeed 102を呼び出し、ユーザー認証データを書き込む

                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                        ' The list of users to send is built from the target device and combined
                        ' with the users read from the device; only the resulting list is written.
                        Dim IDSendUser As CUserInfoCollection = CAuthDataUtility.CreateRegistUserList(Me.m_targetDevice)
                        Dim newUsers As CUserInfoCollection = Nothing
                        newUsers = CAuthDataUtility.CreateBiometricRegiserUserList_Au102(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, IDSendUser)

                        If Not WriteUserAuthData(newUsers, False) Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                End If

                '５－１１ボックスのオーナー名を書き込む。
                If Not ChangeBoxTypeToPrivate(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList) Then
                    ' Runs after users are registered, so the private boxes can be handed back to
                    ' their creators by name.
                    LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                    Return False
                End If

                '７ チェンジカウンタ現場の場合、Boxのグループで設定（最後にするとこ）
                If m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
                    ' Group ownership is restored last, and only when a simple track mode is
                    ' active.
                    If Not ChangeBoxTypeToGroup(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                        LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If

                End If

                '５－１７ Publicユーザ設定を行う。
                If Not WritePublicUser() Then
                    ' A failure here reuses the SET_AUTHSETTING code, the same as the
                    ' authentication table update.
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                RaiseEvent NextProgress(100)
                ' The backup is removed only after every write step succeeded; on earlier failures
                ' it stays and the Finally points the restore information at it.
                System.IO.File.Delete(FileName)
                ' Reads the authentication back from the device and copies it into the result
                ' device.
                If Not GetAuthData() Then
                    Return False
                End If
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

                ' When the address book is loaded, it is re-read and the box names in
                ' abbreviations and program keys are refreshed from the current box list.
                If m_DeviceManagementInfo.IsLoadFunction(Plugin.InterfaceDefine.CEnumDefine.EFunction.addressbook) Then
                    If Not GetAddressData() Then
                        Return False
                    End If

                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                End If

                ' Admin data is re-read only when function permission is among the loaded
                ' functions.
                If m_DeviceManagementInfo.IsLoadFunction(Plugin.InterfaceDefine.CEnumDefine.EFunction.functionpermission) Then
                    ' 管理者取得処理
                    If Not GetAdminData() Then
                        Return False
                    End If
                End If

                Return True

            Catch ex As Exception

                ' The Finally still runs after this return and performs the unlock and logout.
                Return False
            Finally
                Try
                    ' Only the file name, without its folder, is stored for restore; an empty
                    ' FileName means that no backup path was ever built.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        If Not FileName.Equals("") Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim oFileInfo As New System.IO.FileInfo(FileName)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = oFileInfo.Name
                        End If

                        ' Only the four conflict codes add the extra ConflictData log entry.
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, ESDKLIBERROR.CONFLICT_MARKETAREA, ESDKLIBERROR.CONFLICT_SECURITY_MODE, ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                        End Select
                    End If

                    ' Unlock, status and logout run for every exit from the Try, including a
                    ' failed lock, with the configured pause between device calls.
                    ExitDeviceLock()
                    If AFTER_LOGIN_WAIT Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    GetDeviceStatus()
                    Logout()
                    If AFTER_LOGIN_WAIT Then
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If


                    ' The footer reflects LastError alone, not the value the Try returned.
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    myLogger.Close()
                Catch ex As Exception
                    ' エラーハンドラ
                End Try
            End Try
        End Function
        ''' <summary>
        ''' For each Private box, sends AppReqChangeUserBoxOwner naming the box creator as the new
        ''' user owner. It adds ServerIndex only when the box's server name matches a registered
        ''' authentication server, and returns False at the first refused request unless
        ''' CanContinueBoxChange allows skipping it.
        ''' </summary>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean

            Dim sreq As String
            Dim sres As String
            Const OldVerTimeout As Integer = 0
            Const NewVerTimeout As Integer = 1000
            Dim Result As Boolean = True
            '＜第１引数＝認証番号via認証サーバー＞＜第２引数＝ユーザー名との関連付け用のHashtable＞
            Dim ServerIndexes As Short
            ' Keys are server names and values are Int16 indexes; when two registered entries
            ' share a name, the later one wins.
            Dim oServerIndexHashTable As New Hashtable
            Try
                If Not oAuthenticationServerInfoList Is Nothing Then
                    For Each oAuthenticationServerInfo As CAuthenticationServerInfo In oAuthenticationServerInfoList
                        If oAuthenticationServerInfo.IsEntry Then
                            oServerIndexHashTable(oAuthenticationServerInfo.ServerName) = Convert.ToInt16(oAuthenticationServerInfo.Index)
                        End If
                    Next
                End If
                For i As Integer = 0 To oUserBoxList.Count - 1
                    If oUserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" Then

                        If oServerIndexHashTable.Contains(oUserBoxList(i).ServerName) Then
                            ServerIndexes = Convert.ToInt16(oServerIndexHashTable(oUserBoxList(i).ServerName))
                            ' The user name is XML-escaped so that characters such as & or <
                            ' cannot break the request, for example "A&B" is sent as "A&amp;B".
                            sreq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, _
                                                                                                                System.Security.SecurityElement.Escape(oUserBoxList(i).CreateInf.UserName), _
                                                                                                                String.Format("<ServerIndex>{0}</ServerIndex>", ServerIndexes.ToString), _
                                                                                                                oUserBoxList(i).BoxID)
                        Else
                            ' A box whose server name is not registered is sent with no
                            ' ServerIndex element at all.
                            sreq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName>{3}</NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, System.Security.SecurityElement.Escape(oUserBoxList(i).CreateInf.UserName), "", oUserBoxList(i).BoxID)
                        End If

                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_In", sreq)
                        sres = m_Req.Request("AppReqChangeUserBoxOwner", OldVerTimeout, NewVerTimeout, sreq)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPrivate_Out", sres)
                        ' Keeps the latest raw response, so after the loop it reflects the last
                        ' box processed.
                        Me.m_Response = sres

                        If Not CMessageUtility.IsAck(sres, m_MessageNamespace) Then
                            Me.m_Fault = CMessageUtility.GetFault(sres, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate", False, oUserBoxList(i).BoxID, oUserBoxList(i).CreateInf.UserName)

                            ' When continuing is allowed, the failure is only logged and the loop
                            ' goes on, so the method can still return True although some boxes
                            ' were not changed.
                            If CanContinueBoxChange = True Then
                                Continue For
                            Else
                                Result = False
                                Exit Function

                            End If
                        Else
                            log("ChangeBoxTypeToPrivate", True, oUserBoxList(i).BoxID, oUserBoxList(i).CreateInf.UserName)
                        End If

                    End If
                Next
            Catch ex As Exception
                ' Any exception aborts the remaining boxes and is logged with placeholder values
                ' instead of a box ID.
                Result = False
                log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try
            Return Result
        End Function
        ''' <summary>
        ''' For each Group box, sends a Track-type owner request built from the box's TrackID, with
        ''' ServerIndex fixed at 1; refused requests follow the same CanContinueBoxChange rule as
        ''' the private variant.
        ''' </summary>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim sreq As String
            Dim sres As String
            Const OldVerTimeout As Integer = 0
            Const NewVerTimeout As Integer = 1000
            Dim Result As Boolean = True
            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    If oUserBoxList(i).ComInf.BoxAttribute.Attribute = "Group" Then

                        sreq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, oUserBoxList(i).TrackID, oUserBoxList(i).TrackID, oUserBoxList(i).BoxID)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_In", sreq)
                        sres = m_Req.Request("AppReqChangeUserBoxOwner", OldVerTimeout, NewVerTimeout, sreq)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToGroup_Out", sres)
                        ' Only the last response is kept; the log entries carry the box ID and
                        ' track ID of each attempt.
                        Me.m_Response = sres

                        If Not CMessageUtility.IsAck(sres, m_MessageNamespace) Then
                            Me.m_Fault = CMessageUtility.GetFault(sres, m_MessageNamespace)
                            log("ChangeBoxTypeToPrivate_Group", False, oUserBoxList(i).BoxID, oUserBoxList(i).TrackID)

                            If CanContinueBoxChange = True Then
                                Continue For
                            Else
                                Result = False
                                Exit Function

                            End If
                        Else
                            log("ChangeBoxTypeToPrivate_Group", True, oUserBoxList(i).BoxID, oUserBoxList(i).TrackID)
                        End If

                    End If
                Next
            Catch ex As Exception
                Result = False
                log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try
            Return Result
        End Function
        ''' <summary>
        ''' Hands every Private and Group box to the Public owner so they no longer point at users
        ''' or tracks that are about to be deleted. Private boxes are sent with TrackID "1", and
        ''' Group boxes keep their own TrackID.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim sreq As String
            Dim sres As String
            Const OldVerTimeout As Integer = 0
            Const NewVerTimeout As Integer = 1000
            Dim Result As Boolean = True
            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    If oUserBoxList(i).ComInf.BoxAttribute.Attribute = "Group" Or _
                        oUserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" Then

                        Dim TrackID As String
                        If oUserBoxList(i).ComInf.BoxAttribute.Attribute = "Private" Then
                            TrackID = "1"
                        Else
                            TrackID = oUserBoxList(i).TrackID
                        End If
                        ' privateとpublic，公表ボックスの場合はTrackでリクエスト
                        sreq = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, TrackID, oUserBoxList(i).BoxID)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_In", sreq)
                        sres = m_Req.Request("AppReqChangeUserBoxOwner", OldVerTimeout, NewVerTimeout, sreq)
                        myLogger.XmlLog("ChangeCounterWriteSequence_ChangeBoxTypeToPublic_Out", sres)
                        Me.m_Response = sres

                        ' A refused box is logged and then either skipped or ends the whole
                        ' method, depending on CanContinueBoxChange.
                        If Not CMessageUtility.IsAck(sres, m_MessageNamespace) Then
                            Me.m_Fault = CMessageUtility.GetFault(sres, m_MessageNamespace)
                            log("ChangeBoxTypeToPublic", False, oUserBoxList(i).BoxID, "Public")

                            If CanContinueBoxChange = True Then
                                Continue For
                            Else
                                Result = False
                                Exit Function

                            End If
                        Else
                            log("ChangeBoxTypeToPublic", True, oUserBoxList(i).BoxID, "Public")
                        End If

                    End If
                Next
            Catch ex As Exception
                Result = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
            Return Result
        End Function
        ' 3-4
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
            ' Numbers tracks by list position starting at 1, updates both the setting and the
            ' counter ID, and marks each track Modified. The table maps each old device ID to its
            ' new ID, and a duplicate old ID keeps only the last mapping.
            Dim NewTrackID As String
            Dim BeforeTrackID As String
            '  トラックID情報の採番
            For i As Integer = 0 To oTrackInfoCollection.Count - 1
                BeforeTrackID = oTrackInfoCollection.Item(i).TrackSetting.TrackID
                NewTrackID = (i + 1).ToString
                oTrackInfoCollection.Item(i).TrackSetting.TrackID = NewTrackID
                oTrackInfoCollection.Item(i).TrackCounter.TrackID = NewTrackID
                oTrackInfoCollection.Item(i).EditFlag = CEnumDefine.EEditFlag.Modified
                ' デバイス上の削除時IDがキー
                oTrackIDLinkTable(BeforeTrackID) = NewTrackID
            Next
        End Sub
        ''' <summary>
        ''' Replaces each user's track ID through the table; for example, a user linked to "9"
        ''' becomes "2" when 9→2 is mapped. Nothing, empty and unmapped IDs are left as they are.
        ''' </summary>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            Dim BeforeTrackID As String
            'ユーザに紐づく、トラック情報の変換
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                BeforeTrackID = oUserInfoCollection.Item(i).AuthUserSetting.TrackID
                ' トラックIDがNothing、空白はスキップ
                If Not BeforeTrackID Is Nothing AndAlso Not BeforeTrackID.Equals("") Then
                    If oLinkHash.ContainsKey(BeforeTrackID) Then
                        oUserInfoCollection.Item(i).AuthUserSetting.TrackID = Convert.ToString(oLinkHash.Item(BeforeTrackID))
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Gives users sequential AuthNo values from 1 in list order on both the setting and the
        ''' counter and marks them Modified; the old numbers are discarded and no mapping from them
        ''' is kept.
        ''' </summary>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)
            Dim NewAuthNo As String
            '  認証番号の採番
            For i As Integer = 0 To oUserInfoCollection.Count - 1
                NewAuthNo = (i + 1).ToString
                oUserInfoCollection.Item(i).AuthUserSetting.AuthNo = NewAuthNo
                oUserInfoCollection.Item(i).AuthCounter.AuthNo = NewAuthNo
                oUserInfoCollection.Item(i).EditFlag = CEnumDefine.EEditFlag.Modified
            Next
        End Sub
    End Class

End Namespace
