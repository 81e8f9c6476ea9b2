' Writes a planned set of device data to a connected device and reads back the sections it
' touched. Execute starts from a copy of the target device and calls WriteDeviceInfo.
' WriteDeviceInfo connects, logs in, takes the device lock and checks the audit log. Depending on
' the load configuration it then writes admin data, user authentication and the address book, and
' afterwards reads box configuration and boxes. Its Finally block releases the lock and logs out.
' The write steps compare three views of one CDevice: DeviceData (what should be written),
' DeviceDataB01 (the device as planned) and DeviceDataB02 (compared after each step's Get* read).
' On success Execute copies the B02 sections into the result device and saves the cache file.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports PluginEnum = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DataEnum = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine

Namespace SdkLibV322.ComSequence

''' <summary>
''' Progress is reported through NextProgress and completion through TaskEnd. progressSuspend and
''' progressResume set m_Parent.Enabled, so Parent has to be set before Execute whenever the audit
''' log status can come back Full or NearFull.
''' </summary>
Public Class CDetailInfoWriteSequence
    Inherits CSdkSequence
    Implements IComExecutable

    Public Event OnProgress(ByVal percentage As Integer)
    ''' <summary>
    ''' Exposed through Device. Execute fills it as a copy of the target and, only on success,
    ''' overwrites the sections that were written and read back.
    ''' </summary>
    Dim m_ResultDevice As CDevice
    ''' <summary>
    ''' Used only when the cache file is saved at the end of a successful Execute.
    ''' </summary>
    Dim m_CryptoKey As String

    ''' <summary>
    ''' The sequence keeps the result of Copy() instead of the caller's reference. The auto-box flag
    ''' given here can still be cleared by WriteDeviceInfo when the device reports password
    ''' agreement.
    ''' </summary>
    Sub New(ByVal _TargetDevice As CDevice, _
            ByVal _LogFolder As String, _
            ByVal _DataFolder As String, _
            ByVal _CryptoKey As String, _
            ByVal _CreateUserBoxAuto As Boolean)

        ' The data folder passed to the base is the one Execute later hands to SaveToCacheFile.
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
        m_targetDevice = _TargetDevice.Copy()
        m_CreateUserBoxAuto = _CreateUserBoxAuto
    End Sub

#Region "Implement IComExecutable"

    ''' <summary>
    ''' Runs the whole transfer synchronously. Progress goes 10, then 20 to 100 inside
    ''' WriteDeviceInfo, then 100 again; ExecuteResult holds the outcome.
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute
        Try
            ' Processes pending window messages so the UI can repaint before the blocking device
            ' calls start.
            Application.DoEvents()
            RaiseEvent NextProgress(10)

            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
            End If
            ' Starting from a full copy means any section that is not refreshed below keeps its
            ' pre-write value in the result.
            m_ResultDevice = m_targetDevice.Copy()

            ' Execute passes its own target and management info, so WriteDeviceInfo's reassignment
            ' of m_targetDevice points at the same object.
            m_ExecuteResult = WriteDeviceInfo(m_targetDevice, m_DeviceManagementInfo)

            RaiseEvent NextProgress(100)

            ' Admin info, admin settings and box data are always taken over. User authentication
            ' and address book are taken over only when their load config has DoLoad set,
            ' mirroring which sections WriteDeviceInfo wrote.
            If m_ExecuteResult Then
                '権限の反映
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy()
                '機能設定の反映
                m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()
                'ユーザー認証の反映
                If isDoLoad(m_DeviceManagementInfo, PluginEnum.EFunction.UserAuthentication) Then
                    ' Guarded by isDoLoad, which checks only DoLoad and not the load option.
                    m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy()
                End If
                'アドレス帳の反映
                If isDoLoad(m_DeviceManagementInfo, PluginEnum.EFunction.AddressBook) Then
                    ' The cache file below is saved from m_targetDevice, not from m_ResultDevice.
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy()
                End If
                'ボックスカウンタの反映
                m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy()
                '転送先機器へ書込んだDeviceDataB02をDeviceData(B04)にコピー
                m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy()

                '機器情報流し込み実施後のデバイスデータをキャッシュファイルへ保存
                CLocalFileConctol.SaveToCacheFile(m_targetDevice, m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
            End If

        Catch ex As Exception
        Finally
            ' Raised from Finally, so listeners receive TaskEnd even when the empty Catch has
            ' absorbed an exception.
            RaiseEvent TaskEnd()
        End Try
    End Sub
    ''' <summary>
    ''' The parameter shares its name with the field, so inside this method every
    ''' m_DeviceManagementInfo reference means the argument. An exception in the main Try is
    ''' absorbed, and the function then falls through to its default result False.
    ''' </summary>
    Public Function WriteDeviceInfo(ByVal _Device As CDevice, ByVal m_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean
        ' Reassigns the working device; the Write* and Get* helpers all read m_targetDevice.
        m_targetDevice = _Device
        '更新前のB01データがないため流し込み計画時のB01をコピーする。
        m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
        ' The after snapshot is the data that is about to be written.
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy()
        ' Reset here so the Finally block's fault lookup reacts only to errors raised during this
        ' run.
        LastError = ESDKLIBERROR.NO_ERROR


        m_DeviceManagementInfo = m_DeviceManagementInfo

        RaiseEvent NextProgress(20)

        '接続・ログイン Start
        Dim isConnected As Boolean = False
        ' These flags record which stages succeeded. The Finally block then undoes only those: it
        ' unlocks if the lock was taken and logs out if the login happened.
        Dim isDeviceLocked As Boolean = False
        Dim isLogin As Boolean = False
        Try
            ' Connection and login failures set their own error codes, which the Finally block
            ' uses to fetch the SOAP fault.
            If Not Connect(m_DeviceManagementInfo) Then
                LastError = ESDKLIBERROR.CONNECT
                Return False
            End If
            isConnected = True

            If Not Login() Then
                LastError = ESDKLIBERROR.LOGIN
                Return False
            End If
            isLogin = True

            ' The same configured pause is applied after login and again around logout in Finally.
            ' Zero skips it.
            If AFTER_LOGIN_WAIT <> 0 Then
                System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            ' Admin data is read before the password-agreement check below. A failure returns
            ' without setting LastError at this point.
            If Not GetAdminDataCommon() Then
                Return False
            End If
            ' When the device reports password agreement, automatic private box creation is turned
            ' off for this run; WriteAuthData checks m_CreateUserBoxAuto.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement() Then
                m_CreateUserBoxAuto = False
            End If

            '機器ロック確認を行い、機器がロックされていればデータ転送処理実施不可とする 
            '----------START----------
            If Not EnterDeviceLock() Then
                LastError = ESDKLIBERROR.DEVICE_LOCK
                Return False
            End If
            ' Set only after the lock succeeded, so ExitDeviceLock is never called for a lock this
            ' run does not hold.
            isDeviceLocked = True
            '----------END----------

            Dim DataStatus As CSdkSequence.EAuditLogStatus

            ' A failed status read is reported as GET_SUPPORTFUNCTION.
            If Not GetAuditLogStatus(DataStatus) Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            ' A Full audit log ends the run as a user cancel with no choice offered, whereas
            ' NearFull lets the user decide.
            If DataStatus = EAuditLogStatus.Full Then
                Dim ErrDialog As New Gui.Utility.CMessageBox
                progressResume()
                Gui.Utility.CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                LastError = ESDKLIBERROR.USER_CANCEL
                Return False
            End If
            If DataStatus = EAuditLogStatus.NearFull Then
                Dim ErrDialog As New Gui.Utility.CMessageBox
                ' The parent form is disabled and progress paused while the Yes/No dialog is open.
                ' Both exits from the dialog resume before continuing or returning.
                progressSuspend()
                If Gui.Utility.CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
                    progressResume()
                    LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If
                progressResume()
            End If

            '接続・ログイン End

            RaiseEvent NextProgress(40)

            '管理者情報書込 Start
            If m_DeviceManagementInfo.IsLoadFunction(PluginEnum.EFunction.AdminAuthentication) Then
                If Not WriteAdminData() Then
                    Return False
                End If
                If Not GetAdminData() Then
                    Return False
                End If
            End If
            '管理者情報書込 End

            RaiseEvent NextProgress(50)

            'ユーザ情報書込　Start
            'authoritiyがB02に書込データをセットするため条件を変更
            If m_DeviceManagementInfo.IsLoadFunction(PluginEnum.EFunction.UserAuthentication) Then

                ' User data is written only when there is something to send. Either the planned
                ' authentication differs from the device's B02 copy, or some user or track is
                ' flagged Deleted. Example: the data is identical and nothing is flagged Deleted,
                ' so WriteAuthData is skipped but GetAuthData still runs.
                Dim isConflict As Boolean = False
                If Not m_targetDevice.DeviceData.Authentication.Equals(m_targetDevice.DeviceDataB02.Authentication) Then
                    isConflict = True
                End If

                If Not isConflict Then
                    ' A Deleted user counts as a change even when Equals reports the collections
                    ' as equal.
                    For i As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                        If m_targetDevice.DeviceData.Authentication.UserCollection(i).EditFlag = DataEnum.EEditFlag.Deleted Then
                            isConflict = True
                        End If
                    Next
                End If

                If Not isConflict Then
                    ' Tracks are checked the same way as users.
                    For i As Integer = 0 To m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1
                        If m_targetDevice.DeviceData.Authentication.TrackCollection(i).EditFlag = DataEnum.EEditFlag.Deleted Then
                            isConflict = True
                        End If
                    Next
                End If

                If isConflict Then
                    If Not WriteAuthData() Then
                        Return False
                    End If
                End If

                ' This runs whether or not a write happened, so B02 authentication is always
                ' refreshed when the function is loaded.
                If Not GetAuthData() Then
                    Return False
                End If

            End If
            'ユーザ情報書込 End　

            RaiseEvent NextProgress(90)

            'アドレス帳書込　Start
            If m_DeviceManagementInfo.IsLoadFunction(PluginEnum.EFunction.AddressBook) Then
                ' After the address book write, addresses, TSI and fax permanent settings are all
                ' read back. Any failure stops the run with whatever LastError the helper set.
                If Not WriteAddressData() Then
                    Return False
                End If

                If Not GetAddressData() Then
                    Return False
                End If
                If Not GetDevicePermanentSetting_Tsi() Then
                    Return False
                End If
                If Not GetDevicePermanentSetting_Fax() Then
                    Return False
                End If

            End If
            ' アドレス帳書込　End

            'ボックスコンフィグ情報取得　Start
            If Not GetBoxConfiguration() Then
                ' The box configuration must be read first, because GetBoxData is called with the
                ' user MaxNumberOfBox from it, converted to Int32.
                LastError = ESDKLIBERROR.GET_BOX_CONFIG
                Return False
            End If
            'ボックスコンフィグ情報取得　End

            'ボックス情報取得　Start
            If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
                Return False
            End If
            'ボックス情報取得　End

            If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList IsNot Nothing Then
                ' Box names inside abbreviation and program key entries are refreshed from the
                ' boxes just read. Public boxes created during the address write therefore show
                ' their current names.
                Converter.CAddressDataUtility.UpdateBoxNameForAddress( _
                    m_targetDevice.DeviceDataB02.Address.AbbrCollection, _
                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                Converter.CAddressDataUtility.UpdateBoxNameForAddress( _
                    m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, _
                    m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
            End If

            ' Only a run that passes every step returns True; the Finally cleanup still runs
            ' afterwards.
            Return True
        Catch ex As Exception
        Finally
            ' Cleanup has its own Try, so an error while unlocking, logging out or closing the log
            ' cannot escape and replace the function's result.
            Try
                'エラー発生した場合、SOAP Fault 取得
                If LastError <> ESDKLIBERROR.NO_ERROR Then
                    ' The OpenAPI fault is fetched only when a step set LastError. Steps that
                    ' return False without setting it skip this lookup.
                    GetLastOpenApiError()

                End If

                RaiseEvent NextProgress(100)

                'ログアウトの前に機器ロック解除処理を行う
                If isDeviceLocked Then
                    ' Unlocking happens before logout, as the comment above requires, and only
                    ' when the lock was taken.
                    ExitDeviceLock()
                End If

                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                If isLogin Then
                    'ログイン中であればログアウト
                    Logout()
                End If

                If AFTER_LOGIN_WAIT <> 0 Then
                    System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                ' The logger is closed here, but LogFileName can still read its FileName
                ' afterwards.
                If myLogger IsNot Nothing Then
                    myLogger.Close()
                End If
                GC.Collect()
            Catch ex As Exception
            End Try

        End Try
    End Function

    Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo) As Boolean

    End Function

    ''' <summary>
    ''' Holds Nothing until Execute has reached its copy step.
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
    ''' Defaults to False, so a run that never assigns it reports failure.
    ''' </summary>
    Dim m_ExecuteResult As Boolean
    ''' <summary>
    '''　実行結果
    ''' </summary>
    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property

    ''' <summary>
    ''' 標準SDKライブラリでは、SDKError値を返却するため、Integer型で設定
    ''' </summary>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            ' The fault code string is converted with CInt; -1 means no fault was captured.
            ' Example: a faultcode of "12" is returned as 12.
            If m_Fault IsNot Nothing Then
                Return CInt(m_Fault.faultcode)
            Else
                Return -1
            End If
        End Get
        Set(ByVal value As Integer)
            m_Fault.faultcode = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' 内部でエラーハンドリングされた独自エラー情報を取得・設定する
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
    ''' OpenAPIエラー情報を取得・設定する
    ''' (Request処理から返却されるSoap.Faultをコピーしたもの)
    ''' </summary>
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            ' Returns a single space rather than an empty string when no fault was captured.
            If m_Fault Is Nothing Then
                Return " "
            Else
                Return m_Fault.faultstring
            End If
        End Get
        Set(ByVal Value As String)
            m_Fault.faultstring = Value
        End Set
    End Property

    ''' <summary>
    ''' Used as the owner for the audit log dialogs and disabled while the NearFull prompt is shown.
    ''' </summary>
    Dim m_Parent As Form
    Public Property Parent() As Form Implements IComExecutable.Parent
        Get
            Return m_Parent
        End Get
        Set(ByVal value As Form)
            m_Parent = value
        End Set
    End Property

    ''' <summary>
    ''' Raised with False when progress should pause and with True when it should resume.
    ''' </summary>
    Public Event PauseProgress(ByVal isProgressStatus As Boolean) Implements IComExecutable.PauseProgress

    ''' <summary>
    ''' The event is Private but implements the interface member TakEnd, so subscribers attach
    ''' through IComExecutable.
    ''' </summary>
    Private Event TaskEnd() Implements IComExecutable.TakEnd

    Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal value As DeviceManagement.CDeviceManagementInfo)
            m_DeviceManagementInfo = value
        End Set
    End Property


    Public Event NextProgress(ByVal percentage As Double) Implements IComExecutable.NextProgress

