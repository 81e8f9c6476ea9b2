Option Explicit On

Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV74
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Gui
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports System.IO


Namespace SdkLibV74.ComSequence
    Public Class CAuthRestoreWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

#Region "Private"

        ''' <summary>
        ''' Device handed back to the caller through the Device property. Execute first sets it to a
        ''' copy of the target device. The write function replaces its B02 authentication (and
        ''' address) sections after re-reading the device. On success Execute then rebuilds its
        ''' DeviceData and B01/B02 sections. On failure it keeps the copy taken before the write,
        ''' with whatever sections the write function already replaced.
        ''' </summary>
        Dim m_ResultDevice As CDevice
        ''' <summary>
        ''' Copy of the target device whose AuthType (and, on the ordinary path, TrackType) is
        ''' "None". It is written to the device before the real settings, so the device leaves
        ''' authenticated mode first. That step is skipped when the restored AuthType is
        ''' "DeviceAndExtServer".
        ''' </summary>
        Private m_NoAuthDevice As CDevice
        ''' <summary>
        ''' Key passed to SaveWithCryptoTo to encrypt the backup file that is written just before
        ''' the device is first modified.
        ''' </summary>
        Dim m_CryptoKey As String = ""

        '----------------------------------
        'Deviceへ書き込む設定項目
        Private m_CanRestoreAuthCounter As Boolean = False
        ''' <summary>
        ''' When True, the refer-licence setting is written to the device (only if
        ''' isModifiedReferLicenceSetting reports a change) and copied into the result device by
        ''' Execute.
        ''' </summary>
        Private m_CanRestoreReferLicence As Boolean = False
        ''' <summary>
        ''' Outcome of the write function called by Execute, exposed through ExecuteResult. It is
        ''' False until Execute assigns the write function's return value.
        ''' </summary>
        Private m_ExecuteResult As Boolean = False


