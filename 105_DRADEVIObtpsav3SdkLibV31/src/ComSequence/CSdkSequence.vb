' Wraps the device OpenAPI SDK object m_sdk for one target device, turning each SDK call into a
' Boolean result and recording failures in shared error state. Connect creates and initializes
' m_sdk on first use and must run before any other wrapper, since every wrapper calls m_sdk.
' Connect also fills m_targetDevice.DeviceVersionInf and the connection details in
' m_DeviceManagementInfo that later steps read. Every wrapper treats an sdkError of 1 as success;
' any other value is copied into LastSdkError and logged, and the method returns False. The
' Get...Data methods chain many per-setting readers in a fixed order, stop at the first failure
' and set LastError to a category code that tells the caller which group failed.
Option Strict On
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Logger
Imports DRADEVIO.bt.psa.v3.SdkLibV31.Converter

Namespace ComSequence
    Partial Public Class CSdkSequence
        Public Const OPENAPI_ERROR_OverInspectLogLimit As String = "GeneralOverInspectLogLimit"

        '----------------------------------------------------------------------
        '変数定義
        '----------------------------------------------------------------------
        Private m_SuccessMessage As String
        ''' <summary>
        ''' Both messages are read once from resources in the constructor and kept for the lifetime
        ''' of the instance.
        ''' </summary>
        Private m_FailureMessage As String
        ''' <summary>
        ''' Starts at 1, the same value the SDK calls report for success, so before any failure
        ''' LastSdkError reads as a success code. Wrappers overwrite it only on failure, so it keeps
        ''' the last failing code even after later successful calls.
        ''' </summary>
        Protected m_LastSdkError As Integer = 1                                                     'Openapiの直近のエラー情報
        ''' <summary>
        ''' Set by the Get...Data chains to say which group of reads failed; the methods here never
        ''' reset it to NO_ERROR, so it is meaningful only after one of them returns False.
        ''' </summary>
        Protected m_LastError As ESDKLIBERROR = ESDKLIBERROR.NO_ERROR                               '切で定義しているエラー番号を設定する
        ''' <summary>
        ''' Filled with the ErrorDetails text of the SDK's last OpenAPI error by
        ''' GetLastOpenApiError, through the LastOpenAPIErrorDetail property.
        ''' </summary>
        Protected m_LastOpenApiError As String = ""                                                 '故障解析用の追加エラー
        Protected m_CreateUserBoxAuto As Boolean = False

        '----------------------------------------------------------------------
        '定数定義
        '----------------------------------------------------------------------
        Protected Const TIME_OUT As Integer = 120
        Protected Const LOCK_TIME_OUT As Integer = 60
        Protected Const WORKINGDAY_GET_RANGE As Integer = 3
        Protected Const REGIST_USER_AT_ONE_TIME_MAX As Integer = 100 ' One time number of user registration max
        Protected Const CREATE_BOX_AT_ONE_TIME_MAX As Integer = 100 'Can setup maximum number of User boxes for every configuration registration

        '----------------------------------------------------------------------
        'プロパティ定義
        '----------------------------------------------------------------------
        Public Property LastSdkError() As Integer
            Get
                Return m_LastSdkError
            End Get
            Set(ByVal Value As Integer)
                m_LastSdkError = Value
            End Set
        End Property

        Public ReadOnly Property LastSdkErrorString() As String
            Get
                ' Derived on every read from LastSdkError, so it follows the most recent failing
                ' SDK code; the text itself comes from convertComErrorCode.
                Return convertComErrorCode(LastSdkError)
            End Get
        End Property

        Public Property LastError() As ESDKLIBERROR
            Get
                Return m_LastError
            End Get
            Set(ByVal Value As ESDKLIBERROR)
                m_LastError = Value
            End Set
        End Property

        ''' <summary>
        ''' Written by GetLastOpenApiError with the SDK's error detail text; callers may also set it
        ''' directly.
        ''' </summary>
        Public Property LastOpenAPIErrorDetail() As String
            Get
                Return m_LastOpenApiError
            End Get
            Set(ByVal Value As String)
                m_LastOpenApiError = Value
            End Set
        End Property

        Public ReadOnly Property LoadDevice() As CDevice
            Get
                ' Exposes the device object that Connect, the SSL and constraint readers and the
                ' Get...Data chains write into; it is only as current as the last call that filled
                ' it.
                Return m_targetDevice
            End Get
        End Property

        Public ReadOnly Property WsdlCacheFolderPath() As String
            Get
                ' WSDL cache root under the data folder; GetWsdlInf adds one subfolder per host
                ' beneath it.
                Return Me.m_DataFolder + "\WsdlCache"
            End Get
        End Property

#Region "コンストラクタ"
        '''--------------------------------------------------
        '''概要 :　コンストラクタ
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <param name="_LogFolder">ログファイルフォルダパス</param>
        '''--------------------------------------------------
        Public Sub New(ByVal _LogFolder As String, _DataFolder As String)
            MyBase.New()
            '変数初期化
            m_LogFolder = _LogFolder
            ' Each instance gets its own log file in the log folder, named from
            ' CLogUtility.GetTimeStamp with a .log extension; all XmlLog output of the wrappers
            ' goes through this logger.
            myLogger = New CFileLogger(m_LogFolder, CLogUtility.GetTimeStamp() + ".log")
            m_DataFolder = _DataFolder

            ' The SDK object is not created here; Connect creates it on first use.
            m_SuccessMessage = CResourceUtility.GetResourceMessage("Log.Success")
            m_FailureMessage = CResourceUtility.GetResourceMessage("Log.failure")
        End Sub
