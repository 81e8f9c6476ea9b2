Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

    ''' <summary>
    ''' A job that a plugin hands to the program (confirm the administrator, bulk copy load,
    ''' confirm and write). Execute runs it to the end, raising NextProgress as it goes and TaskEnd
    ''' when it is done; then ExecuteResult, ErrorCode and the data properties tell the outcome.
    ''' </summary>
    Public Interface IExecutableTask

        ''' <summary>
        ''' Why the task failed. The names of one value stand together (see CEnumDefine).
        ''' </summary>
        Enum EErrorCode
            NOERROR = NO_ERROR
            NO_ERROR = 0
            ConnectError = CONNECT
            Connection = CONNECT
            CONECT_ERROR = CONNECT
            Common_CONNECT_ERROR = CONNECT
            EErrorCode_CONNECT = CONNECT
            ERR_CONNECT = CONNECT
            ERROR_CONNECT = CONNECT
            CONNECT = 1
            FAIL_CONNECT = CONNECT
            MFP_CONNECT_ERROR = CONNECT
            TargetCnctFail = CONNECT
            E001 = CONNECT
            Common_LOGIN_ERROR = LOGIN
            EErrorCode_LOGIN = LOGIN
            ERR_LOGIN = LOGIN
            ERROR_LOGIN = LOGIN
            FAIL_LOGIN = LOGIN
            LOGIN_ERROR = LOGIN
            LOGIN = 2
            LoginError = LOGIN
            MFP_LOGIN_ERROR = LOGIN
            TargetLoginFail = LOGIN
            InvalidAccountInfo = LOGIN
            Authentication = LOGIN
            AuthError = LOGIN
            E002 = LOGIN
            CANCEL = UserCancel
            Canceled = UserCancel
            Common_CENCELED_BY_OPERATOR = UserCancel
            UserCancel = 3
            EErrorCode_USER_CANCEL = UserCancel
            ERR_LOAD_USER_CANCEL = UserCancel
            ERROR_USER_CANCEL = UserCancel
            FAIL_USER_CANCEL = UserCancel
            USER_CANCEL = UserCancel
            E013 = UserCancel
            AUTHDATA_ERROR = ConflictAuthData
            AUTHDATAERROR = ConflictAuthData
            AuthenticationDataConflict = ConflictAuthData
            CONFLICT_AUTHDATA = ConflictAuthData
            ConflictAuthData = 4
            EErrorCode_CONFLICT_AUTHDATA = ConflictAuthData
            ERR_LOAD_CONFLICT_AUTH_DATA = ConflictAuthData
            ERROR_AUTH_CONFLICT = ConflictAuthData
            FAIL_CONFLICT_AUTHDATA = ConflictAuthData
            Load_AUTH_CONFLICT_AUTHDATA = ConflictAuthData
            AuthMode = ConflictAuthData
            BulkcopySourceAuth = ConflictAuthData
            DeviceHasNoAuthKind = ConflictAuthData
            AUTH_FUNCTION_IN_LOCAL_FILE_CONFLICT = ConflictAuthData
            ConfRegistUserText = ConflictAuthData
            VALIDATION = ConflictAuthData
            E012 = ConflictAuthData
            AuthenticationServer = ConflictAuthServer
            AUTHSERVER = ConflictAuthServer
            AUTHSERVER_ERROR = ConflictAuthServer
            ConfAuthenticationServer = ConflictAuthServer
            ERR_LOAD_CONFLICT_AUTHSERVER = ConflictAuthServer
            ERROR_AUTHSEVER_CONFLICT = ConflictAuthServer
            FAIL_CONFLICT_AUTHSERVER = ConflictAuthServer
            AuthModeServer = ConflictAuthServer
            ConflictAuthServer = 5
            BulkCopySourceServerAuth = ConflictAuthServer
            DeviceHasAnotherAuthServer = ConflictAuthServer
            AUTHSERVER_IN_LOCAL_FILE_CONFLICT = ConflictAuthServer
            E011 = ConflictAuthServer
            OTHER_ERROR = OTHER
            Another = OTHER
            Common_OTHER_ERROR = OTHER
            EErrorCode_OTHER = OTHER
            ERR_LOAD_OTHER = OTHER
            ERROR_OTHER = OTHER
            OTHER = 6
            FAIL_OTHER = OTHER
            UNDEFINED = OTHER
            Unknown = OTHER
            UnknownError = OTHER
            ExecutionError = OTHER
            FatalError = OTHER
            GetError = OTHER
            System = OTHER
            BULK_COPY_DEST_CONFIRM_LOAD_ERROR = OTHER
            E006 = OTHER
        End Enum

        Event NextProgress(ByVal percentage As Double)
        ''' <summary>
        ''' Raised with True while the task waits for the user (a dialog is open), with False after.
        ''' </summary>
        Event PauseProgress(ByVal pause As Boolean)
        Event TaskEnd()

        Sub Execute()
        ReadOnly Property ExecuteResult() As Boolean
        Property ErrorCode() As EErrorCode
        Property LogFileName() As String
        ''' <summary>
        ''' Owner of the dialogs the task opens.
        ''' </summary>
        Property Parent() As Form
        ''' <summary>
        ''' The data to write (write task), or the data loaded in the v2 format.
        ''' </summary>
        Property Device() As CDevice
        ''' <summary>
        ''' The data loaded, once in each format the plugin converts to.
        ''' </summary>
        Property DeviceDataList() As IDevice()
        ''' <summary>
        ''' The loaded data whose IDevice.Key is key, or Nothing.
        ''' </summary>
        Function GetDevice(ByVal key As String) As IDevice
        Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo

    End Interface

End Namespace
