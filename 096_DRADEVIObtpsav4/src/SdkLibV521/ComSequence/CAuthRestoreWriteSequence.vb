' Restores saved authentication settings onto a connected device and builds the device record that
' the caller reads back. Execute prepares three copies of the target device: the read-time data
' (DeviceDataB02) for comparison, the data to write (DeviceData), and a variant with
' authentication and tracking set to "None". It then calls WriteDeviceInfo, which connects, logs
' in, locks the device, checks for conflicts, saves an encrypted backup, and writes boxes,
' authentication, tracks, users, card or biometric data, licence and operation level in a fixed
' order. WriteDeviceInfo then re-reads the device, and its Finally block always unlocks, logs out
' and closes the log. On success Execute merges the re-read values into m_ResultDevice, exposed
' through Device, and raises TakEnd either way.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent

Imports DRADEVIO.bt.psa.v4.SdkLibV521
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Gui
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Converter
Imports DRADEVIO.bt.psa.v4.BackupV521
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV521.ComSequence
''' <summary>
''' 認証情報復元 - Writeシーケンス
''' </summary>
''' <remarks></remarks>
Public Class CAuthRestoreWriteSequence
    Inherits CSdkSequence
    Implements IComExecutable


    'コンストラクタ
    Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, _
                   ByVal _DataFolder As String, ByVal _CryptoKey As String, _
                   ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean, _
                   ByVal _CanRestoreAuthDevice As Boolean, ByVal _CanRestoreUserAuthData As Boolean)
        ' The base class keeps the log and data folders; WriteDeviceInfo later builds the backup
        ' file path under m_DataFolder.
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
        ' The target device is stored on the base-class field that every step of the sequence
        ' reads and rewrites, so Execute must not run before it is set.
        MyBase.m_targetDevice = _TargetDevice
        m_CanRestoreAuthCounter = _CanRestoreAuthCounter
        m_CanRestoreReferLicence = _CanRestoreReferLicence
        m_CanRestoreAuthDevice = _CanRestoreAuthDevice
        m_CanRestoreUserAuthData = _CanRestoreUserAuthData
    End Sub

    'メンバー変数

    'BRブロックリストア用
    Private m_ResultDevice As CDevice

    ''' <summary>
    ''' Copy of the target device whose AuthType and TrackType are forced to "None" in Execute;
    ''' WriteDeviceInfo writes it first to clear authentication before the real settings go in.
    ''' </summary>
    Private m_NoAuthDevice As CDevice
    ''' <summary>
    ''' Key passed to SaveWithCryptoTo when the pre-restore backup file is written.
    ''' </summary>
    Private m_CryptoKey As String = ""

    ''' <summary>
    ''' When False, Execute resets every user and track counter to defaults before anything is
    ''' written, keeping only the IDs and types.
    ''' </summary>
    Private m_CanRestoreAuthCounter As Boolean = False
    ''' <summary>
    ''' Controls both the licence write in WriteDeviceInfo and whether the result device takes the
    ''' device's re-read licence setting.
    ''' </summary>
    Private m_CanRestoreReferLicence As Boolean = False
    ''' <summary>
    ''' Return value of WriteDeviceInfo, exposed through ExecuteResult; it is also False when the
    ''' target device is missing.
    ''' </summary>
    Private m_ExecuteResult As Boolean = False

    ''' <summary>
    ''' Owner window for the audit-log error and warning dialogs shown during WriteDeviceInfo.
    ''' </summary>
    Private m_Parent As Windows.Forms.Form

    ''' <summary>
    ''' When True, WriteDeviceInfo writes the authentication device permanent setting after users
    ''' and counters are registered.
    ''' </summary>
    Private m_CanRestoreAuthDevice As Boolean = False
    Private m_CanRestoreUserAuthData As Boolean = False

    ''' <summary>
    ''' Starts as E_Public and changes only through the BoxDeleteOption setter.
    ''' </summary>
    Private myBoxDeleteOption As CSdkSequence.EUserBoxDeleteOption = CSdkSequence.EUserBoxDeleteOption.E_Public

    ''' <summary>
    ''' 処理結果の装置情報
    ''' </summary>
    Public Property Device() As CDevice Implements IComExecutable.Device
        Get
            ' Holds the merged result only after a successful Execute; before that it is whatever
            ' was set from outside or copied at the start of Execute.
            Return m_ResultDevice
        End Get
        Set(ByVal value As CDevice)
            m_ResultDevice = value
        End Set
    End Property

    ''' <summary>
    ''' 装置管理情報
    ''' </summary>
    Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            ' WriteDeviceInfo takes host address, loaded-function flags and SuperRestoreInfo from
            ' this object, so it must be set before Execute.
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal value As CDeviceManagementInfo)
            m_DeviceManagementInfo = value
        End Set
    End Property

#Region "IComExecutable メンバ"

    'IComExecutableのメソッド実装

    ''' <summary>
    ''' シーケンス実行
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Execute() Implements IComExecutable.Execute


        ' Pumps pending window messages so the caller's progress display can repaint before the
        ' blocking device calls begin.
        Windows.Forms.Application.DoEvents()

        RaiseEvent NextProgress(10)

        ' With no target device the sequence stops at once, but TakEnd is still raised so the
        ' listener can finish its wait.
        If MyBase.m_targetDevice Is Nothing Then
            m_ExecuteResult = False
            RaiseEvent TakEnd()
            Exit Sub
        End If


        ' Example: a user with AuthNo "12" keeps AuthNo "12" and its UserType, while every other
        ' counter field returns to default. The objects are modified in place, and the rebuilt
        ' collection replaces the original only when it holds at least one entry.
        If m_CanRestoreAuthCounter = False Then
            Dim DeviceAuth As CAuthentication = MyBase.m_targetDevice.DeviceData.Authentication

            'ユーザー認証情報
            Dim oUserAuthCol As New UserAuth.CUserInfoCollection
            For Each userinfo As UserAuth.CUserInfo In DeviceAuth.UserCollection
                'カウンタ情報を初期化
                Dim OldAuthNo As String = userinfo.AuthCounter.AuthNo
                Dim OldUserType As String = userinfo.AuthCounter.UserType
                userinfo.AuthCounter.SetDefault()
                userinfo.AuthCounter.AuthNo = OldAuthNo
                userinfo.AuthCounter.UserType = OldUserType
                oUserAuthCol.Add(userinfo)
            Next
            If oUserAuthCol.Count > 0 Then
                DeviceAuth.UserCollection = oUserAuthCol.Copy()
            End If

            'トラック認証情報
            Dim oTrackCol As New UserAuth.CTrackInfoCollection
            ' Tracks follow the same rule as users: TrackID and TrackType survive SetDefault and
            ' all other counter values are cleared.
            For Each TrackInfo As UserAuth.CTrackInfo In DeviceAuth.TrackCollection
                'カウンタ情報を初期化
                Dim Oldid As String = TrackInfo.TrackCounter.TrackID
                Dim Oldtype As String = TrackInfo.TrackCounter.TrackType
                TrackInfo.TrackCounter.SetDefault()
                TrackInfo.TrackCounter.TrackID = Oldid
                TrackInfo.TrackCounter.TrackType = Oldtype
                oTrackCol.Add(TrackInfo)
            Next
            If oTrackCol.Count > 0 Then
                DeviceAuth.TrackCollection = oTrackCol.Copy()
            End If
        End If

        ' Taken after the counter reset, so the result device starts from the data with reset
        ' counters.
        m_ResultDevice = MyBase.m_targetDevice.Copy()

        'Read時のBeforeDeviceDataを取得(切り戻し用)
        m_LastError = ESDKLIBERROR.NO_ERROR
        ' WriteDeviceInfo later compares the authentication it re-reads from the device against
        ' this snapshot; any difference is reported as CONFLICT_AUTHMODE_CHANGE.
        m_BeforeDeviceData = MyBase.m_targetDevice.DeviceDataB02.Copy()


        'Write時のDeviceDataを退避
        m_AfterDeviceData = MyBase.m_targetDevice.DeviceData.Copy()

        ' Built from the same target device, so it carries the full restore data with only the two
        ' mode fields changed below.
        m_NoAuthDevice = MyBase.m_targetDevice.Copy()

        With m_NoAuthDevice.DeviceData.Authentication.AuthSetting
            .AuthMode.AuthType = "None"
            .TrackMode.TrackType = "None"
        End With

        ' All device communication happens inside WriteDeviceInfo; on False, LastError says which
        ' step failed and m_ResultDevice keeps the copy made above.
        m_ExecuteResult = WriteDeviceInfo()


        RaiseEvent NextProgress(100)

        ' The result starts from the read-time data and then takes authentication, boxes,
        ' addresses and admin settings from DeviceDataB02 as re-read at the end of
        ' WriteDeviceInfo, so it shows the device as it now stands.
        If m_ExecuteResult Then

            With m_ResultDevice

                ' B01 keeps the data as it was read before the restore.
                .DeviceDataB01 = m_BeforeDeviceData.Copy()

                'Backup用
                .DeviceData = m_BeforeDeviceData.Copy()

                '上書きする項目のみ更新
                .DeviceData.Authentication = MyBase.m_targetDevice.DeviceDataB02.Authentication.Copy()
                .DeviceData.DeviceBox = MyBase.m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                .DeviceData.Address = MyBase.m_targetDevice.DeviceDataB02.Address.Copy()

                .DeviceData.DeviceAdminSetting = MyBase.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()

                '認証デバイスは、パスワードや装置ID、印刷機能設定などのセキュリティー情報を含むため、復元されていない、操作パネル制御の認証デバイスを使用しないに限り相手側を継続利用
                .DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = MyBase.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()
                ' When licence restore is off, the licence setting copied with DeviceAdminSetting
                ' on the line above stays as it is.
                If m_CanRestoreReferLicence Then
                    '協業ライセンス情報の復元が有効の場合、端末の現在設定を出力する
                    .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = MyBase.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                End If

                .DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel = MyBase.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel.Copy()

                ' B02 is set to the merged DeviceData, which overwrites the authentication and
                ' address WriteDeviceInfo placed into this B02; both values come from the same
                ' re-read source.
                .DeviceDataB02 = .DeviceData.Copy()

            End With
        End If
        ' Raised on success and on failure; listeners read ExecuteResult and LastErrorInfo to tell
        ' which.
        RaiseEvent TakEnd()
    End Sub

    ''' <summary>
    ''' シーケンス実行結果
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property

    ''' <summary>
    '''シーケンス実行中のエラー情報取得
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            ' The base-class LastError is what WriteDeviceInfo sets at each failing step, and what
            ' its Finally block inspects.
            Return LastError
        End Get
        Set(ByVal Value As ESDKLIBERROR)
            LastError = Value
        End Set
    End Property

    ''' <summary>
    ''' シーケンス実行中にSDKから返却されたエラーコード取得
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' The fault code is held as a string on m_Fault; the getter converts it to Integer and
            ' the setter converts it back.
            Return CInt(m_Fault.faultcode)
        End Get
        Set(ByVal value As Integer)
            m_Fault.faultcode = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' シーケンス実行中にSDKから返却されたエラーメッセージ取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            Return m_LastErrorApi
        End Get
        Set(ByVal Value As String)
            m_LastErrorApi = Value
        End Set
    End Property

    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
        Get
            ' Returns an empty string when no logger has been created.
            If myLogger Is Nothing Then
                Return ""
            End If
            Return myLogger.FileName()
        End Get
    End Property

    ''' <summary>
    ''' 進捗率イベント
    ''' </summary>
    ''' <param name="Par">進捗率</param>
    ''' <remarks></remarks>
    Public Event NextProgress(ByVal Par As Double) Implements IComExecutable.NextProgress

    ''' <summary>
    ''' 呼び出し元フォーム
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            m_Parent = Value
        End Set
    End Property

    ''' <summary>
    ''' メッセージを表示するために全ての制御を止めるイベント
    ''' </summary>
    ''' <param name="Par">イベントを止めるか再開するか</param>
    ''' <remarks></remarks>
    Public Event PauseProgress(ByVal Par As Boolean) Implements IComExecutable.PauseProgress

    ''' <summary>
    ''' シーケンス完了
    ''' </summary>
    ''' <remarks></remarks>
    Public Event TakEnd() Implements IComExecutable.TakEnd

    ''' <summary>
    ''' 次の装置への移行イベント
    ''' </summary>
    ''' <remarks></remarks>
    Public Event NextDevice As IComExecutable.NextDeviceEventHandler Implements IComExecutable.NextDevice

#End Region

#Region "Restore 認証情報WriteTo"

    ''' <summary>
    ''' 認証情報書き込み
    ''' </summary>
    ''' <remarks></remarks>
    Function WriteDeviceInfo() As Boolean

        ' Stays False unless a step succeeds; it is reused as the result of each write call.
        Dim AuthBackupResult As Boolean
        ' Stays empty until a backup is saved; the Finally block records a file for later restore
        ' only when this is non-empty.
        Dim AuthBackupFile As String = ""
        AuthBackupResult = False

        ' Reset so the Catch and Finally logic can tell whether a step in this run set an error.
        LastError = ESDKLIBERROR.NO_ERROR


        RaiseEvent NextProgress(20)

        myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))

        '本体接続
        If (Not Connect(m_DeviceManagementInfo)) Then
            LastError = ESDKLIBERROR.CONNECT
            Return False
        End If

        RaiseEvent NextProgress(30)

        'ログイン
        If (Not Login()) Then
            LastError = ESDKLIBERROR.LOGIN
            Return False
        End If

        'ログイン後待機
        If AFTER_LOGIN_WAIT <> 0 Then
            Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
        End If

        '本体サポート情報取得
        If (Not GetDeviceInfo_SupportFunction()) Then
            LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
            Logout()
            myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
            myLogger.Close()
            Return False
        End If

        ' From here every exit, including the early Return False lines, passes through the Finally
        ' block, which unlocks the device, logs out and closes the log.
        Try

            'デバイスロック
            If (Not EnterDeviceLock()) Then
                LastError = ESDKLIBERROR.DEVICE_LOCK
                Return False
            End If

            '監査ログ状況が「満杯」の場合、処理中断
            Dim st As EAuditLogStatus
            ' A failed status read is reported with the same code as a failed support-function
            ' read.
            If (Not GetAuditLogStatus(st)) Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            ' A full audit log stops the restore; PauseProgress(True) and PauseProgress(False)
            ' bracket the modal message so the progress display waits while it is open.
            If st = EAuditLogStatus.Full Then
                Dim mc As New CMessageBox

                RaiseEvent PauseProgress(True)

                CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION

                RaiseEvent PauseProgress(False)

                Return False

            ElseIf st = EAuditLogStatus.NearFull Then

                '監査ログ状況が「ほぼ満杯」の場合、処理継続確認
                Dim mc As New CMessageBox, res As DialogResult

                RaiseEvent PauseProgress(True)

                res = CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL")

                If res = DialogResult.No Then
                    RaiseEvent PauseProgress(False)
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If

                RaiseEvent PauseProgress(False)

            End If


            RaiseEvent NextProgress(40)

            '基本情報
            If Not GetAdminDataCommon() Then
                Return False
            End If

            '認証情報
            If Not GetAuthData() Then
                Return False
            End If

            '切戻し用認証情報チェック
            If (Not m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication)) Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If

            'セキュリティレベルチェック
            With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security

                ' The device's security level and password agreement must both equal those in the
                ' data being restored; if either differs, nothing is written.
                If (Not (.SecurityLevel.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) AndAlso .PasswordAgreement.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement))) Then
                    LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                    Return False
                End If

            End With

            'マーケット号数チェック
            If (Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea)) Then
                LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                Return False
            End If

            RaiseEvent NextProgress(50)

            '認証情報の切戻し先に応じたDeviceData再生成
            m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

            RaiseEvent NextProgress(60)

            'バックアップのシーケンスを実行する
            Dim oBackupObject As CCommonBackupContainer
            Dim AuthBackupFlg As Boolean = True
            ' When the device authenticates against an external server, no backup file is made,
            ' and the delete at the end is skipped too.
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                '外部サーバーの場合は、バックアップファイルは出力しない
                AuthBackupFlg = False
            End If

            If AuthBackupFlg Then
                ' The file name is built from the host address with each ":" replaced by "_"; for
                ' example, host "fe80::1" gives "fe80__1" to GetBackupFileName.
                AuthBackupFile = m_DataFolder & System.IO.Path.DirectorySeparatorChar & _
                    CBackupConst.GetBackupFileName(m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.EOTHER)

                oBackupObject = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo), m_targetDevice, CBackupConst.EFunctionType.EOTHER)
                ' The container is built from m_targetDevice and saved encrypted with m_CryptoKey;
                ' this must succeed before any setting on the device is changed.
                AuthBackupResult = CBackupDataFactory.SaveWithCryptoTo(oBackupObject, AuthBackupFile, m_CryptoKey)
                If AuthBackupResult = False Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    ' Cleared so the Finally block does not record a backup file that failed to
                    ' save.
                    AuthBackupFile = ""
                    Return False
                End If
            End If

            'BoxオーナーをPublicに変更
            m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

            ' The box list comes from the read-time data (B02), so every Group or Private box on
            ' the device is handed to Public before authentication is rewritten.
            If (Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)) Then
                LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                Return False
            End If

            '準備：セキュリティークラス「高」の場合の特例対応
            'AuthSettingが「デバイス認証（外部サーバー認証）」で、認証設定を行わない場合の特例処理
            CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)

            '認証方式がデバイス認証（外部サーバー認証）以外の場合は、一旦NoAuth設定を行う
            If Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                '認証：None
                AuthBackupResult = WriteAuthentication(m_NoAuthDevice)
                If (Not AuthBackupResult) Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
                m_targetDevice.DeviceDataB02 = m_targetDevice.DeviceData.Copy()
            End If

            '認証：切戻し
            AuthBackupResult = WriteAuthentication(m_targetDevice)
            If (Not AuthBackupResult) Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            'トラック削除
            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                AuthBackupResult = DeleteTrackAll(False)
                If (Not AuthBackupResult) Then
                    LastError = ESDKLIBERROR.DELETE_TRACK
                    Return False
                End If
            End If
            'ユーザー削除
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                AuthBackupResult = DeleteUserAll(False)
                If (Not AuthBackupResult) Then
                    LastError = ESDKLIBERROR.DELETE_USER
                    Return False
                End If
            End If

            Dim htCardData As New Hashtable

            'トラック設定
            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' Track counters are set only after the tracks from the same collection have been
                ' registered, because each failure returns with its own error code.
                AuthBackupResult = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                If (Not AuthBackupResult) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                RaiseEvent NextProgress(70)

                'トラックカウンター設定
                AuthBackupResult = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                If (Not AuthBackupResult) Then
                    LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                    Return False
                End If
            End If

            'ユーザー認証設定
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                'リストア処理の整理対象の情報整理を行う
                UserEditForRestore(m_targetDevice)


                RaiseEvent NextProgress(80)
                AuthBackupResult = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode)
                If (Not AuthBackupResult) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If
                'ユーザーカウンター設定
                AuthBackupResult = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                If (Not AuthBackupResult) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                    Return False
                End If

                ' Example: restore data has method "None" and a track mode without user
                ' authentication, while the device uses a card method with printer job store on.
                ' The job store flag in the data to write is then turned off.
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then

                    'ユーザー・追跡を使用しない場合で使用する設定に置き換えられた場合に発生する条件を解消する処理
                    If Not m_targetDevice.DeviceData.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication Then
                        If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                                m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
                            End If
                        End If
                    End If

                End If

                '認証デバイス設定
                If m_CanRestoreAuthDevice Then
                    ' The permanent authentication device setting is written only when the caller
                    ' allowed it.
                    AuthBackupResult = WriteDevicePermanentSetting_AuthDevice()
                    If (Not AuthBackupResult) Then
                        LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
                        Return False
                    End If
                End If

                ' The method is read from B02. Card authentication writes auth data for every
                ' user, biometric writes only the list built by
                ' CreateBiometricRegiserUserList_Au102_Restore, and any other method writes no
                ' auth data.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    'ICカード設定
                    AuthBackupResult = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If (Not AuthBackupResult) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                    '生体認証設定
                    Dim UserListForCardSetting As DataObjectV521.Device.UserAuth.CUserInfoCollection = Nothing
                    UserListForCardSetting = CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)

                    AuthBackupResult = WriteUserAuthData(UserListForCardSetting)
                    If (Not AuthBackupResult) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If


            End If

            '協業ライセンス設定
            If m_CanRestoreReferLicence Then
                ' Written only when the setting differs; B02 is updated first so it matches the
                ' value sent to the device.
                If isModifiedReferLicenceSetting() Then
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                    If (Not WriteDevicePermanentSetting_ReferLicence()) Then
                        LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                        Return False
                    End If
                End If
            End If

            'Publicユーザー
            If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' The public user record is built from the whole target device and written only
                ' when the public setting is on in the restored AuthSetting.
                Dim PublicUserSetting As DataObjectV521.Device.UserAuth.CUserInfo = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
                AuthBackupResult = WritePublicUser(PublicUserSetting)
                If (Not AuthBackupResult) Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If

            'セキュリティーレベル設定
            If (Not WriteOperationLevelSetting()) Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            '認証情報取得
            RaiseEvent NextProgress(90)

            'Backup情報を削除
            '全てのバックアップ情報を再取得する為、一度削除
            If AuthBackupFlg Then
                ' All writes have succeeded, so the pre-restore backup is removed before the
                ' device state is read again.
                System.IO.File.Delete(AuthBackupFile)
            End If

            ' These reads refill the target device from the device itself; any failure returns
            ' False even though every write already succeeded.
            AuthBackupResult = GetAuthData()
            If (Not AuthBackupResult) Then
                Return False
            End If

            If (m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address)) Then
                AuthBackupResult = GetAddressData()
                If (Not AuthBackupResult) Then
                    Return False
                End If
            End If

            If (m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.AdminUser)) Then
                AuthBackupResult = GetAdminData()
                If (Not AuthBackupResult) Then
                    Return False
                End If
            End If

            RaiseEvent NextProgress(98)

            'Box情報取得
            If (Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox))) Then
                Return False
            End If

            '切戻し情報を保持する
            m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()


            'DeviceDataB02.Address.Abbr/PrgはBox情報を補完し、Back情報をここへ移管する必要がある。
            If (m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address)) Then


                'アドレス帳とボックス情報の不整合を解消する処理
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                ' Box names in short-dial and program-key entries are brought into line with the
                ' freshly read user box list before the addresses are copied to the result.
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()

            End If

            ' Only this path returns True. An exception goes to the Catch, which sets LastError
            ' while the backup file exists, runs the Finally block, and the function then returns
            ' its default value, False.
            Return True

        Catch ex As Exception
            ' An exception after the backup file was saved and before it was deleted is reported
            ' as SET_AUTHSETTING, so the Finally block records the file for a later restore.
            If LastError = ESDKLIBERROR.NO_ERROR AndAlso System.IO.File.Exists(AuthBackupFile) Then
                LastError = ESDKLIBERROR.SET_AUTHSETTING
            End If

        Finally
            Try
                ' Cleanup for every outcome: on error, record the backup file and log details,
                ' then always unlock, check status, log out and close the log.
                If LastError <> ESDKLIBERROR.NO_ERROR Then
                    '失敗した時バックアップファイル名を書く
                    If Not AuthBackupFile.Equals("") Then
                        ' SuperRestoreInfo gets only the file name, not the folder, of the backup
                        ' that can undo a partial restore.
                        m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                        Dim FI As New System.IO.FileInfo(AuthBackupFile)
                        m_DeviceManagementInfo.SuperRestoreInfo.FileName = FI.Name
                    End If

                    Select Case LastError
                        ' The four conflict codes come from the comparison checks, not from a
                        ' device call, so a conflict line is logged instead of asking the device
                        ' for its last OpenAPI error.
                        Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, ESDKLIBERROR.CONFLICT_MARKETAREA, ESDKLIBERROR.CONFLICT_SECURITY_MODE, _
                            ESDKLIBERROR.CONFLICT_AUTHDATA
                            log("ConflictData", False)
                        Case Else
                            'OPENAPIエラー出力
                            GetLastOpenApiError()
                    End Select
                End If

                'デバイスロック解除
                ExitDeviceLock()

                'ログイン後待機
                If AFTER_LOGIN_WAIT <> 0 Then
                    ' The same post-login wait used before the first request is kept around status
                    ' and logout.
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                'デバイス状態確認,下記の処理が失敗しても処理続行
                GetDeviceStatus()

                'ログアウト
                Logout()

                'ログアウト後待機
                If AFTER_LOGIN_WAIT <> 0 Then
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT) 'ログアウト後待機
                End If
                ' The footer shows success only when no step set LastError.
                If LastError = ESDKLIBERROR.NO_ERROR Then
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                Else
                    myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                End If

                'ログ、CSVファイルを閉じる
                myLogger.Close()

            Catch ex As Exception

            End Try
        End Try

    End Function

#End Region

#Region "Restore ログインユーザ配下のユーザボックス一覧取得"

    ''' <summary>
    ''' Boxタイプの変更処理用メソッド
    ''' Change User Box List
    ''' </summary>
    ''' <param name="oUserBoxList"></param>
    ''' <returns>True:成功、False:失敗</returns>
    ''' <remarks></remarks>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As Device.Box.CUserBoxList) As Boolean
        ' Private boxes are moved to track ID "1"; Group boxes keep their own TrackID under the
        ' new Public owner.
        Dim tracid As String
        Dim oStartNum As Integer = 0
        ' Passed to the request call together with the start index 0; only the XML body changes
        ' per box.
        Dim oMaxSearchDatum As Integer = 1000
        ' Starts as True, so an empty list, or a list with only Public boxes, returns True without
        ' any request.
        ChangeBoxTypeToPublic = True
        Try

            For inc As Integer = 0 To oUserBoxList.Count - 1 'User Box一件づつに対して、処理を実行する
                Dim userbox As Device.Box.CBoxInfo = oUserBoxList(inc)

                ' Boxes with any other attribute, such as Public, are skipped.
                If userbox.ComInf.BoxAttribute.Attribute = "Group" Or userbox.ComInf.BoxAttribute.Attribute = "Private" Then

                    If userbox.ComInf.BoxAttribute.Attribute = "Private" Then
                        tracid = "1"
                    Else
                        tracid = userbox.TrackID
                    End If

                    Dim req As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"

                    Dim mes As String = String.Format(req, m_AuthKey, m_LockKey, tracid, userbox.BoxID)
                    ' The log copy uses the same template with the AuthKey replaced by "****"; the
                    ' real key is only in the sent message.
                    Dim logMes As String = String.Format(req, "****", m_LockKey, tracid, userbox.BoxID)

                    myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_In", logMes)
                    Dim res As String = m_Req.Request("AppReqChangeUserBoxOwner", oStartNum, oMaxSearchDatum, mes)

                    myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_Out", res)
                    m_Response = res
                    ' The response is kept in m_Response and, if it is not an Ack, the fault is
                    ' parsed into m_Fault for LastSdkErrorInfo.
                    If Not CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        log("ChangeBoxTypeToPublic", False, userbox.BoxID, "Public")
                        ' With CanContinueBoxChange set, a rejected box is logged and skipped and
                        ' the method can still return True; otherwise the first rejection returns
                        ' False.
                        If CanContinueBoxChange Then
                            '継続設定の場合は次のBoxへ
                            Continue For
                        Else
                            Return False
                        End If
                    Else
                        log("ChangeBoxTypeToPublic", True, userbox.BoxID, "Public")
                    End If

                End If

            Next

        Catch ex As Exception
            ' Any exception ends the loop, returns False and logs "Exception" in place of a box
            ' ID.
            ChangeBoxTypeToPublic = False
            log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try

    End Function

