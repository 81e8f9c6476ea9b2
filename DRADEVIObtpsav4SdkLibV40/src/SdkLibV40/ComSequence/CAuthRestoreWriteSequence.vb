Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.BackupV401
Imports DRADEVIO.bt.psa.v4.SdkLibV401
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Converter
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.BackupV40
Imports DRADEVIO.bt.psa.v4.SdkLibV40
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Gui.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Converter
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV40
Namespace SdkLibV40.ComSequence
#End If

    Public Class CAuthRestoreWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable

        Private m_ResultDevice As MFP.CDevice
        Private m_NoAuthDevice As MFP.CDevice
        Private m_CryptoKey As String = ""
        Private m_CanRestoreAuthCounter As Boolean = False
        Private m_CanRestoreReferLicence As Boolean = False
        Private m_ExecuteResult As Boolean = False
        Private m_Parent As Form
        ''' <summary>
        ''' 次の処理に進んだことを通知するためのイベント
        ''' </summary>
        ''' <param name="progress">現在の進捗データ(1～100)</param>
        ''' <remarks></remarks>
        Public Event NextProgress(ByVal progress As Double) Implements IComExecutable.NextProgress
        ''' <summary>
        ''' 処理を一時停止する必要があることを通知するためのイベント
        ''' 状態変更しない場合 _new = False
        ''' 一時停止する状態に変更する場合 _new = True
        ''' 一時停止する状態から変更する場合 _new = True
        ''' </summary>
        ''' <param name="_new">状態</param>
        ''' <remarks></remarks>
        Public Event PauseProgress(ByVal _new As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' 親ウィンドウの設定・取得
        ''' </summary>
        ''' <value></value>
        ''' <returns>親ウィンドウ</returns>
        ''' <remarks></remarks>
        Public Property Parent() As Form Implements IComExecutable.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(ByVal Value As Form)
                Me.m_Parent = Value
            End Set
        End Property

        Public Sub New(ByVal _TargetDevice As MFP.CDevice, _
                        ByVal _LogFolder As String, _
                        ByVal _DataFolder As String, _
                        ByVal _CryptoKey As String, ByVal _CanRestoreAuthCounter As Boolean, ByVal _CanRestoreReferLicence As Boolean)
            MyBase.New(_LogFolder, _DataFolder)
            Me.m_CryptoKey = _CryptoKey
            Me.m_targetDevice = _TargetDevice
            Me.m_CanRestoreAuthCounter = _CanRestoreAuthCounter
            Me.m_CanRestoreReferLicence = _CanRestoreReferLicence
        End Sub

        ''' <summary>
        ''' Device returns the result copy built in Execute, not the target passed to New. It is
        ''' Nothing until Execute runs unless set here.
        ''' </summary>
        Public Property Device() As MFP.CDevice Implements IComExecutable.Device
            Get
                Return Me.m_ResultDevice
            End Get
            Set(ByVal Value As MFP.CDevice)
                Me.m_ResultDevice = Value
            End Set
        End Property

        Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' データ復元処理クラスのセットアップのResultから呼び出されるメソッド
        ''' </summary>
        ''' <remarks>データ復元処理の処理を行う</remarks>
        Public Sub Execute() Implements IComExecutable.Execute
            Application.DoEvents()

            RaiseEvent NextProgress(10)
            If Me.m_targetDevice Is Nothing Then
                Me.m_ExecuteResult = False
                RaiseEvent TakEnd()
                Return
            End If

            ' When counters may not be restored, each counter is reset to its defaults, but
            ' AuthNo/UserType and TrackID/TrackType are kept so every counter still belongs to its
            ' user or track. An empty collection leaves the original one in place.
            If Me.m_CanRestoreAuthCounter = False Then
                ' AuthCounterを初期化
                Dim auth As MFP.Device.CAuthentication = Me.m_targetDevice.DeviceData.Authentication
                Dim userCollection As New MFP.Device.UserAuth.CUserInfoCollection
                Dim userNo As String
                Dim userType As String
                For Each user As MFP.Device.UserAuth.CUserInfo In auth.UserCollection
                    userNo = user.AuthCounter.AuthNo
                    userType = user.AuthCounter.UserType
                    user.AuthCounter.SetDefault()
                    user.AuthCounter.AuthNo = userNo
                    user.AuthCounter.UserType = userType
                    userCollection.Add(user)
                Next
                If 0 < userCollection.Count Then
                    auth.UserCollection = userCollection.Copy
                End If

                'トラック情報初期化
                Dim trackCollection As New MFP.Device.UserAuth.CTrackInfoCollection
                Dim TrackID As String
                Dim TrackType As String
                For Each track As MFP.Device.UserAuth.CTrackInfo In auth.TrackCollection
                    TrackID = track.TrackCounter.TrackID
                    TrackType = track.TrackCounter.TrackType
                    track.TrackCounter.SetDefault()
                    track.TrackCounter.TrackID = TrackID
                    track.TrackCounter.TrackType = TrackType
                    trackCollection.Add(track)
                Next
                If 0 < trackCollection.Count Then
                    auth.TrackCollection = trackCollection.Copy
                End If
            End If
            ' The result copy is taken after the counter reset, so it carries the reset counters.
            Me.m_ResultDevice = Me.m_targetDevice.Copy

            '復元前のデバイス情報で実行
            '復元しないものは復元後の情報に変更

            Me.m_LastError = ESDKLIBERROR.NO_ERROR
            ' DeviceDataB02 is the pre-restore state and DeviceData is the data to restore. Both
            ' are copied so WriteDeviceInfo can compare against them and put DeviceData back after
            ' reads.
            Me.m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB02.Copy
            Me.m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy

            '復元前に使用する機器情報部分を生成
            Me.m_NoAuthDevice = Me.m_targetDevice.Copy
            With Me.m_NoAuthDevice.DeviceData.Authentication.AuthSetting
                .AuthMode.AuthType = "None"
                .TrackMode.TrackType = "None"
            End With

            Me.m_ExecuteResult = Me.WriteDeviceInfo()
            RaiseEvent NextProgress(100)
            ' On success the result starts from the pre-restore data. Authentication, boxes,
            ' address and admin settings are then taken from DeviceDataB02 as refreshed during the
            ' write. The refer licence setting is taken only when restoring it is allowed.
            If Me.m_ExecuteResult = True Then
                With Me.m_ResultDevice
                    .DeviceDataB01 = Me.m_BeforeDeviceData.Copy
                    .DeviceData = Me.m_BeforeDeviceData.Copy
                    .DeviceData.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                    .DeviceData.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox.Copy
                    .DeviceData.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
                    .DeviceData.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                    .DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Copy
                    If Me.m_CanRestoreReferLicence Then
                        .DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy
                    End If
                    .DeviceDataB02 = .DeviceData.Copy

                End With

            End If
            ' TakEnd is raised whether the restore succeeded or not. Callers check ExecuteResult
            ' and LastErrorInfo.
            RaiseEvent TakEnd()

        End Sub

        '' Function結果(成否情報のみ)
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property

        'エラーコード获得
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return MyBase.m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                MyBase.m_LastError = Value
            End Set
        End Property

        '' SDKエラーコード格納
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                ' CInt throws if the fault code is not numeric.
                Return CInt(MyBase.m_Fault.faultcode)
            End Get
            Set(ByVal Value As Integer)
                MyBase.m_Fault.faultcode = CStr(Value)
            End Set
        End Property

        '外部API用　エラー詳細保存
        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return MyBase.m_LastErrorApi
            End Get
            Set(ByVal Value As String)
                MyBase.m_LastErrorApi = Value
            End Set
        End Property

        ' ログファイル取得
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                ' Returns "" when no logger exists.
                If myLogger Is Nothing Then Return ""
                Return myLogger.FileName
            End Get
        End Property

        Public Event TakEnd() Implements IComExecutable.TakEnd


        ''' <summary>
        ''' 本体へ復元します
        ''' </summary>
        ''' <returns>成否情報</returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo() As Boolean
            Dim returnValue As Boolean
            Dim resultBackup As Boolean
            Dim fileName As String = ""

            returnValue = False
            Me.LastError = ESDKLIBERROR.NO_ERROR

            RaiseEvent NextProgress(20)

            Me.myLogger.LogHeader(CResourceUtility.GetResourceMessage("Common.Function.AuthRestore"))
            ' Connect and login failures return before the Try. The Finally
            ' block's unlock, logout, super-restore record and log footer therefore do not run for
            ' them.
            If Not Me.Connect(Me.m_DeviceManagementInfo) Then
                Me.LastError = CSdkSequence.ESDKLIBERROR.CONNECT
                Return False
            End If

            RaiseEvent NextProgress(30)

            If Me.Login() = False Then
                Me.LastError = CSdkSequence.ESDKLIBERROR.LOGIN
                Return False
            End If

            If (Me.AFTER_LOGIN_WAIT <> 0) Then
                Thread.Sleep(Me.AFTER_LOGIN_WAIT) ' ログイン直後に複数のSOAPを呼び合うと機器がダウンするのでスリープを入れる
            End If

            Try
                ' エラーチェック 2.3.4 サポート機能の取得
                If Me.GetDeviceInfo_SupportFunction() = False Then
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If

                ' The lock is taken inside the Try, so ExitDeviceLock in Finally runs even when
                ' locking failed.
                If Me.EnterDeviceLock = False Then
                    Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If

                Dim AuditLogStatus As EAuditLogStatus
                ' A failed audit log status read is reported with the same code as a failed
                ' support-function read.
                If Me.GetAuditLogStatus(AuditLogStatus) = False Then
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                Else
                    If AuditLogStatus = EAuditLogStatus.Full Then
                        'ログフルの場合はエラー
                        Dim msg As New CMessageBox
                        ' PauseProgress(True) and PauseProgress(False) bracket each modal dialog,
                        ' so progress stops while the user answers.
                        RaiseEvent PauseProgress(True)
                        CMessageBox.ShowError(Me.m_Parent, "ERROR_LOG_FULL")
                        RaiseEvent PauseProgress(False)
                        Me.LastError = ESDKLIBERROR.USER_CANCEL
                        Return False
                    ElseIf AuditLogStatus = EAuditLogStatus.NearFull Then
                        'ニアフルの場合は警告
                        Dim msg As New CMessageBox
                        RaiseEvent PauseProgress(True)
                        ' Answering No to the near-full warning ends the restore with USER_CANCEL.
                        ' Yes continues.
                        If CMessageBox.ShowYesNoWarning(Me.m_Parent, "WARNING_LOG_NEARFULL") = System.Windows.Forms.DialogResult.No Then
                            RaiseEvent PauseProgress(False)
                            Me.LastError = ESDKLIBERROR.USER_CANCEL
                            Return False
                        Else
                            RaiseEvent PauseProgress(False)
                        End If
                    End If
                End If

                RaiseEvent NextProgress(40)

                ' エラーチェック 5.1.11 取得処理
                If Me.GetAdminDataCommon() = False Then
                    Return False ' 必須
                End If
                If Me.GetAuthData() = False Then
                    Return False ' 必須
                End If
                ' The authentication read from the device must equal the snapshot taken in
                ' Execute. Otherwise the device changed since the data was prepared, and nothing
                ' is written.
                If Not Me.m_targetDevice.DeviceDataB02.Authentication.Equals(Me.m_BeforeDeviceData.Authentication) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
                With Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
                    ' Security level, password agreement and market area must match between the
                    ' data to restore (DeviceData) and the device (DeviceDataB02). Any difference
                    ' aborts before the backup or any write.
                    If Not .SecurityLevel.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.SecurityLevel) OrElse _
                      Not .PasswordAgreement.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.PasswordAgreement) Then
                        Me.LastError = ESDKLIBERROR.CONFLICT_SECURITY_MODE
                        Return False
                    End If
                End With
                If Not Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_MARKETAREA
                    Return False
                End If

                RaiseEvent NextProgress(50)

                'エラーチェック終わり、データ上書き
                Me.m_targetDevice.DeviceData = Me.m_AfterDeviceData.Copy

                RaiseEvent NextProgress(60)

                Dim isUserBoxRequire As Boolean = True



                If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                    isUserBoxRequire = False
                End If

                ' バックアップ
                If Not Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.Equals(Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) Then
                    Me.LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                    Return False
                Else
                    ' Colons in the host address are replaced because they are not allowed in
                    ' Windows file names. For example, "fe80::1" becomes "fe80__1". The backup
                    ' holds the whole target device and is saved encrypted with the key given to
                    ' New.
                    fileName = Me.m_DataFolder & Path.DirectorySeparatorChar & CBackupConst.GetBackupFileName(Me.m_DeviceManagementInfo.HostAddress.Replace(":", "_"), CBackupConst.EFunctionType.AuthRestoreWizard)
                    Dim systemBackup As CCommonBackupContainer = CBackupDataFactory.CreateSystemBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(Me.m_DeviceManagementInfo), Me.m_targetDevice, CBackupConst.EFunctionType.AuthRestoreWizard)
                    resultBackup = CBackupDataFactory.SaveWithCryptoTo(systemBackup, fileName, Me.m_CryptoKey)
                    If resultBackup = False Then
                        Me.LastError = ESDKLIBERROR.SAVE_BACKUP_ERROR
                        Return False
                    End If
                    'バックアップ後に復元処理後のデバイス情報を復元する
                    Me.m_targetDevice.DeviceData = Me.m_AfterDeviceData.Copy
                End If

                ' 先にボックスタイプをパブリックに変更する
                If Me.ChangeBoxTypeToPublic(Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) = False Then
                    Me.LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                    Return False
                End If

                ' 1 初期化 2.4.2 認証設定（書き込み）
                'セキュリティが高の場合、外部サーバや連携の設定を外す
                CAuthDataUtility.ForceChangeForSecurityHigh(
                    Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security,
                    Me.m_targetDevice.DeviceData.Authentication.AuthSetting)
                'Sethiを使う(WriteAuthentication)
                resultBackup = WriteAuthentication(Me.m_NoAuthDevice)
                If resultBackup = False Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                Else
                    'バックアップ後は復元後の情報を保存
                    Me.m_targetDevice.DeviceDataB02 = Me.m_targetDevice.DeviceData.Copy
                End If

                'モード変えたので、確認
                resultBackup = WriteAuthentication(Me.m_targetDevice)
                If resultBackup = False Then
                    Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If

                ' 1.2.5 トラックの削除
                If isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    resultBackup = Me.DeleteTrackAll()
                    If resultBackup = False Then
                        Me.LastError = ESDKLIBERROR.DELETE_TRACK
                        Return False
                    End If
                End If

                ' 1.2.4 ユーザーの削除
                If isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    resultBackup = Me.DeleteUserAll()
                    If resultBackup = False Then
                        Me.LastError = ESDKLIBERROR.DELETE_USER
                        Return False
                    End If
                End If

                Dim trackIDList As New Hashtable

                '2.6.12 追加登録プロトコル（３）

                ' 1 初期化 2.6.6 トラック情報登録　2.6.5 トラック情報　４．２．５ トラックカウンター設定
                If isTrackManagementOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    resultBackup = Me.RegistTrackSetting(Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If resultBackup = False Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK
                        Return False
                    End If
                    RaiseEvent NextProgress(70)
                    resultBackup = Me.SetTrackCounter(Me.m_targetDevice.DeviceData.Authentication.TrackCollection)
                    If resultBackup = False Then
                        Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER
                        Return False
                    End If
                End If
                ' 1.1.3 初期化 ユーザー認証有
                If isUserAuthOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                    RaiseEvent NextProgress(80)

                    ' 1 初期化 2.6.4 ユーザー情報　と 2.6.3 ユーザー認証　と ４．２．６　認証カウンター設定
                    resultBackup = Me.RegistUserAuthSetting(Me.m_targetDevice.DeviceData.Authentication.UserCollection)
                    If resultBackup = False Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH
                        Return False
                    End If
                    '　カウンターを上書き書き込みする。
                    resultBackup = Me.SetUserCounter(Me.m_targetDevice.DeviceData.Authentication.UserCollection)
                    If resultBackup = False Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER
                        Return False
                    End If

                    ' Printer job store mode is cleared only when all of these hold: the restored
                    ' device auth method is None, track mode is not combined with user
                    ' authentication, and DeviceDataB02 has a method other than None with job
                    ' store mode on.
                    If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") And _
                       Not Me.m_targetDevice.DeviceData.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication AndAlso _
                       (Not Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") And _
                       Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode) Then
                        Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = False
                    End If

                    '2.5.14 本体セキュリティ設定(書き込み)
                    'v1 1.0.1 デバイス認証なしのときは設定書き込みを行わない
                    If Not Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                        resultBackup = Me.WriteDevicePermanentSetting_AuthDevice
                        If resultBackup = False Then
                            Me.LastError = ESDKLIBERROR.SET_AUTHDEVICESETTING
                            Return False
                        End If
                    End If

                    '2.6.12 追加登録プロトコル（２）
                    'v1 1.0.1 追加　デバイス認証なしのときは登録書き込みを行わない
                    If Not Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("None") Then
                        resultBackup = Me.WriteUserAuthData(Me.m_targetDevice.DeviceData.Authentication.UserCollection)
                        If resultBackup = False Then
                            Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                            Return False
                        End If
                    End If

                End If

                ' The refer licence setting is copied into DeviceDataB02 before it is written. It
                ' is written only when restoring it is allowed and it was modified.
                If Me.m_CanRestoreReferLicence AndAlso Me.isModifiedReferLicenceSetting Then
                    Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.Copy

                    If Me.WriteDevicePermanentSetting_ReferLicence = False Then
                        Me.LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                        Return False
                    End If
                End If
                'パブリックユーザーの場合
                If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsPublicUser Then
                    'パブリックユーザーの生成
                    Dim regUserData As MFP.Device.UserAuth.CUserInfo = CAuthDataUtility.CreateRegistPublicUserSetting(Me.m_targetDevice)
                    ' A failure to write the public user is reported as an auth setting error.
                    resultBackup = Me.WritePublicUser(regUserData)
                    If resultBackup = False Then
                        Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                        Return False
                    End If
                End If

                RaiseEvent NextProgress(90)

                'スーパーレストアが成功したのにバックアップを消す
                File.Delete(fileName)
                ' 復旧の整理
                resultBackup = Me.GetAuthData()
                If resultBackup = False Then
                    Return False ' 必須
                End If
                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) Then
                    resultBackup = Me.GetAddressData()
                    If resultBackup = False Then
                        Return False
                    End If
                End If
                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Admin) Then
                    resultBackup = Me.GetAdminData()
                    If resultBackup = False Then
                        Return False
                    End If
                End If
                RaiseEvent NextProgress(98)

                'ボックス情報を更新
                If Me.GetBoxData(System.Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                    Return False
                End If

                ' The refreshed authentication goes into the result here. Execute also copies it
                ' from DeviceDataB02 on success.
                Me.m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                'アドレスの場合、ユーザーボックス名が更新されているとボックス名も更新されるので、ここでも更新
                If Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.Address) Then
                    ' Renamed user boxes also rename the boxes referenced by abbreviated and
                    ' program key entries, so both collections are updated.
                    CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    Me.m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
                End If

                returnValue = True

            Catch ex As Exception
            Finally
                Try
                    ' A backup file name means the restore failed after the backup was built.
                    ' SuperRestoreInfo keeps only the file name, without the folder.
                    If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                        'フルバックアップがあればor復元失敗なら設定
                        If Not fileName.Equals("") Then
                            Me.m_DeviceManagementInfo.SuperRestoreInfo.Enable = True
                            Dim fileInfo As New FileInfo(fileName)
                            Me.m_DeviceManagementInfo.SuperRestoreInfo.FileName = fileInfo.Name
                        End If
                        ' Conflict errors are logged as ConflictData. All other errors fetch the
                        ' Open API error detail.
                        Select Case Me.LastError
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                                Me.log("ConflictData", False)
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_MARKETAREA
                                Me.log("ConflictData", False)
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_SECURITY_MODE
                                Me.log("ConflictData", False)
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                                Me.log("ConflictData", False)
                            Case Else
                                GetLastOpenApiError()

                        End Select
                    End If

                    Me.ExitDeviceLock()
                    ' The waits around unlock and logout keep SOAP calls apart. The inner Try
                    ' keeps a cleanup exception from replacing the return value.
                    If (Me.AFTER_LOGIN_WAIT <> 0) Then
                        Thread.Sleep(Me.AFTER_LOGIN_WAIT) ' ログイン直後に複数のSOAPを呼び合うと機器がダウンするのでスリープを入れる
                    End If

                    Me.GetDeviceStatus()
                    Me.Logout()
                    If (Me.AFTER_LOGIN_WAIT <> 0) Then
                        Thread.Sleep(Me.AFTER_LOGIN_WAIT) ' ログアウト直後に複数のSOAPを呼び合うと機器がダウンするのでスリープを入れる
                    End If
                    ' The footer reflects LastError only, not returnValue.
                    If MyBase.LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR Then
                        Me.myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Success"))
                    Else
                        Me.myLogger.LogFooter(CResourceUtility.GetResourceMessage("Common.Complete.Error"))
                    End If
                    Me.myLogger.Close()
                Catch ex As Exception
                End Try
            End Try

            Return returnValue
        End Function

        ''' <summary>
        ''' パブリックに動的にボックスタイプを変更
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As MFP.Device.Box.CUserBoxList) As Boolean
            Dim ReturnValue As Boolean
            Dim HttpRtyCount As Integer = 0
            Dim HttpRtyWait As Integer = 1000
            ReturnValue = True

            Try
                Dim request As String
                Dim response As String
                Dim trackid As String
                Dim _BoxInfo As MFP.Device.Box.CBoxInfo
                For i As Integer = 0 To oUserBoxList.Count - 1           'v4.0カウンタ対応
                    _BoxInfo = oUserBoxList.Item(i)

                    'プライベート->パブリク指定
                    If (_BoxInfo.ComInf.BoxAttribute.Attribute = "Group" Or _BoxInfo.ComInf.BoxAttribute.Attribute = "Private") Then

                        If _BoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                            ' A Private box is handed to the public owner with track ID "1". A
                            ' Group box keeps its own TrackID.
                            trackid = "1"
                        Else
                            trackid = _BoxInfo.TrackID
                        End If

                        ' The request carries the session AuthKey and LockKey, so it needs the
                        ' login and device lock taken in WriteDeviceInfo.
                        request = String.Format(("<AppReqChangeUserBoxOwner>" & _
                                                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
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
                                                        "</AppReqChangeUserBoxOwner>"), _
                                                    m_AuthKey, m_LockKey, trackid, _BoxInfo.BoxID)

                        Me.myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_In", request)
                        ' The retry count is 0 and the wait is 1000 ms.
                        response = Me.m_Req.Request("AppReqChangeUserBoxOwner", HttpRtyCount, HttpRtyWait, request)
                        Me.myLogger.XmlLog("AuthRestoreWriteSequence_ChangeBoxTypeToPublic_Out", response)
                        Me.m_Response = response

                        ' The first box not acknowledged stops the loop and stores the fault.
                        ' Boxes already changed stay public.
                        If Not Utility.CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                            Me.m_Fault = Utility.CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                            ReturnValue = False
                            Me.log("ChangeBoxTypeToPublic", False, _BoxInfo.BoxID, "Public")
                            Exit Try
                        Else
                            Me.log("ChangeBoxTypeToPublic", True, _BoxInfo.BoxID, "Public")
                        End If
                    End If

                Next

            Catch ex As System.Exception
                ReturnValue = False
                Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
            ' An empty box list returns True.
            Return ReturnValue
        End Function

    End Class

End Namespace
