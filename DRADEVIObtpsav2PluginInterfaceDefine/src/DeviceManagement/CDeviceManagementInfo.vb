Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

    ''' <summary>
    ''' One device of the device list, as the program hands it to a plugin.
    ''' </summary>
    Public Class CDeviceManagementInfo

        ''' <summary>
        ''' Why the last access to the device failed. The names of one value stand together (see
        ''' CEnumDefine).
        ''' </summary>
        Public Enum EFaultStatus
            None = 0
            AuthNone = ConflictAuthData
            ERROR_AUTH_PASSWORD = ConflictAuthData
            CONFLICT_AUTHDATA = ConflictAuthData
            AUTHDATA_CONFLICT = ConflictAuthData
            CONFLICT_AUTH_DATA = ConflictAuthData
            AuthenticationDataConflict = ConflictAuthData
            AuthDataError = ConflictAuthData
            NoAuthentication = ConflictAuthData
            NoAuth = ConflictAuthData
            EFaultStatus_NO_AUTHINF = ConflictAuthData
            SIMPLE_AUTHDATA = ConflictAuthData
            SimpleAuthSetting = ConflictAuthData
            ConflictAuthData = 1
            AuthMode = ConflictAuthData
            OLD_AUTH_TYPE = ConflictAuthData
            UnSupportedByLocal = ConflictAuthData
            NotSupportUserAuth = ConflictAuthData
            CHANGE_AUTHSET_ERRER = ConflictAuthData
            CheckNeeded = ConflictAuthData
            BulkcopySourceAuth = ConflictAuthData
            AuthenticationServer = ConflictAuthServer
            AuthenticateServerError = ConflictAuthServer
            ERROR_AUTH_SERVER = ConflictAuthServer
            CONFLICT_AUTH_SERV = ConflictAuthServer
            AUTHSERVER_CONFLICT = ConflictAuthServer
            AUTH_TYPE_SERVER = ConflictAuthServer
            ConflictAuthServer = 2
            AUTH_SERVER = ConflictAuthServer
            AuthModeServer = ConflictAuthServer
            AuthServerSetting = ConflictAuthServer
            BulkCopySourceServerAuth = ConflictAuthServer
            AuthServerError = ConflictAuthServer
            AuthServerFunctionConflict = ConflictAuthServer
            ServerAuthenticated = ConflictAuthServer
            AUTHSERVER_AUTHWAY_ERROR = ConflictAuthServer
            ConflictsProfAuthSetting = ConflictAuthServer
            LogFull = 3
            ERROR_DISK_FULL = LogFull
            ERROR_AUTH_EXSERVER = 4
            NotTargetAuth = 5
            NOT_SUPPORT = 6
            NotSunSNMP = NOT_SUPPORT
            BulkCopyPolicyError = 7
            DeviceLock = 8
            DEVICE_LOCK = DeviceLock
            Connect = 9
            DEVICE_COMUNICATION_ERROR = Connect
            Login = 10
            DEVICE_AUTHENTICATION_ERROR = Login
            BulkCopyConfirmGetDeviceDataError = UNDEFINED_ERROR
            UNDEFINED_ERROR = 11
            OAuthUserInfo = 12
            SADMUserInfo = 13
            ICCardUserInfo = 14
        End Enum

        ''' <summary>
        ''' State of the device in a bulk function: not run yet, running, succeeded, failed.
        ''' </summary>
        Public Enum EResultStatus
            No_Result = None
            Gray = None
            NOT_YET_EXECUTE = None
            Enable = None
            WAITING = None
            READY = None
            None = 0
            RESULT_STATUS_NOTEXECUTE = None
            ACCESSING = RUNNING
            RESULT_STATUS_EXECUTING = RUNNING
            RUNNING = 1
            Complete = Success
            eCompleteSuccess = Success
            NORMAL_END = Success
            Success = 2
            NORMALEND = Success
            NormalExit = Success
            OK = Success
            RESULT_STATUS_NORMAL = Success
            [ERROR] = Failure
            Failed = Failure
            Failure = 3
            Fault = Failure
            ACCESS_ERROR = Failure
            eCompleteError = Failure
            ERROR_END = Failure
            ERRORExit = Failure
            OtherFail = Failure
            RESULT_STATUS_ERROR = Failure
        End Enum

        ''' <summary>
        ''' Index of the device in the device list; -1 for a device that is not in it.
        ''' </summary>
        Public Property KeyIndex As Integer = -1
        Public Property ModelName As String = ""
        Public Property GroupName As String = ""
        Public Property RegisterName As String = ""
        Public Property MacAddress As String = ""
        Public Property ShowOnList As Boolean = True
        Public Property SysObjectId As String = ""
        Public Property SysName As String = ""
        Public Property FWVersion As String = ""
        Public Property IsSelected1 As Boolean = False
        Public Property IsSelected2 As Boolean = False
        Public Property Status As Integer = 0
        Public Property LoadConfigList As New CLoadConfigCollection
        Public Property AccessLimitOn As Boolean = False
        Public Property AccessPermissionList As New CAccessPermissionCollection
        Public Property IsLocalFileManagement As Boolean = False
        Public Property LocalFileName As String = ""
        Public Property AdminInfo As New CAdminInfo
        Public Property OpenApiInfo As New COpenApiInfo
        Public Property SuperRestoreInfo As New CSuperRestoreInfo
        Public Property MarketArea As String = ""
        Public Property FaultStatus As EFaultStatus = EFaultStatus.None
        Public Property ResultStatus As EResultStatus = EResultStatus.None
        ''' <summary>
        ''' Network side of the device: "" or "NW1" for the main network, "NW2" for the second one.
        ''' </summary>
        Public Property TypeOfNetwork As String = ""
        ''' <summary>
        ''' Whether the device takes eight-digit account numbers.
        ''' </summary>
        Public Property CanEightDigit As Boolean = False

        Private myHostAddress As String = ""

        ''' <summary>
        ''' While the device is managed as a local file, this reads as a fixed label; the stored
        ''' address comes back once IsLocalFileManagement is cleared.
        ''' </summary>
        Public Property HostAddress As String
            Get
                If IsLocalFileManagement Then
                    Return "(ローカルファイル管理)"
                End If
                Return myHostAddress
            End Get
            Set(ByVal value As String)
                myHostAddress = value
            End Set
        End Property

        ''' <summary>
        ''' A copy that shares no list or settings object with this one.
        ''' </summary>
        Public Function Copy() As CDeviceManagementInfo
            Dim result As CDeviceManagementInfo = CType(Me.MemberwiseClone(), CDeviceManagementInfo)
            result.LoadConfigList = LoadConfigList.Copy
            result.AccessPermissionList = AccessPermissionList.Copy
            result.AdminInfo = AdminInfo.Copy
            result.OpenApiInfo = OpenApiInfo.Copy
            result.SuperRestoreInfo = SuperRestoreInfo.Copy
            Return result
        End Function

        ''' <summary>
        ''' True when the list has the function and it is to be loaded.
        ''' </summary>
        Public Function IsLoadFunction(ByVal func As CEnumDefine.EFunction) As Boolean
            Dim config As CLoadConfig = LoadConfigList.ItemByFunction(func)
            Return config IsNot Nothing AndAlso config.DoLoad
        End Function

        ''' <summary>
        ''' True when the list has the function and the device's plugin can operate it.
        ''' </summary>
        Public Function CanOperate(ByVal func As CEnumDefine.EFunction) As Boolean
            Dim config As CLoadConfig = LoadConfigList.ItemByFunction(func)
            Return config IsNot Nothing AndAlso config.CanOperate
        End Function

        ''' <summary>
        ''' UNSUPPORTED when the device cannot operate the function; NOTPERMISSION when access is
        ''' limited and the account has no permission for it; else AVAILABLE.
        ''' </summary>
        Public Function GetFunctionStatus(ByVal func As CEnumDefine.EFunction) As CEnumDefine.EFunctionState
            If Not CanOperate(func) Then
                Return CEnumDefine.EFunctionState.UNSUPPORTED
            End If
            If AccessLimitOn Then
                Dim permission As CAccessPermission = AccessPermissionList.ItemByFunction(func)
                If permission Is Nothing OrElse Not permission.HavePermission Then
                    Return CEnumDefine.EFunctionState.NOTPERMISSION
                End If
            End If
            Return CEnumDefine.EFunctionState.AVAILABLE
        End Function

        ''' <summary>
        ''' The device in the form the v2 backup files keep. Functions the backup does not know
        ''' (values above BulkConfigFile) are left out of its lists.
        ''' </summary>
        Public Function ToBackupDeviceManagementInfo() As Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            Dim result As New Backup.MfpData.DeviceManagement.CBackupDeviceManagementInfo
            With result
                .KeyIndex = KeyIndex
                .ModelName = ModelName
                .HostAddress = myHostAddress
                .GroupName = GroupName
                .RegisterName = RegisterName
                .MacAddress = MacAddress
                .ShowOnList = ShowOnList
                .SysObjectId = SysObjectId
                .SysName = SysName
                .FWVersion = FWVersion
                .IsSelected1 = IsSelected1
                .IsSelected2 = IsSelected2
                .Status = Status
                .AccessLimitOn = AccessLimitOn
                .IsLocalFileManagement = IsLocalFileManagement
                .LocalFileName = LocalFileName
                .MarketArea = MarketArea
                .AdminInfo.SavePassword = AdminInfo.SavePassword
                .AdminInfo.Password = AdminInfo.Password
                .OpenApiInfo.IsConnected = OpenApiInfo.IsConnected
                .OpenApiInfo.Port = OpenApiInfo.Port
                .OpenApiInfo.SslPort = OpenApiInfo.SslPort
                .OpenApiInfo.OpenApiUserName = OpenApiInfo.OpenApiUserName
                .OpenApiInfo.OpenApiPassword = OpenApiInfo.OpenApiPassword
                .OpenApiInfo.SaveOpenApiUserPassword = OpenApiInfo.SaveOpenApiUserPassword
                .OpenApiInfo.SSLOn = OpenApiInfo.SSLOn
                .OpenApiInfo.KMNetHttpdOpenAPiUri = OpenApiInfo.KMNetHttpdOpenAPiUri
                .OpenApiInfo.KMNetHttpdOpenAPiSslUri = OpenApiInfo.KMNetHttpdOpenAPiSslUri
            End With
            For Each config As CLoadConfig In LoadConfigList
                If config.FunctionKind <= CEnumDefine.EFunction.BulkConfigFile Then
                    result.LoadConfigList.Add(New Backup.MfpData.DeviceManagement.CLoadConfig(CType(config.FunctionKind, Backup.MfpData.DeviceManagement.CEnumDefine.EFunction)) With {
                        .CanOperate = config.CanOperate, .DoLoad = config.DoLoad, .DoWrite = config.DoWrite,
                        .LastAccessDate = config.LastAccessDate,
                        .LoadOption = CType(config.LoadOption, Backup.MfpData.DeviceManagement.CEnumDefine.ELoadOption)})
                End If
            Next
            For Each permission As CAccessPermission In AccessPermissionList
                If permission.FunctionKind <= CEnumDefine.EFunction.BulkConfigFile Then
                    result.AccessPermissionList.Add(New Backup.MfpData.DeviceManagement.CAccessPermission(CType(permission.FunctionKind, Backup.MfpData.DeviceManagement.CEnumDefine.EFunction), permission.HavePermission))
                End If
            Next
            Return result
        End Function

    End Class

End Namespace
