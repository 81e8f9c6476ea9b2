' Wraps the device OpenAPI SDK calls that the sequence classes share: connecting, logging in,
' locking the device, fetching WSDL files and constraint data, and reading admin, authentication,
' address and box data into the loaded device object. A typical run constructs the object, calls
' Connect, which fills version data into m_targetDevice and checks it, then Login, then the Get*
' groups, and finally Logout and DisConnect. Every SDK wrapper treats an error number of 1 as
' success. On any other value it stores that number in LastSdkError and returns False. The
' Get*Data group methods stop at the first failing step and record a category in LastError.
' Requests and replies are written to the XML log, with passwords replaced by asterisks first.
Imports System.IO
Imports System.Resources
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.SdkLibV23.Logger

Imports Plugin = DRADEVIO.bt.psa.v2.Plugin

Imports Sdk = DRADEVIO.OpenApiSDKv3.Outer
Imports SdkStruct = DRADEVIO.OpenApiSDKv3.Outer.Struct

Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectDevice = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DataObjectConverter = DRADEVIO.bt.psa.v2.SdkLibV23.Converter

Namespace ComSequence
    ''' <summary>Base class contains common actions used in the sequences. </summary>
    Partial Public Class CSdkSequence
#Region "Member Variables"
        ''' <summary>Default Success Message </summary>
        Private m_SuccessMessage As String
        ''' <summary>Default Failure Message </summary>
        Private m_FailureMessage As String
        ''' <summary>StatusCode </summary>
        Protected m_LastSdkError As Integer = 1
        ''' <summary>LastError </summary>
        Protected m_LastError As ESDKLIBERROR = ESDKLIBERROR.NO_ERROR
        ''' <summary>Time out </summary>
        Protected Const TIME_OUT As Integer = 120  '(s)
        ''' <summary>Lock Time out </summary>
        Protected Const LOCK_TIME_OUT As Integer = 60 '(s)
        ''' <summary>Valid range of working day setting is 0~2</summary>
        Protected Const WORKINGDAY_GET_RANGE As Integer = 3
        ''' <summary>Max user registration at onetime</summary>
        Protected Const REGIST_USER_AT_ONE_TIME_MAX As Integer = 100
        ''' <summary>Max create box at onetime</summary>
        Protected Const CREATE_BOX_AT_ONE_TIME_MAX As Integer = 100
        ''' <summary>Create userbox automatic </summary>
        Protected m_CreateUserBoxAuto As Boolean = False
#End Region

#Region "Common Variables"
        ''' <summary>SDK Connection </summary>
        <System.CLSCompliant(False)> _
        Protected m_sdk As Sdk.OpenApiSDKv3_KM
        ''' <summary>LogFolder </summary>
        Protected m_LogFolder As String
        ''' <summary>DataFolder </summary>
        Protected m_DataFolder As String
        ''' <summary>ILogger </summary>
        Protected myLogger As ILogger
        ''' <summary>Login Information </summary>
        Protected m_DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        ''' <summary>Loaded Device </summary>
        Protected m_targetDevice As DataObjectV23.CDevice
        ''' <summary>Loaded Device(Before User Setting) </summary>
        Protected m_BeforeDeviceData As DataObjectDevice.CDeviceData
        ''' <summary>Loaded Device(After User Setting)</summary>
        Protected m_AfterDeviceData As DataObjectDevice.CDeviceData
        ''' <summary>Lasst OAP Error FaultRequest</summary>
        Public LastOapError_FaultRequest As String = ""
        ''' <summary>Lasst OAP Error ErrorDetails</summary>
        Public LastOapError_ErrorDetails As String = ""
#End Region

#Region "Constant Variables"
        Protected Const BACKUP_PASSWORD As String = "BACKUP_PASSWORD_PLACEHOLDER"
        ''' <summary>
        ''' Public and writable, starting at 0, so a caller can change it on each instance.
        ''' </summary>
        Public AFTER_LOGIN_WAIT As Integer = 0
#End Region

#Region "Properties"
        ''' <summary>Serializer Cache </summary>
        Public Shared SerializerChache As New Hashtable()
        ''' <summary>LastStatusCode</summary>
        Public Property LastSdkError() As Integer
            Get
                ' Starts at 1, the value every wrapper here treats as success, so a fresh instance
                ' reports no SDK error.
                Return m_LastSdkError
            End Get
            Set(ByVal value As Integer)
                ' The wrappers assign this only on failure and never reset it on success, so it
                ' holds the error number of the most recent failed SDK call.
                m_LastSdkError = value
            End Set
        End Property
        ''' <summary>LastError </summary>
        Public ReadOnly Property LastSdkErrorString() As String
            Get
                ' Computed on each read by passing the current LastSdkError to
                ' convertComErrorCode, so it always follows the latest stored error number.
                Return convertComErrorCode(Me.LastSdkError)
            End Get
        End Property

        ''' <summary>LastError </summary>
        Public Property LastError() As ESDKLIBERROR
            Get
                ' Holds the category set by the Get*Data group methods when one of their steps
                ' fails. A later success leaves it unchanged, because nothing here sets it back to
                ' NO_ERROR.
                Return m_LastError
            End Get
            Set(ByVal value As ESDKLIBERROR)
                ' Callers and subclasses can overwrite the category, for example to clear it
                ' before starting a new run.
                m_LastError = value
            End Set
        End Property

        ''' <summary>LoadDevice</summary>
        ReadOnly Property LoadDevice() As DataObjectV23.CDevice
            Get
                ' Returns m_targetDevice as it stands. It is Nothing until something assigns it,
                ' and Connect and the Get* methods write their converted results into this object.
                Return CType(m_targetDevice, DataObjectV23.CDevice)
            End Get
        End Property

        ''' <summary>Folder For WsdlCache</summary>
        ReadOnly Property WsdlCacheFolderPath() As String
            Get
                ' Built by plain string joining, so a data folder of C:\data gives
                ' C:\data\WsdlCache. A trailing backslash on the data folder would give a doubled
                ' separator.
                Return m_DataFolder & "\" & "WsdlCache"
            End Get
        End Property
