' Runs an authentication-mode change against one device as a single blocking sequence. Execute
' snapshots the target device and calls WriteDeviceInfo, which does all device I/O: connect, log
' in, lock, check the audit log, re-read current data and stop on conflicts, save an encrypted
' backup, then write in a fixed order. That order is: boxes to public, authentication settings,
' delete and re-register tracks and users with renumbered IDs, restore box owners, then
' operation-level settings. Once past login, a Finally block records super-restore info on
' failure, unlocks, logs out and closes the logger. State moves through base-class fields such as
' m_targetDevice, m_BeforeDeviceData, m_AfterDeviceData, m_Fault, m_AuthKey and m_LockKey.
' NextProgress events report fixed percentages from 10 to 100.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.BackupV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Utility
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports System.IO
Namespace SdkLibV422.ComSequence

    ''' <summary>
    ''' Implements IComExecutable so a caller can run it through Execute and read back Device,
    ''' ExecuteResult and the error properties; TakEnd marks the end of a run.
    ''' </summary>
    Public Class CChangeAuthModeWriteSequence

        Inherits CSdkSequence
        Implements IComExecutable

#Region "Filed"
        ''' <summary> 進捗表示を通知するイベント </summary>
        Public Event OnProgress(ByVal percentage As Integer)
        ''' <summary> 実行結果デバイス </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key handed to CBackupDataFactory.SaveWithCryptoTo when WriteDeviceInfo writes the backup
        ''' file; it is kept from construction until then.
        ''' </summary>
        Private m_CryptoKey As String

        ''' <summary> Property ExecuteResult </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary> フォームの親 </summary>
        Private m_Parent As Form

#End Region

#Region "NestedType"
        ''' <summary> 進捗ダイアログのPause/Resume用イベント </summary>
        ''' <param name="isEnable">Pauseなのか、ResumeなのかのFlag</param>
        ''' <remarks></remarks>
        Public Event PauseProgress(ByVal isEnable As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary> </summary>
        ''' <param name="IsEnable"></param>
        ''' <remarks></remarks>
        Public Delegate Sub EnablerDelegate(ByVal IsEnable As Boolean)

#End Region

#Region "終了通知イベント "
        ''' <summary> 処理の終了を通知 </summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd

#End Region

        ''' <summary> 進捗の更新を通知 </summary>
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

        ''' <summary> 次の機器の処理に移ることを通知 </summary>
        Public Event NextDevice As IComExecutable.NextDeviceEventHandler Implements IComExecutable.NextDevice

#Region "Constructor"

        ''' <summary> コンストラクタ </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            ' The base class keeps the data folder; WriteDeviceInfo builds the backup file path
            ' from m_DataFolder.
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey

            ' m_targetDevice is the base-class field that Execute and WriteDeviceInfo both read
            ' and modify; Execute ends at once with a False result if it is Nothing.
            Me.m_targetDevice = _TargetDevice

        End Sub

#End Region

#Region "Property"
        ''' <summary>プロパティ Device </summary>
        ''' <value>個別シーケンス実行後の機器情報データを設定します</value>
        ''' <returns>個別シーケンス実行後の機器情報データを設定を返します</returns>
        ''' <remarks></remarks>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Nothing until Execute runs with a target device; after that it holds either an
                ' unchanged copy of the input (failure) or the rebuilt device (success).
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                Me.m_ResultDevice = value
            End Set
        End Property

        ''' <summary> Property ExecuteResult </summary>
        ''' <value>実行結果（成功or失敗）を設定します</value>
        ''' <returns>実行結果（成功or失敗）を返します</returns>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                ' False until Execute assigns the return value of WriteDeviceInfo.
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary> Property Parent </summary>
        ''' <value>サブフォームのオーナーを設定します</value>
        ''' <returns>サブフォームのオーナーを返します</returns>
        ''' <remarks></remarks>
        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                ' Must be set before Execute when a dialog can appear, because progressSuspend and
                ' progressResume call Invoke on it and the message boxes use it as owner.
                Return m_Parent
            End Get

            Set(ByVal Value As Form)
                m_Parent = Value
            End Set
        End Property

        ''' <summary> Property DeviceManagementInfo </summary>
        ''' <value>機器管理情報を設定します</value>
        ''' <returns>機器管理情報を返します</returns>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                ' Supplies the connection target for Connect, the host address used in the backup
                ' file name and the load-function flags; on failure, WriteDeviceInfo also writes
                ' SuperRestoreInfo into it.
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary> Property LastSdkErrorInfo </summary>
        ''' <value>最後のエラーコードを設定します</value>
        ''' <returns>最後のエラーコードを返します</returns>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' Reads the code of the fault parsed from the last non-ack response and converts
                ' the stored string to Integer with CInt; the setter stores it back as a string.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = CStr(Value)
            End Set
        End Property

        ''' <summary> Property LastErrorInfo </summary>
        ''' <value>最後のエラーを設定します</value>
        ''' <returns>最後のエラーを返します</returns>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        ''' <summary> Property LastOpenAPIErrorDetail </summary>
        ''' <value>最後のエラー詳細を設定します</value>
        ''' <returns>最後のエラー詳細を返します</returns>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' No fault recorded yet gives an empty detail instead of a member access on
                ' Nothing.
                If m_Fault Is Nothing Then
                    Return ""
                End If
                Return m_Fault.faultstring
            End Get
            Set(ByVal Value As String)
                m_Fault.faultstring = Value
            End Set
        End Property

        ''' <summary> Property LogFileName </summary>
        ''' <returns>ログファイル名を返します</returns>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' An empty name is returned when no logger exists.
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property
#End Region

#Region "Methods"

        ''' <summary>
        ''' 認証モード変更を実行
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets pending window messages run before the long blocking sequence starts, so the
            ' progress display can paint first.
            Application.DoEvents()
            RaiseEvent NextProgress(10)

            ' Even with no target device, TakEnd is raised so listeners waiting for the end of the
            ' run are released.
            If Me.m_targetDevice Is Nothing Then
                Me.m_ExecuteResult = False
                RaiseEvent TakEnd()
                Exit Sub
            End If

            ' The result starts as a full copy of the input, so a failed run still hands back a
            ' device equal to the one passed in.
            Me.m_ResultDevice = Me.m_targetDevice.Copy()
            MyBase.m_LastError = ESDKLIBERROR.NO_ERROR

            ' Snapshot of DeviceDataB02 taken before any device read; WriteDeviceInfo compares the
            ' freshly read authentication against it to detect changes made in the meantime, and
            ' on success it is the base of the result.
            Me.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB02.Copy()
            ' Copy of the edited DeviceData; WriteDeviceInfo puts it back into
            ' m_targetDevice.DeviceData just before writing, so the write uses the values captured
            ' here.
            Me.m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy()

            ' Every connect, read, write and cleanup step happens inside WriteDeviceInfo; its
            ' Boolean is the run result.
            Me.m_ExecuteResult = Me.WriteDeviceInfo()

            ' Progress 100 is raised on success and failure alike.
            RaiseEvent NextProgress(100)

            If Me.m_ExecuteResult = True Then

                ' On success the result is rebuilt: DeviceDataB01 and DeviceData start from the
                ' pre-run snapshot, then authentication, boxes, addresses and admin settings are
                ' replaced with the DeviceDataB02 content that WriteDeviceInfo re-read after
                ' writing.
                Me.m_ResultDevice.DeviceDataB01 = Me.m_BeforeDeviceData.Copy()
                Me.m_ResultDevice.DeviceData = Me.m_BeforeDeviceData.Copy()
                Me.m_ResultDevice.DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()
                Me.m_ResultDevice.DeviceData.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                Me.m_ResultDevice.DeviceData.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy()
                Me.m_ResultDevice.DeviceData.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                ' AdminDeviceInfo comes from the target device rather than from the snapshot.
                Me.m_ResultDevice.AdminDeviceInfo = Me.m_targetDevice.AdminDeviceInfo.Copy()
                ' DeviceDataB02 becomes a copy of the rebuilt DeviceData, so both sets of the
                ' result hold the same values.
                Me.m_ResultDevice.DeviceDataB02 = Me.m_ResultDevice.DeviceData.Copy()

            End If

            ' TakEnd is raised only after m_ResultDevice and m_ExecuteResult are final, so
            ' handlers can read them.
            RaiseEvent TakEnd()

        End Sub

        ''' <summary>
        ''' デバイスに書き込み
        ''' </summary>
        ''' <returns>成功=True</returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo() As Boolean
            ' Stays empty until the backup path is built; the Finally block treats an empty path
            ' as no backup and then does not set SuperRestoreInfo.
            Dim backupFilePath As String = ""
            Dim writeResult As Boolean
            ' Reset so the Finally block judges success or failure only from this run.
            Me.LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(20)

            ' Opens the log section; the matching LogFooter and Close are in the Finally block.
            Me.myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.ChangeAuthMode"))

            ' Connect and Login failures return before the Try, so the Finally block does not run
            ' on these paths: no unlock, logout, log footer or logger close happens there.
            If Not Me.Connect(MyBase.m_DeviceManagementInfo) Then
                Me.LastError = ESDKLIBERROR.CONNECT
                Return False
            End If

            RaiseEvent NextProgress(30)

            If Not Me.Login() Then
                Me.LastError = ESDKLIBERROR.LOGIN
                Return False
            End If

            ' Pause of AFTER_LOGIN_WAIT milliseconds after login; zero skips it. The same wait
            ' follows the unlock and the logout in the Finally block.
            If Me.AFTER_LOGIN_WAIT <> 0 Then
                System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
            End If

            ' From here on, every Return, including early failures, passes through the Finally
            ' block below.
            Try
                ''機能情報を取得する
                If Not GetDeviceInfo_SupportFunction() Then
                    ' The support-function query must succeed before locking; without it the
                    ' sequence stops with GET_SUPPORTFUNCTION.
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' The lock is taken before any write; the box owner requests below send m_LockKey
                ' together with m_AuthKey.
                If Not Me.EnterDeviceLock() Then
                    Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                Dim auditLogStatus As EAuditLogStatus
                ' A failed audit-log status query reuses the GET_SUPPORTFUNCTION error code.
                If Me.GetAuditLogStatus(auditLogStatus) = False Then
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' A full audit log stops the run before any read or write. The error dialog is
                ' shown with progress paused and the parent form disabled, and both are restored
                ' before returning.
                If auditLogStatus = EAuditLogStatus.Full Then
                    Dim msgBox As CMessageBox = New CMessageBox()
                    progressSuspend()
                    CMessageBox.ShowError(Me.m_Parent, "ERROR_LOG_FULL")
                    progressResume()
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' A nearly full log asks the user: Yes continues, No ends with USER_CANCEL.
                ' progressResume runs on both paths.
                If auditLogStatus = EAuditLogStatus.NearFull Then
                    Dim msgBox As CMessageBox = New CMessageBox()
                    progressSuspend()
                    If CMessageBox.ShowYesNoWarning(Me.m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
                        progressResume()
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    progressResume()
                End If

                ' Progress 40; the next reads refresh the device data held in
                ' m_targetDevice.DeviceDataB02.
                RaiseEvent NextProgress(40)
                ''最新データ取得
                If Not GetAdminDataCommon() Then
                    ' LastError is not set here. Whether the Finally block reports failure depends
                    ' on the value GetAdminDataCommon left in LastError; the same holds for the
                    ' other bare Return False lines below.
                    Return False
                End If

                If Not GetAuthData() Then
                    Return False
                End If

                ' GetAuthData has just refreshed DeviceDataB02. If its authentication differs from
                ' the snapshot taken in Execute, the device changed since then and the run stops
                ' before backing up or writing.
                If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' Security mode and market area are compared between the refreshed data and the
                ' edited DeviceData; a mismatch stops the run. The Finally block logs these
                ' conflict codes as "ConflictData" instead of fetching an OpenAPI error.
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If

                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If
                ' Progress 50: all checks have passed, and the backup and writes follow.
                RaiseEvent NextProgress(50)

                ''クリアはせず、デバイスバックアップする
                'バックアップ取得
                backupFilePath = Me.m_DataFolder & Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.システム)
                ' The backup holds the whole target device as it is before the next lines replace
                ' its DeviceData.
                Dim backupContainer As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(Me.m_DeviceManagementInfo), Me.m_targetDevice, CBackupConst.EFunctionType.システム)
                ' The container is written encrypted with the key given to the constructor.
                writeResult = CBackupDataFactory.SaveWithCryptoTo(backupContainer, backupFilePath, m_CryptoKey)
                ' A failed save stops the run before anything is written to the device.
                If Not writeResult Then
                    Me.LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                ''↓↓↓↓↓↓↓↓↓↓ここから書き込み処理↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓
                MyBase.m_targetDevice.DeviceData = MyBase.m_AfterDeviceData.Copy

                ' Progress 60 marks the start of device writes.
                RaiseEvent NextProgress(60)
                Dim bResult As Boolean = True

                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    bResult = False
                End If

                '書き込み前処理として、ボックスのタイプを公共にする
                If Not Me.ChangeBoxTypeToPublic(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    ' ChangeBoxTypeToPublic returns False only on an exception, or when a box
                    ' request is refused while CanContinueBoxChange is False.
                    Me.LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                '前処理として操作制限はロック変更対象で上書きしておく
                CAuthDataUtility.ForceChangeForSecurityHigh(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, _
                                                            Me.m_targetDevice.DeviceData.Authentication.AuthSetting)

                'A00からB02への変換に応じて初期値設定が入るのかの確認
                CAuthDataUtility.ForceChangeForFromAddress(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, _
                                                           Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting, _
                                                           Me.m_targetDevice.DeviceData.Authentication.AuthSetting)

                ' WriteAuthentication runs after the two ForceChange adjustments above, so it
                ' writes the adjusted AuthSetting.
                bResult = Me.WriteAuthentication()
                If Not bResult Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If


                ' Existing tracks are deleted only when track management is on in the edited
                ' settings. Deletion comes after the authentication write and before the new
                ' tracks are registered.
                If isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    bResult = Me.DeleteTrackAll()
                    If Not bResult Then
                        Me.LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                ' Existing users are deleted only when user authentication is on in the edited
                ' settings, before the users are registered again below.
                If isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    bResult = Me.DeleteUserAll()
                    If Not bResult Then
                        Me.LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                ' Maps each old track ID to the new ID assigned by renumberTrackID.
                ' updateLinkTrackID reads it; it stays empty when the track block is skipped.
                Dim TrackIDLinkHash As New Hashtable

                ''Save =Track
                If isTrackManagementOn(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) AndAlso _
                    isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    ''TrackIDを1からナンバリング振りなおし
                    renumberTrackID(Me.m_targetDevice.DeviceData.Authentication.TrackCollection, TrackIDLinkHash)
                    '機器情報のデータを変換
                    convertTrackData(Me.m_targetDevice)

                    ' Runs only when track management is on in both the refreshed and the edited
                    ' settings. Renumbering and convertTrackData must come first, so the
                    ' registered IDs run from "1" to the number of tracks.
                    bResult = Me.RegistTrackSetting(Me.m_targetDevice.DeviceData.Authentication.TrackCollection)

                    If Not bResult Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If

                    ' Progress 70; counters are set after registration, using the TrackCounter IDs
                    ' that renumberTrackID updated in step with the settings.
                    RaiseEvent NextProgress(70)
                    ''Trackカウンター設定
                    bResult = Me.SetTrackCounter(Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
                    ' A counter failure stops the run with SET_TRACK_COUNTER; the tracks already
                    ' registered stay on the device and the backup file is kept.
                    If Not bResult Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If

                End If

                ''Save　UserAuth/LocalAuth
                If isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso _
                   isUserAuthOn(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    ''UserAuth,LocalAuth
                    If isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                        ' Users keep their track link through the map. For example, tracks "5" and
                        ' "9" become "1" and "2", so a user linked to "9" is now linked to "2".
                        updateLinkTrackID(Me.m_targetDevice.DeviceData.Authentication.UserCollection, TrackIDLinkHash)
                    Else
                        ' Without track management, each user's track ID and name are cleared.
                        clearLinkTrack(Me.m_targetDevice.DeviceData.Authentication.UserCollection, TrackIDLinkHash)
                    End If

                    ' AuthNo values are renumbered "1" to the number of users, in collection
                    ' order, before registration.
                    renumberAuthNo(Me.m_targetDevice.DeviceData.Authentication.UserCollection)

                    ' Progress 80; users are registered with the edited auth mode, then their
                    ' counters are set.
                    RaiseEvent NextProgress(80)
                    bResult = Me.RegistUserAuthSetting(Me.m_targetDevice.DeviceData.Authentication.UserCollection, Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                    If Not bResult Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    'User カウンター設定
                    bResult = Me.SetUserCounter(Me.m_targetDevice.DeviceData.Authentication.UserCollection)
                    ' A failed counter write stops the run with SET_USERAUTH_COUNTER.
                    If Not bResult Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    ' Extra per-user authentication data is written only when the device auth
                    ' method read from the device is "BiometricAuth" or "CardAuth".
                    If (Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") OrElse _
                       Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth")) Then
                        ''認証データ設定
                        bResult = Me.WriteUserAuthData(Me.m_targetDevice.DeviceData.Authentication.UserCollection)

                        If Not bResult Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                    ' With server authentication, the overload that takes the server list is used,
                    ' so each private box is given back to its owner with that server's index.
                    ' Otherwise the index is fixed at 1.
                    If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                        bResult = Me.ChangeBoxTypeToPrivate(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, Me.m_targetDevice.DeviceData.Authentication.UserCollection, Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList)
                        If Not bResult Then
                            Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                            Return False
                        End If
                    Else
                        bResult = Me.ChangeBoxTypeToPrivate(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, Me.m_targetDevice.DeviceData.Authentication.UserCollection)
                        If Not bResult Then
                            Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                            Return False
                        End If
                    End If

                    ' Written after box ownership is restored; a failure reuses SET_AUTHSETTING.
                    bResult = Me.WritePublicUser()
                    If Not bResult Then
                        Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                ' When the edited SimpleTrackMode is anything other than None, group boxes are
                ' given back to their tracks.
                If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
                    bResult = Me.ChangeBoxTypeToGroup(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    If Not bResult Then
                        Me.LastError = ESDKLIBERROR.BOX_CHANGE_OWNER
                        Return False
                    End If
                End If

                '操作制限情報を書き込む
                If Not Me.WriteOperationLevelSetting() Then
                    ' Operation-level settings are the last write step; a failure reuses
                    ' SET_AUTHSETTING.
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' Progress 90. The backup file is deleted only after every write step has
                ' succeeded; on any earlier failure it stays, and the Finally block points
                ' SuperRestoreInfo at it.
                RaiseEvent NextProgress(90)
                '書き込みに成功したのでバックアップを消す
                System.IO.File.Delete(backupFilePath)
                ''↑↑↑↑↑↑↑↑↑↑書き込み処理ここまで↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑ 

                ''DataUPdate
                bResult = Me.GetAuthData()
                ' The device is read again after writing so DeviceDataB02 reflects what it now
                ' holds; address data and admin data are re-read only when the matching function
                ' is loaded.
                If Not bResult Then Return False

                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ファクス) Then
                    bResult = Me.GetAddressData()
                    If Not bResult Then Return False
                End If
                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.システム) Then
                    bResult = Me.GetAdminData()
                    If Not bResult Then Return False
                End If

                ' Progress 98; the box read uses the maximum user-box count from the box
                ' configuration, converted from its stored form with Convert.ToInt32.
                RaiseEvent NextProgress(98)

                If Not Me.GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If

                ' Copies the re-read authentication into the result device.
                m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()

                'ファクス連携機能ありであれば、連携を行う
                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ファクス) Then
                    ' With fax loaded, box names in abbreviation and program-key entries are
                    ' updated from the re-read box list before the addresses are copied into the
                    ' result.
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy()
                End If

                ' The only explicit True return. If an exception reaches the Catch below, the
                ' function ends with the Boolean default False and LastError keeps its last value.
                Return True
            Catch ex As Exception
                ''例外が発生したらここで処理
            Finally
                ' Cleanup runs for every exit from the Try. Exceptions inside it are caught by the
                ' empty Catch at the end, so they never leave the function.
                Try

                    ' Any error code other than NO_ERROR counts as failure. If a backup path was
                    ' built, SuperRestoreInfo is enabled with the file name only; for example, a
                    ' path ending in "\data\b.dat" gives "b.dat".
                    If Not Me.LastError = ESDKLIBERROR.NO_ERROR Then
                        If Not backupFilePath.Equals("") Then
                            '書き込み中に問題があったらスーパーリストア情報をセット
                            Me.m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim backupFileInfo As New System.IO.FileInfo(backupFilePath)
                            Me.m_DeviceManagementInfo.SuperRestoreInfo.FileName = backupFileInfo.Name
                        End If

                        ' The four conflict codes are logged as "ConflictData" without asking the
                        ' device for an error; every other code fetches the last OpenAPI error.
                        Select Case Me.LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, ESDKLIBERROR.CONFLICT_MARKETAREA, ESDKLIBERROR.CONFLICT_SECURITY_MODE, ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                            Case Else
                                Me.GetLastOpenApiError()
                        End Select
                    End If

                    ''後処理：デバイスロック解除
                    Me.ExitDeviceLock()

                    ' Waits after releasing the lock, then queries device status before logging
                    ' out.
                    If Me.AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    End If

                    Me.GetDeviceStatus()

                    ''ログアウト
                    Me.Logout()

                    ' A second wait follows the logout, before the log footer is written.
                    If Me.AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(Me.AFTER_LOGIN_WAIT)
                    End If

                    ' The footer message depends only on LastError, not on the function's return
                    ' value.
                    If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                        Me.myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        Me.myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    ' Closes the log file opened for this run; LogFileName still returns the
                    ' logger's file name afterwards.
                    Me.myLogger.Close()

                Catch ex As Exception

                End Try

            End Try

        End Function

        ''' <summary>
        ''' Trackのデータを機器認証からTrack認証に書き換える
        ''' </summary>
        ''' <param name="device">設定データ、かつ書き込みデータ</param>
        ''' <remarks></remarks>
        Private Sub convertTrackData(ByVal device As CDevice)
            ' Both branches of the If below test the same pair, so conversion runs only when
            ' SimpleTrackMode is Account in both the refreshed and the edited settings.
            Dim bConvertFlag As Boolean = False
            Dim newAuthDataState As CAuthSetting.ETrackModeSimple = device.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode
            Dim oldAuthDataState As CAuthSetting.ETrackModeSimple = device.DeviceData.Authentication.AuthSetting.SimpleTrackMode

            '入れ替える対象のデータかを判断する
            If newAuthDataState = CAuthSetting.ETrackModeSimple.Account AndAlso oldAuthDataState = CAuthSetting.ETrackModeSimple.Account Then
                bConvertFlag = True
            ElseIf newAuthDataState = CAuthSetting.ETrackModeSimple.Account AndAlso oldAuthDataState = CAuthSetting.ETrackModeSimple.Account Then
                bConvertFlag = True
            End If

            '入れ替える対象でないならば処理終了
            If Not bConvertFlag Then
                Exit Sub
            End If

            '入れ替える
            Dim trackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection

            ' Works in place on the edited track collection of the device passed in, which is the
            ' collection registered next.
            For ii As Integer = 0 To trackInfoCollection.Count - 1
                If oldAuthDataState = CAuthSetting.ETrackModeSimple.Account Then
                    ' Each track name is overwritten with that track's password value and the
                    ' track info is cleared; a track with password "1234" ends with name "1234"
                    ' and empty info.
                    trackInfoCollection.Item(ii).TrackSetting.TrackName = trackInfoCollection.Item(ii).TrackSetting.TrackPassword
                    trackInfoCollection.Item(ii).TrackSetting.TrackInfo = ""
                Else
                    trackInfoCollection.Item(ii).TrackSetting.TrackPassword = trackInfoCollection.Item(ii).TrackSetting.TrackName
                    trackInfoCollection.Item(ii).TrackSetting.TrackInfo = trackInfoCollection.Item(ii).TrackSetting.TrackName
                End If
            Next

        End Sub

#Region "ボックスのタイプを公共に変更してデバイスに書き込む"

        ''' <summary>
        ''' ボックスのタイプを個人に変更してデバイスに書き込む
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection) As Boolean
            Dim i As Integer
            Dim datasize As Integer = 0
            ' Each box owner request uses a 1000 ms socket timeout and a data size of 0.
            Dim socket_timeout As Integer = 1000 '1s
            Dim retBool As Boolean = True
            Dim boxInfo As CBoxInfo
            Dim sRequest As String
            Dim sResponse As String

            Try
                ' Only boxes whose attribute is "Private" are sent. Each request names the box
                ' creator as the new User owner, with server index 1 and track ID 1.
                For i = 0 To oUserBoxList.Count - 1
                    boxInfo = oUserBoxList.Item(i)

                    If boxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        'リクエストの生成
                        sRequest = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>1</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", Me.m_AuthKey, Me.m_LockKey, System.Security.SecurityElement.Escape(boxInfo.CreateInf.UserName), boxInfo.BoxID)
                        Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_In", sRequest)
                        sResponse = Me.m_Req.Request("AppReqChangeUserBoxOwner", datasize, socket_timeout, sRequest)
                        Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Out", sResponse)
                        ' The raw response is kept in the base class before it is checked, so the
                        ' last response stays available after the loop.
                        MyBase.m_Response = sResponse

                        ' A non-ack response stores the parsed fault in m_Fault. If
                        ' CanContinueBoxChange is True, the loop goes on to the next box and the
                        ' result stays True. Otherwise the loop stops and the result is False.
                        If Not CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                            MyBase.m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPrivate", False, boxInfo.BoxID, boxInfo.CreateInf.UserName)
                            If CanContinueBoxChange Then
                                Continue For
                            Else
                                retBool = False
                                Exit For
                            End If
                        Else
                            Me.log("ChangeBoxTypeToPrivate", True, boxInfo.BoxID, boxInfo.CreateInf.UserName)
                        End If

                    End If

                Next

            Catch ex As Exception
                ' An exception anywhere in the loop makes the result False and is logged with
                ' "Exception" in place of the box data.
                retBool = False
                Me.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

            Return retBool
        End Function
        ''' <summary>
        ''' ボックスのタイプを個人に変更してデバイスに書き込む（認証サーバー指定）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToPrivate(ByVal oUserBoxList As CUserBoxList, ByVal oUserInfoCollection As CUserInfoCollection, ByVal oAuthenticationServerInfoList As CAuthenticationServerInfoList) As Boolean
            Dim i As Integer
            Dim datasize As Integer = 0
            Dim socket_timeout As Integer = 1000 '1s
            Dim retBool As Boolean = True
            Dim svidx As Int16
            Dim dict As New Hashtable
            Dim boxInfo As CBoxInfo

            Dim sRequest As String
            Dim sResponse As String

            Try
                ' Builds a map from server name to server index, using only servers for which
                ' IsEntry is True; if two servers share a name, the later one wins.
                For Each serverInfo As CAuthenticationServerInfo In oAuthenticationServerInfoList
                    If serverInfo.IsEntry() Then
                        dict(serverInfo.ServerName) = Convert.ToInt16(serverInfo.Index)
                    End If
                Next

                For i = 0 To oUserBoxList.Count - 1
                    boxInfo = oUserBoxList.Item(i)

                    ' Boxes whose server name is not in the map are skipped with no request,
                    ' whatever their attribute.
                    If dict.Contains(boxInfo.ServerName) Then
                        svidx = Convert.ToInt16(dict(boxInfo.ServerName))

                        If boxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            ' Same request as the other overload, except that ServerIndex carries
                            ' the mapped index of the box's server instead of 1.
                            sRequest = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>User</UserType><UserName>{2}</UserName><ServerIndex>{3}</ServerIndex><TrackID>1</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", Me.m_AuthKey, Me.m_LockKey, System.Security.SecurityElement.Escape(boxInfo.CreateInf.UserName), svidx.ToString(), boxInfo.BoxID)
                            Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Server_In", sRequest)
                            sResponse = Me.m_Req.Request("AppReqChangeUserBoxOwner", datasize, socket_timeout, sRequest)
                            Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPrivate_Server_Out", sResponse)
                            MyBase.m_Response = sResponse

                            ' Same handling for non-ack responses as the other overload: the fault
                            ' is stored, then CanContinueBoxChange decides between the next box
                            ' and stopping with False.
                            If Not CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                                MyBase.m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                                Me.log("ChangeBoxTypeToPrivate", False, boxInfo.BoxID, boxInfo.CreateInf.UserName)
                                If CanContinueBoxChange Then
                                    Continue For
                                Else
                                    retBool = False
                                    Exit For
                                End If
                            Else
                                Me.log("ChangeBoxTypeToPrivate", True, boxInfo.BoxID, boxInfo.CreateInf.UserName)
                            End If
                        End If
                    End If
                Next

            Catch ex As Exception
                retBool = False
                Me.log("ChangeBoxTypeToPrivate", False, "Exception", "Exception")
            End Try

            Return retBool
        End Function

        ''' <summary>
        ''' ボックスのタイプをグループに変更してデバイスに書き込む
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function ChangeBoxTypeToGroup(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim i As Integer
            Dim datasize As Integer = 0
            Dim socket_timeout As Integer = 1000 '1s
            Dim retBool As Boolean = True
            Dim boxInfo As CBoxInfo
            Dim sRequest As String
            Dim sResponse As String

            Try
                ' Sends requests only for boxes whose attribute is "Group", making the box's track
                ' the owner.
                For i = 0 To oUserBoxList.Count - 1
                    boxInfo = oUserBoxList.Item(i)

                    If boxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                        'リクエストの生成
                        sRequest = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Track</UserType><UserName>{2}</UserName><ServerIndex>1</ServerIndex><TrackID>{3}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{4}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", Me.m_AuthKey, Me.m_LockKey, boxInfo.TrackID, boxInfo.TrackID, boxInfo.BoxID)

                        Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_In", sRequest)
                        sResponse = Me.m_Req.Request("AppReqChangeUserBoxOwner", datasize, socket_timeout, sRequest)
                        Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToGroup_Out", sResponse)
                        MyBase.m_Response = sResponse

                        ' A refused request is logged with the box ID and track ID;
                        ' CanContinueBoxChange decides between the next box and stopping with
                        ' False.
                        If Not CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                            MyBase.m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPrivate_Group", False, boxInfo.BoxID, boxInfo.TrackID)
                            If CanContinueBoxChange Then
                                Continue For
                            Else
                                retBool = False
                                Exit For
                            End If
                        Else
                            Me.log("ChangeBoxTypeToPrivate_Group", True, boxInfo.BoxID, boxInfo.TrackID)
                        End If

                    End If

                Next

            Catch ex As Exception
                retBool = False
                Me.log("ChangeBoxTypeToPrivate_Group", False, "Exception", "Exception")
            End Try

            Return retBool
        End Function

#End Region

        ''' <summary>
        ''' ボックスのタイプを公共に変更してデバイスに書き込む
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim i As Integer
            Dim datasize As Integer = 0
            Dim socket_timeout As Integer = 1000 '1s
            Dim retBool As Boolean = True
            Dim boxInfo As CBoxInfo
            Dim sRequest As String
            Dim sResponse As String
            Dim TrackID As String

            Try
                ' Both "Group" and "Private" boxes are handed to the Public owner; boxes with any
                ' other attribute are left alone.
                For i = 0 To oUserBoxList.Count - 1
                    boxInfo = oUserBoxList.Item(i)

                    '共有ファイルボックス、文書検索ボックスも含めてPrivate、Groupのボックスを変更する
                    If boxInfo.ComInf.BoxAttribute.Attribute = "Group" Or boxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        ' Private boxes send track ID "1", while group boxes keep their own track
                        ' ID in the request.
                        If boxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            TrackID = "1"
                        Else
                            TrackID = boxInfo.TrackID
                        End If

                        'リクエストの生成
                        sRequest = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", Me.m_AuthKey, Me.m_LockKey, TrackID, boxInfo.BoxID)
                        Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_In", sRequest)
                        sResponse = Me.m_Req.Request("AppReqChangeUserBoxOwner", datasize, socket_timeout, sRequest)
                        Me.myLogger.XmlLog("ChangeAuthModeWriteSequence_ChangeBoxTypeToPublic_Out", sResponse)
                        MyBase.m_Response = sResponse

                        ' A refused request stores the fault. The loop goes on when
                        ' CanContinueBoxChange allows it; otherwise it stops and returns False.
                        If Not CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                            MyBase.m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPublic", False, boxInfo.BoxID, "Public")
                            If CanContinueBoxChange Then
                                Continue For
                            Else
                                retBool = False
                                Exit For
                            End If
                        Else
                            Me.log("ChangeBoxTypeToPublic", True, boxInfo.BoxID, "Public")
                        End If

                    End If

                Next

            Catch ex As Exception
                ' An exception ends the loop with False and is logged against "Public".
                retBool = False
                Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            Return retBool
        End Function

#Region "追加"

#Region "データの変換"
        ''' <summary>
        ''' TrackIDをリナンバーする
        ''' </summary>
        ''' <param name="oTrackInfoCollection">新TrackID</param>
        ''' <param name="oTrackIDLinkTable">"旧TrackID”と”新TrackID”の紐付けテーブル</param>
        ''' <remarks></remarks>
        Private Sub renumberTrackID(ByVal oTrackInfoCollection As CTrackInfoCollection, ByVal oTrackIDLinkTable As Hashtable)
            Dim strBuild As String
            Dim oldTrackID As String

            ' Assigns IDs by position: the item at index 0 gets "1", and so on. Setting and
            ' counter get the same ID, and EditFlag is set to Modified. For example, old IDs "3"
            ' and "7" become "1" and "2", and the table holds 3→1 and 7→2.
            For ii As Integer = 0 To oTrackInfoCollection.Count - 1
                oldTrackID = oTrackInfoCollection.Item(ii).TrackSetting.TrackID
                strBuild = (ii + 1).ToString()
                oTrackInfoCollection.Item(ii).TrackSetting.TrackID = strBuild
                oTrackInfoCollection.Item(ii).TrackCounter.TrackID = strBuild

                oTrackInfoCollection.Item(ii).EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified

                ' Keyed by the old ID; if two tracks shared an old ID, the later one's new ID
                ' overwrites the earlier entry.
                oTrackIDLinkTable(oldTrackID) = strBuild

            Next

        End Sub

        ''' <summary>
        ''' TrackIDの書き換えを行う
        ''' </summary>
        ''' <param name="oUserInfoCollection"></param>
        ''' <param name="oLinkHash"></param>
        ''' <remarks></remarks>
        Private Sub updateLinkTrackID(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            Dim oldTrackID As String
            ' Users with no track ID (Nothing or empty) and users whose ID is not in the table
            ' keep their value unchanged.
            For ii As Integer = 0 To oUserInfoCollection.Count - 1
                oldTrackID = oUserInfoCollection.Item(ii).AuthUserSetting.TrackID
                If Not oldTrackID Is Nothing AndAlso Not oldTrackID.Equals("") Then
                    If oLinkHash.ContainsKey(oldTrackID) Then
                        oUserInfoCollection.Item(ii).AuthUserSetting.TrackID = Convert.ToString(oLinkHash.Item(oldTrackID))
                    End If
                End If
            Next
        End Sub


        ''' <summary>
        ''' 認証情報から紐付のtrackIDを削除する
        ''' </summary>
        ''' <param name="oUserInfoCollection"></param>
        ''' <param name="oLinkHash"></param>
        ''' <remarks></remarks>
        Private Sub clearLinkTrack(ByVal oUserInfoCollection As CUserInfoCollection, ByVal oLinkHash As Hashtable)
            ' Clears the track ID and track name of every user; the link table is not read.
            For ii As Integer = 0 To oUserInfoCollection.Count - 1
                oUserInfoCollection.Item(ii).AuthUserSetting.TrackID = ""
                oUserInfoCollection.Item(ii).AuthUserSetting.TrackName = ""
            Next
        End Sub

        ''' <summary>
        ''' 認証情報のAuthNoのリナンバーを行う
        ''' </summary>
        ''' <param name="oUserInfoCollection"></param>
        ''' <remarks></remarks>
        Private Sub renumberAuthNo(ByVal oUserInfoCollection As CUserInfoCollection)

            Dim strBuild As String
            ' AuthNo becomes the position plus one in both the user setting and its counter, and
            ' every user is marked Modified, so the next registration writes all of them.
            For ii As Integer = 0 To oUserInfoCollection.Count - 1
                strBuild = (ii + 1).ToString()
                oUserInfoCollection.Item(ii).AuthUserSetting.AuthNo = strBuild
                oUserInfoCollection.Item(ii).AuthCounter.AuthNo = strBuild
                oUserInfoCollection.Item(ii).EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
            Next
        End Sub

#End Region

#End Region

        ''' <summary>
        ''' いずれかの機能を機器から読み込むかを判定する
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">機器管理情報</param>
        ''' <returns>機器から読み込む=True</returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            ' True when any of the system, user-authentication or fax functions is set to load
            ' from the device; they are checked in that order and the first match returns.
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.システム) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ユーザー認証) Then
                Return True
            End If
            If isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.ファクス) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' 指定の機能を機器から読み込むかを判定する
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">機器管理情報</param>
        ''' <param name="_Function">機能</param>
        ''' <returns>機器から読み込む=True</returns>
        ''' <remarks></remarks>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            ' A function counts only when DoLoad is set and its load option is the device option.
            Dim loadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If loadConfig.DoLoad AndAlso loadConfig.LoadOption = CEnumDefine.ELoadOption.機器 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' 進捗表示を一時停止し、親フォームを無効にする
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressSuspend()
            ' Pauses the progress display first, then disables the parent form. Invoke runs
            ' ParentEnable on the thread that owns the form.
            RaiseEvent PauseProgress(False)
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {False})
        End Sub

        ''' <summary>
        ''' 親フォームを有効にし、進捗表示を再開する
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressResume()
            ' Undoes progressSuspend in reverse order: the form is re-enabled, then progress
            ' resumes.
            m_Parent.Invoke(New EnablerDelegate(AddressOf ParentEnable), New Object() {True})
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' 親フォームの有効/無効を切り替える
        ''' </summary>
        ''' <param name="IsEnable">有効=True</param>
        ''' <remarks></remarks>
        Private Sub ParentEnable(ByVal IsEnable As Boolean)
            ' Called through Invoke by progressSuspend and progressResume, so it runs on the
            ' form's own thread.
            m_Parent.Enabled = IsEnable
        End Sub

#End Region

    End Class

End Namespace