#End Region

#Region "コネクション関連"
#Region "OpenApiライブラリ Connect呼び出し処理"
        '''--------------------------------------------------
        '''概要 :　Openapiライブラリ Connect呼び出し処理
        '''            _DeviceManagementInfoよりSDK呼び出し用接続情報を作成しデバイス接続を行う
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">デバイス接続情報(IPアドレス、ユーザー名、パスワード)　実行前にinisialize()行うこと</param>
        ''' <returns>true:成功/false:失敗</returns>
        '''--------------------------------------------------
        Protected Function Connect(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            'OpenApiインスタンス作成
            If m_sdk Is Nothing Then
                ' Created and initialized only on the first Connect; later Connect calls on the
                ' same instance reuse the existing SDK object without calling Initialize again,
                ' and DisConnect does not release it.
                m_sdk = New OpenApiSDKv3_KM()
                m_sdk.Initialize()
            End If

            ' Stored so that later steps, such as GetWsdlInf and the SSL branch below, read and
            ' update this same connection info object.
            m_DeviceManagementInfo = _DeviceManagementInfo

            ' Clears the details left by an earlier GetLastOpenApiError so they never describe a
            ' previous connection.
            LastOapError_FaultRequest = ""
            LastOapError_ErrorDetails = ""
            ' Fresh input and output objects on each call, so no data from an earlier connect
            ' carries over into the request.
            Dim cnInf As New cConnectionInf
            Dim opData As New cConnectOPData
            Dim SdkError As Integer = 0
            'APIのconnect()を実行
            cnInf.IPAddress = _DeviceManagementInfo.HostAddress '接続対象のIPアドレスをセット
            ' TIME_OUT is multiplied by 1000 before it goes to the SDK, so the value passed is
            ' 120000; LOCK_TIME_OUT in EnterDeviceLock is passed without this scaling.
            cnInf.ComInf.TimeOut = TIME_OUT * 1000
            cnInf.ComInf.UserName = _DeviceManagementInfo.OpenApiInfo.OpenApiUserName
            cnInf.ComInf.Password = _DeviceManagementInfo.OpenApiInfo.OpenApiPassword
            '本バージョン上げるた情報の追加
            cnInf.ComInf.ConnectVersionList.ArraySize = 1
            ReDim cnInf.ComInf.ConnectVersionList.ConnectVersion(0)
            cnInf.ComInf.ConnectVersionList.ConnectVersion(0) = New cConnectVersion()
            cnInf.ComInf.ConnectVersionList.ConnectVersion(0).ProductID = _DeviceManagementInfo.SysObjectId
            cnInf.ComInf.ConnectVersionList.ConnectVersion(0).ProtocolVersion.Major = 3
            cnInf.ComInf.ConnectVersionList.ConnectVersion(0).ProtocolVersion.Minor = 1

            Dim logInf As cConnectionInf = cnInf
            ' The password is replaced before serializing so the Connect_In log shows asterisks
            ' instead of the real value.
            logInf.ComInf.Password = "********"
            myLogger.XmlLog("Connect_In", XmlSerializeToString(logInf))
            ' The Integer return value is not checked; success is judged only from SdkError.
            Dim retC As Integer = m_sdk.Connect(cnInf, opData, SdkError)
            myLogger.XmlLog("Connect_Out", XmlSerializeToString(opData))

            ' Version info is copied into m_targetDevice before the error check, so it is updated
            ' even when the connect fails, and isTargetOAPVersion below relies on it being filled
            ' first. m_targetDevice must already be set when Connect is called.
            CAdminConverter.SetToDeviceVersionInfFromSdk(opData.GetDeviceVersionInf, m_targetDevice.DeviceVersionInf)

            ' Success needs both an SdkError of 1 and a supported protocol version. If the SDK
            ' succeeds but no version matches, LastSdkError receives 1, the success code, so such
            ' a False result carries no SDK error code.
            If SdkError = 1 AndAlso isTargetOAPVersion(m_targetDevice) = True Then
                log("Connect", True)
            Else
                LastSdkError = SdkError
                log("Connect", False)
                Return False
            End If
            'SSLオフの端末だと、証明書を取ることが出来ないのにチェックしていたので、
            'SSL処理が必要といわれた、SSLONでチェック
            If opData.ComInf.Ssl = True Then
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
                m_DeviceManagementInfo.OpenApiInfo.SslPort = opData.ComInf.Port
                ' The certificate result is not checked, so Connect still returns True when
                ' GetDevSSLCertificate fails; that failure shows only in LastSdkError and the log.
                Dim retGetDevSSLCert As Boolean = GetDevSSLCertificate()
            Else
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
                m_DeviceManagementInfo.OpenApiInfo.Port = opData.ComInf.Port
            End If
            ' Reached only after a successful, version-checked connect; the SSL branch above
            ' cannot turn the result to False.
            Return True

        End Function

        ''' <summary>
        ''' 対象のOpenAPIバージョンかどうかチェックする関数
        ''' </summary>
        ''' <param name="_Device">チェック対象device</param>
        ''' <returns>True:対応OpenAPIバージョン/False:非対応OpenAPIバージョン</returns>
        ''' <remarks>更新履歴　2013/04/05：新規作成</remarks>
        Private Function isTargetOAPVersion(ByVal _Device As CDevice) As Boolean

            ' Reads the version list of m_targetDevice, which Connect has just filled; the _Device
            ' argument is not consulted. A list that is Nothing or empty means no supported
            ' version.
            If Me.m_targetDevice.DeviceVersionInf.OpenApiVersionInf.SupportVersion Is Nothing Then
                Return False
            End If
            If Me.m_targetDevice.DeviceVersionInf.OpenApiVersionInf.SupportVersion.Count = 0 Then
                Return False
            End If
            For ver As Integer = 0 To m_targetDevice.DeviceVersionInf.OpenApiVersionInf.SupportVersion.Count - 1
                Dim targetOAP As DataObjectV31.Device.Version.COpenAPISupportVersion = m_targetDevice.DeviceVersionInf.OpenApiVersionInf.SupportVersion(ver)
                ' Builds a Major.Minor string for each supported version; for example Major 3 and
                ' Minor 1 give "3.1", and the method returns True on the first such string found
                ' in CSdkConst.TargetOAPVersions. The match is an exact, case-sensitive string
                ' comparison.
                Dim target As String = targetOAP.ProtocolVersion.Major & "." & targetOAP.ProtocolVersion.Minor
                For Each target_oap As String In CSdkConst.TargetOAPVersions
                    If target_oap.Equals(target) Then
                        Return True
                    End If
                Next
            Next

            Return False

        End Function

        Protected Function GetLastOpenApiError() As Boolean
            Dim info As New cLastOpenAPIError

            ' Logs the current LastSdkError before asking the SDK for details, so the log pairs
            ' the code with the detail text that follows.
            log("LastSdkErrorCode", True, Me.m_LastSdkError)

            ' On success the request and detail text are kept in the public fields and mirrored
            ' into LastOpenAPIErrorDetail; on failure those fields keep their earlier values.
            Dim ret As Boolean = m_sdk.Get_LastOpenAPIError(info)
            myLogger.XmlLog("GetLastOpenApiError", XmlSerializeToString(info))
            If ret Then
                LastOapError_FaultRequest = info.FaultRequest
                LastOapError_ErrorDetails = info.ErrorDetails
                LastOpenAPIErrorDetail = LastOapError_ErrorDetails
                log("GetLastOpenApiErrorWithErrorCode", True, info.ErrorDetails)
            Else
                log("GetLastOpenApiError", False)
                Return False
            End If
            Return True
        End Function
#End Region
#Region "SSL関連"
        '''--------------------------------------------------
        '''概要 :　SDK呼び出し 　システムSSL証明書作成処理
        '''            システムSSL証明書Openapi呼び出し
        '''            その際、会社等SSL証明書は作成していないので、作成時にまず作成処理必要
        '''
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        '''--------------------------------------------------
        Protected Function GetAppSSLCertificate() As Boolean
            Dim sdkError As Integer = 0
            Dim inData As New cGetAppSSLCertificateIPData
            ' Fixed file name under the data folder, so every call targets the same certificate
            ' path.
            inData.FileName = m_DataFolder + "\Test.cert"

            myLogger.XmlLog("GetAppSSLCertificate_In", XmlSerializeToString(inData))

            'openapiの証明書取得実行
            Dim ret As Boolean = CBool(m_sdk.Get_AppSSLCertificate(inData, sdkError))
            ' There is no separate output object, so the input object is logged again after the
            ' call to show any change the SDK made to it. The SDK's Boolean result is not used;
            ' only sdkError decides success.
            myLogger.XmlLog("GetAppSSLCertificate_Out", XmlSerializeToString(inData))

            '戻り値が1ならば正常終了
            If sdkError = 1 Then
                log("GetAppSSLCertificate", True)
            Else
                LastSdkError = sdkError
                log("GetAppSSLCertificate", False)
                Return False
            End If
            Return True
        End Function

        '''--------------------------------------------------
        '''概要 :　SDK呼び出し 　システムSSL証明書作成処理
        '''            システムSSL証明書Openapi呼び出し
        '''            その際、会社等SSL証明書は作成していないので、作成時にまず作成処理必要
        '''
        ''' <summary>
        '''
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        '''--------------------------------------------------
        Protected Function GetDevSSLCertificate() As Boolean
            Dim sdkError As Integer = 0
            Dim inData As New cGetDevSSLCertificateOPData

            'openapiの証明書取得実行
            Dim ret As Integer = m_sdk.Get_DevSSLCertificate(inData, sdkError)
            myLogger.XmlLog("GetDevSSLCertificate_Out", XmlSerializeToString(inData))

            ' Certificate data is copied into AdminDeviceInfo before the error check, so the
            ' target device is updated even when sdkError is not 1.
            CAdminConverter.SetToTbsCertificateInfFromSdk(inData.tbsCertificateInf, m_targetDevice.AdminDeviceInfo.TbsCertificateInf)

            '戻り値が1ならば正常終了
            If sdkError = 1 Then
                log("GetDevSSLCertificate", True)
            Else
                LastSdkError = sdkError
                log("GetDevSSLCertificate", False)
                Return False
            End If
            Return True
        End Function
#End Region

#Region "ログイン・ログアウト処理"
        '''--------------------------------------------------
        '''概要 :　OpenApiライブラリ　Login処理呼び出し
        '''            _DeviceManagementInfoよりSDK呼び出し用認証情報(Administrator)を作成しデバイスに対しVIEW系の権限で
        '''            ログインを行う
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">デバイス接続情報(IPアドレス、Administrator、認証パスワード)</param>
        ''' <returns>true:成功/false:失敗</returns>
        '''--------------------------------------------------
        Protected Function Login(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
            Dim sdkError As Integer = 0

            Dim inData As New cLoginInf
            Dim outData As New cLoginOPData
            '入力データセット
            inData.LoginType = eLoginType.COMMON_INTERFACE
            inData.LoginAuthInf.UserEnable = True
            inData.LoginAuthInf.User.UserType = eComUserType.ADMIN_USER
            inData.LoginAuthInf.User.UserName = ""
            inData.LoginAuthInf.User.Password = _DeviceManagementInfo.AdminInfo.Password
            inData.LoginAuthInf.TrackEnable = False
            inData.CommonGUIFlg.UsingCommonGui = eComGUIUsing.NO_USING
            inData.CommonGUIFlg.ShowSaveCheck = False
            inData.CommonGUIFlg.UserChecked = False
            inData.CommonGUIFlg.Language = eComGUILanguage.NOT_SELECT

            Dim logInData As cLoginInf = inData
            ' Masked before serializing so the password does not appear in the Login_In log entry.
            logInData.LoginAuthInf.User.Password = "********"
            myLogger.XmlLog("Login_In", XmlSerializeToString(logInData))

            'openapiのログイン実行
            Dim output As Boolean = CBool(m_sdk.Login(inData, outData, sdkError))
            ' Only sdkError decides success; the converted SDK return value is discarded.
            myLogger.XmlLog("Login_Out", XmlSerializeToString(outData))

            '戻り値が1ならば正常終了
            If sdkError = 1 Then
                log("Login", True)
            Else
                LastSdkError = sdkError
                log("Login", False)
                Return False
            End If
            Return True
        End Function

        '''--------------------------------------------------
        '''概要 :　OpenApiライブラリ　Logout処理呼び出し
        '''            ログアウト実行
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        '''--------------------------------------------------
        Protected Function Logout() As Boolean
            Dim sdkError As Integer = 0
            'openapiのログアウト実行
            Dim ret As Boolean = CBool(m_sdk.Logout(sdkError))
            '戻り値が１ならば正常終了
            If sdkError = 1 Then
                log("Logout", True)
            Else
                LastSdkError = sdkError
                log("Logout", False)
                Return False
            End If
            Return True
        End Function

        '''--------------------------------------------------
        '''概要 :　OpenApiライブラリ　DisConnect処理呼び出し
        '''            実行
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        '''--------------------------------------------------
        Protected Function DisConnect() As Boolean
            Dim sdkError As Integer = 0
            'openapiのDisConnect実行
            Dim ret As Boolean = CBool(m_sdk.DisConnect(sdkError))
            '戻り値が１ならば正常終了
            If sdkError = 1 Then
                log("DisConnect", True)
            Else
                LastSdkError = sdkError
                log("DisConnect", False)
                Return False
            End If
            Return True
        End Function

#End Region
#End Region

#Region "装置ロック・解除処理"
        '''--------------------------------------------------
        '''概要 :　OpenApiライブラリ　＿装置ロック開始処理呼び出し
        '''            _DeviceManagementInfoよりSDK呼び出し用認証情報(OpenApiInfo)を作成しデバイスに対しログインを行う
        '''            ログイン権限は、Enterライブラリは引数で受け取ったsetApiNamesが持っている権限で行っている。
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        '''--------------------------------------------------
        Protected Function EnterDeviceLock() As Boolean
            Dim sdkError As Integer = 0
            Dim inData As cEnterDeviceLockIPData
            ' Requests a lock of type SAP_PLUGIN_LOCK with LOCK_TIME_OUT passed as 60, unscaled,
            ' unlike the connect timeout.
            inData.LockType = eLockType.SAP_PLUGIN_LOCK
            inData.Timeout = LOCK_TIME_OUT
            myLogger.XmlLog("EnterDeviceLock", XmlSerializeToString(inData))
            Dim ret As Boolean = CBool(m_sdk.Enter_DeviceLock(inData, sdkError))
            '戻り値が1ならば正常終了
            If sdkError = 1 Then
                log("EnterDeviceLock", True)
            Else
                LastSdkError = sdkError
                log("EnterDeviceLock", False)
                Return False
            End If
            Return True
        End Function
        '''--------------------------------------------------
        '''概要 :　OpenApiライブラリ　＿装置ロック解除処理呼び出し
        '''            _DeviceManagementInfoよりSDK呼び出し用認証情報(OpenApiInfo)を作成しデバイスに対しログインを行う
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        '''--------------------------------------------------
        Protected Function ExitDeviceLock() As Boolean

            Dim sdkError As Integer = 0
            ' Releases the lock taken by EnterDeviceLock; no lock data is passed, only the error
            ' code comes back.
            Dim ret As Boolean = CBool(m_sdk.Exit_DeviceLock(sdkError))
            '戻り値が1ならば正常終了
            If sdkError = 1 Then
                log("ExitDeviceLock", True)
            Else
                LastSdkError = sdkError
                log("ExitDeviceLock", False)
                Return False
            End If
            Return True
        End Function