#End Region


        ''' <summary>
        ''' REMARK: 外部ファイルにBackupするのはオリジナルデバイス
        ''' </summary>
        ''' <param name="_TargetDevice"></param>
        ''' <param name="_LogFolder"></param>
        ''' <param name="_DataFolder"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _TargetDevice As CDevice, ByVal _LogFolder As String _
                       , ByVal _DataFolder As String, ByVal _CryptoKey As String _
                       , ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean _
                       , ByVal _CanRestoreAuthDevice As Boolean, ByVal _CanRestoreUserAuthData As Boolean _
                       , ByVal _IsVLANAuthRestore As Boolean)
            ' The base class keeps the data folder as m_DataFolder, which becomes the directory of
            ' the backup file created during the write.
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            ' The caller's CDevice reference is stored directly, not copied. The counter resets in
            ' Execute and the DeviceData/DeviceDataB02 reassignments in the write functions
            ' therefore change the object the caller passed in.
            m_targetDevice = _TargetDevice

            ' These flags choose what Execute restores: whether counters keep their values,
            ' whether refer-licence and auth-device settings are written, and whether the VLAN
            ' data set or the ordinary one is processed.
            m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            m_CanRestoreReferLicence = _CanRestoreReferLicence
            m_CanRestoreAuthDevice = _CanRestoreAuthDevice
            m_CanRestoreUserAuthData = _CanRestoreUserAuthData
            m_IsVLANAuthRestore = _IsVLANAuthRestore
        End Sub

        ''' <summary>
        ''' Device - 実施後のデバイス情報
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Device() As CDevice Implements IComExecutable.Device
            Get
                ' Holds m_ResultDevice, which is meaningful only after Execute has run; before
                ' that it is Nothing unless a caller set it.
                Return Me.m_ResultDevice
            End Get
            Set(ByVal Value As CDevice)
                Me.m_ResultDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' Must be set before Execute. Connect uses it, and its HostAddress names the backup file.
        ''' IsLoadFunction decides whether address and meter data are re-read, and SuperRestoreInfo
        ''' receives the backup file name when a write fails.
        ''' </summary>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return MyBase.m_DeviceManagementInfo
            End Get
            Set(ByVal Value As CDeviceManagementInfo)
                MyBase.m_DeviceManagementInfo = Value
            End Set
        End Property

        Public Shadows Sub Execute() Implements IComExecutable.Execute
            ' Lets the Windows Forms message loop process pending messages before the long
            ' synchronous device conversation starts, so the progress display raised next can
            ' repaint.
            Application.DoEvents()
            RaiseEvent NextProgress(10)

            ' 現在のデバイス情報を取得する
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
            End If

            ' When counters are not to be restored, every user counter (and, on the ordinary path,
            ' every track counter) in the data to be written is reset before anything is
            ' snapshotted. The device therefore receives default counters instead of the backed-up
            ' values.
            If Not Me.m_CanRestoreAuthCounter Then
                If Me.m_IsVLANAuthRestore Then
                    Dim authVLAN As Device.CAuthentication = Me.m_targetDevice.DeviceDataVLAN.Authentication
                    Dim UserListVLAN As New Device.UserAuth.CUserInfoCollection
                    For Each user As Device.UserAuth.CUserInfo In authVLAN.UserCollection
                        Dim authNo As String = user.AuthCounter.AuthNo
                        Dim userType As String = user.AuthCounter.UserType
                        ' SetDefault resets the whole counter object, so the identifying AuthNo
                        ' and UserType are saved first and written back after. For example, a user
                        ' with AuthNo "12" keeps "12", while its other counter fields take
                        ' whatever values SetDefault assigns.
                        user.AuthCounter.SetDefault()
                        user.AuthCounter.AuthNo = authNo
                        user.AuthCounter.UserType = userType
                        UserListVLAN.Add(user)
                    Next
                    ' The users are changed in place while iterating. The collection is replaced
                    ' by a copy of the rebuilt list only when it has at least one entry, so an
                    ' empty collection is left as it was.
                    If 0 < UserListVLAN.Count Then
                        authVLAN.UserCollection = UserListVLAN.Copy
                    End If
                    authVLAN = Nothing
                Else
                    Dim auth As Device.CAuthentication = Me.m_targetDevice.DeviceData.Authentication
                    '-------------------------
                    'Userのカウンタ
                    Dim UserList As New Device.UserAuth.CUserInfoCollection
                    For Each user As Device.UserAuth.CUserInfo In auth.UserCollection
                        Dim authNo As String = user.AuthCounter.AuthNo
                        Dim userType As String = user.AuthCounter.UserType
                        user.AuthCounter.SetDefault()
                        user.AuthCounter.AuthNo = authNo
                        user.AuthCounter.UserType = userType
                        UserList.Add(user)
                    Next
                    If 0 < UserList.Count Then
                        auth.UserCollection = UserList.Copy
                    End If
                    '-------------------------
                    'Trackカウンタ
                    Dim TrackList As New Device.UserAuth.CTrackInfoCollection
                    ' Tracks get the same treatment, keeping TrackID and TrackType across
                    ' SetDefault. The VLAN branch has no track step because the VLAN write never
                    ' touches tracks.
                    For Each track As Device.UserAuth.CTrackInfo In auth.TrackCollection


                        Dim TrackID As String = track.TrackCounter.TrackID
                        Dim TrackType As String = track.TrackCounter.TrackType
                        track.TrackCounter.SetDefault()
                        track.TrackCounter.TrackID = TrackID
                        track.TrackCounter.TrackType = TrackType

                        TrackList.Add(track)
                    Next
                    If 0 < TrackList.Count Then
                        auth.TrackCollection = TrackList.Copy
                    End If
                    auth = Nothing
                End If
            End If

            ' The VLAN and ordinary paths differ in which snapshots are taken, which fields the
            ' no-auth copy changes, which write function runs and how much of the result device is
            ' rebuilt.
            If Me.m_IsVLANAuthRestore Then

                '復元元デバイス
                Me.m_ResultDevice = Me.m_targetDevice.Copy
                ' LastError is cleared here so that an error code left over from an earlier run
                ' does not leak into this one; the write function sets its own code on failure.
                MyBase.m_LastError = ESDKLIBERROR.NO_ERROR
                '復元元書き込み前のデバイス情報を退避
                MyBase.m_BeforeDeviceDataVLAN = Me.m_targetDevice.DeviceDataB02VLAN.Copy
                MyBase.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB02.Copy

                '復元元書き込み後のデバイス情報を退避
                MyBase.m_AfterDeviceDataVLAN = Me.m_targetDevice.DeviceDataVLAN.Copy


                '開放せずに認証解除して復旧
                m_NoAuthDevice = Me.m_targetDevice.Copy
                '無認証
                m_NoAuthDevice.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "None"

                '認証EnvVLAN設定を変更する
                Me.m_ExecuteResult = Me.WriteDeviceInfoVLAN()


                ' Progress reaches 100 whether or not the write succeeded; only ExecuteResult
                ' tells the caller which happened.
                RaiseEvent NextProgress(100)
                If Me.m_ExecuteResult Then
                    '復元元
                    With Me.m_ResultDevice
                        ' The result starts from the pre-write snapshot of B02. The sections the
                        ' restore affects are then overlaid from the target's B02, which the write
                        ' function has updated by re-reading the device. Untouched sections
                        ' therefore keep their pre-write values.
                        .DeviceDataB01 = Me.m_BeforeDeviceData.Copy
                        .DeviceData = Me.m_BeforeDeviceData.Copy
                        '書き込み前に退避したデータを書き込む
                        ' 5項目のみ
                        .DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                        .DeviceData.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox.Copy
                        .DeviceData.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
                        .DeviceData.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                        .DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy
                        ' The refer-licence section is overlaid only when it was allowed to be
                        ' restored. Otherwise it keeps the value from the admin-settings copy made
                        ' two lines above.
                        If Me.m_CanRestoreReferLicence Then
                            .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                        End If
                        .DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel.Copy

                        ' The VLAN half mirrors the ordinary half with four sections and no
                        ' DeviceBox, starting from the VLAN before snapshot.
                        .DeviceDataB01VLAN = Me.m_BeforeDeviceDataVLAN.Copy
                        .DeviceDataVLAN = Me.m_BeforeDeviceDataVLAN.Copy
                        ' 4項目（抜き出し）
                        .DeviceDataVLAN.Authentication = Me.m_targetDevice.DeviceDataB02VLAN.Authentication.Copy
                        .DeviceDataVLAN.Address = Me.m_targetDevice.DeviceDataB02VLAN.Address.Copy
                        .DeviceDataVLAN.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.Copy
                        .DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy

                        ' B02 and B02VLAN are set to the assembled data, so the result device's
                        ' current-state sections and its DeviceData agree after a successful
                        ' restore.
                        .DeviceDataB02VLAN = .DeviceDataVLAN.Copy
                        .DeviceDataB02 = .DeviceData.Copy

                    End With
                End If

            Else

                '復元元デバイス
                Me.m_ResultDevice = Me.m_targetDevice.Copy
                ' Cleared for the same reason as on the VLAN path, before any device communication
                ' begins.
                MyBase.m_LastError = ESDKLIBERROR.NO_ERROR
                '復元元書き込み前のデバイス情報を退避
                MyBase.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB02.Copy

                '復元元書き込み後のデバイス情報を退避
                MyBase.m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy


                '開放せずに認証解除して復旧
                m_NoAuthDevice = Me.m_targetDevice.Copy
                ' Both AuthType and TrackType become "None" in the no-auth copy, so writing it
                ' turns off user authentication and track management together.
                With Me.m_NoAuthDevice.DeviceData.Authentication.AuthSetting
                    '無認証
                    .AuthMode.AuthType = "None"
                    .TrackMode.TrackType = "None"
                End With

                '認証関連設定を変更する
                Me.m_ExecuteResult = Me.WriteDeviceInfo()


                RaiseEvent NextProgress(100)
                If Me.m_ExecuteResult Then
                    '復元元
                    With Me.m_ResultDevice
                        .DeviceDataB01 = Me.m_BeforeDeviceData.Copy
                        .DeviceData = Me.m_BeforeDeviceData.Copy
                        '書き込み前に退避したデータを書き込む
                        'AuthRestoreの項目のみ5項目
                        .DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                        .DeviceData.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox.Copy
                        .DeviceData.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
                        .DeviceData.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                        .DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy
                        If Me.m_CanRestoreReferLicence Then
                            .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                        End If
                        .DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel.Copy


                        ' Keeps the result's B02 equal to its DeviceData. On this path the VLAN
                        ' sections of the result device are not rebuilt.
                        .DeviceDataB02 = .DeviceData.Copy
                    End With
                End If
            End If

            ' TakEnd is raised exactly once per Execute, on success and on failure alike, after
            ' ExecuteResult and LastErrorInfo hold their final values.
            RaiseEvent TakEnd()

        End Sub

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                ' False until Execute has called a write function; afterwards it is that
                ' function's return value.
                Return Me.m_ExecuteResult
            End Get
        End Property

        Public Shadows Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                ' Codes are set by the write functions, for example CONNECT, LOGIN, DEVICE_LOCK,
                ' the CONFLICT_* codes or USER_CANCEL. NO_ERROR after Execute means the write
                ' completed.
                Return MyBase.m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                MyBase.m_LastError = Value
            End Set
        End Property

        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' The SDK fault code is stored as a string and converted with CInt on read. A
                ' faultcode that is not numeric makes this getter throw InvalidCastException, and
                ' the setter stores the decimal text of the value.
                Return CInt(MyBase.m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                MyBase.m_Fault.faultcode = CStr(Value)
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                ' Detail text kept by the base class. GetLastOpenApiError is called in the write
                ' functions' Finally block for every non-conflict error.
                Return MyBase.m_LastErrorApi
            End Get
            Set(ByVal Value As String)
                MyBase.m_LastErrorApi = Value
            End Set
        End Property

        Public Shadows ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns an empty string when no logger exists, so callers can read the property
                ' before or without a logged run.
                If MyBase.myLogger Is Nothing Then
                    Return ""
                Else
                    Return MyBase.myLogger.FileName
                End If
            End Get
        End Property

        ''' <summary>
        ''' Raised with percentages in rising order: 10 on entry, then 20 to 98 inside the write
        ''' functions, and 100 after the write. The VLAN write uses 80 where the ordinary write uses
        ''' 70 and 75.
        ''' </summary>
        Public Event NextProgress(ByVal Value As Double) Implements IComExecutable.NextProgress

        Private m_Parent As System.Windows.Forms.Form
        ''' <summary>
        ''' Owner form passed to CMessageBox for the audit-log dialogs shown during the write.
        ''' </summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Set(ByVal Value As System.Windows.Forms.Form)
                Me.m_Parent = Value
            End Set
            Get
                Return Me.m_Parent
            End Get
        End Property

        ''' <summary>
        ''' Raised with True just before, and with False just after, each audit-log dialog, on both
        ''' the Yes and the No path. A caller can use it to suspend its progress animation while the
        ''' user answers.
        ''' </summary>
        Public Event PauseProgress(ByVal Pause As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Raised at the end of Execute; Shadows hides any event of the same name in CSdkSequence,
        ''' so handlers must be attached through this class.
        ''' </summary>
        Public Shadows Event TakEnd() Implements IComExecutable.TakEnd


#Region "SDK Function"

        ''' <summary>
        ''' 認証情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo() As Boolean
            ' Stays empty until the backup file has been saved. The Finally block uses a non-empty
            ' value to record the file in SuperRestoreInfo when the run fails.
            Dim BackupFileName As String = ""
            ' Cleared so that the Finally block and the caller see only errors from this run.
            LastError = ESDKLIBERROR.NO_ERROR


            RaiseEvent NextProgress(20)

            ' Starts the log section for this run; the matching success or error footer is written
            ' in the Finally block.
            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))

            '2.機器接続
            If Not Connect(Me.m_DeviceManagementInfo) Then
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If


            RaiseEvent NextProgress(30)

            'ログイン実施
            If Not Login() Then
                LastError = ESDKLIBERROR.LOGIN
                myLogger.Close()
                Return False
            End If

            ' AFTER_LOGIN_WAIT is used as a Boolean and as a Thread.Sleep argument, so any nonzero
            ' value pauses the thread for that many milliseconds. The same wait is repeated before
            ' and after logout.
            If AFTER_LOGIN_WAIT Then
                '休止機能を加味してWait
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            'サポート機能の確認
            If Not Me.GetDeviceInfo_SupportFunction() Then
                ' The session is already logged in here, so the method logs out and closes the
                ' logger itself before returning False.
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                myLogger.Close()
                Return False
            End If


            ' From here on every Return, including the final Return True, passes through the
            ' Finally block. That block releases the lock, logs out and writes the footer.
            Try

                ' The lock taken here is released by ExitDeviceLock in the Finally block, which
                ' runs on every exit path below.
                If Not EnterDeviceLock() Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If


                '6.Audit Log状況確認
                Dim CurrentAuditStatus As EAuditLogStatus

                ' CurrentAuditStatus is tested after this call. A failed call ends the run with
                ' GET_SUPPORTFUNCTION before any setting has been touched.
                If Not GetAuditLogStatus(CurrentAuditStatus) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' A full audit log aborts the run. The error dialog is wrapped in PauseProgress so
                ' the caller stops its progress display while the dialog is open. The return
                ' carries GET_SUPPORTFUNCTION.
                If CurrentAuditStatus = EAuditLogStatus.Full Then
                    'Audit Log Fullの場合、Audit Logを削除してもらうために、エラーとする
                    Dim msgbox As New Gui.Utility.CMessageBox
                    RaiseEvent PauseProgress(True)
                    Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    RaiseEvent PauseProgress(False)
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' On NearFull the user chooses. No ends the run with USER_CANCEL, and Yes carries
                ' on with the restore; PauseProgress(False) is raised in both cases.
                If CurrentAuditStatus = EAuditLogStatus.NearFull Then
                    'Audit Log NearFullの場合、Audit Log削除を促す
                    Dim msgbox As New Gui.Utility.CMessageBox
                    RaiseEvent PauseProgress(True)
                    Dim dRet As DialogResult = Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL")
                    If dRet = Windows.Forms.DialogResult.No Then
                        RaiseEvent PauseProgress(False)
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    Else
                        RaiseEvent PauseProgress(False)
                    End If
                End If

                RaiseEvent NextProgress(40)

                '8.管理者の情報の取得
                If Not GetAdminDataCommon() Then
                    Return False
                End If


                ' 9.認証情報取得
                If Not GetAuthData() Then
                    Return False
                End If

                ' The B02 authentication, as it stands after GetAuthData, is compared with the
                ' snapshot Execute took before connecting. Any difference means the device's
                ' authentication changed while this run was being prepared, and the run stops with
                ' nothing written.
                If Not Me.m_targetDevice.DeviceDataB02.Authentication.Equals(Me.m_BeforeDeviceData.Authentication) Then
                    '実行中に誰かに変更された
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' Snapshot of the current auth-device setting. When auth-device is not restored,
                ' this copy is put back into B02 after the user writes, so later steps see the
                ' device's setting rather than an intermediate value.
                Dim authDeviceSetting As CAuthDeviceSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy
                '==========================
                '旧バックアップに対応用
                '---------------
                'フレームワークのauthDeviceSetting.DeviceAuthMethodプロパティ内でNoneを返してフレームワークの内容を上書きする。もしくは無視して書き込み処理を行わない設計のため、以下の設定をバックアップ情報から取得する
                Dim DeviceAuthMethod As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                '==========================
                Dim EnableCardType As CEnableCardTypeList = Nothing
                If DeviceAuthMethod = "CardAuth" Then
                    EnableCardType = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Copy
                End If

                'セキュリティの情報が書き込みタイミングで変わると異常動作するため除外
                With Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
                    ' Security level and password agreement must be equal in the current state
                    ' (B02) and in the data to write. For example, a different SecurityLevel in
                    ' DeviceData ends the run with CONFLICT_SECURITY_MODE before anything is
                    ' written.
                    If Not .SecurityLevel.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) _
                    OrElse Not .PasswordAgreement.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) Then
                        '実行中に誰かに変更された
                        LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                        Return False
                    End If
                End With

                ' A restore whose market area differs from the device's current market area is
                ' refused with CONFLICT_MARKETAREA, again before any write.
                If Not Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    '実行中に誰かに変更された
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                ' Read once from the current state and passed to both WriteAuthentication calls,
                ' so the no-auth write and the real write use the same IP-filter permission.
                Dim IsAllowIPFilterSetting As Boolean = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting

                RaiseEvent NextProgress(50)
                '設定バックアップ情報に書き換え
                Me.m_targetDevice.DeviceData = Me.m_AfterDeviceData.Copy
                RaiseEvent NextProgress(60)

                '------------ 退避ファイルの生成処理 ------------
                '   - Container -
                '例外的に機器復元の直前部分で退避処理を行う
                Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer()
                ' Colons in the host address are replaced because Windows file names cannot
                ' contain them. For example, an IPv6 host "fe80::1" contributes "fe80__1" to the
                ' name, and the file is placed directly in m_DataFolder.
                BackupFileName = Me.m_DataFolder & Path.DirectorySeparatorChar & BackupV74.CBackupConst.GetBackupFileName(Me.m_DeviceManagementInfo.HostAddress.Replace(":", "_"), BackupV74.CBackupConst.EFunctionType.AuthRestore)
                ' No setting has been written to the device yet when this runs. A failed save
                ' therefore ends the run with SAVE_BACKUP_ERROR and leaves the device unchanged.
                If Not BackupV74.CBackupDataFactory.SaveWithCryptoTo(BackupV74.CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(Me.m_DeviceManagementInfo), m_targetDevice, BackupV74.CBackupConst.EFunctionType.AuthRestore), BackupFileName, Me.m_CryptoKey) Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If
                '------------------------------------------------

                '書き込み用に戻す
                Me.m_targetDevice.DeviceData = Me.m_AfterDeviceData.Copy

                '12.Public以外のUserBoxをPublicに変更
                If Not ChangeBoxTypeToPublic(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) Then
                    LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                '12-1.認証解除時には　セキュリティの書き込みタイミングを「機器の状態」確認時とする = BackupされたDeviceData.DeviceDtailInfo.Securityの内容をWriteデータへ放り込む
                '13のSetUserAuth(USerAuthForceSetting含む）　と14.のSetAuthEnvは同時に行う必要がある
                CAuthDataUtility.ForceChangeForSecurityHigh(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, Me.m_targetDevice.DeviceData.Authentication.AuthSetting)

                ' For any target AuthType other than "DeviceAndExtServer", the device is first
                ' switched to no authentication using the no-auth copy, and B02 then takes
                ' DeviceData as its basis. For "DeviceAndExtServer" only the single write below
                ' happens, against B02 as it was read.
                If Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                    If Not WriteAuthentication(Me.m_NoAuthDevice, IsAllowIPFilterSetting) Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                    '------------ この間お客様は強制利用停止となる ------------

                    '------------ 書き込み済みの時点を前提としたコマンドに切り替え ------------
                    Me.m_targetDevice.DeviceDataB02 = Me.m_targetDevice.DeviceData.Copy
                End If

                '------------ 無認証状態のコマンドを実行する ------------
                If Not WriteAuthentication(Me.m_targetDevice, IsAllowIPFilterSetting) Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                '13.Track有効の場合、Track情報削除
                If Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    If Not Me.DeleteTrackAll(False) Then
                        LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                '14.UserAuth有効の場合User情報を削除する
                If Me.isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then

                    '------------- ユーザー認証データ無視設定 -------------
                    ' ユーザー認証ON
                    ' ユーザー認証データを無視するがOnの場合は
                    ' 削除処理をスキップ

                    If Not Me.DeleteUserAll(False) Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If


                '15.Track情報の変更
                Dim user As New Hashtable()

                ' 16.Trackカウンタ書き込み
                If Me.isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    ' Tracks must exist before their counters can be written, hence
                    ' RegistTrackSetting precedes SetTrackCounter, with progress 70 between them.
                    If Not Me.RegistTrackSetting(Me.m_targetDevice.DeviceData.Authentication.TrackCollection) Then
                        LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                    RaiseEvent NextProgress(70)

                    If Not Me.SetTrackCounter(Me.m_targetDevice.DeviceData.Authentication.TrackCollection) Then
                        LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If


                '17.UserAuth有効の場合User情報を作成する
                If Me.isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    ' Clears card or biometric data of restored users that do not fit the device's
                    ' authentication type before the users are registered. Its return value is not
                    ' checked.
                    Me.UserEditForRestore(m_targetDevice, False)

                    RaiseEvent NextProgress(75)
                    ' Users are registered first and their counters are written afterwards; the
                    ' counter write relies on the users registered in this step.
                    If Not Me.RegistUserAuthSetting(Me.m_targetDevice.DeviceData.Authentication.UserCollection, Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If


                    '★このタイミングでUser Counter情報を書き込む


                    'メール認証の場合、と認証無しの場合一部書き換え
                    If Not Me.SetUserCounter(Me.m_targetDevice.DeviceData.Authentication.UserCollection) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    '2013/09/11 印刷データ保存で復元できない不具合　（印刷データ保存をON・OFFしても復元できない）
                    If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                        If (Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication) Then
                            If Not Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                                If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                                    Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
                                End If
                            End If
                        End If
                    End If

                    ' With auth-device restore enabled, the auth-device setting from DeviceData is
                    ' written to the device. Otherwise nothing is written, and B02 gets back the
                    ' snapshot taken before the writes, which decides the branch below.
                    If Me.m_CanRestoreAuthDevice Then
                        If Not Me.WriteDevicePermanentSetting_AuthDevice() Then
                            LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
                            Return False
                        End If
                    Else
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = authDeviceSetting.Copy
                    End If


                    ' The card and biometric branches look at B02's auth method, which is the
                    ' written value or the restored snapshot. Only these two methods lead to a
                    ' user-auth-data write.
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then

                        If (Not Me.m_CanRestoreAuthDevice) Then
                            ' Only when auth-device was not restored and the device's method
                            ' captured before the writes was "CardAuth" is the user list filtered
                            ' to card users whose card type the device enables.
                            If DeviceAuthMethod = "CardAuth" Then
                                '' Backupファイル内のデバイス登録データが「CardAuth」だった時の処理
                                '' 例えば、Device認証をOFF、Backup内容をCardAuthにして復元実施
                                Me.m_targetDevice.DeviceData.Authentication.UserCollection = CnvCard(Me.m_targetDevice.DeviceData.Authentication.UserCollection, EnableCardType)
                            End If

                        End If

                        '17-1.ユーザー認証のデバイス登録データに、EnableCardType以外が含まれていないかの確認
                        '    あった場合認証解除した後に削除し、復元してやる


                        If Not WriteUserAuthData(Me.m_targetDevice.DeviceData.Authentication.UserCollection, True) Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    Else
                        'Bio bak to Bio. Insert IMage data for Aureole dev.
                        '[bug 98]
                        If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                            'Reference the image for "AU-102" at DATABACKUP in the "CCCAAA" case.
                            Dim Image_UserCollection As Device.UserAuth.CUserInfoCollection = Nothing    'Image list of Parameter for connected device with BackupDevice

                            ' For a biometric device an image registration list is derived from
                            ' the restored users, and that list, not the full user collection, is
                            ' written as user-auth data.
                            Image_UserCollection = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(Me.m_targetDevice.DeviceData.Authentication.UserCollection)   'Image List to regist
                            If Not WriteUserAuthData(Image_UserCollection, True) Then
                                LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                                Return False
                            End If

                        End If

                    End If

                End If


                '18.リファランスライセンス書き込み系
                If Me.m_CanRestoreReferLicence Then
                    ' The refer-licence setting from DeviceData is copied into B02 before the
                    ' write, so WriteDevicePermanentSetting_ReferLicence sends the restored
                    ' values.
                    If Me.isModifiedReferLicenceSetting Then
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                        If Not WriteDevicePermanentSetting_ReferLicence() Then
                            LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                            Return False
                        End If
                    End If
                End If

                '20.PublicUser情報を変更する
                If Me.isPublicOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) = True Then
                    ' The public-user record is derived from the whole target device (False
                    ' selects the non-VLAN data) and written only when public use is on in the
                    ' restored setting.
                    Dim RegistPubUser As Device.UserAuth.CUserInfo = CAuthDataUtility.CreateRegistPublicUserSetting(Me.m_targetDevice, False)

                    If Not WritePublicUser(RegistPubUser) Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                'OperationLevel 認証解除＆認証設定復旧後に設定しないといけない
                If Not WriteOperationLevelSetting() Then
                    '20-2.OperationLevel設定 UserSetingWrite後にする必要あり
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                RaiseEvent NextProgress(90)

                '2013/09/11 印刷データ保存で復元できない不具合　（印刷データ保存をON・OFFしても復元できない対応用 対応用書き込みデータを事前にBackup）
                '書き込み失敗等の状況下１では、（印刷データを一回OFF)Backup設定に戻されてしまう変化がない為
                '次の処理を行ってもBackup状態が維持されてしまう
                System.IO.File.Delete(BackupFileName)

                ' 22.認証情報取得
                If Not Me.GetAuthData() Then
                    Return False
                End If

                '★現在の（復元後の）機器の状態を取得する（VLAN含める）
                '------------ VLAN対応 BEGIN ------------
                If Not Me.GetAuthDataVLAN() Then
                    Return False
                End If
                '------------ VLAN対応 E N D ------------

                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) Then
                    If Not Me.GetAddressData() Then
                        Return False
                    End If
                End If
                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Meter) Then
                    If Not Me.GetAdminData() Then
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(98)
                '21.box情報の取得
                If Not GetBoxData(Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If


                '結果返還データに退避
                Me.m_ResultDevice.DeviceDataB02VLAN.Authentication = Me.m_targetDevice.DeviceDataB02VLAN.Authentication.Copy
                Me.m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy

                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) Then
                    ' Box names in the abbreviation and program-key address entries are refreshed
                    ' from the re-read user box list before the address section is copied into the
                    ' result device.
                    CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    Me.m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
                End If

                Return True

            Catch ex As System.Exception
                ' An exception does not overwrite a more specific error already set. Because the
                ' Catch does not return, the function ends with its default value False after the
                ' Finally block.
                If LastError = ESDKLIBERROR.NO_ERROR Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                End If
            Finally
                ' Exceptions during cleanup are swallowed, so the result already decided above is
                ' returned even if logout, status reading or logging fails.
                Try

                    ' LastError is tested as a Boolean, so any nonzero error code takes this
                    ' branch.
                    If LastError Then
                        ' A non-empty name means the backup was saved before the failure. Only its
                        ' file name, without the folder, is stored, and SuperRestoreInfo is
                        ' enabled so the caller can offer restoring from it.
                        If BackupFileName.Equals("") = False Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim inf As New FileInfo(BackupFileName)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = inf.Name
                        End If

                        ' Conflict errors are logged at info level only, since the device was not
                        ' changed; every other error fetches the device's last API error detail.
                        Select Case LastError
                            'ConflictData
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, ESDKLIBERROR.CONFLICT_MARKETAREA, ESDKLIBERROR.CONFLICT_SECURITY_MODE, ESDKLIBERROR.CONFLICT_AUTHDATA
                                'エラーログに記載するものではないので、古いLogFailed()を実施せず、infoメッセージレベルのログとして終わり。
                                log("ConflictData", False)
                            Case Else
                                GetLastOpenApiError()
                        End Select

                    End If

                    ' Releases the device lock on every path that reached the Try, before the
                    ' final status read and logout.
                    ExitDeviceLock()

                    If AFTER_LOGIN_WAIT Then
                        '休止機能を加味してWait
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    '23.機器状態の取得
                    '最後は機器状態を取得する
                    GetDeviceStatus()
                    Logout()

                    If AFTER_LOGIN_WAIT Then
                        '休止機能を加味してWait
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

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
        ''' VLAN counterpart of WriteDeviceInfo. It checks and writes the VLAN authentication
        ''' sections, while the security and market-area checks still use the ordinary sections. It
        ''' has no box-owner change and no track steps, and after the writes it re-reads both
        ''' ordinary and VLAN authentication.
        ''' </summary>
        Public Function WriteDeviceInfoVLAN() As Boolean
            ' Empty until the backup is saved; the Finally block records a non-empty name in
            ' SuperRestoreInfo on failure.
            Dim BackupFileName As String = ""
            LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(20)

            myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))

            '2.機器接続
            If Not Connect(Me.m_DeviceManagementInfo) Then
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If


            RaiseEvent NextProgress(30)

            'ログイン実施
            If Not Login() Then
                ' Fails with LOGIN before the Try, so the Finally cleanup does not run for this
                ' exit.
                LastError = ESDKLIBERROR.LOGIN
                Return False
            End If

            If AFTER_LOGIN_WAIT Then
                '休止機能を加味してWait
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            'サポート機能の確認
            If Not Me.GetDeviceInfo_SupportFunction() Then
                ' Logs out and closes the logger itself, because the Finally block does not yet
                ' apply here.
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Logout()
                myLogger.Close()
                Return False
            End If


            Try

                ' Lock released by ExitDeviceLock in the Finally block on every later exit.
                If Not EnterDeviceLock() Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If


                '6.Audit Log状況確認
                Dim CurrentAuditStatus As EAuditLogStatus

                If Not GetAuditLogStatus(CurrentAuditStatus) Then
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' Same audit-log handling as the ordinary write: Full stops with
                ' GET_SUPPORTFUNCTION, and for NearFull the user decides, with No giving
                ' USER_CANCEL.
                If CurrentAuditStatus = EAuditLogStatus.Full Then
                    'Audit Log Fullの場合、Audit Logを削除してもらうために、エラーとする
                    Dim msgbox As New Gui.Utility.CMessageBox
                    RaiseEvent PauseProgress(True)
                    Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                    RaiseEvent PauseProgress(False)
                    LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                If CurrentAuditStatus = EAuditLogStatus.NearFull Then
                    'Audit Log NearFullの場合、Audit Log削除を促す
                    Dim msgbox As New Gui.Utility.CMessageBox
                    RaiseEvent PauseProgress(True)
                    Dim dRet As DialogResult = Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL")
                    If dRet = Windows.Forms.DialogResult.No Then
                        RaiseEvent PauseProgress(False)
                        LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    Else
                        RaiseEvent PauseProgress(False)
                    End If
                End If

                RaiseEvent NextProgress(40)

                '8.管理者の情報の取得
                If Not GetAdminDataCommon() Then
                    Return False
                End If


                ' 9.認証情報取得
                If Not GetAuthDataVLAN() Then
                    Return False
                End If

                If Not Me.m_targetDevice.DeviceDataB02VLAN.Authentication.Equals(Me.m_BeforeDeviceDataVLAN.Authentication) Then
                    '実行中に誰かに変更された
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If

                ' Snapshot of the VLAN auth-device setting, put back into B02VLAN when auth-device
                ' restore is disabled.
                Dim authDeviceSetting As CAuthDeviceSetting = Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy
                '==========================
                '旧バックアップに対応用
                '---------------
                'フレームワークのauthDeviceSetting.DeviceAuthMethodプロパティ内でNoneを返してフレームワークの内容を上書きする。もしくは無視して書き込み処理を行わない設計のため、以下の設定をバックアップ情報から取得する
                Dim DeviceAuthMethod As String = Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
                '==========================
                Dim EnableCardType As CEnableCardTypeList = Nothing
                If DeviceAuthMethod = "CardAuth" Then
                    EnableCardType = Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Copy
                End If

                'セキュリティの情報が書き込みタイミングで変わると異常動作するため除外
                With Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
                    If Not .SecurityLevel.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) _
                    OrElse Not .PasswordAgreement.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) Then
                        '実行中に誰かに変更された
                        LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                        Return False
                    End If
                End With

                If Not Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    '実行中に誰かに変更された
                    LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                ' Taken from the ordinary support-function data and passed to both VLAN
                ' authentication writes.
                Dim IsAllowIPFilterSetting As Boolean = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting

                RaiseEvent NextProgress(50)
                '設定バックアップ情報に書き換え
                Me.m_targetDevice.DeviceDataVLAN = Me.m_AfterDeviceDataVLAN.Copy
                RaiseEvent NextProgress(60)

                '------------ 退避ファイルの生成処理 ------------
                '   - Container -
                '例外的に機器復元の直前部分で退避処理を行う

                BackupFileName = Me.m_DataFolder & Path.DirectorySeparatorChar & BackupV74.CBackupConst.GetBackupFileName(Me.m_DeviceManagementInfo.HostAddress.Replace(":", "_"), BackupV74.CBackupConst.EFunctionType.AuthRestore)
                ' No write has happened yet; a failed save ends the run with SAVE_BACKUP_ERROR and
                ' the device unchanged.
                If Not BackupV74.CBackupDataFactory.SaveWithCryptoTo(BackupV74.CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(Me.m_DeviceManagementInfo), m_targetDevice, BackupV74.CBackupConst.EFunctionType.AuthRestore), BackupFileName, Me.m_CryptoKey) Then
                    LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                    Return False
                End If
                '------------------------------------------------

                '書き込み用に戻す
                Me.m_targetDevice.DeviceDataVLAN = Me.m_AfterDeviceDataVLAN.Copy

                '12-1.認証解除時には　セキュリティの書き込みタイミングを「機器の状態」確認時とする = BackupされたDeviceData.DeviceDtailInfo.Securityの内容をWriteデータへ放り込む
                '13のSetUserAuth(USerAuthForceSetting含む）　と14.のSetAuthEnvは同時に行う必要がある
                CAuthDataUtility.ForceChangeForSecurityHigh(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security, Me.m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting)

                ' Same two-step switch as the ordinary path: no-auth first, then B02VLAN is based
                ' on DeviceDataVLAN, except when the VLAN AuthType is "DeviceAndExtServer".
                If Not Me.m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                    If Not WriteAuthenticationVLAN(Me.m_NoAuthDevice, IsAllowIPFilterSetting) Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                    '------------ この間お客様は強制利用停止となる ------------

                    '------------ 書き込み済みの時点を前提としたコマンドに切り替え ------------
                    Me.m_targetDevice.DeviceDataB02VLAN = Me.m_targetDevice.DeviceDataVLAN.Copy
                End If

                '------------ 無認証状態のコマンドを実行する ------------
                If Not WriteAuthenticationVLAN(Me.m_targetDevice, IsAllowIPFilterSetting) Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                '14.UserAuth有効の場合User情報を削除する
                If Me.isUserAuthOnVLAN(Me.m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) = True Then
                    If Not Me.DeleteUserAllVLAN(False) Then
                        LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                '17.UserAuth有効の場合User情報を作成する
                If Me.isUserAuthOnVLAN(Me.m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) = True Then
                    ' True selects the VLAN user collection and the VLAN auth data types for
                    ' clearing mismatched card or biometric data.
                    Me.UserEditForRestore(m_targetDevice, True)

                    RaiseEvent NextProgress(80)
                    ' VLAN users are registered before their counters are written, as on the
                    ' ordinary path.
                    If Not Me.RegistUserAuthSettingVLAN(Me.m_targetDevice.DeviceDataVLAN.Authentication.UserCollection, Me.m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.AuthMode) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If

                    '★このタイミングでUser Counter情報を書き込む
                    '22-2.User Counter 書き込み
                    'メール認証の場合、と認証無しの場合一部書き換え
                    If Not Me.SetUserCounterVLAN(Me.m_targetDevice.DeviceDataVLAN.Authentication.UserCollection) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    '2013/09/11 印刷データ保存で復元できない不具合　（印刷データ保存をON・OFFしても復元できない）
                    If Me.m_targetDevice.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                        If Not Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                            If Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                                Me.m_targetDevice.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
                            End If
                        End If
                    End If

                    ' With auth-device restore enabled the VLAN auth-device setting is written;
                    ' otherwise B02VLAN gets back its pre-write snapshot.
                    If Me.m_CanRestoreAuthDevice Then
                        If Not Me.WriteDevicePermanentSetting_AuthDeviceVLAN() Then
                            LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
                            Return False
                        End If
                    Else
                        Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = authDeviceSetting.Copy
                    End If


                    ' As on the ordinary path, card users are filtered by the captured enabled
                    ' card types only when auth-device was not restored and the captured VLAN
                    ' method was "CardAuth".
                    If Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then

                        If (Not Me.m_CanRestoreAuthDevice) Then
                            If DeviceAuthMethod = "CardAuth" Then
                                '' Backupファイル内のデバイス登録データが「CardAuth」だった時の処理
                                '' 例えば、Device認証をOFF、Backup内容をCardAuthにして復元実施
                                Me.m_targetDevice.DeviceDataVLAN.Authentication.UserCollection = CnvCard(Me.m_targetDevice.DeviceDataVLAN.Authentication.UserCollection, EnableCardType)
                            End If

                        End If

                        '17-1.ユーザー認証のデバイス登録データに、EnableCardType以外が含まれていないかの確認
                        '    あった場合認証解除した後に削除し、復元してやる


                        If Not WriteUserAuthDataVLAN(Me.m_targetDevice.DeviceDataVLAN.Authentication.UserCollection, True) Then
                            LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    Else
                        'Bio bak to Bio. Insert IMage data for Aureole dev.
                        '[bug 98]
                        If Me.m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") Then
                            'Reference the image for "AU-102" at DATABACKUP in the "CCCAAA" case.
                            Dim Image_UserCollection As Device.UserAuth.CUserInfoCollection = Nothing    'Image list of Parameter for connected device with BackupDevice

                            ' For a biometric VLAN device the image registration list derived from
                            ' the VLAN users is what gets written.
                            Image_UserCollection = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102_Restore(Me.m_targetDevice.DeviceDataVLAN.Authentication.UserCollection)   'Image List to regist
                            If Not WriteUserAuthDataVLAN(Image_UserCollection, True) Then
                                LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                                Return False
                            End If

                        End If

                    End If

                End If


                '18.リファランスライセンス書き込み系
                If Me.m_CanRestoreReferLicence Then
                    If Me.isModifiedReferLicenceSetting Then
                        ' Refer-licence is handled through the ordinary sections even on the VLAN
                        ' path.
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                        If Not WriteDevicePermanentSetting_ReferLicence() Then
                            LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                            Return False
                        End If
                    End If
                End If


                '20.PublicUser情報を変更する
                If Me.isPublicOnVLAN(Me.m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) = True Then
                    ' True makes the public-user record come from the VLAN data.
                    Dim RegistPubUser As Device.UserAuth.CUserInfo = CAuthDataUtility.CreateRegistPublicUserSetting(Me.m_targetDevice, True)

                    If Not WritePublicUserVLAN(RegistPubUser) Then
                        LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                'OperationLevel 認証解除＆認証設定復旧後に設定しないといけない
                If Not WriteOperationLevelSetting() Then
                    '20-2.OperationLevel設定 UserSetingWrite後にする必要あり
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                RaiseEvent NextProgress(90)

                '2013/09/11 印刷データ保存で復元できない不具合　（印刷データ保存をON・OFFしても復元できない対応用 対応用書き込みデータを事前にBackup）
                '書き込み失敗等の状況下１では、（印刷データを一回OFF)Backup設定に戻されてしまう変化がない為
                '次の処理を行ってもBackup状態が維持されてしまう
                System.IO.File.Delete(BackupFileName)


                ' 22.認証情報取得
                If Not Me.GetAuthData() Then
                    Return False
                End If

                '★現在の（復元後の）機器の状態を取得する（VLAN含める）
                '------------ VLAN対応 BEGIN ------------
                If Not Me.GetAuthDataVLAN() Then
                    Return False
                End If
                '------------ VLAN対応 E N D ------------

                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) Then
                    If Not Me.GetAddressData() Then
                        Return False
                    End If
                End If
                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Meter) Then
                    If Not Me.GetAdminData() Then
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(98)
                '21.box情報の取得
                If Not GetBoxData(Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    Return False
                End If


                '結果返還データに退避
                Me.m_ResultDevice.DeviceDataB02VLAN.Authentication = m_targetDevice.DeviceDataB02VLAN.Authentication.Copy
                Me.m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy

                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) Then
                    ' Box names in both the VLAN and the ordinary address sets are refreshed from
                    ' the ordinary user box list, and both address sets are copied to the result.
                    CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    Me.m_ResultDevice.DeviceDataB02VLAN.Address = Me.m_targetDevice.DeviceDataB02VLAN.Address.Copy
                    Me.m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
                End If

                Return True

            Catch ex As System.Exception
                ' A specific error already set is kept; the function then returns False after
                ' cleanup.
                If LastError = ESDKLIBERROR.NO_ERROR Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                End If
            Finally
                Try

                    ' Same cleanup as the ordinary write: record the backup file, log conflicts or
                    ' fetch API error detail, unlock, read status, log out and write the footer.
                    If LastError Then
                        If BackupFileName.Equals("") = False Then
                            m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim inf As New FileInfo(BackupFileName)
                            m_DeviceManagementInfo.SuperRestoreInfo.FileName = inf.Name
                        End If

                        Select Case LastError
                            'ConflictData
                            Case ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE, ESDKLIBERROR.CONFLICT_MARKETAREA, ESDKLIBERROR.CONFLICT_SECURITY_MODE, ESDKLIBERROR.CONFLICT_AUTHDATA
                                'エラーログに記載するものではないので、古いLogFailed()を実施せず、infoメッセージレベルのログとして終わり。
                                log("ConflictData", False)
                            Case Else
                                GetLastOpenApiError()
                        End Select

                    End If

                    ExitDeviceLock()

                    If AFTER_LOGIN_WAIT Then
                        '休止機能を加味してWait
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    '23.機器状態の取得
                    '最後は機器状態を取得する
                    GetDeviceStatus()
                    Logout()

                    If AFTER_LOGIN_WAIT Then
                        '休止機能を加味してWait
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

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
        ''' Returns copies of only those users whose DeviceAuthMethod is "CardAuth" and whose
        ''' CardType is one of the enabled types. For example, with enabled types Felica and Mifare,
        ''' a CardAuth/Felica user is kept, while a CardAuth/Hid user and a user with another method
        ''' are dropped. EnableCardType must not be Nothing.
        ''' </summary>
        Private Function CnvCard(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection, ByVal EnableCardType As Device.AdminSetting.Permanent.Parameter.CEnableCardTypeList) As Device.UserAuth.CUserInfoCollection
            Dim RetUserInfoCollection As New Device.UserAuth.CUserInfoCollection
            Dim EnableCardTypeList As New Hashtable

            ' The hashtable is keyed by list position and only its values are searched, so
            ' duplicate card types in the list are harmless.
            For i As Integer = 0 To EnableCardType.Count - 1
                EnableCardTypeList.Add(i, EnableCardType.Item(i).CardType)
            Next
            For i As Integer = 0 To _UserInfoCollection.Count - 1
                Dim user As CUserInfo = _UserInfoCollection.Item(i)
                If user.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                    If EnableCardTypeList.ContainsValue(user.UserAuthData.CardType) Then
                        RetUserInfoCollection.Add(user.Copy)
                    End If

                End If
            Next


            Return RetUserInfoCollection
        End Function

        ''' <summary>
        ''' Boxの所有者を全てPublicに変更する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As Device.Box.CUserBoxList) As Boolean

            Dim Address As Integer = 0
            ' Address and Timeout are passed unchanged to m_Req.Request for every box request.
            Dim Timeout As Integer = 1000
            Dim box As Device.Box.CBoxInfo
            Dim ret As Boolean = True

            Dim reqXML As String
            Dim resXML As String

            Try
                Dim TrackID As String

                For i As Integer = 0 To oUserBoxList.Count - 1
                    box = oUserBoxList(i)

                    ' Boxes with any other attribute already need no owner change and are skipped
                    ' without a request.
                    If Not (box.ComInf.BoxAttribute.Attribute = "Group" Or box.ComInf.BoxAttribute.Attribute = "Private") Then
                        '他の形式は書き換え不要である
                        Continue For
                    End If

                    ' Private boxes get TrackID "1", while Group boxes keep their own TrackID in
                    ' the new Public owner record.
                    If box.ComInf.BoxAttribute.Attribute = "Private" Then
                        TrackID = "1"
                    Else
                        TrackID = box.TrackID
                    End If

                    ' The request carries the session's AuthKey and the LockKey from the device
                    ' lock, so it can only succeed between EnterDeviceLock and ExitDeviceLock.
                    reqXML = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", Me.m_AuthKey, Me.m_LockKey, TrackID, box.BoxID)

                    myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_In", reqXML)
                    resXML = m_Req.Request("AppReqChangeUserBoxOwner", Address, Timeout, reqXML)
                    myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_Out", resXML)
                    ' m_Response keeps only the most recent response, so after the loop it holds
                    ' the reply for the last box processed.
                    Me.m_Response = resXML

                    ' A refused request stores the device fault in m_Fault, which LastSdkErrorInfo
                    ' exposes, and logs the box as failed.
                    If Not CMessageUtility.IsAck(resXML, Me.m_MessageNamespace) Then
                        Me.m_Fault = CMessageUtility.GetFault(resXML, Me.m_MessageNamespace)
                        log("ChangeBoxTypeToPublic", False, box.BoxID, "Public")
                        ' CanContinueBoxChange decides whether a refused box is skipped or ends
                        ' the loop with a False result.
                        If Me.CanContinueBoxChange Then
                            Continue For
                        Else
                            ret = False
                            Exit For
                        End If
                    Else
                        log("ChangeBoxTypeToPublic", True, box.BoxID, "Public")
                    End If


                Next
            Catch ex As System.Exception
                ' Any exception, for example from the request call, makes the whole change report
                ' failure and is logged without a box ID.
                ret = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            Return ret

        End Function

