' Restores a device's authentication setup from backup data held in the target device object.
' Execute prepares the data: unless counters are to be restored, it resets every user and track
' counter but keeps its identifying fields, snapshots the before and after data, and builds a copy
' of the device whose auth and track modes are "None". WriteDeviceInfo then connects, logs in and
' locks the device, checks for conflicts and saves an encrypted backup file. Next it writes auth
' mode None and then the target mode, and re-registers tracks, users, counters and related
' settings before re-reading the device. Its Finally block always unlocks, logs out and closes the
' log, and on error records the saved file for a later restore. Progress, pauses and completion go
' out through events so a UI can follow along.
Option Explicit On 

Imports System.Threading
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports System.IO
Imports DRADEVIO.bt.psa.v4.SdkLibV50
Imports DRADEVIO.bt.psa.v2.Data


Namespace SdkLibV50.ComSequence
    ''' <summary>
    ''' Runs one authentication restore against m_targetDevice as an IComExecutable step; callers
    ''' set DeviceManagementInfo and Parent, call Execute, then read ExecuteResult, Device and the
    ''' error properties.
    ''' </summary>
    Public Class CAuthRestoreWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Device handed back to the caller through the Device property; it is Nothing until
        ''' Execute copies the prepared target into it.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Copy of the target whose AuthMode.AuthType and TrackMode.TrackType are "None". It is
        ''' written first so the device leaves its current mode before the target mode is written.
        ''' </summary>
        Private m_NoAuthDevice As CDevice
        ''' <summary>
        ''' Key passed to SaveWithCryptoTo when the backup file is saved again before the restore
        ''' writes begin.
        ''' </summary>
        Private m_CryptoKey As String = ""
        ''' <summary>
        ''' When False, Execute resets every user and track counter to its defaults before writing,
        ''' keeping only AuthNo/UserType and TrackID/TrackType.
        ''' </summary>
        Private m_CanRestoreAuthCounter As Boolean = False
        ''' <summary>
        ''' Gates both the refer-licence write in WriteDeviceInfo and the copy of
        ''' ReferLicenceSetting into the result device in Execute.
        ''' </summary>
        Private m_CanRestoreReferLicence As Boolean = False
        ''' <summary>
        ''' Outcome of the last WriteDeviceInfo call, exposed through ExecuteResult; it stays False
        ''' until Execute has run.
        ''' </summary>
        Private m_ExecuteResult As Boolean = False

        ''' <summary>
        ''' Stores the restore options. The data folder is where WriteDeviceInfo saves the encrypted
        ''' backup file, and the crypto key encrypts it.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, _
                       ByVal _LogFolder As String, ByVal _DataFolder As String, _
                       ByVal _CryptoKey As String, ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean, _
                       ByVal _CanRestoreAuthDevice As Boolean, _
                       ByVal _CanRestoreUserAuthData As Boolean)

            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
            m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            m_CanRestoreReferLicence = _CanRestoreReferLicence
            m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            m_CanRestoreUserAuthData = _CanRestoreUserAuthData

        End Sub

        ''' <summary>
        ''' Result device after Execute. On success its data is rebuilt from the values re-read from
        ''' the device; on failure it holds the prepared copy taken before writing.
        ''' </summary>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                Return m_ResultDevice

            End Get
            Set(ByVal value As CDevice)
                m_ResultDevice = value
            End Set
        End Property


        ''' <summary>
        ''' Connection info used by Connect and by the IsLoadFunction checks that decide which data
        ''' is re-read. On failure its SuperRestoreInfo receives the saved backup file name.
        ''' </summary>
        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
                                             Implements IComExecutable.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Prepares the data, runs WriteDeviceInfo and, on success, assembles m_ResultDevice.
        ''' TakEnd is raised at the end whether the write succeeded or not.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets the UI thread handle pending window messages before the long synchronous
            ' sequence starts.
            Application.DoEvents()

            RaiseEvent NextProgress(10)

            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
            End If

            ' Counter reset: each counter object is set to defaults and then given back its
            ' identifying fields. For example, a user with AuthNo "5" and UserType "User" keeps
            ' those two values, and every other counter field returns to its default.
            If m_CanRestoreAuthCounter = False Then

                'AuthCounter削除
                Dim targetAuth As Device.CAuthentication = Me.m_targetDevice.DeviceData.Authentication

                ' Rebuilt list of the same user objects after their counters were reset. It
                ' replaces the collection only when at least one user exists, so an empty
                ' collection is left as it was.
                Dim modifyUserCollection As New DataObjectV50.Device.UserAuth.CUserInfoCollection

                For Each user As DataObjectV50.Device.UserAuth.CUserInfo In targetAuth.UserCollection

                    Dim AuthNo As String = user.AuthCounter.AuthNo
                    Dim UserType As String = user.AuthCounter.UserType

                    ' SetDefault also clears the identifying fields, which is why they are read
                    ' into locals first and written back afterwards.
                    user.AuthCounter.SetDefault()

                    user.AuthCounter.AuthNo = AuthNo
                    user.AuthCounter.UserType = UserType

                    modifyUserCollection.Add(user)

                Next

                If modifyUserCollection.Count > 0 Then
                    targetAuth.UserCollection = modifyUserCollection.Copy()
                End If


                'TrackCollection削除
                Dim modifyTrackCollection As New DataObjectV50.Device.UserAuth.CTrackInfoCollection

                ' Same reset pattern for tracks: each TrackCounter goes back to defaults but keeps
                ' its TrackID and TrackType.
                For Each track As DataObjectV50.Device.UserAuth.CTrackInfo In targetAuth.TrackCollection

                    Dim TrackID As String = track.TrackCounter.TrackID
                    Dim TrackType As String = track.TrackCounter.TrackType

                    track.TrackCounter.SetDefault()

                    track.TrackCounter.TrackID = TrackID
                    track.TrackCounter.TrackType = TrackType


                    modifyTrackCollection.Add(track)
                Next

                ' As with users, an empty track collection is left untouched rather than replaced
                ' with an empty copy.
                If modifyTrackCollection.Count > 0 Then
                    targetAuth.TrackCollection = modifyTrackCollection.Copy()
                End If


                targetAuth = Nothing
            End If

            ' The result device starts as a copy of the prepared target, counters already reset.
            ' On success it is rebuilt from the re-read data.
            Me.m_ResultDevice = m_targetDevice.Copy()
            Me.m_LastError = ESDKLIBERROR.NO_ERROR
            ' Snapshots used later. m_BeforeDeviceData comes from DeviceDataB02 and is compared
            ' with the freshly read authentication to detect a changed auth mode.
            ' m_AfterDeviceData comes from DeviceData and is copied back into the target before
            ' writing.
            m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB02.Copy()
            m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy()
            ' A separate copy is taken so that setting the modes to "None" does not touch
            ' m_targetDevice or m_ResultDevice.
            m_NoAuthDevice = Me.m_targetDevice.Copy()
            With m_NoAuthDevice.DeviceData.Authentication.AuthSetting

                .AuthMode.AuthType = "None"

                .TrackMode.TrackType = "None"

            End With

            ' 処理実行
            m_ExecuteResult = WriteDeviceInfo()

            ' Progress reaches 100 before the result device is assembled, whatever WriteDeviceInfo
            ' returned.
            RaiseEvent NextProgress(100)
            ' Success path. The result's B01 and DeviceData start from the pre-run snapshot, then
            ' the authentication, box, address and admin sections are replaced with the target's
            ' DeviceDataB02 as left by the re-read in WriteDeviceInfo.
            If True = m_ExecuteResult Then
                With m_ResultDevice
                    '個別取得のため全てBefore,上書き
                    .DeviceDataB01 = m_BeforeDeviceData.Copy()
                    .DeviceData = m_BeforeDeviceData.Copy()
                    .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                    .DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                    .DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                    .DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                    .DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = _
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()
                    ' ReferLicenceSetting is copied again from DeviceDataB02 only when
                    ' refer-licence restore was requested.
                    If True = m_CanRestoreReferLicence Then
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = _
                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                    End If

                    '動作モードはリストアしない
                    .DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel = _
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel.Copy()


                    ' DeviceDataB02 of the result is made to mirror its final DeviceData. This
                    ' replaces the Authentication and Address that WriteDeviceInfo stored in the
                    ' result's DeviceDataB02.
                    .DeviceDataB02 = .DeviceData.Copy()

                End With
            End If

            ' Signals completion to listeners after success and after failure alike.
            RaiseEvent TakEnd()
        End Sub

        ''' <summary>
        ''' True only if the last WriteDeviceInfo run reached its final Return True.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                Me.m_LastError = Value
            End Set
        End Property

        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The stored fault code is a string. CType to Integer throws InvalidCastException
                ' when it is not numeric text, for example "Client".
                Return CType(Me.m_Fault.faultcode, Integer)
            End Get
            Set(ByVal Value As Integer)
                ' Stores the number as text. For example, 12 becomes "12".
                Me.m_Fault.faultcode = CType(Value, String)
            End Set
        End Property
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return Me.m_LastErrorApi
            End Get
            Set(ByVal Value As String)
                Me.m_LastErrorApi = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        ''' Returns an empty string when no logger exists, so callers never receive Nothing.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Guards against a missing logger, which can happen before any sequence has run.
                If myLogger Is Nothing Then
                    Return ""
                End If

                Return myLogger.FileName
            End Get
        End Property

        ''' <summary>
        ''' 次の進捗
        ''' </summary>
        ''' <remarks></remarks>
        Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.nextProgress

        ''' <summary>
        ''' Owner form for the audit-log dialogs shown during WriteDeviceInfo.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form
        Public Property Parent() As System.Windows.Forms.Form _
                                Implements IComExecutable.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                Me.m_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' When True, WriteDeviceInfo writes the permanent AuthDevice setting after the users have
        ''' been registered.
        ''' </summary>
        Private m_CanRestoreAuthDevice As Boolean = False
        Private m_CanRestoreUserAuthData As Boolean = False

        ''' <summary>
        ''' Raised with True before a modal dialog and with False after it, so a progress display
        ''' can stop while the user answers.
        ''' </summary>
        Public Event PauseProgress(ByVal isPause As Boolean) Implements IComExecutable.pauseProgress

        ''' <summary>
        ''' Raised once at the end of Execute.
        ''' </summary>
        Public Event TakEnd() Implements IComExecutable.takEnd

        ''' <summary>
        ''' Performs the device-side restore in a fixed order: session setup, lock, conflict checks,
        ''' backup file save, box owner change, auth mode writes, track and user deletion and
        ''' registration, auth data, licence, public user, operation level, then re-read. Returns
        ''' True only when every step succeeds. Each failure sets LastError, except steps whose
        ''' called method is left to set it.
        ''' </summary>
        Public Function WriteDeviceInfo() As Boolean

            '失敗された時のファイル名
            Dim strReZipFileName As String = ""
            ' Holds the result of each write step in turn; it is checked right after every call.
            Dim blnRet As Boolean = False

            ' Reset so the Finally block can tell success (NO_ERROR) from failure when choosing
            ' the footer and deciding on SuperRestoreInfo.
            Me.LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR

            ' Progress goes 20, 30, 40, 50, 60, 70, 80, 90 and 98 through this method, and Execute
            ' adds 10 and 100 around it.
            RaiseEvent NextProgress(20)

            'ログファイルヘッダ書込み
            myLogger.LogHeader(Logger.CResourceUtility.GetResourceMessage( _
                                "Common.Function.AuthRestore"))

            ' Connect, login and the support-function read fail before the Try below. On these
            ' paths the Finally block does not run, so there is no lock release and no log footer;
            ' a failed support-function read logs out and closes the logger itself.
            If Not Connect(m_DeviceManagementInfo) Then
                ' No session exists yet, so nothing needs releasing before returning.
                Me.LastError = ESDKLIBERROR.CONNECT
                Return False
            End If

            RaiseEvent NextProgress(30)

            '機器にログインしてください
            If Not Login() Then
                ' Login failure also returns before the Try, so no logout or footer follows.
                Me.LastError = ESDKLIBERROR.LOGIN
                Return (False)
            End If

            ' Bug ID:GCR_AccT-Recorder-Special_00185 2.0→2.1 Lockモード中はリストア失敗する問題修正 Start
            If AFTER_LOGIN_WAIT <> 0 Then
                ' Thread.Sleep takes milliseconds. A configured wait of 500, for example, pauses
                ' half a second after login before the next device call.
                Thread.Sleep(AFTER_LOGIN_WAIT)
            End If
            ' Bug ID:GCR_AccT-Recorder-Special_00185 2.0→2.1 Lockモード中はリストア失敗する問題修正 End

            If Not GetDeviceInfo_SupportFunction() Then ' Delegate Layer - 02
                ' This path logs out and closes the log itself, because the Finally cleanup below
                ' does not cover it.
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()    'Delegate Layer - 02
                myLogger.Close()
                Return False
            End If

            ' Every exit from here on, including a failed EnterDeviceLock, runs the Finally block.
            ' That block unlocks, logs out and writes the footer.
            Try

                ' 2.0対応 排他制御⇒ロック制御修正 start.
                If Not EnterDeviceLock() Then
                    ' The Finally block still calls ExitDeviceLock on this path.
                    Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                ' 2.0対応 排他制御⇒ロック制御修正 end.

                'アクセスログ状態チェック
                Dim auditStatus As EAuditLogStatus
                ' auditStatus is only meaningful when GetAuditLogStatus returns True.
                If Not GetAuditLogStatus(auditStatus) Then
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                'フル状態なら、失敗にする
                If EAuditLogStatus.Full = auditStatus Then
                    ' A full audit log stops the restore after the error dialog. It is reported
                    ' with the same error code as a failed status read.
                    Dim objMsg As New Gui.Utility.CMessageBox()
                    ' The progress display is paused only while the dialog is open.
                    RaiseEvent PauseProgress(True)
                    Gui.Utility.CMessageBox.ShowError(Me.m_Parent, "ERROR_LOG_FULL")
                    RaiseEvent PauseProgress(False)
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                '満杯寸前ならいいえを押された時の動き
                If EAuditLogStatus.NearFull = auditStatus Then
                    ' A nearly full audit log asks the user whether to continue. Yes falls through
                    ' to the restore, and No cancels it.
                    Dim objMsg As New Gui.Utility.CMessageBox()
                    RaiseEvent PauseProgress(True)
                    If Gui.Utility.CMessageBox.ShowYesNoWarning(Me.m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
                        RaiseEvent PauseProgress(False)
                        ' USER_CANCEL separates a user's choice from device failures in the error
                        ' handling below.
                        Me.LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False

                    End If

                    ' Reached only when the user chose Yes.
                    RaiseEvent PauseProgress(False)

                End If

                RaiseEvent NextProgress(40)

                ' 管理者データ取得(Common)
                If Not GetAdminDataCommon() Then
                    ' This failure and the next keep whatever LastError the called method left.
                    Return False
                End If

                ' 認証データ取得
                If Not GetAuthData() Then
                    ' This read must come before the conflict checks, which compare what is now in
                    ' DeviceDataB02 against the snapshots.
                    Return False
                End If

                ' 取得した情報がバックアップ時と同じ認証モードかをチェックする
                If Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) Then
                    ' 機器の認証モードが変更されている為、処理を中止します
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    ' The authentication now in DeviceDataB02 must equal the snapshot Execute took
                    ' before the run. Any difference means the device changed since backup, and
                    ' the restore stops.
                    Return False
                End If

                ' セキュリティタイプとセキュリティパスワードが同一かチェックする
                With Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
                    ' SecurityLevel and PasswordAgreement must both match between DeviceDataB02
                    ' and the data to restore; if either differs, the restore stops.
                    If Not .SecurityLevel.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) OrElse _
                        Not .PasswordAgreement.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) Then
                        ' 機器のセキュリティタイプが変更されている為、処理を中止します
                        Me.LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                        Return False
                    End If
                End With

                ' The market area must also be identical between the two data sets, or the restore
                ' stops.
                If Not Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea. _
                    Equals( _
                    m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    ' 機器のマーケットが変更されている為、処理を中止します
                    Me.LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                ' Before continuing, DeviceData is replaced with the snapshot from Execute, so the
                ' data written is the prepared, counter-reset version whatever the reads above
                ' changed.
                RaiseEvent NextProgress(50)

                'データのコピー（念の為）
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

                ' The saved file is kept when the current device uses server authentication.
                ' Otherwise it is deleted once every write has succeeded.
                RaiseEvent NextProgress(60)

                ' The file is deleted only on the full success path. A failure leaves it on disk,
                ' and the Finally block records its name for a later restore.
                Dim blnRemoveFile As Boolean = True
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    blnRemoveFile = False
                End If

                '########## リストアファイル作成開始 ##########

                '登録処理
                'バックアップデータの保存(Crypto)

                strReZipFileName = m_DataFolder & System.IO.Path.DirectorySeparatorChar & BackupV50.CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), BackupV50.CBackupConst.EFunctionType.E_SystemSetting)
                'バックアップファイルを再保存(暗号化対応)
                Dim SystemBackupContainer As BackupV50.CCommonBackupContainer = _
                    BackupV50.CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, _
                                                                            BackupV50.CBackupConst.EFunctionType.E_SystemSetting)

                ' The file name is the data folder plus GetBackupFileName of the host address with
                ' every ":" turned into "_". For example, "fe80::1" becomes "fe80__1", which keeps
                ' the name valid on the file system.
                blnRet = BackupV50.CBackupDataFactory.SaveWithCryptoTo(SystemBackupContainer, strReZipFileName, m_CryptoKey)

                ' Once strReZipFileName is non-empty, any later failure makes the Finally block
                ' enable SuperRestoreInfo with this file's name.
                If blnRet = False Then
                    ' バックアップファイルの保存に失敗しました
                    Me.LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If
                '########## リストアファイル作成終了 ##########

                '########## リストア処理 ##########

                ' 登録データの、復元
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

                'ボックスを共有に変換する
                If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    ' DeviceData is copied from the snapshot once more after the file was built.
                    ' Boxes of type Private or Group are then handed to the Public owner before
                    ' any authentication change.
                    Me.LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                'ファイル作成後に、強制的にコピー
                Converter.CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)

                ' Bug ID:GCR_AccT-Recorder-Special_00185 2.0→2.1 Lockモード中はリストア失敗する問題修正 Start
                ' Bug ID:GCR_AccT-Recorder-Special_00186 2.1 認証強化中のリストア時一部項目において失敗する問題修正
                '  AuthNoneに変更する為、新たに追加
                '認証モードを一時的にNone設定
                blnRet = WriteAuthentication(m_NoAuthDevice)

                ' First write: the copy with auth and track modes set to "None". If it fails, the
                ' target mode is never written.
                If blnRet = False Then
                    ' 認証設定の書き換えに失敗しました
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
                ' アカウントトラック管理用のデータを元の設定に戻す
                m_targetDevice.DeviceDataB02 = m_targetDevice.DeviceData.Copy()

                '認証モードの設定を書き込み
                blnRet = WriteAuthentication(m_targetDevice) ' Target

                ' After the None write, DeviceDataB02 is overwritten with the data being restored
                ' and the target mode is written. From here on DeviceDataB02 starts as a copy of
                ' the restore data.
                If blnRet = False Then
                    ' 認証設定の書き換えに失敗しました
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
                ' Bug ID:GCR_AccT-Recorder-Special_00185 2.0→2.1 Lockモード中はリストア失敗する問題修正 End

                'トラック管理廃止の処理
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    '全トラックの削除を行う
                    blnRet = DeleteTrackAll(False)
                    ' Existing tracks are removed only when the restored auth setting has track
                    ' management on. The user deletion below follows the same rule for user
                    ' authentication.
                    If blnRet = False Then
                        ' トラックの全削除に失敗しました
                        Me.LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                'ユーザ認証廃止の処理
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' 全ユーザーの削除を行う
                    blnRet = DeleteUserAll(False)

                    ' Deletion precedes registration, so registering cannot collide with entries
                    ' that were already on the device.
                    If blnRet = False Then
                        ' ユーザ全削除に失敗しました
                        Me.LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                ' Created here but not read again in this method.
                Dim dicUser As Hashtable = New Hashtable

                ' Tracks are registered before their counters are set. A registration failure
                ' returns before any counter is written.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Track登録
                    blnRet = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If blnRet = False Then
                        ' トラックの設定に失敗しました
                        Me.LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                    RaiseEvent NextProgress(70)

                    'Track カウンタ
                    blnRet = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    ' Counters come from the TrackCollection prepared in Execute; when counters
                    ' are not restored they carry default values.
                    If blnRet = False Then
                        ' トラックカウンタの設定に失敗しました
                        Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If

                ' For user authentication, UserEditForRestore first strips card or biometric data
                ' that does not fit the device's auth data type, then the users and their counters
                ' are written.
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    '2.1から導入されている生体認証なら
                    '相手機種が生体認証機能がない場合、又は異なる機種なら
                    '生体認証データは破棄する
                    UserEditForRestore(m_targetDevice)

                    ' User登録

                    RaiseEvent NextProgress(80)
                    ' Registration uses the restored AuthMode, so it must follow the successful
                    ' target-mode write above.
                    blnRet = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                    ' On failure the user counters and the later settings are not written.
                    If blnRet = False Then
                        ' ユーザー認証の設定に失敗しました
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    ' ユーザーカウンタ
                    blnRet = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                    ' User counters are set only after every user has been registered.
                    If blnRet = False Then
                        ' ユーザーカウンタの設定に失敗しました
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    'ユーザ認証運用時（「プリントのログイン時に記録」が「無効」、かつ認証デバイスがA921/A1022以下）
                    '2.1以降で、ユーザ認証運用時「プリントのログイン時に記録」が無効の場合で、プリンタジョブキャッシュが「有効」の機器へリストアを行った場合、プリンタジョブキャッシュ復元を行わない
                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") AndAlso _
                       m_targetDevice.DeviceData.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication = False AndAlso _
                       Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") AndAlso _
                       m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                        ' Printer job store mode is turned off in the restore data when four
                        ' things hold: the restore data's DeviceAuthMethod is "None", TrackMode is
                        ' not tied to user authentication, DeviceDataB02's method is not "None",
                        ' and DeviceDataB02 has printer job store mode on.
                        m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
                    End If

                    ' The auth device setting is written only when the caller allowed it. The
                    ' printer job store adjustment above is applied before this write.
                    If m_CanRestoreAuthDevice = True Then
                        ' 認証デバイス設定 登録
                        blnRet = WriteDevicePermanentSetting_AuthDevice()

                        ' Failure maps to SET_AUTHDEVICESETTING and skips the auth data transfer.
                        If blnRet = False Then
                            ' 認証デバイス設定の設定に失敗しました
                            Me.LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
                            Return False
                        End If
                    End If

                    ' The auth method string chooses what is sent. "CardAuth" sends the user
                    ' collection as it is, "BiometricAuth" sends a list rebuilt by the converter,
                    ' and any other value sends no auth data.
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting. _
                        DeviceAuthMethod.Equals("CardAuth") Then

                        '########## ユーザ認証データ転送 ##########
                        blnRet = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)
                        ' Card data was already filtered by UserEditForRestore, so users whose
                        ' card type did not match have empty AuthData here.
                        If blnRet = False Then
                            ' ユーザー認証データの設定に失敗しました
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                        '########## ユーザ認証データ転送 ##########
                    ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting. _
                           DeviceAuthMethod.Equals("BiometricAuth") Then

                        ' 生体認証(Webサービスが変わるため、別関数とする)
                        Dim oColBiometricUserInfo As DataObjectV50.Device.UserAuth.CUserInfoCollection = Nothing
                        '########## ユーザ認証データ転送 ##########
                        oColBiometricUserInfo = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)
                        ' The biometric list is a new collection built from the users. The restore
                        ' data's UserCollection is not replaced with it.
                        blnRet = WriteUserAuthData(oColBiometricUserInfo)

                        ' Shares SET_USERAUTH_DATA with the card path, so the error code alone
                        ' does not tell which method failed.
                        If blnRet = False Then
                            ' ユーザー認証データの設定に失敗しました
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                        '########## ユーザ認証データ転送 ##########

                    End If
                End If

                '機器のリファールライセンス機能が「可能」の場合に、リファールライセンスを設定する
                If Me.m_CanRestoreReferLicence AndAlso isModifiedReferLicenceSetting() = True Then
                    '運用モードの[共有プリンターに登録するライセンス数]と[最大接続数の設定]は同一なので
                    '機器のリファールライセンス機能が「可能」の場合に、ユーザーカウンタで更新を行う

                    '実行動作モードの更新を行う
                    'Targetデバイスの運用モードのReferLicenceSettingをバックアップデバイスの情報に上書きする
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()

                    ' DeviceDataB02's refer-licence setting is overwritten with the restore value
                    ' just before the write. The write runs only when restore was requested and
                    ' isModifiedReferLicenceSetting reports a change.
                    If Not WriteDevicePermanentSetting_ReferLicence() Then
                        ' 運用モードの設定に失敗しました
                        Me.LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                        Return False
                    End If

                End If
                'Public を登録
                If Me.isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    '共有の登録
                    'Targetのデータに合わせて処理を行う
                    Dim regdata As DataObjectV50.Device.UserAuth.CUserInfo = Converter.CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
                    ' The public user entry is built from the target device's data and written
                    ' only when the restored auth setting has public use on.
                    blnRet = WritePublicUser(regdata)
                    If blnRet = False Then
                        ' 認証設定の登録に失敗しました
                        Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                '*******認証強化用の内部処理********
                If Not WriteOperationLevelSetting() Then
                    ' The operation-level write comes last among the writes. Its failure is
                    ' reported as GET_OPTION.
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                ' After this point all device writes have succeeded, and the remaining steps
                ' delete the file and re-read the data.
                RaiseEvent NextProgress(90)

                '########## リストア処理 ##########

                If blnRemoveFile Then
                    ' File.Delete does not throw when the file is absent, but it can throw on
                    ' access problems; that exception lands in the Catch and returns False.
                    File.Delete(strReZipFileName)
                End If

                '機器から情報取得(再読み込み)
                blnRet = GetAuthData()
                ' Authentication is always re-read. Address and system-setting data are re-read
                ' only when DeviceManagementInfo says those functions are loaded.
                If blnRet = False Then
                    Return False
                End If

                ' Address data is read only when the ADDRESS function is loaded. The same flag
                ' later decides whether box names in addresses are updated.
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADDRESS) Then

                    blnRet = GetAddressData()     'Delegate Layer - 05
                    If blnRet = False Then
                        Return False
                    End If

                End If

                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.SYSTEM_SETTING) Then
                    ' System-setting data is re-read only when SYSTEM_SETTING is loaded. A failure
                    ' keeps the LastError the read left.
                    blnRet = GetAdminData()     'Delegate Layer - 04
                    If blnRet = False Then
                        Return False
                    End If
                End If

                ' Box data is read with the device's maximum number of user boxes. Convert.ToInt32
                ' throws on non-numeric text such as "", and the Catch then returns False.
                RaiseEvent NextProgress(98)

                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then     'Delegate Layer - 07
                    Return False
                End If

                'Deviceデータセット
                'Authentication

                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

                ' アンドロイド対応#34048
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.ADDRESS) Then

                    ' リストアファイル作成時に、address情報が変更されている可能性があるため
                    ' BoxNameに対して存在しないBoxID等がある場合、自動的にBoxIDを書き換える
                    ' これによりアドレス登録時と同様にBoxはBoxID（Pjlなど）とBoxNameで紐付いている為、
                    ' 常に有効にできる。

                    ' Abbr
                    ' ProgKey
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, _
                                                                            m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    ' Entries in the abbreviation and program-key collections are matched against
                    ' the re-read user box list by box name. The re-read authentication is copied
                    ' into the result device first.
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, _
                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                    ' The result receives a copy of the updated address data only when the ADDRESS
                    ' function is loaded; otherwise its address is left as prepared.
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()

                    ' アンドロイド対応#34048

                End If

                ' LastError is still NO_ERROR here, so the Finally block writes the success footer
                ' and leaves SuperRestoreInfo alone.
                Return True

            Catch ex As Exception
                ' Any exception in the restore returns False. LastError keeps the value it had
                ' when the exception occurred.
                Return False
            Finally

                ' Cleanup is wrapped in its own Try, so an exception during logout or logging
                ' cannot replace the value already being returned.
                Try
                    ' Failure handling runs only when LastError was set to something other than
                    ' NO_ERROR.
                    If Not LastError = ESDKLIBERROR.NO_ERROR Then

                        ' An empty name means the backup file was never built, so there is nothing
                        ' to offer for a later restore.
                        If strReZipFileName.Equals("") = False Then

                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim fileIfo As FileInfo = New FileInfo(strReZipFileName)
                            ' FileInfo.Name keeps only the file name. For example, "D:\data\x.bak"
                            ' becomes "x.bak".
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = fileIfo.Name

                        End If
                        ' The four conflict codes log "ConflictData", because they come from local
                        ' comparisons rather than a device reply. Every other error fetches the
                        ' last OpenAPI error.
                        Select Case LastError
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                log("ConflictData", False) ' 機器の認証モードが変更されている為、処理を中止します
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_MARKETAREA
                                log("ConflictData", False) ' 機器のマーケットが変更されている為、処理を中止します
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                log("ConflictData", False) ' 機器のセキュリティタイプが変更されている為、処理を中止します
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False) ' 機器の構成が変更されている為、処理を続行できません
                            Case Else
                                Me.GetLastOpenApiError()
                        End Select

                    End If



                    ' Unlock, wait, status read and logout run for every exit from the Try, on
                    ' success and on failure.
                    ExitDeviceLock()
                    ' Bug ID:GCR_AccT-Recorder-Special_00185 2.0→2.1 Lockモード中はリストア失敗する問題修正 Start
                    ' ログアウト前にOperationLevelを元の設定に戻す為、ログインが必要
                    If AFTER_LOGIN_WAIT <> 0 Then
                        ' The same configured millisecond wait as after login, applied before the
                        ' status read and logout.
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    ' Bug ID:GCR_AccT-Recorder-Special_00185 2.0→2.1 Lockモード中はリストア失敗する問題修正 End

                    GetDeviceStatus()
                    ' Logout comes after ExitDeviceLock, so the lock is released while the session
                    ' is still open.
                    Logout()    'Delegate Layer - 02

                    ' Bug ID:GCR_AccT-Recorder-Special_00185 2.0→2.1 Lockモード中はリストア失敗する問題修正 Start
                    If AFTER_LOGIN_WAIT <> 0 Then
                        ' A further wait after logout before the footer is written and the log is
                        ' closed.
                        Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    ' Bug ID:GCR_AccT-Recorder-Special_00185 2.0→2.1 Lockモード中はリストア失敗する問題修正 End

                    'まずフッターの書き込み
                    If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                        ' The footer text depends only on LastError, not on the value being
                        ' returned.
                        myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage( _
                                                            "Common.Complete.Success"))

                    Else
                        myLogger.LogFooter(Logger.CResourceUtility.GetResourceMessage( _
                                                            "Common.Complete.Error"))
                    End If
                    ' The log file is closed here on every path that entered the Try.
                    myLogger.Close()

                Catch ex As Exception
                    '多分ログインされていないため、検査の必要なし。

                End Try
            End Try


        End Function

        ''' <summary>
        ''' SDKでボックスを共有に変換する
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <remarks></remarks>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As Device.Box.CUserBoxList) As Boolean
            ' Sends one AppReqChangeUserBoxOwner request for each box whose attribute is "Group"
            ' or "Private". Boxes with any other attribute are skipped. An empty list returns
            ' True.
            Dim iIndex As Integer = 0
            ' Request index and this timeout value go unchanged to m_Req.Request for every box.
            Dim iTimeout As Integer = 1000
            Dim blnRet As Boolean = True
            Dim strRequest As String
            Dim strResponse As String

            Try

                ' Boxes are processed in list order. With stop-on-failure, boxes after the first
                ' rejected one keep their owner.
                For i As Integer = 0 To oUserBoxList.Count - 1

                    Dim oUserBox As Device.Box.CBoxInfo = oUserBoxList(i)

                    '共有以外のはすべて変換
                    If oUserBox.ComInf.BoxAttribute.Attribute = "Group" Or _
                        oUserBox.ComInf.BoxAttribute.Attribute = "Private" Then

                        Dim strTrad As String
                        ' The TrackID sent for the new Public owner is "1" for a private box and
                        ' the box's own TrackID for a group box.
                        If oUserBox.ComInf.BoxAttribute.Attribute = "Private" Then
                            strTrad = "1"
                        Else
                            strTrad = oUserBox.TrackID
                        End If

                        ' The request carries the session's AuthKey and LockKey, so this must run
                        ' after login and EnterDeviceLock.
                        Dim strXmlReq As String = _
                            String.Format( _
                                "<AppReqChangeUserBoxOwner>" & _
                                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                "<LockKey>{1}</LockKey>" & _
                                "<NewOwnerInfo>" & _
                                "<UserType>Public</UserType>" & _
                                "<UserName>Public</UserName>" & _
                                "<ServerIndex>1</ServerIndex>" & _
                                "<TrackID>{2}</TrackID>" & _
                                "</NewOwnerInfo>" & _
                                "<BoxInfo><BoxID>{3}</BoxID></BoxInfo>" & _
                                "</AppReqChangeUserBoxOwner>", _
                                Me.m_AuthKey, _
                                Me.m_LockKey, _
                                strTrad, oUserBox.BoxID)

                        Me.myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_In", strXmlReq)
                        ' Request and response are written to the XML log, and the latest response
                        ' is kept in m_Response.
                        strResponse = Me.m_Req.Request("AppReqChangeUserBoxOwner", iIndex, iTimeout, strXmlReq)
                        Me.myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_Out", strResponse)
                        Me.m_Response = strResponse

                        ' A non-ACK reply stores the parsed fault in m_Fault, which is what
                        ' LastSdkErrorInfo returns.
                        If Not Utility.CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                            Me.m_Fault = Utility.CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPublic", False, oUserBox.BoxID, "Public") ' 処理中にエラーが発生しました。
                            ' When CanContinueBoxChange is True, the failure is only logged, the
                            ' loop moves on and the result stays True.
                            If CanContinueBoxChange Then
                                '失敗を継続する場合
                            Else
                                ' Otherwise the result becomes False and Exit Try leaves the loop
                                ' at once.
                                blnRet = False
                                Exit Try
                            End If
                        Else
                            Me.log("ChangeBoxTypeToPublic", True, oUserBox.BoxID, "Public")
                        End If

                    End If
                Next

            Catch ex As Exception
                ' Any exception, for example a Nothing list or box, ends the loop with False.
                blnRet = False
                Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public") ' 処理中にエラーが発生しました。

            End Try

            ' True means every qualifying box was changed, or that failures were allowed to
            ' continue.
            Return blnRet

        End Function

        Public Event NextDevice(ByVal sStatus As String) _
            Implements IComExecutable.nextDevice

        Private Function IsConflictCardAuth4NotRestoreDevice(ByVal _UseInfo As DataObjectV50.Device.UserAuth.CUserInfo, _
                                                             ByVal _CurrentDevice As Device.CDeviceData) As Boolean

            Return False

        End Function

        ''' <summary>
        ''' リストア先機器がリストア元機器での
        ''' カード認証に対応しているかのチェックを行う
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <param name="_CurrentDevice"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsConflictCardAuth(ByVal _Device As Device.CDeviceData, _
                                            ByVal _CurrentDevice As Device.CDeviceData) As Boolean
            Dim ret = True
            Try

                'カード認証に対応していない場合、または
                'カード認証デバイスを接続していない場合
                'カード認証データを破棄する

                'カード認証が可能であることを確認する
                '（搭載するデバイス一覧データの可否ではなく、
                'カード認証「カード認証デバイスを接続していない場合」（連動型でオンオフが可能なデバイス）の設定より判断する
                'デバイス１（USB1、2）BOX（Mifareなど）、デバイス２（USB3、4）　BOX
                '（Felicaなど）で対応しているか否かを確認する
                '例）iClassは登録できるが、カード認証可能ではない
                'OpenAPI GetServiceStatus, GetService, GetOption • ApplicationSelection Accessの
                'WebAPI（GetDeviceInfo_SupportFunction);

                'カード認証が「出来る」、かつ
                'カード認証デバイスを接続していない場合、又は
                'マルチで使用できるデバイス以外は破棄
                '2.1 追加
                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo. _
                    LoadingOption.CardAuthenticationDevice. _
                    ToUpper.Equals("ON") OrElse _
                   _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo. _
                    LoadingOption.LoadableDevice. _
                    ToUpper.Equals("ON") Then

                    ' With no EnableCardType object on the current device, the function returns
                    ' True before looking at the card type.
                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo. _
                        LoadingOption.EnableCardType Is Nothing Then
                        Return True
                    End If

                    ' The backup's CardType string is matched to the EnableCardType flag of the
                    ' same name on the current device.
                    Select Case _Device.DeviceAdminSetting.PermanentSetting. _
                        AuthDeviceSetting.CardAuthSetting.CardType

                        Case "FcfCampus"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo. _
                            LoadingOption.EnableCardType.EnableFcfCampus Then

                                ret = True

                                'データを破棄する
                            End If

                        Case "FcfGeneral"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo. _
                            LoadingOption.EnableCardType.EnableFcfGeneral Then
                                ret = True
                            End If

                        Case "Felica"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo. _
                            LoadingOption.EnableCardType.EnableFelica Then

                                ret = True
                            End If

                        Case "Hid"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo. _
                            LoadingOption.EnableCardType.EnableHid Then
                                ret = True
                            End If

                        Case "LegicPid"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo. _
                            LoadingOption.EnableCardType.EnableLegicPid Then
                                ret = True
                            End If

                        Case "Mifare"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo. _
                            LoadingOption.EnableCardType.EnableMifare Then
                                ret = True
                            End If

                        Case "MifarePid"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo. _
                            LoadingOption.EnableCardType.EnableMifarePid Then
                                ret = True
                            End If

                        Case "Ssfc"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo. _
                            LoadingOption.EnableCardType.EnableSsfc Then
                                ret = True
                            End If

                        Case Else
                            ret = True
                    End Select

                Else
                    '追加なしで、機器情報に合わせる
                    '移行処理により選択を削除する場合は
                    'OnやMultiでも全てout

                    ret = True

                End If

            Catch ex As Exception
                ' Any exception during the checks gives True.
                Return True
            End Try

            Return ret

        End Function

        Private Function IsConflictBioAuth(ByVal _Device As Device.CDeviceData, _
                                           ByVal _CurrentDevice As Device.CDeviceData) As Boolean
            Dim ret As Boolean = True
            Try

                'BioAuth
                'バックアップ時に記録したデータがリストアする機種で有効か否かを確認し、
                '正しければ登録する。
                'BioAuth設定「オン」・「オフ」のみ比較を行う。A102以上はonのみ比較する
                '指認証バックアップ時には生体認証装置の機種が何かは確認しない。（私は何者の指てすか？と聞かない）

                '「搭載する生体認証装置」値をバックアップファイルから取得する。
                '取得した値が搭載する生体認証装置一覧に存在しない場合は登録しない。
                'GetOption EnableBiometricAuthDev OpenAPI GetServiceStatus, GetService, GetOption	
                'ApplicationSelection Access	BTApplicationAccess
                'GetOption/BTApplicationAccess/GetSvcOption/ApplicationSelection/EnableBiometricAuthDev

                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") Then

                    ' With no device type reported, the function returns True before comparing.
                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                        Return True
                    End If

                    ' The current device type and the backup's BiometricAuthDeviceType are
                    ' compared case-insensitively. A Nothing backup value throws and ends in the
                    ' Catch.
                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper. _
                        Equals(_Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) = False Then

                        ret = True
                        'データを破棄する

                    End If

                Else
                    ret = True
                End If

            Catch ex As Exception

                ret = True

            End Try

            Return ret

        End Function

        ''' <summary>
        ''' Returns True when the user's auth data type is the member of the same name as
        ''' deviceAuthType, although the two come from different enums. For example, a device type
        ''' of Felica and a user type of Felica gives True, while a user type of Mifare gives False.
        ''' None and any unlisted value give False.
        ''' </summary>
        Private Function UserEditForCardType(ByRef _User As DataObjectV50.Device.UserAuth.CUserInfo, _
                                             ByVal deviceAuthType As DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum) As Boolean
            ' Each Case compares one pair of same-named members, and a mismatch falls through to
            ' the final False.
            Select Case deviceAuthType
                Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    If _User.UserAuthData.AuthDataType = DataObjectV50.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric Then
                        Return True
                    End If
                Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If _User.UserAuthData.AuthDataType = DataObjectV50.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica Then
                        Return True
                    End If
                Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If _User.UserAuthData.AuthDataType = DataObjectV50.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare Then
                        Return True
                    End If
                Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    If _User.UserAuthData.AuthDataType = DataObjectV50.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Hid Then
                        Return True
                    End If
                Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If _User.UserAuthData.AuthDataType = DataObjectV50.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass Then
                        Return True
                    End If
                Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If _User.UserAuthData.AuthDataType = DataObjectV50.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus Then
                        Return True
                    End If
                Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If _User.UserAuthData.AuthDataType = DataObjectV50.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral Then
                        Return True
                    End If
                Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If _User.UserAuthData.AuthDataType = DataObjectV50.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid Then
                        Return True
                    End If
                Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If _User.UserAuthData.AuthDataType = DataObjectV50.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid Then
                        Return True
                    End If
                Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    If _User.UserAuthData.AuthDataType = DataObjectV50.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc Then
                        Return True
                    End If
                Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    If _User.UserAuthData.AuthDataType = DataObjectV50.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FelicaPrivate Then
                        Return True
                    End If
            End Select
            Return False
        End Function

        '2.1 追加
        Private Function UserEditForRestore(ByRef _Device As CDevice) As Boolean

            ' Filters each user's stored auth data against the device's auth data types. Card data
            ' whose type does not fit is cleared. The result is True on both the normal and the
            ' exception path.
            Dim ret As Boolean = True

            Try

                ' Users are changed in place inside the DeviceData collection, so the later
                ' registration and auth data writes see the cleared values.
                For Each user As DataObjectV50.Device.UserAuth.CUserInfo In _Device.DeviceData.Authentication.UserCollection

                    ' Only users with non-empty AuthData are checked. Users with Nothing or ""
                    ' lose their CardAuthData and BiometricAuthData objects but keep AuthData.
                    If Not user.UserAuthData.AuthData Is Nothing AndAlso _
                       user.UserAuthData.AuthData.Length > 0 Then

                        ' Both device auth types are fetched again for every user that has data.
                        Dim DeviceAuthType As DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
                        Dim DeviceAuthType2 As DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType2()

                        ' eType stays None unless a card type matches, and None leaves the user
                        ' unchanged.
                        Dim eType As DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None

                        Select Case DeviceAuthType
                            ' With a biometric device type, a user's data is cleared when
                            ' DeviceData and DeviceDataB02 name different biometric device types.
                            ' eType stays None, so the user is then skipped.
                            Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                '生体認証データの場合、機種が変更する場合クリアする
                                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType <> _
                                   _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType Then

                                    user.AuthUserSetting.CardAuthData = Nothing
                                    user.AuthUserSetting.BiometricAuthData = Nothing
                                    user.UserAuthData.AuthData = ""

                                End If

                            ' With no device auth type, no user data is changed.
                            Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None

                            ' The first device type is tried first, and the second is tried only
                            ' when it is Biometric or None. For example, with first Mifare, second
                            ' Biometric and a Felica user, neither matches, eType stays None and
                            ' the data is kept.
                            Case Else
                                'カードのAuthDataの場合
                                If UserEditForCardType(user, DeviceAuthType) Then
                                    eType = DeviceAuthType
                                ElseIf DeviceAuthType2 = DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric OrElse _
                                       DeviceAuthType2 = DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                                    If UserEditForCardType(user, DeviceAuthType2) Then
                                        eType = DeviceAuthType2
                                    End If
                                End If

                        End Select

                        '2.1 以降は常に残しておく
                        Select Case eType

                            ' A biometric match keeps the data as it is for the later comparison.
                            Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                '認証情報の比較の為残しておく
                                Continue For

                            Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                                Continue For

                            ' When the card type enum matched, the user's CardType string must
                            ' also read "Felica", or the card and biometric data and AuthData are
                            ' cleared. The cases that follow apply the same rule with their own
                            ' names.
                            Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica

                                If Not user.UserAuthData.CardType = "Felica" Then
                                    user.AuthUserSetting.CardAuthData = Nothing
                                    user.AuthUserSetting.BiometricAuthData = Nothing
                                    user.UserAuthData.AuthData = ""
                                    Continue For
                                End If

                            Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare

                                If Not user.UserAuthData.CardType = "Mifare" Then
                                    user.AuthUserSetting.CardAuthData = Nothing
                                    user.AuthUserSetting.BiometricAuthData = Nothing
                                    user.UserAuthData.AuthData = ""
                                    Continue For
                                End If

                            Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid

                                If Not user.UserAuthData.CardType = "Hid" Then
                                    user.AuthUserSetting.CardAuthData = Nothing
                                    user.AuthUserSetting.BiometricAuthData = Nothing
                                    user.UserAuthData.AuthData = ""
                                    Continue For
                                End If

                            Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral

                                If Not user.UserAuthData.CardType = "FcfGeneral" Then
                                    user.AuthUserSetting.CardAuthData = Nothing
                                    user.AuthUserSetting.BiometricAuthData = Nothing
                                    user.UserAuthData.AuthData = ""
                                    Continue For
                                End If

                            Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus

                                If Not user.UserAuthData.CardType = "FcfCampus" Then
                                    user.AuthUserSetting.CardAuthData = Nothing
                                    user.AuthUserSetting.BiometricAuthData = Nothing
                                    user.UserAuthData.AuthData = ""
                                    Continue For
                                End If

                            Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc

                                If Not user.UserAuthData.CardType = "Ssfc" Then
                                    user.AuthUserSetting.CardAuthData = Nothing
                                    user.AuthUserSetting.BiometricAuthData = Nothing
                                    user.UserAuthData.AuthData = ""
                                    Continue For
                                End If

                            Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid

                                If Not user.UserAuthData.CardType = "LegicPid" Then
                                    user.AuthUserSetting.CardAuthData = Nothing
                                    user.AuthUserSetting.BiometricAuthData = Nothing
                                    user.UserAuthData.AuthData = ""
                                    Continue For
                                End If

                            Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid

                                If Not user.UserAuthData.CardType = "MifarePid" Then
                                    user.AuthUserSetting.CardAuthData = Nothing
                                    user.AuthUserSetting.BiometricAuthData = Nothing
                                    user.UserAuthData.AuthData = ""
                                    Continue For
                                End If

                            Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate

                                If Not user.UserAuthData.CardType = "FelicaPrivate" Then
                                    user.AuthUserSetting.CardAuthData = Nothing
                                    user.AuthUserSetting.BiometricAuthData = Nothing
                                    user.UserAuthData.AuthData = ""
                                    Continue For
                                End If

                            ' HidIClass clears its data on a mismatched CardType string like the
                            ' other cases, and then always moves on to the next user.
                            Case DataObjectV50.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                If Not user.UserAuthData.CardType = "HidIClass" Then
                                    user.AuthUserSetting.CardAuthData = Nothing
                                    user.AuthUserSetting.BiometricAuthData = Nothing
                                    user.UserAuthData.AuthData = ""
                                End If
                                Continue For

                            ' Unlisted types leave the user unchanged.
                            Case Else

                        End Select

                    Else

                        user.AuthUserSetting.CardAuthData = Nothing
                        user.AuthUserSetting.BiometricAuthData = Nothing

                    End If

                Next

            Catch ex As Exception

                ' An exception stops the loop. Users already processed keep their edits, and the
                ' rest are left as they were.
                Return True

            End Try

            Return ret

        End Function

        ''' <summary>
        ''' Delete option for user boxes, E_Public by default. The property below can only set it,
        ''' so callers cannot read it back.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal Value As EUserBoxDeleteOption)
                myBoxDeleteOption = Value
            End Set
        End Property

    End Class

End Namespace
