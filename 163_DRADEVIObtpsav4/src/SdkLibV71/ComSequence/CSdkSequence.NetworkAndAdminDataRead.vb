' Reads network and administrator settings from a device through an XML request and reply
' exchange, and copies them into the target device's data objects. Each reader formats an XML
' request carrying m_AuthKey and sends it through m_Req.Request under the request's root element
' name. It logs both the request and the reply through myLogger.XmlLog and keeps the raw reply in
' m_Response. When CMessageUtility.IsAck accepts the reply, a matching CMessageUtility setter
' parses it into m_targetDevice; otherwise the reader stores the fault in m_Fault, calls
' GetOpenApiError and returns False. GetAdminData chains many readers in a fixed order and sets
' the m_IsReadedAdminSet and m_IsReadedNetWorkSet flags only at the end, while its list-taking
' overload just records method names.
Imports CsUtilLib

Imports DRADEVIO.BusinessTechnologies.Utility.CardLibrary.v1

Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports System.Linq

Imports DRADEVIO.bt.psa.v4.Common.Utility
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.PermanentScan
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.PermanentAppAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.PermanentWildCard
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.PermanentOpenApiCallback
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.KmWebConnectSettings
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.KmWebConnectCommonSettings
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.SearchCandidateTemplates
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.SearchCandidateTemplatesIcons


Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest


Imports DRADEVIO.OpenAPISDK.BaseLayer.Constants.Identifiable
Imports DRADEVIO.OpenAPISDK.BaseLayer.Constants.HttpHeader
Imports DRADEVIO.OpenAPISDK.BaseLayer.Constants.HttpMessage

Imports DRADEVIO.OpenAPISDK.Common.HttpClientConnect


