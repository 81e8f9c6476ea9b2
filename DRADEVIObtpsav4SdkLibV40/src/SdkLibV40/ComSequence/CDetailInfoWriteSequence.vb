Option Explicit On
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Utility

Imports System.Timers

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Gui.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Box
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Converter
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Gui.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Box
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV40
Namespace SdkLibV40.ComSequence
#End If

''' <summary>
''' Writes the edited device data back to the device in one session: connect, log in, lock, check
''' the audit log, write and re-read each enabled section, then unlock and log out. DeviceData holds
''' the edits, DeviceDataB01 the state the edit started from, and DeviceDataB02 what is read back
''' from the device during this sequence.
''' </summary>
Public Class CDetailInfoWriteSequence
    Inherits CSdkSequence : Implements IComExecutable

#Region " 定数定義 "
#End Region ' 定数定義

#Region " イベントハンドラ定義 "
    Public Event OnProgress(ByVal percentage As Integer)
#End Region ' イベントハンドラ定義

#Region " メンバー変数定義 "
    ' 担当用デバイス情報
    Private m_ResultDevice As MFP.CDevice

    Private m_CryptoKey As String

    'コマンド実行結果
    Private m_ExecuteResult As Boolean

    Private m_Parent As System.Windows.Forms.Form

#End Region

#Region " コンストラクタ定義 "

    Public Sub New(ByVal _TargetDevice As MFP.CDevice, ByVal _LogFolder As String, ByVal _DataFolder As String, _
                   ByVal _CryptoKey As String, ByVal _CreateUserBoxAuto As Boolean)
        MyBase.New(_LogFolder, _DataFolder)
        m_CryptoKey = _CryptoKey
        Me.m_targetDevice = _TargetDevice.Copy()
        Me.m_CreateUserBoxAuto = _CreateUserBoxAuto
    End Sub

