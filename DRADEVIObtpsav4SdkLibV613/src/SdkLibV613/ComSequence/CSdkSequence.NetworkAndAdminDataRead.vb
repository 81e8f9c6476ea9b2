' Reads network and administrator settings from the target device through the request channel
' m_Req and stores what it parses into the m_targetDevice model. Each getter builds an XML request
' that carries m_AuthKey, logs it, sends it, and logs the reply. The reply is then kept in
' m_Response. On an acknowledgement, the reply goes to a CMessageUtility setter that fills one
' part of the device model; otherwise the getter stores the fault in m_Fault, calls
' GetOpenApiError and returns False. RestartDeviceMessage sends a reboot request instead of
' reading anything. The parameterless GetAdminData runs many getters in a fixed order and stops at
' the first failure, while its list-taking overload only records read names and sets the same read
' flags.
Imports System.Collections.Specialized
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataConvert.Convert
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Category
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent

Namespace SdkLibV613.ComSequence
Partial Public MustInherit Class CSdkSequence                                  'ClassConvention

#Region "NetWorkSetting"

    ''' <summary>
    ''' Returns True only when the device acknowledged the RawPort request. The setter's own result
    ''' is not checked here, so an acknowledged reply yields True unless the setter throws, and the
    ''' Catch turns a throw into False.
    ''' </summary>
    Public Function GetNetworkSetting_RawPort() As Boolean
        Dim req As String

        ' m_AuthKey fills placeholder {0}. The RequestItem text is the only part that differs
        ' between the AppReqGetDeviceInfoDetail getters in this region, and it selects which
        ' detail block the device returns.
        req = String.Format("<AppReqGetDeviceInfoDetail>" & _
                            "<RequestItem>RawPort</RequestItem>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "</AppReqGetDeviceInfoDetail>", _
                            m_AuthKey)

        ' pmoIE and reqId start at zero and are passed to Request. This method never reads them
        ' afterwards.
        Dim pmoIE As Integer = 0
        Dim reqId As Integer = 0
        Dim response As String = ""
        Try

            myLogger.XmlLog("GetNetworkSetting_RawPort_In", req)
            ' The operation name passed first repeats the root element of req; the call blocks
            ' until a reply string or an exception comes back.
            response = m_Req.Request("AppReqGetDeviceInfoDetail", pmoIE, reqId, req)
            myLogger.XmlLog("GetNetworkSetting_RawPort_Out", response)

            ' m_Response is assigned before the ack test, so callers can inspect the raw reply
            ' after both success and fault.
            m_Response = response
            ' On ack, the parsed values are written into the shared NetworkSetting object of
            ' DeviceDataB02, which overwrites whatever an earlier read left there.
            If (CMessageUtility.IsAck(response, m_MessageNamespace) = True) Then
                '' 2010/12/22
                CMessageUtility.SetDeviceNetworkSetting_RawPort(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' fault
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                '' 2010/12/22
                GetOpenApiError()
                ' The fault path leaves the device model untouched; m_Fault and whatever
                ' GetOpenApiError records are the only traces of the failure.
                Return False
            End If

            ' Reached only on ack; an exception in logging, sending or parsing skips this and
            ' returns False with the exception discarded.
            Return True
        Catch ex As Exception
            '' 2010/12/22
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same request, reply and fault flow as the RawPort getter, with RequestItem Slp; the setter
    ''' result is likewise not checked.
    ''' </summary>
    Public Function GetNetworkSetting_Slp() As Boolean
        Dim req As String

        req = String.Format("<AppReqGetDeviceInfoDetail>" & _
                            "<RequestItem>Slp</RequestItem>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "</AppReqGetDeviceInfoDetail>", _
                            m_AuthKey)

        Dim pmoIE As Integer = 0
        Dim reqId As Integer = 0
        Dim response As String = ""
        Try

            myLogger.XmlLog("GetNetworkSetting_Slp_In", req)
            response = m_Req.Request("AppReqGetDeviceInfoDetail", pmoIE, reqId, req)
            myLogger.XmlLog("GetNetworkSetting_Slp_Out", response)

            m_Response = response
            If (CMessageUtility.IsAck(response, m_MessageNamespace) = True) Then
                '' 2010/12/22
                CMessageUtility.SetDeviceNetworkSetting_Slp(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' fault
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                '' 2010/12/22
                GetOpenApiError()
                Return False
            End If

            Return True

        Catch ex As Exception
            '' 2010/12/22
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same flow with RequestItem Smime; only an exception from the setter can turn an acknowledged
    ''' reply into False.
    ''' </summary>
    Public Function GetNetworkSetting_Smime() As Boolean
        Dim req As String

        req = String.Format("<AppReqGetDeviceInfoDetail>" & _
                            "<RequestItem>Smime</RequestItem>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "</AppReqGetDeviceInfoDetail>", _
                            m_AuthKey)

        Dim pmoIE As Integer = 0
        Dim reqId As Integer = 0
        Dim response As String = ""
        Try

            myLogger.XmlLog("GetNetworkSetting_Smime_In", req)
            response = m_Req.Request("AppReqGetDeviceInfoDetail", pmoIE, reqId, req)
            myLogger.XmlLog("GetNetworkSetting_Smime_Out", response)

            m_Response = response
            If (CMessageUtility.IsAck(response, m_MessageNamespace) = True) Then
                '' 2010/12/22
                CMessageUtility.SetDeviceNetworkSetting_Smime(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' fault
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                '' 2010/12/22
                GetOpenApiError()
                Return False
            End If

            Return True

        Catch ex As Exception
            '' 2010/12/22
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same flow with RequestItem Snmp, written into the same NetworkSetting object as the other
    ''' items.
    ''' </summary>
    Public Function GetNetworkSetting_Snmp() As Boolean
        Dim req As String

        req = String.Format("<AppReqGetDeviceInfoDetail>" & _
                            "<RequestItem>Snmp</RequestItem>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "</AppReqGetDeviceInfoDetail>", _
                            m_AuthKey)

        Dim pmoIE As Integer = 0
        Dim reqId As Integer = 0
        Dim response As String = ""
        Try

            myLogger.XmlLog("GetNetworkSetting_Snmp_In", req)
            response = m_Req.Request("AppReqGetDeviceInfoDetail", pmoIE, reqId, req)
            myLogger.XmlLog("GetNetworkSetting_Snmp_Out", response)

            m_Response = response
            If (CMessageUtility.IsAck(response, m_MessageNamespace) = True) Then
                '' 2011/04/22 v1.4
                CMessageUtility.SetDeviceNetworkSetting_Snmp(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' fault
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                '' 2010/12/22
                GetOpenApiError()
                Return False
            End If

            Return True

        Catch ex As Exception
            '' 2010/12/22
            Return False
        End Try
    End Function

    ' 2010/08/19
    Public Function RestartDeviceMessage() As Boolean
        ' Sends AppReqReboot and reports whether the device accepted it. Unlike the getters, it
        ' writes nothing into the device model.
        Dim req As String
        Dim response As String = String.Empty

        ' The reboot request carries m_LockKey in addition to the AuthKey, so it depends on a lock
        ' key already held in m_LockKey.
        req = String.Format("<AppReqReboot>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "<LockKey>{1}</LockKey>" & _
                            "</AppReqReboot>", _
                            m_AuthKey, _
                             m_LockKey)

        Dim pmoIe As Integer = 0
        Dim reqId As Integer = 0

        Try

            myLogger.XmlLog("RestartDevice_In", req)

            '' 2010/12/22
            m_Req.Timeout = REBOOT_TIMEOUT
            ' The inner Try covers only the send, so a send failure is handled differently from a
            ' failure in the later steps.
            Try
                response = m_Req.Request("AppReqReboot", pmoIe, reqId, req)
            Catch e As Exception
                ' Any exception from the send is reported as True. For example, if the reply never
                ' arrives within REBOOT_TIMEOUT, the caller still sees success and no output log
                ' is written.
                Return True
            End Try

            ' Reached only when the device actually returned a reply string.
            myLogger.XmlLog("RestartDevice_Out", response)

            m_Response = response

            ' An acknowledgement needs no parsing, so the ack branch is empty and falls through to
            ' Return True.
            If (CMessageUtility.IsAck(response, m_MessageNamespace) = True) Then

            Else
                ' fault
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                '' 2010/12/22
                GetOpenApiError()
                ' A returned fault is the only way a completed send yields False, apart from an
                ' exception while logging or checking the reply.
                Return False
            End If

            Return True
        Catch ex As Exception
            '' 2010/12/22
            Return False
        End Try
    End Function

    ' 2010/08/27
    Public Function GetNetworkSetting_TcpipGeneral() As Boolean
        ' Reads the TcpipGeneral item into NetworkSetting with the same ack or fault flow; the
        ' setter result is not checked.
        Dim req As String

        req = String.Format("<AppReqGetDeviceInfoDetail>" & _
                            "<RequestItem>TcpipGeneral</RequestItem>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "</AppReqGetDeviceInfoDetail>", _
                            m_AuthKey)

        Dim pmoIE As Integer = 0
        Dim reqId As Integer = 0
        Dim response As String = ""
        Try
            myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_In", req)
            response = m_Req.Request("AppReqGetDeviceInfoDetail", pmoIE, reqId, req)
            myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_Out", response)

            m_Response = response
            If (CMessageUtility.IsAck(response, m_MessageNamespace) = True) Then
                CMessageUtility.SetDeviceNetworkSetting_TcpipGeneral(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' fault
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' 2010/08/27
    Public Function GetNetworkSetting_TcpSocket() As Boolean
        ' Reads the TcpSocket item, again using AppReqGetDeviceInfoDetail and ignoring the
        ' setter's result.
        Dim req As String

        req = _
            String.Format("<AppReqGetDeviceInfoDetail>" & _
                                "<RequestItem>TcpSocket</RequestItem>" & _
                                "<OperatorInfo>" & _
                                "<AuthKey>{0}</AuthKey>" & _
                                "</OperatorInfo>" & _
                                "</AppReqGetDeviceInfoDetail>", _
                                m_AuthKey)

        Dim pmoIE As Integer = 0
        Dim reqId As Integer = 0
        Dim response As String = ""
        Try
            myLogger.XmlLog("GetNetworkSetting_TcpSocket_In", req)
            response = m_Req.Request("AppReqGetDeviceInfoDetail", pmoIE, reqId, req)
            myLogger.XmlLog("GetNetworkSetting_TcpSocket_Out", response)

            m_Response = response
            If (CMessageUtility.IsAck(response, m_MessageNamespace) = True) Then
                CMessageUtility.SetDeviceNetworkSetting_TcpSocket(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' fault
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' 2010/08/30
    Public Function GetNetworkSetting_SingleSignOnService() As Boolean
        ' Uses AppReqGetDevicePermanentSetting instead of the detail request. In this request,
        ' OperatorInfo comes before RequestItem.
        Dim req As String

        req = _
            String.Format("<AppReqGetDevicePermanentSetting>" & _
                                "<OperatorInfo>" & _
                                "<AuthKey>{0}</AuthKey>" & _
                                "</OperatorInfo>" & _
                                "<RequestItem>SingleSignOnService</RequestItem>" & _
                                "</AppReqGetDevicePermanentSetting>", _
                                m_AuthKey)

        Dim pmoIE As Integer = 0
        Dim reqId As Integer = 0
        Dim response As String = ""
        Try
            myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_In", req)
            response = m_Req.Request("AppReqGetDevicePermanentSetting", pmoIE, reqId, req)
            myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_Out", response)

            m_Response = response
            If (CMessageUtility.IsAck(response, m_MessageNamespace) = True) Then
                ' Here the setter's Boolean is checked. A False from it returns False without
                ' setting m_Fault or calling GetOpenApiError, so a parse failure looks different
                ' from a device fault.
                If CMessageUtility.SetDeviceNetworkSetting_SingleSignOnService(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) = False Then
                    Return False
                End If
            Else
                ' fault
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' 2010/08/30
    Public Function GetNetworkSetting_AndroidPanel() As Boolean
        ' Requests the Network item of the permanent settings, and
        ' SetDeviceNetworkSetting_AndroidPanel parses that reply into NetworkSetting.
        Dim req As String

        req = _
            String.Format("<AppReqGetDevicePermanentSetting>" & _
                                "<OperatorInfo>" & _
                                "<AuthKey>{0}</AuthKey>" & _
                                "</OperatorInfo>" & _
                                "<RequestItem>Network</RequestItem>" & _
                                "</AppReqGetDevicePermanentSetting>", _
                                m_AuthKey)

        Dim pmoIE As Integer = 0
        Dim reqId As Integer = 0
        Dim response As String = ""
        Try
            myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_In", req)
            response = m_Req.Request("AppReqGetDevicePermanentSetting", pmoIE, reqId, req)
            myLogger.XmlLog("GetDevicePermanentSetting_AndroidPanel_Out", response)

            m_Response = response
            If (CMessageUtility.IsAck(response, m_MessageNamespace) = True) Then
                ' As with single sign-on, a False from the setter ends the method with False while
                ' m_Response still holds the acknowledged reply.
                If CMessageUtility.SetDeviceNetworkSetting_AndroidPanel(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) = False Then
                    Return False
                End If
            Else
                ' fault
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' 2010/09/20
    Public Function GetNetworkSetting_WebService() As Boolean
        Dim req As String

        ' WebService item through AppReqGetDeviceInfoDetail; the setter result is not checked.
        req = String.Format("<AppReqGetDeviceInfoDetail>" & _
                            "<RequestItem>WebService</RequestItem>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "</AppReqGetDeviceInfoDetail>", _
                            m_AuthKey)

        Dim pmoIE As Integer = 0
        Dim reqId As Integer = 0
        Dim response As String = ""
        Try
            myLogger.XmlLog("GetNetworkSetting_WebService_In", req)
            response = m_Req.Request("AppReqGetDeviceInfoDetail", pmoIE, reqId, req)
            myLogger.XmlLog("GetNetworkSetting_WebService_Out", response)

            m_Response = response
            If (CMessageUtility.IsAck(response, m_MessageNamespace) = True) Then
                '' 2011/03/22 ver4.0
                CMessageUtility.SetDeviceNetworkSetting_WebService(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' fault
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function GetNetworkSetting_WindowsNetwork() As Boolean
        Dim req As String

        ' WindowsNetwork item through AppReqGetDeviceInfoDetail, with the same flow and the same
        ' ignored setter result.
        req = String.Format("<AppReqGetDeviceInfoDetail>" & _
                            "<RequestItem>WindowsNetwork</RequestItem>" & _
                            "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                            "</OperatorInfo>" & _
                            "</AppReqGetDeviceInfoDetail>", _
                            m_AuthKey)

        Dim pmoIE As Integer = 0
        Dim reqId As Integer = 0
        Dim response As String = ""
        Try
            myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_In", req)
            response = m_Req.Request("AppReqGetDeviceInfoDetail", pmoIE, reqId, req)
            myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_Out", response)

            m_Response = response
            If (CMessageUtility.IsAck(response, m_MessageNamespace) = True) Then
                CMessageUtility.SetDeviceNetworkSetting_WindowsNetwork(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' fault
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region 'NetWorkSetting

#Region "GetAllAdminData"

    ''' <summary>
    ''' Sends no requests. It appends read names to the caller's collection in a fixed order and
    ''' always returns True. Passing Nothing makes the first Add throw, because nothing here catches
    ''' it.
    ''' </summary>
    Public Function GetAdminData(ByRef appNameList As StringCollection) As Boolean

        appNameList.Add("GetDeviceInfoDetail_System")
        appNameList.Add("GetAdminPermanentSetting")
        appNameList.Add("GetDevicePermanentSetting_Scan")
        appNameList.Add("GetPowerSetting")
        appNameList.Add("GetWeeklyTimerSetting")
        appNameList.Add("GetWorkingDaySetting")
        appNameList.Add("GetDevicePermanentSetting_ReferLicence")
        ' The network-related names come from the GetNetworkSetting overload that takes the list,
        ' so their position sits between the licence read and the authentication reads.
        Me.GetNetworkSetting(appNameList)
        appNameList.Add("GetAuthCapability")
        appNameList.Add("GetDevicePermanentSetting_Authentication")
        appNameList.Add("GetDeviceInfoDetail_Ieee8021x")
        ' Compared with the parameterless overload, this list has no Fax, CommonPaperHandling,
        ' panel, app, box or top menu reads, but it adds Ieee8021x, CertificateVerification, Ssdp
        ' and Bmlinks.
        appNameList.Add("GetDeviceInfoDetail_CertificateVerification")
        appNameList.Add("GetDeviceInfoDetail_Ssdp")
        appNameList.Add("GetDeviceInfoDetail_Bmlinks")
        ' Both read flags are set as soon as the names are queued, before any of the listed reads
        ' has run.
        m_IsReadedAdminSet = True
        m_IsReadedNetWorkSet = True

        Return True
    End Function

    ''' <summary>
    ''' Runs every admin read in sequence, and each step relies on the ones before it having filled
    ''' m_targetDevice. The first False returns at once, so later reads are skipped and the two read
    ''' flags stay as they were.
    ''' </summary>
    Public Function GetAdminData() As Boolean

        ' For most steps, LastError is left to the called method; only the last three failures
        ' below set it here.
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
        If Not GetDevicePermanentSetting_CommonPaperHandling() Then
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
        If Not GetNetworkSetting() Then
            Return False
        End If

        '' 2010/09/08
        If Not GetPanelSetting() Then
            Return False
        End If

        '' 2010/10/18
        If Not GetOpenapiAppSetting_App Then
            Return False
        End If

        If Not GetOpenapiAppIcon_App Then
            Return False
        End If

        If Not GetOpenapiAppSetting_Group Then
            Return False
        End If

        ' The loop runs after GetOpenapiAppSetting_Group and reads the group list from DeviceData
        ' rather than DeviceDataB02. It fetches an icon only for groups whose IsIconRegistration
        ' is True, passing each group's Index.
        For Each group As COpenapiAppGroup In m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
            If group.IsIconRegistration = True Then
                If Not GetOpenapiAppIcon_Group(group.Index) Then
                    ' One failed icon fetch aborts the whole read, leaving the icons of later
                    ' groups unfetched.
                    Return False
                End If
            End If
        Next

        If Not Me.GetOpenapiAppGroupAffiliation Then
            Return False
        End If

        If Not GetPanelTopMenu() Then
            Return False
        End If

        ' AuthCapability
        If Not GetAuthCapability() Then
            '' 2010/12/20 エラーコードを設定する
            LastError = ESDKLIBERROR.GETAUTH_CAPA
            ' LastError is set here to GETAUTH_CAPA, and the two checks below set GETAUTH and
            ' GET_BOX. This overwrites any code the callee may have recorded.
            Return False
        End If

        '' 2010/08/17
        If Not GetDevicePermanentSetting_Authentication() Then
            '' 2010/12/20 エラーコードを設定する
            LastError = ESDKLIBERROR.GETAUTH
            Return False
        End If

        '' 2010/08/17
        If Not GetBoxPermanentSetting() Then
            '' 2010/12/20 エラーコードを設定する
            LastError = ESDKLIBERROR.GET_BOX
            Return False
        End If

        ' Both flags are set only after every step above succeeded.
        m_IsReadedAdminSet = True
        m_IsReadedNetWorkSet = True

        Return True
    End Function

#End Region 'GetAllAdminData

    '2018/09/05
#Region "Capability"
    ''' <summary>
    ''' Reads the Power item of the permanent settings into PermanentSetting.Power, and logs the
    ''' outcome through log as well as the XML log.
    ''' </summary>
    Public Function GetPowerSetting() As Boolean
        Dim req As String

        req = _
        String.Format("<AppReqGetDevicePermanentSetting>" & _
            "<OperatorInfo>" & _
            "<AuthKey>{0}</AuthKey>" & _
            "</OperatorInfo>" & _
            "<RequestItem>Power</RequestItem>" & _
            "</AppReqGetDevicePermanentSetting>", _
            m_AuthKey)

        Dim pmoIE As Integer = 0
        Dim reqId As Integer = 0
        Dim response As String = ""
        Try
            myLogger.XmlLog("GetPowerSetting_In", req)
            response = m_Req.Request("AppReqGetDevicePermanentSetting", pmoIE, reqId, req)
            myLogger.XmlLog("GetPowerSetting_Out", response)

            m_Response = response
            If (CMessageUtility.IsAck(response, m_MessageNamespace) = True) Then
                ' A False from SetPowerSetting returns False without logging failure or setting
                ' LastError, unlike the fault path below.
                If (CMessageUtility.SetPowerSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) = False) Then
                    Return False
                End If
                ' The success entry is written only after parsing succeeded.
                log("GetPowerSetting", True)
            Else
                ' fault
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("GetPowerSetting", False)
                ' GET_POWER is recorded only for a device fault; an exception path returns False
                ' with LastError untouched.
                LastError = ESDKLIBERROR.GET_POWER
                Return False
            End If

            Return True
        Catch ex As Exception
            ' The exception path logs failure but sets neither m_Fault nor LastError.
            log("GetPowerSetting", False)
            Return False
        End Try
    End Function
#End Region
#Region "WeeklyTimer"

    ''' <summary>
    ''' Reads the WeeklyTimer item into PermanentSetting.WeeklyTimer. The request additionally asks
    ''' for backup output.
    ''' </summary>
    Public Function GetWeeklyTimerSetting() As Boolean
        Dim req As String

        ' BackUp and BackUpPassword come between OperatorInfo and RequestItem; only m_AuthKey is
        ' formatted in, and the rest is fixed text.
        req = _
        String.Format("<AppReqGetDevicePermanentSetting>" & _
            "<OperatorInfo>" & _
            "<AuthKey>{0}</AuthKey>" & _
            "</OperatorInfo>" & _
            "<BackUp>true</BackUp>" & _
            "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" & _
            "<RequestItem>WeeklyTimer</RequestItem>" & _
            "</AppReqGetDevicePermanentSetting>", _
            m_AuthKey)

        Dim pmoIE As Integer = 0
        Dim reqId As Integer = 0
        Dim response As String = ""
        Try
            myLogger.XmlLog("GetWeeklyTimerSetting_In", req)
            response = m_Req.Request("AppReqGetDevicePermanentSetting", pmoIE, reqId, req)
            myLogger.XmlLog("GetWeeklyTimerSetting_Out", response)

            m_Response = response
            If (CMessageUtility.IsAck(response, m_MessageNamespace) = True) Then
                ' Success is logged before parsing, so a parse failure returns False even though
                ' the log already shows True.
                log("GetWeeklyTimerSetting", True)
                ' When SetWeeklyTimer returns False, the method neither logs failure nor sets
                ' LastError.
                If (CMessageUtility.SetWeeklyTimer(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) = False) Then
                    Return False
                End If
            Else
                ' fault
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("GetWeeklyTimerSetting", False)
                ' GET_WEEKLYTIMER is set only for a device fault, after m_Fault and
                ' GetOpenApiError have recorded it.
                LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                Return False
            End If

            Return True
        Catch ex As Exception
            ' Exceptions, including ones from SetWeeklyTimer, log a failure and return False
            ' without touching LastError.
            log("GetWeeklyTimerSetting", False)
            Return False
        End Try
    End Function
#End Region ' <-- WeeklyTimer

End Class                                                                      'ClassConvention
End Namespace                                                                  'NamespaceConvention
