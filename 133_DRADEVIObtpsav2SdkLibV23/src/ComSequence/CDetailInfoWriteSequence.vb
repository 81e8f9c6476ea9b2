' Writes an edited device data set back to a device through the OpenApi SDK, then reads the device
' state back into the result. Execute runs WriteDeviceInfo on a copy of the target device.
' WriteDeviceInfo connects, logs in, reads the admin data and takes the device lock. For each
' enabled section (admin, authentication, address) it writes and then re-reads; it finishes with a
' box read. Cleanup in Finally undoes only the stages that succeeded, in reverse order. On success
' Execute copies the re-read sections into the result device and replaces the cache file. TaskEnd
' is raised however the run ends.
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Box
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Converter

Namespace ComSequence
    ''' <summary>
    ''' 詳細情報書き込み処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDetailInfoWriteSequence : Inherits CSdkSequence
        Implements IComExecutable

#Region "Event定義"
        ''' <summary>進捗状況通知イベントハンドラ</summary>
        Public Delegate Sub OnProgressEventHandler(ByVal percentage As Integer)
        Public Event OnProgress As OnProgressEventHandler
#End Region

#Region "Field"
        ''' <summary>
        ''' Device returned to the caller; it starts as the pre-write copy of the target and gets
        ''' re-read sections only when the write succeeds.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key handed to SaveToCacheFile when the cache file is replaced after a successful write.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Outcome of the last WriteDeviceInfo run inside Execute, exposed through ExecuteResult;
        ''' it stays False when a first run throws before the assignment.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Form disabled and re-enabled around paused progress; it must be set through Parent
        ''' before those calls.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form

