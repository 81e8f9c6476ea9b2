' Reads a device's network and administrative settings over the application-request channel m_Req
' and copies the replies into the m_targetDevice data model. Each reader builds an XML request
' that carries m_AuthKey, logs it, sends it, keeps the raw reply in m_Response and checks it for
' an Ack. On an Ack a CMessageUtility setter parses the reply into the matching settings object.
' Otherwise the fault goes into m_Fault, GetOpenApiError is called and the reader returns False,
' as it also does on any exception. The parameterless GetAdminData chains many readers in a fixed
' order, while its overload only queues reader names. RestartDeviceMessage sends a reboot request
' with the lock key and a longer timeout.
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility

Imports System.Collections.Specialized

Namespace SdkLibV65.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Constants"
    '###データオブジェクト


    '###アプりケーションリクエスト

#End Region

#Region "Member Variables"

    '### 再起動タイムアウト

    '###エラー

#End Region

#Region "Get Network Settings"

    ''' <summary>
    ''' Fetches the OpenApi item of the device info detail into DeviceDataB02's NetworkSetting. It
    ''' returns True only when the reply is an Ack. The setter's result is not checked, so a reply
    ''' that parses badly still returns True.
    ''' </summary>
    Public Function GetNetworkSetting_OpenApi() As Boolean
        Dim piCode As Integer
        Dim piSubCode As Integer
        Dim pResponse As String
        ' m_AuthKey is inserted into the XML by String.Format with no escaping, so it must not
        ' contain markup characters. The other readers build their requests the same way.
        Dim _request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>OpenApi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        piCode = 0
        piSubCode = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_OpenApi_In", _request)
            ' The first argument names the request type and has to match the root element of the
            ' XML body. piCode and piSubCode are set to 0 just before this call.
            pResponse = m_Req.Request("AppReqGetDeviceInfoDetail", piCode, piSubCode, _request)
            myLogger.XmlLog("GetNetworkSetting_OpenApi_Out", pResponse)
            ' The reply is stored before the Ack test, so callers can inspect it even when the
            ' device returns a fault. If Request throws, m_Response keeps the reply of the
            ' previous call.
            m_Response = pResponse
            If CMessageUtility.IsAck(pResponse, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_OpenApi(pResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' m_Fault is set here before GetOpenApiError runs, so that method sees this
                ' reply's fault. The exception path below never reaches this line and leaves
                ' m_Fault unchanged.
                m_Fault = CMessageUtility.GetFault(pResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
        Catch ex As System.Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Same flow as the OpenApi reader but asks for the RawPort item and parses it with
    ''' SetDeviceNetworkSetting_RawPort.
    ''' </summary>
    Public Function GetNetworkSetting_RawPort() As Boolean
        Dim piCode As Integer
        Dim piSubCode As Integer
        Dim pResponse As String
        Dim _request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>RawPort</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        piCode = 0
        piSubCode = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_RawPort_In", _request)
            pResponse = m_Req.Request("AppReqGetDeviceInfoDetail", piCode, piSubCode, _request)
            myLogger.XmlLog("GetNetworkSetting_RawPort_Out", pResponse)
            m_Response = pResponse
            If CMessageUtility.IsAck(pResponse, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_RawPort(pResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(pResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
        Catch ex As System.Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Same flow, but asks for the Slp item of the device info detail.
    ''' </summary>
    Public Function GetNetworkSetting_Slp() As Boolean
        Dim piCode As Integer
        Dim piSubCode As Integer
        Dim pResponse As String
        Dim _request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Slp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        piCode = 0
        piSubCode = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Slp_In", _request)
            pResponse = m_Req.Request("AppReqGetDeviceInfoDetail", piCode, piSubCode, _request)
            myLogger.XmlLog("GetNetworkSetting_Slp_Out", pResponse)
            m_Response = pResponse
            If CMessageUtility.IsAck(pResponse, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_Slp(pResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(pResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
        Catch ex As System.Exception
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Same flow, but asks for the Smime item and parses it into the shared NetworkSetting object.
    ''' </summary>
    Public Function GetNetworkSetting_Smime() As Boolean
        Dim piCode As Integer
        Dim piSubCode As Integer
        Dim pResponse As String
        Dim _request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Smime</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        piCode = 0
        piSubCode = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Smime_In", _request)
            pResponse = m_Req.Request("AppReqGetDeviceInfoDetail", piCode, piSubCode, _request)
            myLogger.XmlLog("GetNetworkSetting_Smime_Out", pResponse)
            m_Response = pResponse
            If CMessageUtility.IsAck(pResponse, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_Smime(pResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(pResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
        Catch ex As System.Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Same flow, but asks for the Snmp item. The setter's result is ignored here as well.
    ''' </summary>
    Public Function GetNetworkSetting_Snmp() As Boolean
        Dim piCode As Integer
        Dim piSubCode As Integer
        Dim pResponse As String
        Dim _request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Snmp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        piCode = 0
        piSubCode = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Snmp_In", _request)
            pResponse = m_Req.Request("AppReqGetDeviceInfoDetail", piCode, piSubCode, _request)
            myLogger.XmlLog("GetNetworkSetting_Snmp_Out", pResponse)
            m_Response = pResponse
            If CMessageUtility.IsAck(pResponse, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_Snmp(pResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(pResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
        Catch ex As System.Exception
            Return False
        End Try

        Return True
    End Function

#End Region

#Region "RestartDeviceMessage"

    ''' <summary>
    ''' Asks the device to reboot. A reply that is not an Ack is treated as a failure. An exception
    ''' thrown while sending is treated as success, because the call may lose its connection once
    ''' the device starts restarting.
    ''' </summary>
    Public Function RestartDeviceMessage() As Boolean
        Dim lockResp As String = String.Empty
        ' Whatever m_LockKey holds at this point goes into the request, so the lock key has to be
        ' set before this method is called.
        Dim reboot As String = String.Format("<AppReqReboot><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey></AppReqReboot>", m_AuthKey, m_LockKey)
        Dim piCode As Integer
        Dim piSubCode As Integer
        piCode = 0
        piSubCode = 0
        Try
            myLogger.XmlLog("RestartDevice_In", reboot)
            ' The timeout is raised before sending because the reboot reply can take longer than
            ' an ordinary read. The value stays on m_Req after this method returns and applies to
            ' later requests made through it.
            m_Req.Timeout = REBOOT_TIMEOUT
            Try
                ' The inner Try wraps only the send. Any failure there, timeouts included, returns
                ' True without logging an output or touching m_Response or m_Fault.
                lockResp = m_Req.Request("AppReqReboot", piCode, piSubCode, reboot)
            Catch ex As System.Exception
                Return True
            End Try

            myLogger.XmlLog("RestartDevice_Out", lockResp)
            m_Response = lockResp
            ' This check runs only when a reply actually arrived. An Ack leads to the final True,
            ' and anything else is reported through m_Fault and GetOpenApiError.
            If Not CMessageUtility.IsAck(lockResp, m_MessageNamespace) Then
                m_Fault = CMessageUtility.GetFault(lockResp, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
        Catch ex As System.Exception
            Return False
        End Try
        Return True

    End Function

#End Region

#Region "TcpipGeneral"

    ''' <summary>
    ''' Same read-and-parse flow for the TcpipGeneral item of the device info detail.
    ''' </summary>
    Public Function GetNetworkSetting_TcpipGeneral() As Boolean
        Dim piCode As Integer
        Dim piSubCode As Integer
        Dim pResponse As String
        Dim _request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        piCode = 0
        piSubCode = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_In", _request)
            pResponse = m_Req.Request("AppReqGetDeviceInfoDetail", piCode, piSubCode, _request)
            myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_Out", pResponse)
            m_Response = pResponse
            If CMessageUtility.IsAck(pResponse, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_TcpipGeneral(pResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(pResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
        Catch ex As System.Exception
            Return False
        End Try

        Return True
    End Function

#End Region

#Region "TcpSocket"

    ''' <summary>
    ''' Same read-and-parse flow for the TcpSocket item.
    ''' </summary>
    Public Function GetNetworkSetting_TcpSocket() As Boolean
        Dim piCode As Integer
        Dim piSubCode As Integer
        Dim pResponse As String
        Dim _request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>TcpSocket</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        piCode = 0
        piSubCode = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_TcpSocket_In", _request)
            pResponse = m_Req.Request("AppReqGetDeviceInfoDetail", piCode, piSubCode, _request)
            myLogger.XmlLog("GetNetworkSetting_TcpSocket_Out", pResponse)
            m_Response = pResponse
            If CMessageUtility.IsAck(pResponse, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_TcpSocket(pResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(pResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
        Catch ex As System.Exception
            Return False
        End Try

        Return True
    End Function

#End Region

#Region "Single Sign On Service"
    ''' <summary>
    ''' Unlike the info-detail readers, this one uses the permanent-setting request. It also checks
    ''' the setter's result, so a reply that is an Ack but cannot be parsed still returns False.
    ''' </summary>
    Public Function GetNetworkSetting_SingleSignOnService() As Boolean
        Dim piCode As Integer
        Dim piSubCode As Integer
        Dim pResponse As String
        ' In this request type OperatorInfo comes before RequestItem, which is the reverse of the
        ' info-detail requests.
        Dim _request As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>SingleSignOnService</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        piCode = 0
        piSubCode = 0

        Try
            myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_In", _request)
            pResponse = m_Req.Request("AppReqGetDevicePermanentSetting", piCode, piSubCode, _request)
            myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_Out", pResponse)
            m_Response = pResponse
            If CMessageUtility.IsAck(pResponse, m_MessageNamespace) Then
                ' A parse failure returns False without setting m_Fault or calling
                ' GetOpenApiError, so m_Fault may still hold an earlier call's fault.
                If Not CMessageUtility.SetDeviceNetworkSetting_SingleSignOnService(pResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) Then
                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(pResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
        Catch ex As System.Exception
            Return False
        End Try

        Return True
    End Function

#End Region

#Region "AndroidPanel"

    ''' <summary>
    ''' Despite its name, this reader requests the permanent-setting item "Network" and hands the
    ''' reply to SetDeviceNetworkSetting_AndroidPanel.
    ''' </summary>
    Public Function GetNetworkSetting_AndroidPanel() As Boolean
        Dim piCode As Integer
        Dim piSubCode As Integer
        Dim pResponse As String
        Dim _request As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Network</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        piCode = 0
        piSubCode = 0

        Try
            myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_In", _request)
            pResponse = m_Req.Request("AppReqGetDevicePermanentSetting", piCode, piSubCode, _request)
            myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_Out", pResponse)
            m_Response = pResponse
            If CMessageUtility.IsAck(pResponse, m_MessageNamespace) Then
                ' As in the single-sign-on reader, a False from the setter ends the call with
                ' False and leaves m_Fault untouched.
                If Not CMessageUtility.SetDeviceNetworkSetting_AndroidPanel(pResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) Then
                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(pResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
        Catch ex As System.Exception
            Return False
        End Try

        Return True
    End Function

#End Region

#Region "WebService"

    ''' <summary>
    ''' Same read-and-parse flow for the WebService item. The setter's result is ignored.
    ''' </summary>
    Public Function GetNetworkSetting_WebService() As Boolean
        Dim piCode As Integer
        Dim piSubCode As Integer
        Dim pResponse As String
        Dim _request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WebService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        piCode = 0
        piSubCode = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_WebService_In", _request)
            pResponse = m_Req.Request("AppReqGetDeviceInfoDetail", piCode, piSubCode, _request)
            myLogger.XmlLog("GetNetworkSetting_WebService_Out", pResponse)
            m_Response = pResponse
            If CMessageUtility.IsAck(pResponse, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_WebService(pResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(pResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
        Catch ex As System.Exception
            Return False
        End Try

        Return True
    End Function

#End Region

#Region "Windows Network"

    ''' <summary>
    ''' Same read-and-parse flow for the WindowsNetwork item.
    ''' </summary>
    Public Function GetNetworkSetting_WindowsNetwork() As Boolean
        Dim piCode As Integer
        Dim piSubCode As Integer
        Dim pResponse As String
        Dim _request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WindowsNetwork</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        piCode = 0
        piSubCode = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_In", _request)
            pResponse = m_Req.Request("AppReqGetDeviceInfoDetail", piCode, piSubCode, _request)
            myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_Out", pResponse)
            m_Response = pResponse
            If CMessageUtility.IsAck(pResponse, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_WindowsNetwork(pResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(pResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
        Catch ex As System.Exception
            Return False
        End Try

        Return True
    End Function

#End Region

    ''' <summary>
    ''' Sends nothing to the device. It only appends reader names to appNameList in order, so a
    ''' caller can run them step by step. The network names come from the GetNetworkSetting overload
    ''' that takes the list. If the list is Nothing, the first Add throws. Calling it twice appends
    ''' every name twice, since StringCollection accepts duplicates. It returns True whenever it
    ''' reaches the end.
    ''' </summary>
    Public Function GetAdminData(ByRef appNameList As StringCollection) As Boolean

        ' The order of these names sets the order in which the queued reads are listed. This list
        ' does not match the parameterless GetAdminData step for step, because it leaves out fax,
        ' paper handling, panel, app and box reads and adds the four DeviceInfoDetail items below.
        appNameList.Add("GetDeviceInfoDetail_System")
        appNameList.Add("GetAdminPermanentSetting")
        appNameList.Add("GetDevicePermanentSetting_Scan")

        '電源設定
        appNameList.Add("GetPowerSetting")

        'ウィークリータイマー
        appNameList.Add("GetWeeklyTimerSetting")

        '稼動日設定
        appNameList.Add("GetWorkingDaySetting")

        'ライセンス
        appNameList.Add("GetDevicePermanentSetting_ReferLicence")

        'ネットワーク全般
        GetNetworkSetting(appNameList)

        '認証システム
        appNameList.Add("GetAuthCapability")
        appNameList.Add("GetDevicePermanentSetting_Authentication")

        appNameList.Add("GetDeviceInfoDetail_Ieee8021x")
        appNameList.Add("GetDeviceInfoDetail_CertificateVerification")
        appNameList.Add("GetDeviceInfoDetail_Ssdp")
        appNameList.Add("GetDeviceInfoDetail_Bmlinks")

        ' Both flags are set as soon as the names are queued, before any of the listed reads has
        ' been run.
        m_IsReadedAdminSet = True
        m_IsReadedNetWorkSet = True

        Return True

    End Function

    ''' <summary>
    ''' Runs the admin reads one after another and stops at the first one that returns False, so
    ''' later settings are left as they were. The two read flags are set only when every step
    ''' succeeds.
    ''' </summary>
    Public Function GetAdminData() As Boolean

        'システム
        If Me.GetDeviceInfoDetail_System = False Then
            Return False
        End If
        If Me.GetAdminPermanentSetting = False Then
            Return False
        End If
        '原稿読み取り
        If Me.GetDevicePermanentSetting_Scan = False Then
            Return False
        End If

        '受信
        If Me.GetDevicePermanentSetting_Fax = False Then
            Return False
        End If

        '給紙
        If Me.GetDevicePermanentSetting_CommonPaperHandling = False Then
            Return False
        End If

        '電源設定
        If Me.GetPowerSetting = False Then
            Return False
        End If

        'ウィークリータイマー
        If Me.GetWeeklyTimerSetting = False Then
            Return False
        End If

        '稼動日設定
        If Me.GetWorkingDaySetting = False Then
            Return False
        End If

        ' License Settings
        If Me.GetDevicePermanentSetting_ReferLicence = False Then
            Return False
        End If

        'ネットワーク
        If Me.GetNetworkSetting = False Then
            Return False
        End If

        '本体設定
        If Me.GetPanelSetting() = False Then
            Return False
        End If

        '登録アプリケーション一覧
        If Me.GetOpenapiAppSetting_App = False Then
            Return False
        End If
        If Me.GetOpenapiAppIcon_App = False Then
            Return False
        End If

        '登録グループ一覧
        If Me.GetOpenapiAppSetting_Group() = False Then
            Return False
        End If

        'グループアイコン
        For Each _group As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup In m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
            If _group.IsIconRegistration Then
                If Me.GetOpenapiAppIcon_Group(_group.Index) = False Then
                    Return False
                End If
            End If
        Next

        '登録アプリケーショングループ一覧
        If Me.GetOpenapiAppGroupAffiliation() = False Then
            Return False
        End If

        If Me.GetPanelTopMenu() = False Then
            Return False
        End If

        '認証システム
        If GetAuthCapability() = False Then
            ' Only the last three steps set LastError here. An earlier step that fails leaves
            ' LastError as that step left it.
            LastError = ESDKLIBERROR.GETAUTH_CAPA
            Return False
        End If
        If GetDevicePermanentSetting_Authentication() = False Then
            LastError = ESDKLIBERROR.GETAUTH
            Return False
        End If

        If GetBoxPermanentSetting() = False Then
            LastError = ESDKLIBERROR.GET_BOX
            Return False
        End If

        ' These flags are reached only after every read, icon and box step above has succeeded.
        m_IsReadedAdminSet = True
        m_IsReadedNetWorkSet = True

        Return True

    End Function

    ''' <summary>
    ''' Reads the permanent Power setting into DeviceDataB02's PermanentSetting.Power. A non-Ack
    ''' reply sets LastError to GET_POWER and logs a failure. A parse failure returns False with no
    ''' log entry and no LastError.
    ''' </summary>
    Public Function GetPowerSetting() As Boolean
        Dim piCode As Integer
        Dim piSubCode As Integer
        Dim pResponse As String
        Dim _request As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Power</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        piCode = 0
        piSubCode = 0

        Try
            myLogger.XmlLog("GetPowerSetting_In", _request)
            pResponse = m_Req.Request("AppReqGetDevicePermanentSetting", piCode, piSubCode, _request)
            myLogger.XmlLog("GetPowerSetting_Out", pResponse)

            m_Response = pResponse

            If CMessageUtility.IsAck(pResponse, m_MessageNamespace) = True Then
                ' The success log below is written only after the setter succeeds, so a "True" log
                ' entry means the data model was updated.
                If CMessageUtility.SetPowerSetting(pResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) = False Then
                    Return False
                End If
                log("GetPowerSetting", True)
            Else
                ' Ack以外が返ってきたときの処理
                ' envelope/body/fault 内の情報を取得する
                m_Fault = CMessageUtility.GetFault(pResponse, m_MessageNamespace)
                GetOpenApiError()
                log("GetPowerSetting", False)
                ' LastError is set only on this non-Ack path. The exception path below logs the
                ' failure but leaves LastError unchanged.
                LastError = ESDKLIBERROR.GET_POWER
                Return False
            End If
        Catch ex As System.Exception
            ' Any exception, including one thrown by the setter or by GetFault, ends up here as a
            ' logged failure.
            log("GetPowerSetting", False)
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Reads the WeeklyTimer permanent setting with the BackUp flag set to true and the fixed
    ''' password text shown. A non-Ack reply sets LastError to GET_WEEKLYTIMER.
    ''' </summary>
    Public Function GetWeeklyTimerSetting() As Boolean
        Dim piCode As Integer
        Dim piSubCode As Integer
        Dim pResponse As String
        ' This request carries BackUp and BackUpPassword elements, which no other request in this
        ' file includes.
        Dim _request As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword><RequestItem>WeeklyTimer</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        piCode = 0
        piSubCode = 0

        Try
            myLogger.XmlLog("GetWeeklyTimerSetting_In", _request)
            pResponse = m_Req.Request("AppReqGetDevicePermanentSetting", piCode, piSubCode, _request)
            myLogger.XmlLog("GetWeeklyTimerSetting_Out", pResponse)
            m_Response = pResponse
            If CMessageUtility.IsAck(pResponse, m_MessageNamespace) Then
                ' Success is logged before parsing, so if SetWeeklyTimer then returns False, the
                ' log shows success while the method returns False.
                log("GetWeeklyTimerSetting", True)
                If CMessageUtility.SetWeeklyTimer(pResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) = False Then
                    Return False
                End If
            Else
                ' Ack以外が返ってきたときの処理
                ' envelope/body/fault 内の情報を取得する
                m_Fault = CMessageUtility.GetFault(pResponse, m_MessageNamespace)
                GetOpenApiError()
                log("GetWeeklyTimerSetting", False)
                LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                Return False
            End If
        Catch ex As System.Exception
            ' As in GetPowerSetting, an exception is logged as a failure without setting LastError
            ' or m_Fault.
            log("GetWeeklyTimerSetting", False)
            Return False
        End Try

        Return True

    End Function


End Class

End Namespace