#End Region

#Region "WSDL取得"
        '''--------------------------------------------------
        '''概要 :　OpenApiライブラリ Wsdl取得処理呼び出し
        '''            内部より持つ
        '''            全APIのWSDL情報を取得する。
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        '''--------------------------------------------------
        Protected Function GetWsdlInf() As Boolean
            Dim sdkError As Integer = 0
            Dim targetIP As String
            Dim inData As cGetWsdlInfIPData
            Dim outData As New cGetWsdlInfOPData
            targetIP = m_DeviceManagementInfo.HostAddress
            ' Colons cannot appear in Windows folder names, so each colon in the host address
            ' becomes an underscore; for example a host written as a:b uses the cache folder
            ' WsdlCache\a_b.
            If targetIP.IndexOf(":") > -1 Then
                targetIP = Replace(targetIP, ":", "_")
            End If

            Dim ret As Integer
            ' One cache folder per host keeps WSDL files from different devices apart.
            Dim cacheFolder As String = Me.WsdlCacheFolderPath & "\" & targetIP

            inData.APIName = ""
            inData.WsdlFolderPath = cacheFolder
            inData.WSDLSource = ""
            inData.WSDLSourceType = eWSDLSourceType.DEVICE_SOURCE

            ' Both the cache root and the host folder exist before the SDK is asked to write WSDL
            ' files into cacheFolder.
            If Not System.IO.Directory.Exists(Me.WsdlCacheFolderPath) Then
                System.IO.Directory.CreateDirectory(Me.WsdlCacheFolderPath)
            End If
            If Not System.IO.Directory.Exists(cacheFolder) Then
                System.IO.Directory.CreateDirectory(cacheFolder)
            End If
            ' Fetches the WSDL of each API named in CSdkConst.SetApiNames in turn, reusing inData
            ' and outData. The per-call return value is not acted on and the loop never stops
            ' early, so only the sdkError left by the last API's call decides the result below.
            For i As Integer = 0 To CSdkConst.SetApiNames.Length - 1
                inData.APIName = CSdkConst.SetApiNames(i)
                myLogger.XmlLog("GetWsdlInf", XmlSerializeToString(inData))
                ret = m_sdk.Get_WsdlInf(inData, outData, sdkError)
                If ret = 1 Then
                Else
                End If
            Next

            '戻り値が１ならば正常終了
            If sdkError = 1 Then
                log("GetWsdlInf", True)
            Else
                LastSdkError = sdkError
                log("GetWsdlInf", False)
                Return False
            End If
            Return True
        End Function
#End Region

#Region "制約情報の取得"
        '''--------------------------------------------------
        '''概要 :　OpenApiライブラリ 制約情報の取得
        '''            _DeviceManagementInfoからSDK呼び出し用パラメータを作成しOpenApiSDK_KMのGet_Constraints()を行う
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        '''--------------------------------------------------
        Public Function GetConstraintsInf(ByVal _TriggerKey As String) As Boolean
            Dim sdkError As Integer = 0
            Dim inData As New cGetConstraintsInfIPData
            Dim outData As New cGetConstraintsInfOPData

            ' Constraints are read from the device itself, filtered by the caller's trigger key.
            inData.ConstraintDataSourceType = eConstraintDataSourceType.DEVICE_SOURCE
            inData.TriggerKey = _TriggerKey
            myLogger.XmlLog("GetConstraintsInf_In", XmlSerializeToString(inData))

            ' The return value is not checked; success is judged from sdkError after the
            ' conversion below.
            Dim ret As Integer = m_sdk.Get_ConstraintsInf(inData, outData, sdkError)
            myLogger.XmlLog("GetConstraintsInf_Out", XmlSerializeToString(outData))

            '制約リスト設定
            CConstraintsConverter.SetToConstraintsListFromSdk(outData, m_targetDevice.ConstraintsDataList, _TriggerKey)

            ' The constraints list is converted into m_targetDevice.ConstraintsDataList under
            ' _TriggerKey before this check, so it is written even when the call fails.
            If sdkError = 1 Then
                log("GetConstraintsInf", True)
            Else
                LastSdkError = sdkError
                log("GetConstraintsInf", False)
                Return False
            End If
            Return True
        End Function
#End Region

#Region "WSDLパラメータ名変換"
        '''--------------------------------------------------
        '''概要 :　WSDLパラメータ名変換処理:コンバータにて呼び出し
        '''            内部より持つ
        '''            WSDL変換パラメータ取得関数
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        '''--------------------------------------------------
        Public Function ConvertSdkToWSDLParameters(ByVal _SDKParaName As String, ByRef WSDLParaName As String) As Boolean

            Dim sdkError As Integer = 0
            Dim inData As New cConvertWSDLParaIPData
            Dim outData As New cConvertWSDLParaOPData
            ' Converts an SDK parameter name to its WSDL name. WSDLParaName is assigned only on
            ' success, so on False the caller's variable keeps whatever it held before.
            inData.ConvertType = eConvertWSDLType.WSDL_PARAMETER
            inData.SDKParaName = _SDKParaName
            Dim ret As Boolean = CBool(m_sdk.Convert_WSDL_Parameters(inData, outData, sdkError))

            '戻り値が１ならば正常終了
            If sdkError = 1 Then
                log("Convert_WSDL_Parameters", True)
                WSDLParaName = outData.WSDLParaName
            Else
                LastSdkError = sdkError
                log("Convert_WSDL_Parameters", False)
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Reverse direction of the overload above: given an API name and a WSDL parameter name it
        ''' returns the SDK parameter name, and SDKParaName is left unchanged on failure.
        ''' </summary>
        Public Function ConvertSdkToWSDLParameters(ByVal _APIName As String, ByVal _WSDLParaName As String, ByRef SDKParaName As String) As Boolean

            Dim sdkError As Integer = 0
            Dim inData As New cConvertWSDLParaIPData
            Dim outData As New cConvertWSDLParaOPData
            inData.ConvertType = eConvertWSDLType.SDK_PARAMETER
            inData.APIName = _APIName
            inData.WSDLParaName = _WSDLParaName
            Dim ret As Boolean = CBool(m_sdk.Convert_WSDL_Parameters(inData, outData, sdkError))
            If sdkError = 1 Then
                log("Convert_WSDL_Parameters", True)
                SDKParaName = outData.SDKParaName
            Else
                LastSdkError = sdkError
                log("Convert_WSDL_Parameters", False)
                Return False
            End If
            Return True
        End Function