#End Region

#Region "Private, Protected Method"
    ''' <summary>
    ''' Returns True only when the function's load config has DoLoad set and its LoadOption is
    ''' FromDevice.
    ''' </summary>
    Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As PluginEnum.EFunction) As Boolean
        Dim _LoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If _LoadConfig.DoLoad AndAlso _LoadConfig.LoadOption = PluginEnum.ELoadOption.FromDevice Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Unlike isLoadFromDevice, this ignores the load option and returns DoLoad alone.
    ''' </summary>
    Private Function isDoLoad(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As PluginEnum.EFunction) As Boolean
        Dim _LoadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If _LoadConfig.DoLoad Then
            Return True
        End If
        Return False
    End Function

    Private Sub progressSuspend()
        ' Progress is paused before the form is disabled; progressResume does the mirror order,
        ' enabling first and then resuming.
        RaiseEvent PauseProgress(False)
        m_Parent.Enabled = False
    End Sub

    Private Sub progressResume()
        m_Parent.Enabled = True
        RaiseEvent PauseProgress(True)
    End Sub

#End Region

#Region "WriteAuthData Method"
#Region "Method Definition"

    ''' <summary>
    ''' ログファイル名
    ''' </summary>
    Public ReadOnly Property LogFileName As String Implements IComExecutable.LogFileName
        Get
            ' Returns an empty string before a logger exists.
            If myLogger Is Nothing Then
                Return ""
            End If
            Return myLogger.FileName
        End Get
    End Property

    ''' <summary>
    ''' ユーザー情報転送を実施
    ''' </summary>
    Protected Function WriteAuthData() As Boolean
        ' Reads authentication again, then checks it for conflicts and builds every add, delete
        ' and update list from the current state. It then applies the changes in a fixed order:
        ' auth setting, public user, group boxes, track deletion, track writes, private boxes,
        ' user deletion, user registration, auth data, private box creation.
        Dim yBiometric As Boolean = False
        Dim yCard As Boolean = False

        ' Re-reading first means the comparisons below use the device's current B02 state.
        If Not GetAuthData() Then
            Return False
        End If

        ' Both flags come from one method string, so at most one of biometric and card handling is
        ' active.
        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "BiometricAuth" Then
            yBiometric = True
        End If

        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
            yCard = True
        End If

        ' If the device's auth setting no longer matches the planned B01 setting, the device has
        ' changed since planning and the write is refused.
        If Not m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals( _
                                                                    m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
            LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
            Return False
        End If

        '認証モードの相違チェック
        If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode _
             <> DataObjectV322.Device.UserAuth.CAuthSetting.EAuthModeSimple.None) OrElse _
             (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode _
             <> DataObjectV322.Device.UserAuth.CAuthSetting.ETrackModeSimple.None) Then
            ' This check applies only when the device already uses a simple authentication or
            ' track mode other than None. The planned mode must then pass
            ' IsSameAuthModeForDetailWrite against the device's setting.
            If Not m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite( _
                            m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If
        End If

        'サーバ認証・パブリックユーザ利用版対応 start
        Dim isPublicUserSetting As Boolean = True
        If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then isPublicUserSetting = False
        'サーバ認証・パブリックユーザ利用版対応 end

        Dim appendUserList As CUserInfoCollection
        Dim deleteUserList As CUserInfoCollection
        ' The biometric and IC card lists stay Nothing unless the matching method flag is set.
        Dim registBiometricUserList As CUserInfoCollection = Nothing
        Dim deleteBiometricUserList As CUserInfoCollection = Nothing
        Dim registIcCardUserList As CUserInfoCollection = Nothing
        Dim deleteIcCardUserList As CUserInfoCollection = Nothing
        Dim deleteTrackList As CTrackInfoCollection
        Dim updateUserList As CUserInfoCollection
        Dim updatePublicUserSetting As CUserInfo
        Dim updateTrackList As CTrackInfoCollection
        Dim registUserList As CUserInfoCollection

        Dim registBoxList As CUserBoxList
        ' There is no Catch here: exceptions propagate to WriteDeviceInfo, while Finally drops all
        ' list references.
        Try
            '登録するユーザー一覧
            registUserList = Converter.CAuthDataUtility.CreateRegistUserList(m_targetDevice)

            'パブリックユーザー設定
            updatePublicUserSetting = Converter.CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)

            '更新するトラック一覧
            updateTrackList = Converter.CAuthDataUtility.CreateRegistTrackList(m_targetDevice)

            '追加するユーザー一覧
            appendUserList = Converter.CAuthDataUtility.CreateAppendUserList(m_targetDevice)

            If yBiometric Then
                ' The biometric and card lists are derived from the full registration list. They
                ' must be built before that list is cleared and rebuilt without IC card entries.
                registBiometricUserList = Converter.CAuthDataUtility.CreateBiometricRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                deleteBiometricUserList = Converter.CAuthDataUtility.CreateBiometricDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
            End If
            If yCard Then
                registIcCardUserList = Converter.CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                deleteIcCardUserList = Converter.CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
            End If

            ' From here registUserList is the rebuilt list, and it is the one used for track
            ' linking, registration and counter clearing.
            registUserList.Clear()
            'MFP認証の場合、または職員・利用者コードの設定が「一致する」の場合のみ
            'サーバー認証の場合、職員・利用者コードの設定が「一致する」の場合のみ
            registUserList = Converter.CAuthDataUtility.CreateRegistUserListOmitIcCard(m_targetDevice)

            '削除するユーザー一覧
            deleteUserList = Converter.CAuthDataUtility.CreateDeleteUserList(m_targetDevice)

            '削除するトラック一覧
            deleteTrackList = Converter.CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)

            '認証設定 書込
            If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = DataEnum.EEditFlag.Registered Then
                ' The auth setting is written only when the planned one is flagged Registered.
                If Not WriteDevicePermanentSetting_Authentication() Then
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                    Return False
                End If
            End If
            ' B02 takes the planned auth setting after this point, whether or not a write
            ' happened, so later comparisons see the target setting.
            m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy()


            'パブリックユーザーを利用する設定の場合
            If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                'パブリックユーザー設定書込
                If Not WritePublicUser() Then
                    ' A failed public user write records SET_AUTHSETTING, and the method carries
                    ' on with the steps below.
                    LastError = ESDKLIBERROR.SET_AUTHSETTING
                End If
            End If
            'サーバ認証・パブリックユーザ利用版対応 end

            'グループボックスの変更
            Dim changeGroupBoxList As CUserBoxList = Converter.CAuthDataUtility.CreateChangeGroupToPublicUserBoxList(m_targetDevice)
            ' Group boxes change to public ownership before tracks and users are deleted.
            If Not ChangeBoxTypeGroupToPublic(changeGroupBoxList) Then
                LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                Return False
            End If

            'トラック削除
            If Not DeleteTrack(deleteTrackList) Then
                ' Track deletion happens before the track writes below.
                LastError = ESDKLIBERROR.DELETE_TRACK
                Return False
            End If

            'トラック管理 書込
            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                'B04にトラックを登録（MFP)
                If Not WriteTrackSettingForUpdate(updateTrackList) Then
                    ' The update write and the append write both receive updateTrackList.
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                'B04にトラックを登録（追加ユーザー）
                If Not WriteTrackSettingForAppend(updateTrackList) Then
                    LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If

                'トラックカウンタクリア
                '上記処理で一部で発生するため個別で1度だけクリア
                If Not ClearTrackCounter(updateTrackList) Then
                    ' Counters are cleared once, after both track writes, because either write can
                    ' touch them.
                    LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                    Return False
                End If

            End If

            '個人ボックスのパブリックユーザー変更
            Dim changePublicBoxList As CUserBoxList = Converter.CAuthDataUtility.CreateChangeToPublicUserList(m_targetDevice)
            ' Private boxes are moved to the public user before DeleteUserAuthSetting runs.
            If Not ChangeBoxTypeToPublic(changePublicBoxList) Then
                LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                Return False
            End If

            'MFP 内のユーザー一覧からB04にないものを削除
            If Not DeleteUserAuthSetting(deleteUserList) Then
                ' Users to delete are those on the device that are absent from the planned data.
                LastError = ESDKLIBERROR.DELETE_USER
                Return False
            End If

            'MFP認証の場合、または職員・利用者コードの設定が「一致する」の場合のみ
            'サーバー認証の場合、職員・利用者コードの設定が「一致する」の場合のみ
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    ' Track links are fixed up before registration, so no user is registered
                    ' against a missing or deleted track.
                    updateLinkTrackID(registUserList, m_targetDevice.DeviceData.Authentication.TrackCollection)
                End If

                '登録ユーザー書込
                If Not RegistUserAuthSetting(registUserList) Then
                    LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                '新規生体認証の場合、認証NOをセットする
                If yBiometric Then
                    ' Auth numbers are copied only after RegistUserAuthSetting has run on
                    ' registUserList.
                    Converter.CAuthDataUtility.UpdateAuthNo(registUserList, registBiometricUserList)
                End If
                '新規ICカードの場合、認証NOをセットする
                If yCard Then
                    Converter.CAuthDataUtility.UpdateAuthNo(registUserList, registIcCardUserList)
                End If

                'ユーザーカウンターのクリア
                '上記処理で一部で発生するため個別で1度だけクリア
                If Not ClearUserCounter(registUserList) Then
                    ' User counters are cleared once, after registration.
                    LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                    Return False
                End If

                '生体認証を実施する場合
                If yBiometric Then
                    '生体認証の一致するデータがある場合は一度削除をする
                    If Not DeleteUserAuthData(deleteBiometricUserList) Then
                        ' Existing matching auth data is deleted before the new data is written,
                        ' for both biometric and IC card.
                        LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If

                    If Not WriteUserAuthData(registBiometricUserList) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If

                'ICカード認証を実施する場合
                If yCard Then
                    'ICカード認証の一致するデータがある場合は一度削除をする
                    If Not DeleteUserAuthData(deleteIcCardUserList) Then
                        LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If

                    If Not WriteUserAuthData(registIcCardUserList) Then
                        LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If

            End If

            'ユーザーボックスの新規生成
            If m_CreateUserBoxAuto Then
                '認証サーバーの場合、ボックスを作成しない【ER5891】
                If Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    Dim createBoxAccounts As New ArrayList
                    ' Boxes to create are derived from the appended users and the boxes already on
                    ' the device.
                    registBoxList = Converter.CAuthDataUtility.CreateRegistBoxList( _
                                                                                   appendUserList, _
                                                                                   m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, _
                                                                                   createBoxAccounts)
                    If Not CreatePrivateBox(registBoxList) Then
                        LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                        Return False
                    End If
                End If
            End If


        Finally
            '解放
            registUserList = Nothing
            ' All working lists are released whether the method returns early or completes.
            updatePublicUserSetting = Nothing
            updateTrackList = Nothing
            registBoxList = Nothing
            registBiometricUserList = Nothing
            deleteBiometricUserList = Nothing
            registIcCardUserList = Nothing
            deleteIcCardUserList = Nothing
            deleteUserList = Nothing
            deleteTrackList = Nothing
            appendUserList = Nothing
        End Try

        ' Reached only when no step returned False.
        Return True

    End Function

    ''' <summary>
    ''' For each user, finds the linked track by name first and otherwise by numeric ID. Example:
    ''' TrackName is empty and TrackID is "5", so ItemByTrackID(5) is looked up. If no track is
    ''' found or its EditFlag is Deleted, both TrackName and TrackID are blanked.
    ''' </summary>
    Private Sub updateLinkTrackID(ByVal userList As DataObjectV322.Device.UserAuth.CUserInfoCollection,
                                  ByVal trackList As DataObjectV322.Device.UserAuth.CTrackInfoCollection)
        ' Either list being Nothing leaves every user unchanged.
        If userList Is Nothing Then Exit Sub
        If trackList Is Nothing Then Exit Sub

        Dim userData As CUserInfo = Nothing
        Dim trackData As CTrackInfo = Nothing
        For index As Integer = 0 To userList.Count - 1
            userData = userList(index)
            ' Reset on each pass so the previous user's track is not reused.
            trackData = Nothing

            '認証モードでトラック名あり
            If isGoodKey(userData.AuthUserSetting.TrackName) Then
                trackData = trackList.ItemByTrackName(userData.AuthUserSetting.TrackName)
            ElseIf isGoodKey(userData.AuthUserSetting.TrackID) AndAlso isGoodId(userData.AuthUserSetting.TrackID) Then
                '認証モードでトラックIDあり
                trackData = trackList.ItemByTrackID(Convert.ToInt32(userData.AuthUserSetting.TrackID))
            End If

            ' A user may exist without a track, so the link is blanked instead of failing the
            ' write.
            If trackData Is Nothing OrElse trackData.EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                '紐付くトラックがない場合、または紐付くトラック情報が削除ならば、トラック名なしにする（ユーザーはなしでも追加可能のため）
                userData.AuthUserSetting.TrackName = ""
                userData.AuthUserSetting.TrackID = ""
            End If
        Next
    End Sub
