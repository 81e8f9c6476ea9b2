' Writes a device's edited admin, authentication and address settings through the OpenApi SDK v3,
' reads each written section back, and returns a result device built from those reads. Execute
' calls WriteDeviceInfo, which connects, logs in, reads common admin data, takes the device lock,
' runs each enabled Write* step followed by its Get* reread, always rereads box data, and then
' undoes lock, login and connection in reverse order. WriteAuthData and WriteAddressData first
' reread the device and compare it with the edited data or the earlier snapshot, stopping with a
' conflict error before anything is written. All steps share m_targetDevice and its DeviceData
' (edited), DeviceDataB01 (earlier snapshot) and DeviceDataB02 (what the rereads leave), plus
' LastError and LastSdkError. DeviceManagementInfo must be set before Execute, because Execute
' passes it into WriteDeviceInfo.
Imports DRADEVIO.bt.psa.v3.DataConvertV31
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace ComSequence
    ''' <summary>
    ''' 機器情報設定を実行するためのクラス。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDetailInfoWriteSequence
        Inherits CSdkSequence
        Implements IComExecutable
        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Result handed out through Device. It stays Nothing until Execute runs. Execute then
        ''' starts it from a copy of the target and overwrites only the sections that were written
        ''' and reread.
        ''' </summary>
        Private m_ResultDevice As DataObjectV31.CDevice
        ''' <summary>
        ''' Passed only to SaveToCacheFile when the cache is written after a successful write.
        ''' </summary>
        Private m_CryptoKey As String
        ''' <summary>
        ''' Starts False and stays False unless WriteDeviceInfo returns True inside Execute.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Form that progressSuspend disables and progressResume enables again; both need it to be
        ''' set.
        ''' </summary>
        Private m_Parent As System.Windows.Forms.Form

        ''' <summary>
        ''' Keeps the result of _TargetDevice.Copy rather than the caller's instance. The
        ''' auto-create flag stored here can later be switched off by WriteDeviceInfo.
        ''' </summary>
        Public Sub New(ByVal _TargetDevice As DataObjectV31.CDevice _
                       , ByVal _LogFolder As String _
                       , ByVal _DataFolder As String _
                       , ByVal _CryptoKey As String _
                       , ByVal _CreateUserBoxAuto As Boolean)
            MyBase.New(_LogFolder, _DataFolder)
            m_CryptoKey = _CryptoKey
            m_targetDevice = _TargetDevice.Copy
            m_CreateUserBoxAuto = _CreateUserBoxAuto
        End Sub

        Public Sub Execute() Implements IComExecutable.Execute
            Try
                ' Lets the UI message queue run once before the long blocking SDK sequence starts.
                System.Windows.Forms.Application.DoEvents()

                RaiseEvent NextProgress(10)

                If m_targetDevice Is Nothing Then
                    m_ExecuteResult = False
                End If
                ' Sections that the success branch below does not overwrite keep the values the
                ' target had before the write.
                Me.m_ResultDevice = Me.m_targetDevice.Copy()
                Me.m_LastError = ESDKLIBERROR.NO_ERROR
                ' Passes the class's own target and management info. WriteDeviceInfo leaves
                ' LastError set when a step fails, and it returns False when an exception escapes,
                ' because the function value is never assigned on that path. Any exception thrown
                ' in Execute itself is swallowed, and TaskEnd is still raised in Finally, so a
                ' listener always learns that the task stopped.
                m_ExecuteResult = WriteDeviceInfo(m_targetDevice, m_DeviceManagementInfo)
                RaiseEvent NextProgress(100)

                ' Copies the freshly reread sections into the result only on success.
                ' Authentication and Address are copied only when their load config has DoLoad
                ' set. DeviceBox is copied unconditionally because WriteDeviceInfo always rereads
                ' box data.
                If m_ExecuteResult = True Then
                    Me.m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy
                    Me.m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                    If isDoLoad(Me.m_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.Authentication) Then
                        Me.m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                    End If
                    If isDoLoad(Me.m_DeviceManagementInfo, InterfaceDefine.CEnumDefine.EFunction.Address) Then
                        Me.m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                    End If
                    Me.m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy


                    'CACHE書き込み
                    Me.m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()
                    ' The cache is saved from m_targetDevice, not from m_ResultDevice. Its
                    ' DeviceDataB02 holds the reread state that was just copied into the result's
                    ' DeviceData.
                    CLocalFileConctol.SaveToCacheFile(m_targetDevice, m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
                End If
            Catch ex As Exception
            Finally
                '処理終了を通知
                RaiseEvent TaskEnd()

            End Try
        End Sub
        ''' <summary>
        ''' 機器情報の出力をします。
        ''' </summary>
        ''' <param name="_Device">機器情報</param>
        ''' <param name="m_DeviceManagementInfo">デバイス管理情報</param>
        ''' <returns>書き込み成功:True,書き込み失敗:False</returns>
        ''' <remarks></remarks>
        Public Function WriteDeviceInfo(ByVal _Device As DataObjectV31.CDevice, ByVal m_DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            ' Both snapshots are taken before any connection: DeviceDataB01 becomes
            ' m_BeforeDeviceData and the edited DeviceData becomes m_AfterDeviceData.
            m_targetDevice = _Device
            m_BeforeDeviceData = Me.m_targetDevice.DeviceDataB01.Copy()
            m_AfterDeviceData = Me.m_targetDevice.DeviceData.Copy()
            LastError = ESDKLIBERROR.NO_ERROR
            ' 1 is the value the SDK calls in this class report as success; failures overwrite it
            ' with the SDK's own result code.
            LastSdkError = 1
            Me.m_DeviceManagementInfo = m_DeviceManagementInfo
            RaiseEvent NextProgress(20)

            ' Each flag is set only after its step succeeds. Finally uses them so that it releases
            ' only the lock, login and connection that were actually taken.
            Dim isSuccessConnect As Boolean = False
            Dim isSuccessLogin As Boolean = False
            Dim isSuccessLock As Boolean = False
            Try
                'Connect
                If Not Connect(m_DeviceManagementInfo) Then
                    LastError = ESDKLIBERROR.CONNECT
                    WriteDeviceInfo = False
                    Exit Function
                End If
                isSuccessConnect = True
                'Login
                If Not Login(m_DeviceManagementInfo) Then
                    LastError = ESDKLIBERROR.LOGIN
                    WriteDeviceInfo = False
                    Exit Function
                End If
                isSuccessLogin = True

                ' The same optional pause is repeated between the teardown steps in Finally.
                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                ' Reads the admin data that the password-agreement check below relies on. It runs
                ' before the lock, so a failure here needs no unlock.
                If Not GetAdminDataCommon() Then
                    WriteDeviceInfo = False
                    Exit Function
                End If

                ' When password agreement is on, private boxes are never auto-created. The flag is
                ' instance state, so it also stays off for later calls on this object.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement Then
                    m_CreateUserBoxAuto = False
                End If

                'Admin lock
                If Not EnterDeviceLock() Then
                    LastError = ESDKLIBERROR.DEVICE_LOCK
                    WriteDeviceInfo = False
                    Exit Function
                End If
                isSuccessLock = True

                RaiseEvent NextProgress(40)
                'setting
                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Admin) Then
                    If Not WriteAdminData() Then
                        WriteDeviceInfo = False
                        Exit Function
                    End If
                    If Not GetAdminData() Then
                        WriteDeviceInfo = False
                        Exit Function
                    End If
                End If
                RaiseEvent NextProgress(50)
                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Authentication) Then
                    If Not WriteAuthData() Then
                        WriteDeviceInfo = False
                        Exit Function
                    End If
                    If Not GetAuthData() Then
                        WriteDeviceInfo = False
                        Exit Function
                    End If
                End If
                RaiseEvent NextProgress(90)
                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Address) Then
                    If Not WriteAddressData() Then
                        WriteDeviceInfo = False
                        Exit Function
                    End If
                    If Not GetAddressData() Then
                        WriteDeviceInfo = False
                        Exit Function
                    End If
                End If
                'Box情報は必ず取得します。
                If Not GetBoxConfiguration() Then
                    LastError = ESDKLIBERROR.GET_BOX_CONFIG
                    WriteDeviceInfo = False
                    Exit Function
                End If
                ' MaxNumberOfBox comes from the configuration just read. If it is not numeric,
                ' Convert throws, the exception is swallowed, and the function returns False.
                If Not GetBoxData(Convert.ToInt32(Me.m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                    WriteDeviceInfo = False
                    Exit Function
                End If

                If m_DeviceManagementInfo.IsLoadFunction(InterfaceDefine.CEnumDefine.EFunction.Address) Then
                    ' Abbreviations and program keys take their box names from the freshly read
                    ' user box list, so names changed on the device show up in the address data.
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If

                WriteDeviceInfo = True

            Catch ex As Exception
            Finally
                Try
                    ' The SDK error detail is fetched before unlocking and logging out, while the
                    ' session that produced the error is still open.
                    If LastError <> ESDKLIBERROR.NO_ERROR Then
                        GetLastOpenApiError()
                    End If
                    'Release lock
                    If isSuccessLock Then
                        ExitDeviceLock()
                    End If

                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    If isSuccessLogin Then
                        Logout()
                    End If

                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If

                    If isSuccessConnect Then
                        DisConnect()
                    End If
                    If myLogger IsNot Nothing Then
                        myLogger.Close()
                    End If
                    ' Drops the SDK instance after closing the logger, so any further SDK use on
                    ' this object needs a new Connect. An exception in any teardown step skips the
                    ' remaining steps and is swallowed.
                    m_sdk = Nothing
                    GC.Collect()
                Catch ex As Exception

                End Try
            End Try
        End Function

        ''' <summary>
        ''' Checks the connection and the credentials only, by connecting and logging in. It
        ''' replaces m_targetDevice with a new empty CDevice, so the target copied in the
        ''' constructor is lost for later calls. Unlike WriteDeviceInfo, it runs Logout and
        ''' DisConnect in Finally whether or not the earlier steps succeeded, and it swallows
        ''' anything they throw.
        ''' </summary>
        Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            Me.m_targetDevice = New DataObjectV31.CDevice
            Me.LastError = ESDKLIBERROR.NO_ERROR
            LastSdkError = 1
            Me.m_DeviceManagementInfo = m_DeviceManagementInfo
            Try
                'Connect
                If Not Connect(m_DeviceManagementInfo) Then
                    LastError = ESDKLIBERROR.CONNECT
                    ConfirmAdmin = False
                    Exit Function
                End If
                'Login
                If Not Login(m_DeviceManagementInfo) Then
                    LastError = ESDKLIBERROR.LOGIN
                    ConfirmAdmin = False
                    Exit Function
                End If

                ConfirmAdmin = True

            Catch ex As Exception
            Finally
                Try
                    Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then
                        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    End If
                    DisConnect()
                Catch ex As Exception

                End Try
            End Try
        End Function

        ''' <summary>
        ''' Returns the device built by Execute, or Nothing before Execute has run.
        ''' </summary>
        Public Property Device() As DataObjectV31.CDevice Implements IComExecutable.Device
            Get
                Return Me.m_ResultDevice
            End Get
            Set(ByVal value As DataObjectV31.CDevice)
                Me.m_ResultDevice = value
            End Set
        End Property

        Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
            Get
                Return m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' Exposes m_LastError. WriteDeviceInfo resets it to NO_ERROR, and each failing step
        ''' overwrites it.
        ''' </summary>
        Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
            Get
                Return Me.m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
            Get
                Return Me.m_LastOpenApiError
            End Get
            Set(ByVal value As String)
                m_LastOpenApiError = value
            End Set
        End Property

        Public Property Parent() As System.Windows.Forms.Form Implements IComExecutable.Parent
            Get
                Return m_Parent
            End Get
            Set(ByVal value As System.Windows.Forms.Form)
                m_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' progressSuspend raises this event with False and progressResume raises it with True.
        ''' </summary>
        Public Event PauseProgress(ByVal pauseFlg As Boolean) Implements IComExecutable.PauseProgress

        ''' <summary>
        ''' Raised only from Execute's Finally, so it fires once per Execute whatever the outcome.
        ''' </summary>
        Private Event TaskEnd() Implements IComExecutable.TakEnd

        Public Property DeviceManagementInfo() As InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(ByVal value As InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the last SDK result code. The value 1 is treated as success.
        ''' </summary>
        Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
            Get
                Return Me.m_LastSdkError
            End Get
            Set(ByVal value As Integer)
                Me.m_LastSdkError = value
            End Set
        End Property

        ''' <summary>
        ''' Execute and WriteDeviceInfo raise 10, 20, 40, 50, 90 and 100 in that order on the
        ''' success path.
        ''' </summary>
        Public Event NextProgress(ByVal progress As Double) Implements IComExecutable.NextProgress

        ''' <summary>
        ''' True only when the function's load config has DoLoad set and its LoadOption is Device.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
                                          , ByVal _Function As InterfaceDefine.CEnumDefine.EFunction) As Boolean
            Dim conf As InterfaceDefine.DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If conf.DoLoad = True AndAlso conf.LoadOption = InterfaceDefine.CEnumDefine.ELoadOption.Device Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Looks only at DoLoad and ignores LoadOption. Execute uses it to decide which reread
        ''' sections to copy into the result.
        ''' </summary>
        Private Function isDoLoad(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
                                          , ByVal _Function As InterfaceDefine.CEnumDefine.EFunction) As Boolean
            Dim conf As InterfaceDefine.DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If conf.DoLoad = True Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Raises the pause event before disabling the form. progressResume enables the form before
        ''' raising the resume event.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            m_Parent.Enabled = False
        End Sub

        Private Sub progressResume()
            m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

        ''' <summary>
        ''' Returns an empty string when no logger exists. After WriteDeviceInfo closes the logger,
        ''' the name is still returned.
        ''' </summary>
        Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
            Get
                If myLogger Is Nothing Then
                    Return ""
                End If
                Return myLogger.FileName
            End Get
        End Property

        ''' <summary>
        ''' Writes authentication changes in a dependent order. Boxes owned by groups move to Public
        ''' before tracks are deleted and re-registered. Private boxes move to Public before users
        ''' are deleted and re-registered. Biometric or IC card data is then replaced, and private
        ''' boxes may be auto-created last. Any failed step sets its own LastError and stops.
        ''' </summary>
        Protected Function WriteAuthData() As Boolean
            Dim IsBiometricAuth As Boolean = False
            Dim IsCardAuth As Boolean = False

            ' Rereads the device's authentication first, so the conflict check below compares
            ' current device state.
            If Not GetAuthData() Then
                Return False
            End If

            ' The admin setting reread from the device decides which path runs. Any
            ' DeviceAuthMethod other than these two strings leaves both the biometric and the card
            ' path off.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "BiometricAuth" Then
                IsBiometricAuth = True
            End If
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                IsCardAuth = True
            End If

            ' If the device's auth setting changed since the snapshot in DeviceDataB01, the
            ' function stops before writing anything.
            If Not m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
                Return False
            End If

            ' The mode check runs only when the device already uses a simple authentication or
            ' track mode. With both set to None, any edited mode is accepted.
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> DataObjectV31.Device.UserAuth.CAuthSetting.EAuthModeSimple.None OrElse _
                m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> DataObjectV31.Device.UserAuth.CAuthSetting.ETrackModeSimple.None Then
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                    LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                    Return False
                End If
            End If

            ' Server-type authentication registers users without private boxes and also disables
            ' the automatic box creation at the end.
            Dim IsNeedPrivateBox As Boolean = True
            If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                IsNeedPrivateBox = False
            End If

            Dim AppendUserList As DataObjectV31.Device.UserAuth.CUserInfoCollection = Nothing
            Dim DeleteBiometricUserList As DataObjectV31.Device.UserAuth.CUserInfoCollection = Nothing
            Dim RegiserBiometricUserList As DataObjectV31.Device.UserAuth.CUserInfoCollection = Nothing
            Dim RegiserUserList As DataObjectV31.Device.UserAuth.CUserInfoCollection = Nothing
            Dim DeleteIcCardUserList As DataObjectV31.Device.UserAuth.CUserInfoCollection = Nothing
            Dim RegiserIcCardUserList As DataObjectV31.Device.UserAuth.CUserInfoCollection = Nothing
            Dim DeleteUserList As DataObjectV31.Device.UserAuth.CUserInfoCollection = Nothing

            Dim PublicUserRegist As DataObjectV31.Device.UserAuth.CUserInfo
            Dim DeleteTrackList As DataObjectV31.Device.UserAuth.CTrackInfoCollection
            Dim RegiserTrackList As DataObjectV31.Device.UserAuth.CTrackInfoCollection

            'UserAuth登録情報リストを作成
            RegiserUserList = Converter.CAuthDataUtility.CreateRegistUserList(m_targetDevice)
            PublicUserRegist = Converter.CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
            RegiserTrackList = Converter.CAuthDataUtility.CreateRegistTrackList(m_targetDevice)

            AppendUserList = Converter.CAuthDataUtility.CreateAppendUserList(m_targetDevice)


            If IsBiometricAuth Then
                ' The biometric and card lists are derived from the device's reread user
                ' collection, compared with the users about to be registered.
                RegiserBiometricUserList = Converter.CAuthDataUtility.CreateBiometricRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, RegiserUserList)
                DeleteBiometricUserList = Converter.CAuthDataUtility.CreateBiometricDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, RegiserUserList)
            End If

            If IsCardAuth Then
                RegiserIcCardUserList = Converter.CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, RegiserUserList)
                DeleteIcCardUserList = Converter.CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, RegiserUserList)
            End If

            DeleteUserList = Converter.CAuthDataUtility.CreateDeleteUserList(m_targetDevice)
            DeleteTrackList = Converter.CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)


            ' AndAlso keeps SetAuthPermanentSetting from running unless the auth setting is
            ' flagged Modified.
            If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified AndAlso Not SetAuthPermanentSetting(m_targetDevice) Then
                '認証設定を登録処理
                LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If

            'Public登録
            If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Not RegistPublicUserSetting(PublicUserRegist) Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                End If
            End If

            Dim ChangeToPublicUserBoxList As DataObjectV31.Device.Box.CUserBoxList

            'すべてAuthIDはなくなった想定で作成
            ChangeToPublicUserBoxList = Converter.CAuthDataUtility.CreateChangeGroupToPublicUserBoxList(m_targetDevice)
            If Not ChangeBoxTypeGroupToPublic(ChangeToPublicUserBoxList) Then
                LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                Return False
            End If

            '削除・・・追加、変更はつながりがもはやPublicになっているので、ユーザに紐づかない。
            If Not DeleteTrack(DeleteTrackList) Then
                LastError = ESDKLIBERROR.DELETE_TRACK
                Return False
            End If
            ' Tracks are registered and their counters cleared only when track management is on;
            ' both steps use the same list.
            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Not RegistTrackSettingForDetail(RegiserTrackList) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                If Not ClearTrackCounter(RegiserTrackList) Then
                    LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                    Return False
                End If
            End If

            'すべてAuthIDはなくなった想定で作成
            ChangeToPublicUserBoxList = Converter.CAuthDataUtility.CreateChangeToPublicUserList(m_targetDevice)
            If Not ChangeBoxTypeToPublic(ChangeToPublicUserBoxList) Then
                LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                Return False
            End If
            '削除・・・追加、変更はつながりがもはやPublicになっているので、ユーザに紐づかない。
            If Not DeleteUser(DeleteUserList) Then
                LastError = ESDKLIBERROR.DELETE_USER
                Return False
            End If

            'Registの場合、NoがSDK管理ではないため、NoをIDとして設定する必要があります。
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Users are relinked to the edited track collection just before registration,
                    ' so a user pointing at a missing or deleted track is registered with no
                    ' track.
                    updateLinkTrackID(RegiserUserList, m_targetDevice.DeviceData.Authentication.TrackCollection)
                End If
                If Not RegistUserAuthSettingForDetail(RegiserUserList, IsNeedPrivateBox) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If
                ' UpdateAuthNo runs after registration and before SetUserAuthData uses the
                ' biometric or card list below.
                If IsBiometricAuth Then
                    Converter.CAuthDataUtility.UpdateAuthNo(RegiserUserList, RegiserBiometricUserList)
                End If
                If IsCardAuth Then
                    Converter.CAuthDataUtility.UpdateAuthNo(RegiserUserList, RegiserIcCardUserList)
                End If

                'Counterクリア
                If Not ClearUserCounter(RegiserUserList) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                    Return False
                End If

                If IsBiometricAuth Then
                    ' For each method, old auth data is deleted before new data is set, and a
                    ' failed delete skips the set.
                    If Not DeleteUserAuthData(DeleteBiometricUserList) Then
                        LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If
                    If Not SetUserAuthData(RegiserBiometricUserList) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If

                If IsCardAuth Then
                    If Not DeleteUserAuthData(DeleteIcCardUserList) Then
                        LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If
                    If Not SetUserAuthData(RegiserIcCardUserList) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
            End If


            'BOX　4-651
            '機器情報設定のボックス作成チェックONの場合　かつ　個人の有無設定が無である場合に作成する。
            If m_CreateUserBoxAuto AndAlso Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                Dim CreatePrivateUserBoxList As DataObjectV31.Device.Box.CUserBoxList
                Dim NewBoxIDList As New ArrayList

                CreatePrivateUserBoxList = Converter.CAuthDataUtility.CreateRegistBoxList(AppendUserList, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, NewBoxIDList)
                If Not CreatePrivateBox(CreatePrivateUserBoxList) Then
                    LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                    Return False
                End If
            End If

            Return True
        End Function
        ''' <summary>
        ''' UserBox設定情報のうちTrackIdを設定する。
        ''' なお、UserBoxのTrackIdに関しては登録したCTrackInfoのTrackIDを設定しなければならない。
        ''' </summary>
        ''' <param name="userList"></param>
        ''' <param name="trackList"></param>
        ''' <remarks></remarks>
        Private Sub updateLinkTrackID(ByVal userList As DataObjectV31.Device.UserAuth.CUserInfoCollection, ByVal trackList As DataObjectV31.Device.UserAuth.CTrackInfoCollection)
            If userList Is Nothing Then
                Return
            End If
            If trackList Is Nothing Then
                Return
            End If

            Dim _Track As DataObjectV31.Device.UserAuth.CTrackInfo = Nothing
            For _LoopMax As Integer = 0 To userList.Count - 1
                Dim _User As DataObjectV31.Device.UserAuth.CUserInfo = userList.Item(_LoopMax)
                _Track = Nothing

                ' TrackName takes precedence over TrackID. For example, a user with TrackName ""
                ' and TrackID "3" that passes isGoodKey and isGoodId is looked up with
                ' ItemByTrackID(3).
                If isGoodKey(_User.AuthUserSetting.TrackName) Then
                    _Track = trackList.ItemByTrackName(_User.AuthUserSetting.TrackName)
                ElseIf isGoodKey(_User.AuthUserSetting.TrackID) AndAlso isGoodId(Convert.ToInt16(_User.AuthUserSetting.TrackID)) Then
                    _Track = trackList.ItemByTrackID(Convert.ToInt32(_User.AuthUserSetting.TrackID))
                End If

                ' A user whose track is not found, or is flagged Deleted, loses both TrackName and
                ' TrackID before registration.
                If _Track Is Nothing OrElse _Track.EditFlag = DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    _User.AuthUserSetting.TrackName = ""
                    _User.AuthUserSetting.TrackID = ""
                End If
            Next
        End Sub

        ''' <summary>
        ''' Rereads the address data, then refuses to write if the device's abbreviation, group or
        ''' program-key configuration differs from the edited one. Otherwise it deletes entries,
        ''' updates the scan setting, creates public boxes, registers entries and finally sets
        ''' S/MIME data. Each failed step sets LastError and stops.
        ''' </summary>
        Protected Function WriteAddressData() As Boolean
            If Not GetAddressData() Then
                '機器設定を取得
                Return False
            End If
            ' All three configuration checks run before any deletion, so a conflict leaves the
            ' device unchanged.
            If Not Me.m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If
            If Not Me.m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If
            If Not Me.m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) Then
                LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
                Return False
            End If

            Dim DeleteAbbrs As DataObjectV31.Device.Address.CAbbrCollection
            Dim DeleteGroupAbbrs As DataObjectV31.Device.Address.CGroupAbbrCollection
            Dim DeleteProgramKeys As DataObjectV31.Device.Address.CProgramKeyCollection
            Dim SmimeAddList As DataObjectV31.Device.Address.Parameter.CSMimeSettingList
            Dim SmimeDelList As DataObjectV31.Device.Address.Parameter.CSMimeSettingList
            Dim RegistAbbrs As DataObjectV31.Device.Address.CAbbrCollection
            Dim RegistGroupAbbrs As DataObjectV31.Device.Address.CGroupAbbrCollection
            Dim RegistProgramKeys As DataObjectV31.Device.Address.CProgramKeyCollection

            SmimeAddList = Nothing
            SmimeDelList = Nothing

            RegistAbbrs = Converter.CAddressDataUtility.CreateRegistAbbrList(m_targetDevice)
            RegistGroupAbbrs = Converter.CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice)
            RegistProgramKeys = Converter.CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice)
            ' The S/MIME add and delete lists come from comparing the registration list with the
            ' reread device entries, before any deletion changes the device.
            getSetSmimeList(RegistAbbrs, RegistProgramKeys, SmimeAddList, SmimeDelList)

            Dim PublicAbbrBoxList As DataObjectV31.Device.Box.CUserBoxList
            Dim PublicKeyBoxList As DataObjectV31.Device.Box.CUserBoxList
            Dim PublicBoxLinkAbbr As New Hashtable
            Dim PublicBoxLinkKey As New Hashtable
            ' Each hashtable is filled to link an index in the returned box list to the number of
            ' the entry that needs that box. updateBoxId uses the links after the boxes exist.
            PublicAbbrBoxList = Converter.CAddressDataUtility.CreateCreatePublicBoxList(RegistAbbrs, PublicBoxLinkAbbr)
            PublicKeyBoxList = Converter.CAddressDataUtility.CreateCreatePublicBoxList(RegistProgramKeys, PublicBoxLinkKey)

            DeleteAbbrs = Converter.CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice)
            DeleteGroupAbbrs = Converter.CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice)
            DeleteProgramKeys = Converter.CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice)

            'アドレス帳情報の削除
            If Not Delete_SMimeSetting_Abbr(SmimeDelList) Then
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            If Not DeleteProgramKey(DeleteProgramKeys) Then
                LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
                Return False
            End If
            If Not DeleteGroupAbbr(DeleteGroupAbbrs) Then
                LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
                Return False
            End If
            If Not DeleteAbbr(DeleteAbbrs) Then
                LastError = ESDKLIBERROR.DELETE_ABBR
                Return False
            End If

            ' The scan setting is written only when the edited value differs from the reread one.
            If Not Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) Then
                If Not SetScanSetting(m_targetDevice) Then
                    LastError = ESDKLIBERROR.REGIST_SCANSETTING
                    Return False
                End If

            End If

            '登録の際、公開BOXを作成する
            If PublicAbbrBoxList.Count > 0 Then
                If CreatePublicBox(PublicAbbrBoxList) Then
                    updateBoxId(RegistAbbrs, PublicAbbrBoxList, PublicBoxLinkAbbr)
                Else
                    LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If
            If PublicKeyBoxList.Count > 0 Then
                If CreatePublicBox(PublicKeyBoxList) Then
                    updateBoxId(RegistProgramKeys, PublicKeyBoxList, PublicBoxLinkKey)
                Else
                    LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If

            'アドレス帳　登録
            If Not RegistAbbr(RegistAbbrs) Then
                LastError = ESDKLIBERROR.REGIST_ABBR
                Return False
            End If
            If Not RegistGroupAbbr(RegistGroupAbbrs) Then
                LastError = ESDKLIBERROR.REGIST_GROUPABBR
                Return False
            End If
            If Not RegistProgramKey(RegistProgramKeys) Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
            If Not SetAbbrSMimeSetting(SmimeAddList) Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Copies the BoxID of each created box into the abbreviation that the box belongs to.
        ''' linkList keys are indexes into boxList, and its values are abbreviation numbers. For
        ''' example, key 0 with value 12 gives abbreviation 12 the BoxID of boxList.Item(0). An
        ''' empty or missing box list leaves every entry unchanged.
        ''' </summary>
        Private Sub updateBoxId(ByVal list As DataObjectV31.Device.Address.CAbbrCollection, ByVal boxList As DataObjectV31.Device.Box.CUserBoxList, ByVal linkList As Hashtable)
            Dim BoxData As Hashtable = New Hashtable()
            Dim Box As DataObjectV31.Device.Box.CBoxInfo
            Dim Abbr As DataObjectV31.Device.Address.CAbbr
            Dim boxNo As String
            If boxList Is Nothing Then
                Return
            End If
            If boxList.Count = 0 Then
                Return
            End If

            For Each key As Integer In linkList.Keys
                Box = boxList.Item(key)
                boxNo = Convert.ToString(linkList(key))
                Abbr = list.ItemByAbbrNo(boxNo)
                Abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = Box.BoxID
            Next
        End Sub

        ''' <summary>
        ''' Works the same way for program keys, looking up each entry with ItemByKeyNo by the
        ''' linked number.
        ''' </summary>
        Private Sub updateBoxId(ByVal list As DataObjectV31.Device.Address.CProgramKeyCollection, ByVal boxList As DataObjectV31.Device.Box.CUserBoxList, ByVal linkList As Hashtable)
            Dim BoxData As Hashtable = New Hashtable()
            Dim Box As DataObjectV31.Device.Box.CBoxInfo
            Dim ProgKey As DataObjectV31.Device.Address.CProgramKey
            Dim boxNo As String
            If boxList Is Nothing Then
                Return
            End If
            If boxList.Count = 0 Then
                Return
            End If

            For Each key As Integer In linkList.Keys
                Box = boxList.Item(key)
                boxNo = Convert.ToString(linkList(key))
                ProgKey = list.ItemByKeyNo(boxNo)
                ProgKey.SendConfiguration.AddressInfo.BoxMode.BoxID = Box.BoxID
            Next
        End Sub

        ''' <summary>
        ''' Gives every box whose attribute is "Private" the Public owner: user type Public, name
        ''' "Public", server index 1, track ID 1. The request and the response are logged as XML. It
        ''' stops at the first SDK result other than 1 and stores that code in LastSdkError. Boxes
        ''' changed before the failure stay changed. An empty list returns True.
        ''' </summary>
        Protected Function ChangeBoxTypeToPublic(ByVal oUserBoxList As DataObjectV31.Device.Box.CUserBoxList) As Boolean
            Dim Result As Boolean = True
            Dim result_ As Integer
            Dim sdkResult As Integer
            For i As Integer = 0 To oUserBoxList.Count - 1

                Dim aBop As DataObjectV31.Device.Box.CBoxInfo = oUserBoxList.Item(i)
                If aBop.ComInf.BoxAttribute.Attribute = "Private" Then
                    '通常のSDKでのCREATE_BOX
                    Dim indata As New OpenApiSDKv3.Outer.Struct.cChangeBoxOwnerIPData
                    Dim outdata As New OpenApiSDKv3.Outer.Struct.cChangeBoxOwnerOPData

                    indata.BoxType = OpenApiSDKv3.Outer.Struct.eComBoxType.BoxTypeUser
                    indata.NewBoxOwnerInf.AccessInf.BoxID = Convert.ToInt64(aBop.BoxID)
                    indata.NewBoxOwnerInf.OwnerInf.UserType = OpenApiSDKv3.Outer.Struct.eComUserType.UserTypePublic
                    indata.NewBoxOwnerInf.OwnerInf.UserName = "Public"
                    indata.NewBoxOwnerInf.OwnerInf.ServerIndex = 1
                    indata.NewBoxOwnerInf.OwnerInf.TrackID = 1


                    Me.myLogger.XmlLog("ChangeBoxTypeToPublic_In", XmlSerializeToString(indata))
                    result_ = DirectCast(Me.m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Change_Box_Owner(indata, outdata, sdkResult)
                    Me.myLogger.XmlLog("ChangeBoxTypeToPublic_Out", XmlSerializeToString(outdata))
                    If sdkResult <> 1 Then
                        Me.LastSdkError = sdkResult
                        Result = False
                        Me.log("ChangeBoxTypeToPublic", False, aBop.BoxID, "Public")
                        Exit For
                    End If
                    Me.log("ChangeBoxTypeToPublic", True, aBop.BoxID, "Public")

                End If
            Next
            Return Result
        End Function

        ''' <summary>
        ''' Does the same owner change as ChangeBoxTypeToPublic, but only for boxes whose attribute
        ''' is "Group". It uses the same log labels and stops at the first failure in the same way.
        ''' </summary>
        Protected Function ChangeBoxTypeGroupToPublic(ByVal oUserBoxList As DataObjectV31.Device.Box.CUserBoxList) As Boolean
            Dim Result As Boolean = True
            Dim result_ As Integer
            Dim sdkResult As Integer
            For i As Integer = 0 To oUserBoxList.Count - 1
                Dim aBop As DataObjectV31.Device.Box.CBoxInfo = oUserBoxList.Item(i)
                If aBop.ComInf.BoxAttribute.Attribute = "Group" Then '50-729 2012/7/17 changed from Private to Group
                    Dim indata As New OpenApiSDKv3.Outer.Struct.cChangeBoxOwnerIPData
                    Dim outdata As New OpenApiSDKv3.Outer.Struct.cChangeBoxOwnerOPData

                    indata.BoxType = OpenApiSDKv3.Outer.Struct.eComBoxType.BoxTypeUser
                    indata.NewBoxOwnerInf.AccessInf.BoxID = Convert.ToInt64(aBop.BoxID)
                    indata.NewBoxOwnerInf.OwnerInf.UserType = OpenApiSDKv3.Outer.Struct.eComUserType.UserTypePublic
                    indata.NewBoxOwnerInf.OwnerInf.UserName = "Public"
                    indata.NewBoxOwnerInf.OwnerInf.ServerIndex = 1
                    indata.NewBoxOwnerInf.OwnerInf.TrackID = 1

                    Me.myLogger.XmlLog("ChangeBoxTypeToPublic_In", XmlSerializeToString(indata))
                    result_ = DirectCast(Me.m_sdk, OpenApiSDKv3.Outer.OpenApiSDKv3).Change_Box_Owner(indata, outdata, sdkResult)
                    Me.myLogger.XmlLog("ChangeBoxTypeToPublic_Out", XmlSerializeToString(outdata))
                    If sdkResult <> 1 Then
                        Me.LastSdkError = sdkResult
                        Result = False
                        Me.log("ChangeBoxTypeToPublic", False, aBop.BoxID, "Public")
                        Exit For
                    End If
                    Me.log("ChangeBoxTypeToPublic", True, aBop.BoxID, "Public")

                End If
            Next
            Return Result
        End Function

        ''' <summary>
        ''' Builds the S/MIME add and delete lists from the abbreviations. Each entry is matched
        ''' with the reread device entry at index AbbrNo minus one, so that list must be ordered by
        ''' number starting at 1; for example, AbbrNo "5" reads Item(4). An edited "Exist" setting
        ''' that differs is added. A device "Exist" that the edited entry no longer has is deleted.
        ''' Both ByRef lists are replaced.
        ''' </summary>
        Private Sub getSetSmimeList(ByVal abbrList As DataObjectV31.Device.Address.CAbbrCollection, ByVal pgrList As DataObjectV31.Device.Address.CProgramKeyCollection, ByRef addList As DataObjectV31.Device.Address.Parameter.CSMimeSettingList, ByRef delList As DataObjectV31.Device.Address.Parameter.CSMimeSettingList)
            Dim smimeCol As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Parameter.CSMimeSettingList
            Dim smimeColDel As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Parameter.CSMimeSettingList
            Dim updateTrg As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Parameter.CAddressInfo
            Dim i As Integer
            For i = 0 To abbrList.Count - 1
                updateTrg = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(CInt(abbrList.Item(i).AbbrNo) - 1).SendConfiguration.AddressInfo
                If abbrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    If Not updateTrg.SmimeSetting.Equals(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting) Then
                        smimeCol.Add(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                    End If
                ElseIf updateTrg.SmimeData = "Exist" Then
                    smimeColDel.Add(updateTrg.SmimeSetting)
                End If
                updateTrg = Nothing
            Next
            addList = smimeCol
            delList = smimeColDel
        End Sub

        ''' <summary>
        ''' Adds the S/MIME setting of every abbreviation and program key marked "Exist" to delList.
        ''' It appends to the list it is given, so delList must already exist.
        ''' </summary>
        Private Sub getDeleteSmimeList(ByVal abbrList As DataObjectV31.Device.Address.CAbbrCollection, ByVal pgrList As DataObjectV31.Device.Address.CProgramKeyCollection, ByRef delList As DataObjectV31.Device.Address.Parameter.CSMimeSettingList)
            For i As Integer = 0 To abbrList.Count - 1
                If abbrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    delList.Add(abbrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                End If
            Next

            For i As Integer = 0 To pgrList.Count - 1
                If pgrList.Item(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                    delList.Add(pgrList.Item(i).SendConfiguration.AddressInfo.SmimeSetting)
                End If
            Next
        End Sub
    End Class

End Namespace