#End Region

#Region "装置設定情報取得"
        '''--------------------------------------------------
        '''概要 :　機種毎取得処理まとめ
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        '''--------------------------------------------------
        Protected Function GetAdminDataCommon() As Boolean
            'SupportFunction
            If Not GetSupportFunction() Then
                ' Each reader below runs only if every earlier one succeeded; the first failure
                ' sets LastError and ends the chain, leaving later data unread.
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If
            If Not GetNetworkFaxSetting() Then
                'FaxSettings
                Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                Return False
            End If
            ' The IFax read is skipped when the device data says IFax is not supported, and the
            ' chain then continues with the next reader.
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
                If Not GetIFaxSetting() Then
                    'SetIFaxSettings
                    Me.LastError = ESDKLIBERROR.GET_SUPPORTFUNCTION
                    Return False
                End If
            End If
            If Not GetLoadingOption() Then
                'LoadingOption
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If Not GetDeviceGeneral() Then
                'DeviceControl/General
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If Not GetAlertSetting() Then
                'DeviceAdminSetting/PermanentSetting/DeviceControl/AlertSetting
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If Not GetDeviceStatus() Then
                'TemporarySetting/DeviceControl/Status
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If Not GetCounter() Then
                'TemporarySetting/DeviceControl/Counter
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If Not GetAdminPermanentSetting() Then
                'PermanentSetting/SystemSetting(reference AdminDeviceSetting)
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If Not GetSystemSetting() Then
                'PermanentSetting/SystemSetting
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If Not GetDateTimeSetting() Then
                'PermanentSetting/SystemSetting
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If Not GetSecuritySetting() Then
                'Security
                Me.LastError = ESDKLIBERROR.GET_SECURITY
                Return False
            End If
            If Not GetOperationLevelSetting() Then
                'OperationLevel
                Me.LastError = ESDKLIBERROR.GET_OPERATION_LEVEL
                Return False
            End If
            If Not GetBoxConfiguration() Then
                'BoxConfiguration
                Me.LastError = ESDKLIBERROR.GET_BOX_CONFIG
                Return False
            End If

            ' From the consumable list to the TSI read a failure sets GET_OPTION. Only
            ' GetAuthDeviceSetting returns False without setting LastError.
            If Not GetConsumableList() Then
                'ConsumablesList
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If Not GetControllerInfList() Then
                'ControllerInfList
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If Not GetCopyConfiguration() Then
                'CopyConfiguration
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If Not GetDevicePartsStatus() Then
                'DevicePartsStatus
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If Not GetPanelSetting() Then
                'PanelSetting
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If Not GetStorageInf() Then
                'Storages
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If Not GetTsiSetting() Then
                'TsiSetting
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If Not GetReferLicenceSetting() Then
                'StorageInfの後
                Me.LastError = ESDKLIBERROR.GET_REFERLICENCESETTING
                Return False
            End If
            ' The same reader runs in GetAuthData, where a failure is tagged
            ' GETAUTH_DEVICESETTING.
            If Not GetAuthDeviceSetting() Then
                'GetAuthDeviceSetting
                Return False
            End If
            Return True
        End Function

        '''--------------------------------------------------
        '''概要 :　機種毎取得処理まとめ
        ''' <summary>
        '''
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        '''--------------------------------------------------
        Protected Function GetAdminData() As Boolean

            ' A shorter chain that also reads the general control and permanent settings; as in
            ' GetAdminDataCommon, the first failure sets LastError and ends the call.
            If Not GetDeviceGeneral() Then
                'ControlGeneral
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If Not GetAdminPermanentSetting() Then
                'PermanentSetting/SystemSetting
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If Not GetScanSetting() Then
                'ScanSetting
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            ' LoadDeviceInfo(LoadConfig.optDevice opDevXXX型の配列)のFaxSettingsでは変換処理が必要
            If Not GetFaxSetting() Then
                'FaxSetting
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            ' Power, weekly timer, working day, licence and network reads each have their own
            ' LastError code, unlike the GET_OPTION group above.
            If Not GetPowerSetting() Then
                'PowerSetting
                Me.LastError = ESDKLIBERROR.GET_POWER
                Return False
            End If
            If Not GetWeeklyTimerSetting() Then
                'WeeklyTimerSetting
                Me.LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                Return False
            End If
            If Not GetWorkingDaySetting() Then
                'WorkingDaySetting
                Me.LastError = ESDKLIBERROR.GET_WORKINGDAY
                Return False
            End If
            If Not GetReferLicenceSetting() Then
                'ReferLicenceSetting
                Me.LastError = ESDKLIBERROR.GET_REFERLICENCESETTING
                Return False
            End If
            If Not GetNetworkSetting() Then
                'NetworkSetting (SMB(Server), CIP509, SLP, RAW, Bonjour)
                Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                Return False
            End If
            Return True
        End Function

        '''--------------------------------------------------
        '''概要 :　機種毎取得処理まとめ
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        '''--------------------------------------------------
        Protected Function GetAuthData() As Boolean
            ' The user and track branches below decide what to read from the AuthSetting and
            ' DeviceAuthMethod values in m_targetDevice, so they run only after these four
            ' readers.
            If Not GetAuthCapability() Then
                'media/Tcp/Ntp/Snmp/Periodical/Switching/PowerControl
                Me.LastError = ESDKLIBERROR.GETAUTH_CAPA
                Return False
            End If
            '認証Permanent Setting
            If Not GetAuthPermanentSetting() Then
                'User/Basic/Mode
                '/Basic/TrackRetryCounter
                'guestRefuseStorage
                Me.LastError = ESDKLIBERROR.GETAUTH
                Return False
            End If
            If Not GetAuthDeviceSetting() Then
                'Device/ChangeDescription相当のデータ
                Me.LastError = ESDKLIBERROR.GETAUTH_DEVICESETTING
                Return False
            End If
            If Not GetPublicUserAuthSetting() Then
                'PublicUser/OAuth
                Me.LastError = ESDKLIBERROR.GETAUTH
                Return False
            End If

            '認証User情報クリア
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            '認証APIは有効のみ情報取得と同じ処理とする。
            If isUserAuthOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                If Not GetUserAuthSetting() Then '-->使用
                    '/User/AuthSetting/CounterUsed
                    '/User/AuthSetting/TempUserCustumSetting[x]/TempCustomSettingID
                    Me.LastError = ESDKLIBERROR.GETAUTH_USER
                    Return False
                End If
                If Not GetUserCounter() Then
                    'Counter
                    Me.LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                    Return False
                End If
                ' Package auth data is read only for the exact strings BiometricAuth or CardAuth;
                ' Equals is case-sensitive, so any other spelling skips this read.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("BiometricAuth") OrElse m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod.Equals("CardAuth") Then
                    'BiometricCertParam
                    If Not GetPackageUserAuthData() Then
                        Me.LastError = ESDKLIBERROR.GETAUTH_USERAUTHDATA
                        Return False
                    End If
                End If
            End If

            '認証Track情報クリア
            m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            '   track管理はユーザー管理が有効の時のみ実施動作確認2012/08/28
            If isTrackManagementOn(m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                If Not GetTrackSetting() Then
                    '使用
                    '/Track/AuthSetting/TempTrackCustumSetting[x]/TempCustomSettingID
                    Me.LastError = ESDKLIBERROR.GETAUTH_TRACK
                    Return False
                End If
                If Not GetTrackCounter() Then
                    'Counter
                    Me.LastError = ESDKLIBERROR.GETAUTH_TRACK_COUNTER
                    Return False
                End If
            End If
            Return True
        End Function

        '''--------------------------------------------------
        '''概要 :　機種毎取得処理まとめ
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        '''--------------------------------------------------
        Protected Function GetAddressData() As Boolean
            ' Configuration reads come first and share GETCONFIG; the abbreviation, group and
            ' program-key lists that follow each have their own code, and the S/MIME read for
            ' abbreviations reports GETABBR like the abbreviation list.
            If Not GetAbbrConfiguration() Then
                'abbrConfiguration
                Me.LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If
            If Not GetProgramKeyConfiguration() Then
                'programkeyconfiguration
                Me.LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If
            If Not GetDefaultSend() Then
                'defaultsend
                Me.LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If
            If Not GetAbbrAll() Then
                'abbr
                Me.LastError = ESDKLIBERROR.GETABBR
                Return False

            End If
            If Not GetGroupAbbrAll() Then
                'group
                Me.LastError = ESDKLIBERROR.GETGROUP
                Return False

            End If
            If Not GetProgramKeyAll() Then
                'programkey
                Me.LastError = ESDKLIBERROR.GETPROGRAM
                Return False

            End If
            If Not GetSMimeSetting_Abbr() Then
                'abbr->certificate
                Me.LastError = ESDKLIBERROR.GETABBR
                Return False
            End If
            ' GetScanSetting also runs in GetAdminData, where its failure is tagged GET_OPTION;
            ' here the same failure is tagged GETSCANSETTING.
            If Not GetScanSetting() Then
                'ScanAttributes(scanner/template)
                Me.LastError = ESDKLIBERROR.GETSCANSETTING
                Return False
            End If
            If Not GetFileInfStamp() Then
                'FileInfStamp
                Me.LastError = ESDKLIBERROR.GETFILESAMP
                Return False
            End If
            If Not GetHeaderFooterInf() Then
                'HeaderFooterInf
                Me.LastError = ESDKLIBERROR.GETHEADERFOTTER
                Return False
            End If

            Return True
        End Function

        '''--------------------------------------------------
        '''概要 :　機種毎取得処理まとめ
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <returns>true:成功/false:失敗</returns>
        '''--------------------------------------------------
        Protected Function GetBoxData(ByVal _MaxNumberOfBox As Integer) As Boolean
            ' _MaxNumberOfBox is passed straight to GetUserBoxList, and any failure there is
            ' reported as GET_BOX.
            If Not GetUserBoxList(_MaxNumberOfBox) Then
                Me.LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If
            Return True
        End Function

#End Region

#Region "変数"
        '----------------------------------------------------------------------
        'OpenApiライブラリ実体
        '----------------------------------------------------------------------
        <CLSCompliant(False)> _
        Protected m_sdk As OpenApiSDKv3_KM
        '----------------------------------------------------------------------
        '機能名：変数定義
        'メモ：
        '----------------------------------------------------------------------
        Protected m_LogFolder As String                                                     'LogFolder格納先
        Protected m_DataFolder As String                                                    'Data Folder格納先
        ''' <summary>
        ''' Set in the constructor; every wrapper logs through myLogger, so it must exist before any
        ''' SDK call.
        ''' </summary>
        Protected myLogger As ILogger
        ''' <summary>
        ''' Assigned by Connect and read by GetWsdlInf for the host address; Connect also updates
        ''' its SSL and port fields.
        ''' </summary>
        Protected m_DeviceManagementInfo As CDeviceManagementInfo                           'デバイス情報(接続用情報)
        ''' <summary>
        ''' Neither the constructor nor Connect assigns it, yet Connect, the SSL, constraint and
        ''' Get...Data readers all write into it, so it must be set before Connect runs.
        ''' </summary>
        Protected m_targetDevice As CDevice                                                 '対象機器

        Protected m_BeforeDeviceData As DataObjectV31.Device.CDeviceData                    '保存時設定情報（前）
        Protected m_AfterDeviceData As DataObjectV31.Device.CDeviceData                     '保存時設定情報（後）

        '故障解析用取得
        Public LastOapError_FaultRequest As String = ""
        ''' <summary>
        ''' Both fields are cleared by Connect and refilled by GetLastOpenApiError; they are public
        ''' so callers can read them directly.
        ''' </summary>
        Public LastOapError_ErrorDetails As String = ""

        Public AFTER_LOGIN_WAIT As Integer = 0
        ''' <summary>
        ''' Shared, so one table is common to every instance of the class in the process.
        ''' </summary>
        Public Shared SerializerChache As Hashtable = New Hashtable()

#End Region

#Region "定数"
        '----------------------------------------------------------------------
        '機能名：定数定義
        'メモ：
        '----------------------------------------------------------------------
        Protected Const BACKUP_PASSWORD As String = "<BACKUP_PASSWORD>"
#End Region

    End Class
End Namespace