#End Region

#Region "ユーザ認証情報の差異補完処理"

    ''' <summary>
    ''' カード認証情報の不整合チェック処理
    ''' </summary>
    ''' <param name="_UseInfo">チェック対象のアカウント</param>
    ''' <param name="_CurrentDevice">現在ログインしている装置の設定情報</param>
    ''' <returns>False:異常,True:正常</returns>
    ''' <remarks></remarks>
    Private Function IsConflictCardAuth4NotRestoreDevice(ByVal _UseInfo As DataObjectV521.Device.UserAuth.CUserInfo, ByVal _CurrentDevice As Device.CDeviceData) As Boolean
        Dim ResultFlg As Boolean
        Return ResultFlg
    End Function

    ''' <summary>
    ''' カード認証情報の不整合チェック処理
    ''' </summary>
    ''' <param name="_Device">バックアップファイルの設定情報</param>
    ''' <param name="_CurrentDevice">現在ログインしている装置の設定情報</param>
    ''' <returns>False:異常,True:正常</returns>
    ''' <remarks></remarks>
    Private Function IsConflictCardAuth(ByVal _Device As Device.CDeviceData, ByVal _CurrentDevice As Device.CDeviceData) As Boolean

        IsConflictCardAuth = True
        Try
            'Adjust:5.2.1 ICカードが存在した場合のセキュリティーモード違いの場合に問題が発生
            If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("ON") OrElse _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("ON") Then
                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType Is Nothing Then
                    Return True
                End If

                'カードタイプの検証のみを行うことにする

                Select Case _Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                    Case "FcfCampus"
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfCampus Then
                            Return True
                        End If
                    Case "FcfGeneral"
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfGeneral Then
                            Return True
                        End If
                    Case "Felica"
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFelica Then
                            Return True
                        End If
                    Case "Hid"
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableHid Then
                            Return True
                        End If
                    Case "LegicPid"
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableLegicPid Then
                            Return True
                        End If
                    Case "Mifare"
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifare Then
                            Return True
                        End If
                    Case "MifarePid"
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifarePid Then
                            Return True
                        End If
                    Case "Ssfc"
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableSsfc Then
                            Return True
                        End If
                    Case Else
                        Return True
                End Select
            Else
                Return True
            End If
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' 生体認証情報の不整合チェック処理
    ''' </summary>
    ''' <param name="_Device">復元対象の装置設定情報</param>
    ''' <param name="_CurrentDevice">現在ログインしている装置の設定情報</param>
    ''' <returns>False:異常,True:正常</returns>
    ''' <remarks></remarks>
    Private Function IsConflictBioAuth(ByVal _Device As Device.CDeviceData, ByVal _CurrentDevice As Device.CDeviceData) As Boolean
        IsConflictBioAuth = True
        Try
            If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") Then


                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                    Return True
                End If

                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals(_Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) Then

                Else
                    Return True
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' カード認証情報リストア処理の補正処理
    ''' </summary>
    ''' <param name="_User"></param>
    ''' <remarks></remarks>
    Private Function UserEditForCardType(ByRef _User As DataObjectV521.Device.UserAuth.CUserInfo, ByVal deviceAuthType As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum) As Boolean

        ' Returns True only when the user's stored auth data type matches the given device auth
        ' type for one of the listed kinds. Example: device type Felica with user data Mifare
        ' falls through to False, and so do None and any unlisted type.
        Select Case deviceAuthType
            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                '生体認証基本
                If _User.UserAuthData.AuthDataType = DataObjectV521.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric Then
                    Return True
                Else
                End If
            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                'Felica
                If _User.UserAuthData.AuthDataType = DataObjectV521.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica Then
                    Return True
                Else
                End If

            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                'Mifare
                If _User.UserAuthData.AuthDataType = DataObjectV521.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare Then
                    Return True
                Else
                End If

            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                'Hid 
                If _User.UserAuthData.AuthDataType = DataObjectV521.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Hid Then
                    Return True
                Else
                End If

            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                'FCF-General 
                If _User.UserAuthData.AuthDataType = DataObjectV521.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral Then
                    Return True
                Else
                End If
            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                'FCF-Campus 
                If _User.UserAuthData.AuthDataType = DataObjectV521.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus Then
                    Return True
                Else
                End If

            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                'SSFC 
                If _User.UserAuthData.AuthDataType = DataObjectV521.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc Then
                    Return True
                Else
                End If
            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                'Addition:5.2.2.6
                'Legic
                If _User.UserAuthData.AuthDataType = DataObjectV521.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid Then
                    Return True
                Else
                End If

            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                'Addition:5.2.2.6
                'MifarePid
                If _User.UserAuthData.AuthDataType = DataObjectV521.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid Then
                    Return True
                Else
                End If

            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                'Addition:5.5.6.2
                'HidIClass
                If _User.UserAuthData.AuthDataType = DataObjectV521.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass Then
                    Return True
                Else
                End If
            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                'Addition:5.5.6.2
                'FelicaPrivate
                If _User.UserAuthData.AuthDataType = DataObjectV521.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FelicaPrivate Then
                    Return True
                Else
                End If
            Case Else

        End Select
        Return False
    End Function

    ''' <summary>
    ''' 端末に存在しているユーザー情報の認証情報を整理する
    ''' </summary>
    ''' <param name="_Device">対象を行う情報</param>
    ''' <returns>True:成功,False:失敗</returns>
    ''' <remarks></remarks>
    Private Function UserEditForRestore(ByRef _Device As CDevice) As Boolean

        ' The user objects in _Device.DeviceData are changed in place, so the later register and
        ' card-write calls in WriteDeviceInfo see the trimmed data.
        UserEditForRestore = True
        Try
            For Each userinfo As UserAuth.CUserInfo In _Device.DeviceData.Authentication.UserCollection

                'カード情報対策
                If Not userinfo.UserAuthData.AuthData Is Nothing AndAlso userinfo.UserAuthData.AuthData.Length > 0 Then

                    ' Two current auth device types are taken; the second is tried only when the
                    ' first does not match the user and the second is Biometric or None.
                    Dim NowAuthfDevice As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
                    Dim NowAuthfDevice2 As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType2()

                    'ユーザーのカードタイプが現在設定の使用可能なカードタイプでなかった場合、その情報を削除する
                    'FcfGeneralとFcfCampusは併用不可なためcase判定で処理
                    Dim checkAuthDevice As CAuthDeviceSetting.AuthDataTypeEnum = CAuthDeviceSetting.AuthDataTypeEnum.None
                    Select Case NowAuthfDevice
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            '現在の設定が生体認証基本かつカードタイプの認証方式IDも一致
                            If Not _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType = _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType Then
                                userinfo.AuthUserSetting.CardAuthData = Nothing
                                userinfo.AuthUserSetting.BiometricAuthData = Nothing
                                userinfo.UserAuthData.AuthData = ""
                            Else
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.None
                            'パスワード認証
                        Case Else
                            ' When the user's data matches the first type, that type is used for
                            ' the card-name check below.
                            If UserEditForCardType(userinfo, NowAuthfDevice) Then
                                checkAuthDevice = NowAuthfDevice
                            Else
                                If NowAuthfDevice2 = CAuthDeviceSetting.AuthDataTypeEnum.Biometric OrElse NowAuthfDevice2 = CAuthDeviceSetting.AuthDataTypeEnum.None Then

                                    If UserEditForCardType(userinfo, NowAuthfDevice2) Then
                                        checkAuthDevice = NowAuthfDevice2
                                    Else

                                    End If

                                Else
                                End If

                            End If
                    End Select

                    ' For card types, the user's CardType string must equal the chosen type's
                    ' name, for example "Hid" for Hid. If it does not, card data, biometric data
                    ' and AuthData are cleared, so the user is registered without them.
                    Select Case checkAuthDevice
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            '生体認証基本
                        Case CAuthDeviceSetting.AuthDataTypeEnum.None
                            'パスワード認証
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            If userinfo.UserAuthData.CardType = "Felica" Then

                            Else
                                userinfo.AuthUserSetting.CardAuthData = Nothing
                                userinfo.AuthUserSetting.BiometricAuthData = Nothing
                                userinfo.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            If userinfo.UserAuthData.CardType = "Mifare" Then

                            Else
                                userinfo.AuthUserSetting.CardAuthData = Nothing
                                userinfo.AuthUserSetting.BiometricAuthData = Nothing
                                userinfo.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            If userinfo.UserAuthData.CardType = "Hid" Then

                            Else
                                userinfo.AuthUserSetting.CardAuthData = Nothing
                                userinfo.AuthUserSetting.BiometricAuthData = Nothing
                                userinfo.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            If userinfo.UserAuthData.CardType = "FcfGeneral" Then

                            Else
                                userinfo.AuthUserSetting.CardAuthData = Nothing
                                userinfo.AuthUserSetting.BiometricAuthData = Nothing
                                userinfo.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            If userinfo.UserAuthData.CardType = "FcfCampus" Then

                            Else
                                userinfo.AuthUserSetting.CardAuthData = Nothing
                                userinfo.AuthUserSetting.BiometricAuthData = Nothing
                                userinfo.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            If userinfo.UserAuthData.CardType = "Ssfc" Then

                            Else
                                userinfo.AuthUserSetting.CardAuthData = Nothing
                                userinfo.AuthUserSetting.BiometricAuthData = Nothing
                                userinfo.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            'Addition:5.2.2.6
                            If userinfo.UserAuthData.CardType = "LegicPid" Then

                            Else
                                userinfo.AuthUserSetting.CardAuthData = Nothing
                                userinfo.AuthUserSetting.BiometricAuthData = Nothing
                                userinfo.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            'Addition:5.2.2.6
                            If userinfo.UserAuthData.CardType = "MifarePid" Then

                            Else
                                userinfo.AuthUserSetting.CardAuthData = Nothing
                                userinfo.AuthUserSetting.BiometricAuthData = Nothing
                                userinfo.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            'Addition:5.5.6.2
                            If userinfo.UserAuthData.CardType = "FelicaPrivate" Then

                            Else
                                userinfo.AuthUserSetting.CardAuthData = Nothing
                                userinfo.AuthUserSetting.BiometricAuthData = Nothing
                                userinfo.UserAuthData.AuthData = ""
                            End If

                        Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            'Addition:5.5.6.2
                            If userinfo.UserAuthData.CardType = "HidIClass" Then

                            Else
                                userinfo.AuthUserSetting.CardAuthData = Nothing
                                userinfo.AuthUserSetting.BiometricAuthData = Nothing
                                userinfo.UserAuthData.AuthData = ""
                            End If

                        Case Else
                    End Select

                Else

                    '認証情報が存在しない場合は、カード・生体認証の値を除去する
                    userinfo.AuthUserSetting.CardAuthData = Nothing
                    ' AuthData is left as it is here, and only the card and biometric settings are
                    ' set to Nothing.
                    userinfo.AuthUserSetting.BiometricAuthData = Nothing

                End If
            Next

        Catch ex As Exception
            ' An exception stops processing the remaining users, but the method still returns
            ' True.
            Return True
        End Try
    End Function

#End Region

    ''' <summary>
    ''' ユーザーボックス削除オプション
    ''' </summary>
    Public WriteOnly Property BoxDeleteOption() As CSdkSequence.EUserBoxDeleteOption
        Set(ByVal value As CSdkSequence.EUserBoxDeleteOption)
            ' The setter only stores the value in myBoxDeleteOption.
            myBoxDeleteOption = value
        End Set
    End Property

End Class
End Namespace