#End Region
#End Region

#Region "WriteAddressData Method"

    ''' <summary>
    ''' Reads addresses again, refuses to write if any address configuration differs from the
    ''' device, and builds the register and delete lists. It then deletes before it creates: SMIME,
    ''' program keys, group abbreviations, abbreviations. Public boxes follow, then registrations
    ''' and the related settings.
    ''' </summary>
    Protected Function WriteAddressData() As Boolean
        If Not GetAddressData() Then
            Return False
        End If

        '機器に設定されている簡易宛先と、ファイルに保存している簡易宛先のCONFIGに変更がある場合は流し込みを行わない
        If (Not m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration)) Then
            ' All three configuration checks report the same code, DEVICE_CINFIG_CONFLICT.
            LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
            Return False
        End If
        If (Not m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration)) Then
            LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
            Return False
        End If
        'プログラムキー
        If (Not m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration)) Then
            LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
            Return False
        End If

        Dim deleteAbbrSmimeList As CSMimeSettingList = Nothing
        Dim addAbbrSmimeList As CSMimeSettingList = Nothing
        Dim registAbbrList As CAbbrCollection
        Dim registGroupAbbrList As CGroupAbbrCollection
        Dim registProgramKeyList As CProgramKeyCollection
        Dim deleteAbbrList As CAbbrCollection
        Dim deleteGroupAbbrList As CGroupAbbrCollection
        Dim deleteProgramKeyList As CProgramKeyCollection

        ' Register lists come first because the SMIME lists and the public box lists are derived
        ' from them.
        registAbbrList = Converter.CAddressDataUtility.CreateRegistAbbrList(m_targetDevice)
        registGroupAbbrList = Converter.CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice)
        registProgramKeyList = Converter.CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice)

        ' Fills addAbbrSmimeList and deleteAbbrSmimeList through its ByRef parameters.
        getSetSmimeList(registAbbrList, registProgramKeyList, addAbbrSmimeList, deleteAbbrSmimeList)

        Dim registPublicAbbrBoxList As CUserBoxList
        Dim registPublicProgramKeyBoxList As CUserBoxList
        Dim registBoxAbbrList As New Hashtable
        Dim registBoxProgramKeyList As New Hashtable
        ' Each call also fills its Hashtable, mapping box list index to entry number; updateBoxId
        ' uses these maps.
        registPublicAbbrBoxList = Converter.CAddressDataUtility.CreateCreatePublicBoxList(registAbbrList, registBoxAbbrList)
        registPublicProgramKeyBoxList = Converter.CAddressDataUtility.CreateCreatePublicBoxList(registProgramKeyList, registBoxProgramKeyList)
        deleteAbbrList = Converter.CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice)
        deleteGroupAbbrList = Converter.CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice)
        deleteProgramKeyList = Converter.CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice)

        'アドレス削除
        '短縮SMIME削除
        If Not DeleteAbbrSmime(deleteAbbrSmimeList) Then
            ' A failed SMIME delete is reported with the DELETE_PROGRAMKEY code.
            LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
            Return False
        End If
        'プログラムキー
        If Not DeleteProgramKey(deleteProgramKeyList) Then
            LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
            Return False
        End If
        'グループ短縮
        If Not DeleteGroupAbbr(deleteGroupAbbrList) Then
            LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
            Return False
        End If
        '短縮
        If Not DeleteAbbr(deleteAbbrList) Then
            LastError = ESDKLIBERROR.DELETE_ABBR
            Return False
        End If

        ' Public boxes are created before the entries are registered, so the new BoxIDs can be
        ' written into them first.
        If registPublicAbbrBoxList.Count > 0 Then
            If CreatePublicBox(registPublicAbbrBoxList) Then
                updateBoxId(registAbbrList, registPublicAbbrBoxList, registBoxAbbrList)
            Else
                LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                Return False
            End If
        End If
        If registPublicProgramKeyBoxList.Count > 0 Then
            If CreatePublicBox(registPublicProgramKeyBoxList) Then
                updateBoxId(registProgramKeyList, registPublicProgramKeyBoxList, registBoxProgramKeyList)
            Else
                LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                Return False
            End If
        End If

        '短縮、グループ短縮、プログラムキー登録
        If Not RegistAbbr(registAbbrList) Then
            LastError = ESDKLIBERROR.REGIST_ABBR
            Return False
        End If
        ' Photo data is written after the abbreviations it belongs to are registered.
        If Not WriteAbbrPhotoData(registAbbrList) Then
            LastError = ESDKLIBERROR.REGIST_ABBR
            Return False
        End If
        If Not RegistGroupAbbr(registGroupAbbrList) Then
            LastError = ESDKLIBERROR.REGIST_GROUPABBR
            Return False
        End If
        If Not RegistProgramKey(registProgramKeyList) Then
            LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
            Return False
        End If
        ' TSI and fax settings are written only when their helpers report a change.
        If isModifiedTsiSetting() Then
            If Not WriteTsiSetting() Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        End If
        If isModifiedFaxSetting() Then
            If Not WriteFaxSetting() Then
                LastError = ESDKLIBERROR.SET_PERMANENTFAX
                Return False
            End If
        End If
        '短縮SMIME登録
        If Not WriteAbbrSmime(addAbbrSmimeList) Then
            ' SMIME settings are registered after the abbreviations and program keys they belong
            ' to.
            LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
            Return False
        End If
        If isModifiedProgramPageName() Then
            If Not WriteProgramPageName() Then
                LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
                Return False
            End If
        End If

        'PC+F送信設定
        If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) Then
            ' Scan settings are written only when the planned Scan setting differs from the
            ' device's.
            If Not WriteAbbrScanSetting() Then
                LastError = ESDKLIBERROR.REGIST_SCANSETTING
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' 作成したパブリックボックスのIDを更新する
    ''' </summary>
    ''' <param name="list">登録する短縮</param>
    ''' <param name="boxList">作成したパブリックボックスのリスト</param>
    ''' <param name="linkList">短縮とパブリックボックスの紐付きリスト</param>
    Private Sub updateBoxId(ByVal list As CAbbrCollection, _
                            ByVal boxList As DataObjectV322.Device.Box.CUserBoxList, _
                            ByVal linkList As Hashtable)

        ' For each index in linkList, takes the box at that index in boxList and finds the
        ' abbreviation stored under that index. It then copies the box's BoxID into it. Example:
        ' an entry 0 → "12" writes boxList(0).BoxID into abbreviation 12.
        Dim boxChache As New Hashtable

        If boxList Is Nothing Then Exit Sub
        ' An empty box list leaves all entries unchanged.
        If boxList.Count = 0 Then Exit Sub

        Dim registBox As DataObjectV322.Device.Box.CBoxInfo
        Dim registAbbr As DataObjectV322.Device.Address.CAbbr
        Dim abbrNum As String
        Dim boxNum As Integer
        ' Hashtable keys are read as Integer, so linkList must be keyed by Integer indexes.
        For Each boxNum In linkList.Keys
            '短縮のボックスID
            registBox = boxList(boxNum) 'Box.BoxNumberにリストのindexが設定されている
            abbrNum = Convert.ToString(linkList(boxNum))
            registAbbr = list.ItemByAbbrNo(abbrNum)
            registAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID = registBox.BoxID

        Next
    End Sub

    ''' <summary>
    ''' Same mapping as the abbreviation overload, but the entries are looked up with ItemByKeyNo.
    ''' </summary>
    Private Sub updateBoxId(ByVal list As CProgramKeyCollection, _
                            ByVal boxList As DataObjectV322.Device.Box.CUserBoxList, _
                            ByVal linkList As Hashtable)

        Dim boxChache As New Hashtable

        If boxList Is Nothing Then Exit Sub
        If boxList.Count = 0 Then Exit Sub

        Dim registBox As DataObjectV322.Device.Box.CBoxInfo
        Dim registProgramKey As DataObjectV322.Device.Address.CProgramKey
        Dim programKeyNum As String
        Dim boxNum As Integer
        For Each boxNum In linkList.Keys
            'プログラムキーのボックスID
            registBox = boxList(boxNum) 'Box.BoxNumberにリストのindexが設定されている
            programKeyNum = Convert.ToString(linkList(boxNum))
            registProgramKey = list.ItemByKeyNo(programKeyNum)
            registProgramKey.SendConfiguration.AddressInfo.BoxMode.BoxID = registBox.BoxID

        Next

    End Sub

    ''' <summary>
    ''' 転送するSMIME設定のリストにユニークなデータのみを取得
    ''' </summary>
    ''' <param name="abbrList">登録する短縮リスト</param>
    ''' <param name="pgrList">登録するプログラムキーリスト</param>
    ''' <param name="addList">登録するSMIME設定リスト</param>
    ''' <param name="delList">削除するSMIME設定リスト</param>
    Private Sub getSetSmimeList(ByVal abbrList As CAbbrCollection, ByVal pgrList As CProgramKeyCollection, ByRef addList As CSMimeSettingList, ByRef delList As CSMimeSettingList)
        ' Compares each entry to register with the device's entry at the same number. A planned
        ' SMIME setting is added when it differs from the device's. The device's setting is
        ' deleted when the plan has none but the device does. Equal settings, or none on either
        ' side, produce nothing.
        Dim smimeAddList As CSMimeSettingList = New CSMimeSettingList
        Dim smimeDelList As CSMimeSettingList = New CSMimeSettingList

        For i As Integer = 0 To abbrList.Count - 1
            ' The B02 entry is found by AbbrNo minus one. Example: AbbrNo "3" reads
            ' AbbrCollection(2).
            Dim b02Data As CAddressInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection(CInt(abbrList(i).AbbrNo) - 1).SendConfiguration.AddressInfo

            'Step1. 登録データが空ではなかった場合の処理
            '  Step2. 品質/予備データ上にSMIMEデータがある場合、SMIME設定を上書きする。
            If abbrList(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                If Not b02Data.SmimeSetting.Equals(abbrList(i).SendConfiguration.AddressInfo.SmimeSetting) Then
                    smimeAddList.Add(abbrList(i).SendConfiguration.AddressInfo.SmimeSetting)
                End If
                '  Step3. 品質/予備データ上にSMIMEデータがない場合、SMIME設定を削除する。
            Else
                '  Step3-2. ただし機器上にもSMIMEデータがない場合は除く
                If b02Data.SmimeData = "Exist" Then
                    smimeDelList.Add(b02Data.SmimeSetting)
                End If
            End If
            ' The reference is cleared before the next pass declares a new one.
            b02Data = Nothing
        Next

        For i As Integer = 0 To pgrList.Count - 1
            'Device.Address.CProgramKeyCollectionから、Device.Address.Parameter.AddressInfo.CSMimeSettingListに変更したことにより、
            'NullException対策として、CProgramKeyListからB02データを取得するよう修正
            Dim b02Data As CAddressInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection(CInt(pgrList(i).KeyNo) - 1).SendConfiguration.AddressInfo

            'Step4. 登録データが空ではなかった場合の処理
            '  Step5. 品質/予備データ上にSMIMEデータがある場合、SMIME設定を上書きする。
            If pgrList(i).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
                If Not b02Data.SmimeSetting.Equals(pgrList(i).SendConfiguration.AddressInfo.SmimeSetting) Then
                    smimeAddList.Add(pgrList(i).SendConfiguration.AddressInfo.SmimeSetting)
                End If
                '  Step6. 品質/予備データ上にSMIMEデータがない場合、SMIME設定を削除する。
            Else
                '  Step6-2. ただし機器上にもSMIMEデータがない場合は除く
                If b02Data.SmimeData = "Exist" Then
                    smimeDelList.Add(b02Data.SmimeSetting)
                End If
            End If
            b02Data = Nothing
        Next
        ' Both lists are always returned, possibly empty, never Nothing.
        addList = smimeAddList
        delList = smimeDelList
    End Sub

    ''' <summary>
    ''' 削除するSMIME設定のリストを取得
    ''' </summary>
    ''' <param name="abbrList">登録する短縮リスト</param>
    ''' <param name="pgrList">登録するプログラムキーリスト</param>
    ''' <param name="delList">削除するSMIME設定リスト</param>
    Private Sub getDeleteSmimeList(ByVal abbrList As CAbbrCollection, _
                                        ByVal pgrList As CProgramKeyCollection, _
                                        ByRef delList As CSMimeSettingList)
    End Sub

#End Region

#Region "ボックスオーナーの変更"

    ''' <summary>
    ''' Sends one AppReqChangeUserBoxOwner request for each box whose attribute is Private and skips
    ''' all other boxes. It stops at the first response that is not an Ack and keeps that fault.
    ''' Returns True when every request succeeded or no box needed a request. An exception,
    ''' including one from a Nothing list, ends in False.
    ''' </summary>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
        Dim tryCount As Integer = 0
        Const timeout As Integer = 1000
        ' Defaults to True, so an empty list or a list without Private boxes reports success.
        ChangeBoxTypeToPublic = True
        Dim req As String
        Dim res As String
        Dim accountId As String

        Dim oBoxInfo As CBoxInfo

        Try
            '転送するボックス一覧　ループスタート
            For count As Integer = 0 To oUserBoxList.Count - 1
                oBoxInfo = oUserBoxList(count)

                'ボックス種別のアトリビュートによる転送判断
                If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                    ' This value fills the TrackID element of the new owner.
                    accountId = "1"
                    'ボックスのオーナーを変更
                    Dim requestFormat As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"
                    ' The placeholders are auth key, lock key, track ID and box ID, in that order.
                    ' Within this class the method is called only from WriteAuthData, after Login
                    ' and EnterDeviceLock.
                    req = String.Format(requestFormat, m_AuthKey, m_LockKey, accountId, oBoxInfo.BoxID)
                    ' The request and response are each logged as XML under paired In and Out
                    ' names.
                    myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_In", req)

                    res = m_Req.Request("AppReqChangeUserBoxOwner", tryCount, timeout, req)
                    myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_Out", res)
                    ' The raw response is kept in m_Response, so the last box processed leaves its
                    ' reply there.
                    m_Response = res

                    ' A non-Ack response stores its fault in m_Fault, which LastSdkErrorInfo and
                    ' LastOpenAPIErrorDetail read.
                    If Not Utility.CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        m_Fault = Utility.CMessageUtility.GetFault(res, m_MessageNamespace)
                        ChangeBoxTypeToPublic = False
                        Me.log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
                        Exit Function
                    End If
                    Me.log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
                End If
            Next
        Catch ex As Exception
            ' The exception is logged with "Exception" in place of a box ID.
            ChangeBoxTypeToPublic = False
            Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try
    End Function

#End Region

End Class

End Namespace