#End Region

        ''' <summary>CSdkSequence Constructor</summary>
        ''' <param name="_LogFolder"></param>
        ''' <param name="_DataFolder"></param>
        ''' <remarks> </remarks>
        Public Sub New(ByVal _LogFolder As String, ByVal _DataFolder As String)

            ' The log folder is stored before the logger is created, because the logger is opened
            ' inside it.
            m_LogFolder = _LogFolder

            '１.LOG機能の設定
            myLogger = New CFileLogger(m_LogFolder, CLogUtility.GetTimeStamp() + ".log")

            ' The data folder is the root for the WSDL cache and for the application certificate
            ' file used by GetAppSSLCertificate.
            m_DataFolder = _DataFolder

            ' Success message from resources
            m_SuccessMessage = CResourceUtility.GetResourceMessage("Log.Success")
            ' Failure message from resources
            m_FailureMessage = CResourceUtility.GetResourceMessage("Log.failure")
        End Sub

        '11.Connect 
        Protected Function Connect(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            'Initialize the SDK
            If m_sdk Is Nothing Then
                ' The SDK object is created only on the first Connect and is reused by later calls
                ' on the same instance.
                m_sdk = New Sdk.OpenApiSDKv3_KM
                ' Initialize runs only when the SDK object is newly created, so reconnecting does
                ' not initialize it a second time.
                m_sdk.Initialize()
            End If

            'Original
            m_DeviceManagementInfo = _DeviceManagementInfo
            ' Clears the OpenAPI error text left from any earlier session, so GetLastOpenApiError
            ' results are never mixed across connections.
            LastOapError_FaultRequest = ""
            LastOapError_ErrorDetails = ""

            'Declare Variables
            Dim iSdkErr As Integer          'Error No
            ' Filled field by field below, then handed to the SDK Connect call.
            Dim stConnectionInf As Sdk.Struct.cConnectionInf
            ' Starts as Nothing; the SDK Connect call fills it with the negotiated communication
            ' data and the device version data.
            Dim stConnectOPData As Sdk.Struct.cConnectOPData = Nothing

            ' Receives the device certificate result in the SSL branch, but the method's return
            ' value does not depend on it.
            Dim _Result As Boolean
            '  1.IP Address Structure
            stConnectionInf.IPAddress = _DeviceManagementInfo.HostAddress
            '  2.Time Out Value Structure
            stConnectionInf.ComInf.TimeOut = TIME_OUT * 1000

            ' Connection credentials come from OpenApiInfo. Login later uses the separate
            ' AdminInfo password.
            stConnectionInf.ComInf.UserName = _DeviceManagementInfo.OpenApiInfo.OpenApiUserName
            stConnectionInf.ComInf.Password = _DeviceManagementInfo.OpenApiInfo.OpenApiPassword

            '  6.Version Information Structure (Target Version 'ALL' )
            stConnectionInf.ComInf.ConnectVersionList.ArraySize = 1
            ' ReDim (0) makes an array with exactly one element, which matches the ArraySize of 1
            ' set just above.
            ReDim stConnectionInf.ComInf.ConnectVersionList.ConnectVersion(0)
            stConnectionInf.ComInf.ConnectVersionList.ConnectVersion(0) = New Sdk.Struct.cConnectVersion
            ' The product ID sent is the device's SysObjectId from the management info.
            stConnectionInf.ComInf.ConnectVersionList.ConnectVersion(0).ProductID = _DeviceManagementInfo.SysObjectId
            ' Together with the next line, this requests protocol version 2.3 for that product.
            stConnectionInf.ComInf.ConnectVersionList.ConnectVersion(0).ProtocolVersion.Major = 2
            stConnectionInf.ComInf.ConnectVersionList.ConnectVersion(0).ProtocolVersion.Minor = 3

            'Mask the password in the log output
            Dim logConnectionInf As Sdk.Struct.cConnectionInf = stConnectionInf
            ' Overwrites the password field of the logged structure with asterisks before
            ' serialization, so the XML log shows the mask. stConnectionInf is the structure sent
            ' to the SDK.
            logConnectionInf.ComInf.Password = "********"
            ' Logged before the call, so a connection that hangs until the 120000 ms timeout (120
            ' s times 1000) still leaves the request in the log.
            myLogger.XmlLog("Connect_In", XmlSerializeToString(logConnectionInf))

            '21.SDK Access Start 1-1.Connect
            Dim iRet As Integer = m_sdk.Connect(stConnectionInf, stConnectOPData, iSdkErr)
            ' The reply is logged whatever the outcome, before any success test.
            myLogger.XmlLog("Connect_Out", XmlSerializeToString(stConnectOPData))


            '   22.Store Communicate Information 
            Dim tmpDeviceVersionInf As Sdk.Struct.cDeviceVersionInf = stConnectOPData.GetDeviceVersionInf

            'Convert the information about the library and driver versions.
            DataObjectConverter.CAdminConverter.SetToDeviceVersionInfFromSdk(tmpDeviceVersionInf, m_targetDevice.DeviceVersionInf)
            ' isTargetOAPVersion reads the DeviceVersionInf that the conversion just above filled,
            ' so that conversion must stay before this test. Both conditions must hold. If the SDK
            ' returns 1 but the device version is not listed, the Else branch stores 1 in
            ' LastSdkError and Connect still returns False.
            If ((iSdkErr = 1) AndAlso (isTargetOAPVersion(m_targetDevice) = True)) Then
                Me.log("Connect", True)
            Else
                ' This branch also runs when only the version check fails, in which case iSdkErr
                ' is 1.
                LastSdkError = iSdkErr
                Me.log("Connect", False)
                Return False
            End If

            'Open API による情報取得のため
            If stConnectOPData.ComInf.Ssl Then
                ' Over SSL the negotiated port is stored in SslPort, and the device certificate is
                ' then fetched into m_targetDevice.
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
                m_DeviceManagementInfo.OpenApiInfo.SslPort = stConnectOPData.ComInf.Port

                '24.Get Device SSL Certificate
                _Result = GetDevSSLCertificate()
            Else
                ' Without SSL the negotiated port goes to Port instead of SslPort, and no
                ' certificate is fetched.
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
                m_DeviceManagementInfo.OpenApiInfo.Port = stConnectOPData.ComInf.Port
            End If

            ' A failed certificate fetch does not change this result; it only shows in the log and
            ' in LastSdkError.
            Return True

        End Function

        '--------------------------------------------------------------------------
        ' isTargetOAPVersion
        ' 説明　：　OAPバージョンチェック
        '　引数　：　Product Version 
        '　戻り値：　Boolean
        '--------------------------------------------------------------------------
        Private Function isTargetOAPVersion(ByVal _Device As DataObjectV23.CDevice) As Boolean

            ' Checks m_targetDevice directly. A missing SupportVersion list gives False, as does
            ' an empty one on the next check.
            If m_targetDevice.DeviceVersionInf.OpenApiVersionInf.SupportVersion Is Nothing Then
                Return False
            End If

            If m_targetDevice.DeviceVersionInf.OpenApiVersionInf.SupportVersion.Count = 0 Then
                Return False
            End If

            ' Only the first entry in the support list is compared; any later entries are ignored.
            Dim tmpVersion As DataObjectDevice.Version.COpenAPISupportVersion = m_targetDevice.DeviceVersionInf.OpenApiVersionInf.SupportVersion(0)
            ' The version is formed as Major.Minor text, so Major 2 and Minor 3 give "2.3". The
            ' test is an exact, case-sensitive string match against CSdkConst.TargetOAPVersions.
            Dim tmpDeviceVersion As String = tmpVersion.ProtocolVersion.Major & "." & tmpVersion.ProtocolVersion.Minor

            For Each oapVersion As String In CSdkConst.TargetOAPVersions
                If oapVersion.Equals(tmpDeviceVersion) Then
                    Return True
                End If
            Next

            ' Reached when no listed version matches, and also when TargetOAPVersions is empty.
            Return False

        End Function

        '1.LastError
        Protected Function GetLastOpenApiError() As Boolean

            'Declare Variables
            Dim stLastOpenAPIError As Sdk.Struct.cLastOpenAPIError

            Dim _Result As Boolean
            '21.SDK Action ｶｽﾀﾑｴﾗｰｻｰﾍﾞｰ

            log("LastSdkErrorCode", True, m_LastSdkError)

            ' This SDK call reports success as a Boolean return value rather than through an error
            ' number, so m_LastSdkError is not changed here.
            _Result = m_sdk.Get_LastOpenAPIError(stLastOpenAPIError)

            myLogger.XmlLog("GetLastOpenApiError", XmlSerializeToString(stLastOpenAPIError))

            If (_Result = True) Then
                ' The fault request and error details are kept in public fields so callers can
                ' show them after a failed sequence. Connect clears them.
                LastOapError_FaultRequest = stLastOpenAPIError.FaultRequest
                LastOapError_ErrorDetails = stLastOpenAPIError.ErrorDetails
                Me.log("GetLastOpenApiErrorWithErrorCode", True, stLastOpenAPIError.ErrorDetails)
            Else
                ' On failure the public fields keep whatever they held before, which after Connect
                ' is empty text.
                Me.log("GetLastOpenApiError", False)
                Return False
            End If

            'Success
            Return True

        End Function

#Region "DisConnect Region"
        '2.Disconnect
        Protected Function DisConnect() As Boolean

            'Declare Variables
            Dim iSdkErr As Integer          'Error No

            Dim _Result As Boolean
            '26.SDK Access 2-1.Disconnect
            _Result = m_sdk.DisConnect(iSdkErr)

            ' Only the error number decides the result; the SDK return value is kept but not
            ' tested.
            If (iSdkErr = 1) Then
                Me.log("DisConnect", True)
                Return True
            Else
                LastSdkError = iSdkErr
                Me.log("DisConnect", False)
                Return False
            End If

        End Function
#End Region

#Region "Other SDK"

        ' 1.Get_AppSSLCertificate
        Protected Function GetAppSSLCertificate() As Boolean

            'Declare Variables
            Dim iSdkErr As Integer          'Error No
            Dim stGetAppSSLCertificate As Sdk.Struct.cGetAppSSLCertificateIPData

            Dim _Result As Boolean

            ' The certificate file path is fixed as Test.cert directly under the data folder, so
            ' each call uses the same file.
            stGetAppSSLCertificate.FileName = m_DataFolder & "\" & "Test.cert"

            myLogger.XmlLog("GetAppSSLCertificate_In", XmlSerializeToString(stGetAppSSLCertificate))

            _Result = m_sdk.Get_AppSSLCertificate(stGetAppSSLCertificate, iSdkErr)

            ' The input structure is logged again after the call, so any fields the SDK filled in
            ' appear in the log.
            myLogger.XmlLog("GetAppSSLCertificate_Out", XmlSerializeToString(stGetAppSSLCertificate))
            If (iSdkErr = 1) Then
                Me.log("GetAppSSLCertificate", True)
                Return True
            Else
                LastSdkError = iSdkErr
                Me.log("GetAppSSLCertificate", False)
                Return False
            End If

        End Function

        ' 2.Get_DevSSLCertificate
        Protected Function GetDevSSLCertificate() As Boolean

            'Declare Variables
            Dim iSdkErr As Integer          'Error No
            Dim stGetDevSSLCertificateOPData As Sdk.Struct.cGetDevSSLCertificateOPData

            Dim _Result As Integer

            ' Called from Connect's SSL branch after the connection is established.
            _Result = m_sdk.Get_DevSSLCertificate(stGetDevSSLCertificateOPData, iSdkErr)

            myLogger.XmlLog("GetDevSSLCertificate_Out", XmlSerializeToString(stGetDevSSLCertificateOPData))

            ' The conversion into AdminDeviceInfo.TbsCertificateInf runs before the error number
            ' is tested, so it happens on failure too, using whatever the output structure holds.
            Dim tmpTbsCertificateInf As Sdk.Struct.cTbsCertificateInf = stGetDevSSLCertificateOPData.tbsCertificateInf

            DataObjectConverter.CAdminConverter.SetToTbsCertificateInfFromSdk(tmpTbsCertificateInf, m_targetDevice.AdminDeviceInfo.TbsCertificateInf)

            '24.Success SSL Certificate Information
            If (iSdkErr = 1) Then
                Me.log("GetDevSSLCertificate", True)
                Return True
            Else
                LastSdkError = iSdkErr
                Me.log("GetDevSSLCertificate", False)
                Return False
            End If

        End Function

#End Region

#Region "Login Region"
        '3.SDK Login
        Protected Function Login(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

            'Declare Variables
            Dim iSdkErr As Integer          'Error No

            ' Both structures start as Nothing; the input is filled below and the output is filled
            ' by the SDK Login call.
            Dim stLoginInf As Sdk.Struct.cLoginInf = Nothing
            Dim stLoginOPData As Sdk.Struct.cLoginOPData = Nothing

            Dim _Result As Boolean

            '2.SDK Access 1-1.Login
            stLoginInf.LoginType = 0 'ログイン種別
            '3.SDK Access stLoginInfを更新

            'Specify the user name  and password for administration.
            stLoginInf.LoginAuthInf.UserEnable = True                                   'ユーザー認証利用有無
            ' User type 1 with an empty user name is sent, and only the administrator password
            ' from AdminInfo identifies the login.
            stLoginInf.LoginAuthInf.User.UserType = 1                                   'ユーザーの種類
            stLoginInf.LoginAuthInf.User.UserName = ""                                  'ユーザー名
            stLoginInf.LoginAuthInf.User.Password = _DeviceManagementInfo.AdminInfo.Password 'パスワード
            ' Track (department) management is switched off for this login.
            stLoginInf.LoginAuthInf.TrackEnable = False                                 '部門管理有無

            'Common UI Setting
            stLoginInf.CommonGUIFlg.UsingCommonGui = 0                                  'コモンGUI使用有無
            stLoginInf.CommonGUIFlg.ShowSaveCheck = False
            stLoginInf.CommonGUIFlg.UserChecked = False
            stLoginInf.CommonGUIFlg.Language = 0

            'Mask the password in the log output
            Dim logLoginInf As Sdk.Struct.cLoginInf = stLoginInf
            ' Same masking as in Connect: the logged copy shows asterisks while stLoginInf,
            ' holding the real password, goes to the SDK.
            logLoginInf.LoginAuthInf.User.Password = "********"
            myLogger.XmlLog("Login_In", XmlSerializeToString(logLoginInf))
            '4.SDKアクセス 2-1.ログイン
            _Result = m_sdk.Login(stLoginInf, stLoginOPData, iSdkErr)
            ' The login reply is logged before the success test, so failed logins are recorded
            ' too.
            myLogger.XmlLog("Login_Out", XmlSerializeToString(stLoginOPData))

            'Success
            If (iSdkErr = 1) Then
                Me.log("Login", True)
                Return True
            Else
                LastSdkError = iSdkErr
                Me.log("Login", False)
                Return False
            End If

        End Function

        '6.Logout
        Protected Function Logout() As Boolean

            'Declare Variables
            Dim iSdkErr As Integer          'Error No

            Dim _Result As Boolean
            '3.SDK Access ｶｽﾀﾑﾛｸﾞｱｳﾄ

            _Result = m_sdk.Logout(iSdkErr)

            ' As with the other wrappers, only the error number is tested.
            If (iSdkErr = 1) Then
                Me.log("Logout", True)
                Return True
            Else
                LastSdkError = iSdkErr
                Me.log("Logout", False)
                Return False
            End If

        End Function
#End Region

#Region "Device Lock Region"

        '4.Enter_DeviceLock
        Protected Function EnterDeviceLock() As Boolean

            'Declare Variables
            Dim iSdkErr As Integer          'Error No

            ' Filled below with a device-wide lock type and a timeout.
            Dim stEnterDeviceLockIPData As Sdk.Struct.cEnterDeviceLockIPData
            Dim _Result As Boolean

            'Lock Type  Device Lock
            stEnterDeviceLockIPData.LockType = Sdk.Struct.eLockType.Device
            'Time Out Value
            stEnterDeviceLockIPData.Timeout = LOCK_TIME_OUT

            ' Only the request is logged, because this call returns no output structure.
            myLogger.XmlLog("EnterDeviceLock", XmlSerializeToString(stEnterDeviceLockIPData))
            '2.Enter_DeviceLock
            _Result = m_sdk.Enter_DeviceLock(stEnterDeviceLockIPData, iSdkErr)

            'Success
            If (iSdkErr = 1) Then
                Me.log("EnterDeviceLock", True)
                Return True
            Else
                LastSdkError = iSdkErr
                Me.log("EnterDeviceLock", False)
                Return False
            End If

        End Function

        '7.Exit_DeviceLock
        Protected Function ExitDeviceLock() As Boolean

            'Declare Variables
            Dim iSdkErr As Integer          'Error No

            Dim _Result As Boolean
            '4.Exit_DeviceLock
            _Result = m_sdk.Exit_DeviceLock(iSdkErr)

            'Success
            If (iSdkErr = 1) Then
                Me.log("ExitDeviceLock", True)
                Return True
            Else
                LastSdkError = iSdkErr
                Me.log("ExitDeviceLock", False)
                Return False
            End If

        End Function

#End Region

#Region "Get_WsdlInf Region"

        '8.Get WSDL
        Protected Function GetWsdlInf() As Boolean

            'Declare Variables
            Dim iSdkErr As Integer          'Error No
            ' Holds the result of each call in the loop below.
            Dim _Result As Boolean
            ' One output structure is reused for every API name in the loop, so after the loop it
            ' holds only the last reply.
            Dim stGetWsdlInfOPData As Sdk.Struct.cGetWsdlInfOPData = Nothing

            ' File are stored to IP address of the folder by IPAddress. 
            Dim _IP As String = m_DeviceManagementInfo.HostAddress
            ' Colons in the host address become underscores so it can be used as a folder name;
            ' for example "fe80::1" becomes "fe80__1".
            If _IP.IndexOf(":") > -1 Then
                _IP = Replace(_IP, ":", "_")
            End If
            ' Each device gets its own cache folder under WsdlCache, named after its host address.
            Dim _Folder As String = Me.WsdlCacheFolderPath & "\" & _IP

            'SDK structures
            Dim stGetWsdlInfIPData As Sdk.Struct.cGetWsdlInfIPData
            ' This empty value is replaced inside the loop by each name from
            ' CSdkConst.SetApiNames.
            stGetWsdlInfIPData.APIName = "" 'All structures will be gotten.
            stGetWsdlInfIPData.WsdlFolderPath = _Folder
            stGetWsdlInfIPData.WSDLSource = "" 'No related any more 
            stGetWsdlInfIPData.WSDLSourceType = 0 'No related any more

            ' The parent cache folder is created first, then the folder for this device.
            ' CreateDirectory would also build missing parents on its own.
            If Not Directory.Exists(Me.WsdlCacheFolderPath) Then
                System.IO.Directory.CreateDirectory(Me.WsdlCacheFolderPath)
            End If
            If Not Directory.Exists(_Folder) Then
                System.IO.Directory.CreateDirectory(_Folder)
            End If

            '4.Get_WsdlInf (Loop)  
            Dim j As Integer = 0
            ' Fetches WSDL data once for each API name; j is 0, so the loop starts at the first
            ' name.
            For i As Integer = j To CSdkConst.SetApiNames.Length - 1
                stGetWsdlInfIPData.APIName = CSdkConst.SetApiNames(i)
                myLogger.XmlLog("GetWsdlInf", XmlSerializeToString(stGetWsdlInfIPData))
                Dim iRet As Integer = m_sdk.Get_WsdlInf(stGetWsdlInfIPData, stGetWsdlInfOPData, iSdkErr)

                ' A per-call failure does not stop the loop; the remaining API names are still
                ' requested.
                If iRet <> 1 Then
                    'guarantee
                End If
            Next

            'Success
            If (iSdkErr = 1) Then
                Me.log("GetWsdlInf", True)
                Return True
            Else
                LastSdkError = iSdkErr
                Me.log("GetWsdlInf", False)
                Return False
            End If

        End Function

#End Region

#Region "GetConstraintsInf"
        Public Function GetConstraintsInf(ByVal _TriggerKey As String) As Boolean

            'Declare Variables
            Dim iSdkErr As Integer          'Error No

            Dim stGetConstraintsInfIPData As Sdk.Struct.cGetConstraintsInfIPData = Nothing
            Dim stGetConstraintsInfOPData As Sdk.Struct.cGetConstraintsInfOPData = Nothing

            ' Constraint data is requested from the device itself, filtered by the trigger key.
            stGetConstraintsInfIPData.ConstraintDataSourceType = Sdk.Struct.eConstraintDataSourceType.Device
            stGetConstraintsInfIPData.TriggerKey = _TriggerKey

            myLogger.XmlLog("GetConstraintsInf_In", XmlSerializeToString(stGetConstraintsInfIPData))
            Dim iRet As Integer = m_sdk.Get_ConstraintsInf(stGetConstraintsInfIPData, stGetConstraintsInfOPData, iSdkErr)
            myLogger.XmlLog("GetConstraintsInf_Out", XmlSerializeToString(stGetConstraintsInfOPData))

            ' The trigger key is passed to the converter as well, which writes into
            ' m_targetDevice.ConstraintsDataList. This runs before the error number is tested, so
            ' it also runs after a failed call.
            DataObjectConverter.CConstraintsConverter.SetToConstraintsListFromSdk(stGetConstraintsInfOPData, m_targetDevice.ConstraintsDataList, _TriggerKey)

            If (iSdkErr = 1) Then
                Me.log("GetConstraintsInf", True)
                Return True
            Else
                LastSdkError = iSdkErr
                Me.log("GetConstraintsInf", False)
                Return False
            End If
        End Function

#End Region


#Region "Convert_WSDL_Parameters Region"
        '9.Convert Name WSDL parameter
        Public Function ConvertSdkToWSDLParameters(ByVal _SDKParaName As String, ByRef WSDLParaName As String) As Boolean

            'Declare Variables
            Dim iSdkErr As Integer   'Error No

            Dim stConvertWSDLParaIPData As Sdk.Struct.cConvertWSDLParaIPData
            Dim stConvertWSDLParaOPData As Sdk.Struct.cConvertWSDLParaOPData

            '2.ConvertWSDLParameters
            stConvertWSDLParaIPData.ConvertType = Sdk.Struct.eConvertWSDLType.Name
            stConvertWSDLParaIPData.SDKParaName = _SDKParaName

            Dim _Result As Boolean
            _Result = m_sdk.Convert_WSDL_Parameters(stConvertWSDLParaIPData, stConvertWSDLParaOPData, iSdkErr)

            'Success
            If (iSdkErr = 1) Then
                Me.log("Convert_WSDL_Parameters", True)
                ' The ByRef output is written only on success; on failure the caller's variable
                ' keeps its previous value.
                WSDLParaName = stConvertWSDLParaOPData.WSDLParaName
                Return True
            Else
                LastSdkError = iSdkErr
                Me.log("Convert_WSDL_Parameters", False)
                Return False
            End If

        End Function

        '10.Convert Name SDK parameter
        Public Function ConvertSdkToWSDLParameters(ByVal _APIName As String, ByVal _WSDLParaName As String, ByRef SDKParaName As String) As Boolean

            'Declare Variables
            Dim iSdkErr As Integer   'Error No

            Dim stConvertWSDLParaIPData As Sdk.Struct.cConvertWSDLParaIPData
            Dim stConvertWSDLParaOPData As Sdk.Struct.cConvertWSDLParaOPData

            '2.Convert WSDL Parameters
            stConvertWSDLParaIPData.ConvertType = Sdk.Struct.eConvertWSDLType.Value
            stConvertWSDLParaIPData.APIName = _APIName
            stConvertWSDLParaIPData.WSDLParaName = _WSDLParaName

            Dim _Result As Boolean
            _Result = m_sdk.Convert_WSDL_Parameters(stConvertWSDLParaIPData, stConvertWSDLParaOPData, iSdkErr)

            'Success
            If (iSdkErr = 1) Then
                Me.log("Convert_WSDL_Parameters", True)
                ' As in the other overload, the output is assigned only when the SDK reports 1.
                SDKParaName = stConvertWSDLParaOPData.SDKParaName
                Return True
            Else
                LastSdkError = iSdkErr
                Me.log("Convert_WSDL_Parameters", False)
                Return False
            End If

        End Function

#End Region

        ''' <summary>
        ''' Runs the common admin reads in a fixed order and stops at the first failure. It returns
        ''' False with a category in LastError, and data read by earlier steps stays in
        ''' m_targetDevice.
        ''' </summary>
        Protected Function GetAdminDataCommon() As Boolean
            '   20-1SupportFunction
            If (GetSupportFunction() = False) Then
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            'Get Network FAX
            'Get Fax Setting for FaxOne (Available for FaxOne only)            
            If GetNetworkFaxSetting() = False Then
                ' A failure here is recorded under the same category as the support-function step.
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            'Get IFax setting (only when the device supports IFax)
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax AndAlso GetIFaxSetting() = False Then
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If

            '   20-2.Option
            If (GetLoadingOption() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            If (GetDeviceGeneral() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            'Alert
            If (GetAlertSetting() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            'Get Status  (Device status category)
            If (GetDeviceStatus() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            'Counter（Management counter category)
            If (GetCounter() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If


            'Get Permanent Setting for Administrator (Administrator only permanent setting category)
            If (GetAdminPermanentSetting() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            'Get System Setting (Administrator only permanent setting category)
            If (GetSystemSetting() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            'Get Date and Time Setting (Administrator only permanent setting category)
            If (GetDateTimeSetting() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            'Get Security Setting(Administrator only permanent setting category)
            If (GetSecuritySetting() = False) Then
                ' Security, operation level and box configuration failures each get their own
                ' category. Most other steps here share GET_OPTION.
                Me.LastError = ESDKLIBERROR.GET_SECURITY
                Return False
            End If

            'Get OperationResetLevel(System)
            If (GetOperationLevelSetting() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPERATION_LEVEL
                Return False
            End If

            'Get BoxConfig
            If (GetBoxConfiguration() = False) Then
                Me.LastError = ESDKLIBERROR.GET_BOX_CONFIG
                Return False
            End If

            'Get ConsumableList
            If (GetConsumableList() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            'Get ControllerInfList
            If (GetControllerInfList() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            'Get CopyConfiguration
            If (GetCopyConfiguration() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            'Get DevicePartsStatus for Main Body
            If (GetDevicePartsStatus() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            'Get PanelSetting for Main Body
            If (GetPanelSetting() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            'Get StorageInf for Main Body
            If GetStorageInf() = False Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            'Get Tsi Setting for FaxOne (Available for FaxOne only)
            If (GetTsiSetting() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            ' Reached only when every step has succeeded.
            Return True
        End Function

        ''' <summary>
        ''' Second admin group, also ordered and stopping at the first failure. DeviceGeneral and
        ''' AdminPermanentSetting are read again even if GetAdminDataCommon already read them.
        ''' </summary>
        Protected Function GetAdminData() As Boolean
            '   20-2.Option
            '   20.04.Add DeviceGeneral　FaxOneではDeviceCommonSettingからDeviceGeneralへ移動
            If (GetDeviceGeneral() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            'Get Permanent Setting for Administrator (Administrator only permanent setting category)
            If (GetAdminPermanentSetting() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            '   20-3.Scan 
            If (GetScanSetting() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            '   20-4.Fax
            If (GetFaxSetting() = False) Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            '   20-5.Power Setting
            If (GetPowerSetting() = False) Then
                ' Power, weekly timer, working day and network failures each set a separate
                ' LastError category; scan and fax failures share GET_OPTION.
                Me.LastError = ESDKLIBERROR.GET_POWER
                Return False
            End If

            '   20-7 WeeklyTimerSetting
            If (GetWeeklyTimerSetting() = False) Then
                Me.LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                Return False
            End If

            '   20-6 WorkingDay
            If (GetWorkingDaySetting() = False) Then
                Me.LastError = ESDKLIBERROR.GET_WORKINGDAY
                Return False
            End If

            ' Get Network Setting
            If (GetNetworkSetting() = False) Then
                Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Reads the authentication capability and settings first, because the public, user and
        ''' track steps below depend on the stored AuthSetting.
        ''' </summary>
        Protected Function GetAuthData() As Boolean

            '   30.Authentication

            If (GetAuthCapability() = False) Then
                Me.LastError = ESDKLIBERROR.GETAUTH_CAPA
                Return False
            End If

            If (GetAuthPermanentSetting() = False) Then
                Me.LastError = ESDKLIBERROR.GETAUTH
                Return False
            End If

            'Get Public User
            If (isPublicOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)) Then
                If (GetPublicUserAuthSetting() = False) Then
                    Me.LastError = ESDKLIBERROR.GETAUTH
                    Return False
                End If
            End If

            'GetAuth User
            Call m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            ' The user collection was cleared just before this test, so when user authentication
            ' is off it ends up empty instead of keeping users from an earlier read.
            If (isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)) Then
                If (GetUserAuthSetting() = False) Then
                    Me.LastError = ESDKLIBERROR.GETAUTH_USER
                    Return False
                End If
                ' User counters are read only after the user settings have succeeded, and have
                ' their own error category.
                If (GetUserCounter() = False) Then
                    Me.LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                    Return False
                End If
            End If

            'Get Auth Track
            Call m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            ' Tracks follow the same pattern as users: the collection is cleared first, filled
            ' only when track management is on, and then the counters are read.
            If (isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting)) Then
                If (GetTrackSetting() = False) Then
                    Me.LastError = ESDKLIBERROR.GETAUTH_TRACK
                    Return False
                End If
                If (GetTrackCounter() = False) Then
                    Me.LastError = ESDKLIBERROR.GETAUTH_TRACK_COUNTER
                    Return False
                End If
            End If

            Return True

        End Function

        ''' <summary>
        ''' Reads the abbreviation and program key configurations and the default jobs first, then
        ''' the abbreviation, group and program key entries, and finally the scan settings. Each
        ''' failure group has its own LastError category.
        ''' </summary>
        Protected Function GetAddressData() As Boolean

            '   40-1.Address Configuration
            If (GetAbbrConfiguration() = False) Then
                Me.LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If
            If (GetProgramKeyConfiguration() = False) Then
                Me.LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If

            '   40-02 DefaultFunctions
            If (GetDefaultScanJob() = False) Then
                Me.LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If
            If (GetDefaultFaxJob() = False) Then
                Me.LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If

            '   40-2.Address Book (Abbr)
            If (GetAbbrAll() = False) Then
                Me.LastError = ESDKLIBERROR.GETABBR
                Return False
            End If

            '   40-5.Group
            If (GetGroupAbbrAll() = False) Then
                Me.LastError = ESDKLIBERROR.GETGROUP
                Return False
            End If

            '   40-3.Program Destination
            If (GetProgramKeyAll() = False) Then
                Me.LastError = ESDKLIBERROR.GETPROGRAM
                Return False
            End If

            '   40-08 DefaultFunctions 
            If (GetScanSetting() = False) Then
                Me.LastError = ESDKLIBERROR.GETSCANSETTING
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Passes the box limit straight through to GetUserBoxList; any failure is reported as
        ''' GET_BOX.
        ''' </summary>
        Protected Function GetBoxData(ByVal _MaxNumberOfBox As Integer) As Boolean
            '   70-1.BoxList
            If (GetUserBoxList(_MaxNumberOfBox) = False) Then
                Me.LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If

            Return True

        End Function

        Protected Function GetBoxConfiguration() As Boolean

            'Declare Variables
            Dim iSdkErr As Integer            'Error No
            Dim stGetBoxConfigurationOPData As Sdk.Struct.cGetBoxConfigurationOPData

            Dim _Result As Integer
            '2.Get_Box_Configuration
            _Result = m_sdk.Get_Box_Configuration(stGetBoxConfigurationOPData, iSdkErr)
            myLogger.XmlLog("GetBoxConfiguration_Out", XmlSerializeToString(stGetBoxConfigurationOPData))

            ' Unlike the certificate and constraint wrappers, this one converts only after a
            ' successful call, so a failure leaves the stored box configuration as it was.
            If (iSdkErr = 1) Then
                Me.log("GetBoxConfiguration", True)
            Else
                LastSdkError = iSdkErr
                Me.log("GetBoxConfiguration", False)
                Return False
            End If

            Dim tmpBoxConfigurationInf As Sdk.Struct.cBoxConfigurationInf = stGetBoxConfigurationOPData.BoxConfiguration
            ' Updates BoxConfigurationInfo in the device's box data from the SDK box
            ' configuration.
            DataObjectConverter.CBoxDataConverter.UpdateBoxConfigurationFromSdk(tmpBoxConfigurationInf, m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo)

            Return True

        End Function

        Protected Function GetConsumableList() As Boolean

            Dim iSdkErr As Integer
            Dim stConsumableListOPData As Sdk.Struct.cGetConsumableListOPData

            'Get the available consumable list
            Dim _Result As Integer = m_sdk.Get_ConsumableList(stConsumableListOPData, iSdkErr)
            myLogger.XmlLog("GetConsumableList_Out", XmlSerializeToString(stConsumableListOPData))

            If (iSdkErr = 1) Then
                Me.log("GetConsumableList", True)
            Else
                LastSdkError = iSdkErr
                Me.log("GetConsumableList", False)
                Return False
            End If

            ' Converts only after success, so a failure leaves AdminDeviceInfo.ConsumableList as
            ' it was.
            DataObjectConverter.CAdminConverter.SetToConsumableListFromSdk(stConsumableListOPData.ConsumableList, m_targetDevice.AdminDeviceInfo.ConsumableList)
            Return True

        End Function

    End Class

End Namespace