#End Region

        ''' <summary>
        ''' Works on _TargetDevice.Copy, not on the caller's instance. _CreateUserBoxAuto enables
        ''' private box creation in WriteAuthData; WriteDeviceInfo can turn it off again.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As CDevice, _
                ByVal _LogFolder As String, _
                ByVal _DataFolder As String, _
                ByVal _CryptoKey As String, _
                ByVal _CreateUserBoxAuto As Boolean)
            ' The base sequence receives the log folder and the data folder; the data folder later
            ' receives the cache file.
            MyBase.New(_LogFolder, _DataFolder)

            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice.Copy
            m_CreateUserBoxAuto = _CreateUserBoxAuto
        End Sub

        ''' <summary>
        ''' Exceptions are swallowed here. The caller learns the outcome only through ExecuteResult,
        ''' LastErrorInfo, LastSdkErrorInfo and Device after TaskEnd fires.
        ''' </summary>
        Public Sub Execute() Implements IComExecutable.Execute
            Try

                ' Lets pending window messages run before the blocking device work starts on this
                ' thread.
                Application.DoEvents()

                ' Progress goes 10, then 20, 40, 50 and 90 inside WriteDeviceInfo, then 100, so a
                ' listener sees a monotonic sequence.
                RaiseEvent NextProgress(10)

                If m_targetDevice Is Nothing Then
                    m_ExecuteResult = False
                End If
                ' The copy is taken before WriteDeviceInfo mutates m_targetDevice, so a failed run
                ' leaves Device holding the data as it was before the write.
                m_ResultDevice = m_targetDevice.Copy
                ' ADD 2011/09/05 (No.B02) start -----------------------------------
                m_LastError = ESDKLIBERROR.NO_ERROR     ' エラー要因クリア
                ' ADD 2011/09/05 (No.B02) end -------------------------------------

                ' データ取得
                m_ExecuteResult = WriteDeviceInfo(m_targetDevice, m_DeviceManagementInfo)

                ' Reported whether or not the write succeeded; only the branch below depends on
                ' the result.
                RaiseEvent NextProgress(100)

                ' Admin settings and boxes are always replaced. Authentication and address are
                ' replaced only when their load config has DoLoad set, which is a different check
                ' from the IsLoadFunction gate used by WriteDeviceInfo.
                If m_ExecuteResult Then
                    ' 取得情報を詳細情報に反映
                    m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                    If isDoLoad(m_DeviceManagementInfo, EFunction.Authentication) Then
                        m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                    End If

                    ' NBR-XXX ADD 2012/03/22 (搭載) start ----------
                    If isDoLoad(m_DeviceManagementInfo, EFunction.Address) Then
                        m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                    End If
                    ' NBR-XXX ADD 2012/03/22  -------- end

                    m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy
                    ' The result's DeviceData becomes a copy of the re-read DeviceDataB02, so the
                    ' caller's edited values are replaced by what the device reported. The cache
                    ' file is then written from m_targetDevice rather than from m_ResultDevice.
                    m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy

                    ' ファイルリプレース
                    CLocalFileConctol.SaveToCacheFile(m_targetDevice, m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                End If

            Catch ex As Exception
                ' 例外発生はあり得る。
                ' DoNothing(loggerで詳細は記録済み)
            Finally
                ' Raised in Finally so the listener is notified on success, on failure and after a
                ' swallowed exception alike.
                RaiseEvent TaskEnd()
            End Try
        End Sub

        ''' <summary>
        ''' The parameter shares the field's name, which is why the field is reached through Me.
        ''' below. Each step either returns False, usually after setting LastError, or continues. An
        ''' exception is swallowed by the Catch, and the function then falls through to its end and
        ''' returns the default False.
        ''' </summary>
        Public Function WriteDeviceInfo(ByVal _Device As CDevice, ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            ' Makes the passed device the working target for every helper that reads
            ' m_targetDevice during this run.
            m_targetDevice = _Device
            ' DeviceDataB01 serves as the before snapshot and DeviceData as the edited after state
            ' that the section writers send.
            m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy
            m_AfterDeviceData = m_targetDevice.DeviceData.Copy
            LastError = ESDKLIBERROR.NO_ERROR     ' エラー要因クリア
            ' 1 is the SDK success code, as tested by intSdkError <> 1 in ChangeBoxTypeToPublic,
            ' so this starts the run with no SDK error recorded.
            LastSdkError = 1
            ' Me. is required because the parameter hides the field of the same name.
            Me.m_DeviceManagementInfo = m_DeviceManagementInfo

            RaiseEvent NextProgress(20)

            ' These flags record which stages completed, so Finally unlocks, logs out and
            ' disconnects only what was actually opened.
            Dim _isConnect As Boolean = False
            Dim _isLogin As Boolean = False
            Dim _isLock As Boolean = False

            Try

                ' 接続
                If Not Me.Connect(m_DeviceManagementInfo) Then
                    ' Returning here still runs Finally, which calls GetLastOpenApiError because
                    ' LastError is no longer NO_ERROR.
                    LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If
                _isConnect = True

                ' ログイン
                If Not Login(m_DeviceManagementInfo) Then
                    LastError = ESDKLIBERROR.LOGIN
                    Return False
                End If
                _isLogin = True

                ' ログイン直後に待ちが必要な機種がある為、暫定的にSLEEP処理を入れる
                If AFTER_LOGIN_WAIT <> 0 Then
                    ' Thread.Sleep takes milliseconds; a zero wait skips the pause entirely.
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                '---------------------------------------------------------------------
                ' 権限種別のチェック
                ' ※ログイン処理で取得されているため、再取得する必要なし
                '---------------------------------------------------------------------

                '---------------------------------------------------------------------
                ' 共通設定情報のチェック（追加）
                ' ※ログイン処理で取得されているため、再取得する必要なし
                '---------------------------------------------------------------------

                '---------------------------------------------------------------------
                ' 本体情報の取得
                '---------------------------------------------------------------------
                If Not GetAdminDataCommon() Then
                    ' The admin data is read before the lock because the IsPasswordAgreement test
                    ' just below reads it from DeviceDataB02.
                    Return False
                End If

                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement Then
                    ' The field stays False for the rest of this instance's life, so later runs on
                    ' the same object also skip automatic private box creation.
                    m_CreateUserBoxAuto = False
                End If

                '---------------------------------------------------------------------
                ' デバイスロック
                '---------------------------------------------------------------------
                If Not EnterDeviceLock() Then
                    ' Every write below happens only while the lock is held; the lock is taken
                    ' after the reads that need no exclusivity.
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    Return False
                End If
                _isLock = True

                ' Progress 40 marks that the connection, login and lock are all in place.
                RaiseEvent NextProgress(40)

                '---------------------------------------------------------------------
                ' 管理設定情報のチェック
                '---------------------------------------------------------------------
                If m_DeviceManagementInfo.IsLoadFunction(EFunction.一般) Then

                    ' Each section is written first and then re-read, so DeviceDataB02 reflects
                    ' the device after the write; the same pairing repeats for authentication and
                    ' address.
                    If Not WriteAdminData() Then Return False
                    If Not GetAdminData() Then Return False
                End If

                RaiseEvent NextProgress(50)

                '---------------------------------------------------------------------
                ' 認証/部門管理情報のチェック
                '---------------------------------------------------------------------
                If m_DeviceManagementInfo.IsLoadFunction(EFunction.Authentication) Then
                    ' WriteAuthData performs its own re-read and conflict checks before writing;
                    ' GetAuthData then refreshes the section after the write.
                    If Not WriteAuthData() Then Return False
                    If Not GetAuthData() Then Return False
                End If

                RaiseEvent NextProgress(90)

                '---------------------------------------------------------------------
                ' 宛先情報チェック
                '---------------------------------------------------------------------
                If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) Then
                    '' NBR-XXX ADD 2012/03/22 (搭載) start ----------
                    If Not WriteAddressData() Then Return False
                    ' 宛先の再取得（ボックスIDの再取得のため宛先設定の有無にかかわらずおこなう）
                    If Not GetAddressData() Then Return False
                    ' NBR-XXX ADD 2012/03/22 -------- end
                End If

                '---------------------------------------------------------------------
                ' ボックス情報チェック
                '---------------------------------------------------------------------
                ' ボックスコンフィグ取得
                If Not GetBoxConfiguration() Then
                    ' The box configuration is always read, because its MaxNumberOfBox bounds the
                    ' box read on the next step.
                    LastError = ESDKLIBERROR.GET_BOX_CONFIG
                    Return False
                End If

                ' BR-N668 ADD 2011/09/05 Start ---------
                ' ボックス情報を全取得(BOXID、ACCESSNEMBERは再取得しない）
                If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    ' Convert.ToInt32 throws on a value it cannot convert; the Catch swallows that
                    ' exception and the function returns False.
                    Return False
                End If

                ' BR-N668 ADD 2011/09/05 From Here ------
                If Me.m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) Then
                    ' Address entries refer to user boxes, so their box names are refreshed from
                    ' the freshly read UserBoxList. This happens only when the address section was
                    ' written.
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If
                ' BR-N668  ADD 2011/09/05 From Here ------

                Return True

            Catch ex As Exception
                ' 例外発生はあり得る。
                ' DoNothing(loggerで詳細は記録済み)"
            Finally
                ' The inner Try keeps a cleanup failure from escaping and from skipping the later
                ' cleanup steps.
                Try
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        ' The SDK's last error is fetched only when some step has recorded a
                        ' library error.
                        GetLastOpenApiError()
                    End If

                    ' デバイスロック解除
                    If (_isLock) Then
                        ' Teardown mirrors setup in reverse order: unlock, wait, log out, wait,
                        ' disconnect.
                        ExitDeviceLock()
                    End If

                    ' ログイン直後に待ちが必要な機種がある為、暫定的にSLEEP処理を入れる
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' ログアウト
                    If (_isLogin) Then
                        Logout()
                    End If

                    ' ログアウト直後に待ちが必要な機種がある為、暫定的にSLEEP処理を入れる
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' 切断
                    If (_isConnect) Then
                        DisConnect()
                    End If

                    If Not myLogger Is Nothing Then
                        ' The logger is closed at the end of every run; LogFileName still reports
                        ' its file name afterwards.
                        myLogger.Close()
                    End If

                    ' NBR-XXX ADD 2012/02/03 (搭載) start ---------------------------------------
                    m_sdk = Nothing
                    ' The SDK reference is dropped and a collection forced, so the SDK object is
                    ' not held between runs.
                    System.GC.Collect()
                    ' NBR-XXX ADD 2012/02/03  ------------------------------------------------------- end

                Catch ex2 As Exception
                    ' ARGO 15.02h
                    ' Finallyブロックの処理
                    ' DoNothing(loggerで詳細は記録済み)
                End Try
            End Try

        End Function

        ''' <summary>
        ''' Checks only that a connection and a login succeed, writing nothing. It replaces
        ''' m_targetDevice with an empty CDevice and m_DeviceManagementInfo with the argument.
        ''' Unlike WriteDeviceInfo it tracks no stage flags.
        ''' </summary>
        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            m_targetDevice = New CDevice
            LastError = ESDKLIBERROR.NO_ERROR     ' エラー要因クリア
            LastSdkError = 1
            Me.m_DeviceManagementInfo = m_DeviceManagementInfo

            Try

                ' 接続
                If Not Me.Connect(m_DeviceManagementInfo) Then
                    LastError = ESDKLIBERROR.CONNECT
                    Return False
                End If

                ' ログイン
                If Not Login(m_DeviceManagementInfo) Then
                    LastError = ESDKLIBERROR.LOGIN
                    Return False
                End If

                ' True only when both Connect and Login succeed. An exception falls through to the
                ' end of the function and yields False.
                Return True

            Catch ex As Exception
                ' 例外発生はあり得る。
                ' DoNothing(loggerで詳細は記録済み)"
            Finally

                ' Logout and DisConnect run even when Connect or Login failed; any exception they
                ' throw is swallowed here.
                Try

                    ' ログアウト
                    Logout()

                    ' ログアウト直後に待ちが必要な機種がある為、暫定的にSLEEP処理を入れる
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    ' 切断
                    DisConnect()

                Catch ex As Exception
                    ' ARGO 15.02h
                    ' Finallyブロックの処理
                    ' DoNothing(loggerで詳細は記録済み)
                End Try

            End Try
        End Function

