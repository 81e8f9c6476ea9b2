' Restores a device's authentication data from a backup in one locked session: it connects, logs
' in, checks that the device still matches the backup and saves an encrypted recovery file. It
' then writes authentication, tracking, user, card or biometric, licence-reference, public-user
' and operation-level settings, and reads the device back. Execute prepares the copies it needs
' (DeviceDataB02 before the run, DeviceData as the restore target, and an authentication-off
' variant) and then calls WriteDeviceInfo. On success it rebuilds the result device so that the
' pre-run state can be handed to the next restore. The Finally block in WriteDeviceInfo always
' unlocks, logs out and closes the log once the Try has been entered. On failure it records the
' recovery file name in SuperRestoreInfo.
Option Strict Off
Option Explicit On

Imports System.IO
Imports DRADEVIO.bt.psa.v4.BackupV62

Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent

Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Gui.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.BackupV62.proc
Imports DRADEVIO.bt.psa.v4.Utility
Imports DatObj=DRADEVIO.bt.psa.v4.DataObjectV62

Namespace SdkLibV62.ComSequence
    ''' <summary>
    ''' Restore Authentication-情報書込みシーケンス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthRestoreWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable


        'プロパティ
        Private m_ResultDevice As DatObj.CDevice     '書き込み終了後のCDevice

        ''' <summary>
        ''' Copy of the target device whose AuthMode.AuthType and TrackMode.TrackType are forced to
        ''' "None" in Execute. WriteDeviceInfo writes it first to switch authentication off before
        ''' the real settings are written, except when the restored AuthType is
        ''' "DeviceAndExtServer".
        ''' </summary>
        Private m_NoAuthDevice As DatObj.CDevice     'Authentを無効にした場合のCDevice

        ''' <summary>
        ''' Passed unchanged to CBackupDataFactory.SaveWithCryptoTo when the pre-write recovery file
        ''' is saved.
        ''' </summary>
        Private m_CryptoKey As String = ""              'リカバリファイル暗号化キー

        ''' <summary>
        ''' When False, Execute resets every user and track counter to its defaults, keeping only
        ''' the identifying fields, before anything is written.
        ''' </summary>
        Private m_CanRestoreAuthCounter As Boolean = False  'Authentカウンターをリストアする。

        ''' <summary>
        ''' Controls two things: whether WriteDeviceInfo writes the licence-reference setting, and
        ''' whether Execute carries that setting into the result device.
        ''' </summary>
        Private m_CanRestoreReferLicence As Boolean = False 'ライセンス参照先をリストアする。

        ''' <summary>
        ''' Holds WriteDeviceInfo's return value. It is read through ExecuteResult and chooses
        ''' whether Execute rebuilds m_ResultDevice.
        ''' </summary>
        Private m_ExecuteResult As Boolean = False        '書き込みワークフロー結果状態

        ''' <summary>
        ''' Owner form for the audit-log error and yes/no dialogs shown during WriteDeviceInfo. It
        ''' is set through the Parent property.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form    'リストア利用者質問メッセージ表示用親フォーム（任意）

        ''' <summary>
        ''' When True, the authentication-device setting from the backup is written. When False, the
        ''' device's pre-run AuthDeviceSetting is put back into DeviceDataB02, and card users may be
        ''' filtered by the device's enabled card types.
        ''' </summary>
        Private m_CanRestoreAuthDevice As Boolean = False 'AuthenticateDeviceSettingをリストアする。

        Private m_CanRestoreUserAuthData As Boolean = False 'UserAuthenticateDataをリストアする。


        '新方式でレスポンスイベントを実装する。
        Public Event NextProgress(ByVal progress As Double) Implements IComExecutable.NextProgress
        ''' <summary>
        ''' Owner form for the message boxes raised while the write is paused. It may be left as
        ''' Nothing.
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
        ''' Raised with True just before a dialog is shown and with False once it closes, on every
        ''' dialog path, so a progress display can stop and resume.
        ''' </summary>
        Public Event PauseProgress(ByVal pauseFlg As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Raised once at the end of Execute, whether the write succeeded or not.
        ''' </summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd
        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice


        ''' <summary>
        ''' Starts as E_Public and changes only through the write-only BoxDeleteOption property.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_TargetDevice">書込み対象のデータ</param>
        ''' <param name="_LogFolder"></param>
        ''' <param name="_DataFolder">書込み対象前のデバイス設定状態保存先</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _TargetDevice As DatObj.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String,
                       ByVal _CryptoKey As String, ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean, ByVal _CanRestoreAuthDevice As Boolean, ByVal _CanRestoreUserAuthData As Boolean)
            ' The base class receives the log and data folders. The data folder is where
            ' WriteDeviceInfo writes the encrypted recovery file.
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey

            ' The target device must carry both the backup contents in DeviceData and the device's
            ' current state in DeviceDataB02. Execute copies both before writing.
            m_targetDevice = _TargetDevice
            m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            m_CanRestoreReferLicence = _CanRestoreReferLicence
            m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            m_CanRestoreUserAuthData = _CanRestoreUserAuthData
        End Sub

        ''' <summary>
        ''' 書込み中、書込み後時にエラーが発生するか中止された時は、過去のデータを反映したCDeviceData
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>書込み終了時に、Backupデータとして反映できる形で保持している。</remarks>
        Public Property Device() As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice Implements IComExecutable.Device
            Get
                ' Before Execute this is whatever was last set. After Execute it is a copy of the
                ' target device, rebuilt on success from the pre-run data.
                Return m_ResultDevice
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV62.CDevice)
                m_ResultDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' Gives the connection details used by Connect, the host address used in the recovery file
        ''' name, the function flags that decide which data is re-read, and the SuperRestoreInfo
        ''' that is filled in on failure.
        ''' </summary>
        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' 書込み処理。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets the Windows Forms message loop process pending messages before the long
            ' synchronous write, so the caller's UI can repaint.
            System.Windows.Forms.Application.DoEvents()
            ' Progress runs 10, 20, 30, 40, 50, 60, 70, 80, 90, 98 and then 100 across Execute and
            ' WriteDeviceInfo. Steps 70 and 80 are raised only when tracking or user
            ' authentication is on.
            RaiseEvent NextProgress(10)
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
            End If

            ' Counters are reset in place on the target's own user and track objects. For example,
            ' a user with AuthNo "5" keeps AuthNo "5" and its UserType, while every other counter
            ' field goes back to its default.
            If Not m_CanRestoreAuthCounter Then
                With m_targetDevice.DeviceData.Authentication
                    '全てのAuth情報のAuthCount属性をデフォルトに戻す
                    Dim tmpUsercol As New CUserInfoCollection
                    For Each oUser As CUserInfo In .UserCollection
                        ' AuthNo and UserType are saved before SetDefault and written back
                        ' afterwards, because SetDefault would otherwise clear the values that
                        ' identify the counter.
                        Dim authNO As String = oUser.AuthCounter.AuthNo
                        Dim usertype As String = oUser.AuthCounter.UserType

                        ' Resets the counter values of a user whose counters are not being
                        ' restored.
                        oUser.AuthCounter.SetDefault()

                        oUser.AuthCounter.AuthNo = authNO
                        oUser.AuthCounter.UserType = usertype
                        tmpUsercol.Add(oUser)
                    Next
                    ' The collection is replaced only when at least one user was seen. With no
                    ' users, the original empty collection stays as it is.
                    If tmpUsercol.Count > 0 Then
                        .UserCollection = tmpUsercol.Copy
                    End If
                    '全てのTrack情報のTrackCount属性をデフォルトに戻す
                    Dim tmpTrackCol As New CTrackInfoCollection
                    ' The same save, reset and restore pattern as for users, keeping TrackID and
                    ' TrackType for each track.
                    For Each oTrack As CTrackInfo In .TrackCollection
                        Dim trackid As String = oTrack.TrackCounter.TrackID
                        Dim tracktype As String = oTrack.TrackCounter.TrackType

                        oTrack.TrackCounter.SetDefault()

                        oTrack.TrackCounter.TrackID = trackid
                        oTrack.TrackCounter.TrackType = tracktype
                        tmpTrackCol.Add(oTrack)
                    Next
                    ' As with users, an empty track collection is left untouched.
                    If tmpTrackCol.Count > 0 Then
                        .TrackCollection = tmpTrackCol.Copy
                    End If
                End With
            End If

            ' Taken after the counter reset, so the result device already carries the reset
            ' counters. It is also the device that is returned if the write fails.
            m_ResultDevice = m_targetDevice.Copy
            m_LastError = ESDKLIBERROR.NO_ERROR

            ' Snapshot of the device state before any write. WriteDeviceInfo compares the re-read
            ' authentication data against this copy to detect changes made by others, and Execute
            ' rebuilds the result from it on success.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy
            ' The restore target. WriteDeviceInfo copies this back into m_targetDevice.DeviceData
            ' before saving the recovery file and again before writing, so any earlier changes to
            ' DeviceData are discarded.
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy

            'm_NoAuthDeviceはAuthenticationの設定を無効にする場合にのみ利用する
            m_NoAuthDevice = m_targetDevice.Copy
            ' Only the two mode types are changed. All other settings in this copy are the same as
            ' the target's.
            With m_NoAuthDevice.DeviceData.Authentication.AuthSetting
                .AuthMode.AuthType = "None"
                .TrackMode.TrackType = "None"
            End With

            ' Every device communication happens inside this call. Its Boolean result becomes
            ' ExecuteResult.
            m_ExecuteResult = WriteDeviceInfo()

            ' Progress reaches 100 whether or not the write succeeded.
            RaiseEvent NextProgress(100)
            If m_ExecuteResult Then
                '次回の反映に今操作の実行前情報を渡せる形にする
                With m_ResultDevice
                    ' DeviceDataB01 and DeviceData start from the pre-run snapshot. The parts
                    ' below are then overwritten with the device state that WriteDeviceInfo left
                    ' in DeviceDataB02.
                    .DeviceDataB01 = m_BeforeDeviceData.Copy
                    .DeviceData = m_BeforeDeviceData.Copy
                    ' Authentication, boxes, address book and admin settings come from the
                    ' target's DeviceDataB02, which reflects what WriteDeviceInfo wrote and
                    ' re-read.
                    .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                    .DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
                    .DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
                    .DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                    .DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy
                    ' Without licence-reference restore, the setting stays as in the pre-run
                    ' snapshot.
                    If m_CanRestoreReferLicence Then
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                    End If
                    ' OperationLevel is copied separately even though DeviceAdminSetting was
                    ' copied above, so the result's value comes from the target's DeviceDataB02
                    ' setting object itself.
                    .DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel.Copy
                    ' DeviceDataB02 ends as a copy of the rebuilt DeviceData, so both views of the
                    ' result device match.
                    .DeviceDataB02 = .DeviceData.Copy
                End With
            End If

            ' Raised on both success and failure, so a listener must read ExecuteResult and
            ' LastErrorInfo to know the outcome.
            RaiseEvent TakEnd()
            '完了
        End Sub

        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        ''' <summary>
        ''' False until Execute has run and WriteDeviceInfo has returned True.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The fault code is the one recorded by the most recent failed request, for
                ' example in ChangeBoxTypeToPublic. CInt converts it to an integer.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                m_Fault.faultcode = value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_LastErrorApi
            End Get
            Set(ByVal value As String)
                m_LastErrorApi = value

            End Set
        End Property

        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string when no logger exists instead of raising an error.
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

        ''' <summary>
        ''' 認証情報リストア書込み処理。
        ''' 接続・ログイン・デバイスロックからログアウトまでを行う。
        ''' </summary>
        ''' <remarks>書込み前の設定は暗号化したリカバリファイルに保存し、エラー時は復元用ファイル情報を設定する。
        ''' </remarks>
        Public Function WriteDeviceInfo() As Boolean
            ' Stays empty until the recovery file path is built. The Finally block uses an empty
            ' value to mean that no recovery file was produced.
            Dim backuppath As String = ""
            Dim result As Boolean = False

            ' Each run starts from NO_ERROR. The Finally block reads LastError to decide between
            ' the error handling and the success footer.
            Me.LastError = ESDKLIBERROR.NO_ERROR

            Dim isModifyGrantFlg As Boolean

            RaiseEvent NextProgress(20)
            ' Opens the log section that the Finally block later closes with a success or error
            ' footer.
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))
            ' Connect and login failures return before the Try. The unlock, logout and log
            ' footer in the Finally are not reached for them.
            If Not Me.Connect(m_DeviceManagementInfo) Then
                ' Connect failures and login failures each set their own error code and return
                ' False at once.
                Me.LastError = ESDKLIBERROR.CONNECT
                Return False
            End If

            RaiseEvent NextProgress(30)
            ' After a successful login, an optional fixed pause of AFTER_LOGIN_WAIT milliseconds
            ' follows. A value of 0 skips it.
            If Not Login() Then
                LastError = ESDKLIBERROR.LOGIN
                Return False
            End If
            If AFTER_LOGIN_WAIT <> 0 Then
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            Try
                ' From here on, every return passes through the Finally block, which unlocks, logs
                ' out and writes the footer.
                If Not GetDeviceInfo_SupportFunction() Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                'デバイスロックをかける
                If Not EnterDeviceLock() Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                Dim AuditLogStatus As EAuditLogStatus
                '監査ログの状態を取得
                If Not GetAuditLogStatus(AuditLogStatus) Then
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
                ' A full audit log stops the run after an error dialog and is recorded as
                ' USER_CANCEL. A nearly full log asks the user, and only a No answer cancels.
                If AuditLogStatus = EAuditLogStatus.Full Then
                    Dim m_Msg As New CMessageBox
                    RaiseEvent PauseProgress(True)
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    RaiseEvent PauseProgress(False)
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                ElseIf AuditLogStatus = EAuditLogStatus.NearFull Then
                    Dim m_Msg As New CMessageBox
                    Dim m_Ret As System.Windows.Forms.DialogResult
                    RaiseEvent PauseProgress(True)
                    ' PauseProgress(False) is raised on both the No and the Yes paths, so a
                    ' listener never stays paused.
                    m_Ret = CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL")
                    If m_Ret = System.Windows.Forms.DialogResult.No Then
                        RaiseEvent PauseProgress(False)
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    RaiseEvent PauseProgress(False)
                End If


                ' Failures in GetAdminDataCommon and GetAuthData return without setting LastError
                ' here. Any code those methods set is what the Finally block reports.
                RaiseEvent NextProgress(40)

                If Not GetAdminDataCommon() Then
                    Return False
                End If

                ' After this read, the device's authentication data in DeviceDataB02 must still
                ' equal the snapshot from Execute. Any difference, such as a user added on the
                ' device in the meantime, stops the run with CONFLICT_AUTHMODE_CHANGE.
                If Not GetAuthData() Then
                    Return False
                End If

                '認証情報が変更された場合書込みを終了する。
                If m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) = False Then
                    'エラーメッセージ出す
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' The device's current authentication-device setting, its method and, for
                ' "CardAuth" only, its enabled card-type list are kept here. They are used later
                ' when the backup's authentication-device setting is not restored.
                Dim targetAuthDeviceSetting As AdminSetting.Permanent.CAuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy
                Dim targetDeviceAuthMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                Dim targetEnableCardTypeList As AdminSetting.Permanent.Parameter.CEnableCardTypeList = Nothing
                ' The card-type list stays Nothing unless the current method is exactly
                ' "CardAuth". CnvCard is reached only under that same condition.
                If targetDeviceAuthMethod = "CardAuth" Then
                    targetEnableCardTypeList = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Copy
                End If

                '上書き元のSecurityLevelとバックアップファイルのSecurityLevelが異なる場合
                'または、パスワード取扱いも異なる場合
                Dim tmpSecurity As CSecurity = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
                ' The restore is refused when SecurityLevel or PasswordAgreement differs between
                ' the device and the backup. Either difference alone is enough.
                If Not tmpSecurity.SecurityLevel.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) OrElse Not tmpSecurity.PasswordAgreement.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) Then
                    'エラーメッセージ出す
                    Me.LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If
                tmpSecurity = Nothing

                '上書き元のMarketAreaとバックアップファイルのMarketAreaが異なる場合
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    'エラーメッセージ出す
                    Me.LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False

                End If

                ' The IP-filter permission read from the device's support functions is passed to
                ' both WriteAuthentication calls.
                isModifyGrantFlg = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting
                RaiseEvent NextProgress(50)


                ' Puts the restore target back into DeviceData before it goes into the recovery
                ' container.
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy

                RaiseEvent NextProgress(60)
                Dim tmpEncrypt As Boolean = True
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    tmpEncrypt = False
                End If

                ' The file lives in the data folder. Its name comes from CBackupConst for the
                ' AuthRestoreWizard function, with every colon in the host address replaced by an
                ' underscore so the address can be used in a file name.
                backuppath = m_DataFolder & IO.Path.DirectorySeparatorChar &
                    CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.AuthRestoreWizard)
                ' The container is built from the whole target device, so it carries both the
                ' current device state and the restore target.
                Dim backupData As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.AuthRestoreWizard)
                ' A failed save stops the run before anything is written to the device. The path
                ' is already set at this point, so the Finally block still records it as the
                ' recovery file.
                result = CBackupDataFactory.SaveWithCryptoTo(backupData, backuppath, Me.m_CryptoKey)
                If Not result Then
                    Me.LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                '内部情報をすべてBackupファイルの内容に置き換える。
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy
                ' Box種別（グループ・個人)を公開に変更するための処理
                If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    ' Group and Private boxes are moved to the public owner before users are
                    ' deleted and rewritten.
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                'SecurityLevel High のとき、AuditLog・TimeSync有効化
                CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)

                ' For any AuthType other than "DeviceAndExtServer", authentication and tracking
                ' are first switched off on the device with m_NoAuthDevice. After that,
                ' DeviceDataB02 is made to mirror DeviceData, so later comparisons treat the
                ' target values as the device state.
                If (Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer")) Then

                    'Authenticationはすべて無効にする。
                    result = Me.WriteAuthentication(m_NoAuthDevice, isModifyGrantFlg)
                    ' Both failures, whether writing the authentication-off device or the real
                    ' settings, report SET_AUTHSETTING.
                    If Not result Then
                        Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                    m_targetDevice.DeviceDataB02 = m_targetDevice.DeviceData.Copy
                End If

                ' Writes the restored authentication settings. In the "DeviceAndExtServer" case
                ' this is the only authentication write.
                result = Me.WriteAuthentication(m_targetDevice, isModifyGrantFlg)
                If Not result Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                '既存ユーザー情報をすべて削除する。
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' All existing tracks are deleted only when tracking management is on in the
                    ' restored settings, and this happens before users are deleted.
                    result = DeleteTrackAll(False)
                    If Not result Then
                        Me.LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If

                End If

                ' All existing users are deleted only when user authentication is on in the
                ' restored settings.
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    result = DeleteUserAll(False)
                    If Not result Then
                        Me.LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                Dim tmpBiometric_All As New Hashtable()
                ' Tracks are registered first and their counters restored afterwards, so the
                ' counters can be applied to tracks that already exist.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    result = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If Not result Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                    RaiseEvent NextProgress(70)
                    'トラッキングカウンタリストアを行う
                    result = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If Not result Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If

                End If
                ' The user path runs in this order: adjust card and biometric data, register
                ' users, restore counters, write the authentication-device setting, then write the
                ' per-user card or biometric data.
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    ' Clears card and biometric data that does not fit the target's card or
                    ' biometric type before the users are registered.
                    UserEditForRestore(m_targetDevice)

                    RaiseEvent NextProgress(80)
                    'ユーザー認証設定を登録する
                    result = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                    If Not result Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    ' Counters are restored after registration, so the users they refer to already
                    ' exist.
                    result = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If Not result Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    ' When the restored method is "None", tracking is not tied to user
                    ' authentication, the device's current method is not "None" and printer job
                    ' store mode is on, the restored value of IsPrinterJobStoreMode is set to
                    ' False before the authentication-device setting is written.
                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                        If m_targetDevice.DeviceData.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication = False Then
                            If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = True Then
                                    m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
                                End If
                            End If
                        End If
                    End If

                    ' When the backup's authentication-device setting is not restored,
                    ' DeviceDataB02 gets the copy taken earlier. The card and biometric branch
                    ' below then follows the device's existing method.
                    If m_CanRestoreAuthDevice Then
                        result = WriteDevicePermanentSetting_AuthDevice()
                        If Not result Then
                            Me.LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
                            Return False
                        End If
                    Else
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = targetAuthDeviceSetting.Copy
                    End If

                    ' The branch is chosen by the method now in DeviceDataB02, which is either the
                    ' one written from the backup or the device's pre-run method.
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                        If Not m_CanRestoreAuthDevice Then
                            ' Users are filtered only when the device kept its own setting and
                            ' that setting was "CardAuth" before the run. Users whose card type is
                            ' not enabled on the device are then dropped from the data that gets
                            ' written.
                            If (targetDeviceAuthMethod = "CardAuth") Then
                                m_targetDevice.DeviceData.Authentication.UserCollection = CnvCard(m_targetDevice.DeviceData.Authentication.UserCollection, targetEnableCardTypeList)
                            End If
                        End If
                        ' The same SET_USERAUTH_DATA code covers both the card and the biometric
                        ' write failures.
                        result = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, True)
                        If Not result Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If

                    ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                        Dim tmpBiometric_Au102 As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfoCollection = Nothing
                        ' The biometric list is built from the restored user collection by a
                        ' utility. For any other method, no per-user authentication data is
                        ' written.
                        tmpBiometric_Au102 = CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)
                        result = WriteUserAuthData(tmpBiometric_Au102, True)
                        If Not result Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If


                    End If

                End If

                ' The licence-reference setting is written only when restoring it was requested
                ' and isModifiedReferLicenceSetting reports a change. DeviceDataB02 receives the
                ' target value first, before the write.
                If m_CanRestoreReferLicence AndAlso isModifiedReferLicenceSetting() Then
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy


                    If Not Me.WriteDevicePermanentSetting_ReferLicence() Then
                        Me.LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                        Return False
                    End If
                End If
                If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    '公開ユーザー登録

                    Dim tmpRegistPublicUser As CUserInfo = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)

                    ' The public user is built from the whole target device and written only when
                    ' the restored settings have public use on. A failure reports SET_AUTHSETTING.
                    result = WritePublicUser(tmpRegistPublicUser)
                    If Not result Then
                        Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                ' A failure writing the operation level is reported as GET_OPTION.
                If Not WriteOperationLevelSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                ' After this point, only the device read-back remains. The recovery file is
                ' deleted on this success path only, so the Finally block never points
                ' SuperRestoreInfo at a deleted file after a failed write.
                RaiseEvent NextProgress(90)

                '[重要]ユーザー再取得前にバックアップファイルを削除しておく。
                '[理由]上記バックアップファイルは管理者パスワードを暗号化している為。
                File.Delete(backuppath)

                'ユーザー情報取得

                result = Me.GetAuthData()
                ' The read-back runs in this order: authentication data, then the address book and
                ' admin settings only when the management info enables those functions, then
                ' boxes. Any failed read returns False.
                If Not result Then
                    Return False
                End If

                If m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address) Then
                    '内蔵アドレス帳取得
                    result = Me.GetAddressData()
                    If Not result Then
                        Return False
                    End If
                End If
                If m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Admin) Then
                    '管理者設定取得
                    result = Me.GetAdminData()
                    If Not result Then
                        Return False
                    End If
                End If
                RaiseEvent NextProgress(98)
                'Boxデータ取得
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    ' The box read uses the user-box maximum from the box configuration, converted
                    ' to Int32. A value that cannot be converted throws, and the exception leaves
                    ' the Try.
                    Return False
                End If
                '再取得した認証情報を結果に反映する。
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

                '関連データ更新 
                If m_DeviceManagementInfo.IsLoadFunction(DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address) Then
                    'アドレス帳内のBox名を更新
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    ' Box names in the abbreviated entries and the program keys are refreshed from
                    ' the newly read box list, and the updated address book is copied into the
                    ' result.
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                End If


                ' An exception anywhere in the Try is caught without being rethrown. Control then
                ' runs the Finally block and falls off the end of the function, so False is
                ' returned.
                Return True
            Catch ex As Exception
            Finally
                ' Cleanup has its own Try, so an error during logging, unlocking or logout cannot
                ' escape from the Finally block.
                Try
                    If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                        'エラー復元用ファイルが一度でも生成されていたら復元用ファイル情報を設定
                        If Not backuppath.Equals("") Then
                            ' Marks a failed run as recoverable and stores only the file name, not
                            ' its folder. This happens only after a recovery file path was built.
                            Me.m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim recoverfile As FileInfo = New FileInfo(backuppath)
                            Me.m_DeviceManagementInfo.SuperRestoreInfo.FileName = recoverfile.Name
                        End If
                        ' The four conflict codes are logged as "ConflictData". Every other error
                        ' fetches the last Open API error from the device instead.
                        Select Case Me.LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                Me.log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_MARKETAREA
                                Me.log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                Me.log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                Me.log("ConflictData", False)
                            Case Else
                                Me.GetLastOpenApiError()
                        End Select

                    End If

                    'デバイスロック状態なら解除
                    ExitDeviceLock()

                    '認証無しの為認証画面が表示されている場合と　管理者情報を元に戻した為に必要
                    If AFTER_LOGIN_WAIT <> 0 Then
                        ' A fixed AFTER_LOGIN_WAIT pause, when it is not 0, is taken both after
                        ' unlocking and after logout, so the device can settle between steps.
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    'デバイスステータス取得

                    GetDeviceStatus()

                    'デバイスからログアウトする
                    Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' The footer reflects LastError only. An exception that left LastError at
                    ' NO_ERROR therefore still gets the success footer.
                    If Me.LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    ' The logger is closed here, so LogFileName stays readable but no further log
                    ' lines can be written by this run.
                    myLogger.Close()

                Catch ex As Exception
                End Try
            End Try
        End Function

        ''' <summary>
        ''' Builds a new collection holding copies of only those users whose DeviceAuthMethod is
        ''' "CardAuth" and whose CardType appears in the enabled list. The input collection is left
        ''' unchanged.
        ''' </summary>
        Private Function CnvCard(ByVal _UserInfoCollection As CUserInfoCollection, ByVal EnableCardType As AdminSetting.Permanent.Parameter.CEnableCardTypeList) As CUserInfoCollection
            Dim ResultUserInfoCollection As New CUserInfoCollection

            Dim EnableCardTypeHashTable As New Hashtable

            '有効なカード種別のリスト生成
            For i As Integer = 0 To EnableCardType.Count - 1
                ' The index is used as the key only to collect the card types. Matching later uses
                ' ContainsValue, so the order of the list does not matter.
                EnableCardTypeHashTable.Item(i) = EnableCardType(i).CardType
            Next

            'リストアすべきユーザー情報追加
            Dim tmpCount As Integer
            ' For example, if the enabled types are "Felica" and "Mifare", a CardAuth user with
            ' card type "Hid" is dropped and a CardAuth user with "Mifare" is kept. A user with
            ' any other method is always dropped.
            For tmpCount = 0 To _UserInfoCollection.Count - 1
                Dim tmpUserInfo As DatObj.Device.UserAuth.CUserInfo = _UserInfoCollection.Item(tmpCount)
                If (tmpUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth") AndAlso EnableCardTypeHashTable.ContainsValue(tmpUserInfo.UserAuthData.CardType) Then
                    ResultUserInfoCollection.Add(tmpUserInfo.Copy)
                End If
            Next

            ' An empty input, or no matching user, gives an empty collection.
            Return ResultUserInfoCollection

        End Function

        ''' <summary>個人・グループBoxの作成者を公開ユーザーに変更する</summary>
        ''' <returns>処理を継続できる場合True</returns>
        ''' <remarks>
        ''' Box種別の変更は次のBox種別が条件を満たしていること
        ''' 　＊ボックス種別が次の何れかである。　'Group', 'Private'
        ''' </remarks>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As Device.Box.CUserBoxList) As Boolean
            ' The request is sent with a retry count of 0 and an interval of 1000, which are
            ' passed through to m_Req.Request. The method returns True unless a request is refused
            ' and CanContinueBoxChange is False, or an exception occurs.
            Dim _Retry As Integer = 0
            Dim _Interval As Integer = 1000

            'ボックス変更処理の実行は継続する必要があるか	
            Dim result As Boolean = True
            Dim req As String
            Dim res As String

            Try
                For i As Integer = 0 To (oUserBoxList.Count - 1)
                    ' Only boxes whose attribute is "Group" or "Private" get an owner-change
                    ' request. All other boxes are skipped.
                    Dim oRetBox As Device.Box.CBoxInfo = oUserBoxList.Item(i)

                    '作成者の書き換え
                    If oRetBox.ComInf.BoxAttribute.Attribute = "Group" Or
                        oRetBox.ComInf.BoxAttribute.Attribute = "Private" Then

                        Dim trackID As String
                        ' Private boxes always get TrackID "1", while Group boxes keep their own
                        ' TrackID in the request.
                        If oRetBox.ComInf.BoxAttribute.Attribute = "Private" Then
                            trackID = "1"
                        Else
                            trackID = oRetBox.TrackID
                        End If

                        ' The new owner is always the public user with server index 1. The session
                        ' AuthKey and the LockKey obtained from the device lock are embedded in
                        ' the request.
                        req = String.Format("<AppReqChangeUserBoxOwner>" &
                                "<OperatorInfo>" &
                                "<AuthKey>{0}</AuthKey>" &
                                "</OperatorInfo>" &
                                "<LockKey>{1}</LockKey>" &
                                  "<NewOwnerInfo>" &
                                "<UserType>Public</UserType>" &
                                "<UserName>Public</UserName>" &
                                "<ServerIndex>1</ServerIndex>" &
                                "<TrackID>{2}</TrackID>" &
                                "</NewOwnerInfo>" &
                                "<BoxInfo><BoxID>{3}</BoxID></BoxInfo>" &
                                "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, trackID, oRetBox.BoxID)
                        ' The AuthKey value is replaced by asterisks in the logged request text.
                        ' The request that is actually sent still carries the real key.
                        myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_In", req.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>********</AuthKey>"))

                        ' Each response is kept in m_Response. On a non-ack, the parsed fault is
                        ' stored in m_Fault, where LastSdkErrorInfo can read it.
                        res = m_Req.Request("AppReqChangeUserBoxOwner", _Retry, _Interval, req)
                        myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_Out", res)
                        Me.m_Response = res

                        ' A refused change is logged per box. CanContinueBoxChange then decides
                        ' whether the loop moves on to the next box or stops.
                        If Not CMessageUtility.IsAck(res, Me.m_MessageNamespace) Then
                            Me.m_Fault = CMessageUtility.GetFault(res, Me.m_MessageNamespace)
                            log("ChangeBoxTypeToPublic", False, oRetBox.BoxID, "Public")
                            '送信が正常終了できない場合処理中断判定
                            If Me.CanContinueBoxChange Then
                                'そのまま次へ
                            Else
                                'そのまま終了
                                result = False
                                ' Leaves the Try, and so the loop, returning False and leaving any
                                ' remaining boxes untouched.
                                Exit Try
                            End If
                        Else
                            log("ChangeBoxTypeToPublic", True, oRetBox.BoxID, "Public")
                        End If

                    End If
                Next

            Catch ex As Exception
                ' Any exception, including one caused by missing box data, ends the loop and
                ' reports failure with an "Exception" log entry.
                result = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            Return result

        End Function

        ''' <summary>認証エラーがある装置かどうかを判定する
        ''' </summary>
        ''' <param name="_UseInfo">判定対象のユーザー情報</param>
        ''' <returns>認証エラーを含む場合True、含まないときFalse</returns>
        ''' <remarks></remarks>
        Private Function IsConflictCardAuth4NotRestoreDevice(ByVal _UseInfo As Device.UserAuth.CUserInfo, ByVal _CurrentDevice As CDeviceData) As Boolean

        End Function

        Private Function IsConflictCardAuth(ByVal _Device As Device.CDeviceData, ByVal _CurrentDevice As CDeviceData) As Boolean
            Dim _result As Boolean = True
            Try
                ' Restore前のデバイスがカードデバイスをロードしている場合	
                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("ON") OrElse _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("ON") Then

                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType Is Nothing Then
                        _result = True
                        Return _result
                    End If

                    'カード認証のカードタイプが対応しない場合は以降の処理を継続しない
                    Select Case _Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                        Case "FcfCampus"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfCampus Then
                                _result = True
                            End If
                        Case "FcfGeneral"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfGeneral Then
                                _result = True
                            End If
                        Case "Felica"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFelica Then
                                _result = True
                            End If
                        Case "Hid"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableHid Then
                                _result = True
                            End If
                        Case "LegicPid"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableLegicPid Then
                                _result = True
                            End If
                        Case "Mifare"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifare Then
                                _result = True
                            End If
                        Case "MifarePid"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifarePid Then
                                _result = True
                            End If
                        Case "Ssfc"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableSsfc Then
                                _result = True
                            End If
                        Case "Multiple"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMultiple Then
                                _result = True
                            End If
                        Case "Android"
                            If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableAndroid Then
                                _result = True
                            End If
                        Case Else
                            _result = True
                    End Select

                    Return _result
                End If
                _result = True
            Catch ex As Exception
                _result = True
            End Try
            Return _result
        End Function

        Private Function IsConflictBioAuth(ByVal _Device As Device.CDeviceData, ByVal _CurrentDevice As CDeviceData) As Boolean
            Dim _result As Boolean = True
            Try
                ' Restore前のデバイスが生体認証デバイスをロードしている場合	
                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") Then

                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                        _result = True
                        Return _result
                    End If
                    If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals(_Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) Then
                        _result = True
                    End If
                    Return _result
                End If
                _result = True
            Catch ex As Exception
                _result = True
            End Try
            Return _result
        End Function

        ''' <summary>
        ''' Returns True only when the user's own AuthDataType is the counterpart of the given
        ''' device authentication data type. None, or a type not listed, gives False. The user
        ''' object is not modified.
        ''' </summary>
        Private Function UserEditForCardType(ByRef _User As CUserInfo, ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum) As Boolean
            ' Each case compares two enums of the same name, one for the device setting and one
            ' for the user data, by their matching member names.
            Select Case deviceAuthType
                Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    If _User.UserAuthData.AuthDataType = UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.ExtraCardType Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If _User.UserAuthData.AuthDataType = UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If _User.UserAuthData.AuthDataType = UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                    If _User.UserAuthData.AuthDataType = UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.ExtraCardType Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If _User.UserAuthData.AuthDataType = UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If _User.UserAuthData.AuthDataType = UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    If _User.UserAuthData.AuthDataType = UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                    If _User.UserAuthData.AuthDataType = UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If _User.UserAuthData.AuthDataType = UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If _User.UserAuthData.AuthDataType = UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    If _User.UserAuthData.AuthDataType = UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FelicaPrivate Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    If _User.UserAuthData.AuthDataType = UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Multiple Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                    If _User.UserAuthData.AuthDataType = UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Android Then
                        Return True
                    End If
            End Select
            Return False
        End Function
        ''作成するユーザー情報の AuthData MFP種類間矛盾などは介入してAdminとして作成する
        Private Function UserEditForRestore(ByRef _Device As DatObj.CDevice) As Boolean
            ' Changes the users of the given device's DeviceData in place. It decides for each
            ' user whether the stored card or biometric data fits the target type, and clears it
            ' when it does not.
            Dim result As Boolean = True
            Try


                For Each tmpUser As CUserInfo In _Device.DeviceData.Authentication.UserCollection
                    ' Only users that carry authentication data are checked by type. Users with no
                    ' AuthData, or an empty one, always lose their card and biometric data in the
                    ' Else branch.
                    If Not tmpUser.UserAuthData.AuthData Is Nothing AndAlso tmpUser.UserAuthData.AuthData.Length > 0 Then

                        ' GetAuthDataType and GetAuthDataType2 are called again for each user.
                        ' Their results choose the case below.
                        Dim targetAuthType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
                        Dim targetAuthType2 As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType2()
                        Dim realType As CAuthDeviceSetting.AuthDataTypeEnum = CAuthDeviceSetting.AuthDataTypeEnum.None
                        ' For the ExtraCardType target, the data is cleared when the biometric
                        ' device type differs between the backup and the device. Any other target
                        ' type is first matched against the user's own data type.
                        Select Case targetAuthType
                            Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                                'バイオ認証の場合
                                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType <> _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType Then
                                    tmpUser.AuthUserSetting.CardAuthData = Nothing
                                    tmpUser.AuthUserSetting.BiometricAuthData = Nothing
                                    tmpUser.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.None
                                'メールの場合　Auth設定は切り替えなし

                            Case Else
                                ' The first type is tried first. The second type is tried only
                                ' when it is ExtraCardType or None, and when neither matches,
                                ' realType stays None and the user is left as it is.
                                If UserEditForCardType(tmpUser, targetAuthType) Then
                                    realType = targetAuthType
                                ElseIf targetAuthType2 = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType OrElse targetAuthType2 = CAuthDeviceSetting.AuthDataTypeEnum.None Then
                                    If UserEditForCardType(tmpUser, targetAuthType2) Then
                                        realType = targetAuthType2
                                    End If
                                End If
                        End Select

                        ' Once a card type is chosen, a user whose CardType string differs from
                        ' that type's name loses its card data, biometric data and AuthData. For
                        ' example, realType Felica with CardType "Mifare" clears all three.
                        Select Case realType
                            Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            Case CAuthDeviceSetting.AuthDataTypeEnum.None

                            Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                                'カードユーザーの場合 カードタイプが対応しなければ削除などの対処
                                If tmpUser.UserAuthData.CardType <> "Felica" Then
                                    '種別が一致しなかったらカードデータをリストアしない
                                    tmpUser.AuthUserSetting.CardAuthData = Nothing
                                    tmpUser.AuthUserSetting.BiometricAuthData = Nothing
                                    tmpUser.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                'カードユーザーの場合 カードタイプが対応しなければ削除などの対処
                                If tmpUser.UserAuthData.CardType <> "Mifare" Then
                                    '種別が一致しなかったらカードデータをリストアしない
                                    tmpUser.AuthUserSetting.CardAuthData = Nothing
                                    tmpUser.AuthUserSetting.BiometricAuthData = Nothing
                                    tmpUser.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                                'カードユーザーの場合 カードタイプが対応しなければ削除などの対処
                                If tmpUser.UserAuthData.CardType <> "Hid" Then
                                    '種別が一致しなかったらカードデータをリストアしない
                                    tmpUser.AuthUserSetting.CardAuthData = Nothing
                                    tmpUser.AuthUserSetting.BiometricAuthData = Nothing
                                    tmpUser.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                                'カードユーザーの場合 カードタイプが対応しなければ削除などの対処
                                If tmpUser.UserAuthData.CardType <> "FcfGeneral" Then
                                    '種別が一致しなかったらカードデータをリストアしない
                                    tmpUser.AuthUserSetting.CardAuthData = Nothing
                                    tmpUser.AuthUserSetting.BiometricAuthData = Nothing
                                    tmpUser.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                                'カードユーザーの場合 カードタイプが対応しなければ削除などの対処
                                If tmpUser.UserAuthData.CardType <> "FcfCampus" Then
                                    '種別が一致しなかったらカードデータをリストアしない
                                    tmpUser.AuthUserSetting.CardAuthData = Nothing
                                    tmpUser.AuthUserSetting.BiometricAuthData = Nothing
                                    tmpUser.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                                'カードユーザーの場合 カードタイプが対応しなければ削除などの対処
                                If tmpUser.UserAuthData.CardType <> "Ssfc" Then
                                    '種別が一致しなかったらカードデータをリストアしない
                                    tmpUser.AuthUserSetting.CardAuthData = Nothing
                                    tmpUser.AuthUserSetting.BiometricAuthData = Nothing
                                    tmpUser.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                'カードユーザーの場合 カードタイプが対応しなければ削除などの対処
                                If tmpUser.UserAuthData.CardType <> "LegicPid" Then
                                    '種別が一致しなかったらカードデータをリストアしない
                                    tmpUser.AuthUserSetting.CardAuthData = Nothing
                                    tmpUser.AuthUserSetting.BiometricAuthData = Nothing
                                    tmpUser.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                'カードユーザーの場合 カードタイプが対応しなければ削除などの対処
                                If tmpUser.UserAuthData.CardType <> "MifarePid" Then
                                    '種別が一致しなかったらカードデータをリストアしない
                                    tmpUser.AuthUserSetting.CardAuthData = Nothing
                                    tmpUser.AuthUserSetting.BiometricAuthData = Nothing
                                    tmpUser.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                                'カードユーザーの場合 カードタイプが対応しなければ削除などの対処
                                If tmpUser.UserAuthData.CardType <> "FelicaPrivate" Then
                                    '種別が一致しなかったらカードデータをリストアしない
                                    tmpUser.AuthUserSetting.CardAuthData = Nothing
                                    tmpUser.AuthUserSetting.BiometricAuthData = Nothing
                                    tmpUser.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                'カードユーザーの場合 カードタイプが対応しなければ削除などの対処
                                If tmpUser.UserAuthData.CardType <> "HidIClass" Then
                                    '種別が一致しなかったらカードデータをリストアしない
                                    tmpUser.AuthUserSetting.CardAuthData = Nothing
                                    tmpUser.AuthUserSetting.BiometricAuthData = Nothing
                                    tmpUser.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                                'カードユーザーの場合 カードタイプが対応しなければ削除などの対処
                                If tmpUser.UserAuthData.CardType <> "Multiple" Then
                                    '種別が一致しなかったらカードデータをリストアしない
                                    tmpUser.AuthUserSetting.CardAuthData = Nothing
                                    tmpUser.AuthUserSetting.BiometricAuthData = Nothing
                                    tmpUser.UserAuthData.AuthData = ""
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                                'カードユーザーの場合 カードタイプが対応しなければ削除などの対処
                                If tmpUser.UserAuthData.CardType <> "Android" Then
                                    '種別が一致しなかったらカードデータをリストアしない
                                    tmpUser.AuthUserSetting.CardAuthData = Nothing
                                    tmpUser.AuthUserSetting.BiometricAuthData = Nothing
                                    tmpUser.UserAuthData.AuthData = ""
                                End If
                        End Select
                    Else
                        ' Both data objects are cleared, but AuthData is not reset here, because
                        ' it is already Nothing or empty on this branch.
                        tmpUser.AuthUserSetting.CardAuthData = Nothing
                        tmpUser.AuthUserSetting.BiometricAuthData = Nothing
                    End If

                Next

            Catch ex As Exception
                ' An exception stops the loop and reports True, so users not yet visited keep
                ' their data.
                Return True
            End Try
            Return result
        End Function

        ''' <summary>ボックス作成者・種別の変更オプション
        ''' </summary>
        ''' <value>ユーザーが指定した実行オプション</value>
        ''' <remarks></remarks>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(value As EUserBoxDeleteOption)
                ' Only the field is set. The value chosen here stays in myBoxDeleteOption.
                myBoxDeleteOption = value
            End Set
        End Property

    End Class
End Namespace
