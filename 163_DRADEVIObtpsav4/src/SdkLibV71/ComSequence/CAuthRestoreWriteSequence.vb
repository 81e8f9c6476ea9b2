' Writes the authentication data held in a target CDevice back to the device, for either the
' regular data area or the VLAN area. Execute prepares the target, resetting counters when they
' are not to be restored, and takes snapshots of the data sets. It then builds a copy whose
' authentication type is "None" and calls WriteDeviceInfo or WriteDeviceInfoVLAN. Those methods
' connect, lock, check for conflicts, save an encrypted local backup, write settings in a fixed
' order and read the device again. On success Execute builds m_ResultDevice from the snapshots and
' the reread data, and it reports progress, dialog pauses and completion through events. Errors
' are kept in LastError, and a failed write leaves the backup file name in SuperRestoreInfo.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Copy
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Utility.Gadget
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Utility.Gadget.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Gui.Utility
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.BackupV71
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

#End Region

Namespace SdkLibV71.ComSequence

    ''' <summary>
    ''' A caller sets DeviceManagementInfo and Parent, subscribes to the events, and calls Execute
    ''' once. When TakEnd fires, it reads ExecuteResult, Device and the error properties. The target
    ''' device, crypto key and restore flags are fixed by the constructor.
    ''' </summary>
    Public Class CAuthRestoreWriteSequence

        Inherits CSdkSequence

        Implements IComExecutable

#Region " Container要素アクセサ "

        '出力引数情報用メンバ変数（ComExecutableのみ）
        Private m_ResultDevice As CDevice

        ''' <summary>
        ''' ExecuteCommand実行より得られた最終的な結果の取得
        ''' </summary>
        ''' <value></value>
        ''' <returns>Deviceオブジェクト</returns>
        ''' <remarks></remarks>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Holds the device built by Execute. Before writing, it is a copy of the target.
                ' On success it is rebuilt from the pre-write snapshot and the data reread from
                ' the device. After a failed write it still holds the pre-write copy. If Execute
                ' stops because no target was given, it keeps whatever it held before.
                Return m_ResultDevice
            End Get
            Set(ByVal value As CDevice)
                ' A value set here lasts only until Execute, which replaces it with
                ' m_targetDevice.Copy() before writing.
                m_ResultDevice = value
            End Set
        End Property

        ''' <summary>
        ''' 復旧対象の装置管理情報を取得します
        ''' </summary>
        ''' <value></value>
        ''' <returns>復旧対象の装置管理情報</returns>
        ''' <remarks>プロパティから情報が設定されます。</remarks>
        Public Property DeviceManagementInfo() As InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                ' Must be set before Execute. Connect receives it, the backup file name is built
                ' from its HostAddress, and IsLoadFunction decides whether address and admin data
                ' are reread. After a failure, SuperRestoreInfo receives the backup file name.
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

#End Region

#Region " アクセサ "

        ' 復旧対象装置認証Off情報
        Private m_NoAuthDevice As CDevice

        ' 復旧暗号キー
        Private m_CryptoKey As String = ""

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_TargetDevice">復旧対象</param>
        ''' <param name="_LogFolder">ログ出力先</param>
        ''' <param name="_DataFolder">データ出力先</param>
        ''' <param name="_CryptoKey">復旧暗号キー</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, ByVal _CryptoKey As String, ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean, ByVal _CanRestoreAuthDevice As Boolean, ByVal _CanRestoreUserAuthData As Boolean, ByVal _IsVLANAuthRestore As Boolean)
            ' The data folder given here is where the write methods save their encrypted backup
            ' file. They read it as m_DataFolder and join it to the generated file name with the
            ' platform's directory separator.
            MyBase.New(_LogFolder, _DataFolder)

            ' VB names are not case-sensitive, so m_cryptoKey is the m_CryptoKey field. It is the
            ' key for the local backup file. m_targetDevice is both the source of the data to
            ' restore and the object the write methods change while they run.
            m_cryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice
            ' When _CanRestoreAuthCounter is False, Execute resets counters before writing.
            ' _CanRestoreReferLicence gates the licence reference write and its copy into the
            ' result. _CanRestoreAuthDevice chooses between writing the authentication device
            ' setting and putting the pre-write one back. _IsVLANAuthRestore selects the VLAN
            ' path.
            m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            m_CanRestoreReferLicence = _CanRestoreReferLicence
            m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            m_CanRestoreUserAuthData = _CanRestoreUserAuthData
            m_IsVLANAuthRestore = _IsVLANAuthRestore

        End Sub

#End Region

#Region "ユーザプロパティ"

        ' 認証カウンター復旧設定フラグ
        Private m_CanRestoreAuthCounter As Boolean = False
        ' 参照ライセンス情報復旧設定フラグ
        Private m_CanRestoreReferLicence As Boolean = False

#End Region

#Region "ExecuteCommand結果プロパティ"

        ''' <summary>実行結果</summary>
        Private m_ExecuteResult As Boolean = False

#End Region

#Region " フィールド変数 "

        ''' <summary>認証デバイスの復旧設定フラグ</summary>
        Private m_CanRestoreAuthDevice As Boolean = False
        ''' <summary>ユーザー認証データの復旧設定フラグ</summary>
        Private m_CanRestoreUserAuthData As Boolean = False
        ''' <summary>VLAN認証の復元設定</summary>
        Private m_IsVLANAuthRestore As Boolean = False

#End Region

