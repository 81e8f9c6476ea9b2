' Writes edited device data back to a networked device over an OpenAPI session, then refreshes the
' caller's copy from what the device holds afterwards. Execute drives one run. WriteDeviceInfo
' connects, logs in, locks the device and checks the audit log. It then writes admin,
' user-authentication and address data in that order, re-reading each area, and ends by reading
' box data, unlocking and logging out. The user and address writers normally send each change as
' its own request; when an HDD is installed and a change list exceeds FileWriteCount, they queue
' everything into a package, start it and poll while DevRptCallBack gathers the device's reports
' into shared flags and counters. On success Execute copies the re-read sections into the result
' device and saves the target to the local cache, while progress and status text reach the UI
' through events.
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Box

Namespace SdkLibV65.ComSequence
  ''' <summary>
  ''' Three copies of device data are in play. DeviceData holds the edited values to write.
  ''' DeviceDataB01 is the earlier snapshot used in the auth conflict checks. DeviceDataB02 is the
  ''' device-side state: WriteAuthData empties its user list before GetUserAuthSetting, and Execute
  ''' publishes it as the result's DeviceData. Change lists are built by the Converter utilities
  ''' from these copies, so the device-side copy is refreshed (GetAuthData, GetAddressData) before
  ''' each area is compared and written.
  ''' </summary>
  Public Class CDetailInfoWriteSequence
    Inherits CSdkSequence
    Implements IComExecutable
    'Events
    Public Event OnProgress(percentage As Integer)

    ''' <summary>
    ''' Device handed back through the Device property. Execute seeds it as a copy of the target
    ''' before writing and, only on success, replaces its sections with copies of what was read
    ''' back.
    ''' </summary>
    Private m_ResultDevice As CDevice
    ''' <summary>
    ''' Key passed to CLocalFileConctol.SaveToCacheFile when Execute stores a successful result in
    ''' the cache.
    ''' </summary>
    Private m_CryptoKey As String
    ''' <summary>
    ''' Set from isModifiedOperationLevel inside the two auth write paths; WriteAddressData reads it
    ''' to tolerate address configuration differences. It therefore only has an effect when an auth
    ''' write ran earlier in the same run, and it starts False.
    ''' </summary>
    Private IsModedOperation As Boolean = False
    ''' <summary>
    ''' Report listener created fresh by each package write and set back to Nothing in that method's
    ''' Finally, after both callbacks are removed.
    ''' </summary>
    Private m_DevReqManager As OpenAPISDK.BaseLayer.DevRequest.DevReqManager
    Private m_CacheBoxData As DataObjectV65.Device.Box.CUserBoxList
    ''' <summary>書き込み後のボックス情報</summary>
    Public Property CacheBoxData As DataObjectV65.Device.Box.CUserBoxList
    ''' <summary>
    ''' Set by DevRptCallBack when the report carrying FILEID_LAST arrives; the package wait loops
    ''' poll it to stop waiting. Each package write resets it to False before registering callbacks.
    ''' </summary>
    Private m_ReceivedRptCallback As Boolean = False
    Private Const CALLBACK_TIMEOUT As Integer = 600
    Private m_ExecuteResult As Boolean
    ''' <summary>
    ''' Owner form for the message boxes. progressSuspend and progressResume toggle its Enabled
    ''' state, so it must be assigned through Parent before a run that can reach the audit-log
    ''' checks.
    ''' </summary>
    Private m_Parent As Form
    ''' <summary>
    ''' PauseProgress carries False to pause and True to resume. NextProgress carries percentages
    ''' from 10 up to 100 across a run. NextDevice carries status text and is raised with an empty
    ''' string after each stage.
    ''' </summary>
    Public Event PauseProgress(flag As Boolean) Implements IComExecutable.PauseProgress

    Public Event NextProgress(value As Double) Implements IComExecutable.NextProgress
    Public Event NextDevice(strStatus As String) Implements IComExecutable.NextDevice
    ''' <summary>
    ''' Aggregate result of a package write. It is set True just before WriteStartByPackage and then
    ''' ANDed by DevRptCallBack with each item's result, so one failed item keeps it False; the
    ''' address wait loop also sets it False on timeout.
    ''' </summary>
    Private m_PackageWriteResult As Boolean = False
    ''' <summary>
    ''' Countdown for the package wait loops, counted in loop rounds of about three seconds. It is
    ''' set to 50 before waiting, and every DevRptSetPackageDataStatus report resets it to 50.
    ''' Without status reports the wait therefore ends after 49 sleeps, about 147 seconds.
    ''' </summary>
    Private m_CountDownValue As Integer
    ''' <summary>
    ''' Target and executed counters per package item kind. DevRptCallBack derives executed as
    ''' target minus the number of entries in the report's SetErrorList; for example, a target of 20
    ''' with 3 errors gives 17.
    ''' </summary>
    Private m_nAbbrTargetCount As Integer = 0
    Private m_nAbbrExecutedCount As Integer = 0
    Private m_nGroupAbbrTargetCount As Integer = 0
    Private m_nGroupAbbrExecutedCount As Integer = 0
    Private m_nProgramKeyTargetCount As Integer = 0
    Private m_nProgramKeyExecutedCount As Integer = 0
    Private m_nUserTargetCount As Integer = 0
    Private m_nUserExecutedCount As Integer = 0
    Private m_nUserAuthDataTargetCount As Integer = 0
    Private m_nUserAuthDataExecutedCount As Integer = 0
    Private m_nTrackTargetCount As Integer = 0
    Private m_nTrackExecutedCount As Integer = 0
    ''' <summary>
    ''' Stored by the write-only BoxDeleteOption property; defaults to E_Public.
    ''' </summary>
    Private myBoxDeleteOption As EUserBoxDeleteOption = EUserBoxDeleteOption.E_Public

#Region " Constructor "

    ''' <param name="_TargetDevice">_TargetDevice</param>
    ''' <param name="_LogFolder">_LogFolder</param>
    ''' <param name="_DataFolder">_DataFolder</param>
    ''' <param name="_CryptoKey"></param>
    ''' <param name="_CreateUserBoxAuto"></param>
    ''' <param name="_BoxNameToUserName"></param>
    Public Sub New(_TargetDevice As CDevice,
                   _LogFolder As String,
                   _DataFolder As String,
                   _CryptoKey As String,
                   _CreateUserBoxAuto As Boolean,
                   _BoxNameToUserName As Boolean)

      ' The base constructor receives the log and data folders. The device is copied, so the
      ' sequence never changes the caller's object, and _TargetDevice must not be Nothing.
      MyBase.New(_LogFolder, _DataFolder)
      Me.m_CryptoKey = _CryptoKey
      Me.m_targetDevice = _TargetDevice.Copy()
      ' Both box flags live in base-class fields; WriteDeviceInfo may later switch
      ' m_CreateUserBoxAuto off for devices with password agreement or, when users load from the
      ' device, without an HDD.
      Me.m_CreateUserBoxAuto = _CreateUserBoxAuto
      Me.m_BoxNameToUserName = _BoxNameToUserName
    End Sub

#End Region

#Region " Interface Member "

    ''' <summary>
    ''' Runs one complete write and raises TaskEnd on every path, including exceptions, which are
    ''' swallowed here. Callers read the outcome afterwards through ExecuteResult, Device and the
    ''' error properties.
    ''' </summary>
    Public Sub Execute() Implements IComExecutable.Execute
      Try
        ' Pumps pending window messages before the blocking work begins.
        Application.DoEvents()
        RaiseEvent NextProgress(10)
        If m_targetDevice Is Nothing Then
          m_ExecuteResult = False
        End If
        ' The result device starts as a copy of the target, so after a failure Device still
        ' returns the pre-write data.
        m_ResultDevice = m_targetDevice.Copy()
        ' WriteDeviceInfo receives m_targetDevice itself, so its read-backs land in the same
        ' object the success branch copies from.
        m_ExecuteResult = WriteDeviceInfo(m_targetDevice, Me.m_DeviceManagementInfo)
        RaiseEvent NextProgress(100)

        If m_ExecuteResult Then
          ' Only re-read sections are copied. Admin info, admin settings and boxes are always
          ' copied; authentication and address data are copied only when isDoLoad reports that
          ' function as loaded.
          Me.m_ResultDevice.AdminDeviceInfo = Me.m_targetDevice.AdminDeviceInfo.Copy()
          Me.m_ResultDevice.DeviceDataB02.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy()

          If isDoLoad(Me.m_DeviceManagementInfo, bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.User) Then
            m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy()
          End If

          If isDoLoad(Me.m_DeviceManagementInfo, bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address) Then
            m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy()
          End If

          m_ResultDevice.DeviceDataB02.DeviceBox = Me.m_targetDevice.DeviceDataB02.DeviceBox.Copy()
          ' The result's DeviceData becomes a copy of the device-side B02 state, so later edits
          ' start from what the device now holds.
          m_ResultDevice.DeviceData = Me.m_targetDevice.DeviceDataB02.Copy()

          ' The cache is written from the target, which now holds the read-back data, into
          ' m_DataFolder using m_CryptoKey.
          Call CLocalFileConctol.SaveToCacheFile(m_targetDevice, m_DataFolder, m_DeviceManagementInfo, m_CryptoKey)
        End If
      Catch ex As Exception
      Finally
        RaiseEvent TaskEnd()
      End Try
    End Sub

    ''' <summary>
    ''' Runs the whole session: connect, login, admin read, device lock, audit-log check, then the
    ''' device, user and address writes, each followed by a read-back, and finally the box data. A
    ''' failing step returns False, after setting LastError where this method assigns one. Any
    ''' exception also yields False. The Finally always runs teardown according to how far the
    ''' session got.
    ''' </summary>
    Public Function WriteDeviceInfo(_Device As CDevice, m_DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
      m_targetDevice = _Device
      ' Snapshots are taken before any write: the B01 data and the edited DeviceData are copied
      ' into the base-class before/after fields.
      m_BeforeDeviceData = m_targetDevice.DeviceDataB01.Copy()
      m_AfterDeviceData = m_targetDevice.DeviceData.Copy()

      LastError = ESDKLIBERROR.NO_ERROR
      m_DeviceManagementInfo = m_DeviceManagementInfo
      RaiseEvent NextProgress(20)
      ' These flags record which session stages succeeded, so the Finally undoes only those: the
      ' lock is released only if it was taken, and logout happens only if login succeeded.
      Dim bConnect As Boolean = False
      Dim bLogin As Boolean = False
      Dim bDeviceLock As Boolean = False

      Try

        If Not Connect(Me.m_DeviceManagementInfo) Then
          LastError = ESDKLIBERROR.CONNECT
          Return False
        Else
          bConnect = True
        End If

        If Not Login() Then
          LastError = ESDKLIBERROR.LOGIN
          Return False
        Else
          bLogin = True
        End If
        ' A fixed pause after login before the first data request; the same wait separates
        ' ExitDeviceLock from Logout, and Logout from closing the log, in the Finally.
        System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

        ' Admin data must be read before the checks below, which consult the device-side security
        ' and HDD settings.
        If Not Me.GetAdminDataCommon() Then
          Return False
        End If

        ' With password agreement enabled, automatic private-box creation is disabled for this
        ' run.
        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security.IsPasswordAgreement Then
          Me.m_CreateUserBoxAuto = False
        End If

        ' When user data is loaded from the device and no HDD is installed, automatic box creation
        ' is also disabled.
        If isLoadFromDevice(Me.m_DeviceManagementInfo, bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.User) AndAlso Not m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
          Me.m_CreateUserBoxAuto = False
        End If

        ' The lock is taken only after the read-only steps above and before anything is written.
        If Not EnterDeviceLock() Then
          LastError = ESDKLIBERROR.DEVICE_LOCK
          Return False
        Else
          bDeviceLock = True
        End If

        Dim auditLogStatus As EAuditLogStatus
        ' Failure to read the audit-log status aborts with GET_SUPPORTFUNCTION before any write.
        If Not GetAuditLogStatus(auditLogStatus) Then
          LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
          Return False
        End If

        ' Full: the user is told and the run stops as USER_CANCEL. NearFull: progress is paused
        ' and the parent form disabled while the user chooses; No stops as USER_CANCEL, and Yes
        ' resumes and continues. Both branches reach progressResume, which needs m_Parent to be
        ' set.
        If auditLogStatus = EAuditLogStatus.Full Then
          Dim oMessage As New Gui.Utility.CMessageBox
          Me.progressResume()
          Gui.Utility.CMessageBox.ShowError(Me.m_Parent, "ERROR_LOG_FULL")
          LastError = ESDKLIBERROR.USER_CANCEL
          Return False
        ElseIf auditLogStatus = EAuditLogStatus.NearFull Then
          Dim oMessage As New Gui.Utility.CMessageBox
          Me.progressSuspend()
          If Gui.Utility.CMessageBox.ShowYesNoWarning(Me.m_Parent, "WARNING_LOG_NEARFULL") = DialogResult.No Then
            Me.progressResume()
            LastError = ESDKLIBERROR.USER_CANCEL
            Return False
          Else
            Me.progressResume()
          End If
        End If

        RaiseEvent NextProgress(40)

        ' Device-level admin settings are written and then read back only when the Device function
        ' is selected in the management info.
        If Me.m_DeviceManagementInfo.IsLoadFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Device) Then
          If Not WriteAdminData() Then
            Return False
          End If
          If Not GetAdminData() Then
            Return False
          End If
        End If
        ' Routes the base class's NowExcutingStatus event to OnNextDevice, so its status text is
        ' raised as NextDevice. The event is declared on CSdkSequence, where it is looked up by name;
        ' renaming it or the method breaks this without a compile error.
        System.Reflection.IntrospectionExtensions.GetTypeInfo(GetType(CSdkSequence)).GetDeclaredEvent("NowExcutingStatus").AddEventHandler(Me, [Delegate].CreateDelegate(System.Reflection.IntrospectionExtensions.GetTypeInfo(GetType(CSdkSequence)).GetDeclaredEvent("NowExcutingStatus").EventHandlerType,
    Me, System.Reflection.IntrospectionExtensions.GetTypeInfo(GetType(CDetailInfoWriteSequence)).GetDeclaredMethod("OnNextDevice")))
        RaiseEvent NextProgress(50)

        ' The user area is written only when something differs, but GetAuthData runs afterwards
        ' either way, so the device-side copy reflects the device.
        If Me.m_DeviceManagementInfo.IsLoadFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.User) Then

          Dim bDoWriteAuthData As Boolean = False

          ' A changed AuthSetting forces a write and marks the edited setting Registered. That
          ' flag is what makes WriteAuthData push the permanent authentication setting.
          If Not m_targetDevice.DeviceData.Authentication.Equals(m_targetDevice.DeviceDataB02.Authentication) Then
            bDoWriteAuthData = True
            If Not (m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = CEnumDefine.EEditFlag.Registered) Then m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = CEnumDefine.EEditFlag.Registered
          End If

          ' If the setting is unchanged, any user flagged Modified triggers the write; the loop
          ' keeps scanning, but the result is the same.
          If Not bDoWriteAuthData Then
            For iIndex As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
              If m_targetDevice.DeviceData.Authentication.UserCollection(iIndex).EditFlag = CEnumDefine.EEditFlag.Modified Then
                bDoWriteAuthData = True
              End If
            Next
          End If

          ' Failing that, any track flagged Modified triggers it.
          If Not bDoWriteAuthData Then
            For iIndex As Integer = 0 To m_targetDevice.DeviceData.Authentication.TrackCollection.Count - 1
              If m_targetDevice.DeviceData.Authentication.TrackCollection(iIndex).EditFlag = CEnumDefine.EEditFlag.Modified Then
                bDoWriteAuthData = True
              End If
            Next
          End If

          ' Failing that, a changed operation level alone triggers the write.
          If Not bDoWriteAuthData Then
            bDoWriteAuthData = Me.isModifiedOperationLevel()
          End If

          If bDoWriteAuthData Then
            If Not WriteAuthData() Then
              Return False
            End If
            RaiseEvent NextDevice("")
          End If

          If Not GetAuthData() Then
            Return False
          End If
        End If

        RaiseEvent NextProgress(90)

        ' Address data is written, then re-read together with the TSI and fax permanent settings,
        ' so the result reflects what the device accepted.
        If Me.m_DeviceManagementInfo.IsLoadFunction(bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction.Address) Then
          If Not WriteAddressData() Then
            Return False
          End If
          RaiseEvent NextDevice("")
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

        ' Box configuration is read on every run, whatever functions were selected; its user
        ' MaxNumberOfBox bounds the following GetBoxData read.
        If Not GetBoxConfiguration() Then
          LastError = ESDKLIBERROR.GET_BOX_CONFIG
          Return False
        End If

        ' MaxNumberOfBox is converted with Convert.ToInt32; a non-numeric value throws, and the
        ' run ends as False through the Catch.
        If Not GetBoxData(Convert.ToInt32(m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox)) Then
          Return False
        End If
        ' When box data came back, box names are pushed into the abbreviation and program-key
        ' entries of the device-side address data.
        If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList IsNot Nothing Then

          Call Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
          Call Converter.CAddressDataUtility.UpdateBoxNameForAddress(m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
        End If

        ' CacheBoxData is published only on this success path.
        CacheBoxData = m_CacheBoxData
        Return True

      Catch ex As Exception

      Finally
        ' Runs on every exit path, including the early Returns and the swallowed exception.
        RaiseEvent NextDevice("")

        Try

          ' When any step recorded an error, GetLastOpenApiError is called before the session is
          ' torn down.
          If Me.LastError <> ESDKLIBERROR.NO_ERROR Then
            GetLastOpenApiError()
          End If

          RaiseEvent NextProgress(100)

          ' Teardown order is unlock, wait, logout, wait, close the log. Failures in it are
          ' swallowed, so they cannot replace the return value.
          If bDeviceLock Then
            ExitDeviceLock()
          End If
          System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
          If bLogin Then
            Logout()
          End If
          System.Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
          If myLogger IsNot Nothing Then
            myLogger.Close()
          End If

          ' Forces a collection once the run's large data lists are released.
          GC.Collect()

        Catch exLog As Exception

        End Try

      End Try
    End Function

    Public Function ConfirmAdmin(m_DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

    End Function

    ''' <summary>
    ''' Returns the result copy, not the target; it is Nothing until Execute runs or a value is
    ''' assigned.
    ''' </summary>
    Public Property Device() As CDevice Implements IComExecutable.Device
      Get
        Return m_ResultDevice
      End Get
      Set(value As CDevice)
        m_ResultDevice = value
      End Set
    End Property

    Public ReadOnly Property ExecuteResult As Boolean Implements IComExecutable.ExecuteResult
      Get
        Return m_ExecuteResult
      End Get
    End Property

    ''' <summary>
    ''' Converts the stored fault's faultcode with CInt, so it expects a numeric string; -1 means no
    ''' fault is recorded.
    ''' </summary>
    Public Property LastSdkErrorInfo() As Integer Implements IComExecutable.LastSdkErrorInfo
      Get
        If Me.m_Fault IsNot Nothing Then
          Return CInt(Me.m_Fault.faultcode)
        End If
        Return -1
      End Get
      Set(value As Integer)
        Me.m_Fault.faultcode = CStr(value)
      End Set
    End Property

    Public Property LastErrorInfo As ESDKLIBERROR Implements IComExecutable.LastErrorInfo
      Get
        Return m_LastError
      End Get
      Set(value As ESDKLIBERROR)
        m_LastError = value
      End Set
    End Property

    ''' <summary>
    ''' Returns a single space, not an empty string, when no fault exists.
    ''' </summary>
    Public Property LastOpenAPIErrorDetail As String Implements IComExecutable.LastOpenAPIErrorDetail
      Get
        Return If(Me.m_Fault Is Nothing, " ", Me.m_Fault.faultstring)
      End Get
      Set(value As String)
        Me.m_Fault.faultstring = value
      End Set
    End Property

    Public Property Parent() As Form Implements IComExecutable.Parent
      Get
        Return m_Parent
      End Get
      Set(value As Form)
        m_Parent = value
      End Set
    End Property

