' Loads the source device's settings for a bulk copy and offers the result in many older
' data-object formats. Execute first reads the encrypted local file. Under local-file management
' that file is the result; otherwise LoadDeviceInfo connects to the device, confirms the SSL
' state, logs in and pulls scan, admin, authentication, address book and box data, and the chosen
' parts are copied into m_ResultDevice and written back to the file. Both paths then reject
' results whose authentication mode is TrackAccount, None or server based. Device, DeviceDataList
' and GetDevice all read m_ResultDevice, which only Execute assigns.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.SdkLibV55.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Gui.Utility

Namespace SdkLibV55.ExecutableTask

    ''' <summary>
    ''' Runs one load as an IExecutableTask. It reports progress through NextProgress, pauses the
    ''' caller's progress display with PauseProgress while its own dialogs are open, and signals
    ''' completion with TaskEnd.
    ''' </summary>
    Public Class CBulkCopySourceDeviceLoadTask
        Inherits CSdkSequence
        Implements IExecutableTask

        ''' <summary>
        ''' Application options, read once in the constructor, are passed to every V55 to
        ''' older-format data conversion.
        ''' </summary>
        Private m_AppOption As AppOption.CAppOption
        Public Event OnProgress(ByVal percentage As Integer)

        ''' <summary>
        ''' Starts as a copy of the file data or of an empty device, and the loaded parts are then
        ''' copied into it. Every output property converts from this object.
        ''' </summary>
        Private m_ResultDevice As CDevice
        ''' <summary>
        ''' Key used both to read the local file at the start of Execute and to write it back after
        ''' a device load.
        ''' </summary>
        Private m_CryptoKey As String

        ''' <summary>
        ''' True only when the chosen load path succeeded and the authentication check after it did
        ''' not reject the result.
        ''' </summary>
        Private m_ExecuteResult As Boolean
        ''' <summary>
        ''' Owner window for every dialog. progressSuspend and progressResume toggle its Enabled
        ''' flag, so it must be set before any device load that may show a dialog.
        ''' </summary>
        Private m_Parent As Form
        Public Event TaskEnd() Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.TaskEnd

        ''' <summary>
        ''' The base constructor receives the log and data folders. Any logger it already opened is
        ''' closed and replaced with one that writes to logFileName in the same log folder.
        ''' </summary>
        Public Sub New(ByVal _LogFolder As String, ByVal logFileName As String, ByVal _DataFolder As String, ByVal _CryptoKey As String)
            MyBase.New(_LogFolder, _DataFolder)
            Me.m_CryptoKey = _CryptoKey
            If (Not (Me.myLogger) Is Nothing) Then
                Me.myLogger.Close()
                Me.myLogger = Nothing
            End If
            Me.m_LogFileName = logFileName
            Me.myLogger = New CFileLogger(Me.m_LogFolder, Me.m_LogFileName)
            ' The option file name comes from a shared constant, so every task instance reads the
            ' same options.
            m_AppOption = AppOption.CAppOption.CreateInstance(CConst.APPOPTION_FILE_NAME)
        End Sub

        Private m_LogFileName As String
        ''' <summary>
        ''' Only LoadDeviceInfo sets this, in its Catch and Finally blocks. An Execute that never
        ''' reaches the device leaves it at its default value.
        ''' </summary>
        Private m_ErrorCode As IExecutableTask.EErrorCode

        ''' <summary>
        ''' Lazily built cache of converted devices. It stays Nothing until DeviceDataList is read
        ''' or set.
        ''' </summary>
        Private m_DeviceDataList() As DRADEVIO.bt.psa.v2.DataObject.IDevice
        Public Event NextProgress(ByVal percentage As Double) Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.NextProgress
        Public Event PauseProgress(ByVal IsPlay As Boolean) Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.PauseProgress

        ''' <summary>
        ''' Progress runs 10 here, then 20, 30, 50, 80, 90 and 100 inside LoadDeviceInfo when the
        ''' device is contacted.
        ''' </summary>
        Public Sub Execute() Implements DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.IExecutableTask.Execute
            Try
                ' Lets pending window messages run before the blocking file and network work
                ' starts.
                Application.DoEvents()
                RaiseEvent NextProgress(10)
                ' Can return Nothing, for example when no file exists yet. Both branches below
                ' handle that.
                Me.m_targetDevice = CLocalFileConctol.LoadLocalFile(Me.m_DataFolder, Me.m_DeviceManagementInfo, m_CryptoKey)
                If Me.m_targetDevice IsNot Nothing Then
                    ' The management record's SysObjectId overrides whatever the file stored, so
                    ' the result always carries the current identifier.
                    Me.m_targetDevice.SysObjectId = Me.m_DeviceManagementInfo.SysObjectId
                End If
                Dim Load As Boolean
                ' With local-file management the device is never contacted. A missing file fails
                ' the task, but an empty CDevice is still created so that m_ResultDevice and the
                ' conversions never see Nothing.
                If Me.m_DeviceManagementInfo.IsLocalFileManagement Then
                    If Me.m_targetDevice Is Nothing Then
                        Load = False
                        Me.m_ExecuteResult = False
                        Me.m_targetDevice = New CDevice
                    Else
                        Load = True
                        Me.m_ExecuteResult = True
                    End If
                    Me.m_ResultDevice = Me.m_targetDevice.Copy
                Else
                    ' For a device load with no file, an empty device is created, and
                    ' LoadDeviceInfo then fills it from scratch.
                    If Me.m_targetDevice Is Nothing Then
                        Me.m_targetDevice = New CDevice
                    End If
                    ' The result starts from the file data. Only parts loaded from the device are
                    ' overwritten below, so functions set to load from file keep their file
                    ' values.
                    Me.m_ResultDevice = Me.m_targetDevice.Copy
                    Me.m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
                    ' The device is contacted only if device info, authentication or address book
                    ' is set to LoadFromDevice. Otherwise the file data alone counts as success.
                    If Me.isLoadFromDevice(Me.m_DeviceManagementInfo) Then
                        Me.m_ExecuteResult = Me.LoadDeviceInfo
                        If Me.m_ExecuteResult Then
                            ' Admin settings are copied whenever the device load succeeds,
                            ' whichever functions were chosen.
                            Me.m_ResultDevice.DeviceDataB02.DeviceAdminSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.Copy
                            If Me.isLoadFromDevice(Me.m_DeviceManagementInfo, CEnumDefine.EFunction.eAuthentication) Then
                                ' Copied only for LoadFromDevice. With a file option, the file's
                                ' authentication stays in the result.
                                Me.m_ResultDevice.DeviceDataB02.Authentication = Me.m_targetDevice.DeviceDataB02.Authentication.Copy
                            End If
                            If Me.isLoadFromDevice(Me.m_DeviceManagementInfo, CEnumDefine.EFunction.eAddressBook) Then
                                Me.m_ResultDevice.DeviceDataB02.Address = Me.m_targetDevice.DeviceDataB02.Address.Copy
                                ' The scan permanent setting travels with the address book, so it
                                ' is refreshed only when the address book is loaded from the
                                ' device.
                                Me.m_ResultDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan.Copy
                            End If
                            ' DeviceData receives the whole device data block as the device
                            ' returned it, not the merged DeviceDataB02 built above.
                            Me.m_ResultDevice.DeviceData = Me.m_targetDevice.DeviceDataB02.Copy
                            ' Saves the merged result, so a later local-file load sees this device
                            ' data.
                            CLocalFileConctol.WriteToLocalFile(Me.m_ResultDevice, Me.m_DeviceManagementInfo, Me.m_DataFolder, Me.m_CryptoKey)
                        End If
                    Else
                        ' No function needs the device, so the file data, or an empty device, is
                        ' accepted as it stands.
                        Me.m_ExecuteResult = True
                    End If
                End If
                ' This check runs for both local-file and device results. It can turn an otherwise
                ' successful load into a failure. Simple auth modes TrackAccount and None give
                ' OLD_AUTH_TYPE, and server authentication gives AUTH_TYPE_SERVER.
                If (Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.eAuthentication).DoLoad) Then
                    ' The check tests only DoLoad, not LoadOption, so file-loaded authentication
                    ' is rejected as well. For example, a file with SimpleAuthenticateMode None
                    ' gives m_ExecuteResult False and FaultStatus OLD_AUTH_TYPE.
                    If (Me.m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount) _
                    OrElse (Me.m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.None) Then
                        Me.m_ExecuteResult = False
                        Me.m_DeviceManagementInfo.FaultStatus = DeviceManagement.CDeviceManagementInfo.EFaultStatus.OLD_AUTH_TYPE
                    ElseIf (Me.m_ResultDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer) Then
                        Me.m_ExecuteResult = False
                        Me.m_DeviceManagementInfo.FaultStatus = DeviceManagement.CDeviceManagementInfo.EFaultStatus.AUTH_TYPE_SERVER
                    End If
                End If
            Catch ex As Exception
            Finally
                ' Raised in Finally, so listeners hear the end even after an exception. An
                ' exception leaves m_ExecuteResult at whatever value it held when the exception
                ' was thrown.
                RaiseEvent TaskEnd()
            End Try
        End Sub
        ''' <summary>
        ''' Runs connect, SSL confirmation, login, then data reads into m_targetDevice. It returns
        ''' True only when every step passes. Each failing step sets LastError, which the Finally
        ''' block maps to m_ErrorCode before it logs out and closes the logger. CONFLICT_AUTHSERVER
        ''' is recorded without stopping the load, so the function can return True while ErrorCode
        ''' holds ERROR_AUTHSEVER_CONFLICT.
        ''' </summary>
        Public Function LoadDeviceInfo() As Boolean

            ' Clears errors left by earlier calls, because Finally decides on LastError alone
            ' whether to set an error code.
            Me.LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
            Me.LastSdkError = 0
            ' Guards direct calls; Execute already guarantees a device here.
            If Me.m_targetDevice Is Nothing Then
                Me.m_targetDevice = New CDevice
            End If
            RaiseEvent NextProgress(20)
            Try
                ' After a failed connect, only a password mismatch reported by the OpenAPI layer
                ' opens the communication settings dialog. Every other cause fails at once with
                ' CONNECT.
                If Not Me.Connect(Me.m_DeviceManagementInfo) Then
                    GetLastOpenApiError()
                    If Me.LastOapError_ErrorDetails.Equals(DRADEVIO.bt.psa.v4.SdkLibV55.ComSequence.COapError.PasswordMismatch) Then
                        Dim CommunicationSettingView As Gui.FCommunicationSetting
                        CommunicationSettingView = New Gui.FCommunicationSetting
                        CommunicationSettingView.DeviceManagementInfoData = Me.m_DeviceManagementInfo
                        ' Suspends the caller's progress and disables the owner window before the
                        ' modal dialog. Every exit from the dialog resumes it again.
                        Me.progressSuspend()
                        If CommunicationSettingView.ShowDialog(Me.m_Parent) = Windows.Forms.DialogResult.Cancel Then
                            CommunicationSettingView.Dispose()
                            Me.progressResume()
                            Me.LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        Me.progressResume()
                        ' The dialog can return an edited management record, and the task uses
                        ' that record from here on, including in the retry.
                        Me.m_DeviceManagementInfo = CommunicationSettingView.DeviceManagementInfoData
                        CommunicationSettingView.Dispose()
                        ' Only one retry. A second connect failure is reported as CONNECT, even if
                        ' the password is still wrong.
                        If Not Me.Connect(Me.m_DeviceManagementInfo) Then
                            Me.LastError = CSdkSequence.ESDKLIBERROR.CONNECT
                            Return False
                        End If
                    Else
                        Me.LastError = CSdkSequence.ESDKLIBERROR.CONNECT
                        Return False
                    End If
                End If
                ' When SSL is on, the user must accept the device certificate shown from
                ' m_targetDevice's admin info. Yes marks the SSL as confirmed on the OpenAPI
                ' settings, and any other answer cancels the load.
                If (Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn) Then
                    Dim sslWarning As Gui.FSSLWarning
                    sslWarning = New Gui.FSSLWarning
                    Me.progressSuspend()
                    sslWarning.DeviceName = Me.m_DeviceManagementInfo.RegisterName
                    sslWarning.DeviceIPAddress = Me.m_DeviceManagementInfo.HostAddress
                    sslWarning.ModelName = Me.m_DeviceManagementInfo.ModelName
                    sslWarning.GroupName = Me.m_DeviceManagementInfo.GroupName
                    sslWarning.Issuer = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Issuer
                    sslWarning.Subject = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Subject
                    sslWarning.Term = Me.m_targetDevice.AdminDeviceInfo.TbsCertificateInf.Validity.GetTerm
                    If sslWarning.ShowDialog(Me.m_Parent) = Windows.Forms.DialogResult.Yes Then
                        Me.m_DeviceManagementInfo.OpenApiInfo.ConfirmedSsl = True
                    Else
                        sslWarning.Dispose()
                        Me.progressResume()
                        Me.LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    sslWarning.Dispose()
                    sslWarning = Nothing
                    Me.progressResume()
                ElseIf (Not Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn) Then
                    Me.progressSuspend()
                    Dim SSLNone As Gui.FSSLNone
                    SSLNone = New Gui.FSSLNone
                    SSLNone.RegisterName = Me.m_DeviceManagementInfo.RegisterName
                    SSLNone.IpAddress = Me.m_DeviceManagementInfo.HostAddress
                    SSLNone.GroupName = Me.m_DeviceManagementInfo.GroupName
                    SSLNone.ModelName = Me.m_DeviceManagementInfo.ModelName
                    ' Any result other than OK, including closing the window, counts as a user
                    ' cancel.
                    If SSLNone.ShowDialog(Me.m_Parent) <> Windows.Forms.DialogResult.OK Then
                        SSLNone.Dispose()
                        Me.progressResume()
                        Me.LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Return False
                    End If
                    SSLNone.Dispose()
                    Me.progressResume()
                End If
                ' Two login attempts at most. For example, if i=0 fails, the admin password dialog
                ' appears; if i=1 then fails, the load ends with LOGIN without a third prompt.
                ' Cancel in the dialog ends it with USER_CANCEL.
                For i As Integer = 0 To 1
                    If Me.Login Then
                        Exit For
                    Else
                        If i = 1 Then
                            Me.LastError = CSdkSequence.ESDKLIBERROR.LOGIN
                            Return False
                        End If
                        Dim AdminPasswordInputView As Gui.AdminPasswordInputView
                        AdminPasswordInputView = New Gui.AdminPasswordInputView
                        AdminPasswordInputView.DeviceManagementInfo = Me.m_DeviceManagementInfo
                        Me.progressSuspend()
                        If AdminPasswordInputView.ShowDialog(Me.m_Parent) = Windows.Forms.DialogResult.Cancel Then
                            AdminPasswordInputView.Dispose()
                            Me.progressResume()
                            Me.LastError = CSdkSequence.ESDKLIBERROR.USER_CANCEL
                            Return False
                        End If
                        ' The password dialog can replace the management record, and the second
                        ' Login runs with the replaced record.
                        Me.m_DeviceManagementInfo = AdminPasswordInputView.DeviceManagementInfo
                        AdminPasswordInputView.Dispose()
                        Me.progressResume()
                    End If
                Next

                ' An optional pause in milliseconds, taken from the base sequence, between login
                ' and the first data request. Zero skips it.
                If AFTER_LOGIN_WAIT <> 0 Then Threading.Thread.Sleep(AFTER_LOGIN_WAIT)

                ' The results of these two calls are not checked, so their failure does not stop
                ' the load.
                Me.GetSupportMessage()
                Me.GetWsdlInf()
                RaiseEvent NextProgress(30)
                ' The scan setting is read in every device load, before any function-specific
                ' data.
                If Not Me.GetDevicePermanentSetting_Scan() Then
                    Me.LastError = CSdkSequence.ESDKLIBERROR.GETSCANSETTING
                    Return False
                End If

                ' No LastError is set here, so the reported code comes from whatever
                ' GetAdminDataCommon left in LastError. If that is NO_ERROR, no error code is set.
                If Not Me.GetAdminDataCommon() Then
                    Return False
                End If
                RaiseEvent NextProgress(50)
                Dim loadConfigAuth As CLoadConfig
                loadConfigAuth = Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.eAuthentication)
                ' Authentication data is fetched only when it is both enabled and set to come from
                ' the device.
                If loadConfigAuth.DoLoad AndAlso loadConfigAuth.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then
                    If Not Me.GetAuthData() Then
                        Return False
                    Else
                        ' When simple authentication is None, auth data from the device conflicts
                        ' with the load, and the load stops here.
                        If (Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.None) Then
                            Me.LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                            Return False
                        End If
                        ' A server-based mode records a conflict but lets the address book and box
                        ' reads continue.
                        If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                            Me.LastError = CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER
                        End If
                    End If
                End If
                RaiseEvent NextProgress(80)
                Dim LoadConfigAddressBook As CLoadConfig
                LoadConfigAddressBook = Me.m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.eAddressBook)
                ' Same rule as for authentication: enabled and set to LoadFromDevice.
                If LoadConfigAddressBook.DoLoad AndAlso LoadConfigAddressBook.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then
                    If Not Me.GetAddressData() Then
                        Return False
                    End If
                End If
                RaiseEvent NextProgress(90)
                ' Box data is fetched when either address book or authentication is a load
                ' function. The box count comes from the user box configuration already read into
                ' m_targetDevice.
                If ((Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.eAddressBook)) OrElse (Me.m_DeviceManagementInfo.IsLoadFunction(CEnumDefine.EFunction.eAuthentication))) Then
                    If Not Me.GetBoxData(Me.m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo.BoxConfiguration.User.MaxNumberOfBox) Then
                        Return False
                    End If
                End If
                Return True
            Catch ex As Exception
                ' An exception makes the function return False with ERROR_OTHER. Finally can still
                ' replace that code if LastError was set before the throw.
                Me.m_ErrorCode = IExecutableTask.EErrorCode.ERROR_OTHER
            Finally
                Try
                    ' Always sent, so the caller's progress reaches 100 on every exit path,
                    ' including the early returns.
                    RaiseEvent NextProgress(100)
                    ' The OpenAPI error is refreshed before mapping. For example, USER_CANCEL
                    ' becomes ERROR_USER_CANCEL, and any code not listed, such as LOGIN's
                    ' neighbour GETSCANSETTING, becomes ERROR_OTHER.
                    If Me.LastError <> CSdkSequence.ESDKLIBERROR.NO_ERROR Then
                        Me.GetLastOpenApiError()
                        Select Case Me.LastError
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHDATA
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.ERROR_AUTH_CONFLICT
                            Case CSdkSequence.ESDKLIBERROR.CONFLICT_AUTHSERVER
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.ERROR_AUTHSEVER_CONFLICT
                            Case CSdkSequence.ESDKLIBERROR.USER_CANCEL
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.ERROR_USER_CANCEL
                            Case CSdkSequence.ESDKLIBERROR.CONNECT
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.ERROR_CONNECT
                            Case CSdkSequence.ESDKLIBERROR.LOGIN
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.ERROR_LOGIN
                            Case Else
                                Me.m_ErrorCode = IExecutableTask.EErrorCode.ERROR_OTHER
                        End Select
                    End If
                    If AFTER_LOGIN_WAIT <> 0 Then Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    ' Logout runs on every exit, even when connect or login never succeeded, with
                    ' the optional wait before and after it.
                    Me.Logout()
                    If AFTER_LOGIN_WAIT <> 0 Then Threading.Thread.Sleep(AFTER_LOGIN_WAIT)
                    Try
                        ' The logger is closed at the end of each load, and errors from closing it
                        ' are ignored so that they cannot replace the return value.
                        If Not (Me.myLogger Is Nothing) Then Me.myLogger.Close()
                    Catch ex As Exception

                    End Try
                Catch ex As Exception

                End Try
            End Try

        End Function

        ''' <summary>
        ''' Each read builds a fresh V2.0 device from m_ResultDevice. The data block is converted
        ''' separately with the application options and replaces the one produced by DeviceToV20.
        ''' </summary>
        Public Property Device() As DRADEVIO.bt.psa.v2.DataObject.CDevice Implements IExecutableTask.Device
            Get
                Dim vResultDeviceV2 As DRADEVIO.bt.psa.v2.DataObject.CDevice
                vResultDeviceV2 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV20.CConvertDevice.DeviceToV20(Me.m_ResultDevice)
                vResultDeviceV2.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV20.CConvertDevice.DataDataToV20(Me.m_ResultDevice.DeviceDataB02, m_AppOption)

                Return vResultDeviceV2
            End Get

            Set(Value As DRADEVIO.bt.psa.v2.DataObject.CDevice)

            End Set

        End Property

        ''' <summary>
        ''' Read after TaskEnd to tell success from failure. ErrorCode gives the reason only for
        ''' device loads.
        ''' </summary>
        Public ReadOnly Property ExecuteResult() As Boolean Implements IExecutableTask.ExecuteResult
            Get
                Return Me.m_ExecuteResult
            End Get
        End Property

        ''' <summary>
        ''' Owner window for the task's dialogs, also disabled while a dialog is open.
        ''' </summary>
        Public Property Parent() As System.Windows.Forms.Form Implements IExecutableTask.Parent
            Get
                Return Me.m_Parent
            End Get
            Set(value As System.Windows.Forms.Form)
                Me.m_Parent = value
            End Set
        End Property

        ''' <summary>
        ''' Backed by the base sequence's record. LoadDeviceInfo may swap it for the copy returned
        ''' by a dialog, so callers should read it again after Execute.
        ''' </summary>
        Public Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo Implements IExecutableTask.DeviceManagementInfo
            Get
                Return Me.m_DeviceManagementInfo
            End Get
            Set(value As DeviceManagement.CDeviceManagementInfo)
                Me.m_DeviceManagementInfo = value
            End Set
        End Property

        ''' <summary>
        ''' True when any of device info, authentication or address book is enabled and set to
        ''' LoadFromDevice. It is checked in that order and stops at the first match.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.eDeviceInfo) Then Return True
            If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.eAuthentication) Then Return True
            If Me.isLoadFromDevice(_DeviceManagementInfo, CEnumDefine.EFunction.eAddressBook) Then Return True
            Return False
        End Function
        ''' <summary>
        ''' Both conditions are required. A function that is enabled but set to load from file
        ''' returns False.
        ''' </summary>
        Private Function isLoadFromDevice(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _Function As CEnumDefine.EFunction) As Boolean
            Dim ladocofig As CLoadConfig
            ladocofig = _DeviceManagementInfo.LoadConfigList.ItemByFunction(_Function)
            If ladocofig.DoLoad AndAlso ladocofig.LoadOption = CEnumDefine.ELoadOption.LoadFromDevice Then
                Return True
            End If
            Return False
        End Function
