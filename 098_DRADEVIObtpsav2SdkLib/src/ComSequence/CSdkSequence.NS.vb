' Drives one device session through the OpenAPI SDK. Connect creates and initializes the SDK
' object on first use, opens the connection and copies the device version data; every other call
' here reuses that object, so Connect must run first. Each SDK wrapper builds an input structure,
' logs input and output as XML, and treats a return code of 1 as success; any other code is stored
' in LastSdkError and the wrapper returns False. Results are converted into the m_targetDevice
' model, some before the success check and some only after it. The Get...Data methods chain many
' getters, stop at the first failure and set LastError to a code for the failed stage.
Imports System.IO
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.SdkLib.ComSequence
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports DRADEVIO.bt.psa.v2.SdkLib.Logger
Imports DRADEVIO.bt.psa.v2.SdkLib.Converter
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Version
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Box
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminInfo

Namespace ComSequence

    Partial Public Class CSdkSequence


        '########################################################################################################
        ' Constants and enums & Structs
        '########################################################################################################
#Region "Constant and enums & structures"

#End Region

        '########################################################################################################
        ' Member variables
        '########################################################################################################
#Region "Member variables"
        ''' <summary>
        ''' Starts at 1, the code every wrapper here treats as success, so LastSdkError reads as
        ''' success until a wrapper stores a failing code.
        ''' </summary>
        Protected m_LastSdkError As Integer = 1 '最後に実行したSDKファンクションのリターンコード
        Protected m_LastError As ESDKLIBERROR = ESDKLIBERROR.NO_ERROR
        Protected m_CreateUserBoxAuto As Boolean = False

        Protected Const TIME_OUT As Int32 = 120
        Protected Const LOCK_TIME_OUT As Int32 = 60
        Protected Const WORKINGDAY_GET_RANGE As Int32 = 3
        Protected Const REGIST_USER_AT_ONE_TIME_MAX As Int32 = 100
        Protected Const CREATE_BOX_AT_ONE_TIME_MAX As Int32 = 100


        Protected m_LogFolder As String
        ''' <summary>
        ''' Base folder for files this class writes: the WSDL cache folders and the application
        ''' certificate file both go below it.
        ''' </summary>
        Protected m_DataFolder As String
        ''' <summary>
        ''' Filled by GetLastOpenApiError when the SDK reports its last error. Connect resets both
        ''' fields to empty, so details from an earlier connection never carry over.
        ''' </summary>
        Public LastOapError_FaultRequest As String = ""
        Public LastOapError_ErrorDetails As String = ""

        Public AFTER_LOGIN_WAIT As Integer = 0
        ''' <summary>
        ''' Shared by every instance of the class, so entries added through one sequence are visible
        ''' to all the others.
        ''' </summary>
        Public Shared SerializerChache As New Hashtable

#End Region

        '########################################################################################################
        ' Properties
        '########################################################################################################
#Region "properties"
        Public Property LastSdkError() As Integer
            Get
                Return m_LastSdkError
            End Get
            Set(ByVal value As Integer)
                m_LastSdkError = value
            End Set
        End Property
        ''' <summary>
        ''' Text form of LastSdkError, produced by convertComErrorCode from whatever code the last
        ''' failing wrapper stored.
        ''' </summary>
        Public ReadOnly Property LastSdkErrorString() As String
            Get
                Return convertComErrorCode(LastSdkError)
            End Get
        End Property
        Public Property LastError() As ESDKLIBERROR
            Get
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                m_LastError = value
            End Set
        End Property

        ''' <summary>
        ''' Exposes the device model that Connect and the getters fill through their conversion
        ''' calls.
        ''' </summary>
        Public ReadOnly Property LoadDevice() As CDevice
            Get
                Return m_targetDevice
            End Get
        End Property
        ''' <summary>
        ''' Root of the per-host WSDL caches; GetWsdlInf adds one subfolder per host address below
        ''' it.
        ''' </summary>
        Public ReadOnly Property WsdlCacheFolderPath As String
            Get
                Return m_DataFolder + "\WsdlCache"
            End Get
        End Property

#End Region

        '########################################################################################################
        ' Methods
        '########################################################################################################