#End Region

    Public Event TaskEnd() Implements IComExecutable.TakEnd

#Region "DeviceManagementInfo"

    ''' <summary>
    ''' Must be set before Execute: WriteDeviceInfo connects with it, and it selects which functions
    ''' are written and copied.
    ''' </summary>
    Public Property DeviceManagementInfo() As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo Implements IComExecutable.DeviceManagementInfo
      Get
        Return Me.m_DeviceManagementInfo
      End Get
      Set(value As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo)
        Me.m_DeviceManagementInfo = value
      End Set
    End Property
#End Region

    ''' <summary>
    ''' True only when the function's load config has DoLoad set and takes its data FromDevice;
    ''' isDoLoad below checks DoLoad alone.
    ''' </summary>
    Private Function isLoadFromDevice(_DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _Function As bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
      Dim oLoadConfig As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

      If oLoadConfig.DoLoad AndAlso oLoadConfig.LoadOption = bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.ELoadOption.FromDevice Then
        Return True
      Else
        Return False
      End If
    End Function

    Private Function isDoLoad(_DeviceManagementInfo As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _Function As bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine.EFunction) As Boolean
      Dim oLoadConfig As bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)

      If oLoadConfig.DoLoad Then
        Return True
      Else
        Return False
      End If
    End Function

#Region "Progress"
    ''' <summary>
    ''' Pauses the progress display (PauseProgress False) and then disables the parent form while a
    ''' modal question is open. progressResume reverses this in the opposite order: it re-enables
    ''' the form, then signals True.
    ''' </summary>
    Private Sub progressSuspend()
      RaiseEvent PauseProgress(False)

      Me.m_Parent.Enabled = False

    End Sub

    Private Sub progressResume()
      Me.m_Parent.Enabled = True
      RaiseEvent PauseProgress(True)
    End Sub
#End Region

#Region "Write"

    ''' <summary>
    ''' Returns an empty string until a logger exists.
    ''' </summary>
    Public ReadOnly Property LogFileName() As String Implements IComExecutable.LogFileName
      Get
        If Me.myLogger Is Nothing Then
          Return ""
        Else
          Return Me.myLogger.FileName
        End If
      End Get
    End Property