#Region "進捗状況一時停止の通知"
        ''' <summary>
        ''' PauseProgress(False) tells listeners to pause. The owner window is disabled so that only
        ''' the modal dialog takes input.
        ''' </summary>
        Private Sub progressSuspend()
            RaiseEvent PauseProgress(False)
            Me.m_Parent.Enabled = False
        End Sub

        ''' <summary>
        ''' The reverse order of progressSuspend: the window is enabled before progress is told to
        ''' resume.
        ''' </summary>
        Private Sub progressResume()
            Me.m_Parent.Enabled = True
            RaiseEvent PauseProgress(True)
        End Sub

#End Region

        Public Property LogFileName() As String Implements IExecutableTask.LogFileName
            Get
                Return Me.m_LogFileName
            End Get
            Set(value As String)
                Me.m_LogFileName = value
            End Set
        End Property
        ''' <summary>
        ''' Set only by LoadDeviceInfo, and left unchanged when LastError stays NO_ERROR.
        ''' </summary>
        Public Property ErrorCode() As IExecutableTask.EErrorCode Implements IExecutableTask.ErrorCode
            Get
                Return m_ErrorCode
            End Get
            Set(value As IExecutableTask.EErrorCode)
                m_ErrorCode = value
            End Set
        End Property

        ''' <summary>
        ''' Built on the first read and cached afterwards, so later changes to m_ResultDevice are
        ''' not reflected. ReDim with 20 gives 21 slots: 0 holds a V55 copy, 1 to 17 are converted
        ''' directly from V55, and 18 to 20 are chained V31 to V30, V30 to V23, and V23 to V20.
        ''' </summary>
        Public Property DeviceDataList() As DRADEVIO.bt.psa.v2.DataObject.IDevice() Implements IExecutableTask.DeviceDataList
            Get
                If (Me.m_DeviceDataList Is Nothing) Then
                    ReDim Me.m_DeviceDataList(20)
                    ' A copy, so callers that change this entry leave m_ResultDevice as it is.
                    Me.m_DeviceDataList(0) = Me.m_ResultDevice.Copy

                    Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
                    Dim V20 As DRADEVIO.bt.psa.v2.DataObject.CDevice
                    Dim V30 As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
                    Dim V31 As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice
                    Dim V322 As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
                    Dim V32 As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
                    Dim V345 As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice
                    Dim V34 As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice
                    Dim V401 As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice
                    Dim V40 As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice
                    Dim V41 As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice
                    Dim V421 As DRADEVIO.bt.psa.v4.DataObjectV421.CDevice
                    Dim V422 As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice
                    Dim V42 As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
                    Dim V50 As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
                    Dim V511s As DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice
                    Dim V512s As DRADEVIO.bt.psa.v4.DataObjectV512s.CDevice
                    Dim V51 As DRADEVIO.bt.psa.v4.DataObjectV51.CDevice
                    Dim V521 As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice

                    V521 = New DRADEVIO.bt.psa.v4.DataObjectV521.CDevice()
                    V521 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV521.CConvertDevice.DeviceToV521(Me.m_ResultDevice).Copy
                    ' The mono-machine flag is passed only to the V521, V52, V51 and V50 data
                    ' conversions. The older converters take just the options.
                    V521.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV521.CConvertDevice.DataDataToV521(Me.m_ResultDevice.DeviceDataB02, m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy
                    ' Address abbreviations get their own conversion, whose result replaces the
                    ' collection produced by the data conversion.
                    V521.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV521.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(1) = V521

                    Dim V52 As New DRADEVIO.bt.psa.v4.DataObjectV52.CDevice
                    V52 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV52.CConvertDevice.DeviceToV52(Me.m_ResultDevice).Copy
                    V52.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV52.CConvertDevice.DataDataToV52(Me.m_ResultDevice.DeviceDataB02, m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy
                    V52.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV52.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(2) = V52

                    V51 = New DRADEVIO.bt.psa.v4.DataObjectV51.CDevice()
                    V51 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV51.CConvertDevice.DeviceToV51(Me.m_ResultDevice).Copy
                    V51.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV51.CConvertDevice.DataDataToV51(Me.m_ResultDevice.DeviceDataB02, m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy
                    V51.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV51.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(3) = V51

                    V50 = New DRADEVIO.bt.psa.v4.DataObjectV50.CDevice()
                    V50 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV50.CConvertDevice.DeviceToV50(Me.m_ResultDevice).Copy
                    V50.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV50.CConvertDevice.DataDataToV50(Me.m_ResultDevice.DeviceDataB02, m_AppOption, Me.m_ResultDevice.IsMonoMachine).Copy
                    V50.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV50.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(4) = V50

                    V512s = New DRADEVIO.bt.psa.v4.DataObjectV512s.CDevice()
                    ' The V512s and V511s converters use lowercase names as they stand.
                    V512s = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55tov512s.CConvertDevice.Devicetov512s(Me.m_ResultDevice).Copy
                    V512s.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55tov512s.CConvertDevice.DataDatatov512s(Me.m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V512s.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55tov512s.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(5) = V512s

                    V511s = New DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice()
                    V511s = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55tov511s.CConvertDevice.Devicetov511s(Me.m_ResultDevice).Copy
                    V511s.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55tov511s.CConvertDevice.DataDatatov511s(Me.m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V511s.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55tov511s.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(6) = V511s

                    V422 = New DRADEVIO.bt.psa.v4.DataObjectV422.CDevice()
                    V422 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV422.CConvertDevice.DeviceToV422(Me.m_ResultDevice).Copy
                    V422.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV422.CConvertDevice.DataDataToV422(Me.m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V422.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV422.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(7) = V422

                    V421 = New DRADEVIO.bt.psa.v4.DataObjectV421.CDevice()
                    V421 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV421.CConvertDevice.DeviceToV421(Me.m_ResultDevice).Copy
                    V421.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV421.CConvertDevice.DataDataToV421(Me.m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V421.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV421.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(8) = V421

                    V42 = New DRADEVIO.bt.psa.v4.DataObjectV42.CDevice()
                    V42 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV42.CConvertDevice.DeviceToV42(Me.m_ResultDevice).Copy
                    V42.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV42.CConvertDevice.DataDataToV42(Me.m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V42.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV42.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(9) = V42

                    V41 = New DRADEVIO.bt.psa.v4.DataObjectV41.CDevice()
                    V41 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV41.CConvertDevice.DeviceToV41(Me.m_ResultDevice).Copy
                    V41.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV41.CConvertDevice.DataDataToV41(Me.m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V41.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV41.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(10) = V41

                    V345 = New DRADEVIO.bt.psa.v4.DataObjectV345.CDevice()
                    V345 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV345.CConvertDevice.DeviceToV345(Me.m_ResultDevice).Copy
                    V345.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV345.CConvertDevice.DataDataToV345(Me.m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V345.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV345.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(11) = V345

                    V401 = New DRADEVIO.bt.psa.v4.DataObjectV401.CDevice()
                    V401 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV401.CConvertDevice.DeviceToV401(Me.m_ResultDevice).Copy
                    V401.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV401.CConvertDevice.DataDataToV401(Me.m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V401.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV401.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(12) = V401

                    V34 = New DRADEVIO.bt.psa.v4.DataObjectV34.CDevice()
                    V34 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV34.CConvertDevice.DeviceToV34(Me.m_ResultDevice).Copy
                    V34.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV34.CConvertDevice.DataDataToV34(Me.m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V34.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV34.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(13) = V34

                    V322 = New DRADEVIO.bt.psa.v4.DataObjectV322.CDevice()
                    V322 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV322.CConvertDevice.DeviceToV322(Me.m_ResultDevice).Copy
                    V322.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV322.CConvertDevice.DataDataToV322(Me.m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V322.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV322.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(14) = V322

                    V40 = New DRADEVIO.bt.psa.v4.DataObjectV40.CDevice()
                    V40 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV40.CConvertDevice.DeviceToV40(Me.m_ResultDevice).Copy
                    V40.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV40.CConvertDevice.DataDataToV40(Me.m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V40.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV40.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(15) = V40

                    V32 = New DRADEVIO.bt.psa.v3.DataObjectV32.CDevice()
                    V32 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV32.CConvertDevice.DeviceToV32(Me.m_ResultDevice).Copy
                    V32.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV32.CConvertDevice.DataDataToV32(Me.m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V32.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV32.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(16) = V32

                    V31 = New DRADEVIO.bt.psa.v3.DataObjectV31.CDevice()
                    V31 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV31.CConvertDevice.DeviceToV31(Me.m_ResultDevice).Copy
                    V31.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV31.CConvertDevice.DataDataToV31(Me.m_ResultDevice.DeviceDataB02, m_AppOption).Copy
                    V31.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV31.Address.CAbbr.Convert(Me.m_ResultDevice.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(17) = V31

                    V30 = New DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
                    ' V30 is derived from the V31 object built just above, so it depends on slot
                    ' 17 being converted first.
                    V30 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(V31).Copy
                    V30.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(V31.DeviceDataB02).Copy
                    V30.DeviceDataB02.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V31toV30.Address.CAbbr.Convert(V31.DeviceDataB02.Address.AbbrCollection)
                    Me.m_DeviceDataList(18) = V30

                    V23 = New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
                    ' The chain continues from V30. The V23 and V20 entries get no separate
                    ' abbreviation conversion.
                    V23 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(V30).Copy
                    V23.DeviceDataB02 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(V30.DeviceDataB02).Copy
                    Me.m_DeviceDataList(19) = V23

                    V20 = New DRADEVIO.bt.psa.v2.DataObject.CDevice
                    V20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DeviceToV20(V23).Copy
                    V20.DeviceDataB02 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(V23.DeviceDataB02).Copy
                    Me.m_DeviceDataList(20) = V20

                End If
                ' Each entry's Key is what GetDevice matches against.
                Return Me.m_DeviceDataList
            End Get
            Set(value As DRADEVIO.bt.psa.v2.DataObject.IDevice())
                ' Replaces the cache. Assigning Nothing makes the next read rebuild it from
                ' m_ResultDevice.
                Me.m_DeviceDataList = value
            End Set
        End Property

        ''' <summary>
        ''' A linear search of the cached list that returns the first entry whose Key equals key
        ''' exactly, or Nothing if none does. It reads the field directly, so the list must already
        ''' be built through DeviceDataList.
        ''' </summary>
        Public Function GetDevice(ByVal key As String) As DRADEVIO.bt.psa.v2.DataObject.IDevice Implements IExecutableTask.GetDevice
            Dim data As DRADEVIO.bt.psa.v2.DataObject.IDevice
            For Each data In Me.m_DeviceDataList
                If data.Key().Equals(key) Then
                    Return data
                End If
            Next
            Return Nothing
        End Function

    End Class

End Namespace