Namespace SdkLibV71.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region " API Getter "
#Region "GetNetworkSetting "
    ''' <summary>
    ''' Asks the device for its Ntp detail section. On an acknowledged reply,
    ''' SetDeviceNetworkSetting_Ntp writes it into the NetworkSetting object of
    ''' m_targetDevice.DeviceDataB02. Returns False on a non-ack reply or on any exception, and True
    ''' otherwise.
    ''' </summary>
    Public Function GetNetworkSetting_Ntp() As Boolean
        Dim req As String = String.Empty
        ' The RequestItem element names the single detail section wanted. The sibling readers
        ' reuse the same AppReqGetDeviceInfoDetail envelope, changing only this item.
        req = String.Format("<AppReqGetDeviceInfoDetail>" & _
                            "<RequestItem>Ntp</RequestItem>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "</AppReqGetDeviceInfoDetail>", m_AuthKey)
        ' depth and timeout go to m_Req.Request as zero, and every request in this file passes
        ' them the same way.
        Dim depth As Integer = 0
        Dim timeout As Integer = 0

        Dim rsp As String = String.Empty

        Try
            ' The request is logged under an _In tag and the reply under the matching _Out tag, so
            ' the two halves can be paired in the XML log.
            myLogger.XmlLog("GetNetworkSetting_Ntp_In", req)
            ' The first argument repeats the root element name of req. If Request throws, control
            ' goes to the Catch, m_Response keeps its previous value and m_Fault is left
            ' untouched.
            rsp = m_Req.Request("AppReqGetDeviceInfoDetail", depth, timeout, req)
            myLogger.XmlLog("GetNetworkSetting_Ntp_Out", rsp)
            ' m_Response is assigned before the ack test, so callers can inspect the raw reply
            ' even when this method returns False.
            m_Response = rsp
            If CMessageUtility.IsAck(rsp, m_MessageNamespace) = True Then
                ' The setter's return value is not checked here, so a True result depends only on
                ' the ack. GetNetworkSetting_SingleSignOnService and
                ' GetNetworkSetting_AndroidPanel are the readers that also fail when their setter
                ' returns False.
                CMessageUtility.SetDeviceNetworkSetting_Ntp(rsp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' On a non-ack, the fault parsed from the reply is kept in m_Fault, and
                ' GetOpenApiError is called before returning False.
                m_Fault = CMessageUtility.GetFault(rsp, m_MessageNamespace)
                '2012.11.28 Add Start
                Me.GetOpenApiError()
                '2012.11.28 Add End
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same request, log, ack and parse sequence as GetNetworkSetting_Ntp. Only the
    ''' RequestItem value OpenApi, the log tags and the CMessageUtility setter differ.
    ''' </summary>
    Public Function GetNetworkSetting_OpenApi() As Boolean
        Dim req As String = String.Empty
        req = String.Format("<AppReqGetDeviceInfoDetail>" & _
                            "<RequestItem>OpenApi</RequestItem>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "</AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim depth As Integer = 0
        Dim timeout As Integer = 0

        Dim rsp As String = String.Empty

        Try
            myLogger.XmlLog("GetNetworkSetting_OpenApi_In", req)
            rsp = m_Req.Request("AppReqGetDeviceInfoDetail", depth, timeout, req)
            myLogger.XmlLog("GetNetworkSetting_OpenApi_Out", rsp)
            m_Response = rsp
            If CMessageUtility.IsAck(rsp, m_MessageNamespace) = True Then
                CMessageUtility.SetDeviceNetworkSetting_OpenApi(rsp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(rsp, m_MessageNamespace)
                '2012.11.28 Add Start
                Me.GetOpenApiError()
                '2012.11.28 Add End
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the RawPort detail into NetworkSetting. As in the other info-detail readers, the
    ''' setter's result does not affect the returned Boolean.
    ''' </summary>
    Public Function GetNetworkSetting_RawPort() As Boolean
        Dim req As String = String.Empty
        req = String.Format("<AppReqGetDeviceInfoDetail>" & _
                            "<RequestItem>RawPort</RequestItem>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "</AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim depth As Integer = 0
        Dim timeout As Integer = 0

        Dim rsp As String = String.Empty

        Try
            myLogger.XmlLog("GetNetworkSetting_RawPort_In", req)
            rsp = m_Req.Request("AppReqGetDeviceInfoDetail", depth, timeout, req)
            myLogger.XmlLog("GetNetworkSetting_RawPort_Out", rsp)
            m_Response = rsp
            If CMessageUtility.IsAck(rsp, m_MessageNamespace) = True Then
                CMessageUtility.SetDeviceNetworkSetting_RawPort(rsp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(rsp, m_MessageNamespace)
                '2012.11.28 Add Start
                Me.GetOpenApiError()
                '2012.11.28 Add End
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the Slp detail into the same NetworkSetting object. On a non-ack reply this method
    ''' does not call the setter, so it leaves that object unchanged.
    ''' </summary>
    Public Function GetNetworkSetting_Slp() As Boolean

        Dim req As String = String.Empty
        req = String.Format("<AppReqGetDeviceInfoDetail>" & _
                            "<RequestItem>Slp</RequestItem>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "</AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim depth As Integer = 0
        Dim timeout As Integer = 0

        Dim rsp As String = String.Empty

        Try
            myLogger.XmlLog("GetNetworkSetting_Slp_In", req)
            rsp = m_Req.Request("AppReqGetDeviceInfoDetail", depth, timeout, req)
            myLogger.XmlLog("GetNetworkSetting_Slp_Out", rsp)
            m_Response = rsp
            If CMessageUtility.IsAck(rsp, m_MessageNamespace) = True Then
                CMessageUtility.SetDeviceNetworkSetting_Slp(rsp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(rsp, m_MessageNamespace)
                '2012.11.28 Add Start
                Me.GetOpenApiError()
                '2012.11.28 Add End
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the same request pattern with RequestItem Smime, but skips the exchange entirely for
    ''' two device kinds.
    ''' </summary>
    Public Function GetNetworkSetting_Smime() As Boolean

        Dim req As String = String.Empty
        Dim depth As Integer = 0
        Dim timeout As Integer = 0

        Dim rsp As String = String.Empty

        ' For either device kind the method returns True without sending anything, so m_Response,
        ' m_Fault and NetworkSetting keep whatever they held. Both flags are evaluated, because Or
        ' does not short-circuit.
        If m_targetDevice.IsSparrow_1_2_SFP_Device Or m_targetDevice.IsSparrow_2_AIO_Device Then
            Return True
        End If

        req = String.Format("<AppReqGetDeviceInfoDetail>" & _
                    "<RequestItem>Smime</RequestItem>" & _
                    "<OperatorInfo>" & _
                    "<AuthKey>{0}</AuthKey>" & _
                    "</OperatorInfo>" & _
                    "</AppReqGetDeviceInfoDetail>", m_AuthKey)
        Try
            myLogger.XmlLog("GetNetworkSetting_Smime_In", req)
            rsp = m_Req.Request("AppReqGetDeviceInfoDetail", depth, timeout, req)
            myLogger.XmlLog("GetNetworkSetting_Smime_Out", rsp)
            m_Response = rsp
            If CMessageUtility.IsAck(rsp, m_MessageNamespace) = True Then
                CMessageUtility.SetDeviceNetworkSetting_Smime(rsp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(rsp, m_MessageNamespace)
                '2012.11.28 Add Start
                Me.GetOpenApiError()
                '2012.11.28 Add End
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the Snmp detail. Failures reach the caller only through the Boolean, m_Fault and
    ''' GetOpenApiError, and are never rethrown.
    ''' </summary>
    Public Function GetNetworkSetting_Snmp() As Boolean

        Dim req As String = String.Empty
        req = String.Format("<AppReqGetDeviceInfoDetail>" & _
                            "<RequestItem>Snmp</RequestItem>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "</AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim depth As Integer = 0
        Dim timeout As Integer = 0

        Dim rsp As String = String.Empty

        Try
            myLogger.XmlLog("GetNetworkSetting_Snmp_In", req)
            rsp = m_Req.Request("AppReqGetDeviceInfoDetail", depth, timeout, req)
            myLogger.XmlLog("GetNetworkSetting_Snmp_Out", rsp)
            m_Response = rsp
            If CMessageUtility.IsAck(rsp, m_MessageNamespace) = True Then
                CMessageUtility.SetDeviceNetworkSetting_Snmp(rsp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(rsp, m_MessageNamespace)
                '2012.11.28 Add Start
                Me.GetOpenApiError()
                '2012.11.28 Add End
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends AppReqReboot carrying both m_AuthKey and m_LockKey. Unlike the readers, it stores
    ''' nothing in the device data, and an exception during the call itself counts as success.
    ''' </summary>
    Public Function RestartDeviceMessage() As Boolean

        Dim rsp As String = String.Empty
        Dim req As String = String.Empty
        req = String.Format("<AppReqReboot>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<LockKey>{1}</LockKey>" & _
                            "</AppReqReboot>", m_AuthKey, m_LockKey)
        Dim depth As Integer = 0
        Dim timeout As Integer = 0

        Try
            myLogger.XmlLog("RestartDevice_In", req)
            ' m_Req.Timeout is set to REBOOT_TIMEOUT and this method does not set it back, so
            ' later requests through the same m_Req keep that value.
            m_Req.Timeout = REBOOT_TIMEOUT
            ' This inner Try guards only the Request call. An exception there returns True without
            ' logging an _Out entry or updating m_Response. Failures in the later steps still
            ' reach the outer Catch and return False.
            Try
                rsp = m_Req.Request("AppReqReboot", depth, timeout, req)
            Catch ex As Exception
                'リモートデバイス再起動は例外が発生するので無視
                Return True
            End Try
            myLogger.XmlLog("RestartDevice_Out", rsp)
            m_Response = rsp
            ' A reply that did arrive is still checked, and a non-ack reply is reported as False
            ' with m_Fault filled.
            If CMessageUtility.IsAck(rsp, m_MessageNamespace) = False Then
                m_Fault = CMessageUtility.GetFault(rsp, m_MessageNamespace)
                '2012.11.28 Add Start
                Me.GetOpenApiError()
                '2012.11.28 Add End
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the TcpipGeneral detail into NetworkSetting through
    ''' SetDeviceNetworkSetting_TcpipGeneral.
    ''' </summary>
    Public Function GetNetworkSetting_TcpipGeneral() As Boolean

        Dim req As String = String.Empty
        req = String.Format("<AppReqGetDeviceInfoDetail>" & _
                            "<RequestItem>TcpipGeneral</RequestItem>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "</AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim depth As Integer = 0
        Dim timeout As Integer = 0

        Dim rsp As String = String.Empty

        Try
            myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_In", req)
            rsp = m_Req.Request("AppReqGetDeviceInfoDetail", depth, timeout, req)
            myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_Out", rsp)
            m_Response = rsp
            If CMessageUtility.IsAck(rsp, m_MessageNamespace) = True Then
                CMessageUtility.SetDeviceNetworkSetting_TcpipGeneral(rsp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(rsp, m_MessageNamespace)
                '2012.11.28 Add Start
                Me.GetOpenApiError()
                '2012.11.28 Add End
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the TcpSocket detail. An exception anywhere inside the Try yields False, even after a
    ''' good ack.
    ''' </summary>
    Public Function GetNetworkSetting_TcpSocket() As Boolean

        Dim req As String = String.Empty
        req = String.Format("<AppReqGetDeviceInfoDetail>" & _
                            "<RequestItem>TcpSocket</RequestItem>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "</AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim depth As Integer = 0
        Dim timeout As Integer = 0

        Dim rsp As String = String.Empty

        Try
            myLogger.XmlLog("GetNetworkSetting_TcpSocket_In", req)
            rsp = m_Req.Request("AppReqGetDeviceInfoDetail", depth, timeout, req)
            myLogger.XmlLog("GetNetworkSetting_TcpSocket_Out", rsp)
            m_Response = rsp
            If CMessageUtility.IsAck(rsp, m_MessageNamespace) = True Then
                CMessageUtility.SetDeviceNetworkSetting_TcpSocket(rsp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(rsp, m_MessageNamespace)
                '2012.11.28 Add Start
                Me.GetOpenApiError()
                '2012.11.28 Add End
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the permanent-setting request rather than the detail request. The envelope is
    ''' AppReqGetDevicePermanentSetting with RequestItem placed after OperatorInfo, and the log tags
    ''' use the GetDevicePermanentSetting prefix.
    ''' </summary>
    Public Function GetNetworkSetting_SingleSignOnService() As Boolean

        Dim req As String = String.Empty
        req = String.Format("<AppReqGetDevicePermanentSetting>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "<RequestItem>SingleSignOnService</RequestItem>" & _
                            "</AppReqGetDevicePermanentSetting>", m_AuthKey)
        Dim depth As Integer = 0
        Dim timeout As Integer = 0

        Dim rsp As String = String.Empty

        Try
            myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_In", req)
            rsp = m_Req.Request("AppReqGetDevicePermanentSetting", depth, timeout, req)
            myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_Out", rsp)
            m_Response = rsp
            If CMessageUtility.IsAck(rsp, m_MessageNamespace) = True Then
                ' Here the setter's Boolean is honoured: if it returns False, the whole method
                ' returns False even though the device acknowledged. m_Fault is not set on that
                ' path, so it keeps its earlier value.
                If CMessageUtility.SetDeviceNetworkSetting_SingleSignOnService(rsp, m_MessageNamespace, _
                                                                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) = False Then

                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(rsp, m_MessageNamespace)
                '2012.11.28 Add Start
                Me.GetOpenApiError()
                '2012.11.28 Add End
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Uses the same permanent-setting envelope as the single sign-on reader but asks for
    ''' RequestItem Network. The reply is parsed with SetDeviceNetworkSetting_AndroidPanel into the
    ''' same NetworkSetting object.
    ''' </summary>
    Public Function GetNetworkSetting_AndroidPanel() As Boolean

        Dim req As String = String.Empty
        req = String.Format("<AppReqGetDevicePermanentSetting>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "<RequestItem>Network</RequestItem>" & _
                            "</AppReqGetDevicePermanentSetting>", m_AuthKey)
        Dim depth As Integer = 0
        Dim timeout As Integer = 0

        Dim rsp As String = String.Empty

        Try
            myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_In", req)
            rsp = m_Req.Request("AppReqGetDevicePermanentSetting", depth, timeout, req)
            myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_Out", rsp)
            m_Response = rsp
            If CMessageUtility.IsAck(rsp, m_MessageNamespace) = True Then
                ' As in the single sign-on reader, a False from this setter turns an acknowledged
                ' reply into a False result.
                If CMessageUtility.SetDeviceNetworkSetting_AndroidPanel(rsp, m_MessageNamespace, _
                                                                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) = False Then

                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(rsp, m_MessageNamespace)
                '2012.11.28 Add Start
                Me.GetOpenApiError()
                '2012.11.28 Add End
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the WebService detail into NetworkSetting with the same sequence as the other
    ''' info-detail readers.
    ''' </summary>
    Public Function GetNetworkSetting_WebService() As Boolean

        Dim req As String = String.Empty
        req = String.Format("<AppReqGetDeviceInfoDetail>" & _
                            "<RequestItem>WebService</RequestItem>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "</AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim depth As Integer = 0
        Dim timeout As Integer = 0

        Dim rsp As String = String.Empty

        Try
            myLogger.XmlLog("GetNetworkSetting_WebService_In", req)
            rsp = m_Req.Request("AppReqGetDeviceInfoDetail", depth, timeout, req)
            myLogger.XmlLog("GetNetworkSetting_WebService_Out", rsp)
            m_Response = rsp
            If CMessageUtility.IsAck(rsp, m_MessageNamespace) = True Then
                CMessageUtility.SetDeviceNetworkSetting_WebService(rsp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(rsp, m_MessageNamespace)
                '2012.11.28 Add Start
                Me.GetOpenApiError()
                '2012.11.28 Add End
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the WindowsNetwork detail, the last of the network readers in this region.
    ''' </summary>
    Public Function GetNetworkSetting_WindowsNetwork() As Boolean

        Dim req As String = String.Empty
        req = String.Format("<AppReqGetDeviceInfoDetail>" & _
                            "<RequestItem>WindowsNetwork</RequestItem>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "</AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim depth As Integer = 0
        Dim timeout As Integer = 0

        Dim rsp As String = String.Empty

        Try
            myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_In", req)
            rsp = m_Req.Request("AppReqGetDeviceInfoDetail", depth, timeout, req)
            myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_Out", rsp)
            m_Response = rsp
            If CMessageUtility.IsAck(rsp, m_MessageNamespace) = True Then
                CMessageUtility.SetDeviceNetworkSetting_WindowsNetwork(rsp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = CMessageUtility.GetFault(rsp, m_MessageNamespace)
                '2012.11.28 Add Start
                Me.GetOpenApiError()
                '2012.11.28 Add End
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Sends nothing to the device. It appends method names to appNameList in call order, and
    ''' GetNetworkSetting(appNameList) adds its own entries between the two groups. The names differ
    ''' from the steps of the parameterless overload: Fax, paper handling, panel, OpenApi
    ''' application, VLAN and box steps are absent, while Ieee8021x, CertificateVerification, Ssdp
    ''' and Bmlinks appear.
    ''' </summary>
    Public Function GetAdminData(ByRef appNameList As Collections.Specialized.StringCollection) As Boolean
        With appNameList
            .Add("GetDeviceInfoDetail_System")                           'システム情報
            .Add("GetAdminPermanentSetting")                             '管理者情報
            .Add("GetDevicePermanentSetting_Scan")
            .Add("GetPowerSetting")
            .Add("GetWeeklyTimerSetting")
            .Add("GetWorkingDaySetting")
            .Add("GetDevicePermanentSetting_ReferLicence")
        End With
        ' The network entries land after ReferLicence and before GetAuthCapability, which matches
        ' where the network step sits in the parameterless GetAdminData.
        Me.GetNetworkSetting(appNameList)

        With appNameList
            .Add("GetAuthCapability")
            .Add("GetDevicePermanentSetting_Authentication")
            .Add("GetDeviceInfoDetail_Ieee8021x")
            .Add("GetDeviceInfoDetail_CertificateVerification")
            .Add("GetDeviceInfoDetail_Ssdp")
            .Add("GetDeviceInfoDetail_Bmlinks")
        End With
        ' Both read flags become True and the method returns True before any listed method has
        ' run. If appNameList is Nothing, the first Add throws instead, since nothing here
        ' catches.
        m_IsReadedAdminSet = True
        m_IsReadedNetWorkSet = True
        Return True
    End Function

    ''' <summary>
    ''' Reads every admin area in a fixed order and stops at the first reader that returns False.
    ''' Earlier readers' results stay stored in the device data, and the read flags stay unchanged.
    ''' LastError is set here only for the authentication capability, authentication and box steps;
    ''' other failures leave whatever the called reader set, such as GET_POWER from GetPowerSetting.
    ''' </summary>
    Public Function GetAdminData() As Boolean

        'System
        If GetDeviceInfoDetail_System() = False Then
            ' A failed system read ends the chain before any admin setting is requested.
            Return False
        End If

        '管理者設定
        If GetAdminPermanentSetting() = False Then
            Return False
        End If

        'スキャン設定
        If GetDevicePermanentSetting_Scan() = False Then
            Return False
        End If

        'ファクス設定
        If GetDevicePermanentSetting_Fax() = False Then
            Return False
        End If

        '用紙動作設定
        If GetDevicePermanentSetting_CommonPaperHandling() = False Then
            Return False
        End If


        'パワーセーブ設定
        If GetPowerSetting() = False Then
            Return False
        End If

        '週間タイマー設定
        If GetWeeklyTimerSetting() = False Then
            Return False
        End If

        '稼動日設定
        If GetWorkingDaySetting() = False Then
            Return False
        End If

        'オプションリスト
        If GetDevicePermanentSetting_ReferLicence() = False Then
            Return False
        End If

        'ネットワーク設定
        If GetNetworkSetting() = False Then
            ' The parameterless GetNetworkSetting overload is the network step. Its failure stops
            ' the panel and OpenApi reads that follow.
            Return False
        End If

        'パネル設定
        If GetPanelSetting() = False Then
            Return False
        End If
        'OpenApiアプリケーション設定（アプリケーション設定）
        If GetOpenapiAppSetting_App() = False Then
            ' The OpenApi application setting, its icon and the grouping setting are read in this
            ' order, before any group icon is fetched.
            Return False
        End If
        'OpenApiアプリケーション設定（アプリケーションアイコン画像）
        If GetOpenapiAppIcon_App() = False Then
            Return False
        End If
        'OpenApiアプリケーション設定（グルーピング設定）
        If GetOpenapiAppSetting_Group() = False Then
            Return False
        End If
        'OpenApiアプリケーション設定（アプリケーションアイコン画像：ユーザー作成グルーピング）
        For Each openapiAppGroup As COpenapiAppGroup In m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
            'ユーザー作成グルーピングの場合
            If openapiAppGroup.IsIconRegistration Then
                'グルーピングアイコン画像の取得
                If GetOpenapiAppIcon_Group(openapiAppGroup.Index) = False Then
                    ' Reached only for groups whose IsIconRegistration is set, with the icon
                    ' requested by the group's Index. One failing group ends the whole read. The
                    ' loop walks m_targetDevice.DeviceData, not the DeviceDataB02 object used by
                    ' the network readers.
                    Return False
                End If
            End If
        Next
        'OpenApiアプリケーション設定（グループ所属アプリケーション）
        If GetOpenapiAppGroupAffiliation() = False Then
            Return False
        End If
        'パネルトップメニュー設定
        If GetPanelTopMenu() = False Then
            Return False
        End If

        '認証機能（情報機器アプリケーションセキュリティ機能）
        If GetAuthCapability() = False Then
            ' A capability failure is tagged GETAUTH_CAPA, so callers can tell it apart from the
            ' GETAUTH failure below.
            Me.LastError = ESDKLIBERROR.GETAUTH_CAPA
            Return False
        End If

        If GetDevicePermanentSetting_Authentication() = False Then
            Me.LastError = ESDKLIBERROR.GETAUTH
            Return False
        End If
        ' WF_IIP仮対応 20180808
        '情報機器ON/OFF設定(SCL設定用)
        If GetDeviceInfoDetail_SupportVLAN() = False Then
            ' This call comes before the IsVLANEnable test, so that flag is consulted only after
            ' SupportVLAN has run.
            Return False
        End If
        ' The two VLAN authentication reads happen only when IsVLANEnable is true. Otherwise they
        ' are skipped and cannot fail the chain.
        If m_targetDevice.IsVLANEnable Then
            '認証機能(SCL設定用)
            If GetAuthCapabilityVLAN() = False Then
                ' The VLAN capability failure reuses GETAUTH_CAPA, so LastError alone does not
                ' show which of the two capability reads failed.
                Me.LastError = ESDKLIBERROR.GETAUTH_CAPA
                Return False
            End If

            If GetDevicePermanentSetting_AuthenticationVLAN() = False Then
                ' No LastError is set for this failure, so it keeps whatever value the callee or
                ' an earlier step left.
                Return False
            End If
        End If

        'BOXのユーザー・権限をAPIから取得する
        If GetBoxPermanentSetting() = False Then
            ' A box permission read failure is the last possible stop and is tagged GET_BOX.
            Me.LastError = ESDKLIBERROR.GET_BOX
            Return False
        End If

        ' Flags are set only when every step above succeeded.
        m_IsReadedAdminSet = True
        m_IsReadedNetWorkSet = True
        Return True
    End Function

    ''' <summary>
    ''' Fetches the Power permanent setting and writes it into PermanentSetting.Power of
    ''' DeviceDataB02. Success needs both an ack and a True from SetPowerSetting.
    ''' </summary>
    Public Function GetPowerSetting() As Boolean

        Dim req As String = String.Empty
        req = _
            String.Format("<AppReqGetDevicePermanentSetting>" & _
                          "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                          "<RequestItem>Power</RequestItem>" & _
                          "</AppReqGetDevicePermanentSetting>", m_AuthKey)
        Dim depth As Integer = 0
        Dim timeout As Integer = 0

        Dim rsp As String = String.Empty

        Try
            myLogger.XmlLog("GetPowerSetting_In", req)
            rsp = m_Req.Request("AppReqGetDevicePermanentSetting", depth, timeout, req)
            myLogger.XmlLog("GetPowerSetting_Out", rsp)
            m_Response = rsp
            If CMessageUtility.IsAck(rsp, m_MessageNamespace) = True Then
                'load成功
                If Not CMessageUtility.SetPowerSetting(rsp, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) Then
                    '取得NG
                    Return False
                End If
                ' Only the fully successful path logs True. If SetPowerSetting returns False, the
                ' method returns just above without a log entry or a LastError.
                log("GetPowerSetting", True)
            Else
                m_Fault = CMessageUtility.GetFault(rsp, m_MessageNamespace)
                '2012.11.28 Add Start
                Me.GetOpenApiError()
                '2012.11.28 Add End
                'load失敗
                log("GetPowerSetting", False)
                ' GET_POWER marks only the non-ack case; the setter-failure and exception paths
                ' leave LastError as it was.
                Me.LastError = ESDKLIBERROR.GET_POWER
                Return False
            End If
            Return True
        Catch ex As Exception
            'load失敗
            log("GetPowerSetting", False)
            ' An exception is logged as a failure but, unlike the non-ack path, leaves m_Fault and
            ' LastError unchanged.
            Return False
        End Try
    End Function


#End Region
End Class
End Namespace