#Region "Methods"
        'Constructor
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)
            m_LogFolder = _LogFolder
            ' Each instance opens its own log file in the given folder, named by the timestamp
            ' taken at construction.
            myLogger = New CFileLogger(m_LogFolder, CLogUtility.GetTimeStamp + ".log")
            m_DataFolder = _DataFolder
            ' The success and failure texts are loaded from resources once per instance, here.
            m_SuccessMessage = CResourceUtility.GetResourceMessage("Log.Success")
            m_FailureMessage = CResourceUtility.GetResourceMessage("Log.failure")
        End Sub

        'Connect
        Protected Function Connect(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            ' The SDK object is created and initialized only on the first Connect. Later Connects
            ' on the same instance reuse it, and every other wrapper assumes it already exists.
            If m_sdk Is Nothing Then
                m_sdk = New OpenApiSDKv3.Outer.OpenApiSDKv3_KM
                m_sdk.Initialize()

            End If

            ' Kept for later calls. GetWsdlInf takes its host address from here, and this
            ' connection's SSL flag and port are written back into its OpenApiInfo.
            m_DeviceManagementInfo = _DeviceManagementInfo

            LastOapError_FaultRequest = ""
            LastOapError_ErrorDetails = ""

            Dim connectionInf As cConnectionInf
            Dim retInt As Integer
            Dim opData As cConnectOPData
            opData = New cConnectOPData()
            connectionInf = New cConnectionInf()

            connectionInf.IPAddress = _DeviceManagementInfo.HostAddress

            connectionInf.ComInf.TimeOut = 120000

            connectionInf.ComInf.UserName = _DeviceManagementInfo.OpenApiInfo.OpenApiUserName
            connectionInf.ComInf.Password = _DeviceManagementInfo.OpenApiInfo.OpenApiPassword

            ' ArraySize is set to 1 to match the one-element array built next. That single entry
            ' asks for protocol 2.0 for the device's product ID.
            connectionInf.ComInf.ConnectVersionList.ArraySize = 1

            ' One-element array (upper bound 0); its single entry is created explicitly before its
            ' fields are set.
            connectionInf.ComInf.ConnectVersionList.ConnectVersion = New cConnectVersion(0) {}
            connectionInf.ComInf.ConnectVersionList.ConnectVersion(0) = New cConnectVersion()

            connectionInf.ComInf.ConnectVersionList.ConnectVersion(0).ProductID = _DeviceManagementInfo.SysObjectId
            connectionInf.ComInf.ConnectVersionList.ConnectVersion(0).ProtocolVersion.Major = 2
            connectionInf.ComInf.ConnectVersionList.ConnectVersion(0).ProtocolVersion.Minor = 0

            Dim logConnectionInf As cConnectionInf = connectionInf
            logConnectionInf.ComInf.Password = "********"
            myLogger.XmlLog("Connect_In", XmlSerializeToString(logConnectionInf))
            Dim sdkRet As Integer = m_sdk.Connect(connectionInf, opData, retInt)
            myLogger.XmlLog("Connect_Out", XmlSerializeToString(opData))

            'SDK→BT(機器構成情報)変換
            Dim ret As Boolean
            ' The version data is converted before the return code is checked, so m_targetDevice
            ' holds whatever the SDK returned even when the connection fails. isTargetOAPVersion
            ' below reads this converted data.
            SetToDeviceVersionInfFromSdk(opData.GetDeviceVersionInf, m_targetDevice.DeviceVersionInf)

            ' Success needs both a return code of 1 and an accepted protocol version. If the code
            ' is 1 but the version is not accepted, LastSdkError receives 1, the success code, so
            ' only the False return marks the version mismatch.
            If retInt = 1 AndAlso isTargetOAPVersion(m_targetDevice) Then
                log("Connect", True)
            Else
                LastSdkError = retInt
                log("Connect", False)
                Return False
            End If

            ' The port the connection used is stored as the SSL port or the plain port, depending
            ' on the SSL flag. The device certificate is fetched only for SSL connections. Connect
            ' returns True whatever that fetch reports, though a failing fetch still sets
            ' LastSdkError.
            If opData.ComInf.Ssl Then
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
                m_DeviceManagementInfo.OpenApiInfo.SslPort = opData.ComInf.Port
                ret = GetDevSSLCertificate()
            Else
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
                m_DeviceManagementInfo.OpenApiInfo.Port = opData.ComInf.Port
            End If
            Return True
        End Function

        ''' <summary>
        ''' Takes the first supported version in m_targetDevice's converted version data and formats
        ''' it as Major.Minor, for example Major 2 and Minor 0 give "2.0". That text is compared
        ''' with each entry of CSdkConst.TargetOAPVersions. A missing or empty list returns False.
        ''' </summary>
        Private Function isTargetOAPVersion(ByVal _Device As CDevice) As Boolean
            If m_targetDevice.DeviceVersionInf.OpenApiVersionInf.SupportVersion Is Nothing Then Return False
            If m_targetDevice.DeviceVersionInf.OpenApiVersionInf.SupportVersion.Count = 0 Then Return False

            Dim cuser As Device.Version.COpenAPISupportVersion = m_targetDevice.DeviceVersionInf.OpenApiVersionInf.SupportVersion(0)
            Dim versionString As String = cuser.ProtocolVersion.Major & "." & cuser.ProtocolVersion.Minor

            For Each targetVal As String In CSdkConst.TargetOAPVersions
                If targetVal.Equals(versionString) Then
                    Return True
                End If
            Next
            Return False
        End Function
        '機能：SDKのLastError情報を取得する
        Protected Function GetLastOpenApiError() As Boolean
            ' Logs the stored LastSdkError first, then asks the SDK for its last OpenAPI error. On
            ' success the fault request and error details are copied into the public fields. On
            ' failure those fields keep their previous values and False is returned.
            Dim LastOapError As New cLastOpenAPIError
            Dim sdkres As Boolean
            log("LastSdkErrorCode", True, m_LastSdkError)
            sdkres = m_sdk.Get_LastOpenAPIError(LastOapError)
            myLogger.XmlLog("GetLastOpenApiError", XmlSerializeToString(LastOapError))
            If sdkres = True Then
                LastOapError_FaultRequest = LastOapError.FaultRequest
                LastOapError_ErrorDetails = LastOapError.ErrorDetails
                log("GetLastOpenApiErrorWithErrorCode", True, LastOapError.ErrorDetails)
            Else
                log("GetLastOpenApiError", False)
                Return False
            End If
            Return True
        End Function
        ''' <summary>
        ''' Asks the SDK to write the application certificate to Test.cert in the data folder. The
        ''' input structure is logged a second time after the call, so the log shows it as it stands
        ''' after the SDK returns.
        ''' </summary>
        Protected Function GetAppSSLCertificate() As Boolean
            Dim retInt As Integer
            Dim getAppSSLCerificateInf As New cGetAppSSLCertificateIPData

            getAppSSLCerificateInf.FileName = m_DataFolder + "\Test.cert"
            myLogger.XmlLog("GetAppSSLCertificate_In", XmlSerializeToString(getAppSSLCerificateInf))
            Dim retbool As Boolean = m_sdk.Get_AppSSLCertificate(getAppSSLCerificateInf, retInt)
            myLogger.XmlLog("GetAppSSLCertificate_Out", XmlSerializeToString(getAppSSLCerificateInf))
            If retInt = 1 Then
                log("GetAppSSLCertificate", True)
            Else
                LastSdkError = retInt
                log("GetAppSSLCertificate", False)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Fetches the certificate of the connected device; Connect calls this only when the
        ''' connection uses SSL.
        ''' </summary>
        Protected Function GetDevSSLCertificate() As Boolean
            Dim retInt As Integer
            Dim getDevSSLCerificateOp As New cGetDevSSLCertificateOPData
            Dim retbool As Integer
            retbool = m_sdk.Get_DevSSLCertificate(getDevSSLCerificateOp, retInt)
            myLogger.XmlLog("GetDevSSLCertificate_Out", XmlSerializeToString(getDevSSLCerificateOp))

            ' The certificate fields are converted into AdminDeviceInfo before the return code is
            ' checked, so they are overwritten even when the call fails.
            SetToTbsCertificateInfFromSdk(getDevSSLCerificateOp.tbsCertificateInf, m_targetDevice.AdminDeviceInfo.TbsCertificateInf)

            If retInt = 1 Then
                log("GetDevSSLCertificate", True)
            Else
                LastSdkError = retInt
                log("GetDevSSLCertificate", False)
                Return False
            End If
            Return True
        End Function

        'Login
        Protected Function Login(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            Dim retInt As Integer
            Dim opData As New cLoginInf
            Dim ipData As New cLoginOPData

            ' Logs in as administrator: user type ADMIN with an empty user name and only the admin
            ' password. Track login is disabled and the common GUI is off.
            opData.LoginType = OpenApiSDKv3.Outer.Struct.eLoginType.ByAdministratorUser

            opData.LoginAuthInf.UserEnable = True
            opData.LoginAuthInf.User.UserType = OpenApiSDKv3.Outer.Struct.eComUserType.ADMIN
            opData.LoginAuthInf.User.UserName = ""
            opData.LoginAuthInf.User.Password = _DeviceManagementInfo.AdminInfo.Password
            opData.LoginAuthInf.TrackEnable = False

            opData.CommonGUIFlg.UsingCommonGui = OpenApiSDKv3.Outer.Struct.eComGUIUsing.[False]
            opData.CommonGUIFlg.ShowSaveCheck = False
            opData.CommonGUIFlg.UserChecked = False
            opData.CommonGUIFlg.Language = OpenApiSDKv3.Outer.Struct.eComGUILanguage.[DEFAULT]

            Dim logData As cLoginInf = opData
            logData.LoginAuthInf.User.Password = "********"
            myLogger.XmlLog("Login_In", XmlSerializeToString(logData))
            ' The request goes in as the first argument, and the second argument is logged after
            ' the call as the SDK's output; only retInt decides success.
            Dim retbool As Boolean = m_sdk.Login(opData, ipData, retInt)

            myLogger.XmlLog("Login_Out", XmlSerializeToString(ipData))
            If retInt = 1 Then
                log("Login", True)
            Else
                LastSdkError = retInt
                log("Login", False)
                Return False
            End If
            Return True
        End Function

        'Logout
        Protected Function Logout() As Boolean
            Dim retInt As Integer
            Dim retbool As Boolean
            retbool = m_sdk.Logout(retInt)
            If retInt = 1 Then
                log("Logout", True)
            Else
                LastSdkError = retInt
                log("Logout", False)
                Return False
            End If
            Return True
        End Function

        'DisConnect
        Protected Function DisConnect() As Boolean
            ' Closes the connection opened by Connect. The SDK object itself stays, so a later
            ' Connect on this instance reuses it without initializing again.
            Dim retInt As Integer
            Dim retbool As Boolean
            retbool = m_sdk.DisConnect(retInt)
            If retInt = 1 Then
                log("DisConnect", True)
            Else
                LastSdkError = retInt
                log("DisConnect", False)
                Return False
            End If
            Return True
        End Function

        'EnterDeviceLock
        Protected Function EnterDeviceLock() As Boolean
            Dim retInt As Integer
            Dim opData As New cEnterDeviceLockIPData
            opData.LockType = OpenApiSDKv3.Outer.Struct.eLockType.RW
            ' The lock is requested as read-write, with LOCK_TIME_OUT (60) as its timeout value.
            opData.Timeout = LOCK_TIME_OUT
            myLogger.XmlLog("EnterDeviceLock", XmlSerializeToString(opData))
            Dim retbool As Boolean = m_sdk.Enter_DeviceLock(opData, retInt)
            If retInt = 1 Then
                log("EnterDeviceLock", True)
            Else
                LastSdkError = retInt
                log("EnterDeviceLock", False)
                Return False
            End If
            Return True
        End Function

        'ExitDeviceLock
        Protected Function ExitDeviceLock() As Boolean
            Dim retInt As Integer
            Dim retbool As Boolean = m_sdk.Exit_DeviceLock(retInt)
            If retInt = 1 Then
                log("ExitDeviceLock", True)
            Else
                LastSdkError = retInt
                log("ExitDeviceLock", False)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Fetches WSDL data from the device into a per-host cache folder under
        ''' WsdlCacheFolderPath, with one request per API name.
        ''' </summary>
        Protected Function GetWsdlInf() As Boolean

            Dim retInt As Integer
            Dim retbool As Integer
            Dim opData As New cGetWsdlInfOPData
            Dim ipData As cGetWsdlInfIPData

            ' Addresses that include a port become folder names by replacing each colon with an
            ' underscore, for example "host:8080" becomes "host_8080". Each host and port pair
            ' then gets its own cache folder.
            Dim ipAddressForDirectory As String = m_DeviceManagementInfo.HostAddress
            'ポート番号を含むIPアドレス形式の場合、「:」を「_」に置換して保持
            If ipAddressForDirectory.IndexOf(":") > -1 Then
                ipAddressForDirectory = Replace(ipAddressForDirectory, ":", "_")
            End If

            Dim fullPath As String = WsdlCacheFolderPath + "\" + ipAddressForDirectory
            ipData.APIName = ""

            ipData.WsdlFolderPath = fullPath

            'DataFolderにWSDLCacheを作成
            ipData.WSDLSource = ""
            ipData.WSDLSourceType = OpenApiSDKv3.Outer.Struct.eWSDLSourceType.Device

            ' The cache root and the host folder are both created when absent, before the SDK is
            ' pointed at the host folder.
            If Directory.Exists(WsdlCacheFolderPath) = False Then
                Directory.CreateDirectory(WsdlCacheFolderPath)
            End If
            If Directory.Exists(fullPath) = False Then
                Directory.CreateDirectory(fullPath)
            End If

            ' One request is made per name in CSdkConst.SetApiNames, reusing the same input and
            ' output structures, and only the last request's return code is checked after the
            ' loop. With an empty list no request is made, retInt stays 0, and the method returns
            ' False with LastSdkError set to 0.
            For i As Integer = 0 To CSdkConst.SetApiNames.Length - 1
                ipData.APIName = CSdkConst.SetApiNames(i)
                myLogger.XmlLog("GetWsdlInf", XmlSerializeToString(ipData))
                retbool = m_sdk.Get_WsdlInf(ipData, opData, retInt)
            Next
            If retInt = 1 Then
                log("GetWsdlInf", True)
            Else
                LastSdkError = retInt
                log("GetWsdlInf", False)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Reads device constraints for one trigger key; the key is both sent to the SDK and used
        ''' to file the converted result.
        ''' </summary>
        Public Function GetConstraintsInf(ByVal _TriggerKey As String) As Boolean
            Dim retInt As Integer
            Dim ipData As New cGetConstraintsInfIPData
            Dim opData As New cGetConstraintsInfOPData

            ipData.ConstraintDataSourceType = OpenApiSDKv3.Outer.Struct.eConstraintDataSourceType.Device
            ipData.TriggerKey = _TriggerKey
            myLogger.XmlLog("GetConstraintsInf_In", XmlSerializeToString(ipData))
            Dim retbool As Integer = m_sdk.Get_ConstraintsInf(ipData, opData, retInt)
            myLogger.XmlLog("GetConstraintsInf_Out", XmlSerializeToString(opData))

            ' The output is converted into ConstraintsDataList under the trigger key before the
            ' return code is checked, so a failed call still passes its output to the conversion.
            SetToConstraintsListFromSdk(opData, m_targetDevice.ConstraintsDataList, _TriggerKey)

            If retInt = 1 Then
                log("GetConstraintsInf", True)
            Else
                LastSdkError = retInt
                log("GetConstraintsInf", False)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Maps an SDK parameter name to its WSDL name. WSDLParaName is assigned only when the SDK
        ''' returns 1 and stays unchanged on failure.
        ''' </summary>
        Public Function ConvertSdkToWSDLParameters(ByVal _SDKParaName As String, ByRef WSDLParaName As String) As Boolean
            Dim sdkRet As Integer
            Dim ipData As New cConvertWSDLParaIPData
            Dim opData As New cConvertWSDLParaOPData

            ipData.ConvertType = eConvertWSDLType.SDK2WSDL
            ipData.SDKParaName = _SDKParaName

            Dim retbool As Boolean = m_sdk.Convert_WSDL_Parameters(ipData, opData, sdkRet)
            If sdkRet = 1 Then
                log("Convert_WSDL_Parameters", True)
                WSDLParaName = opData.WSDLParaName
            Else
                LastSdkError = sdkRet
                log("Convert_WSDL_Parameters", False)
                Return False
            End If
            Return True

        End Function
        ''' <summary>
        ''' This overload converts the other way: from a WSDL parameter name within the given API to
        ''' the SDK name. SDKParaName is assigned only on success.
        ''' </summary>
        Public Function ConvertSdkToWSDLParameters(ByVal _APIName As String, ByVal _WSDLParaName As String, ByRef SDKParaName As String) As Boolean
            Dim sdkRet As Integer
            Dim ipData As New cConvertWSDLParaIPData
            Dim opData As New cConvertWSDLParaOPData

            ipData.ConvertType = eConvertWSDLType.WSDL2SDK
            ipData.APIName = _APIName
            ipData.WSDLParaName = _WSDLParaName

            Dim retbool As Boolean = m_sdk.Convert_WSDL_Parameters(ipData, opData, sdkRet)
            If sdkRet = 1 Then
                log("Convert_WSDL_Parameters", True)
                SDKParaName = opData.SDKParaName
            Else
                LastSdkError = sdkRet
                log("Convert_WSDL_Parameters", False)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Runs the getters in a fixed order and stops at the first failure, so later parts of the
        ''' device model keep their old values. Most failures map to GET_OPTION; the support
        ''' function, security, operation level and box configuration steps have their own codes.
        ''' </summary>
        Protected Function GetAdminDataCommon() As Boolean
            If GetSupportFunction() = False Then
                LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If
            If GetLoadingOption() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If GetDeviceGeneral() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If GetAlertSetting() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If GetDeviceStatus() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If GetCounter() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            If GetAdminPermanentSetting() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            'タイマーグループと休日のマップを作成する
            If GetSystemSetting() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            If GetDateTimeSetting() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            If GetSecuritySetting() = False Then
                LastError = ESDKLIBERROR.GET_SECURITY
                Return False
            End If

            If GetOperationLevelSetting() = False Then
                LastError = ESDKLIBERROR.GET_OPERATION_LEVEL
                Return False
            End If

            If GetBoxConfiguration() = False Then
                LastError = ESDKLIBERROR.GET_BOX_CONFIG
                Return False
            End If

            If GetConsumableList() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            If GetControllerInfList() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            If GetCopyConfiguration() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            If GetDevicePartsStatus() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            If GetPanelSetting() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            If GetStorageInf() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            If GetTsiSetting() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Same stop-at-first-failure chain for general, permanent, scan, fax, power, timer,
        ''' working day and network data. Power, weekly timer, working day and network failures get
        ''' their own LastError codes; the rest use GET_OPTION.
        ''' </summary>
        Protected Function GetAdminData() As Boolean
            If GetDeviceGeneral() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If GetAdminPermanentSetting() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            If GetScanSetting() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If GetFaxSetting() = False Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If


            If GetPowerSetting() = False Then
                LastError = ESDKLIBERROR.GET_POWER
                Return False
            End If
            If GetWeeklyTimerSetting() = False Then
                LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                Return False
            End If
            If GetWorkingDaySetting() = False Then
                LastError = ESDKLIBERROR.GET_WORKINGDAY
                Return False
            End If
            If GetNetworkSetting() = False Then
                LastError = ESDKLIBERROR.GET_NETWORKSETTING
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' The capability and permanent settings are read first, and only then are the flags in
        ''' AuthSetting inspected to decide which further reads run.
        ''' </summary>
        Protected Function GetAuthData() As Boolean

            'Authentication Capability
            If GetAuthCapability() = False Then
                LastError = ESDKLIBERROR.GETAUTH_CAPA
                Return False
            End If
            'Authentication PermanentSetting
            If GetAuthPermanentSetting() = False Then
                LastError = ESDKLIBERROR.GETAUTH
                Return False
            End If
            ' Browser Login Setting
            If isPublicOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                If GetPublicUserAuthSetting() = False Then
                    LastError = ESDKLIBERROR.GETAUTH
                    Return False
                End If
            End If

            ' The user list is cleared before the condition, so when user authentication is off
            ' the collection ends up empty rather than keeping users from an earlier read. The
            ' track list below is cleared the same way.
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            '1-n. Begin
            If isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = True Then

                'Get user Authentication Settings
                If GetUserAuthSetting() = False Then
                    LastError = ESDKLIBERROR.GETAUTH_USER
                    Return False
                End If

                'Get user counter
                If GetUserCounter() = False Then
                    LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                    Return False
                End If
            End If

            m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = True Then

                'Get Track Authentication Settings
                If GetTrackSetting() = False Then
                    LastError = ESDKLIBERROR.GETAUTH_TRACK
                    Return False
                End If

                'Get Track counter
                If GetTrackCounter() = False Then
                    LastError = ESDKLIBERROR.GETAUTH_TRACK_COUNTER
                    Return False
                End If
            End If

            '1-n. End

            Return True
        End Function

        ''' <summary>
        ''' Reads the configurations first, then all abbreviation, group and program key entries,
        ''' then the scan setting. The four configuration steps share GETCONFIG, and each later step
        ''' has its own LastError code.
        ''' </summary>
        Protected Function GetAddressData() As Boolean

            'Get abbr configuration
            If GetAbbrConfiguration() = False Then
                LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If
            'Get program key configuration
            If GetProgramKeyConfiguration() = False Then
                LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If
            'Get Default scan job
            If GetDefaultScanJob() = False Then
                LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If
            'Get Default fax job
            If GetDefaultFaxJob() = False Then
                LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If
            'Get Abbr all
            If GetAbbrAll() = False Then
                LastError = ESDKLIBERROR.GETABBR
                Return False
            End If
            'Get Group abbr all
            If GetGroupAbbrAll() = False Then
                LastError = ESDKLIBERROR.GETGROUP
                Return False
            End If
            'Get Program key all
            If GetProgramKeyAll() = False Then
                LastError = ESDKLIBERROR.GETPROGRAM
                Return False
            End If
            ''<-- Get Scan settings for E-mail full Address flg
            If GetScanSetting() = False Then
                LastError = ESDKLIBERROR.GETSCANSETTING
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' The box limit is passed straight to GetUserBoxList, and any failure there becomes
        ''' GET_BOX.
        ''' </summary>
        Protected Function GetBoxData(ByVal _MaxNumberOfBox As Integer) As Boolean
            'Get Box All
            If GetUserBoxList(_MaxNumberOfBox) = False Then
                LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If
            Return True
        End Function

        '機能： BoxConfigを取得する。
        '説明：デバイスからBoxConfig情報を取得する。
        Protected Function GetBoxConfiguration() As Boolean
            Dim retInt As Integer
            Dim opData As New cGetBoxConfigurationOPData
            Dim retbool As Integer
            retbool = m_sdk.Get_Box_Configuration(opData, retInt)
            myLogger.XmlLog("GetBoxConfiguration_Out", XmlSerializeToString(opData))

            If retInt = 1 Then
                log("GetBoxConfiguration", True)
            Else
                LastSdkError = retInt
                log("GetBoxConfiguration", False)
                Return False
            End If

            ' Unlike GetDevSSLCertificate or GetConstraintsInf, the box configuration is converted
            ' only after a successful call, so a failure leaves BoxConfigurationInfo unchanged.
            UpdateBoxConfigurationFromSdk(opData.BoxConfiguration, m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo)

            Return True
        End Function

        '機能： consumableを取得する。
        '説明：デバイスからconsumable情報を取得する。
        Protected Function GetConsumableList() As Boolean
            Dim retInt As Integer
            Dim opData As New cGetConsumableListOPData
            Dim retbool As Integer
            retbool = m_sdk.Get_ConsumableList(opData, retInt)
            myLogger.XmlLog("GetConsumableList_Out", XmlSerializeToString(opData))
            If retInt = 1 Then
                log("GetConsumableList", True)
            Else
                LastSdkError = retInt
                log("GetConsumableList", False)
                Return False
            End If

            ' Also converted only after success, so a failing call leaves
            ' AdminDeviceInfo.ConsumableList as it was.
            SetToConsumableListFromSdk(opData.ConsumableList, m_targetDevice.AdminDeviceInfo.ConsumableList)

            Return True
        End Function

#End Region

    End Class
End Namespace
