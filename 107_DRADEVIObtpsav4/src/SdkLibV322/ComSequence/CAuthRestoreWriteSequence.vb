' Restores authentication-related settings (user and track entries with their counters, box
' owners, device-login and licence settings) from a stored device image to a live device, then
' builds a result device for the caller. Execute snapshots the target device, optionally resets
' counters, and calls WriteDeviceInfo, which connects, logs in, locks the device and checks for
' conflicts. It then saves an encrypted backup and writes the settings in a fixed order. It reads
' the results back and always unlocks and logs out in its Finally block. Progress, pause and
' completion are reported through events, and the outcome through ExecuteResult and the LastError
' properties.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.BackupV322
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV322.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV322.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV322.Logger
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement


Namespace SdkLibV322.ComSequence

    ''' <summary>
    ''' <b>Description:</b><br/>
    ''' CAuthRestoreWriteSequence class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthRestoreWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        ''' <summary>
        ''' Device handed back to the caller; copied from the target in Execute and, on success,
        ''' rebuilt from the data read back after writing.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Copy of the target whose auth and track modes are forced to "None"; used only for the
        ''' first WriteAuthentication call.
        ''' </summary>
        Private m_NoAuthDevice As CDevice
        ''' <summary>
        ''' Key passed to SaveWithCryptoTo when the pre-write backup image is encrypted.
        ''' </summary>
        Private m_CryptoKey As String = ""
        ''' <summary>
        ''' When False, Execute resets every user and track counter to defaults before anything is
        ''' written; when True the stored counters are kept.
        ''' </summary>
        Private m_CanRestoreAuthCounter As Boolean = False
        ''' <summary>
        ''' When True, the licence reference setting is written to the device and carried into the
        ''' result device; when False it is left as the device has it.
        ''' </summary>
        Private m_CanRestoreReferLicence As Boolean = False

        ''' <summary>
        ''' Outcome of the last Execute; stays False until WriteDeviceInfo returns True.
        ''' </summary>
        Private m_ExecuteResult As Boolean = False

        ''' <summary>
        ''' Owner window for the error and Yes/No dialogs shown during the audit log check.
        ''' </summary>
        Private m_Parent As Form
        ''' <summary>
        ''' Carries a percentage; Execute and WriteDeviceInfo raise it with 10, 20, 30, 40, 50, 60,
        ''' 70, 80, 90, 98 and then 100.
        ''' </summary>
        Public Event NextProgress(ByVal obj As Double) Implements IComExecutable.NextProgress

        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal Value As Form)
                m_Parent = Value
            End Set
        End Property

        ''' <summary>
        ''' Raised with True just before a modal dialog is shown and with False once it closes, so
        ''' the progress display can stop while the user answers.
        ''' </summary>
        Public Event PauseProgress(ByVal Cancelable As Boolean) Implements IComExecutable.PauseProgress

        ''' <summary>
        ''' <b>Description:</b><br/>
        ''' コンストラクタ<br/>
        ''' </summary>
        ''' <param name="_TargetDevice">処理を行う共有デバイス</param>
        ''' <param name="_LogFolder">ログフォルダ</param>
        ''' <param name="_DataFolder">データフォルダ</param>
        ''' <param name="_CryptoKey">暗号鍵</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean)
            ' The base class keeps the log and data folders; the data folder is where the
            ' encrypted backup image is written.
            MyBase.New(_LogFolder, _DataFolder)
            Me.m_CryptoKey = _CryptoKey
            ' m_targetDevice is an inherited field; it is read and modified in place throughout
            ' Execute and WriteDeviceInfo.
            Me.m_targetDevice = _TargetDevice
            Me.m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            Me.m_CanRestoreReferLicence = _CanRestoreReferLicence
        End Sub

        ''' <summary>
        ''' 出力データ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Nothing until Execute has copied the target device, unless a caller sets it
                ' first.
                Return Me.m_ResultDevice
            End Get
            Set(ByVal Value As CDevice)
                Me.m_ResultDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' デバイス管理情報 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                ' Must be set before Execute: WriteDeviceInfo connects with it, builds the backup
                ' file name from its HostAddress and records SuperRestoreInfo in it on failure.
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' <b>Description:</b><br/>
        ''' 処理実行<br/>
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            ' Lets pending window messages run before the long synchronous device work starts.
            System.Windows.Forms.Application.DoEvents()

            ' データ設定
            RaiseEvent NextProgress(10.0)

            ' デバイス設定がない場合は処理結果を失敗とする
            If (m_targetDevice Is Nothing) Then
                ' With no device to restore the result is False, but TakEnd is still raised so the
                ' screen is always told the run ended.
                m_ExecuteResult = False
                RaiseEvent TakEnd()
                Return
            End If

            '各種データのリセット(STEP1〜2でのリセット処理対応)
            If (Me.m_CanRestoreAuthCounter = False) Then
                ' Each entry's counters are reset in place while keeping its identifying fields;
                ' e.g. a user with AuthNo "5" keeps AuthNo "5" and its UserType but every other
                ' counter value returns to default.
                Dim oNewTrackCollection As CTrackInfoCollection
                Dim oNewUserCollection As CUserInfoCollection

                With Me.m_targetDevice.DeviceData.Authentication
                    'デフォルト設定に戻す
                    oNewUserCollection = New CUserInfoCollection()
                    For Each oUserInfo As CUserInfo In .UserCollection
                        Dim sUserAuthNo As String = oUserInfo.AuthCounter.AuthNo
                        Dim sUserType As String = oUserInfo.AuthCounter.UserType
                        oUserInfo.AuthCounter.SetDefault()
                        oUserInfo.AuthCounter.AuthNo = sUserAuthNo
                        oUserInfo.AuthCounter.UserType = sUserType
                        oNewUserCollection.Add(oUserInfo)
                    Next
                    ' An empty collection is left as it was; only a non-empty one is replaced by a
                    ' copy of the reset entries.
                    If 0 < oNewUserCollection.Count Then
                        .UserCollection = oNewUserCollection.Copy()
                    End If

                    oNewTrackCollection = New CTrackInfoCollection()
                    For Each oTrackInfo As CTrackInfo In .TrackCollection
                        Dim sTrackID As String = oTrackInfo.TrackCounter.TrackID
                        Dim sTrackType As String = oTrackInfo.TrackCounter.TrackType
                        oTrackInfo.TrackCounter.SetDefault()
                        oTrackInfo.TrackCounter.TrackID = sTrackID
                        oTrackInfo.TrackCounter.TrackType = sTrackType
                        oNewTrackCollection.Add(oTrackInfo)
                    Next
                    If 0 < oNewTrackCollection.Count Then
                        .TrackCollection = oNewTrackCollection.Copy()
                    End If
                End With
            End If

            ' デバイス情報を複製
            Me.m_ResultDevice = m_targetDevice.Copy()
            ' 最終エラーの初期化(処理成功判定に使用)
            Me.m_LastError = ESDKLIBERROR.NO_ERROR

            ' DeviceDataB02 is kept as the before-state; WriteDeviceInfo compares against it to
            ' detect conflicts and, on success, it becomes the result's DeviceDataB01.
            Me.m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
            ' DeviceData is the data to restore; WriteDeviceInfo copies this snapshot back into
            ' the target before writing.
            Me.m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

            '登録時にAPIパラメータとして使用する
            Me.m_NoAuthDevice = Me.m_targetDevice.Copy()
            ' Only the two modes change; the rest of this copy matches the target, including any
            ' counter reset above.
            With Me.m_NoAuthDevice.DeviceData.Authentication.AuthSetting
                .AuthMode.AuthType = "None"
                .TrackMode.TrackType = "None"
            End With

            ' 書込み処理実行
            m_ExecuteResult = WriteDeviceInfo()

            RaiseEvent NextProgress(100.0)

            ' On success the result starts from the before-state, then takes the authentication,
            ' box, address and admin sections from the target's DeviceDataB02, which
            ' WriteDeviceInfo set at the sdk2,3 step and may have updated through its later reads.
            If (m_ExecuteResult = True) Then
                '正常終了
                With m_ResultDevice
                    'デバイスB01(Before)に元の設定(B02)をセット
                    .DeviceDataB01 = m_BeforeDeviceData.Copy()
                    'デバイスB02を共有設定で上書き
                    .DeviceData = m_BeforeDeviceData.Copy()
                    .DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                    .DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                    .DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                    .DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                    .DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy()
                    ' Without the flag the result keeps the licence reference setting from the
                    ' before-state snapshot.
                    If (Me.m_CanRestoreReferLicence = True) Then
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                    End If
                    'Save時に正しい値が書き込まれるようB02を更新する
                    .DeviceDataB02 = .DeviceData.Copy()
                End With
            End If

            ' 画面側へ終了通知
            RaiseEvent TakEnd()

        End Sub

        ''' <summary>
        ''' <b>Description:</b><br/>
        ''' 処理実行結果<br/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                ' False until an Execute run has finished writing successfully.
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' <b>Description:</b><br/>
        ''' 最後のエラー情報を設定・取得する<br/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        ''' <summary>
        ''' <b>Description:</b><br/>
        ''' 最後のエラーが発生したSDK情報を設定・取得する<br/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The fault code is held as a string, so the getter converts with CInt and the
                ' setter with CStr.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal value As Integer)
                Me.m_Fault.faultcode = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' <b>Description:</b><br/>
        ''' 最後のエラーが発生したAPI情報を設定・取得する<br/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_LastErrorApi
            End Get
            Set(ByVal value As String)
                Me.m_LastErrorApi = value
            End Set
        End Property

        ''' <summary>
        ''' <b>Description:</b><br/>
        ''' ログファイル名を取得する<br/>
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string when no logger has been created.
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property

        ''' <summary>
        ''' Raised once at the end of every Execute call, on both the early exit for a missing
        ''' device and the normal path.
        ''' </summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd

        ''' <summary>
        ''' <b>Description:</b><br/>
        ''' デバイス書込み処理<br/>
        ''' </summary>
        ''' <remarks></remarks>
        Function WriteDeviceInfo() As Boolean
            ' 処理結果を保持する
            Dim bResult As Boolean

            ' 暗号化したバックアップイメージ用のファイル名
            Dim sBackupFileName As String = ""
            ' Stays False until the backup save assigns it; each later write reuses it to hold
            ' that step's result.
            bResult = False

            ' エラー初期化
            LastError = ESDKLIBERROR.NO_ERROR

            ' Filled in by GetAuditLogStatus and checked right after it to decide whether the run
            ' may continue.
            Dim rBackupStatus As CSdkSequence.EAuditLogStatus

            ' プログレスダイアログ：%までのバー
            RaiseEvent NextProgress(20.0)
            ' The header is written before connecting; the footer and Close come from the Finally
            ' block, or from the login failure branch.
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))

            ' ①sdk接続
            If Not Connect(Me.m_DeviceManagementInfo) Then
                ' 失敗した場合の処理（メッセージ出力）
                LastError = ESDKLIBERROR.CONNECT
                ' This returns before the Try below, so the Finally cleanup (unlock, logout, log
                ' footer and Close) does not run for connect or login failures. A failed login
                ' closes the log itself.
                Return False
            End If

            ' プログレスダイアログ：%までのバー
            RaiseEvent NextProgress(30.0)

            ' ②ログイン
            If Not Login() Then
                ' 失敗した場合の処理（メッセージ出力）
                LastError = ESDKLIBERROR.LOGIN
                myLogger.Close()
                Return False
            End If

            'ログイン後の待機
            If AFTER_LOGIN_WAIT <> 0 Then
                ' The same pause is repeated after unlocking and after logging out in the Finally
                ' block.
                Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            ' Every Return from here on, including the final Return True, runs the Finally
            ' cleanup. An exception also runs it and then reaches the end of the function, which
            ' returns False.
            Try
                ' ③サポート機能取得
                If Not GetDeviceInfo_SupportFunction() Then
                    ' 失敗した場合の処理（メッセージ出力）
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' ④デバイスのロック取得
                If Not EnterDeviceLock() Then
                    ' 失敗した場合の処理（メッセージ出力）
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                ' ⑤オーディットの判定
                If Not GetAuditLogStatus(rBackupStatus) Then
                    ' 失敗した場合の処理（メッセージ出力）
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                'オーディットログチェック
                If rBackupStatus = CSdkSequence.EAuditLogStatus.Full Then
                    'エラー終了 ERROR_LOG_FULL
                    Dim messageBox As New CMessageBox
                    RaiseEvent PauseProgress(True)
                    CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    RaiseEvent PauseProgress(False)
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                ElseIf rBackupStatus = EAuditLogStatus.NearFull Then
                    '警告(継続かどうか選択) WARNING_LOG_NEARFULL
                    Dim messageBox As New CMessageBox
                    RaiseEvent PauseProgress(True)
                    If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                        'ユーザキャンセル(noの場合)
                        RaiseEvent PauseProgress(False)
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    RaiseEvent PauseProgress(False)
                End If

                ' ⑥各種設定取得
                RaiseEvent NextProgress(40.0)

                If GetAdminDataCommon() = False Then
                    Return False
                End If
                If Me.GetAuthData() = False Then
                    Return False
                End If
                '認証方法が前後で異っていればエラー
                If m_targetDevice.DeviceDataB02.Authentication.Equals(Me.m_BeforeDeviceData.Authentication) = False Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                'セキュリティレベル、パスワード一致規約設定が一致していないとエラー
                With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
                    If (.SecurityLevel.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) = False) OrElse _
                       (.PasswordAgreement.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) = False) Then
                        LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                        Return False
                    End If
                End With

                '仕向地 競合チェック
                If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) = False) Then
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                RaiseEvent NextProgress(50.0)

                ' 共有設定に該当するデータを取得する
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy()

                ' 書込みプログレスバーに対する進捗
                RaiseEvent NextProgress(60.0)

                Dim bSystem As Boolean = True
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    bSystem = False
                End If

                '認証デバイス設定が前後で異なっていればエラー
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Equals(Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) = False Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                    Return False
                End If


                Dim oBackupCont As CCommonBackupContainer '2011.10.22暗号化対応

                ' バックアップのバイナリを作成する(認証)
                sBackupFileName = Me.m_DataFolder + System.IO.Path.DirectorySeparatorChar + CBackupConst.GetBackupFileName(Me.m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.Security)

                ' The backup is built from the whole target device before any setting is changed
                ' on the device.
                oBackupCont = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(Me.m_DeviceManagementInfo), Me.m_targetDevice, CBackupConst.EFunctionType.Security)  '2011.10.22暗号化対応
                bResult = CBackupDataFactory.SaveWithCryptoTo(oBackupCont, sBackupFileName, m_CryptoKey)                                                                            '2011.10.22暗号化対応

                ' 失敗した場合の処理（メッセージ出力）
                If bResult = False Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                ' ⑦共有設定に該当するデータを取得する
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy() '2011.10.22暗号化対応

                ' グループ/個人ボックスの所有者をPublicに変更する
                If (ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) = False) Then
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                '保護機能を強設定にした状態でのリストア対応
                CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)

                'sdk0登録
                '   sdk0登録パラメータは復元の対象に依存せず固定するとの要件から、sdk2,3と分離
                bResult = WriteAuthentication(Me.m_NoAuthDevice)

                ' 失敗した場合の処理（メッセージ出力）
                If bResult = False Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                'sdk2,3登録
                m_targetDevice.DeviceDataB02 = m_targetDevice.DeviceData.Copy()
                bResult = WriteAuthentication(m_targetDevice)

                ' 失敗した場合の処理（メッセージ出力）
                If bResult = False Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' 共有設定(トラック)のみ SDK2を登録する。
                If (isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True) Then
                    ' ①トラック情報を削除
                    bResult = DeleteTrackAll()
                    If bResult = False Then
                        ' 失敗した場合の処理（メッセージ出力）
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                ' 共有設定(ユーザ認証)のみ SDK3を登録する。
                If (isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True) Then
                    ' ②ユーザ認証情報を削除
                    bResult = DeleteUserAll()
                    If bResult = False Then
                        ' 失敗した場合の処理（メッセージ出力）
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                ' 共有設定(トラック)のみ SDK2を登録する。
                Dim oHashtable As New Hashtable

                ' Entries are registered first and their counters set afterwards.
                If (isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True) Then
                    ' SDK2:追加
                    bResult = RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    ' 失敗した場合の処理（メッセージ出力）
                    If bResult = False Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                    'プログレスバーに対する進捗
                    RaiseEvent NextProgress(70.0)
                    bResult = SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection)
                    ' 失敗した場合の処理（メッセージ出力）
                    If bResult = False Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If

                ' 共有設定(ユーザ認証)のみ SDK3を登録する。
                If (isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = True) Then

                    'プログレスバーに対する進捗
                    RaiseEvent NextProgress(80.0)

                    ' SDK3:追加
                    bResult = RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection)
                    ' 失敗した場合の処理（メッセージ出力）
                    If bResult = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If
                    bResult = SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection)
                    If bResult = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    '手順書 4-1.リストア手順書（共通)
                    'リストア時のデバイスログイン認証が設定されていない場合は、バックアップ内容に関わらずプリンタジョブ蓄積権限は無効とする。
                    If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") And _
                        Not m_targetDevice.DeviceData.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication() AndAlso _
                        (Not Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") And _
                        Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode)) = True Then
                        m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
                    End If


                    '"DeviceAuthMethod"が"None"でない場合に実行
                    If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") = False) Then
                        '管理者設定の書き込み(手順書)
                        bResult = WriteDevicePermanentSetting_AuthDevice()
                        ' 失敗した場合の処理（メッセージ出力）
                        If (bResult = False) Then
                            LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
                            Return False
                        End If
                    End If

                    If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") = False) Then
                        '"DeviceAuthMethod"が"None"でない場合のみユーザ認証データ登録

                        '管理者設定の書き込み
                        bResult = WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection)

                        If bResult = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If
                End If

                'ReferLicenceSettingが変更されている場合は書き込む
                If Me.m_CanRestoreReferLicence AndAlso isModifiedReferLicenceSetting() Then
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                    If WriteDevicePermanentSetting_ReferLicence() = False Then
                        LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                        Return False
                    End If
                End If

                ' 手順書4-1.リストア手順書（共通）
                ' 次のSDK3に「全てPublicユーザとして登録する」の場合はPublicユーザを登録する。
                If (m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsPublicUser() = True) Then
                    Dim oUserInfo As CUserInfo
                    oUserInfo = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
                    bResult = WritePublicUser(oUserInfo)
                    If bResult = False Then
                        ' 失敗した場合の処理
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(90.0)

                ' The backup image is removed once every write has succeeded; the read-backs below
                ' do not use it.
                System.IO.File.Delete(sBackupFileName)

                ' 再起動が必要な設定の読み込み
                bResult = Me.GetAuthData()
                If bResult = False Then
                    Return False
                End If

                'アドレス再取得
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) = True Then
                    bResult = Me.GetAddressData()
                    If bResult = False Then
                        Return False
                    End If
                End If

                '管理者設定再取得
                If m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.AdminSetting) = True Then
                    bResult = GetAdminData()
                    If bResult = False Then
                        Return False
                    End If
                End If

                ' ボックス情報を取得する。
                RaiseEvent NextProgress(98.0)

                '機能構成を踏まえて処理を変更
                If Me.GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                    Return False
                End If


                ' The authentication data just read back goes into the result device at once;
                ' Execute copies it again when it builds the result on success.
                Me.m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()

                'SDK12-1で取得したNAME IDの情報をDeviceBox情報にもセットする
                'NAME IDを一致させなければアドレス帳の不整合を起こすため
                If (m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) = True) Then
                    ' Done only when address data was loaded and re-read above, and before the
                    ' address section is copied into the result device.
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                    Me.m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                End If

                Return True

            Catch ex As System.Exception
            Finally
                Try
                    ' On any recorded error, the backup file name (without folder) is stored in
                    ' SuperRestoreInfo if one was built. Conflict errors log "ConflictData"; all
                    ' others fetch the last API error.
                    If Not LastError = ESDKLIBERROR.NO_ERROR Then
                        ' 失敗した場合の処理（メッセージ出力）
                        If Not sBackupFileName.Equals("") Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim oFileInfo As New System.IO.FileInfo(sBackupFileName)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = oFileInfo.Name
                        End If

                        Select Case LastError
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                log("ConflictData", False)
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_MARKETAREA
                                log("ConflictData", False)
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                log("ConflictData", False)
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                            Case Else
                                GetLastOpenApiError()
                        End Select
                    End If

                    ' Unlock, status read, logout and log close run on every path that entered the
                    ' Try, success included. An exception in any of them is caught below and skips
                    ' the remaining steps.
                    ExitDeviceLock()

                    'ログイン後の待機
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    GetDeviceStatus()

                    Logout()

                    'ログイン後の待機
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' The footer reflects LastError, so it reports success whenever LastError is
                    ' still NO_ERROR.
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    myLogger.Close()
                Catch ex As System.Exception
                End Try
            End Try

        End Function

        ''' <summary>
        ''' Sends one AppReqChangeUserBoxOwner request per Group or Private box and leaves other
        ''' boxes alone. It returns False on the first refusal or exception, keeping that response's
        ''' fault in m_Fault for LastSdkErrorInfo.
        ''' </summary>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Box.CUserBoxList) As Boolean
            ChangeBoxTypeToPublic = True

            ' SdkLogger ログ用に連番を取得
            Dim SEQ As Integer = 0
            ' Passed to m_Req.Request as its timeout argument; SEQ stays 0 for every request.
            Dim TIMEOUT_SECOND As Integer = 1000

            Dim sReqBody As String
            Dim sReturn As String
            Try
                For idx As Integer = 0 To oUserBoxList.Count - 1
                    Dim userBoxInfo As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Box.CBoxInfo = oUserBoxList(idx)
                    ' E.g. for boxes Public, Private and Group, two requests go out: the Private
                    ' box with TrackID "1" and the Group box with its own TrackID.
                    If userBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or userBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then

                        Dim owner As String
                        If userBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            owner = "1"
                        Else
                            owner = userBoxInfo.TrackID
                        End If

                        ' change box type to public
                        sReqBody = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, owner, userBoxInfo.BoxID)
                        ' Request and response XML are both logged, and the response is kept in
                        ' m_Response.
                        myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_In", sReqBody)
                        sReturn = m_Req.Request("AppReqChangeUserBoxOwner", SEQ, TIMEOUT_SECOND, sReqBody)
                        myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_Out", sReturn)
                        m_Response = sReturn

                        ' 処理結果判定
                        If Not CMessageUtility.IsAck(sReturn, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(sReturn, m_MessageNamespace)
                            ChangeBoxTypeToPublic = False
                            log("ChangeBoxTypeToPublic", False, userBoxInfo.BoxID, "Public")
                            ' Boxes after a refused one are not sent; those already changed stay
                            ' public.
                            Exit Function
                        Else
                            log("ChangeBoxTypeToPublic", True, userBoxInfo.BoxID, "Public")
                        End If
                    End If
                Next
            Catch ex As Exception
                ' An exception from any request or from reading the list ends the loop and logs
                ' "Exception" in place of a box ID.
                ChangeBoxTypeToPublic = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
        End Function
    End Class

End Namespace
