' Reads network and administrator settings from the device by sending XML requests through m_Req
' and writing each parsed reply into m_targetDevice. Each single-section reader follows the same
' path: it builds a request carrying m_AuthKey, logs it with the key masked, sends it, logs the
' raw reply and keeps it in m_Response. On an acknowledgement it passes the reply to a
' CMessageUtility setter; otherwise it stores the parsed fault in m_Fault, calls GetOpenApiError
' and returns False. GetAdminData chains many such readers and stops at the first failure. Its
' overload only appends step names to a list, and both set m_IsReadedAdminSet and
' m_IsReadedNetWorkSet when they return True.
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Common
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.DataConvertV53
Imports System.Collections.Specialized
Imports System.Xml
Imports System.Xml.Schema
Namespace SdkLibV53.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Member"

#End Region


#Region "GetNetwork"
        ''' <summary>
        ''' Replaces every occurrence of m_AuthKey in the text with eight asterisks, so request logs
        ''' never hold the key. For example, with key "abc", "&lt;AuthKey&gt;abc&lt;/AuthKey&gt;"
        ''' becomes "&lt;AuthKey&gt;********&lt;/AuthKey&gt;". Any other substring equal to the key
        ''' is masked too. The early return covers an empty key because String.Replace throws
        ''' ArgumentException when the value to replace is empty. It also covers an empty or null
        ''' xml, which is returned unchanged.
        ''' </summary>
        Private Function MaskAuthKeyForLog(ByVal xml As String) As String
            If String.IsNullOrEmpty(xml) OrElse String.IsNullOrEmpty(m_AuthKey) Then
                Return xml
            End If
            Return xml.Replace(m_AuthKey, "********")
        End Function

        ''' <summary>
        ''' Reads the NetworkFax section with AppReqGetDeviceInfoDetail and returns True only when
        ''' the device acknowledges. Any exception or fault gives False. The setter's own return
        ''' value is not checked here, so a reply that is acknowledged but only partly parsed still
        ''' counts as success.
        ''' </summary>
        Public Function GetNetworkSetting_NetworkFax() As Boolean
            ' RequestItem names the section the device should return, and the key goes into
            ' OperatorInfo/AuthKey. The same element order is used by every
            ' AppReqGetDeviceInfoDetail reader in this region.
            Dim strReqInnerXML As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>NetworkFax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            ' timeout and statusCode start at zero and are passed straight to m_Req.Request;
            ' nothing here reads them afterwards.
            Dim timeout As Integer = 0
            Dim statusCode As Integer = 0
            Try
                ' The request is logged only after masking, while the reply on the next log line
                ' is written as received.
                Me.myLogger.XmlLog("GetNetworkSetting_NetworkFax_In", MaskAuthKeyForLog(strReqInnerXML))
                Dim strRes As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", timeout, statusCode, strReqInnerXML)
                Me.myLogger.XmlLog("GetNetworkSetting_NetworkFax_Out", strRes)
                ' The raw reply is kept whether it is an acknowledgement or a fault, so after a
                ' False return callers can still inspect the last device answer in m_Response.
                m_Response = strRes
                If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    ' The parsed values go into DeviceDataB02.DeviceAdminSetting.NetworkSetting,
                    ' which is the object shared by all network readers in this region.
                    CMessageUtility.SetDeviceNetworkSetting_NetworkFax(strRes, m_MessageNamespace, _
                                                           m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' m_Fault is filled before GetOpenApiError runs, so the error handling that
                    ' follows sees the fault from this reply rather than an earlier one.
                    m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Same request-and-parse sequence as the NetworkFax reader, asking for the Ntp section and
        ''' filling the NTP part of NetworkSetting. The setter's return value is ignored.
        ''' </summary>
        Public Function GetNetworkSetting_Ntp() As Boolean
            Dim strReqInnerXML As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ntp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim timeout As Integer = 0
            Dim statusCode As Integer = 0
            Try
                Me.myLogger.XmlLog("GetNetworkSetting_Ntp_In", MaskAuthKeyForLog(strReqInnerXML))
                Dim strRes As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", timeout, statusCode, strReqInnerXML)
                Me.myLogger.XmlLog("GetNetworkSetting_Ntp_Out", strRes)
                m_Response = strRes
                If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Ntp(strRes, m_MessageNamespace, _
                                                               m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Same sequence for the OpenApi section; the setter's result is not checked, so True means
        ''' only that the device acknowledged.
        ''' </summary>
        Public Function GetNetworkSetting_OpenApi() As Boolean
            Dim strReqInnerXML As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>OpenApi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim timeout As Integer = 0
            Dim statusCode As Integer = 0
            Try
                Me.myLogger.XmlLog("GetNetworkSetting_OpenApi_In", MaskAuthKeyForLog(strReqInnerXML))
                Dim strRes As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", timeout, statusCode, strReqInnerXML)
                Me.myLogger.XmlLog("GetNetworkSetting_OpenApi_Out", strRes)
                m_Response = strRes
                If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_OpenApi(strRes, m_MessageNamespace, _
                                                           m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Same sequence for the RawPort section, with NetworkSetting as the target; failures give
        ''' False through either the fault branch or the catch.
        ''' </summary>
        Public Function GetNetworkSetting_RawPort() As Boolean
            Dim strReqInnerXML As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>RawPort</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim timeout As Integer = 0
            Dim statusCode As Integer = 0
            Try
                Me.myLogger.XmlLog("GetNetworkSetting_RawPort_In", MaskAuthKeyForLog(strReqInnerXML))
                Dim strRes As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", timeout, statusCode, strReqInnerXML)
                Me.myLogger.XmlLog("GetNetworkSetting_RawPort_Out", strRes)
                m_Response = strRes
                If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_RawPort(strRes, m_MessageNamespace, _
                                                           m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Same sequence for the Slp section; only the acknowledgement decides success.
        ''' </summary>
        Public Function GetNetworkSetting_Slp() As Boolean
            Dim strReqInnerXML As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Slp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim timeout As Integer = 0
            Dim statusCode As Integer = 0
            Try
                Me.myLogger.XmlLog("GetNetworkSetting_Slp_In", MaskAuthKeyForLog(strReqInnerXML))
                Dim strRes As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", timeout, statusCode, strReqInnerXML)
                Me.myLogger.XmlLog("GetNetworkSetting_Slp_Out", strRes)
                m_Response = strRes
                If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Slp(strRes, m_MessageNamespace, _
                                                               m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Same sequence for the Smime section; the reply is stored in m_Response before the
        ''' acknowledgement check, as in the other readers.
        ''' </summary>
        Public Function GetNetworkSetting_Smime() As Boolean
            Dim strReqInnerXML As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Smime</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim timeout As Integer = 0
            Dim statusCode As Integer = 0
            Try
                Me.myLogger.XmlLog("GetNetworkSetting_Smime_In", MaskAuthKeyForLog(strReqInnerXML))
                Dim strRes As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", timeout, statusCode, strReqInnerXML)
                Me.myLogger.XmlLog("GetNetworkSetting_Smime_Out", strRes)
                m_Response = strRes
                If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Smime(strRes, m_MessageNamespace, _
                                                               m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Same sequence for the Snmp section; a non-acknowledged reply sets m_Fault and returns
        ''' False.
        ''' </summary>
        Public Function GetNetworkSetting_Snmp() As Boolean
            Dim strReqInnerXML As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Snmp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim timeout As Integer = 0
            Dim statusCode As Integer = 0
            Try
                Me.myLogger.XmlLog("GetNetworkSetting_Snmp_In", MaskAuthKeyForLog(strReqInnerXML))
                Dim strRes As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", timeout, statusCode, strReqInnerXML)
                Me.myLogger.XmlLog("GetNetworkSetting_Snmp_Out", strRes)
                m_Response = strRes
                If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Snmp(strRes, m_MessageNamespace, _
                                                               m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Same sequence for the TcpipGeneral section, parsed into the shared NetworkSetting
        ''' object.
        ''' </summary>
        Public Function GetNetworkSetting_TcpipGeneral() As Boolean
            Dim strReqInnerXML As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim timeout As Integer = 0
            Dim statusCode As Integer = 0
            Try
                Me.myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_In", MaskAuthKeyForLog(strReqInnerXML))
                Dim strRes As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", timeout, statusCode, strReqInnerXML)
                Me.myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_Out", strRes)
                m_Response = strRes
                If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_TcpipGeneral(strRes, m_MessageNamespace, _
                                                               m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function


        ''' <summary>
        ''' Same sequence for the TcpSocket section; exceptions are swallowed and reported only as
        ''' False.
        ''' </summary>
        Public Function GetNetworkSetting_TcpSocket() As Boolean
            Dim strReqInnerXML As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>TcpSocket</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim timeout As Integer = 0
            Dim statusCode As Integer = 0
            Try
                Me.myLogger.XmlLog("GetNetworkSetting_TcpSocket_In", MaskAuthKeyForLog(strReqInnerXML))
                Dim strRes As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", timeout, statusCode, strReqInnerXML)
                Me.myLogger.XmlLog("GetNetworkSetting_TcpSocket_Out", strRes)
                m_Response = strRes
                If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_TcpSocket(strRes, m_MessageNamespace, _
                                                               m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function


        ''' <summary>
        ''' Unlike the readers above, this one uses AppReqGetDevicePermanentSetting, and its request
        ''' puts OperatorInfo before RequestItem. It also honours the setter's Boolean result.
        ''' </summary>
        Public Function GetNetworkSetting_SingleSignOnService() As Boolean
            Dim strReqInnerXML As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>SingleSignOnService</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim timeout As Integer = 0
            Dim statusCode As Integer = 0
            Try
                ' The log tags use the GetDevicePermanentSetting_ prefix instead of the method
                ' name, so searches in the XML log must use that prefix.
                Me.myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_In", MaskAuthKeyForLog(strReqInnerXML))
                Dim strRes As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", timeout, statusCode, strReqInnerXML)
                Me.myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_Out", strRes)
                m_Response = strRes
                If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    ' When the setter reports failure, the method returns False without touching
                    ' m_Fault or calling GetOpenApiError, because the device itself answered with
                    ' an acknowledgement.
                    If Not CMessageUtility.SetDeviceNetworkSetting_SingleSignOnService(strRes, m_MessageNamespace, _
                                                             m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) Then
                        Return False
                    End If
                Else

                    m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Asks for the permanent-setting item "Network" and lets
        ''' SetDeviceNetworkSetting_AndroidPanel take its values from that reply. The RequestItem
        ''' therefore differs from the method name.
        ''' </summary>
        Public Function GetNetworkSetting_AndroidPanel() As Boolean
            Dim strReqInnerXML As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Network</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim timeout As Integer = 0
            Dim statusCode As Integer = 0
            Try
                Me.myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_In", MaskAuthKeyForLog(strReqInnerXML))
                Dim strRes As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", timeout, statusCode, strReqInnerXML)
                Me.myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_Out", strRes)
                m_Response = strRes
                If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    ' As in the SingleSignOnService reader, a False from the setter ends the call
                    ' with False while m_Fault stays unchanged.
                    If Not CMessageUtility.SetDeviceNetworkSetting_AndroidPanel(strRes, m_MessageNamespace, _
                                                             m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) Then
                        Return False
                    End If
                Else

                    m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function


        ''' <summary>
        ''' Same info-detail sequence for the WebService section; the setter's result is ignored.
        ''' </summary>
        Public Function GetNetworkSetting_WebService() As Boolean
            Dim strReqInnerXML As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WebService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim timeout As Integer = 0
            Dim statusCode As Integer = 0
            Try
                Me.myLogger.XmlLog("GetNetworkSetting_WebService_In", MaskAuthKeyForLog(strReqInnerXML))
                Dim strRes As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", timeout, statusCode, strReqInnerXML)
                Me.myLogger.XmlLog("GetNetworkSetting_WebService_Out", strRes)
                m_Response = strRes
                If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_WebService(strRes, m_MessageNamespace, _
                                                           m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Same sequence for the WindowsNetwork section, the last per-section network reader in
        ''' this region.
        ''' </summary>
        Public Function GetNetworkSetting_WindowsNetwork() As Boolean
            Dim strReqInnerXML As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WindowsNetwork</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim timeout As Integer = 0
            Dim statusCode As Integer = 0
            Try
                Me.myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_In", MaskAuthKeyForLog(strReqInnerXML))
                Dim strRes As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail", timeout, statusCode, strReqInnerXML)
                Me.myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_Out", strRes)
                m_Response = strRes
                If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_WindowsNetwork(strRes, m_MessageNamespace, _
                                                           m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
        ''' <summary>
        ''' Sends nothing to the device; it appends the names of the read steps in a fixed order to
        ''' the caller's list. GetNetworkSetting inserts its own entries midway. This list differs
        ''' from the live chain: it has no fax, panel, open-API app or box steps, but it adds
        ''' Ieee8021x, CertificateVerification, Ssdp and Bmlinks. A Nothing list throws at the first
        ''' Add.
        ''' </summary>
        Public Function GetAdminData(ByRef appNameList As System.Collections.Specialized.StringCollection) As Boolean
            appNameList.Add("GetDeviceInfoDetail_System")
            appNameList.Add("GetAdminPermanentSetting")
            appNameList.Add("GetDevicePermanentSetting_Scan")
            appNameList.Add("GetPowerSetting")

            appNameList.Add("GetWeeklyTimerSetting")
            appNameList.Add("GetWorkingDaySetting")
            appNameList.Add("GetDevicePermanentSetting_ReferLicence")
            ' Network entries are added between the licence step and the authentication steps,
            ' matching where the network read sits in the live overload.
            GetNetworkSetting(appNameList)

            appNameList.Add("GetAuthCapability")
            appNameList.Add("GetDevicePermanentSetting_Authentication")

            appNameList.Add("GetDeviceInfoDetail_Ieee8021x")
            appNameList.Add("GetDeviceInfoDetail_CertificateVerification")

            appNameList.Add("GetDeviceInfoDetail_Ssdp")
            appNameList.Add("GetDeviceInfoDetail_Bmlinks")

            ' Both read flags are set to True even though no reply has been received at this
            ' point.
            m_IsReadedAdminSet = True
            m_IsReadedNetWorkSet = True
            Return True

        End Function

        ''' <summary>
        ''' Runs the full administrator read against the device in a fixed order and returns False
        ''' at the first step that fails. Settings gathered by earlier steps stay in m_targetDevice,
        ''' but the read flags are set only when every step succeeds.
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
            ' The network readers run after the licence read and before the panel and open-API app
            ' reads.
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
            ' Walks the group list held under DeviceData, not DeviceDataB02, and fetches an icon
            ' only for groups whose IsIconRegistration is True, keyed by their Index. For example,
            ' groups flagged True, False, True trigger two icon requests, and a failure on either
            ' one aborts the whole read.
            For Each openapiAppIconGrp As COpenapiAppGroup In m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                If openapiAppIconGrp.IsIconRegistration Then
                    If Not GetOpenapiAppIcon_Group(openapiAppIconGrp.Index) Then
                        Return False
                    End If
                End If

            Next

            If Not GetOpenapiAppGroupAffiliation() Then
                Return False
            End If
            If Not GetPanelTopMenu() Then
                Return False
            End If


            ' The last three steps set LastError to a code for that step here, while the earlier
            ' steps leave LastError to whatever the called method itself sets.
            If Not GetAuthCapability() Then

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
            ' The flags are reached only when every read above returned True, so a True result
            ' means the whole admin and network set was loaded in this call.
            m_IsReadedAdminSet = True
            m_IsReadedNetWorkSet = True
            Return True

        End Function

        ''' <summary>
        ''' Reads the Power item through AppReqGetDevicePermanentSetting and writes it into
        ''' PermanentSetting.Power of DeviceDataB02. Success and failure are also reported through
        ''' log().
        ''' </summary>
        Public Function GetPowerSetting() As Boolean

            Dim strReqInnerXML As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Power</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim timeout As Integer = 0
            Dim statusCode As Integer = 0
            Try
                Me.myLogger.XmlLog("GetPowerSetting_In", MaskAuthKeyForLog(strReqInnerXML))
                Dim strRes As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", timeout, statusCode, strReqInnerXML)
                Me.myLogger.XmlLog("GetPowerSetting_Out", strRes)
                m_Response = strRes

                If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    ' If the setter fails, the method returns False without calling log or setting
                    ' LastError, unlike the fault branch below.
                    If Not CMessageUtility.SetPowerSetting(strRes, m_MessageNamespace, _
                                                      m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) Then
                        Return False
                    End If
                    log("GetPowerSetting", True)
                Else

                    ' On a device fault, the method records m_Fault, runs GetOpenApiError, logs
                    ' the failure and then sets LastError to GET_POWER. LastError is written after
                    ' GetOpenApiError runs, so GET_POWER is what it holds when the method returns.
                    m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("GetPowerSetting", False)
                    LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If

            Catch ex As Exception
                log("GetPowerSetting", False)
                Return False
            End Try
            Return True

        End Function

#End Region

    End Class
End Namespace