#Region " IComExecutable - 共通実装 "

        ''' <summary>
        ''' Raised with 10, 20, 30, 40, 50 and 60. It is then raised with 70 only when track
        ''' management is on and 75 only when user authentication is on; the VLAN path raises 80
        ''' instead and has no 70. After that come 90, 98 and finally 100 from Execute, which is
        ''' raised whether or not the write succeeded.
        ''' </summary>
        Public Event NextProgress(ByVal _nprogress As Double) Implements IComExecutable.NextProgress
        Private m_Parent As System.Windows.Forms.Form
        ''' <summary>
        ''' Owner window for the audit-log error and warning dialogs that the write methods show.
        ''' </summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property
        ''' <summary>
        ''' Raised with True before an audit-log dialog opens and with False after it closes, so a
        ''' listener can hold its progress display while the user answers.
        ''' </summary>
        Public Event PauseProgress(ByVal bPause As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Raised when Execute ends, both after the missing-target exit and after a write attempt.
        ''' At that point ExecuteResult, Device and the error properties are ready to read.
        ''' </summary>
        Public Event TakEnd() Implements IComExecutable.TakEnd

#End Region

#Region " 公開メソッド - ComExecutable制御処理 "

        ''' <summary>
        ''' テスト用のCOM実行メイン処理
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Execute() Implements IComExecutable.Execute

            'テスト用にはイベント購読者が未登録の場合があるが、イベント発生者では購読者の存在チェックは行わないので、応答性にDoEvents.
            System.Windows.Forms.Application.DoEvents()
            ' The first progress step is raised before the target check, so a listener sees
            ' activity even when Execute ends at once.
            RaiseEvent NextProgress(10)

            'ターゲットデバイスが設定されていない.
            If (m_targetDevice Is Nothing) Then
                '失敗
                m_ExecuteResult = False
                ' Without a target there is nothing to copy or write. ExecuteResult stays False,
                ' while m_ResultDevice and LastError are left as they were.
                RaiseEvent TakEnd()
                Exit Sub
            End If

            ' 認証カウンターの復旧処理
            If Not m_CanRestoreAuthCounter Then
                ' DeviceData
                If m_IsVLANAuthRestore Then
                    ' When counters are not restored, each VLAN user counter is reset with
                    ' SetDefault but keeps its AuthNo and UserType, so users are written back with
                    ' default counters and the same identity. Only users are handled in the VLAN
                    ' branch; there is no track loop here.
                    With m_targetDevice.DeviceDataVLAN.Authentication
                        ' ユーザーのカウンターの復旧
                        Dim _NewUserInfoCollection As New Device.UserAuth.CUserInfoCollection
                        Dim _AuthNo As String
                        Dim _UserType As String
                        For Each _UserInfo As Device.UserAuth.CUserInfo In .UserCollection
                            ' AuthNo and UserType are read before SetDefault and written back
                            ' after it, so they survive the reset whatever SetDefault does to
                            ' them.
                            _AuthNo = _UserInfo.AuthCounter.AuthNo
                            _UserType = _UserInfo.AuthCounter.UserType
                            ' Example: a user whose counter has AuthNo "5" and UserType "Normal"
                            ' gets a default counter, and "5" and "Normal" are then put back into
                            ' it.
                            _UserInfo.AuthCounter.SetDefault()
                            _UserInfo.AuthCounter.AuthNo = _AuthNo
                            _UserInfo.AuthCounter.UserType = _UserType

                            ' The same CUserInfo objects, already changed in place, are added to
                            ' the new collection in their original order.
                            _NewUserInfoCollection.Add(_UserInfo)
                        Next
                        ' If the source collection is empty, UserCollection is left untouched.
                        ' Otherwise it is replaced by a Copy of the rebuilt collection.
                        If 0 < _NewUserInfoCollection.Count Then
                            .UserCollection = _NewUserInfoCollection.Copy()
                        End If

                    End With
                Else
                    ' The same reset for the regular area, followed by a matching pass over the
                    ' track collection, where TrackID and TrackType are the values kept.
                    With m_targetDevice.DeviceData.Authentication
                        ' ユーザーのカウンターの復旧
                        Dim _NewUserInfoCollection As New Device.UserAuth.CUserInfoCollection
                        Dim _AuthNo As String
                        Dim _UserType As String
                        For Each _UserInfo As Device.UserAuth.CUserInfo In .UserCollection
                            _AuthNo = _UserInfo.AuthCounter.AuthNo
                            _UserType = _UserInfo.AuthCounter.UserType
                            _UserInfo.AuthCounter.SetDefault()
                            _UserInfo.AuthCounter.AuthNo = _AuthNo
                            _UserInfo.AuthCounter.UserType = _UserType

                            _NewUserInfoCollection.Add(_UserInfo)
                        Next
                        If 0 < _NewUserInfoCollection.Count Then
                            .UserCollection = _NewUserInfoCollection.Copy()
                        End If

                        ' トラックのカウンターの復旧()
                        Dim _NewTrackInfoCollection As New Device.UserAuth.CTrackInfoCollection
                        Dim _TrackID As String
                        Dim _TrackType As String
                        For Each _TrackInfo As Device.UserAuth.CTrackInfo In .TrackCollection
                            _TrackID = _TrackInfo.TrackCounter.TrackID
                            _TrackType = _TrackInfo.TrackCounter.TrackType
                            ' Example: a track counter with TrackID "3" is reset to its defaults,
                            ' then gets "3" and its TrackType back before the track is added to
                            ' the new collection.
                            _TrackInfo.TrackCounter.SetDefault()
                            _TrackInfo.TrackCounter.TrackID = _TrackID
                            _TrackInfo.TrackCounter.TrackType = _TrackType

                            _NewTrackInfoCollection.Add(_TrackInfo)
                        Next
                        ' As with users, an empty track collection is left as it is.
                        If 0 < _NewTrackInfoCollection.Count Then
                            .TrackCollection = _NewTrackInfoCollection.Copy()
                        End If
                    End With
                End If
            End If

            ' ------------------------------------------
            ' VLAN認証設定の復旧
            ' ------------------------------------------
            If m_IsVLANAuthRestore Then
                ''対象装置
                m_ResultDevice = m_targetDevice.Copy()
                ' The result starts as a copy of the unchanged target and is rebuilt only when the
                ' write succeeds. After a failure, Device therefore still shows the target as it
                ' was before writing.
                m_LastError = ESDKLIBERROR.NO_ERROR

                ' 復旧元旧BackupData退避
                m_BeforeDeviceDataVLAN = m_targetDevice.DeviceDataB02VLAN.Copy()
                ' These snapshots of the B02 areas are taken before anything is written.
                ' WriteDeviceInfoVLAN compares the VLAN authentication, as it stands after
                ' GetAuthDataVLAN, with m_BeforeDeviceDataVLAN. On success, Execute builds both
                ' data areas of the result on top of these snapshots. m_AfterDeviceDataVLAN keeps
                ' the data to restore, which the write method copies back into the target twice.
                m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
                ' 復旧元旧BackupData最新データコピー（基本止め込み）
                m_AfterDeviceDataVLAN = m_targetDevice.DeviceDataVLAN.Copy()

                ' WriteDeviceInfoVLAN 処理
                ' 復旧対象装置の認証OFF情報をコピー
                m_NoAuthDevice = m_targetDevice.Copy()
                ' m_NoAuthDevice is a second copy of the target whose VLAN authentication type is
                ' "None". WriteDeviceInfoVLAN writes it before the real settings unless the
                ' restored type is "DeviceAndExtServer". Only AuthMode is changed here, whereas
                ' the regular path also sets TrackMode to "None".
                With m_NoAuthDevice.DeviceDataVLAN
                    ' 認証設定復旧
                    With .Authentication
                        ' 認証方式をNoneに変更
                        .AuthSetting.AuthMode.AuthType = "None"
                    End With
                End With

                ' ------------------------------------------
                ' Start 実行完了結果情報に変換 WriteDeviceInfoVLAN
                ' ------------------------------------------
                'Write実行
                m_ExecuteResult = WriteDeviceInfoVLAN()

                ' Raised after the write call returns, whether or not it succeeded.
                RaiseEvent NextProgress(100)

                If m_ExecuteResult Then
                    ' The regular area of the result is built in layers. B01 and DeviceData start
                    ' from the pre-write B02 snapshot. Then Authentication, DeviceBox, Address and
                    ' DeviceAdminSetting are replaced by the target's B02 parts as the write
                    ' method left them after rereading the device. AuthDeviceSetting is assigned
                    ' again after the whole DeviceAdminSetting. ReferLicenceSetting is taken from
                    ' B02 only when licence restore was requested.
                    m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
                    m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
                    m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                    m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
                    m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
                    m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                    m_ResultDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy
                    If m_CanRestoreReferLicence Then
                        m_ResultDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                    End If
                    m_ResultDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel.Copy

                    ' The VLAN areas follow the same layering without DeviceBox. B01VLAN and
                    ' DeviceDataVLAN start from the VLAN snapshot, and Authentication, Address,
                    ' DeviceAdminSetting and AuthDeviceSetting come from the target's B02VLAN.
                    m_ResultDevice.DeviceDataB01VLAN = m_BeforeDeviceDataVLAN.Copy
                    m_ResultDevice.DeviceDataVLAN = m_BeforeDeviceDataVLAN.Copy
                    m_ResultDevice.DeviceDataVLAN.Authentication = m_targetDevice.DeviceDataB02VLAN.Authentication.Copy
                    m_ResultDevice.DeviceDataVLAN.Address = m_targetDevice.DeviceDataB02VLAN.Address.Copy
                    m_ResultDevice.DeviceDataVLAN.DeviceAdminSetting = m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.Copy
                    m_ResultDevice.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy

                    ''この時点で通常セキュリティ領域が書き戻されているので、VLANに書き戻された通常領域をコピー
                    m_ResultDevice.DeviceDataB02VLAN = m_ResultDevice.DeviceDataVLAN.Copy()
                    m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
                End If

            Else

                ' Same preparation for the regular area. Only m_BeforeDeviceData and
                ' m_AfterDeviceData are snapshotted here; the VLAN snapshot fields are not set on
                ' this path.
                m_ResultDevice = m_targetDevice.Copy()
                m_LastError = ESDKLIBERROR.NO_ERROR

                ' 復旧元旧BackupData退避
                m_BeforeDeviceData = m_targetDevice.DeviceDataB02.Copy()
                ' 復旧元旧BackupData最新データコピー（基本止め込み）
                m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

                ' WriteDeviceInfo 処理
                ' 復旧対象装置の認証OFF情報をコピー
                m_NoAuthDevice = m_targetDevice.Copy()
                ' In the regular no-auth copy both AuthMode and TrackMode become "None". The first
                ' WriteAuthentication call therefore writes settings with neither user nor track
                ' authentication before the real settings follow.
                With m_NoAuthDevice.DeviceData
                    ' 認証設定復旧
                    With .Authentication.AuthSetting
                        ' 認証方式をNoneに変更
                        .AuthMode.AuthType = "None"
                        ' 追加認証をNoneに変更
                        .TrackMode.TrackType = "None"
                    End With
                End With

                ' ------------------------------------------
                ' Start 実行完了結果情報に変換 WriteDeviceInfo
                ' ------------------------------------------
                'Write実行
                m_ExecuteResult = WriteDeviceInfo()

                ' As on the VLAN path, 100 is raised regardless of the write result.
                RaiseEvent NextProgress(100)

                If m_ExecuteResult Then
                    ' Same layering as the VLAN path, for the regular area only. The result's VLAN
                    ' areas stay as they were copied from the target before the write.
                    m_ResultDevice.DeviceDataB01 = m_BeforeDeviceData.Copy
                    m_ResultDevice.DeviceData = m_BeforeDeviceData.Copy
                    m_ResultDevice.DeviceData.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                    m_ResultDevice.DeviceData.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
                    m_ResultDevice.DeviceData.Address = m_targetDevice.DeviceDataB02.Address.Copy
                    m_ResultDevice.DeviceData.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                    m_ResultDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy
                    If m_CanRestoreReferLicence Then
                        m_ResultDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                    End If
                    m_ResultDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel.Copy

                    'この時点で通常セキュリティ領域が書き戻されているので、VLANに書き戻された通常領域をコピー
                    m_ResultDevice.DeviceDataB02 = m_ResultDevice.DeviceData.Copy()
                End If
            End If


            ' Both branches reach this point. Listeners read ExecuteResult to tell success from
            ' failure.
            RaiseEvent TakEnd()

        End Sub

#End Region

#Region " ComExecutable公開プロパティ "

        ''' <summary>実行結果</summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                ' False until a write method returns True. It is also False after the
                ' missing-target exit and after any failed step.
                Return m_ExecuteResult
            End Get
        End Property

        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                ' Holds the error code the write methods set. A write method resets it to NO_ERROR
                ' at its start, and its Finally block decides logging and the backup record from
                ' it.
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' faultcode is kept as a string and converted with CInt, so a non-numeric code
                ' makes the getter throw InvalidCastException. The setter stores the number's
                ' string form. ChangeBoxTypeToPublic fills m_Fault when the device does not
                ' acknowledge a request.
                Return CInt(m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                m_Fault.faultcode = CStr(Value)
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return m_LastErrorApi
            End Get
            Set(ByVal Value As String)
                m_LastErrorApi = Value
            End Set
        End Property

        ''' <summary>Loggerに生成されたLogFile名</summary>
        ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns "" before a logger exists. myLogger and MyLogger are the same member
                ' because VB names are not case-sensitive.
                If myLogger Is Nothing Then
                    Return ""
                End If

                Return myLogger.FileName
            End Get
        End Property

#End Region

#Region "Write処理"

        ''' <summary>
        ''' デバイス情報書込処理
        ''' </summary>
        ''' <returns>書込成否</returns>
        ''' <remarks>
        ''' <para>作成情報：09/02/10</para>
        ''' <para>更新履歴：----/--/-- ----</para>
        ''' </remarks>
        Public Function WriteDeviceInfo() As Boolean
            ' _ErrorInfomation starts empty and later holds the full path of the encrypted backup
            ' file. The Finally block records a file in SuperRestoreInfo only when this path was
            ' set, so failures before the save record nothing.
            Dim _ErrorInfomation As String = ""  'エラー情報

            '開始処理
            LastError = ESDKLIBERROR.NO_ERROR    '-処理中にエラー値が設定されることを考えて、ここで初期化が必須.
            ' Progress 20 and the log header come before connecting, so a log is opened even when
            ' the connection fails.
            RaiseEvent NextProgress(20)
            MyLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))
            '接続
            If Connect(m_DeviceManagementInfo) = False Then
                ' Connect, Login and the support-function read happen before the Try, so their
                ' failures bypass the Finally block. Each one closes the logger itself, and only
                ' the support-function failure also logs out, since only then has a login
                ' succeeded.
                LastError = ESDKLIBERROR.CONNECT
                MyLogger.Close()
                Return False
            End If
            RaiseEvent NextProgress(30)
            'ログイン
            If Login() = False Then
                LastError = ESDKLIBERROR.LOGIN
                MyLogger.Close()
                Return False
            End If
            'ログイン後のログ
            If AFTER_LOGIN_WAIT <> 0 Then
                ' AFTER_LOGIN_WAIT is passed to Thread.Sleep as milliseconds, and zero skips the
                ' pause. The same wait is repeated in the Finally block after unlocking and after
                ' logging out.
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If
            '対応機能取得
            If GetDeviceInfo_SupportFunction() = False Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                myLogger.Close()
                Return False
            End If

            ' From here on, every exit, including each early Return False, runs the Finally block.
            ' That block releases the device lock, reads the device status and logs out.
            Try
                'デバイスデータロック
                If EnterDeviceLock() = False Then
                    ' The Finally block still calls ExitDeviceLock when the lock was not obtained.
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                ' 19.07.19 http対応候補
                ' ドル箱現象対応・プロトコルタイムアウト対応
                ' 監査ログの状態を取得
                Dim _LogStatus As EAuditLogStatus
                ' A failed status read is reported as GET_SUPPORTFUNCTION. A status of 0 shows an
                ' error dialog and ends with USER_CANCEL. NearFull asks the user, where No ends
                ' with USER_CANCEL and Yes continues. Any other status continues without a dialog.
                If GetAuditLogStatus(_LogStatus) = False Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                Else
                    ' LogIsFullならエラーに
                    If _LogStatus = 0 Then
                        Dim Msg As CMessageBox = New CMessageBox
                        RaiseEvent PauseProgress(True)
                        CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                        RaiseEvent PauseProgress(False)
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    ElseIf _LogStatus = EAuditLogStatus.NearFull Then
                        Dim Msg As CMessageBox = New CMessageBox
                        RaiseEvent PauseProgress(True)
                        If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                            RaiseEvent PauseProgress(False)
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        Else
                            RaiseEvent PauseProgress(False)
                        End If
                    End If
                End If

                RaiseEvent NextProgress(40)
                ' 共通管理データ取得
                If GetAdminDataCommon() = False Then
                    ' These failures return False without setting LastError in this method, so the
                    ' Finally block works with whatever value the called method left.
                    Return False
                End If

                '現在の認証方式を取得
                If GetAuthData() = False Then
                    Return False
                End If
                '製品間においても認証方式が一致していない場合エラー
                If m_targetDevice.DeviceDataB02.Authentication.Equals(m_BeforeDeviceData.Authentication) = False Then
                    ' The B02 authentication, as it stands after GetAuthData, must equal the
                    ' snapshot Execute took before calling this method. Any difference ends with
                    ' CONFLICT_AUTHMODE_CHANGE before anything is saved or written.
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' The authentication device setting, its method and, for "CardAuth", the enabled
                ' card list are taken from B02 before any write changes it. The setting is put
                ' back into B02 later when the authentication device is not restored. The card
                ' list stays Nothing unless the method is "CardAuth", which is also the only case
                ' in which CnvCard receives it.
                Dim _AuthDeviceSetting As Device.AdminSetting.Permanent.CAuthDeviceSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy

                Dim _DeviceAuthMethod As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                Dim _EnableCardTypeList As Device.AdminSetting.Permanent.Parameter.CEnableCardTypeList = Nothing
                If _DeviceAuthMethod = "CardAuth" Then
                    _EnableCardTypeList = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Copy
                End If

                ' 19.07.18 http対応
                ' セキュリティの確認
                With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
                    ' 読み込み情報とセキュリティレベルやパスワードが異なる場合はエラー
                    If Not .SecurityLevel.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) OrElse _
                    Not .PasswordAgreement.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) Then
                        ' SecurityLevel and PasswordAgreement must match between B02 and
                        ' DeviceData, the data to restore. A mismatch in either one ends with
                        ' CONFLICT_SECURITY_MODE.
                        LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                        Return False
                    End If
                End With

                ''現在のマーケットエリアがリストアデータの復旧元と一致しない場合はエラー.
                '' ACR-1391 $A365
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    ' The market area must also match between B02 and the data to restore.
                    ' Otherwise the method ends with CONFLICT_MARKETAREA, again before any write.
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If
                ' Whether IP filter settings are allowed is read once from B02 and passed to both
                ' WriteAuthentication calls.
                Dim _IsSupportIPFilterSetting As Boolean = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting

                ' All conflict checks have passed at this point. DeviceData is next reset from the
                ' snapshot Execute took, and the target is then placed in the backup container.
                RaiseEvent NextProgress(50)

                ' Set Restore Information
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy

                'デバイス情報
                RaiseEvent NextProgress(60)

                'iniメソッド化へのフラグ：サーバ認証かそれ以外か
                Dim bIsAuthTypeServer As Boolean = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer

                '＊＊＊＊＊＊＊＊＊＊ Case:デバイス情報書き込み ＊＊＊＊＊＊＊＊＊＊
                'スーパー復旧用SDKログファイル生成
                _ErrorInfomation = m_DataFolder & System.IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName( _
                        m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.LIFECYCLE)

                ' The whole target device and the converted management info are saved as a
                ' LIFECYCLE backup encrypted with m_CryptoKey. The host address has its colons
                ' replaced by underscores for the file name; for example "fe80::1" is passed as
                ' "fe80__1", since a colon is not allowed in Windows file names. The save comes
                ' before any setting is written, so a failure ends with SAVE_BACKUP_ERROR and the
                ' device unchanged.
                Dim isSuccess As Boolean = CBackupDataFactory.SaveWithCryptoTo( _
                        CBackupDataFactory.CreateSystemBackupContainer( _
                        CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo),
                        m_targetDevice,
                        CBackupConst.EFunctionType.LIFECYCLE), _
                    _ErrorInfomation, m_CryptoKey)

                If isSuccess = False Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                ' Set Restore Information
                m_targetDevice.DeviceData = m_AfterDeviceData.Copy
                'グループユーザーボックスのオーナーをPublicにします

                'グループユーザーボックスのオーナーをPublicにする
                If Not ChangeBoxTypeToPublic(m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    ' DeviceData is reset from the snapshot again, so the writes start from a
                    ' fresh copy and not the object given to the backup container. Then the Group
                    ' and Private boxes in B02's box list are handed to the Public owner. A False
                    ' result ends with CHANGE_BOX_OWNER. Only the regular path has this step.
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                ' 18.10.17 ACR-2255対応
                'セキュリティが高なら強制的に変更を行う
                CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceData.Authentication.AuthSetting)
                'RestoreAuthenticationDataは呼ばない（WindowsのためコピーしたUserBox情報を削除する対応は不要）
                ''サーバー認証の場合、全てを元に０クリア=>Write実行
                ''ボックスリストアはWriteUserAuthData内部で実施

                ' 18.10.17 ACR-2255対応
                If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") = False Then
                    ' ForceChangeForSecurityHigh has already adjusted DeviceData's AuthSetting
                    ' according to B02's Security, so every later check on DeviceData's
                    ' AuthSetting reads the adjusted values. Unless the restored type is
                    ' "DeviceAndExtServer", the no-auth copy is written first. The target itself
                    ' is written second in every case.
                    If WriteAuthentication(m_NoAuthDevice, _IsSupportIPFilterSetting) = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                    ' B02 is replaced with a copy of DeviceData only on this branch. With
                    ' "DeviceAndExtServer" the no-auth write is skipped and B02 keeps the data
                    ' read before.
                    m_targetDevice.DeviceDataB02 = m_targetDevice.DeviceData.Copy
                End If

                '認証設定を行う
                If WriteAuthentication(m_targetDevice, _IsSupportIPFilterSetting) = False Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' All tracks, then all users, are deleted before anything is registered. Each
                ' delete runs only when its mode is on in the restored AuthSetting.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    If DeleteTrackAll(False) = False Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    If DeleteUserAll(False) = False Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If

                End If

                Dim _TrackRestoreData As New Hashtable
                ' Tracks are registered first and their counters written afterwards, and both
                ' steps come before any user step.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    '追加認証設定
                    If RegistTrackSetting(m_targetDevice.DeviceData.Authentication.TrackCollection) = False Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                    RaiseEvent NextProgress(70)
                    'トラックカウンター書込
                    If SetTrackCounter(m_targetDevice.DeviceData.Authentication.TrackCollection) = False Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If

                End If

                ' User steps run only with user authentication on. UserEditForRestore first clears
                ' card and biometric data that fail its checks, then the users are registered with
                ' the restored AuthMode, followed by their counters.
                If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    'ユーザ認証設定

                    ' 2020/10/23 Security_high時のバックアップファイルに含まれる戻しアカウントのPWを空にする
                    UserEditForRestore(m_targetDevice)

                    RaiseEvent NextProgress(75)

                    If RegistUserAuthSetting(m_targetDevice.DeviceData.Authentication.UserCollection, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If
                    ' ユーザーカウンタ書込
                    If SetUserCounter(m_targetDevice.DeviceData.Authentication.UserCollection) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    'バージョンアップ時の移行対応
                    '認証機能ON→認証機能OFF、ジョブストアON（自動継続を考慮）の場合にjob_store_modeをOFF
                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                        'ユーザー認証設定がOFF
                        If m_targetDevice.DeviceData.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication = False Then
                            '通常データと認証データに不整合が発生(認証機能ON→認証機能OFF、ジョブストアON)
                            'どちらかがON
                            If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                                'jobstoremode=ONならOFF
                                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = True Then
                                    ' Example: the restored DeviceAuthMethod is "None" and
                                    ' TrackMode has no user authentication, while B02's method is
                                    ' "CardAuth" with job store on. The restored job store flag is
                                    ' then set to False before the authentication device setting
                                    ' is written. If B02's method is "None" or its job store is
                                    ' off, the flag is left alone.
                                    m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
                                End If
                            End If
                        End If
                    End If

                    ' With authentication device restore on, the restored setting is written.
                    ' Otherwise B02's setting is put back to the copy taken before the first
                    ' write, so the method checked next is the one the device had.
                    If m_CanRestoreAuthDevice Then

                        If Not WriteDevicePermanentSetting_AuthDevice() Then
                            LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
                            Return False
                        End If

                    Else
                        '認証デバイスの設定が復旧範囲外の場合、旧バックアップのDeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSettingを復旧元のデータに書き換える
                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = _AuthDeviceSetting.Copy
                    End If

                    ' The method now in B02 decides how authentication data is written. For
                    ' "CardAuth" without authentication device restore, and with the device
                    ' already on "CardAuth", users are first filtered by CnvCard to the card types
                    ' the device enables. For "BiometricAuth" a registration list is built from
                    ' the users. Any other method writes no authentication data here.
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                        If Not m_CanRestoreAuthDevice Then
                            If _DeviceAuthMethod = "CardAuth" Then
                                m_targetDevice.DeviceData.Authentication.UserCollection = CnvCard(m_targetDevice.DeviceData.Authentication.UserCollection, _EnableCardTypeList)
                            End If
                        End If
                        If WriteUserAuthData(m_targetDevice.DeviceData.Authentication.UserCollection, True) = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    ElseIf m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then

                        Dim _RegistBiometricUserCollection As Device.UserAuth.CUserInfoCollection = Nothing
                        _RegistBiometricUserCollection = CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceData.Authentication.UserCollection)

                        If WriteUserAuthData(_RegistBiometricUserCollection, True) = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If

                    End If
                End If


                '参照ライセンスタイプ
                If m_CanRestoreReferLicence AndAlso isModifiedReferLicenceSetting() Then
                    ' The licence reference is written only when requested and when
                    ' isModifiedReferLicenceSetting reports a change. B02 receives the restored
                    ' setting before the write.
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                    If Not WriteDevicePermanentSetting_ReferLicence() Then
                        LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                        Return False
                    End If
                End If

                ' With the public user on in the restored AuthSetting, a public user is built from
                ' the target with the VLAN flag False and written. A failure is reported as
                ' SET_AUTHSETTING.
                If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' 13.10.16 テスト担当者様指摘対応：UPSL_ 1225
                    ' Publicユーザは自動生成
                    Dim CreatePublicInfo As Device.UserAuth.CUserInfo = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice, False)

                    'Publicユーザー書込
                    If WritePublicUser(CreatePublicInfo) = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                ' Written From Restore Operator Level Setting
                If WriteOperationLevelSetting() = False Then
                    ' A failed operation level write is reported as GET_OPTION.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                'ここでバックアップファイルは完全に不要になるのでhddの外に退避せずにこの場で消してしまう
                'messageでもいいのだが、ローカルファイルなのだとするならば意味がない。
                RaiseEvent NextProgress(90)

                '#### ファイル削除 ####
                System.IO.File.Delete(_ErrorInfomation)
                ' Every write has succeeded at this point, and the local backup file was deleted
                ' just above. Rereads start here: authentication for both areas, then address and
                ' admin data when those functions are loaded, then the boxes.
                If GetAuthData() = False Then
                    Return False
                End If
                If GetAuthDataVLAN() = False Then
                    Return False
                End If
                'ここまで完全に復旧作業は終了
                'アドレス帳

                '機能有効の場合
                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.ADDRESS) Then
                    '対応機能・オプションが対応している場合
                    If GetAddressData() = False Then
                        Return False
                    End If
                End If

                ' 複数部門管理機能HT-C無しの装置では管理データB01が取得できないため、こちらを先に行う。
                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.ADMIN) Then
                    'Sharpの場合、box情報はadmindataの下に存在
                    '管理データ
                    If GetAdminData() = False Then
                        Return False
                    End If
                End If
                ''BOX情報
                RaiseEvent NextProgress(98)

                ''box情報取得失敗
                If GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                    ' The number of boxes requested is B02's MaxNumberOfBox, converted with
                    ' Convert.ToInt32. A value that cannot be converted throws, and the exception
                    ' goes to the Catch.
                    Return False
                End If

                ' Only the Authentication parts of the result's B02 areas are updated here.
                ' Execute rebuilds the rest of the result after this method returns True.
                m_ResultDevice.DeviceDataB02VLAN.Authentication = m_targetDevice.DeviceDataB02VLAN.Authentication.Copy
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.ADDRESS) Then
                    '対応機能・オプションが対応している場合
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    ' Box names in the abbreviated and program-key address entries have been
                    ' updated from the reread box list. The result's B02 address book is then
                    ' replaced by them.
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                End If


                ' Any exception in the Try is caught, and the function then returns False, the
                ' default for Boolean, with SET_AUTHSETTING unless a step set LastError. Finally still runs.
                Return True
            Catch ex As Exception
                If LastError = ESDKLIBERROR.NO_ERROR Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                End If
            Finally
                '異常が発生した時の処理
                Try
                    ' Cleanup runs on every exit from the Try. After a failure with a backup path
                    ' set, SuperRestoreInfo is enabled and given the file name without its folder.
                    ' Conflict errors are logged as "ConflictData", and any other error fetches
                    ' the device's last API error.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        If Not _ErrorInfomation.Equals("") Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim _FileInfo As New System.IO.FileInfo(_ErrorInfomation)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = _FileInfo.Name
                        End If
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_MARKETAREA
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                            Case Else
                                GetLastOpenApiError()
                        End Select
                    End If

                    ' HDDのロック解除
                    ExitDeviceLock()

                    ' The device is unlocked first. Then, with the configured waits between the
                    ' steps, the status is read and the session is logged out.
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' デバイス情報設定
                    GetDeviceStatus()

                    ' ログアウト
                    Logout()

                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If


                    ' The footer reports success or error from LastError before the logger closes.
                    ' The inner Try swallows any cleanup exception, so the value already chosen by
                    ' the Try or the Catch is what the function returns.
                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        MyLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        MyLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    ' 19.07.19 http対応候補
                    ' ドル箱現象対応・プロトコルタイムアウト対応
                    'Disposeリソース処理
                    MyLogger.Close()
                Catch ex2 As Exception

                End Try

            End Try

        End Function

#Region "VLAN対応版の15統合製品用書込処理"

        ''' <summary>
        ''' デバイス情報書込処理
        ''' </summary>
        ''' <returns>書込成否</returns>
        ''' <remarks>復旧機能をここに集約
        ''' <para>作成情報：20/04/30</para>
        ''' <para>更新履歴：----/--/-- ----</para>
        ''' </remarks>
        Public Function WriteDeviceInfoVLAN() As Boolean
            ' Follows the same sequence as WriteDeviceInfo for the VLAN area, with these
            ' differences. Authentication is read with GetAuthDataVLAN and compared through
            ' DeviceDataB02VLAN. There is no box owner change and no track step. The no-auth copy
            ' changes only AuthMode. User steps use the VLAN helpers. The security, market area,
            ' IP filter, licence, operation level and box count steps still read the regular
            ' areas.
            Dim _ErrorInfomation As String = ""  'エラー情報

            '開始処理
            LastError = ESDKLIBERROR.NO_ERROR    '-処理中にエラー値が設定されることを考えて、ここで初期化が必須.
            RaiseEvent NextProgress(20)
            MyLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))
            '接続
            If Connect(m_DeviceManagementInfo) = False Then
                LastError = ESDKLIBERROR.CONNECT
                MyLogger.Close()
                Return False
            End If
            RaiseEvent NextProgress(30)
            'ログイン
            If Login() = False Then
                LastError = ESDKLIBERROR.LOGIN
                MyLogger.Close()
                Return False
            End If
            'ログイン後のログ
            If AFTER_LOGIN_WAIT <> 0 Then
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If
            '対応機能取得
            If GetDeviceInfo_SupportFunction() = False Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                myLogger.Close()
                Return False
            End If

            Try
                'デバイスデータロック
                If EnterDeviceLock() = False Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                ' 19.07.19 http対応候補
                ' ドル箱現象対応・プロトコルタイムアウト対応
                ' 監査ログの状態を取得
                Dim _LogStatus As EAuditLogStatus
                If GetAuditLogStatus(_LogStatus) = False Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                Else
                    ' LogIsFullならエラーに
                    If _LogStatus = 0 Then
                        Dim Msg As CMessageBox = New CMessageBox
                        RaiseEvent PauseProgress(True)
                        CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                        RaiseEvent PauseProgress(False)
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    ElseIf _LogStatus = EAuditLogStatus.NearFull Then
                        Dim Msg As CMessageBox = New CMessageBox
                        RaiseEvent PauseProgress(True)
                        If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = Windows.Forms.DialogResult.No Then
                            RaiseEvent PauseProgress(False)
                            LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        Else
                            RaiseEvent PauseProgress(False)
                        End If
                    End If
                End If

                RaiseEvent NextProgress(40)
                ' 共通管理データ取得
                If GetAdminDataCommon() = False Then
                    Return False
                End If

                '現在の認証方式を取得
                If GetAuthDataVLAN() = False Then
                    Return False
                End If
                '製品間においても認証方式が一致していない場合エラー
                If m_targetDevice.DeviceDataB02VLAN.Authentication.Equals(m_BeforeDeviceDataVLAN.Authentication) = False Then
                    ' VLAN authentication is compared with m_BeforeDeviceDataVLAN, the snapshot
                    ' Execute took from DeviceDataB02VLAN before this call.
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' The authentication device setting, its method and the card list are taken from
                ' B02VLAN before any write. They have the same later uses as in WriteDeviceInfo.
                Dim _AuthDeviceSetting As Device.AdminSetting.Permanent.CAuthDeviceSetting = m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy

                Dim _DeviceAuthMethod As String = m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                Dim _EnableCardTypeList As Device.AdminSetting.Permanent.Parameter.CEnableCardTypeList = Nothing
                If _DeviceAuthMethod = "CardAuth" Then
                    _EnableCardTypeList = m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Copy
                End If

                ' 19.07.18 http対応
                ' セキュリティの確認
                With m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
                    ' 読み込み情報とセキュリティレベルやパスワードが異なる場合はエラー
                    If Not .SecurityLevel.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) OrElse _
                        Not .PasswordAgreement.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) Then
                        ' This check reads the regular areas, not the VLAN ones, so the VLAN
                        ' restore also stops when the regular security settings differ.
                        LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                        Return False
                    End If
                End With

                ''現在のマーケットエリアがリストアデータの復旧元と一致しない場合はエラー.
                '' ACR-1391 $A365
                If Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If
                ' The IP filter flag also comes from the regular B02 area and is passed to both
                ' VLAN authentication writes.
                Dim _IsSupportIPFilterSetting As Boolean = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting

                RaiseEvent NextProgress(50)
                ' Set Restore Information
                m_targetDevice.DeviceDataVLAN = m_AfterDeviceDataVLAN.Copy

                'デバイス情報
                RaiseEvent NextProgress(60)

                '＊＊＊＊＊＊＊＊＊＊ Case:デバイス情報書き込み ＊＊＊＊＊＊＊＊＊＊
                'スーパー復旧用SDKログファイル生成
                _ErrorInfomation = m_DataFolder & System.IO.Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(
                    m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.LIFECYCLE)

                ' The backup covers the whole target device, both areas, with the same LIFECYCLE
                ' type, key and file naming as the regular path.
                Dim isSuccess As Boolean = CBackupDataFactory.SaveWithCryptoTo(
                    CBackupDataFactory.CreateSystemBackupContainer(
                    CConvertUtil.ConvertDeviceManagementInfo(m_DeviceManagementInfo),
                    m_targetDevice,
                    CBackupConst.EFunctionType.LIFECYCLE),
                _ErrorInfomation, m_CryptoKey)

                If isSuccess = False Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If

                ' Set Restore Information
                m_targetDevice.DeviceDataVLAN = m_AfterDeviceDataVLAN.Copy

                ' 18.10.17 ACR-2255対応
                'セキュリティが高なら強制的に変更を行う
                'VLANは無線しかないためセキュリティの概念がない
                'restoreAuthenticationもしないため、影響なし
                CAuthDataUtility.ForceChangeForSecurityHigh(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting)

                ' 18.10.17 ACR-2255対応
                If m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") = False Then
                    ' The no-auth copy used here has only its VLAN AuthMode set to "None". After
                    ' this write, B02VLAN receives a copy of DeviceDataVLAN, and the target's own
                    ' VLAN settings are written next in every case.
                    If WriteAuthenticationVLAN(m_NoAuthDevice, _IsSupportIPFilterSetting) = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                    m_targetDevice.DeviceDataB02VLAN = m_targetDevice.DeviceDataVLAN.Copy
                End If

                If WriteAuthenticationVLAN(m_targetDevice, _IsSupportIPFilterSetting) = False Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' The VLAN path deletes users only. All users are removed before the same
                ' condition lets them be registered again.
                If isUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) Then
                    If DeleteUserAllVLAN(False) = False Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If

                End If

                If isUserAuthOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) Then
                    'ユーザ認証設定

                    ' 2020/10/23 Security_high時のバックアップファイルに含まれる戻しアカウントのパスワードを空にする
                    UserEditForRestore(m_targetDevice, True)

                    ' UserEditForRestore is called with True, so it reads the VLAN user collection
                    ' and the VLAN authentication data types.
                    RaiseEvent NextProgress(80)

                    If RegistUserAuthSettingVLAN(m_targetDevice.DeviceDataVLAN.Authentication.UserCollection, m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.AuthMode) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    ' ユーザーカウンタ書込
                    If SetUserCounterVLAN(m_targetDevice.DeviceDataVLAN.Authentication.UserCollection) = False Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    'バージョンアップ時の移行対応
                    '認証機能ON→認証機能OFF、ジョブストアON（自動継続を考慮）の場合にjob_store_modeをOFF
                    If m_targetDevice.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then

                        '通常データと認証データに不整合が発生(認証機能ON→認証機能OFF、ジョブストアON)
                        'どちらかがON
                        If Not m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                            'jobstoremode=ONならOFF
                            If m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = True Then
                                ' Unlike the regular path, no TrackMode condition is checked. The
                                ' VLAN method being "None" is enough, together with B02VLAN's
                                ' method not being "None" and its job store being on.
                                m_targetDevice.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
                            End If
                        End If
                    End If

                    If m_CanRestoreAuthDevice Then

                        If Not WriteDevicePermanentSetting_AuthDeviceVLAN() Then
                            LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
                            Return False
                        End If

                    Else
                        '認証デバイスの設定が復旧範囲外の場合、旧バックアップのDeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSettingを復旧元のデータに書き換える
                        m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = _AuthDeviceSetting.Copy
                    End If

                    ' The method now in B02VLAN, written or put back, decides between card and
                    ' biometric authentication data writes, as in the regular path, using the VLAN
                    ' write helper.
                    If m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                        If Not m_CanRestoreAuthDevice Then
                            If _DeviceAuthMethod = "CardAuth" Then
                                m_targetDevice.DeviceDataVLAN.Authentication.UserCollection = CnvCard(m_targetDevice.DeviceDataVLAN.Authentication.UserCollection, _EnableCardTypeList)
                            End If
                        End If
                        If WriteUserAuthDataVLAN(m_targetDevice.DeviceDataVLAN.Authentication.UserCollection, True) = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    ElseIf m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then

                        Dim _RegistBiometricUserCollection As Device.UserAuth.CUserInfoCollection = Nothing
                        _RegistBiometricUserCollection = CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(m_targetDevice.DeviceDataVLAN.Authentication.UserCollection)

                        If WriteUserAuthDataVLAN(_RegistBiometricUserCollection, True) = False Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If

                    End If
                End If


                '参照ライセンスタイプ
                If m_CanRestoreReferLicence AndAlso isModifiedReferLicenceSetting() Then
                    ' The licence reference uses the regular areas on this path too.
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy()
                    If Not WriteDevicePermanentSetting_ReferLicence() Then
                        LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                        Return False
                    End If
                End If

                ' The public user is built with the VLAN flag True and written with the VLAN
                ' helper.
                If isPublicOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) Then
                    ' 13.10.16 テスト担当者様指摘対応：UPSL_ 1225
                    ' Publicユーザは自動生成
                    Dim CreatePublicInfo As Device.UserAuth.CUserInfo = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice, True)

                    'Publicユーザー書込
                    If WritePublicUserVLAN(CreatePublicInfo) = False Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                ' Written From Restore Operator Level Setting
                If WriteOperationLevelSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                'ここでバックアップファイルは完全に不要になるのでhddの外に退避せずにこの場で消してしまう
                'messageでもいいのだが、ローカルファイルなのだとするならば意味がない。
                RaiseEvent NextProgress(90)

                '#### ファイル削除 ####
                System.IO.File.Delete(_ErrorInfomation)
                ' Both areas are read again here, as in the regular path. The VLAN result parts
                ' then come from B02VLAN.
                If GetAuthData() = False Then
                    Return False
                End If
                If GetAuthDataVLAN() = False Then
                    Return False
                End If
                'ここまで完全に復旧作業は終了
                'アドレス帳

                '機能有効の場合
                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.ADDRESS) Then
                    '対応機能・オプションが対応している場合
                    If GetAddressData() = False Then
                        Return False
                    End If
                End If

                ' 複数部門管理機能HT-C無しの装置では管理データB01が取得できないため、こちらを先に行う。
                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.ADMIN) Then
                    'Sharpの場合、box情報はadmindataの下に存在
                    '管理データ
                    If GetAdminData() = False Then
                        Return False
                    End If
                End If
                ''BOX情報
                RaiseEvent NextProgress(98)

                ''box情報取得失敗
                If GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                    Return False
                End If

                m_ResultDevice.DeviceDataB02VLAN.Authentication = m_targetDevice.DeviceDataB02VLAN.Authentication.Copy
                m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy

                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.ADDRESS) Then
                    '対応機能・オプションが対応している場合
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    ' The box names in B02VLAN's address collections are updated from the regular
                    ' box list. Both B02 address books are then copied into the result.
                    m_ResultDevice.DeviceDataB02VLAN.Address = m_targetDevice.DeviceDataB02VLAN.Address.Copy
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                End If

                Return True
            Catch ex As Exception
                If LastError = ESDKLIBERROR.NO_ERROR Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                End If
            Finally
                '異常が発生した時の処理
                Try
                    ' Same cleanup as WriteDeviceInfo: the backup file is recorded, the error is
                    ' logged, the device is unlocked, the status is read, the session logs out and
                    ' the logger closes.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        If Not _ErrorInfomation.Equals("") Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim _FileInfo As New System.IO.FileInfo(_ErrorInfomation)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = _FileInfo.Name
                        End If
                        Select Case LastError
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_MARKETAREA
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                log("ConflictData", False)
                            Case ESDKLIBERROR.CONFLICT_AUTHDATA
                                log("ConflictData", False)
                            Case Else
                                GetLastOpenApiError()
                        End Select
                    End If

                    ' HDDのロック解除
                    ExitDeviceLock()

                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' デバイス情報設定
                    GetDeviceStatus()

                    ' ログアウト
                    Logout()

                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If


                    If LastError = ESDKLIBERROR.NO_ERROR Then
                        MyLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        MyLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If

                    ' ACR側と異なりここに置かないとマズい？
                    'Disposeリソース処理
                    MyLogger.Close()
                Catch ex2 As Exception

                End Try

            End Try

        End Function

#End Region

        ''' <summary>
        ''' バックアップ情報に含まれているICカードタイプリストを改変して返す
        ''' デバイス側のICカードタイプリストに含まれないICタイプを削除する
        ''' </summary>
        ''' <param name="EnableCardType">ICカードタイプリスト</param>
        ''' <remarks>作成情報：09/02/10</remarks>
        Private Function CnvCard(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection, ByVal EnableCardType As Device.AdminSetting.Permanent.Parameter.CEnableCardTypeList) As Device.UserAuth.CUserInfoCollection

            ' Returns a new collection with copies of only those users whose
            ' UserAuthData.DeviceAuthMethod is "CardAuth" and whose CardType is among the enabled
            ' card types. Example: with Felica and Mifare enabled, a CardAuth user with Mifare is
            ' kept, one with Hid is dropped, and a user with another method is dropped as well. An
            ' empty card list gives an empty collection.
            Dim _UserInfoCollectionOut As New Device.UserAuth.CUserInfoCollection
            Dim _EnableCardTypeList As New Hashtable
            Dim _UserInfo As Device.UserAuth.CUserInfo

            ' The Hashtable is keyed by index only to collect the enabled CardType values. Lookups
            ' go through ContainsValue, so duplicate card types do no harm.
            For ii As Integer = 0 To EnableCardType.Count - 1
                _EnableCardTypeList(ii) = EnableCardType(ii).CardType
            Next

            For ii As Integer = 0 To _UserInfoCollection.Count - 1
                _UserInfo = _UserInfoCollection.Item(ii)
                If _UserInfo.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                    If _EnableCardTypeList.ContainsValue(_UserInfo.UserAuthData.CardType) Then
                        _UserInfoCollectionOut.Add(_UserInfo.Copy)
                    End If
                End If
            Next
            Return _UserInfoCollectionOut

        End Function

        'デフォルトボックス削除方法
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

        ''' <summary>
        ''' ユーザーボックスのタイプをPublicにする
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean

            ' Sends one AppReqChangeUserBoxOwner request per Group or Private box, with Public as
            ' the new owner. Boxes with other attributes are skipped. Each request carries
            ' m_AuthKey and m_LockKey from the current session.
            Dim strXml As String
            Dim _BoxChangeOwnerRequest As String
            Dim _StartNo As Integer = 0                 ' <- ユーザボックスのスタート番号
            ' _StartNo and _Number are passed unchanged to every request.
            Dim _Number As Integer = 1000               ' <- 要求件数

            Dim BoxInfo As CBoxInfo

            Dim Result As Boolean = True

            Try
                '1BOX毎に設定変更処理を実施します
                '設定する権限がPublicなのか自分自身のTrackIDなのかを設定します
                For i As Integer = 0 To oUserBoxList.Count - 1
                    BoxInfo = oUserBoxList(i)

                    'GroupまたはPrivateの場合のみ実施する
                    If BoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or BoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                        Dim OwnerTrackID As String
                        ' Private boxes get TrackID "1" in the request, and Group boxes keep their
                        ' own TrackID.
                        If BoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            OwnerTrackID = "1"  'publicの場合、trackidは１にすればOK
                            'OK.
                        Else
                            OwnerTrackID = BoxInfo.TrackID
                        End If
                        ' ユーザーボックスをPublicにするXmlの作成
                        _BoxChangeOwnerRequest = String.Format( _
                            "<AppReqChangeUserBoxOwner>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<LockKey>{1}</LockKey>" & _
                            "<NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName>" & _
                            "<ServerIndex>1</ServerIndex><TrackID>{2}</TrackID>" & _
                            "</NewOwnerInfo>" & _
                            "<BoxInfo><BoxID>{3}</BoxID></BoxInfo>" & _
                            "</AppReqChangeUserBoxOwner>", _
                            m_AuthKey, m_LockKey, OwnerTrackID, BoxInfo.BoxID)

                        'Xmlのlog書き込み（認証キーは伏せ字）
                        myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_In", _BoxChangeOwnerRequest.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>****</AuthKey>"))

                        '装置にメッセージを投げる
                        strXml = m_Req.Request("AppReqChangeUserBoxOwner", _StartNo, _Number, _BoxChangeOwnerRequest)

                        'Xmlのlog書き込み
                        myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_Out", strXml)

                        ' The raw response is kept in m_Response. If it is not an Ack, m_Fault
                        ' receives the fault, which LastSdkErrorInfo reports, and the failure is
                        ' logged with the box ID.
                        m_Response = strXml

                        'Ack確認
                        If CMessageUtility.IsAck(strXml, m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(strXml, m_MessageNamespace)
                            Me.log("ChangeBoxTypeToPublic", False, BoxInfo.BoxID, "Public")

                            ' With CanContinueBoxChange set, the loop moves on to the next box, so
                            ' the method can still return True after some boxes failed. Otherwise
                            ' the first failure returns False at once. Example: with three boxes
                            ' and the second rejected, boxes one and three are changed and True is
                            ' returned.
                            If CanContinueBoxChange = True Then
                                Continue For
                            Else
                                Return False
                            End If

                        End If

                        Me.log("ChangeBoxTypeToPublic", True, BoxInfo.BoxID, "Public")

                    End If

                Next 'オブジェクトリストをループ

            Catch ex As Exception
                ' An exception ends the loop, returns False and is logged with "Exception" in
                ' place of a box ID.
                Result = False
                Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            Return Result

        End Function

        Public Event NextDevice(ByVal sStatus As String) Implements IComExecutable.NextDevice

        ''' <summary>
        ''' 他製品同一 認証Card種がBackupと異なる場合はエラーとする出来の悪い判定。作り直し。
        ''' </summary>
        ''' <param name="_UseInfo">全認証モードでユーザー情報</param>
        ''' <returns>boolean</returns>
        ''' <remarks>作成情報： 2020/07/22</remarks>
        Private Function IsConflictCardAuth4NotRestoreDevice(ByVal _UseInfo As Device.UserAuth.CUserInfo, ByVal _CurrentDevice As DataObjectV71.Device.CDeviceData) As Boolean

            Dim _Result As Boolean
        End Function

        ''' <summary>
        ''' 復元する認証デバイスの状態とバックアップファイル情報の差異がないかをチェックする
        ''' </summary>
        ''' <param name="_Device">復元対象のデバイス</param>
        ''' <param name="_CurrentDevice">デバイスのリアルタイム情報ではなく取得した中のバックアップ情報を渡すが同じになる</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function IsConflictCardAuth(ByVal _Device As Device.CDeviceData, ByVal _CurrentDevice As Device.CDeviceData) As Boolean
            Dim _Result As Boolean = True '無条件ENDの時の行き場所がなくなるので

            Try
                'AuthDeviceSetting後でレントゲン作る。同時にカードリーダー無シの場合は通常一般バックアップしかと
                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("ON") OrElse _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("ON") Then
                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType Is Nothing Then
                        _Result = True
                    Else
                        ' 新しいカードを追加の場合は、switchに追加してください
                        Select Case _Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                            Case "FcfCampus"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfCampus Then
                                    'OK
                                Else
                                    _Result = True
                                End If
                            Case "FcfGeneral"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfGeneral Then
                                    'OK
                                Else
                                    _Result = True
                                End If
                            Case "Felica"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFelica Then
                                    'OK
                                Else
                                    _Result = True
                                End If
                            Case "Hid"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableHid Then
                                    'OK
                                Else
                                    _Result = True
                                End If

                            Case "LegicPid"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableLegicPid Then
                                    'OK
                                Else
                                    _Result = True
                                End If
                            Case "Mifare"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifare Then
                                    'OK
                                Else
                                    _Result = True
                                End If

                            Case "MifarePid"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifarePid Then
                                    'OK
                                Else
                                    _Result = True
                                End If

                            Case "Ssfc"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableSsfc Then
                                    'OK
                                Else
                                    _Result = True
                                End If

                            Case "Multiple"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMultiple Then
                                    'OK
                                Else
                                    _Result = True
                                End If

                            Case "Android"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableAndroid Then
                                    'OK
                                Else
                                    _Result = True
                                End If
                            Case Else
                                _Result = True
                        End Select

                    End If
                Else
                    _Result = True
                End If

            Catch ex As Exception
                _Result = True
            End Try

            Return _Result
        End Function

        Private Function IsConflictBioAuth(ByVal _Device As Device.CDeviceData, ByVal _CurrentDevice As Device.CDeviceData) As Boolean
            Dim _Result As Boolean = True     '無条件ENDの時の行き場所がない

            Try
                'BiometricAuthDeviceType後でレントゲンも
                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") Then
                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                        _Result = True
                    Else
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals(_Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) Then
                            _Result = True
                        End If
                    End If
                Else
                    _Result = True
                End If

            Catch ex As Exception
                _Result = True
            End Try

            Return _Result

        End Function
        ''' <summary>
        ''' 認証デバイス毎の設定をユーザー情報から消去する
        ''' </summary>
        ''' <param name="_User">全認証モードでユーザー情報</param>
        ''' <param name="deviceAuthType">認証方式</param>
        ''' <returns>boolean</returns>
        ''' <remarks>作成情報：09/03/09</remarks>
        Private Function UserEditForCardType( _
        ByRef _User As Device.UserAuth.CUserInfo, _
        ByVal deviceAuthType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum _
        ) As Boolean

            ' Compares a device-side authentication data type with the user's data type of the
            ' same name. The two enums are separate types, so each pair is compared in its own
            ' Case. None, an unlisted type or a user whose type differs gives False. The user is
            ' passed ByRef but is not changed.
            Select Case deviceAuthType
                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    If _User.UserAuthData.AuthDataType = DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric Then
                        Return True
                    End If
                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                    If _User.UserAuthData.AuthDataType = DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica Then
                        Return True
                    End If
                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                    If _User.UserAuthData.AuthDataType = DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare Then
                        Return True
                    End If
                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                    If _User.UserAuthData.AuthDataType = DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Hid Then
                        Return True
                    End If
                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                    If _User.UserAuthData.AuthDataType = DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral Then
                        Return True
                    End If
                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                    If _User.UserAuthData.AuthDataType = DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus Then
                        Return True
                    End If
                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                    If _User.UserAuthData.AuthDataType = DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc Then
                        Return True
                    End If
                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Legicpid
                    If _User.UserAuthData.AuthDataType = DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Legicpid Then
                        Return True
                    End If
                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                    If _User.UserAuthData.AuthDataType = DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid Then
                        Return True
                    End If
                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If _User.UserAuthData.AuthDataType = DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass Then
                        Return True
                    End If
                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    If _User.UserAuthData.AuthDataType = DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FelicaPrivate Then
                        Return True
                    End If
                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    If _User.UserAuthData.AuthDataType = DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Multiple Then
                        Return True
                    End If
                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                    If _User.UserAuthData.AuthDataType = DataObjectV71.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Android Then
                        Return True
                    End If
            End Select
            '行き場なしの最終判定

            Return False


        End Function

        ''' <summary>
        ''' 正規のデバイス情報以外の項目を検索削除する
        ''' </summary>
        ''' <param name="_Device">復元対象のデバイス</param>
        ''' <param name="_IsVlanDetail">VLAN領域を対象とするか</param>
        ''' <returns>boolean</returns>
        ''' <remarks>作成情報：09/03/09</remarks>
        Private Function UserEditForRestore( _
        ByRef _Device As CDevice, Optional ByVal _IsVlanDetail As Boolean = False _
        ) As Boolean

            ' The callers here ignore the result. What matters is the in-place change to the users
            ' of the collection that was passed.
            Dim _Result As Boolean = True
            Try


                Dim _UserInfoCollection As Device.UserAuth.CUserInfoCollection
                Dim _SecondAuthMode As DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
                Dim _FirstAuthMode As DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
                ' The flag picks the VLAN or regular user collection and the matching first and
                ' second authentication data types. The biometric device-type comparison below
                ' reads the regular areas in both cases.
                If _IsVlanDetail Then
                    _UserInfoCollection = _Device.DeviceDataVLAN.Authentication.UserCollection
                    _FirstAuthMode = Me.GetAuthDataTypeVLAN
                    _SecondAuthMode = Me.GetAuthDataType2VLAN
                Else
                    _UserInfoCollection = _Device.DeviceData.Authentication.UserCollection
                    _FirstAuthMode = Me.GetAuthDataType
                    _SecondAuthMode = Me.GetAuthDataType2
                End If

                For Each _User As Device.UserAuth.CUserInfo In _UserInfoCollection
                    'データがある = ID/PASS or Card or バイオ
                    If _User.UserAuthData.AuthData Is Nothing = False AndAlso _User.UserAuthData.AuthData.Length > 0 Then
                        ' 認証モードの一致チェック
                        Dim _UserTargetAuthMode As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        ' With a Biometric first type, users keep their data only when the
                        ' biometric device type in DeviceData equals the one in B02. Otherwise
                        ' card data, biometric data and AuthData are cleared. The target type
                        ' stays None, so the second Select changes nothing for these users.
                        Select Case _FirstAuthMode
                            Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                'ここは特殊  AUTH_METHOD_BIOAUTHのときは機種が違うとFalse
                                If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType =
                                     _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType Then
                                    'OK
                                Else
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If

                            Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                                ''IDPASSで全ての認証をキャンセル：Pass NO OK
                            Case Else
                                ' For any other first type, the user's data type is tested against
                                ' it. If it does not match, the second type is tried only when it
                                ' is Biometric or None. Example: with first Felica, second
                                ' Biometric and user data Biometric, the target becomes Biometric
                                ' and the user is kept as is.
                                If UserEditForCardType(_User, _FirstAuthMode) Then
                                    _UserTargetAuthMode = _FirstAuthMode
                                ElseIf _SecondAuthMode = DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric _
                                            OrElse _SecondAuthMode = DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                                    If UserEditForCardType(_User, _SecondAuthMode) Then
                                        _UserTargetAuthMode = _SecondAuthMode
                                    End If
                                End If
                        End Select

                        'データが合わない場合は消去
                        Select Case _UserTargetAuthMode
                            ' The chosen type must agree with the user's CardType string. A
                            ' mismatch clears card and biometric data and empties AuthData.
                            ' Example: with target Felica and CardType "Mifare", the user is
                            ' cleared. A target of None, meaning nothing matched, changes nothing.
                            Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                'OK

                            Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica   'AUTH_FELICA = "01"
                                If _User.UserAuthData.CardType = "Felica" Then
                                    'OK
                                Else
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare 'AUTH_MIFARE = "02"
                                If _User.UserAuthData.CardType = "Mifare" Then
                                    'OK
                                Else
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid 'AUTH_HID = "04"
                                If _User.UserAuthData.CardType = "Hid" Then
                                    'OK
                                Else
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral 'AUTH_FCFGENERAL = "08"
                                If _User.UserAuthData.CardType = "FcfGeneral" Then
                                    'OK
                                Else
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus    'AUTH_FCFCAMPUS = "09"
                                If _User.UserAuthData.CardType = "FcfCampus" Then
                                    'OK
                                Else
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc 'AUTH_SSFC = "07"
                                If _User.UserAuthData.CardType = "Ssfc" Then
                                    'OK
                                Else
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Legicpid 'AUTH_LEGICPID = "06"
                                ' The enum member Legicpid is compared with the exact string
                                ' "LegicPid", as given here.
                                If _User.UserAuthData.CardType = "LegicPid" Then
                                    'OK
                                Else
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid  'AUTH_MIFAREPID = "05"
                                If _User.UserAuthData.CardType = "MifarePid" Then
                                    'OK
                                Else
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                                If _User.UserAuthData.CardType = "FelicaPrivate" Then
                                    'OK
                                Else
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                If _User.UserAuthData.CardType = "HidIClass" Then
                                    'OK
                                Else
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                                If _User.UserAuthData.CardType = "Multiple" Then
                                    'OK
                                Else
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                                If _User.UserAuthData.CardType = "Android" Then
                                    'OK
                                Else
                                    _User.AuthUserSetting.CardAuthData = Nothing
                                    _User.AuthUserSetting.BiometricAuthData = Nothing
                                    _User.UserAuthData.AuthData = ""
                                End If
                            Case Else
                                'なんもしない
                        End Select
                        'なにもしない
                    Else
                        ' Users without AuthData lose their card and biometric data, and AuthData
                        ' is left as it is.
                        _User.AuthUserSetting.CardAuthData = Nothing
                        _User.AuthUserSetting.BiometricAuthData = Nothing
                    End If
                Next
            Catch ex As Exception
                _Result = True
            End Try

            Return _Result

        End Function

        ''' <summary>
        ''' ボックス削除方法の設定
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal value As EUserBoxDeleteOption)
                ' Stores the option in myBoxDeleteOption, which starts as E_Public.
                myBoxDeleteOption = value
            End Set
        End Property

#End Region

    End Class

End Namespace