#End Region

    ''' <summary>
    ''' Runs the write and, on success, copies the written sections into the result device and saves
    ''' the local cache. Exceptions are swallowed, leaving ExecuteResult False, and TakEnd is always
    ''' raised.
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute

        Try
            ' Lets the form repaint before the blocking device calls start.
            System.Windows.Forms.Application.DoEvents()
            RaiseEvent NextProgress(10)
            ' エラーチェック
            If m_targetDevice Is Nothing Then
                m_ExecuteResult = False
            End If

            'リストアする相手先の情報を保持
            m_ResultDevice = m_targetDevice.Copy
            m_ExecuteResult = WriteDeviceInfo(m_targetDevice, m_DeviceManagementInfo)

            RaiseEvent NextProgress(100)

            ' [バグNo.1 対応]  m_targetDeviceの内容Remote更新
            If (m_ExecuteResult) Then
                m_ResultDevice.AdminDeviceInfo = m_targetDevice.AdminDeviceInfo.Copy

                'リストア対象の管理者情報を反映
                m_ResultDevice.DeviceDataB02.DeviceAdminSetting = m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy

                ' Auth and address data are copied only when their load is enabled. Otherwise the
                ' result device keeps its earlier data for those sections.
                If (Me.isDoLoad(m_DeviceManagementInfo, EFunction.Auth) = True) Then
                    m_ResultDevice.DeviceDataB02.Authentication = m_targetDevice.DeviceDataB02.Authentication.Copy
                End If

                If (Me.isDoLoad(m_DeviceManagementInfo, EFunction.Address) = True) Then
                    m_ResultDevice.DeviceDataB02.Address = m_targetDevice.DeviceDataB02.Address.Copy
                End If
                m_ResultDevice.DeviceDataB02.DeviceBox = m_targetDevice.DeviceDataB02.DeviceBox.Copy

                m_ResultDevice.DeviceData = m_targetDevice.DeviceDataB02.Copy

                ' The cache is written only after a successful write, encrypted with the key given
                ' to the constructor.
                CLocalFileConctol.SaveToCacheFile(m_targetDevice, m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)

            End If

        Catch ex As Exception
        Finally
            RaiseEvent TakEnd()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when every step is reached. Any early exit or exception leaves it False,
    ''' with LastError naming the failed step. The Finally block always unlocks a held lock, logs
    ''' out after a successful login and closes the logger.
    ''' </summary>
    Public Function WriteDeviceInfo(ByVal _Device As MFP.CDevice, _
                                  ByVal m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
        m_targetDevice = _Device
        ' These snapshots are taken before any device call and serve as the before and after data
        ' for this run.
        m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy
        m_AfterDeviceData = m_targetDevice.DeviceData.Copy
        LastError = ESDKLIBERROR.NO_ERROR
        m_DeviceManagementInfo = m_DeviceManagementInfo

        Dim LoginSuccess As Boolean = False
        Dim DeviceLocked As Boolean = False
        Dim auditLogMessage As EAuditLogStatus

        '-------------------------------
        '▲ 作業進捗 20%
        '-------------------------------
        RaiseEvent NextProgress(20)

        Try
            'デバイス接続
            If Me.Connect(m_DeviceManagementInfo) = False Then
                Me.LastError = ESDKLIBERROR.CONNECT
                Exit Function
            End If

            'デバイスログイン
            If Me.Login() = False Then
                Me.LastError = ESDKLIBERROR.LOGIN
                Exit Function
            End If

            LoginSuccess = True

            ' １．機器登録データの読み込み
            If AFTER_LOGIN_WAIT <> 0 Then
                Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
            End If

            '認証設定の確認
            If Me.GetAdminDataCommon() = False Then
                Return False
            End If

            ' If the device requires password agreement, automatic personal box creation is
            ' switched off for this run.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement = True Then
                m_CreateUserBoxAuto = False
            End If

            'デバイスロック
            If Me.EnterDeviceLock = False Then
                Me.LastError = ESDKLIBERROR.DEVICE_LOCK
                Exit Function
            End If

            ' DeviceLocked is set only after the lock succeeds, so Finally releases only a lock
            ' that was actually taken.
            DeviceLocked = True

            '監査ログ状態取得
            If Me.GetAuditLogStatus(auditLogMessage) = False Then
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            ' A full audit log always cancels the write. A nearly full log asks the user, and No
            ' cancels. Both cancel paths set USER_CANCEL and leave before anything is written.
            If auditLogMessage = EAuditLogStatus.Full Then
                Dim msgbox As New CMessageBox
                progressResume()
                '[$$008]ログフル
                CMessageBox.ShowError(m_Parent, "ERROR_LOG_FULL")
                Me.LastError = ESDKLIBERROR.USER_CANCEL
                Return False
            ElseIf auditLogMessage = EAuditLogStatus.NearFull Then

                Dim mgs As New CMessageBox
                ' The parent form is disabled while the dialog is open. Every path out of this
                ' branch must call progressResume to enable it again.
                progressSuspend()
                If CMessageBox.ShowYesNoWarning(m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then

                    'もう一度リセット
                    progressResume()
                    Me.LastError = ESDKLIBERROR.USER_CANCEL
                    Return False
                End If
                progressResume()
            End If

            ' 作業進捗 40%
            RaiseEvent NextProgress(40)

            ' Each section is written and then re-read, so DeviceDataB02 reflects what the device
            ' actually holds.
            If m_DeviceManagementInfo.IsLoadFunction(EFunction.Admin) = True Then
                ' ２．機器登録データの書き込み
                If Me.WriteAdminData() = False Then
                    Return False
                End If

                ' ２－２．機器登録データの読込
                If Me.GetAdminData() = False Then
                    Return False
                End If
            End If

            ' 認証の書き込み
            ' 作業進捗 50%
            RaiseEvent NextProgress(50)
            If m_DeviceManagementInfo.IsLoadFunction(EFunction.Auth) = True Then

                ' Auth data is written only when the edited data differs from what was read, or
                ' when some user or track is flagged Modify. It is re-read either way.
                Dim isAuthDataWrite As Boolean

                isAuthDataWrite = False
                If Not (m_targetDevice.DeviceData.Authentication.Equals(m_targetDevice.DeviceDataB02.Authentication)) Then
                    isAuthDataWrite = True
                End If
                If Not (isAuthDataWrite) Then
                    Dim UserIndex As Integer
                    For UserIndex = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                        If m_targetDevice.DeviceData.Authentication.UserCollection(UserIndex).EditFlag = EEditFlag.Modified Then
                            isAuthDataWrite = True
                        End If
                    Next UserIndex
                End If
                If Not (isAuthDataWrite) Then
                    Dim TrackIndex As Integer
                    For TrackIndex = 0 To m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1
                        If m_targetDevice.DeviceData.Authentication.TrackCollection(TrackIndex).EditFlag = EEditFlag.Modified Then
                            isAuthDataWrite = True
                        End If
                    Next TrackIndex
                End If
                If (isAuthDataWrite) Then
                    If Me.WriteAuthData = False Then
                        Return False
                    End If
                End If

                If Me.GetAuthData = False Then
                    Return False
                End If
            End If

            ' アドレス帳の書き込み
            ' 作業進捗 90%
            RaiseEvent NextProgress(90)
            If m_DeviceManagementInfo.IsLoadFunction(EFunction.Address) = True Then
                If Me.WriteAddressData = False Then
                    Return False
                End If

                If Me.GetAddressData = False Then
                    Return False
                End If
                ' After address data, the TSI and fax permanent settings are re-read, because
                ' WriteAddressData can change them.
                If Me.GetDevicePermanentSetting_Tsi = False Then
                    Return False
                End If
                If Me.GetDevicePermanentSetting_Fax = False Then
                    Return False
                End If

            End If

            ' BOX登録
            If Me.GetBoxConfiguration() = False Then
                Me.LastError = ESDKLIBERROR.GET_BOX_CONFIG
                Return False
            End If

            If Me.GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) = False Then
                Return False
            End If

            ' The entries' box names are refreshed from the boxes just read, and only when a box
            ' list exists.
            If Not m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList Is Nothing Then
                'Update Box Name In Address List
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
            End If

            WriteDeviceInfo = True
        Catch ex As Exception
        Finally
            Try
                If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
                    Me.GetLastOpenApiError()
                End If

                RaiseEvent NextProgress(100)

                ' Unlock comes before logout, since the lock belongs to the logged-in session.
                If DeviceLocked = True Then
                    Me.ExitDeviceLock()

                End If

                If AFTER_LOGIN_WAIT <> 0 Then
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If
                If LoginSuccess = True Then
                    'デバイスログアウト
                    Me.Logout()
                End If


                If AFTER_LOGIN_WAIT <> 0 Then
                    Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                End If

                If myLogger IsNot Nothing Then
                    myLogger.Close()
                End If
                GC.Collect()

            Catch ex As Exception

            End Try
        End Try
    End Function

    Public Function ConfirmAdmin(ByVal m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

    End Function

    Public Property Device() As MFP.CDevice Implements IComExecutable.Device
        Get
            Return m_ResultDevice
        End Get
        Set(value As MFP.CDevice)
            m_ResultDevice = value
        End Set
    End Property

    Public ReadOnly Property ExecuteResult() As Boolean Implements IComExecutable.ExecuteResult
        Get
            Return m_ExecuteResult
        End Get
    End Property

    ''' <summary>
    ''' Returns -1 when no fault has been recorded. The setter needs an existing fault.
    ''' </summary>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
        Get
            If Me.m_Fault IsNot Nothing Then
                Return Me.m_Fault.faultcode
            Else
                Return -1
            End If
        End Get
        Set(ByVal value As Integer)
            Me.m_Fault.faultcode = value
        End Set

    End Property
    Public Property LastErrorInfo() As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
        Get
            Return m_LastError
        End Get
        Set(ByVal value As ESDKLIBERROR)
            m_LastError = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a single space, not an empty string, when no fault has been recorded.
    ''' </summary>
    Public Property LastOpenAPIErrorDetail() As String Implements IComExecutable.LastOpenAPIErrorDetail
        Get
            If Me.m_Fault Is Nothing Then
                Return " "
            Else
                Return Me.m_Fault.faultstring
            End If

        End Get
        Set(ByVal Value As String)
            Me.m_Fault.faultstring = Value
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

    Public Event PauseProgress(ByVal progress As Boolean) Implements IComExecutable.PauseProgress

    Public Event TakEnd() Implements IComExecutable.TakEnd

    Public Property DeviceManagementInfo() As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
            m_DeviceManagementInfo = value
        End Set
    End Property

    Public Event NextProgress(ByVal progress As Double) Implements IComExecutable.NextProgress

    ''' <summary>
    ''' True only when the function is enabled and set to load from the device.
    ''' </summary>
    Private Function isLoadFromDevice(_DeviceManagementInfo As CDeviceManagementInfo, _Function As EFunction) As Boolean
        Dim loadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If loadConfig.DoLoad AndAlso loadConfig.LoadOption = ELoadOption.FromDevice Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Function isDoLoad(_DeviceManagementInfo As CDeviceManagementInfo, _Function As EFunction) As Boolean
        Dim loadConfig As CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
        If loadConfig.DoLoad Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' m_Parent must be set before a near-full warning can appear, because this disables that form.
    ''' </summary>
    Private Sub progressSuspend()
        RaiseEvent PauseProgress(False)
        Me.m_Parent.Enabled = False
    End Sub
    Private Sub progressResume()
        Me.m_Parent.Enabled = True   'progress表示
        RaiseEvent PauseProgress(True)
    End Sub

    ''' <summary>
    ''' Empty when no logger exists.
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
    ''' Writes user authentication and tracks. It re-reads auth data first and stops with
    ''' CONFLICT_AUTHDATA if the device's auth setting no longer matches the one the edit started
    ''' from.
    ''' </summary>
    Protected Function WriteAuthData() As Boolean
        Dim isBiometricAuth As Boolean = False
        Dim isCardAuth As Boolean = False

        If Me.GetAuthData() = False Then
            Return False
        End If

        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "BiometricAuth" Then
            isBiometricAuth = True
        End If
        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
            isCardAuth = True
        End If

        If Not m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
            Me.LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
            Return False
        End If

        ' While simple authentication or track mode is on, the edited auth mode must pass
        ' IsSameAuthModeForDetailWrite against the device's mode, otherwise nothing is written.
        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None OrElse _
           m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
            If Not m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                Me.LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
                Return False
            End If
        End If

        Dim isLocalAuth As Boolean = True
        If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
            isLocalAuth = False
        End If

        Dim appendUserList As CUserInfoCollection
        Dim biometricRegistUserList As CUserInfoCollection = Nothing
        Dim biometricDeleteUserList As CUserInfoCollection = Nothing
        Dim deleteTrackList As CTrackInfoCollection
        Dim deleteUserList As CUserInfoCollection
        Dim icCardRegistUserList As CUserInfoCollection = Nothing
        Dim icCardDeleteUserList As CUserInfoCollection = Nothing
        Dim publicUser As CUserInfo
        Dim registTrackList As CTrackInfoCollection
        Dim registUserList As CUserInfoCollection
        Dim privateBoxList As CUserBoxList

        Try
            registUserList = CAuthDataUtility.CreateRegistUserList(m_targetDevice)
            publicUser = CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
            registTrackList = CAuthDataUtility.CreateRegistTrackList(m_targetDevice)
            appendUserList = CAuthDataUtility.CreateAppendUserList(m_targetDevice)

            ' The biometric and IC card lists are built from the full registration list, so they
            ' must be made before that list is replaced below.
            If isBiometricAuth Then
                biometricRegistUserList = CAuthDataUtility.CreateBiometricRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                biometricDeleteUserList = CAuthDataUtility.CreateBiometricDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
            End If
            If isCardAuth Then
                icCardRegistUserList = CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
                icCardDeleteUserList = CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, registUserList)
            End If

            registUserList.Clear()
            ' From here on, registUserList is the list without IC card data. The card data is
            ' written separately at the end.
            registUserList = CAuthDataUtility.CreateRegistUserListOmitIcCard(m_targetDevice)
            deleteUserList = CAuthDataUtility.CreateDeleteUserList(m_targetDevice)
            deleteTrackList = CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)

            '認証設定の書き込み
            If m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Modified AndAlso Me.WriteDevicePermanentSetting_Authentication() = False Then
                Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
                Return False
            End If
            ' DeviceDataB02 takes the edited setting even when EditFlag is not Update, so it
            ' matches what the device should now hold.
            m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy()

            'パブリックユーザーの書き込み
            If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) AndAlso Me.WritePublicUser() = False Then
                Me.LastError = ESDKLIBERROR.SET_AUTHSETTING
            End If

            ' Ownership changes are kept ahead of deletions. Group boxes go Public before tracks
            ' are deleted, and private boxes before users are deleted.
            Dim groupToPublicBoxList As CUserBoxList = CAuthDataUtility.CreateChangeGroupToPublicUserBoxList(m_targetDevice)
            If Me.ChangeBoxTypeGroupToPublic(groupToPublicBoxList) = False Then
                Me.LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                Return False
            End If

            '部門の削除
            If Me.DeleteTrack(deleteTrackList) = False Then
                Me.LastError = ESDKLIBERROR.DELETE_TRACK
                Return False
            End If

            '部門の登録
            If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                If Me.WriteTrackSettingForUpdate(registTrackList) = False Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                If Me.WriteTrackSettingForAppend(registTrackList) = False Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK
                    Return False
                End If
                If Me.ClearTrackCounter(registTrackList) = False Then
                    Me.LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
                    Return False
                End If
            End If

            Dim toPublicBoxList As CUserBoxList = CAuthDataUtility.CreateChangeToPublicUserList(m_targetDevice)
            If Me.ChangeBoxTypeToPublic(toPublicBoxList) = False Then
                Me.LastError = ESDKLIBERROR.CHANGE_BOX_OWNER
                Return False
            End If

            'ユーザーの削除
            If Me.DeleteUserAuthSetting(deleteUserList) = False Then
                Me.LastError = ESDKLIBERROR.DELETE_USER
                Return False
            End If

            'ユーザーの登録
            If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' Links to tracks that are missing or flagged for deletion are cleared before the
                ' users are registered.
                If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                    updateLinkTrackID(registUserList, m_targetDevice.DeviceData.Authentication.TrackCollection)
                End If

                If Me.RegistUserAuthSetting(registUserList) = False Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH
                    Return False
                End If

                ' UpdateAuthNo runs after registration so the biometric and card lists carry the
                ' numbers that registration produced. They are written further down.
                If isBiometricAuth Then
                    CAuthDataUtility.UpdateAuthNo(registUserList, biometricRegistUserList)
                End If
                If isCardAuth Then
                    CAuthDataUtility.UpdateAuthNo(registUserList, icCardRegistUserList)
                End If

                If Me.ClearUserCounter(registUserList) = False Then
                    Me.LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
                    Return False
                End If

                ' Old biometric or card data is deleted before new data is written, for both
                ' methods.
                If isBiometricAuth Then
                    If Me.DeleteUserAuthData(biometricDeleteUserList) = False Then
                        Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If
                    If Me.WriteUserAuthData(biometricRegistUserList) = False Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If

                If isCardAuth Then
                    If Me.DeleteUserAuthData(icCardDeleteUserList) = False Then
                        Me.LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
                        Return False
                    End If
                    If Me.WriteUserAuthData(icCardRegistUserList) = False Then
                        Me.LastError = ESDKLIBERROR.SET_USERAUTH_DATA
                        Return False
                    End If
                End If
            End If

            '個人BOXの自動作成
            If m_CreateUserBoxAuto AndAlso Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                Dim boxNoList As New ArrayList
                privateBoxList = CAuthDataUtility.CreateRegistBoxList(appendUserList, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, boxNoList)
                If Me.CreatePrivateBox(privateBoxList) = False Then
                    Me.LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
                    Return False
                End If
            End If
        Finally
            registUserList = Nothing
            publicUser = Nothing
            registTrackList = Nothing
            privateBoxList = Nothing
            biometricRegistUserList = Nothing
            biometricDeleteUserList = Nothing
            icCardRegistUserList = Nothing
            icCardDeleteUserList = Nothing
            deleteUserList = Nothing
            deleteTrackList = Nothing
            appendUserList = Nothing
        End Try

        Return True
    End Function

    ''' <summary>
    ''' A user's track is looked up by name first, and by ID only when no name is given. The link is
    ''' cleared when no track is found or the found track is flagged Deleted.
    ''' </summary>
    Private Sub updateLinkTrackID(ByVal userList As CUserInfoCollection, ByVal trackList As CTrackInfoCollection)
        If userList Is Nothing Then
            Exit Sub
        End If
        If trackList Is Nothing Then
            Exit Sub
        End If

        Dim userInfo As CUserInfo = Nothing
        Dim trackInfo As CTrackInfo = Nothing
        Dim userIndex As Integer

        For userIndex = 0 To userList.Count - 1
            userInfo = userList(userIndex)
            trackInfo = Nothing
            If isGoodKey(userInfo.AuthUserSetting.TrackName) Then
                trackInfo = trackList.ItemByTrackName(userInfo.AuthUserSetting.TrackName)
            ElseIf isGoodKey(userInfo.AuthUserSetting.TrackID) AndAlso isGoodId(userInfo.AuthUserSetting.TrackID) Then
                trackInfo = trackList.ItemByTrackID(Convert.ToInt32(userInfo.AuthUserSetting.TrackID))
            End If

            '部門が存在しない、または削除対象の場合はリンクを解除
            If trackInfo Is Nothing OrElse trackInfo.EditFlag = EEditFlag.Deleted Then
                userInfo.AuthUserSetting.TrackName = ""
                userInfo.AuthUserSetting.TrackID = ""
            End If
        Next userIndex
    End Sub

    ''' <summary>
    ''' Writes the address book after re-reading it. If the abbreviation, group or program key
    ''' configuration on the device differs from the edited one, it stops with
    ''' DEVICE_CINFIG_CONFLICT before anything is written.
    ''' </summary>
    Protected Function WriteAddressData() As Boolean
        If Me.GetAddressData() = False Then
            Return False
        End If

        If Not m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) Then
            Me.LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
            Return False
        End If
        If Not m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) Then
            Me.LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
            Return False
        End If
        If Not m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) Then
            Me.LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
            Return False
        End If

        Dim deleteAbbrList As CAbbrCollection
        Dim deleteGroupAbbrList As CGroupAbbrCollection
        Dim deleteProgramKeyList As CProgramKeyCollection
        Dim registAbbrList As CAbbrCollection
        Dim registGroupAbbrList As CGroupAbbrCollection
        Dim registProgramKeyList As CProgramKeyCollection

        registAbbrList = CAddressDataUtility.CreateRegistAbbrList(m_targetDevice)
        registGroupAbbrList = CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice)
        registProgramKeyList = CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice)

        Dim abbrBoxList As CUserBoxList
        Dim programKeyBoxList As CUserBoxList
        Dim abbrBoxLinkList As New Hashtable
        Dim programKeyBoxLinkList As New Hashtable
        ' Each call fills its link table with box index to entry number, which updateBoxId uses
        ' once the boxes exist.
        abbrBoxList = CAddressDataUtility.CreateCreatePublicBoxList(registAbbrList, abbrBoxLinkList)
        programKeyBoxList = CAddressDataUtility.CreateCreatePublicBoxList(registProgramKeyList, programKeyBoxLinkList)

        deleteAbbrList = CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice)
        deleteGroupAbbrList = CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice)
        deleteProgramKeyList = CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice)

        '削除
        If Me.DeleteProgramKey(deleteProgramKeyList) = False Then
            Me.LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
            Return False
        End If
        If Me.DeleteGroupAbbr(deleteGroupAbbrList) = False Then
            Me.LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
            Return False
        End If
        If Me.DeleteAbbr(deleteAbbrList) = False Then
            Me.LastError = ESDKLIBERROR.DELETE_ABBR
            Return False
        End If

        '公開BOXの作成
        If abbrBoxList.Count > 0 Then
            If Me.CreatePublicBox(abbrBoxList) Then
                updateBoxId(registAbbrList, abbrBoxList, abbrBoxLinkList)
            Else
                Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                Return False
            End If
        End If
        If programKeyBoxList.Count > 0 Then
            If Me.CreatePublicBox(programKeyBoxList) Then
                updateBoxId(registProgramKeyList, programKeyBoxList, programKeyBoxLinkList)
            Else
                Me.LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                Return False
            End If
        End If

        '登録
        If Me.RegistAbbr(registAbbrList) = False Then
            Me.LastError = ESDKLIBERROR.REGIST_ABBR
            Return False
        End If
        If Me.WriteAbbrPhotoData(registAbbrList) = False Then
            Me.LastError = ESDKLIBERROR.REGIST_ABBR
            Return False
        End If
        If Me.RegistGroupAbbr(registGroupAbbrList) = False Then
            Me.LastError = ESDKLIBERROR.REGIST_GROUPABBR
            Return False
        End If
        If Me.RegistProgramKey(registProgramKeyList) = False Then
            Me.LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
            Return False
        End If
        If isModifiedTsiSetting() AndAlso Me.WriteTsiSetting() = False Then
            Me.LastError = ESDKLIBERROR.GET_OPTION
            Return False
        End If
        If isModifiedFaxSetting() AndAlso Me.WriteFaxSetting() = False Then
            Me.LastError = ESDKLIBERROR.SET_PERMANENTFAX
            Return False
        End If
        If Not m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) AndAlso Me.WriteAbbrScanSetting() = False Then
            Me.LastError = ESDKLIBERROR.REGIST_SCANSETTING
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' linkList maps an index in boxList to the abbreviation number that needs that box. After the
    ''' boxes are created, this copies each new BoxID into its entry. Every number in linkList must
    ''' exist in the list, or the assignment fails on Nothing.
    ''' </summary>
    Private Sub updateBoxId(ByVal list As CAbbrCollection, ByVal boxList As CUserBoxList, ByVal linkList As Hashtable)
        Dim boxIdList As New Hashtable
        Dim boxInfo As CBoxInfo
        Dim abbr As CAbbr
        Dim abbrNo As String
        Dim boxIndex As Integer

        If boxList Is Nothing Then
            Exit Sub
        End If
        If boxList.Count = 0 Then
            Exit Sub
        End If

        For Each boxIndex In linkList.Keys
            boxInfo = boxList(boxIndex)
            abbrNo = Convert.ToString(linkList(boxIndex))
            abbr = list.ItemByAbbrNo(abbrNo)
            abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID
        Next
    End Sub

    ''' <summary>
    ''' Same as the abbreviation overload, but linkList values are program key numbers.
    ''' </summary>
    Private Sub updateBoxId(ByVal list As CProgramKeyCollection, ByVal boxList As CUserBoxList, ByVal linkList As Hashtable)
        Dim boxIdList As New Hashtable
        Dim boxInfo As CBoxInfo
        Dim programKey As CProgramKey
        Dim keyNo As String
        Dim boxIndex As Integer

        If boxList Is Nothing Then
            Exit Sub
        End If
        If boxList.Count = 0 Then
            Exit Sub
        End If

        For Each boxIndex In linkList.Keys
            boxInfo = boxList(boxIndex)
            keyNo = Convert.ToString(linkList(boxIndex))
            programKey = list.ItemByKeyNo(keyNo)
            programKey.SendConfiguration.AddressInfo.BoxMode.BoxID = boxInfo.BoxID
        Next
    End Sub


    ''' <summary>
    ''' Hands every Private box in the list over to the Public user; boxes with any other attribute
    ''' are skipped. It stops at the first box the device refuses, and boxes changed before that
    ''' stay Public. Any exception also returns False.
    ''' </summary>
    Public Function ChangeBoxTypeToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
        Dim result As Boolean
        Dim requestId As Integer = 0
        Dim timeout As Integer = 1000
        result = True
        Dim requestXml As String
        Dim responseXml As String
        Dim boxInfo As CBoxInfo
        Dim trackId As String
        Dim boxIndex As Integer

        Try
            For boxIndex = 0 To oUserBoxList.Count - 1
                boxInfo = oUserBoxList(boxIndex)
                If boxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
                    trackId = "1"
                    Dim requestFormat As String = "<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo><BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>"
                    requestXml = String.Format(requestFormat, m_AuthKey, m_LockKey, trackId, boxInfo.BoxID)
                    ' The request is logged with the auth key masked, so the key never reaches the
                    ' log file.
                    myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_In", String.Format(requestFormat, "********", m_LockKey, trackId, boxInfo.BoxID))
                    responseXml = m_Req.Request("AppReqChangeUserBoxOwner", requestId, timeout, requestXml)
                    myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_Out", responseXml)
                    m_Response = responseXml

                    If Not CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                        m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                        result = False
                        Me.log("ChangeBoxTypeToPublic", False, boxInfo.BoxID, "Public")
                        ' Exit Try also leaves the loop, so no later box is sent once one has
                        ' failed.
                        Exit Try
                    End If
                    Me.log("ChangeBoxTypeToPublic", True, boxInfo.BoxID, "Public")
                End If
            Next boxIndex
        Catch ex As Exception
            result = False
            Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try

        Return result
    End Function

End Class


End Namespace