#End Region

#Region "Equal"

        Public Shadows Event NextDevice(ByVal val As String) Implements IComExecutable.NextDevice


#End Region

#Region "Private"
        ''' <summary>
        ''' Whether the auth-device setting is written; when False, both write functions restore the
        ''' pre-write B02 auth-device snapshot instead.
        ''' </summary>
        Private m_CanRestoreAuthDevice As Boolean = False
        Private m_CanRestoreUserAuthData As Boolean = False
        ''' <summary>
        ''' Chooses between the VLAN path and the ordinary path in Execute.
        ''' </summary>
        Private m_IsVLANAuthRestore As Boolean = False
        ''' <summary>
        ''' Defaults to E_Public and is changed only through the write-only BoxDeleteOption
        ''' property.
        ''' </summary>
        Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

        ''' <summary>
        ''' 対応したauthDeviceSettingがバックアップデータに含まれていない場合、in Me.m_DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting　の認証方式enabledIDCardRevOptフラグはFalseをサポートしており利用可能（対応しているカード全て）デバック中
        ''' </summary>
        ''' <param name="_UseInfo"></param>
        ''' <param name="_CurrentDevice"></param>
        ''' <returns></returns>
        Private Function IsConflictCardAuth4NotRestoreDevice(ByVal _UseInfo As Device.UserAuth.CUserInfo, ByVal _CurrentDevice As Device.CDeviceData) As Boolean
            ' 利用できないカード種類が登録されていたらコンフリクト
            ' CardTypeごとの設定になったらチェック内容を変えないといけない
        End Function

        ''' <summary>
        ''' 現在のDevice設定が元のDevice設定に対し、サポート機能が増えていたらコンフリクトとする
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <param name="_CurrentDevice"></param>
        ''' <returns></returns>
        Private Function IsConflictCardAuth(ByVal _Device As Device.CDeviceData, ByVal _CurrentDevice As Device.CDeviceData) As Boolean
            Dim ret As Boolean = True
            Try

                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.CardAuthenticationDevice.ToUpper.Equals("ON") OrElse _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.LoadableDevice.ToUpper.Equals("ON") Then
                    'OK
                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType Is Nothing Then
                        'かつ..読み込んだdynamicParameterのCardTypeが空だた場合エラー
                        ret = True
                    Else
                        Select Case _Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                            Case "FcfCampus"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfCampus Then
                                Else
                                    ret = True
                                End If
                            Case "FcfGeneral"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFcfGeneral Then
                                Else
                                    ret = True
                                End If
                            Case "Felica"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableFelica Then
                                Else
                                    ret = True
                                End If
                            Case "Hid"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableHid Then
                                Else
                                    ret = True
                                End If
                            Case "LegicPid"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableLegicPid Then
                                Else
                                    ret = True
                                End If
                            Case "Mifare"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifare Then
                                Else
                                    ret = True
                                End If
                            Case "MifarePid"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMifarePid Then
                                Else
                                    ret = True
                                End If
                            Case "Ssfc"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableSsfc Then
                                Else
                                    ret = True
                                End If
                            Case "Multiple"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableMultiple Then
                                Else
                                    ret = True
                                End If
                            Case "Android"
                                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.EnableCardType.EnableAndroid Then
                                Else
                                    ret = True
                                End If
                            Case Else
                                ret = True
                        End Select
                    End If
                Else
                    ret = True
                End If


            Catch ex As System.Exception
                ret = True

            End Try
            Return ret
        End Function

        Private Function IsConflictBioAuth(ByVal _Device As Device.CDeviceData, ByVal _CurrentDevice As Device.CDeviceData) As Boolean
            Dim ret As Boolean = True
            Try

                If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthenticationDevice.ToUpper.Equals("ON") Then

                    'BioAuthDeviceTypeはBio Lib用の添付フィアルの種類（Bio Libライブラリーが複数複数バージョン存在）
                    If _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType Is Nothing Then
                        ret = True
                    Else
                        ' BioAuth　の場合ライセンスはカード認証と違い、バックアップ元ならバックアップ先がBASICの場合エラーは出ない
                        If Not _CurrentDevice.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.BiometricAuthDeviceType.ToUpper.Equals(_Device.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper) Then
                            ret = True
                        End If

                    End If
                Else
                    ret = True
                End If
            Catch ex As System.Exception
                ret = True
            End Try
            Return ret
        End Function

        ''' <summary>
        ''' Reports whether a user's stored auth data type matches the given device auth type. For
        ''' example, Mifare matches only a user whose AuthDataType is Mifare, while Biometric
        ''' matches a user whose AuthDataType is None. Any type without a case, such as None,
        ''' returns False.
        ''' </summary>
        Private Function UserEditForCardType(ByRef _User As Device.UserAuth.CUserInfo,
            ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum) As Boolean
            Select Case deviceAuthType

                Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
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
                Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.FelicaPrivate Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.HidIClass Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.FelicaPrivate Then
                        Return True
                    End If
                Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Multiple Then
                        Return True
                    End If

                Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                    If _User.UserAuthData.AuthDataType = CUserAuthData.AuthDataTypeEnum.Android Then
                        Return True
                    End If
            End Select

            Return False

        End Function

        ''' <summary>
        ''' Clears card and biometric data of users that cannot authenticate with the device's
        ''' current auth type. The users are edited in place in the chosen collection. The function
        ''' returns True in every path, exceptions included.
        ''' </summary>
        Private Function UserEditForRestore(ByRef _Device As CDevice, Optional ByVal _IsVlanDetail As Boolean = False) As Boolean
            Dim ret As Boolean = True

            Try
                Dim targetUsers As UserAuth.CUserInfoCollection
                Dim deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum
                Dim deviceAuthType2 As CAuthDeviceSetting.AuthDataTypeEnum

                ' The VLAN flag picks both the user collection and the pair of auth data types
                ' used to judge each user.
                If _IsVlanDetail Then
                    targetUsers = _Device.DeviceDataVLAN.Authentication.UserCollection
                    deviceAuthType = GetAuthDataTypeVLAN()
                    deviceAuthType2 = GetAuthDataType2VLAN()
                Else
                    targetUsers = _Device.DeviceData.Authentication.UserCollection
                    deviceAuthType = GetAuthDataType()
                    deviceAuthType2 = GetAuthDataType2()
                End If

                ' Users without auth data have their card and biometric settings set to Nothing
                ' and are skipped; only users with non-empty AuthData go through the type checks.
                For Each user As Device.UserAuth.CUserInfo In targetUsers

                    '17-5 CardAuthDataがあるのにデバイス認証がCardAuthでない場合、認カードは利用できない
                    If user.UserAuthData.AuthData Is Nothing OrElse 0 >= user.UserAuthData.AuthData.Length Then
                        'ここに来るのは認証なし
                        user.AuthUserSetting.CardAuthData = Nothing
                        user.AuthUserSetting.BiometricAuthData = Nothing

                        Continue For
                    End If


                    '2013/03/27 生体ロックしてる状況で復元しても再認証が必要にならない不具合
                    Dim tmpDeviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum = CAuthDeviceSetting.AuthDataTypeEnum.None  ' CardAuthDataがあるのにデバイス認証がCardAuthでない場合、認カードは利用できない

                    ' The primary auth type decides the first step: Biometric compares device
                    ' types directly, None leaves the user untouched, and card types pick the type
                    ' the user is checked against next.
                    Select Case deviceAuthType
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            ' If the biometric device type in the data to write differs from the
                            ' one the device currently reports, the user's card and biometric data
                            ' and AuthData are cleared.
                            If Not (_Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType = _
                                         _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType) Then

                                user.AuthUserSetting.CardAuthData = Nothing
                                user.AuthUserSetting.BiometricAuthData = Nothing
                                user.UserAuthData.AuthData = ""

                            End If

                        Case CAuthDeviceSetting.AuthDataTypeEnum.None
                            'Do Nothing([bug 98]時の処理)
                        Case Else
                            ' The primary card type is used when it matches the user. Otherwise
                            ' the secondary type is tried, but only when it is Biometric or None.
                            ' If neither matches, the user is left as it is.
                            If UserEditForCardType(user, deviceAuthType) Then
                                tmpDeviceAuthType = deviceAuthType
                            ElseIf deviceAuthType2 = CAuthDeviceSetting.AuthDataTypeEnum.Biometric OrElse deviceAuthType2 = CAuthDeviceSetting.AuthDataTypeEnum.None Then
                                '[bug 98]時の処理も通す'
                                If UserEditForCardType(user, deviceAuthType2) Then
                                    tmpDeviceAuthType = deviceAuthType2
                                End If
                            End If
                            '2013/03/27 生体ロックしてる状況で復元しても再認証が必要にならない不具合
                            ' バックアップされているcard情報のtype（例、Mifareならば）と現在のdeviceのcard認証設定の違いをチェック
                    End Select

                    ' 　tmpDeviceAuthTypeチェック後
                    Select Case tmpDeviceAuthType
                        ' For the chosen type the user's CardType text must equal that type's
                        ' name, or its auth data is cleared. For example, a user judged as Mifare
                        ' but with CardType "Felica" loses its card data, while a user for whom no
                        ' type was chosen is unchanged.
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            ' 生体認証の設定を復元結果isRestoreでは更新する
                            'Do Nothing　
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            If user.UserAuthData.CardType = "Felica" Then
                            Else
                                user.AuthUserSetting.CardAuthData = Nothing
                                user.AuthUserSetting.BiometricAuthData = Nothing
                                user.UserAuthData.AuthData = ""
                            End If


                        Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            If user.UserAuthData.CardType = "Mifare" Then
                            Else
                                user.AuthUserSetting.CardAuthData = Nothing
                                user.AuthUserSetting.BiometricAuthData = Nothing
                                user.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            If user.UserAuthData.CardType = "Hid" Then
                            Else
                                user.AuthUserSetting.CardAuthData = Nothing
                                user.AuthUserSetting.BiometricAuthData = Nothing
                                user.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            If user.UserAuthData.CardType = "FcfGeneral" Then
                            Else
                                user.AuthUserSetting.CardAuthData = Nothing
                                user.AuthUserSetting.BiometricAuthData = Nothing
                                user.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            If user.UserAuthData.CardType = "FcfCampus" Then
                            Else
                                user.AuthUserSetting.CardAuthData = Nothing
                                user.AuthUserSetting.BiometricAuthData = Nothing
                                user.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            If user.UserAuthData.CardType = "Ssfc" Then
                            Else
                                user.AuthUserSetting.CardAuthData = Nothing
                                user.AuthUserSetting.BiometricAuthData = Nothing
                                user.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            If user.UserAuthData.CardType = "LegicPid" Then
                            Else
                                user.AuthUserSetting.CardAuthData = Nothing
                                user.AuthUserSetting.BiometricAuthData = Nothing
                                user.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            If user.UserAuthData.CardType = "MifarePid" Then
                            Else
                                user.AuthUserSetting.CardAuthData = Nothing
                                user.AuthUserSetting.BiometricAuthData = Nothing
                                user.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            If user.UserAuthData.CardType = "FelicaPrivate" Then
                            Else
                                user.AuthUserSetting.CardAuthData = Nothing
                                user.AuthUserSetting.BiometricAuthData = Nothing
                                user.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            If user.UserAuthData.CardType = "HidIClass" Then
                            Else
                                user.AuthUserSetting.CardAuthData = Nothing
                                user.AuthUserSetting.BiometricAuthData = Nothing
                                user.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            If user.UserAuthData.CardType = "Multiple" Then
                            Else
                                user.AuthUserSetting.CardAuthData = Nothing
                                user.AuthUserSetting.BiometricAuthData = Nothing
                                user.UserAuthData.AuthData = ""
                            End If
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                            If user.UserAuthData.CardType = "Android" Then
                            Else
                                user.AuthUserSetting.CardAuthData = Nothing
                                user.AuthUserSetting.BiometricAuthData = Nothing
                                user.UserAuthData.AuthData = ""
                            End If
                    End Select

                Next

            Catch ex As System.Exception
                '情報表示とデータ修整の処理でのエラーだからごまかす方向へ
                ret = True

            End Try

            ' Callers ignore this value.
            Return ret

        End Function



        ''' <summary>
        ''' 便宜的用意。各DataTypeを取得するプロパティが内部にある。それがRestore時、意図通りのData復元を制御する
        ''' </summary>
        Public WriteOnly Property BoxDeleteOption() As EUserBoxDeleteOption
            Set(ByVal Value As EUserBoxDeleteOption)
                ' Stores the box deletion option in myBoxDeleteOption.
                Me.myBoxDeleteOption = Value
            End Set
        End Property


#End Region


    End Class
End Namespace
