' Reads network and administrative settings from a device, one XML request per setting group, and
' can also send a reboot request. Each reader builds a request that embeds m_AuthKey and logs it
' with the keys masked. It sends the request through the shared m_Req and keeps the raw reply in
' m_Response. On an acknowledgement it copies the parsed values into the target device's
' NetworkSetting object; on any other reply it stores m_Fault, calls GetOpenApiError and returns
' False. GetAdminData runs many readers in a fixed order and stops at the first failure, while its
' list overload only records step names; both set m_IsReadedAdminSet and m_IsReadedNetWorkSet.
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Namespace SdkLibV55.ComSequence
Partial Public MustInherit Class CSdkSequence
#Region "Member Variable"
#End Region

#Region "Protected Member Variable"

#End Region

#Region "メイン関数"

#Region "NetworkFax"

    ''' <summary>
    ''' NetworkFax情報取得
    ''' </summary>
    Public Function GetNetworkSetting_NetworkFax() As Boolean
        Dim statusCode, detailCode As Integer
        ' The RequestItem value selects the setting group the device returns. Most readers below
        ' use this same AppReqGetDeviceInfoDetail envelope and differ only in this item, their log
        ' tags and the setter they call.
        Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>NetworkFax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        ' Both codes start at zero and are handed to Request, but nothing in this method reads
        ' them afterwards, so success is judged only from the reply XML.
        statusCode = 0
        detailCode = 0
        Dim resXml As String
        Try
            ' MaskKeysForLog replaces the auth key value with asterisks before the request is
            ' written to the log. The reply on the _Out line is logged as received.
            myLogger.XmlLog("GetNetworkSetting_NetworkFax_In", MaskKeysForLog(reqXml, m_AuthKey))
            ' The first argument names the request and must match the root element of reqXml; a
            ' mismatch here would send one request type under another name.
            resXml = m_Req.Request("AppReqGetDeviceInfoDetail", statusCode, detailCode, reqXml)
            myLogger.XmlLog("GetNetworkSetting_NetworkFax_Out", resXml)
            ' The raw reply is kept even when it is a fault, so a caller can still look at the
            ' last reply after a False result.
            m_Response = resXml
            ' IsAck judges success from the reply body in m_MessageNamespace. Only then are values
            ' copied, so a fault reply leaves the settings already held in NetworkSetting as they
            ' were.
            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                ' The setter's result is not checked here, unlike the SingleSignOnService and
                ' AndroidPanel readers, which return False when their setter does.
                CMessageUtility.SetDeviceNetworkSetting_NetworkFax(resXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' Failure is reported through False plus instance state rather than an exception:
                ' the parsed fault goes into m_Fault, and GetOpenApiError is called after it.
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Any exception from building, sending, logging or parsing becomes a plain False.
            ' m_Fault is not updated on this path, so it can still hold a fault from an earlier
            ' call.
            Return False
        End Try
    End Function
#End Region

#Region "Ntp"

    ''' <summary>
    ''' NTP情報取得
    ''' </summary>
    Public Function GetNetworkSetting_Ntp() As Boolean
        Dim statusCode, detailCode As Integer
        ' Same flow as the NetworkFax reader, but with RequestItem Ntp; on an Ack,
        ' SetDeviceNetworkSetting_Ntp writes the parsed values into NetworkSetting.
        Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ntp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        statusCode = 0
        detailCode = 0
        Dim resXml As String
        Try
            myLogger.XmlLog("GetNetworkSetting_Ntp_In", MaskKeysForLog(reqXml, m_AuthKey))
            resXml = m_Req.Request("AppReqGetDeviceInfoDetail", statusCode, detailCode, reqXml)
            myLogger.XmlLog("GetNetworkSetting_Ntp_Out", resXml)
            m_Response = resXml
            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_Ntp(resXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region


#Region "OpenApi"

    ''' <summary>
    ''' OpenApi情報取得
    ''' </summary>
    Public Function GetNetworkSetting_OpenApi() As Boolean
        Dim statusCode, detailCode As Integer
        ' RequestItem OpenApi. The GetNetworkSetting_OpenApi_In and _Out log tags let each request
        ' be paired with its reply in the XML log.
        Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>OpenApi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        statusCode = 0
        detailCode = 0
        Dim resXml As String
        Try
            myLogger.XmlLog("GetNetworkSetting_OpenApi_In", MaskKeysForLog(reqXml, m_AuthKey))
            resXml = m_Req.Request("AppReqGetDeviceInfoDetail", statusCode, detailCode, reqXml)
            myLogger.XmlLog("GetNetworkSetting_OpenApi_Out", resXml)
            m_Response = resXml
            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_OpenApi(resXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "RAW"

    ''' <summary>
    ''' Rawポート情報取得
    ''' </summary>
    Public Function GetNetworkSetting_RawPort() As Boolean
        Dim statusCode, detailCode As Integer
        ' RequestItem RawPort; the parsed result goes through SetDeviceNetworkSetting_RawPort into
        ' the same NetworkSetting object as the other readers.
        Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>RawPort</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        statusCode = 0
        detailCode = 0
        Dim resXml As String
        Try
            myLogger.XmlLog("GetNetworkSetting_RawPort_In", MaskKeysForLog(reqXml, m_AuthKey))
            resXml = m_Req.Request("AppReqGetDeviceInfoDetail", statusCode, detailCode, reqXml)
            myLogger.XmlLog("GetNetworkSetting_RawPort_Out", resXml)
            m_Response = resXml
            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_RawPort(resXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Slp"

    ''' <summary>
    ''' SLP情報取得
    ''' </summary>
    Public Function GetNetworkSetting_Slp() As Boolean
        Dim statusCode, detailCode As Integer
        ' RequestItem Slp. The reply handling is identical to the other GetDeviceInfoDetail
        ' readers: Ack stores, anything else sets m_Fault and returns False.
        Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Slp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        statusCode = 0
        detailCode = 0
        Dim resXml As String
        Try
            myLogger.XmlLog("GetNetworkSetting_Slp_In", MaskKeysForLog(reqXml, m_AuthKey))
            resXml = m_Req.Request("AppReqGetDeviceInfoDetail", statusCode, detailCode, reqXml)
            myLogger.XmlLog("GetNetworkSetting_Slp_Out", resXml)
            m_Response = resXml
            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_Slp(resXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Smime"

    ''' <summary>
    ''' SMIME情報取得
    ''' </summary>
    Public Function GetNetworkSetting_Smime() As Boolean
        Dim statusCode, detailCode As Integer
        ' RequestItem Smime; the return value of SetDeviceNetworkSetting_Smime is ignored, so an
        ' Ack always yields True.
        Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Smime</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        statusCode = 0
        detailCode = 0
        Dim resXml As String
        Try
            myLogger.XmlLog("GetNetworkSetting_Smime_In", MaskKeysForLog(reqXml, m_AuthKey))
            resXml = m_Req.Request("AppReqGetDeviceInfoDetail", statusCode, detailCode, reqXml)
            myLogger.XmlLog("GetNetworkSetting_Smime_Out", resXml)
            m_Response = resXml
            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_Smime(resXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Snmp"

    ''' <summary>
    ''' SNMP情報取得
    ''' </summary>
    Public Function GetNetworkSetting_Snmp() As Boolean
        Dim statusCode, detailCode As Integer
        ' RequestItem Snmp. An exception inside SetDeviceNetworkSetting_Snmp is caught below and
        ' turns the result into False, even though the reply was an Ack.
        Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Snmp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        statusCode = 0
        detailCode = 0
        Dim resXml As String
        Try
            myLogger.XmlLog("GetNetworkSetting_Snmp_In", MaskKeysForLog(reqXml, m_AuthKey))
            resXml = m_Req.Request("AppReqGetDeviceInfoDetail", statusCode, detailCode, reqXml)
            myLogger.XmlLog("GetNetworkSetting_Snmp_Out", resXml)
            m_Response = resXml
            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_Snmp(resXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Reboot"
    ''' <summary>
    ''' Reboot実行
    ''' </summary>
    ''' <returns>実行結果</returns>
    Public Function RestartDeviceMessage() As Boolean
        Dim statusCode, detailCode As Integer
        Dim reqXml As String
        Dim resXml As String = String.Empty
        ' The reboot request carries m_LockKey as well as m_AuthKey, and both values are passed to
        ' MaskKeysForLog on the next line so neither appears in the log.
        reqXml = String.Format("<AppReqReboot><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey></AppReqReboot>", m_AuthKey, m_LockKey)
        statusCode = 0
        detailCode = 0
        Try
            myLogger.XmlLog("RestartDevice_In", MaskKeysForLog(reqXml, m_AuthKey, m_LockKey))
            ' The timeout is set on the shared m_Req for the reboot request only and is restored
            ' once that request returns or throws.
            Dim prevTimeout As Integer = m_Req.Timeout
            ' prevTimeout is read before REBOOT_TIMEOUT is applied, so the Finally block can
            ' restore whatever timeout the caller had set on m_Req.
            m_Req.Timeout = REBOOT_TIMEOUT
            Try
                resXml = m_Req.Request("AppReqReboot", statusCode, detailCode, reqXml)
            Catch ex As Exception
                ' Any exception from the reboot request, including a timeout, makes the method
                ' return True. The Finally block still restores the timeout before that return
                ' completes, but on this path the reply is neither logged nor stored in
                ' m_Response.
                Return True
            Finally
                m_Req.Timeout = prevTimeout
            End Try
            myLogger.XmlLog("RestartDevice_Out", resXml)
            m_Response = resXml
            ' The Ack branch is empty because a reboot reply has nothing to copy; an
            ' acknowledgement simply falls through to True.
            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
            Else
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            ' This catch only sees exceptions raised outside the inner request, for example while
            ' logging or checking the reply, and those still give False.
            Return False
        End Try
    End Function

#End Region

#Region "Tcpip"

    ''' <summary>
    ''' TCPIP情報取得
    ''' </summary>
    Public Function GetNetworkSetting_TcpipGeneral() As Boolean
        Dim statusCode, detailCode As Integer
        ' RequestItem TcpipGeneral; the parsed values go through
        ' SetDeviceNetworkSetting_TcpipGeneral into NetworkSetting.
        Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        statusCode = 0
        detailCode = 0
        Dim resXml As String
        Try
            myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_In", MaskKeysForLog(reqXml, m_AuthKey))
            resXml = m_Req.Request("AppReqGetDeviceInfoDetail", statusCode, detailCode, reqXml)
            myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_Out", resXml)
            m_Response = resXml
            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_TcpipGeneral(resXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "TcpSocket"

    ''' <summary>
    ''' TcpSocketポート情報取得
    ''' </summary>
    Public Function GetNetworkSetting_TcpSocket() As Boolean
        Dim statusCode, detailCode As Integer
        ' RequestItem TcpSocket, handled exactly like the other GetDeviceInfoDetail readers.
        Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>TcpSocket</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        statusCode = 0
        detailCode = 0
        Dim resXml As String
        Try
            myLogger.XmlLog("GetNetworkSetting_TcpSocket_In", MaskKeysForLog(reqXml, m_AuthKey))
            resXml = m_Req.Request("AppReqGetDeviceInfoDetail", statusCode, detailCode, reqXml)
            myLogger.XmlLog("GetNetworkSetting_TcpSocket_Out", resXml)
            m_Response = resXml
            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_TcpSocket(resXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Single Sign-On Service設定"
    ''' <summary>
    ''' Single Sign-On Service設定取得
    ''' </summary>
    ''' <returns>取得結果</returns>
    Public Function GetNetworkSetting_SingleSignOnService() As Boolean
        Dim statusCode, detailCode As Integer
        ' This reader uses AppReqGetDevicePermanentSetting, with OperatorInfo placed before
        ' RequestItem. The request name passed to m_Req.Request below must match this root
        ' element.
        Dim reqXml As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>SingleSignOnService</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        statusCode = 0
        detailCode = 0
        Dim resXml As String
        Try
            myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_In", MaskKeysForLog(reqXml, m_AuthKey))
            resXml = m_Req.Request("AppReqGetDevicePermanentSetting", statusCode, detailCode, reqXml)
            myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_Out", resXml)
            m_Response = resXml
            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                ' The setter's Boolean result is checked here: an Ack whose content cannot be
                ' applied still makes the method fail, but without setting m_Fault or calling
                ' GetOpenApiError.
                If Not CMessageUtility.SetDeviceNetworkSetting_SingleSignOnService(resXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) Then
                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "AndroidPanel"
    ''' <summary>
    ''' AndroidPanel情報取得
    ''' </summary>
    Public Function GetNetworkSetting_AndroidPanel() As Boolean
        Dim statusCode, detailCode As Integer
        ' The AndroidPanel values are read from the permanent-setting item Network, not from an
        ' item named after the panel, and parsed by SetDeviceNetworkSetting_AndroidPanel.
        Dim reqXml As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Network</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        statusCode = 0
        detailCode = 0
        Dim resXml As String
        Try
            myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_In", MaskKeysForLog(reqXml, m_AuthKey))
            resXml = m_Req.Request("AppReqGetDevicePermanentSetting", statusCode, detailCode, reqXml)
            myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_Out", resXml)
            m_Response = resXml
            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                ' As in the SingleSignOnService reader, False from the setter ends the method with
                ' False, while m_Fault keeps its previous value.
                If Not CMessageUtility.SetDeviceNetworkSetting_AndroidPanel(resXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) Then
                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "WebService"
    ''' <summary>
    ''' WebService情報取得
    ''' </summary>
    Public Function GetNetworkSetting_WebService() As Boolean
        Dim statusCode, detailCode As Integer
        ' RequestItem WebService, using the GetDeviceInfoDetail envelope again.
        Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WebService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        statusCode = 0
        detailCode = 0
        Dim resXml As String
        Try
            myLogger.XmlLog("GetNetworkSetting_WebService_In", MaskKeysForLog(reqXml, m_AuthKey))
            resXml = m_Req.Request("AppReqGetDeviceInfoDetail", statusCode, detailCode, reqXml)
            myLogger.XmlLog("GetNetworkSetting_WebService_Out", resXml)
            m_Response = resXml
            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_WebService(resXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "Microsoft Windows Network"

    ''' <summary>
    ''' Microsoft Windows Network情報取得
    ''' </summary>
    Public Function GetNetworkSetting_WindowsNetwork() As Boolean
        Dim statusCode, detailCode As Integer
        ' RequestItem WindowsNetwork; an Ack is taken as success whatever the setter finds in the
        ' reply.
        Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WindowsNetwork</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        statusCode = 0
        detailCode = 0
        Dim resXml As String
        Try
            myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_In", MaskKeysForLog(reqXml, m_AuthKey))
            resXml = m_Req.Request("AppReqGetDeviceInfoDetail", statusCode, detailCode, reqXml)
            myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_Out", resXml)
            m_Response = resXml
            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                CMessageUtility.SetDeviceNetworkSetting_WindowsNetwork(resXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This overload sends no device requests. It appends step names to appNameList in a fixed
    ''' order, lets the GetNetworkSetting list overload add the network step names, and marks both
    ''' setting groups as read. It always returns True, and a Nothing list throws at the first Add.
    ''' </summary>
    Public Function GetAdminData(ByRef appNameList As StringCollection) As Boolean
        appNameList.Add("GetDeviceInfoDetail_System")
        appNameList.Add("GetAdminPermanentSetting")
        appNameList.Add("GetDevicePermanentSetting_Scan")
        appNameList.Add("GetPowerSetting")
        appNameList.Add("GetWeeklyTimerSetting")
        appNameList.Add("GetWorkingDaySetting")
        appNameList.Add("GetDevicePermanentSetting_ReferLicence")
        ' The network step names are inserted between the licence reference entry and the
        ' authentication capability entry, so their position in the list follows this order.
        GetNetworkSetting(appNameList)
        appNameList.Add("GetAuthCapability")
        appNameList.Add("GetDevicePermanentSetting_Authentication")
        appNameList.Add("GetDeviceInfoDetail_Ieee8021x")
        appNameList.Add("GetDeviceInfoDetail_CertificateVerification")
        appNameList.Add("GetDeviceInfoDetail_Ssdp")
        appNameList.Add("GetDeviceInfoDetail_Bmlinks")
        ' Both read flags are set as soon as the names are listed, before any listed step has run.
        m_IsReadedAdminSet = True
        m_IsReadedNetWorkSet = True
        Return True
    End Function

    ''' <summary>
    ''' Runs each reader in turn and returns False at the first failure, so later readers do not run
    ''' and the read flags stay unchanged. Values stored by readers that already succeeded remain in
    ''' the device object.
    ''' </summary>
    Public Function GetAdminData() As Boolean
        If Not GetDeviceInfoDetail_System() Then
            Return False
        End If
        If Not GetAdminPermanentSetting() Then
            Return False
        End If
        If Not GetDevicePermanentSetting_Scan() Then
            Return False
        End If
        If Not GetDevicePermanentSetting_Fax() Then
            Return False
        End If
        If Not GetPowerSetting() Then
            Return False
        End If
        If Not GetWeeklyTimerSetting() Then
            Return False
        End If
        If Not GetWorkingDaySetting() Then
            Return False
        End If
        If Not GetDevicePermanentSetting_ReferLicence() Then
            Return False
        End If
        ' The parameterless GetNetworkSetting runs the network readers after the licence reference
        ' and before the panel settings.
        If Not GetNetworkSetting() Then
            Return False
        End If
        If Not GetPanelSetting() Then
            Return False
        End If
        If Not GetOpenapiAppSetting_App() Then
            Return False
        End If
        If Not GetOpenapiAppIcon_App() Then
            Return False
        End If
        If Not GetOpenapiAppSetting_Group() Then
            Return False
        End If
        ' Group icons are fetched after GetOpenapiAppSetting_Group has filled the group list, and
        ' only for groups with IsIconRegistration set. For example, with three groups where only
        ' the group with Index 2 is registered, one icon request is sent; an empty list sends
        ' none.
        For Each appGroup As COpenapiAppGroup In m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
            If appGroup.IsIconRegistration AndAlso Not GetOpenapiAppIcon_Group(appGroup.Index) Then
                Return False
            End If
        Next
        ' Group affiliation is read only after every group icon request has succeeded.
        If Not GetOpenapiAppGroupAffiliation() Then
            Return False
        End If
        If Not GetPanelTopMenu() Then
            Return False
        End If
        If Not GetAuthCapability() Then
            ' From here on, each failing step sets a specific LastError code before returning. The
            ' earlier steps return False without setting LastError in this method.
            LastError = ESDKLIBERROR.GETAUTH_CAPA
            Return False
        End If
        If Not GetDevicePermanentSetting_Authentication() Then
            LastError = ESDKLIBERROR.GETAUTH
            Return False
        End If
        If Not GetBoxPermanentSetting() Then
            LastError = ESDKLIBERROR.GET_BOX
            Return False
        End If
        ' Both flags are set only when every step above has succeeded.
        m_IsReadedAdminSet = True
        m_IsReadedNetWorkSet = True
        Return True
    End Function

#End Region
#End Region

    ''' <summary>
    ''' ログ出力用にキーを伏せ字に置換
    ''' </summary>
    Private Shared Function MaskKeysForLog(ByVal xml As String, ByVal ParamArray keys() As String) As String
        ' Works from the original text and applies each key in turn, so every occurrence of a key
        ' anywhere in the XML is replaced, not only the one inside its element. For example, with
        ' key abc, <AuthKey>abc</AuthKey> becomes <AuthKey>********</AuthKey>.
        Dim masked As String = xml
        For Each key As String In keys
            ' Empty or Nothing keys are skipped because String.Replace throws on an empty or null
            ' search string. A Nothing xml is returned as Nothing without any replacement.
            If masked IsNot Nothing AndAlso Not String.IsNullOrEmpty(key) Then
                masked = masked.Replace(key, "********")
            End If
        Next
        Return masked
    End Function

End Class
End Namespace