#Region "IComExecutable"
        ''' <summary>
        ''' Returns the result device, not the working target; before Execute has run it is whatever
        ''' was last set.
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
        ''' Meaningful only after Execute has finished.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' Backed by m_LastError, which Execute clears at the start of each run.
        ''' </summary>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' Carries a percentage; this class raises 10, 20, 40, 50, 90 and 100.
        ''' </summary>
        Public Event NextProgress(ByVal percent As Double) Implements IComExecutable.NextProgress
        ''' <summary>
        ''' Raised from Execute's Finally block only.
        ''' </summary>
        Private Event TaskEnd() Implements IComExecutable.TakEnd
        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property
        Public Event PauseProgress(ByVal OnOff As Boolean) Implements IComExecutable.PauseProgress
        ''' <summary>
        ''' Both WriteDeviceInfo and ConfirmAdmin overwrite this value with their argument.
        ''' </summary>
        Public Property DeviceManagementInfo() As CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
            Set(ByVal value As CDeviceManagementInfo)
                m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Backed by m_LastSdkError; 1 means no SDK error, and ChangeBoxTypeToPublic stores any
        ''' other code.
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return m_LastSdkError
            End Get
            Set(ByVal value As Integer)
                m_LastSdkError = value
            End Set
        End Property

#End Region

        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
            Dim config As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If config.DoLoad AndAlso config.LoadOption = ELoadOption.機器からデータを取得 Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' デバイス種別ごとにチェックが入っていれば取得対象と判定
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="_Function"></param>
        ''' <returns></returns>
        ''' <remarks>ArgoNo.5</remarks>
        Private Function isDoLoad(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As EFunction) As Boolean
            Dim config As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            ' Only DoLoad counts here, whatever LoadOption holds; Execute uses this to decide
            ' which result sections are replaced.
            If config.DoLoad Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' メッセージ画面時のスレッドSuspend
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub

        ''' <summary>
        ''' メッセージ画面完了後のスレッドResume
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub progressResume()
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' Yields an empty string when no logger exists, instead of failing on the missing object.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If myLogger Is Nothing Then
                    Return ""
                Else
                    Return myLogger.FileName
                End If
            End Get
        End Property

        ''' <summary>
        ''' First re-reads the device and refuses to write if the device's auth settings changed
        ''' since the edit was loaded, or if the auth mode differs. Every change list is built up
        ''' front from m_targetDevice. The writes then run in a fixed order: permanent setting,
        ''' public user, track deletion, track registration and counter clear, box owner change,
        ''' user deletion, user registration and counter clear, and private box creation. The first
        ''' failure returns False.
        ''' </summary>
        Protected Function WriteAuthData() As Boolean

            If Not GetAuthData() Then Return False

            ' 認証設定取得
            If Not (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting)) Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If

            ' 認証モード確認
            If Not m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If

            ' サーバー認証の場合、数値情報は更新しない
            Dim includeNumericInfo As Boolean = True

            ' Under server authentication RegistUserAuthSettingForDetail is told to leave numeric
            ' user values unchanged, and no private boxes are created.
            If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                includeNumericInfo = False
            End If

            ' 認証設定情報書き込み
            Dim _RegistList As CUserInfoCollection = CAuthDataUtility.CreateRegistUserList(m_targetDevice)
            Dim _RegistUserSetting As CUserInfo = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
            Dim _RegistTrackList As CTrackInfoCollection = CAuthDataUtility.CreateRegistTrackList(m_targetDevice)
            Dim _AppendUserList As CUserInfoCollection = CAuthDataUtility.CreateAppendUserList(m_targetDevice)
            Dim _DeleteUserList As CUserInfoCollection = CAuthDataUtility.CreateDeleteUserList(m_targetDevice)
            Dim _DeleteTrackList As CTrackInfoCollection = CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)

            ' 認証方式、カウント有無の設定　
            If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Modified Then
                If Not SetAuthPermanentSetting(m_targetDevice) Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If
            If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' 公開ユーザ設定
                If Not RegistPublicUserSetting(_RegistUserSetting) Then
                    ' This failure records SET_AUTHSETTING but does not stop the sequence, so the
                    ' function can still return True with LastError set.
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                End If
            End If

            ' 部門削除
            If Not DeleteTrack(_DeleteTrackList) Then
                LastError = ESDKLIBERROR.DELETE_TRACK
                Return False
            End If

            ' 部門登録・編集
            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Not RegistTrackSettingForDetail(_RegistTrackList) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                ' Counters are cleared for the same list that was just registered.
                If Not ClearTrackCounter(_RegistTrackList) Then
                    LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                    Return False
                End If
            End If

            ' This list is built after the track writes and is applied before any user is deleted.
            Dim _ChangeList As CUserBoxList = CAuthDataUtility.CreateChangeToPublicUserList(m_targetDevice)

            If Not ChangeBoxTypeToPublic(_ChangeList) Then
                LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                Return False
            End If

            ' ユーザ削除
            If Not DeleteUser(_DeleteUserList) Then
                LastError = ESDKLIBERROR.DELETE_USER
                Return False
            End If

            ' ユーザー認証ON時のみ、以降処理実行
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then

                ' トラックID更新
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Track links are resolved against the edited track collection after the track
                    ' writes, so users pointing at deleted tracks are unlinked before
                    ' registration.
                    updateLinkTrackID(_RegistList, m_targetDevice.DeviceData.Authentication.TrackCollection)
                End If

                ' ユーザ登録・編集
                If Not RegistUserAuthSettingForDetail(_RegistList, includeNumericInfo) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                ' Counters are cleared for the same user list that was registered.
                If Not ClearUserCounter(_RegistList) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                    Return False
                End If
            End If

            ' ボックス作成
            If m_CreateUserBoxAuto Then
                ' サーバ認証の時は作成しない
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    ' ユーザーボックス取得
                    Dim usedBoxNoList As ArrayList = GetBulletinBoardBoxList(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox))
                    ' The new private boxes are derived from the appended users, the current user
                    ' box list and the box numbers already in use.
                    Dim _boxList As CUserBoxList = CAuthDataUtility.CreateRegistBoxList(_AppendUserList, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, usedBoxNoList)
                    If Not CreatePrivateBox(_boxList) Then
                        LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                        Return False
                    End If
                End If
            End If

            Return True

        End Function

        ''' <summary>
        ''' 登録ユーザー一覧から参照トラック名を持っているトラックIDを更新する
        ''' トラック削除によりトラック名を変更している場合は自動的にトラックIDをクリアする
        ''' </summary>
        ''' <param name="userList">登録対象の認証情報</param>
        ''' <param name="trackList">認証機の部門情報</param>
        ''' <remarks></remarks>
        Private Sub updateLinkTrackID(ByVal userList As CUserInfoCollection, ByVal trackList As CTrackInfoCollection)

            ' A missing list on either side means there is nothing to relink, and no user is
            ' changed.
            If userList Is Nothing OrElse trackList Is Nothing Then
                Return
            End If
            Dim __trackInfo As CTrackInfo = Nothing
            Dim _userInfo As CUserInfo
            ' Track name wins over track ID. The ID is used only when the name fails isGoodKey and
            ' the ID passes both isGoodKey and isGoodId.
            For i As Integer = 0 To userList.Count - 1
                _userInfo = userList(i)
                __trackInfo = Nothing
                ' Binaryでは [0]=削除前の部門名、[1]=削除後の部門IDのみ送信
                ' [0]登録 or [1]変更させる為、[0]に入れる
                If isGoodKey(_userInfo.AuthUserSetting.TrackName) Then
                    __trackInfo = trackList.ItemByTrackName(_userInfo.AuthUserSetting.TrackName)
                ElseIf isGoodKey(_userInfo.AuthUserSetting.TrackID) AndAlso isGoodId(Convert.ToInt16(_userInfo.AuthUserSetting.TrackID)) Then
                    __trackInfo = trackList.ItemByTrackID(Convert.ToInt32(_userInfo.AuthUserSetting.TrackID))
                End If

                ' NothingはまずIDが設定されていないため
                ' 一致するトラックがあっても参照トラック名と異なれば、既に削除済みのトラックなのでクリア
                If __trackInfo Is Nothing OrElse __trackInfo.EditFlag = EEditFlag.Deleted Then
                    ' Example: a user whose track name matches no track, or matches a track
                    ' flagged Deleted, is sent with both name and ID cleared, so it is registered
                    ' without any track.
                    _userInfo.AuthUserSetting.TrackName = ""
                    _userInfo.AuthUserSetting.TrackID = ""
                End If
            Next
        End Sub

        ''' <summary>
        ''' 宛先情報を書き込む
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function WriteAddressData() As Boolean

            ' Re-reads the address section, then refuses to write if any of the abbreviation,
            ' group or program key configurations differ between the edited data and the device.
            If Not GetAddressData() Then Return False

            ' 登録時にデバイス上の宛先コンフィグレーションと異なるものを設定する
            ' ことは基本的に無いと考える
            ' （エラーの可能性もあるため登録動作中止）
            ' 短縮宛先コンフィグレーション
            If Not m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            ' グループ宛先コンフィグレーション
            If Not m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            ' プログラムキーコンフィグレーション
            If Not m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            ' データ作成
            Dim addAbbrList As CAbbrCollection = CAddressDataUtility.CreateRegistAbbrList(m_targetDevice)
            Dim addGroupList As CGroupAbbrCollection = CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice)
            Dim addKeyList As CProgramKeyCollection = CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice)
            Dim linkBoxList As CUserBoxList    ' BR-N668 ADD 2011/09/05
            Dim linkBoxList3 As CUserBoxList    ' BR-N668 ADD 2011/09/05
            ' Each hashtable is filled by CreateCreatePublicBoxList with an index into the
            ' returned box list as key and an entry number as value; updateBoxId consumes them.
            Dim boxLink1 As Hashtable = New Hashtable
            Dim boxLink2 As Hashtable = New Hashtable
            ' BR-N668 ADD 2011/09/05 Start -------------------
            ' ボックスを全配信送信ボックスとして作成する
            linkBoxList = CAddressDataUtility.CreateCreatePublicBoxList(addAbbrList, boxLink1)
            linkBoxList3 = CAddressDataUtility.CreateCreatePublicBoxList(addKeyList, boxLink2)
            ' BR-N668 ADD 2011/09/05 End ---------------------

            Dim delAbbrList As CAbbrCollection = CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice)
            Dim delGroupList As CGroupAbbrCollection = CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice)
            Dim delKeyList As CProgramKeyCollection = CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice)

            ' PKの削除 ' プログラムキーは短縮からの登録分であっても
            ' 短縮幅とは別に存在するため
            ' 事前に削除し、Index被りを避けるようにする必要がある。
            If Not DeleteProgramKey(delKeyList) Then
                ' Program keys are deleted first so that stale indexes cannot collide when entries
                ' are registered below; group and single entries follow.
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If

            If Not DeleteGroupAbbr(delGroupList) Then
                LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                Return False
            End If

            If Not DeleteAbbr(delAbbrList) Then
                LastError = ESDKLIBERROR.DELETE_ABBR
                Return False
            End If

            ' スキャン設定の登録
            If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) Then
                If Not SetScanSetting(m_targetDevice) Then
                    LastError = ESDKLIBERROR.REGIST_SCANSETTING
                    Return False
                End If
            End If

            ' BR-N668 MOD 2011/09/05 Start -------------------
            ' BOXの作成
            If linkBoxList.Count > 0 Then
                ' The boxes are created before the entries are registered, so updateBoxId can put
                ' the new box IDs into the entries that are sent afterwards.
                If CreatePublicBox(linkBoxList) Then
                    updateBoxId(addAbbrList, linkBoxList, boxLink1)
                Else
                    LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If

            ' BOXの作成 system
            If linkBoxList3.Count > 0 Then
                ' The same box creation and ID hand-off is repeated for boxes linked from program
                ' keys, using the second hashtable.
                If CreatePublicBox(linkBoxList3) Then
                    updateBoxId(addKeyList, linkBoxList3, boxLink2)
                Else
                    LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If
            ' BR-N668 ADDl 2011/09/05 End -------------------

            ' 短縮の登録
            If Not RegistAbbr(addAbbrList) Then
                LastError = ESDKLIBERROR.REGIST_ABBR
                Return False
            End If

            ' グループ短縮の登録
            If Not RegistGroupAbbr(addGroupList) Then
                LastError = ESDKLIBERROR.REGIST_GROUPABBR
                Return False
            End If

            ' PKの登録
            If Not RegistProgramKey(addKeyList) Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' Example: linkList {0 → "5"} copies the BoxID of boxList(0) into the BoxMode of
        ''' abbreviation number 5. Every key must be an Integer index that is valid in boxList. An
        ''' empty or missing box list changes nothing.
        ''' </summary>
        Private Sub updateBoxId(ByVal list As CAbbrCollection, ByVal boxList As CUserBoxList, ByVal linkList As Hashtable)

            Dim _hash As New Hashtable
            Dim _boxInfo As CBoxInfo
            Dim _oldKey As String
            Dim _abbr As Device.Address.CAbbr

            If boxList Is Nothing Then
                Return
            ElseIf boxList.Count = 0 Then
                Return
            Else
                ' Runs after CreatePublicBox, so each box in boxList carries the ID the device
                ' assigned.
                For Each i As Integer In linkList.Keys
                    _boxInfo = boxList(i)
                    _oldKey = Convert.ToString(linkList.Item(i))
                    _abbr = list.ItemByAbbrNo(_oldKey)
                    ' 以前はアドレス情報 BR-N668 ADD 2011/09/05
                    _abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = _boxInfo.BoxID
                Next
            End If

        End Sub

        ' BR-N668 ADD 2011/12/12 start
        Private Sub updateBoxId(ByVal list As CProgramKeyCollection, ByVal boxList As CUserBoxList, ByVal linkList As Hashtable)

            Dim _hash As New Hashtable
            Dim _boxInfo As CBoxInfo
            Dim _oldKey As String
            Dim _PK As Device.Address.CProgramKey

            If boxList Is Nothing Then
                Return
            ElseIf boxList.Count = 0 Then
                Return
            Else
                ' Program key counterpart of the abbreviation version: each key indexes boxList
                ' and each value is the key number looked up with ItemByKeyNo.
                For Each i As Integer In linkList.Keys
                    _boxInfo = boxList(i)
                    _oldKey = Convert.ToString(linkList.Item(i))
                    _PK = list.ItemByKeyNo(_oldKey)
                    _PK.SendConfiguration.AddressInfo.BoxMode.BoxID = _boxInfo.BoxID
                Next
            End If

        End Sub

        ' BR-N668 ADD 2011/12/12 end

        Protected Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
            ' Only boxes whose attribute is "Private" are sent, each moved to the owner "Public"
            ' with user type NONE. The first SDK error stops the loop and leaves its code in
            ' LastSdkError. An empty list returns True without calling the SDK.
            Dim ret As Boolean = True
            Dim cChangeBoxOwnerIPData As cChangeBoxOwnerIPData
            Dim cChangeBoxOwnerOPData As cChangeBoxOwnerOPData
            Dim lngResult As Integer
            Dim intSdkError As Integer


            Dim intBoxCount As Integer
            For intBoxCount = 0 To oUserBoxList.Count - 1 Step 1
                Dim BoxInfo As CBoxInfo = oUserBoxList.Item(intBoxCount)

                If BoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then

                    cChangeBoxOwnerIPData = New cChangeBoxOwnerIPData
                    cChangeBoxOwnerIPData.BoxType = eComBoxType.USER_BOX
                    cChangeBoxOwnerIPData.NewBoxOwnerInf.AccessInf.BoxID = Convert.ToInt64(BoxInfo.BoxID)
                    cChangeBoxOwnerIPData.NewBoxOwnerInf.OwnerInf.UserType = eComUserType.NONE
                    cChangeBoxOwnerIPData.NewBoxOwnerInf.OwnerInf.UserName = "Public"
                    cChangeBoxOwnerOPData = New cChangeBoxOwnerOPData
                    ' The input and output structures are logged as XML around each SDK call.
                    myLogger.XmlLog("ChangeBoxTypeToPublic_In", CSdkSequence.XmlSerializeToString(cChangeBoxOwnerIPData))

                    ' m_sdk must already be set by an open session, which holds during
                    ' WriteDeviceInfo before Finally clears it.
                    lngResult = CType(m_sdk, DRADEVIO.OpenApiSDKv3.Outer.OpenApiSDKv3).Change_Box_Owner(cChangeBoxOwnerIPData, cChangeBoxOwnerOPData, intSdkError)
                    myLogger.XmlLog("ChangeBoxTypeToPublic_Out", CSdkSequence.XmlSerializeToString(cChangeBoxOwnerOPData))

                    ' Any SDK code other than 1 counts as failure for this box.
                    If intSdkError <> 1 Then
                        LastSdkError = intSdkError
                        ret = False
                        log("ChangeBoxTypeToPublic", False, BoxInfo.BoxID, "Public")    ' BR-N668 MOD 2011/09/05
                        Exit For
                    Else
                        log("ChangeBoxTypeToPublic", True, BoxInfo.BoxID, "Public")    ' BR-N668 MOD 2011/09/05
                    End If
                End If
            Next intBoxCount
            Return ret


        End Function

    End Class
End Namespace