#End Region

    ''' <summary>
    ''' Writes user-authentication data. It refreshes auth data, checks for conflicts and builds
    ''' register, append and delete lists. It then either hands everything to WriteAuthDataByPackage
    ''' for large changes or sends each change as its own request. Each failing request sets its
    ''' LastError and returns False; the Finally drops the lists and raises NextDevice on every
    ''' exit.
    ''' </summary>
    Protected Function WriteAuthData() As Boolean
      Dim bolIsBioMetric As Boolean = False
      Dim bolIsIcCard As Boolean = False

      ' Auth data is re-read first, so the conflict check and the lists below compare against the
      ' device's current data.
      If Not GetAuthData() Then
        Return False
      End If

      ' The device's auth method string selects biometric or IC-card handling; any other value
      ' leaves both off.
      If (Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = ("BiometricAuth")) Then
        bolIsBioMetric = True
      End If

      If (Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod = ("CardAuth")) Then
        bolIsIcCard = True
      End If

      ' If the device-side AuthSetting differs from the B01 snapshot, the write stops with
      ' CONFLICT_AUTHDATA rather than overwrite it.
      If Not m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
        LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
        Return False
      End If

      ' While a simple authentication or track mode is active on the device, the edited setting
      ' must keep the same mode as judged by IsSameAuthModeForDetailWrite; otherwise the write
      ' stops with CONFLICT_AUTHMODE_CHANGE.
      If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None OrElse m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
        If Not m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
          LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
          Return False
        End If
      End If

      Dim bolIsDeviceAuth As Boolean = True
      If m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
        bolIsDeviceAuth = False
      End If

      Dim oRegistBiometricList As CUserInfoCollection = Nothing
      Dim oAppendBioAuthInfoList As CUserInfoCollection = Nothing

      Dim colDeleteCardAuthInfoList As CUserInfoCollection = Nothing
      Dim colRegistCardAuthInfoList As CUserInfoCollection = Nothing

      Dim oRegistUserList As CUserInfoCollection
      Dim oRegistPublicUserSetting As CUserInfo
      Dim oRegistTrackList As CTrackInfoCollection
      Dim oAppendUserList As CUserInfoCollection
      Dim colDeleteUserList As CUserInfoCollection
      Dim colDeleteTrackList As CTrackInfoCollection
      Dim oBoxList As CUserBoxList

      Try
        ' The lists are built from the whole target device. This register list is provisional:
        ' once the package decision is made, it is cleared and rebuilt without IC-card data.
        oRegistUserList = Converter.CAuthDataUtility.CreateRegistUserList(m_targetDevice)
        oRegistPublicUserSetting = Converter.CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
        oRegistTrackList = Converter.CAuthDataUtility.CreateRegistTrackList(m_targetDevice)
        oAppendUserList = Converter.CAuthDataUtility.CreateAppendUserList(m_targetDevice)

        If bolIsBioMetric Then
          ' Biometric lists are built only for device type Au102, compared case-insensitively; for
          ' other biometric types both lists stay Nothing.
          If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType.ToUpper.Equals("Au102".ToUpper) Then
            'Au102
            oRegistBiometricList = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, oRegistUserList)
            oAppendBioAuthInfoList = Converter.CAuthDataUtility.CreateBiometricDeleteUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, oRegistUserList)
          End If
        End If

        If bolIsIcCard Then
          colRegistCardAuthInfoList = Converter.CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, oRegistUserList)
          colDeleteCardAuthInfoList = Converter.CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, oRegistUserList)
        End If
        colDeleteUserList = Converter.CAuthDataUtility.CreateDeleteUserList(m_targetDevice)
        colDeleteTrackList = Converter.CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)

        ' A FileWriteCount of -1 switches package writing off.
        Dim iFileWriteCount As Integer = Me.FileWriteCount

        ' Package path: with an HDD installed and FileWriteCount not -1, if any of the five lists
        ' is larger than FileWriteCount, everything is handed to WriteAuthDataByPackage and its
        ' result returned. For example, with FileWriteCount 100, 150 users to register go by
        ' package, while exactly 100 stay on the per-item path below.
        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then

          If iFileWriteCount <> -1 Then
            If oRegistUserList.Count > iFileWriteCount OrElse oRegistTrackList.Count > iFileWriteCount OrElse oAppendUserList.Count > iFileWriteCount _
              OrElse colDeleteUserList.Count > iFileWriteCount OrElse colDeleteTrackList.Count > iFileWriteCount Then

              If WriteAuthDataByPackage(bolIsBioMetric, bolIsIcCard) Then
                Return True
              Else
                Return False
              End If
            End If
          End If
        End If

        ' The per-item path registers users from a list that omits IC-card data; card data is
        ' written separately further down.
        oRegistUserList.Clear()
        oRegistUserList = Converter.CAuthDataUtility.CreateRegistUserListOmitIcCard(m_targetDevice)

        ' The permanent authentication setting is written first, and only when the edited setting
        ' is flagged Registered, as WriteDeviceInfo does when the setting changed.
        If (m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = CEnumDefine.EEditFlag.Registered) Then
          If Not WriteDevicePermanentSetting_Authentication() Then
            LastError = ESDKLIBERROR.SET_AUTHSETTING
            Return False
          End If
        End If

        ' The device-side copy takes the written setting, so later steps in this run see it as
        ' current.
        m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy

        ' The public user is written only when isPublicOn reports public use enabled in the edited
        ' setting.
        If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
          ' A failure records SET_AUTHSETTING and stops the sequence with False.
          If Not WritePublicUser() Then
            LastError = ESDKLIBERROR.SET_AUTHSETTING
            Return False
          End If
        End If

        ' Tracks are deleted, then updated, appended and their counters cleared, all before any
        ' user is registered. Users registered next are therefore linked against the final track
        ' set.
        If Not DeleteTrack(colDeleteTrackList) Then
          LastError = ESDKLIBERROR.DELETE_TRACK
          Return False
        End If
        If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
          If Not WriteTrackSettingForUpdate(oRegistTrackList) Then
            LastError = ESDKLIBERROR.SET_TRACK
            Return False
          End If
          If Not WriteTrackSettingForAppend(oRegistTrackList) Then
            LastError = ESDKLIBERROR.SET_TRACK
            Return False
          End If
          If Not ClearTrackCounter(oRegistTrackList) Then
            LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
            Return False
          End If
        End If

        ' Users are deleted before the new or changed users are registered.
        If Not DeleteUserAuthSetting(colDeleteUserList) Then
          LastError = ESDKLIBERROR.DELETE_USER
          Return False
        End If

        ' Users are registered only when user authentication is on; with track management also on,
        ' updateLinkTrackID first checks each user's track link.
        If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
          If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
            Call Me.updateLinkTrackID(oRegistUserList, m_targetDevice.DeviceData.Authentication.TrackCollection)
          End If
          If Not RegistUserAuthSetting(oRegistUserList, m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode) Then
            LastError = ESDKLIBERROR.SET_USERAUTH
            Return False
          End If

          ' UpdateAuthNo pairs the just-registered list with the biometric or card list; it runs
          ' after registration and before that auth data is written.
          If bolIsBioMetric Then
            Call Converter.CAuthDataUtility.UpdateAuthNo(oRegistUserList, oRegistBiometricList)
          End If

          If bolIsIcCard Then
            Call Converter.CAuthDataUtility.UpdateAuthNo(oRegistUserList, colRegistCardAuthInfoList)
          End If

          ' Counters for the registered users are cleared first; only then are old biometric or
          ' card entries deleted and the new ones written.
          If Not ClearUserCounter(oRegistUserList) Then
            LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
            Return False
          End If
          If bolIsBioMetric Then
            If Not DeleteUserAuthData(oAppendBioAuthInfoList) Then
              LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
              Return False
            End If

            If Not WriteUserAuthData(oRegistBiometricList, False) Then
              LastError = ESDKLIBERROR.SET_USERAUTH_DATA
              Return False
            End If
          End If
          If bolIsIcCard Then

            If Not DeleteUserAuthData(colDeleteCardAuthInfoList) Then
              LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
              Return False
            End If

            If Not WriteUserAuthData(colRegistCardAuthInfoList, False) Then
              LastError = ESDKLIBERROR.SET_USERAUTH_DATA
              Return False
            End If
          End If
        End If

        ' The device-side user list is emptied and re-read, so it reflects the device after the
        ' writes.
        m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
        If Not GetUserAuthSetting() Then
          Return False
        End If

        ' Private boxes are created for appended users only when automatic creation is still on
        ' and authentication is not server-based. CreateRegistBoxList compares the appended users
        ' against the device-side box list.
        If m_CreateUserBoxAuto AndAlso Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
          Dim aryNewUserBoxNo As New ArrayList
          oBoxList = Converter.CAuthDataUtility.CreateRegistBoxList(oAppendUserList, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, aryNewUserBoxNo)
          If Not CreatePrivateBox(oBoxList, m_BoxNameToUserName) Then
            LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
            Return False
          End If
        End If

        ' The operation-level flag is stored on the instance here, because WriteAddressData relies
        ' on it later in the same run.
        Me.IsModedOperation = Me.isModifiedOperationLevel()
        If Me.IsModedOperation Then
          If Not WriteOperationLevelSetting() Then
            Me.LastError = ESDKLIBERROR.GET_OPTION
            Return False
          End If
        End If

      Finally

        oRegistUserList = Nothing
        oRegistPublicUserSetting = Nothing
        oRegistTrackList = Nothing
        oBoxList = Nothing
        oRegistBiometricList = Nothing
        oAppendBioAuthInfoList = Nothing
        colRegistCardAuthInfoList = Nothing
        colDeleteCardAuthInfoList = Nothing

        colDeleteUserList = Nothing
        colDeleteTrackList = Nothing
        oAppendUserList = Nothing
        RaiseEvent NextDevice("")
      End Try
      ' Reached only when every step succeeded.
      Return True
    End Function

    ''' <summary>
    ''' For each user, the linked track is found by TrackName when isGoodKey accepts the name,
    ''' otherwise by TrackID when isGoodKey and isGoodId accept the ID. An accepted name wins, and
    ''' the ID is then never consulted. If no track results, or the track is flagged DELETED, both
    ''' fields are blanked, so the user is registered without a track link. Nothing happens when
    ''' either list is Nothing.
    ''' </summary>
    Private Sub updateLinkTrackID(userList As CUserInfoCollection, trackList As CTrackInfoCollection)
      If userList Is Nothing Then Return
      If trackList Is Nothing Then Return

      Dim aUserInfo As DataObjectV65.Device.UserAuth.CUserInfo = Nothing
      Dim aTrackInfo As DataObjectV65.Device.UserAuth.CTrackInfo = Nothing

      For index As Integer = 0 To userList.Count - 1
        aUserInfo = userList.Item(index)
        aTrackInfo = Nothing
        If Me.isGoodKey(aUserInfo.AuthUserSetting.TrackName) Then
          aTrackInfo = trackList.ItemByTrackName(aUserInfo.AuthUserSetting.TrackName)

        ElseIf Me.isGoodKey(aUserInfo.AuthUserSetting.TrackID) AndAlso Me.isGoodId(aUserInfo.AuthUserSetting.TrackID) Then
          ' The ID text is converted with Convert.ToInt32 before the lookup; for example, "5"
          ' looks up track 5.
          aTrackInfo = trackList.ItemByTrackID(Convert.ToInt32(aUserInfo.AuthUserSetting.TrackID))

        End If

        If aTrackInfo Is Nothing OrElse aTrackInfo.EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.DELETED Then
          aUserInfo.AuthUserSetting.TrackName = ""
          aUserInfo.AuthUserSetting.TrackID = ""
        End If
      Next

      Return
    End Sub

    ''' <summary>
    ''' Writes abbreviations, group abbreviations and program keys with their S/MIME certificates
    ''' and public boxes, then TSI, fax, program page names and scan settings. Like WriteAuthData,
    ''' it re-reads first, refuses configuration conflicts, and chooses between a package and
    ''' per-item requests by FileWriteCount.
    ''' </summary>
    Protected Function WriteAddressData() As Boolean

      If Not GetAddressData() Then
        Return False
      End If

      ' A difference in the abbreviation, group or program-key configuration stops the write with
      ' DEVICE_CINFIG_CONFLICT, unless the operation level was changed earlier in this run
      ' (IsModedOperation).
      If Not m_targetDevice.DeviceData.Address.AbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration) Then
        If Not Me.IsModedOperation Then
          LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
          Return False
        End If
      End If

      If Not m_targetDevice.DeviceData.Address.GroupAbbrConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration) Then
        If Not Me.IsModedOperation Then
          LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
          Return False
        End If
      End If

      If Not m_targetDevice.DeviceData.Address.ProgramKeyConfiguration.Equals(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration) Then
        If Not Me.IsModedOperation Then
          LastError = ESDKLIBERROR.DEVICE_CINFIG_CONFLICT
          Return False
        End If
      End If

      'smime hash
      Dim oAddSmimeSettingList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting) = Nothing
      Dim oDeleteSmimeSettingList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting) = Nothing

      ' Register lists are built first, because the S/MIME comparison, box creation and BoxID
      ' patching all work on them.
      Dim oRegistAbbrList As DataObjectV65.Device.Address.CAbbrCollection = Converter.CAddressDataUtility.CreateRegistAbbrList(m_targetDevice)
      Dim oRegistGroupAbbrList As DataObjectV65.Device.Address.CGroupAbbrCollection = Converter.CAddressDataUtility.CreateRegistGroupAbbrList(m_targetDevice)
      Dim oRegistProgramKeyList As DataObjectV65.Device.Address.CProgramKeyCollection = Converter.CAddressDataUtility.CreateRegistProgramKeyList(m_targetDevice)

      ' Get (by reference) the lists of S/MIME certificates to add or remove from the device
      Call getSetSmimeList(oRegistAbbrList, oRegistProgramKeyList, oAddSmimeSettingList, oDeleteSmimeSettingList)

      ' Link tables filled by CreateCreatePublicBoxList. Keys are indexes in the returned box
      ' list, and values are the entry numbers needing that box; updateBoxId reads them once the
      ' boxes exist.
      Dim m_AbbrLinkList As New Hashtable
      Dim m_ProgramLinkList As New Hashtable

      Dim oAbbrBoxList As DataObjectV65.Device.Box.CUserBoxList = Converter.CAddressDataUtility.CreateCreatePublicBoxList(oRegistAbbrList, m_AbbrLinkList)
      Dim oProgramBoxList As DataObjectV65.Device.Box.CUserBoxList = Converter.CAddressDataUtility.CreateCreatePublicBoxList(oRegistProgramKeyList, m_ProgramLinkList)

      ' Delete lists are built up front for the per-item path and the package decision.
      Dim oDeleteAbbrList As DataObjectV65.Device.Address.CAbbrCollection = Converter.CAddressDataUtility.CreateDeleteAbbrList(m_targetDevice)
      Dim oDeleteGroupAbbrList As DataObjectV65.Device.Address.CGroupAbbrCollection = Converter.CAddressDataUtility.CreateDeleteGroupAbbrList(m_targetDevice)
      Dim oDeleteProgramKeyList As DataObjectV65.Device.Address.CProgramKeyCollection = Converter.CAddressDataUtility.CreateDeleteProgramKeyList(m_targetDevice)

      Dim iFileWriteCount As Integer = Me.FileWriteCount

      ' The package path applies when an HDD is installed, FileWriteCount is not -1, and any of
      ' the six lists exceeds it; for example, FileWriteCount 100 with 101 abbreviations to
      ' delete.
      If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled AndAlso iFileWriteCount <> -1 AndAlso _
        (oDeleteAbbrList.Count > iFileWriteCount OrElse oDeleteGroupAbbrList.Count > iFileWriteCount OrElse oDeleteProgramKeyList.Count > iFileWriteCount _
        OrElse oRegistAbbrList.Count > iFileWriteCount OrElse oRegistGroupAbbrList.Count > iFileWriteCount OrElse oRegistProgramKeyList.Count > iFileWriteCount) Then

        ' Public boxes are created before the package is sent, so their BoxIDs can be written into
        ' the entries that reference them.
        If oAbbrBoxList.Count > 0 Then
          If CreatePublicBox(oAbbrBoxList) Then
            Me.updateBoxId(oRegistAbbrList, oAbbrBoxList, m_AbbrLinkList)
          Else
            LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
            Return False
          End If
        End If

        If oProgramBoxList.Count > 0 Then
          If CreatePublicBox(oProgramBoxList) Then
            Me.updateBoxId(oRegistProgramKeyList, oProgramBoxList, m_ProgramLinkList)
          Else
            LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
            Return False
          End If
        End If

        ' Only the register lists are passed; the delete calls inside the package method take no
        ' list from here.
        If Not WriteAddressDataByPackage(oRegistAbbrList, oRegistProgramKeyList) Then
          Return False
        End If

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

      Else

        ' Per-item path. Deletes run first: S/MIME certificates, program keys, group
        ' abbreviations, then abbreviations. Registration then runs the other way round: boxes,
        ' abbreviations, photos, groups, program keys, and S/MIME additions last.
        If Not DeleteAbbrSmime(oDeleteSmimeSettingList) Then
          LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
          Return False
        End If

        If Not DeleteProgramKey(oDeleteProgramKeyList) Then
          LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
          Return False
        End If

        If Not DeleteGroupAbbr(oDeleteGroupAbbrList) Then
          LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
          Return False
        End If

        If Not DeleteAbbr(oDeleteAbbrList) Then
          LastError = ESDKLIBERROR.DELETE_ABBR
          Return False
        End If

        ' Boxes are created and their BoxIDs patched into the register lists before RegistAbbr and
        ' RegistProgramKey send those lists.
        If oAbbrBoxList.Count > 0 Then
          If CreatePublicBox(oAbbrBoxList) Then
            Me.updateBoxId(oRegistAbbrList, oAbbrBoxList, m_AbbrLinkList)
          Else
            LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
            Return False
          End If
        End If
        If oProgramBoxList.Count > 0 Then
          If CreatePublicBox(oProgramBoxList) Then
            Me.updateBoxId(oRegistProgramKeyList, oProgramBoxList, m_ProgramLinkList)
          Else
            LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
            Return False
          End If
        End If

        If Not RegistAbbr(oRegistAbbrList) Then
          LastError = ESDKLIBERROR.REGIST_ABBR
          Return False
        End If

        ' Photos are written after the abbreviations they belong to; a failure is reported as
        ' REGIST_ABBR.
        If Not WriteAbbrPhotoData(oRegistAbbrList) Then
          LastError = ESDKLIBERROR.REGIST_ABBR
          Return False
        End If

        If Not RegistGroupAbbr(oRegistGroupAbbrList) Then
          LastError = ESDKLIBERROR.REGIST_GROUPABBR
          Return False
        End If

        If Not RegistProgramKey(oRegistProgramKeyList) Then
          LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
          Return False
        End If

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

        ' S/MIME certificates are added only after the abbreviations and program keys are
        ' registered.
        If Not WriteAbbrSmime(oAddSmimeSettingList) Then
          LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
          Return False
        End If

      End If

      ' Both paths continue here: program page names and scan settings are written only when they
      ' changed.
      If isModifiedProgramPageName() Then
        If Not WriteProgramPageName() Then
          LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
          Return False
        End If
      End If

      ' The scan permanent setting is compared between the edited copy and the device-side copy.
      If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) = False Then
        If Not WriteAbbrScanSetting() Then
          LastError = ESDKLIBERROR.REGIST_SCANSETTING
          Return False
        End If
      End If

      Return True

    End Function

    ''' <summary>
    ''' update box id before making abbr
    ''' </summary>
    ''' <param name="list">abbr list</param>
    ''' <param name="boxList">created box list</param>
    ''' <param name="linkList">link between abbr and box</param>
    ''' <remarks></remarks>
    Private Sub updateBoxId(list As DataObjectV65.Device.Address.CAbbrCollection, boxList As DataObjectV65.Device.Box.CUserBoxList, linkList As Hashtable)
      Dim shadowList As New Hashtable
      If boxList IsNot Nothing Then
        If boxList.Count = 0 Then
          Return
        End If
        Dim oBox As DataObjectV65.Device.Box.CBoxInfo
        Dim oAbbr As DataObjectV65.Device.Address.CAbbr
        Dim aAbbr As String
        Dim aBoxIndex As Integer
        ' linkList maps an index in boxList to an abbreviation number; for example, {0: "12"} sets
        ' abbreviation 12's BoxMode.BoxID to boxList(0).BoxID. It is called only after
        ' CreatePublicBox returned True. An empty or Nothing box list leaves the abbreviations
        ' unchanged.
        For Each aBoxIndex In linkList.Keys
          oBox = boxList.Item(aBoxIndex)
          aAbbr = Convert.ToString(linkList(aBoxIndex))
          oAbbr = list.ItemByAbbrNo(aAbbr)
          oAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID = oBox.BoxID
        Next
      End If
    End Sub

    ''' <summary>
    ''' update box id before making program key
    ''' </summary>
    ''' <param name="list">program list</param>
    ''' <param name="boxList">created box list</param>
    ''' <param name="linkList">link between program and box</param>
    ''' <remarks></remarks>
    Private Sub updateBoxId(list As DataObjectV65.Device.Address.CProgramKeyCollection, boxList As DataObjectV65.Device.Box.CUserBoxList, linkList As Hashtable)
      Dim shadowList As New Hashtable
      If boxList IsNot Nothing Then
        If boxList.Count = 0 Then
          Return
        End If
        Dim oBox As DataObjectV65.Device.Box.CBoxInfo
        Dim oProgram As DataObjectV65.Device.Address.CProgramKey
        Dim aProgram As String
        Dim aBoxIndex As Integer
        ' Same mapping for program keys: each key index in boxList names the program key number
        ' whose BoxMode.BoxID takes that box's ID.
        For Each aBoxIndex In linkList.Keys
          oBox = boxList.Item(aBoxIndex)
          aProgram = Convert.ToString(linkList(aBoxIndex))
          oProgram = list.ItemByKeyNo(aProgram)
          oProgram.SendConfiguration.AddressInfo.BoxMode.BoxID = oBox.BoxID
        Next
      End If
    End Sub

    ''' <summary>
    ''' get s/mime certificates which must be added or removed from the device
    ''' </summary>
    ''' <param name="abbrList"></param>
    ''' <param name="pgrList"></param>
    ''' <param name="_addList"></param>
    ''' <param name="_delList"></param>
    ''' <remarks></remarks>
    Private Sub getSetSmimeList(abbrList As DataObjectV65.Device.Address.CAbbrCollection, pgrList As DataObjectV65.Device.Address.CProgramKeyCollection, ByRef _addList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting), ByRef _delList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting))
      Dim addList As New List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting)
      Dim delList As New List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting)
      ' Each register entry is compared with the device-side entry at position number − 1; for
      ' example, AbbrNo "5" reads item 4, so the device-side collections must run in number order
      ' without gaps. An edited entry marked "Exist" whose setting differs is queued to add. An
      ' edited entry without it, whose device entry has "Exist", queues the device's setting for
      ' deletion. Anything else causes no work.
      For index As Integer = 0 To abbrList.Count - 1
        Dim info As DataObjectV65.Device.Address.Parameter.CAddressInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(Convert.ToInt32(abbrList.Item(index).AbbrNo) - 1).SendConfiguration.AddressInfo
        If abbrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
          If Not info.SmimeSetting.Equals(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
            addList.Add(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
          End If
        ElseIf info.SmimeData = "Exist" Then
          delList.Add(info.SmimeSetting)
        End If
      Next
      For index As Integer = 0 To pgrList.Count - 1
        Dim info As DataObjectV65.Device.Address.Parameter.CAddressInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(Convert.ToInt32(pgrList.Item(index).KeyNo) - 1).SendConfiguration.AddressInfo
        If pgrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
          If Not info.SmimeSetting.Equals(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
            addList.Add(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
          End If
        ElseIf info.SmimeData = "Exist" Then
          delList.Add(info.SmimeSetting)
        End If
      Next
      ' Both outputs are always new lists, possibly empty, even when nothing needs adding or
      ' deleting.
      _addList = addList
      _delList = delList
    End Sub

    ''' <param name="abbrList"></param>
    ''' <param name="_addList"></param>
    ''' <param name="_delList"></param>
    ''' <remarks></remarks>
    Private Sub getSetAbbrSmimeListForPackage(abbrList As DataObjectV65.Device.Address.CAbbrCollection, ByRef _addList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting), ByRef _delList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting))
      Dim addList As New List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting)
      Dim delList As New List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting)
      ' Same rules as getSetSmimeList, for abbreviations alone, so the package path can queue
      ' abbreviation and program-key certificates as separate items.
      For index As Integer = 0 To abbrList.Count - 1
        Dim info As DataObjectV65.Device.Address.Parameter.CAddressInfo = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(Convert.ToInt32(abbrList.Item(index).AbbrNo) - 1).SendConfiguration.AddressInfo
        If abbrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
          If Not info.SmimeSetting.Equals(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
            addList.Add(abbrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
          End If
        ElseIf info.SmimeData = "Exist" Then
          delList.Add(info.SmimeSetting)
        End If
      Next
      _addList = addList
      _delList = delList
    End Sub

    Private Sub getSetProgramSmimeListForPackage(pgrList As DataObjectV65.Device.Address.CProgramKeyCollection, ByRef _addList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting), ByRef _delList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting))
      Dim addList As New List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting)
      Dim delList As New List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting)
      ' Same rules for program keys alone, indexed by KeyNo − 1 in the device-side program-key
      ' collection.
      For index As Integer = 0 To pgrList.Count - 1
        Dim info As DataObjectV65.Device.Address.Parameter.CAddressInfo = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(Convert.ToInt32(pgrList.Item(index).KeyNo) - 1).SendConfiguration.AddressInfo
        If pgrList.Item(index).SendConfiguration.AddressInfo.SmimeData = "Exist" Then
          If Not info.SmimeSetting.Equals(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting) Then
            addList.Add(pgrList.Item(index).SendConfiguration.AddressInfo.SmimeSetting)
          End If
        ElseIf info.SmimeData = "Exist" Then
          delList.Add(info.SmimeSetting)
        End If
      Next
      _addList = addList
      _delList = delList
    End Sub

    Private Sub getDeleteSmimeList(abbrList As DataObjectV65.Device.Address.CAbbrCollection, pgrList As DataObjectV65.Device.Address.CProgramKeyCollection, ByRef _delList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting))
      Return
    End Sub

    ''' <summary>
    ''' Hands every box whose attribute is "Private" to the public owner, one
    ''' AppReqChangeUserBoxOwner request per box; other boxes are skipped. Each request carries the
    ''' m_AuthKey and m_LockKey held by the instance. The first reply that IsAck rejects stores the
    ''' fault, logs the failure and ends the loop with False, and an exception also gives False.
    ''' True means every private box changed, or there were none.
    ''' </summary>
    Public Function ChangeBoxTypeToPublic(oUserBoxList As DataObjectV65.Device.Box.CUserBoxList) As Boolean
      Dim iRetry As Integer = 0
      Dim iTimeout As Integer = 1000
      Dim bRet As Boolean = True

      ' The status text is the resource message, the total, then the index and total again; with 3
      ' boxes, the second one shows the message followed by "3/2/3".
      Dim sMSG As String = Logger.CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerMsg") & oUserBoxList.Count & "/"
      Dim sPostMsg As String = "/" & oUserBoxList.Count
      Try
        For i As Integer = 0 To oUserBoxList.Count - 1
          Dim oBoxInfo As DataObjectV65.Device.Box.CBoxInfo = oUserBoxList.Item(i)
          If oBoxInfo.ComInf.BoxAttribute.Attribute = "Private" Then
            RaiseEvent NextDevice(sMSG & i + 1 & sPostMsg)
            Dim sResult As String
            Dim sSending As String
            ' The TrackID sent in the new-owner block is fixed at "1".
            Dim sDestUser As String = "1"
            sSending = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>" & _
                                     "<NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>{2}</TrackID></NewOwnerInfo>" & _
                                     "<BoxInfo><BoxID>{3}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", Me.m_AuthKey, Me.m_LockKey, sDestUser, oBoxInfo.BoxID)

            Me.myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_In", sSending)
            ' Each request uses a retry value of 0 and a timeout value of 1000; the raw reply is
            ' also kept in m_Response.
            sResult = Me.m_Req.Request("AppReqChangeUserBoxOwner", iRetry, iTimeout, sSending)
            Me.myLogger.XmlLog("DetailInfoWriteSequence_ChangeBoxTypeToPublic_Out", sResult)
            Me.m_Response = sResult
            If bt.psa.v4.Utility.CMessageUtility.IsAck(sResult, Me.m_MessageNamespace) = False Then
              Me.m_Fault = bt.psa.v4.Utility.CMessageUtility.GetFault(sResult, Me.m_MessageNamespace)

              bRet = False
              Me.log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
              Exit For
            End If
            Me.log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
          End If
        Next i
      Catch ex As Exception
        bRet = False
        Me.log("ChangeBoxTypeToPublic", False, "Exception", "Public")
      End Try

      Return bRet
    End Function

    ''' <summary>
    ''' Target of the NowExcutingStatus handler bound by reflection in WriteDeviceInfo. Its name and
    ''' single String parameter must match that event's handler type, or CreateDelegate fails at run
    ''' time.
    ''' </summary>
    Public Sub OnNextDevice(sStatus As String)
      RaiseEvent NextDevice(sStatus)
    End Sub

    ''' <summary>
    ''' Handler for both package report types; reports from other addresses are ignored. A
    ''' DevRptSetPackageDataResult with FILEID_LAST ends the wait loops, and other results are
    ''' logged per item and folded into m_PackageWriteResult. A DevRptSetPackageDataStatus names the
    ''' entry being processed and resets the countdown. Exceptions are swallowed, so none propagate
    ''' to the caller of the handler.
    ''' </summary>
    Private Sub DevRptCallBack(ByVal sender As Object, _
    ByVal e As OpenAPISDK.BaseLayer.DevRequest.DevReqCallbackArg)
      Dim retry As Boolean = True
      Dim nErrorCount As Integer

      Dim oResult As New bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult
      Dim oStatus As New bt.psa.v4.Utility.Message.CDevRptSetPackageDataStatus
      Dim resultFlag As Boolean = False

      Try

        ' The report's source address must equal the device address derived from HostAddress.
        If e.DeviceInfo.IPAddress.Equals(CSdkSequence.toIpAddress(Me.m_DeviceManagementInfo.HostAddress)) Then
          If e.OpenAPIMsgName.Equals("DevRptSetPackageDataResult") Then
            oResult = bt.psa.v4.Utility.CMessageUtility.SetDevRptSetPackageDataResult(e.OpenAPIMessage.OuterXml, Me.m_MessageNamespace)
            ' Final report: success keeps the accumulated result (retry is True throughout), and
            ' failure forces False. Setting m_ReceivedRptCallback then lets the wait loop exit.
            If oResult.FileID = Me.FILEID_LAST Then
              ' If last message, we stop
              If oResult.ResultInfo.Result = bt.psa.v4.Utility.Message.CResultInfo.ResultEnum.Success Then
                Me.m_PackageWriteResult = Me.m_PackageWriteResult And retry
              Else
                Me.m_PackageWriteResult = False
              End If
              Me.m_ReceivedRptCallback = True
            Else
              ' Write log based on Result value of SetPackageDataResult
              Dim oResultMsg As String
              ' Per-item report: a failed item turns the aggregate False for good, since from here
              ' it is only ANDed.
              If oResult.ResultInfo.Result = bt.psa.v4.Utility.Message.CResultInfo.ResultEnum.Success Then
                oResultMsg = "I"
                resultFlag = True
              Else
                oResultMsg = "E"
                resultFlag = False
              End If

              ' If resultFlag=False, set flag as False
              Me.m_PackageWriteResult = Me.m_PackageWriteResult And resultFlag

              ' Each item kind gets a log line, a status text and one rptlog entry per
              ' SetErrorList element; a SetErrorList of Nothing counts as zero errors. Kinds with
              ' counters set executed to target minus errors; for example, 20 targets with 3
              ' errors give 17.
              Select Case oResult.RequestItem
                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.Abbr
                  Me.log("SetPackageDataResult", resultFlag, CSdkSequence.GetMessageResource("Abbr"))
                  'Raise Event With message
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("Abbr")))
                  If oResult.ResultInfo.SetErrorList Is Nothing Then
                    nErrorCount = 0
                  Else
                    nErrorCount = oResult.ResultInfo.SetErrorList.Length
                    For Each oSetError As bt.psa.v4.Utility.Message.CSetErrorInfo In oResult.ResultInfo.SetErrorList
                      rptlog(String.Format(CSdkSequence.GetMessageResource("RegistAbbr") & "({1})", oSetError.ID, oSetError.SetErrorCode), False)
                    Next
                  End If
                  m_nAbbrExecutedCount = m_nAbbrTargetCount - nErrorCount

                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.AbbrSmime
                  Me.log("SetPackageDataResult", resultFlag, CSdkSequence.GetMessageResource("AbbrSmime"))
                  'Raise Event With message
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("AbbrSmime")))
                  If oResult.ResultInfo.SetErrorList Is Nothing Then
                    nErrorCount = 0
                  Else
                    nErrorCount = oResult.ResultInfo.SetErrorList.Length
                    For Each oSetError As bt.psa.v4.Utility.Message.CSetErrorInfo In oResult.ResultInfo.SetErrorList
                      rptlog(String.Format(CSdkSequence.GetMessageResource("WriteAbbrSmime") & "({1})", oSetError.ID, oSetError.SetErrorCode), False)
                    Next
                  End If

                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.BiometricAuthData
                  Me.log("SetPackageDataResult", resultFlag, CSdkSequence.GetMessageResource("UserAuthData"))
                  'Raise Event With message
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserAuthData")))
                  If oResult.ResultInfo.SetErrorList Is Nothing Then
                    nErrorCount = 0
                  Else
                    nErrorCount = oResult.ResultInfo.SetErrorList.Length
                    For Each oSetError As bt.psa.v4.Utility.Message.CSetErrorInfo In oResult.ResultInfo.SetErrorList
                      rptlog(String.Format(CSdkSequence.GetMessageResource("SetUserAuthData") & "({1})", oSetError.ID, oSetError.SetErrorCode), False)
                    Next
                  End If

                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.CardAuthData
                  Me.log("SetPackageDataResult", resultFlag, CSdkSequence.GetMessageResource("UserAuthData"))
                  'Raise Event With message
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserAuthData")))
                  If oResult.ResultInfo.SetErrorList Is Nothing Then
                    nErrorCount = 0
                  Else
                    nErrorCount = oResult.ResultInfo.SetErrorList.Length
                    For Each oSetError As bt.psa.v4.Utility.Message.CSetErrorInfo In oResult.ResultInfo.SetErrorList
                      rptlog(String.Format(CSdkSequence.GetMessageResource("SetUserAuthData") & "({1})", oSetError.ID, oSetError.SetErrorCode), False)
                    Next
                  End If

                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.GroupAbbr
                  Me.log("SetPackageDataResult", resultFlag, CSdkSequence.GetMessageResource("GroupAbbr"))
                  'Raise Event With message
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("GroupAbbr")))
                  If oResult.ResultInfo.SetErrorList Is Nothing Then
                    nErrorCount = 0
                  Else
                    nErrorCount = oResult.ResultInfo.SetErrorList.Length
                    For Each oSetError As bt.psa.v4.Utility.Message.CSetErrorInfo In oResult.ResultInfo.SetErrorList
                      rptlog(String.Format(CSdkSequence.GetMessageResource("RegistGroupAbbr") & "({1})", oSetError.ID, oSetError.SetErrorCode), False)
                    Next
                  End If
                  m_nGroupAbbrExecutedCount = m_nGroupAbbrTargetCount - nErrorCount

                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.ProgramKey
                  Me.log("SetPackageDataResult", resultFlag, CSdkSequence.GetMessageResource("ProgramKey"))
                  'Raise Event With message
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("ProgramKey")))
                  If oResult.ResultInfo.SetErrorList Is Nothing Then
                    nErrorCount = 0
                  Else
                    nErrorCount = oResult.ResultInfo.SetErrorList.Length
                    For Each oSetError As bt.psa.v4.Utility.Message.CSetErrorInfo In oResult.ResultInfo.SetErrorList
                      rptlog(String.Format(CSdkSequence.GetMessageResource("RegistProgramKey") & "({1})", oSetError.ID, oSetError.SetErrorCode), False)
                    Next
                  End If
                  m_nProgramKeyExecutedCount = m_nProgramKeyTargetCount - nErrorCount

                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.ProgramSmime
                  Me.log("SetPackageDataResult", resultFlag, CSdkSequence.GetMessageResource("ProgramKeySmime"))
                  'Raise Event With message
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("ProgramKeySmime")))
                  If oResult.ResultInfo.SetErrorList Is Nothing Then
                    nErrorCount = 0
                  Else
                    nErrorCount = oResult.ResultInfo.SetErrorList.Length
                    For Each oSetError As bt.psa.v4.Utility.Message.CSetErrorInfo In oResult.ResultInfo.SetErrorList
                      rptlog(String.Format(CSdkSequence.GetMessageResource("WriteProgramKeySmime") & "({1})", oSetError.ID, oSetError.SetErrorCode), False)
                    Next
                  End If

                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.Track
                  Me.log("SetPackageDataResult", resultFlag, CSdkSequence.GetMessageResource("TrackSetting"))
                  'Raise Event With message
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("TrackSetting")))
                  If oResult.ResultInfo.SetErrorList Is Nothing Then
                    nErrorCount = 0
                  Else
                    nErrorCount = oResult.ResultInfo.SetErrorList.Length
                    For Each oSetError As bt.psa.v4.Utility.Message.CSetErrorInfo In oResult.ResultInfo.SetErrorList
                      rptlog(String.Format(CSdkSequence.GetMessageResource("RegistTrackSetting") & "({1})", oSetError.ID, oSetError.SetErrorCode), False)
                    Next
                  End If
                  m_nTrackExecutedCount = m_nTrackTargetCount - nErrorCount

                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.UserAuth
                  Me.log("SetPackageDataResult", resultFlag, CSdkSequence.GetMessageResource("UserSetting"))
                  'Raise Event With message
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserSetting")))
                  If oResult.ResultInfo.SetErrorList Is Nothing Then
                    nErrorCount = 0
                  Else
                    nErrorCount = oResult.ResultInfo.SetErrorList.Length
                    For Each oSetError As bt.psa.v4.Utility.Message.CSetErrorInfo In oResult.ResultInfo.SetErrorList
                      rptlog(String.Format(CSdkSequence.GetMessageResource("RegistUserAuthSetting") & "({1})", oSetError.ID, oSetError.SetErrorCode), False)
                    Next
                  End If
                  m_nUserExecutedCount = m_nUserTargetCount - nErrorCount

                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.Photo
                  Me.log("SetPackageDataResult", resultFlag, CSdkSequence.GetMessageResource("Photo"))
                  'Raise Event With message
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("Photo")))
                  If oResult.ResultInfo.SetErrorList Is Nothing Then
                    nErrorCount = 0
                  Else
                    nErrorCount = oResult.ResultInfo.SetErrorList.Length
                    For Each oSetError As bt.psa.v4.Utility.Message.CSetErrorInfo In oResult.ResultInfo.SetErrorList
                      rptlog(String.Format(CSdkSequence.GetMessageResource("RegistAbbr") & "({1})", oSetError.ID, oSetError.SetErrorCode), False)
                    Next
                  End If
                  Me.m_nAbbrTargetCount = Me.m_nAbbrTargetCount - nErrorCount

                Case bt.psa.v4.Utility.Message.CDevRptSetPackageDataResult.RequestItemEnum.UserBox
                  Me.log("SetPackageDataResult", resultFlag, CSdkSequence.GetMessageResource("UserBox"))
                  'Raise Event With message
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPackageDataResult"), CSdkSequence.GetMessageResource("UserBox")))
                  If oResult.ResultInfo.SetErrorList Is Nothing Then
                    nErrorCount = 0
                  Else
                    nErrorCount = oResult.ResultInfo.SetErrorList.Length
                    For Each oSetError As bt.psa.v4.Utility.Message.CSetErrorInfo In oResult.ResultInfo.SetErrorList
                      rptlog(String.Format(CSdkSequence.GetMessageResource("CreatePrivateBox") & "({1})", oSetError.ID, oSetError.SetErrorCode), False)
                    Next
                  End If
                  Me.m_nAbbrTargetCount = Me.m_nAbbrTargetCount - nErrorCount
              End Select
            End If
          ElseIf e.OpenAPIMsgName.Equals("DevRptSetPackageDataStatus") Then
            ' Status reports: the FileID is looked up in m_HashTableFileID, which the current
            ' package's *ByPackage calls fill. The first message-kind key found picks the status
            ' text, and its table maps CurrentID to the entry ID shown. Parse failures are
            ' swallowed locally.
            Try
              oStatus = bt.psa.v4.Utility.CMessageUtility.SetDevRptSetPackageDataStatus(e.OpenAPIMessage.OuterXml, Me.m_MessageNamespace)
              Dim fileParam As Hashtable
              If Not oStatus Is Nothing AndAlso Me.m_HashTableFileID.ContainsKey(oStatus.FileID) Then
                fileParam = Me.m_HashTableFileID.Item(oStatus.FileID)
                If fileParam.ContainsKey("DeleteTrackMsg") Then
                  Dim idList As Hashtable = fileParam.Item("DeleteTrackMsg")
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteTrackStatusMsg"), idList.Item(oStatus.CurrentID).ToString))
                ElseIf fileParam.ContainsKey("SetTrackSettingAppendMsg") Then
                  Dim idList As Hashtable = fileParam.Item("SetTrackSettingAppendMsg")
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetTrackStatusMsg"), idList.Item(oStatus.CurrentID).ToString))
                ElseIf fileParam.ContainsKey("DeleteUserAuthSettingMsg") Then
                  Dim idList As Hashtable = fileParam.Item("DeleteUserAuthSettingMsg")
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteUserStatusMsg"), idList.Item(oStatus.CurrentID).ToString))
                ElseIf fileParam.ContainsKey("RegistUserAuthSettingMsg") Then
                  Dim idList As Hashtable = fileParam.Item("RegistUserAuthSettingMsg")
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetUserStatusMsg"), idList.Item(oStatus.CurrentID).ToString))
                ElseIf fileParam.ContainsKey("CreateUserBoxMsg") Then
                  Dim idList As Hashtable = fileParam.Item("CreateUserBoxMsg")
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("CreateUserBoxStatusMsg"), idList.Item(oStatus.CurrentID).ToString))
                ElseIf fileParam.ContainsKey("SetUserAuthDataMsg") Then
                  Dim idList As Hashtable = fileParam.Item("SetUserAuthDataMsg")
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetUserAuthDataStatusMsg"), idList.Item(oStatus.CurrentID).ToString))
                ElseIf fileParam.ContainsKey("DeleteUserAuthDataMsg") Then
                  Dim idList As Hashtable = fileParam.Item("DeleteUserAuthDataMsg")
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteUserAuthDataStatusMsg"), idList.Item(oStatus.CurrentID).ToString))
                ElseIf fileParam.ContainsKey("SetSMimeMsg") Then
                  Dim idList As Hashtable = fileParam.Item("SetSMimeMsg")
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetSMimeStatusMsg"), idList.Item(oStatus.CurrentID).ToString))
                ElseIf fileParam.ContainsKey("DeleteSMimeMsg") Then
                  Dim idList As Hashtable = fileParam.Item("DeleteSMimeMsg")
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteSMimeStatusMsg"), idList.Item(oStatus.CurrentID).ToString))
                ElseIf fileParam.ContainsKey("SetPhotoDataMsg") Then
                  Dim idList As Hashtable = fileParam.Item("SetPhotoDataMsg")
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetPhotoDataStatusMsg"), idList.Item(oStatus.CurrentID).ToString))
                ElseIf fileParam.ContainsKey("SetAbbrMsg") Then
                  Dim idList As Hashtable = fileParam.Item("SetAbbrMsg")
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetAbbrStatusMsg"), idList.Item(oStatus.CurrentID).ToString))
                ElseIf fileParam.ContainsKey("DeleteAbbrMsg") Then
                  Dim idList As Hashtable = fileParam.Item("DeleteAbbrMsg")
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteAbbrStatusMsg"), idList.Item(oStatus.CurrentID).ToString))
                ElseIf fileParam.ContainsKey("SetGroupAbbrMsg") Then
                  Dim idList As Hashtable = fileParam.Item("SetGroupAbbrMsg")
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetGroupAbbrStatusMsg"), idList.Item(oStatus.CurrentID).ToString))
                ElseIf fileParam.ContainsKey("DeleteGroupAbbrMsg") Then
                  Dim idList As Hashtable = fileParam.Item("DeleteGroupAbbrMsg")
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteGroupAbbrStatusMsg"), idList.Item(oStatus.CurrentID).ToString))
                ElseIf fileParam.ContainsKey("DeleteProgramKeyMsg") Then
                  Dim idList As Hashtable = fileParam.Item("DeleteProgramKeyMsg")
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("DeleteProgramKeyStatusMsg"), idList.Item(oStatus.CurrentID).ToString))
                ElseIf fileParam.ContainsKey("SetProgramKeyMsg") Then
                  Dim idList As Hashtable = fileParam.Item("SetProgramKeyMsg")
                  RaiseEvent NextDevice(String.Format(CSdkSequence.GetMessageResource("SetProgramKeyStatusMsg"), idList.Item(oStatus.CurrentID).ToString))
                End If
              End If
            Catch ex As Exception
            End Try

            ' Any status report, parsed or not, resets the countdown to 50 rounds, so a package
            ' that keeps reporting progress is not timed out.
            Me.m_CountDownValue = Convert.ToInt32(5 * 10.0)
          End If
        End If
      Catch ex As Exception
      End Try

    End Sub

    ''' <summary>
    ''' Sends the address changes as one package. It prepares the S/MIME lists and version
    ''' conversions, registers DevRptCallBack for both report types, queues the deletes and then the
    ''' registrations, starts the package and waits. The result is m_PackageWriteResult as the
    ''' reports and the timeout left it, or False on a failed queue call or exception; the Finally
    ''' always removes the callbacks.
    ''' </summary>
    Protected Function WriteAddressDataByPackage(oRegistAbbrList As DataObjectV65.Device.Address.CAbbrCollection, oRegistProgramList As DataObjectV65.Device.Address.CProgramKeyCollection) As Boolean
      Dim oBasedNetDescription As OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription = Nothing

      Try

        ' A fresh FileID map for this package; DevRptCallBack reads it to build status texts.
        Me.m_HashTableFileID = New Hashtable

        ' Smime Process
        Dim oAddAbbrSmimeSettingList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting) = Nothing
        Dim oAddProgramSmimeSettingList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting) = Nothing
        Dim oDeleteAbbrSmimeSettingList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting) = Nothing
        Dim oDeleteProgramSmimeSettingList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting) = Nothing

        Call getSetAbbrSmimeListForPackage(oRegistAbbrList, oAddAbbrSmimeSettingList, oDeleteAbbrSmimeSettingList)
        Call getSetProgramSmimeListForPackage(oRegistProgramList, oAddProgramSmimeSettingList, oDeleteProgramSmimeSettingList)

        ' Version conversion changes the edited DeviceData address entries in place before they
        ' are queued.
        Call Me.updateForVersion()

        ' File numbering restarts at 0 for each package.
        Me.m_FileID = 0
        oBasedNetDescription = New OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription
        oBasedNetDescription.IPAddress = CSdkSequence.toIpAddress(Me.m_DeviceManagementInfo.HostAddress)

        'call back
        Me.m_ReceivedRptCallback = False
        Me.m_DevReqManager = OpenAPISDK.BaseLayer.DevRequest.DevReqManagerFactory.CreateInstance
        ' The listener's callback timeout is 10 × 60 × 1000 = 600,000 ms, that is 10 minutes.
        Me.m_DevReqManager.SetCallBackTimeout(10 * 60 * 1000)
        ' The SSL choice follows the request connection, and the matching callback port is used
        ' for both callbacks and their removal.
        If Me.m_Req.UseSSL Then
          Me.m_DevReqManager.IsSSL = True
          Me.m_CurrentCallbackPort = Me.m_CallBackPortSsl
        Else
          Me.m_DevReqManager.IsSSL = False
          Me.m_CurrentCallbackPort = Me.m_CallBackPort
        End If
        ' The client certificate file is taken from a folder under the user's local application
        ' data.
        Dim aPath As String = IO.Path.DirectorySeparatorChar & "DRADEVIO" & IO.Path.DirectorySeparatorChar & "PSDA"
        Dim aCompanyName As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
        aCompanyName = aCompanyName + aPath
        Me.m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", aCompanyName)
        Me.m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf DevRptCallBack), oBasedNetDescription, Me.m_CurrentCallbackPort)

        Me.m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf DevRptCallBack), oBasedNetDescription, Me.m_CurrentCallbackPort)

        'smime Process
        If Not DeleteProgramKeySmimeByPackage(oDeleteProgramSmimeSettingList) Then
          LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
          Return False
        End If
        If Not DeleteAbbrSmimeByPackage(oDeleteAbbrSmimeSettingList) Then
          LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
          Return False
        End If

        If Not DeleteProgramKeyByPackage(Me.m_nProgramKeyExecutedCount, 0) Then
          LastError = ESDKLIBERROR.DELETE_PROGRAMKEY
          Return False
        End If

        If Not DeleteGroupAbbrByPackage(Me.m_nGroupAbbrExecutedCount, 0) Then
          LastError = ESDKLIBERROR.DELETE_GROUP_ABBR
          Return False
        End If

        If Not DeleteAbbrByPackage(Me.m_nAbbrExecutedCount, 0) Then
          LastError = ESDKLIBERROR.DELETE_ABBR
          Return False
        End If

        If Not WriteAbbrByPackage(Me.m_nAbbrExecutedCount, oRegistAbbrList, 0) Then
          LastError = ESDKLIBERROR.REGIST_ABBR
          Return False
        End If

        If Not WriteAbbrPhotoDataByPackage() Then
          LastError = ESDKLIBERROR.REGIST_ABBR
          Return False
        End If

        If Not WriteGroupAbbrByPackage() Then
          LastError = ESDKLIBERROR.REGIST_GROUPABBR
          Return False
        End If

        If Not WriteProgramKeyByPackage(oRegistProgramList) Then
          LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
          Return False
        End If

        If Not WriteAbbrSmimeByPackage(oAddAbbrSmimeSettingList) Then
          LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
          Return False
        End If
        If Not WriteProgramKeySmimeByPackage(oAddProgramSmimeSettingList) Then
          LastError = ESDKLIBERROR.REGIST_PROGRAMKEY
          Return False
        End If

        ' The aggregate starts True just before the package starts; from here only DevRptCallBack
        ' and the timeout can lower it.
        Me.m_PackageWriteResult = True
        Me.WriteStartByPackage()
        ' Wait loop of up to 7200 rounds of 3 s (6 hours), ending early once the final report
        ' arrives. Each round re-raises the progress value and counts down from 50; without status
        ' reports it stops after 50 rounds, about 147 s, and the result becomes False.
        Dim nWait As Integer = 7200
        Me.m_CountDownValue = Convert.ToInt32(5 * 10.0)
        For i As Integer = 1 To nWait
          If Me.m_ReceivedRptCallback Then
            Exit For
          End If

          Me.RaiseProgressEvent(Me.m_ProgressValue)
          Me.m_CountDownValue = Me.m_CountDownValue - 1
          If (Me.m_CountDownValue <= 0) Then
            Me.m_PackageWriteResult = False
            Exit For
          End If
          System.Threading.Thread.Sleep(1000 * 3)
        Next

        ' Returns whatever the reports and the timeout left in m_PackageWriteResult.
        Return Me.m_PackageWriteResult

      Catch ex As Exception
        Return False
      Finally

        ' Callbacks are removed and the manager dropped on every exit; removal errors are ignored.
        Try

          ' Stop response processing
          If Not Me.m_DevReqManager Is Nothing Then
            Try
              Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", oBasedNetDescription, Me.m_CurrentCallbackPort)
              Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", oBasedNetDescription, Me.m_CurrentCallbackPort)
            Catch exD As Exception
            End Try
          End If

        Catch exx As Exception
        End Try
        Me.m_DevReqManager = Nothing
      End Try

    End Function

    ''' <summary>
    ''' data conversion because of version differences
    ''' </summary>
    Private Sub updateForVersion()
      ' Adjusts the edited address data to the device's OpenAPI version (m_OapVersion) before
      ' packaging. Abbreviations and program keys go through CVersionConvertUtility, and groups
      ' through UpdateGroup. Program keys also receive the numbers of fax abbreviations and fax
      ' groups collected along the way, with bForce passed as True.
      Dim bForce As Boolean = True

      Dim bUltraSuperFine As Boolean

      ' Get the resolution of smile
      If "UltraSuperFine".Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax.MaxResolutionSetting) Then
        bUltraSuperFine = True
      End If

      Dim colFaxAbbr As New Specialized.StringCollection
      Dim colFaxGroupAbbr As New Specialized.StringCollection

      ' First abbr
      For Each oAbbr As DataObjectV65.Device.Address.CAbbr In Me.m_targetDevice.DeviceData.Address.AbbrCollection
        Call bt.psa.v4.Utility.CVersionConvertUtility.UpdateAbbr(oAbbr, Me.m_OapVersion)
        If bt.psa.v4.Utility.CVersionConvertUtility.IsFaxAddress(oAbbr) Then
          ' Numbers are normalised through Int32, so for example "007" is stored as "7" in the fax
          ' list.
          colFaxAbbr.Add(Convert.ToInt32(oAbbr.AbbrNo).ToString)
        End If

        ' capture 600x600 if Max Resolution = UltraSuperFine
        If bUltraSuperFine = False Then
          If "Ifax".Equals(oAbbr.SendConfiguration.AddressInfo.SendMode) Then
            oAbbr.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
          End If
        End If

      Next

      ' Groups are converted after all abbreviations, since UpdateGroup also receives the
      ' abbreviation collection; program keys come last because they need both fax lists.
      Call bt.psa.v4.Utility.CVersionConvertUtility.UpdateGroup(Me.m_targetDevice.DeviceData.Address.GroupAbbrCollection, Me.m_targetDevice.DeviceData.Address.AbbrCollection, Me.m_OapVersion)
      ' Now groupabbr
      For Each oGroup As DataObjectV65.Device.Address.CGroupAbbr In Me.m_targetDevice.DeviceData.Address.GroupAbbrCollection
        ' Only groups whose SendGroup is "Fax" are recorded.
        If oGroup.SendGroup = "Fax" Then
          colFaxGroupAbbr.Add(Convert.ToInt32(oGroup.GroupAbbrNo).ToString)
        End If
      Next

      ' programkey
      For Each oKey As DataObjectV65.Device.Address.CProgramKey In Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection
        Call bt.psa.v4.Utility.CVersionConvertUtility.UpdateProgramKey(oKey, colFaxAbbr, colFaxGroupAbbr, Me.m_OapVersion, bForce)

        ' capture 600x600 if Max Resolution = UltraSuperFine
        If bUltraSuperFine = False Then
          If "Ifax".Equals(oKey.SendConfiguration.AddressInfo.SendMode) Then
            oKey.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600 = "false"
          End If
        End If

      Next

    End Sub

    ''' <param name="bolIsBioMetric"></param>
    ''' <param name="bolIsIcCard"></param>
    Protected Function WriteAuthDataByPackage(bolIsBioMetric As Boolean, bolIsIcCard As Boolean) As Boolean

      ' Package counterpart of WriteAuthData's per-item path, with the same conflict and auth-mode
      ' checks. The permanent setting and public user go by direct request; track, user, auth-data
      ' and box items are queued, then the package is started and awaited. Counter clears and the
      ' operation level follow as direct requests once the package has finished.
      If Not m_targetDevice.DeviceDataB02.Authentication.AuthSetting.Equals(m_targetDevice.DeviceDataB01.Authentication.AuthSetting) Then
        LastError = ESDKLIBERROR.CONFLICT_AUTHDATA
        Return False
      End If

      If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None OrElse Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleTrackMode <> CAuthSetting.ETrackModeSimple.None Then
        If Not m_targetDevice.DeviceData.Authentication.AuthSetting.IsSameAuthModeForDetailWrite(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
          LastError = ESDKLIBERROR.CONFLICT_AUTHMODE_CHANGE
          Return False
        End If
      End If

      Dim bolIsDeviceAuth As Boolean = True
      If Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
        bolIsDeviceAuth = False
      End If

      Dim oRegistUserList As DataObjectV65.Device.UserAuth.CUserInfoCollection
      Dim oRegistPublicUserSetting As DataObjectV65.Device.UserAuth.CUserInfo
      Dim oRegistTrackList As DataObjectV65.Device.UserAuth.CTrackInfoCollection
      Dim oAppendUserList As DataObjectV65.Device.UserAuth.CUserInfoCollection
      Dim oRegistBioAuthUserList As DataObjectV65.Device.UserAuth.CUserInfoCollection = Nothing
      Dim oDeleteBioAuthUserList As DataObjectV65.Device.UserAuth.CUserInfoCollection = Nothing
      Dim oRegistCardAuthUserList As DataObjectV65.Device.UserAuth.CUserInfoCollection = Nothing
      Dim oDeleteCardAuthUserList As DataObjectV65.Device.UserAuth.CUserInfoCollection = Nothing

      Dim colDeleteUserList As DataObjectV65.Device.UserAuth.CUserInfoCollection
      Dim colDeleteTrackList As DataObjectV65.Device.UserAuth.CTrackInfoCollection
      Dim oBoxList As DataObjectV65.Device.Box.CUserBoxList

      Dim oBasedNetDescription As OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription = Nothing

      Try

        ' Fresh file numbering and FileID map for this package, and both callbacks registered
        ' before any item is queued.
        m_FileID = 0
        Me.m_HashTableFileID = New Hashtable
        oBasedNetDescription = New OpenAPISDK.BaseLayer.DataModels.DeviceNetDescription
        oBasedNetDescription.IPAddress = CSdkSequence.toIpAddress(Me.m_DeviceManagementInfo.HostAddress)

        'call back
        Me.m_ReceivedRptCallback = False
        Me.m_DevReqManager = OpenAPISDK.BaseLayer.DevRequest.DevReqManagerFactory.CreateInstance
        Me.m_DevReqManager.SetCallBackTimeout(10 * 60 * 1000)

        If Me.m_Req.UseSSL Then
          Me.m_DevReqManager.IsSSL = True
          Me.m_CurrentCallbackPort = Me.m_CallBackPortSsl
        Else
          Me.m_DevReqManager.IsSSL = False
          Me.m_CurrentCallbackPort = Me.m_CallBackPort
        End If

        Dim aPath As String = IO.Path.DirectorySeparatorChar & "DRADEVIO" & IO.Path.DirectorySeparatorChar & "PSDA"
        Dim aCompanyName As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)
        aCompanyName = aCompanyName + aPath
        Me.m_DevReqManager.CertificateFile = String.Format("{0}\Systemdata\Data\syoumei.p12", aCompanyName)
        Me.m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataStatus", New OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf DevRptCallBack), oBasedNetDescription, Me.m_CurrentCallbackPort)
        Me.m_DevReqManager.AddDevReqCallback("DevRptSetPackageDataResult", New OpenAPISDK.BaseLayer.DevRequest.DevRptHandler(AddressOf DevRptCallBack), oBasedNetDescription, Me.m_CurrentCallbackPort)

        ' Package variants of the register lists are used. The biometric lists here are built
        ' whenever bolIsBioMetric is set.
        oRegistUserList = Converter.CAuthDataUtility.CreateRegistUserListForPackage(m_targetDevice)
        oRegistPublicUserSetting = Converter.CAuthDataUtility.CreateRegistPublicUserSetting(m_targetDevice)
        oRegistTrackList = Converter.CAuthDataUtility.CreateRegistTrackListForPackage(m_targetDevice)
        oAppendUserList = Converter.CAuthDataUtility.CreateAppendUserList(m_targetDevice)
        If bolIsBioMetric Then
          oRegistBioAuthUserList = Converter.CAuthDataUtility.CreateBiometricRegiserUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, oRegistUserList)
          oDeleteBioAuthUserList = Converter.CAuthDataUtility.CreateBiometricDeleteUserList_Au102(m_targetDevice.DeviceDataB02.Authentication.UserCollection, oRegistUserList)
        End If

        If bolIsIcCard Then
          oRegistCardAuthUserList = Converter.CAuthDataUtility.CreateIcCardRegiserUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, oRegistUserList)
          oDeleteCardAuthUserList = Converter.CAuthDataUtility.CreateIcCardDeleteUserList(m_targetDevice.DeviceDataB02.Authentication.UserCollection, oRegistUserList)
        End If

        ' As in the per-item path, users are queued from a list rebuilt without IC-card data; card
        ' data is queued separately.
        oRegistUserList.Clear()
        oRegistUserList = Converter.CAuthDataUtility.CreateRegistUserListOmitIcCardForPackage(m_targetDevice)

        colDeleteUserList = Converter.CAuthDataUtility.CreateDeleteUserList(m_targetDevice)
        colDeleteTrackList = Converter.CAuthDataUtility.CreateDeleteTrackList(m_targetDevice)

        ' Write AuthSetting before any process StartUp mode is changed
        If (Me.m_targetDevice.DeviceData.Authentication.AuthSetting.EditFlag = CEnumDefine.EEditFlag.Registered) Then
          If Not WriteDevicePermanentSetting_Authentication() Then
            LastError = ESDKLIBERROR.SET_AUTHSETTING
            Return False
          End If
        End If

        m_targetDevice.DeviceDataB02.Authentication.AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.Copy

        ' As in the single-item path, a public-user failure records SET_AUTHSETTING and the
        ' package stops with False.
        If isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
          If Not WritePublicUser() Then
            LastError = ESDKLIBERROR.SET_AUTHSETTING
            Return False
          End If
        End If

        ' nTrackCount is handed to the track delete and then to the track write, and nUserCount
        ' likewise to the two user calls.
        Dim nTrackCount As Integer
        If Not DeleteTrackByPackage(colDeleteTrackList, nTrackCount, 0) Then
          LastError = ESDKLIBERROR.DELETE_TRACK
          Return False
        End If

        If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
          If Not WriteTrackByPackage(oRegistTrackList, nTrackCount, 0) Then
            LastError = ESDKLIBERROR.SET_TRACK
            Return False
          End If
        End If

        Dim nUserCount As Integer
        If Not DeleteUserByPackage(colDeleteUserList, nUserCount, 0) Then
          LastError = ESDKLIBERROR.DELETE_USER
          Return False
        End If

        ' As in the per-item path, track links are checked before users are queued, and
        ' UpdateAuthNo runs after the user write call.
        If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
          If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
            Call Me.updateLinkTrackID(oRegistUserList, m_targetDevice.DeviceData.Authentication.TrackCollection)
          End If

          If Not WriteUserByPackage(oRegistUserList, nUserCount, 0) Then
            LastError = ESDKLIBERROR.SET_USERAUTH
            Return False
          End If

          If bolIsBioMetric Then
            Call Converter.CAuthDataUtility.UpdateAuthNo(oRegistUserList, oRegistBioAuthUserList)
          End If

          If bolIsIcCard Then
            Call Converter.CAuthDataUtility.UpdateAuthNo(oRegistUserList, oRegistCardAuthUserList)
          End If

          If bolIsBioMetric Then
            If Not DeleteUserAuthDataByPackage(oDeleteBioAuthUserList) Then
              LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
              Return False
            End If

            If Not WriteUserAuthDataByPackage(oRegistBioAuthUserList) Then
              LastError = ESDKLIBERROR.SET_USERAUTH_DATA
              Return False
            End If
          End If
          If bolIsIcCard Then
            If Not DeleteUserAuthDataByPackage(oDeleteCardAuthUserList) Then
              LastError = ESDKLIBERROR.DELETE_USERAUTH_DATA
              Return False
            End If

            If Not WriteUserAuthDataByPackage(oRegistCardAuthUserList) Then
              LastError = ESDKLIBERROR.SET_USERAUTH_DATA
              Return False
            End If
          End If
        End If

        ' Private boxes for appended users are queued through CreateUserPrivateBoxByPackage under
        ' the same conditions as the per-item path.
        If m_CreateUserBoxAuto AndAlso (Not m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer) Then
          Dim aryNewUserBoxNo As New ArrayList
          oBoxList = Converter.CAuthDataUtility.CreateRegistBoxList(oAppendUserList, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList, aryNewUserBoxNo)
          If Not CreateUserPrivateBoxByPackage(oBoxList, m_BoxNameToUserName) Then
            LastError = ESDKLIBERROR.CREATE_BOX_PRIVATE
            Return False
          End If
        End If

        Me.m_PackageWriteResult = True
        Me.WriteStartByPackage()

        ' Same wait as in the address package: at most 7200 rounds of 3 s, ended by the final
        ' report or after 50 rounds without status reports.
        Dim nWait As Integer = 7200
        Me.m_CountDownValue = Convert.ToInt32(5 * 10.0)

        Dim isTimeOut As Boolean
        For i As Integer = 1 To nWait
          If Me.m_ReceivedRptCallback Then
            Exit For
          End If

          Me.RaiseProgressEvent(Me.m_ProgressValue)
          Me.m_CountDownValue = Me.m_CountDownValue - 1
          If (Me.m_CountDownValue <= 0) Then
            isTimeOut = True
            Exit For
          End If

          System.Threading.Thread.Sleep(1000 * 3)
        Next

        ' Check for timeout on last message callback
        If isTimeOut Then
          ' On timeout the method returns False at once, skipping the counter clears and the
          ' operation-level write.
          Return False
        End If

        ' Track and user counters are cleared by direct request only after the package has been
        ' applied.
        If isTrackManagementOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
          If Not ClearTrackCounter(oRegistTrackList) Then
            LastError = ESDKLIBERROR.SET_TRACK_COUNTER_CLEAR
            Return False
          End If
        End If

        If isUserAuthOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
          If Not ClearUserCounter(oRegistUserList) Then
            LastError = ESDKLIBERROR.SET_USERAUTH_COUNTER_CLEAR
            Return False
          End If
        End If

        ' The operation-level flag is stored here for WriteAddressData, as in the per-item path.
        IsModedOperation = isModifiedOperationLevel()

        If IsModedOperation Then
          If Not WriteOperationLevelSetting() Then
            LastError = ESDKLIBERROR.GET_OPTION
            Return False
          End If
        End If

      Finally

        oRegistUserList = Nothing
        oRegistPublicUserSetting = Nothing
        oRegistTrackList = Nothing
        oBoxList = Nothing
        oRegistBioAuthUserList = Nothing
        oDeleteBioAuthUserList = Nothing
        oRegistCardAuthUserList = Nothing
        oDeleteCardAuthUserList = Nothing

        colDeleteUserList = Nothing
        colDeleteTrackList = Nothing
        oAppendUserList = Nothing

        ' NextDevice is raised and the callbacks removed on every exit; removal errors are
        ' ignored.
        RaiseEvent NextDevice("")

        Try

          ' Stop response processing
          If Not Me.m_DevReqManager Is Nothing Then
            Try
              Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataStatus", oBasedNetDescription, Me.m_CurrentCallbackPort)
              Me.m_DevReqManager.DelDevReqCallback("DevRptSetPackageDataResult", oBasedNetDescription, Me.m_CurrentCallbackPort)
            Catch exD As Exception
            End Try
          End If

        Catch exx As Exception
        End Try
        Me.m_DevReqManager = Nothing
      End Try

      ' Returns the aggregate left by DevRptCallBack; it stays True when no item report failed.
      Return Me.m_PackageWriteResult
    End Function

    ''' <summary>
    ''' Write-only; the value is kept in myBoxDeleteOption.
    ''' </summary>
    Public WriteOnly Property BoxDeleteOption As CSdkSequence.EUserBoxDeleteOption
      Set(value As CSdkSequence.EUserBoxDeleteOption)
        Me.myBoxDeleteOption = value
      End Set
    End Property

  End Class
End Namespace
