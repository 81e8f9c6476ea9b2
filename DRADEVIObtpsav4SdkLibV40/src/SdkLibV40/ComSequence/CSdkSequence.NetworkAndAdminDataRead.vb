Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.CMessageUtility
Imports DRADEVIO.bt.psa.v4.Data

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Logger
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Logger
Namespace SdkLibV40.ComSequence
#End If

Partial Public MustInherit Class CSdkSequence

#Region "NetworkSetting Data"

    ''' <summary>
    ''' Get NetworkSetting and Set to Device
    ''' </summary>
    ''' <remarks>GetDeviceInfoDetail, MailSendを引き数にしコールする</remarks>
    Public Function GetNetworkSetting_MailSend() As Boolean

        Dim strMailSendReq As String
        ' m_AuthKey is placed into the XML without escaping, so a key containing markup characters
        ' would make the request malformed.
        strMailSendReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MailSend</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

        ' Both numbers are passed to Request as zero on every call in this file.
        Dim CpNum As Integer = 0
        Dim DeviceId As Integer = 0

        Try
            ' Only the request is masked. The reply is logged as received.
            myLogger.XmlLog("GetNetworkSetting_MailSend_In", MaskAuthKeyForLog(strMailSendReq))
            Dim res As String
            res = m_Req.Request("AppReqGetDeviceInfoDetail", CpNum, DeviceId, strMailSendReq)
            myLogger.XmlLog("GetNetworkSetting_MailSend_Out", res)
            ' The raw reply is kept before the Ack check so a caller can inspect it on failure
            ' too.
            m_Response = res

            ' Only the acknowledgement decides the result here. The setter's return value is not
            ' checked, so True means the device acknowledged, not that every field was stored.
            If (IsAck(res, m_MessageNamespace)) Then
                ' NetworkSetting must already exist on the target device. A Nothing anywhere in
                ' this chain throws and ends in the Catch, returning False.
                SetDeviceNetworkSetting_MailSend(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                ' m_Fault is replaced only on a non-Ack reply.
                m_Fault = GetFault(res, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            ' An exception leaves m_Fault, m_Response and LastError as earlier steps left them, so
            ' after a False from here they may describe a previous failure.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Get NetworkSetting and Set to Device
    ''' </summary>
    ''' <remarks>GetDeviceInfoDetail, NetWareを引き数にしコールする</remarks>
    Public Function GetNetworkSetting_NetWare() As Boolean

        Dim strNetWareReq As String
        strNetWareReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>NetWare</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

        Dim CpNum As Integer = 0
        Dim DeviceId As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_NetWare_In", MaskAuthKeyForLog(strNetWareReq))
            Dim res As String
            res = m_Req.Request("AppReqGetDeviceInfoDetail", CpNum, DeviceId, strNetWareReq)
            myLogger.XmlLog("GetNetworkSetting_NetWare_Out", res)
            m_Response = res

            If (IsAck(res, m_MessageNamespace)) Then
                SetDeviceNetworkSetting_NetWare(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = GetFault(res, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Get NetworkSetting and Set to Device
    ''' </summary>
    ''' <remarks>GetDeviceInfoDetail, NetworkFaxを引き数にしコールする</remarks>
    Public Function GetNetworkSetting_NetworkFax() As Boolean

        Dim strNetworkFaxReq As String
        strNetworkFaxReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>NetworkFax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

        Dim CpNum As Integer = 0
        Dim DeviceId As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_NetworkFax_In", MaskAuthKeyForLog(strNetworkFaxReq))
            Dim res As String
            res = m_Req.Request("AppReqGetDeviceInfoDetail", CpNum, DeviceId, strNetworkFaxReq)
            myLogger.XmlLog("GetNetworkSetting_NetworkFax_Out", res)
            m_Response = res

            If (IsAck(res, m_MessageNamespace)) Then
                SetDeviceNetworkSetting_NetworkFax(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = GetFault(res, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Get NetworkSetting and Set to Device
    ''' </summary>
    ''' <remarks>GetDeviceInfoDetail, Ntpを引き数にしコールする</remarks>
    Public Function GetNetworkSetting_Ntp() As Boolean

        Dim strNtpReq As String
        strNtpReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ntp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

        Dim CpNum As Integer = 0
        Dim DeviceId As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Ntp_In", MaskAuthKeyForLog(strNtpReq))
            Dim res As String
            res = m_Req.Request("AppReqGetDeviceInfoDetail", CpNum, DeviceId, strNtpReq)
            myLogger.XmlLog("GetNetworkSetting_Ntp_Out", res)
            m_Response = res

            If (IsAck(res, m_MessageNamespace)) Then
                SetDeviceNetworkSetting_Ntp(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = GetFault(res, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Get NetworkSetting and Set to Device
    ''' </summary>
    ''' <remarks>GetDeviceInfoDetail, OpenApiを引き数にしコールする</remarks>
    Public Function GetNetworkSetting_OpenApi() As Boolean

        Dim strOpenApiReq As String
        strOpenApiReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>OpenApi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

        Dim CpNum As Integer = 0
        Dim DeviceId As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_OpenApi_In", MaskAuthKeyForLog(strOpenApiReq))
            Dim res As String
            res = m_Req.Request("AppReqGetDeviceInfoDetail", CpNum, DeviceId, strOpenApiReq)
            myLogger.XmlLog("GetNetworkSetting_OpenApi_Out", res)
            m_Response = res


            ' Same pattern as the other network groups: only the RequestItem, the log tags and the
            ' setter differ.
            If (IsAck(res, m_MessageNamespace)) Then
                SetDeviceNetworkSetting_OpenApi(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = GetFault(res, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Get NetworkSetting and Set to Device
    ''' </summary>
    ''' <remarks>GetDeviceInfoDetail, RawPortを引き数にしコールする</remarks>
    Public Function GetNetworkSetting_RawPort() As Boolean

        Dim strRawPortReq As String
        strRawPortReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>RawPort</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

        Dim CpNum As Integer = 0
        Dim DeviceId As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_RawPort_In", MaskAuthKeyForLog(strRawPortReq))
            Dim res As String
            res = m_Req.Request("AppReqGetDeviceInfoDetail", CpNum, DeviceId, strRawPortReq)
            myLogger.XmlLog("GetNetworkSetting_RawPort_Out", res)
            m_Response = res

            If (IsAck(res, m_MessageNamespace)) Then
                SetDeviceNetworkSetting_RawPort(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = GetFault(res, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Get NetworkSetting and Set to Device
    ''' </summary>
    ''' <remarks>GetDeviceInfoDetail, Slpを引き数にしコールする</remarks>
    Public Function GetNetworkSetting_Slp() As Boolean

        Dim strSlpReq As String
        strSlpReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Slp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

        Dim CpNum As Integer = 0
        Dim DeviceId As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Slp_In", MaskAuthKeyForLog(strSlpReq))
            Dim res As String
            res = m_Req.Request("AppReqGetDeviceInfoDetail", CpNum, DeviceId, strSlpReq)
            myLogger.XmlLog("GetNetworkSetting_Slp_Out", res)
            m_Response = res

            If (IsAck(res, m_MessageNamespace)) Then
                SetDeviceNetworkSetting_Slp(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = GetFault(res, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Get NetworkSetting and Set to Device
    ''' </summary>
    ''' <remarks>GetDeviceInfoDetail, Smimeを引き数にしコールする</remarks>
    Public Function GetNetworkSetting_Smime() As Boolean

        Dim strSmimeReq As String
        strSmimeReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Smime</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

        Dim CpNum As Integer = 0
        Dim DeviceId As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Smime_In", MaskAuthKeyForLog(strSmimeReq))
            Dim res As String
            res = m_Req.Request("AppReqGetDeviceInfoDetail", CpNum, DeviceId, strSmimeReq)
            myLogger.XmlLog("GetNetworkSetting_Smime_Out", res)
            m_Response = res

            If (IsAck(res, m_MessageNamespace)) Then
                SetDeviceNetworkSetting_Smime(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = GetFault(res, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Get NetworkSetting and Set to Device
    ''' </summary>
    ''' <remarks>GetDeviceInfoDetail, Snmpを引き数にしコールする</remarks>
    Public Function GetNetworkSetting_Snmp() As Boolean

        Dim strSnmpReq As String
        strSnmpReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Snmp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

        Dim CpNum As Integer = 0
        Dim DeviceId As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_Snmp_In", MaskAuthKeyForLog(strSnmpReq))
            Dim res As String
            res = m_Req.Request("AppReqGetDeviceInfoDetail", CpNum, DeviceId, strSnmpReq)
            myLogger.XmlLog("GetNetworkSetting_Snmp_Out", res)
            m_Response = res

            If (IsAck(res, m_MessageNamespace)) Then
                SetDeviceNetworkSetting_Snmp(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = GetFault(res, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Get NetworkSetting and Set to Device
    ''' </summary>
    ''' <remarks>GetDeviceInfoDetail, TcpipGeneralを引き数にしコールする</remarks>
    Public Function GetNetworkSetting_TcpipGeneral() As Boolean

        Dim strTcpipGeneralReq As String
        strTcpipGeneralReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>TcpipGeneral</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

        Dim CpNum As Integer = 0
        Dim DeviceId As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_In", MaskAuthKeyForLog(strTcpipGeneralReq))
            Dim res As String
            res = m_Req.Request("AppReqGetDeviceInfoDetail", CpNum, DeviceId, strTcpipGeneralReq)
            myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_Out", res)
            m_Response = res

            If (IsAck(res, m_MessageNamespace)) Then
                SetDeviceNetworkSetting_TcpipGeneral(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = GetFault(res, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Get NetworkSetting and Set to Device
    ''' </summary>
    ''' <remarks>GetDeviceInfoDetail, TcpSocketを引き数にしコールする</remarks>
    Public Function GetNetworkSetting_TcpSocket() As Boolean

        Dim strTcpSocketReq As String
        strTcpSocketReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>TcpSocket</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

        Dim CpNum As Integer = 0
        Dim DeviceId As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_TcpSocket_In", MaskAuthKeyForLog(strTcpSocketReq))
            Dim res As String
            res = m_Req.Request("AppReqGetDeviceInfoDetail", CpNum, DeviceId, strTcpSocketReq)
            myLogger.XmlLog("GetNetworkSetting_TcpSocket_Out", res)
            m_Response = res

            If (IsAck(res, m_MessageNamespace)) Then
                SetDeviceNetworkSetting_TcpSocket(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = GetFault(res, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Get NetworkSetting and Set to Device
    ''' </summary>
    ''' <remarks>GetDeviceInfoDetail, WebServiceを引き数にしコールする</remarks>
    Public Function GetNetworkSetting_WebService() As Boolean

        Dim strWebServiceReq As String
        strWebServiceReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WebService</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

        Dim CpNum As Integer = 0
        Dim DeviceId As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_WebService_In", MaskAuthKeyForLog(strWebServiceReq))
            Dim res As String
            res = m_Req.Request("AppReqGetDeviceInfoDetail", CpNum, DeviceId, strWebServiceReq)
            myLogger.XmlLog("GetNetworkSetting_WebService_Out", res)
            m_Response = res

            If (IsAck(res, m_MessageNamespace)) Then
                SetDeviceNetworkSetting_WebService(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = GetFault(res, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Get NetworkSetting and Set to Device
    ''' </summary>
    ''' <remarks>GetDeviceInfoDetail, WindowsNetworkを引き数にしコールする</remarks>
    Public Function GetNetworkSetting_WindowsNetwork() As Boolean

        Dim strWindowsNetworkReq As String
        strWindowsNetworkReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WindowsNetwork</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

        Dim CpNum As Integer = 0
        Dim DeviceId As Integer = 0

        Try
            myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_In", MaskAuthKeyForLog(strWindowsNetworkReq))
            Dim res As String
            res = m_Req.Request("AppReqGetDeviceInfoDetail", CpNum, DeviceId, strWindowsNetworkReq)
            myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_Out", res)
            m_Response = res

            If (IsAck(res, m_MessageNamespace)) Then
                SetDeviceNetworkSetting_WindowsNetwork(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = GetFault(res, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Admin取得処理List
    ''' </summary>
    Public Function GetAdminData(ByRef appNameList As StringCollection) As Boolean

        'For get parent device info at offline mode, Donot care Return Type

        'Check Appveris
        appNameList.Add("GetDeviceInfoDetail_System")

        '暗証番号関連を取得する
        appNameList.Add("GetAdminPermanentSetting")

        'Scan関連
        appNameList.Add("GetDevicePermanentSetting_Scan")

        ' Entries are appended in the same order the online GetAdminData reads the groups, so the
        ' list can be processed in sequence.
        appNameList.Add("GetPowerSetting")

        appNameList.Add("GetWeeklyTimerSetting")

        appNameList.Add("GetWorkingDaySetting")

        'Accessories
        appNameList.Add("GetDevicePermanentSetting_ReferLicence")

        ' Network groups are appended at this point, between the licence group and the
        ' authentication groups.
        GetNetworkSetting(appNameList)

        appNameList.Add("GetAuthCapability")
        'User情報を取得する
        appNameList.Add("GetDevicePermanentSetting_Authentication")

        ' No device call is made by this overload, yet both flags are set as if the data had been
        ' read, so later code treats the settings as loaded. The list is appended to, not cleared,
        ' so calling twice adds duplicates. A Nothing list throws.
        m_IsReadedAdminSet = True
        m_IsReadedNetWorkSet = True

        Return True
    End Function

    ''' <summary>
    ''' Reads each group from the device in a fixed order and stops at the first failure. Groups
    ''' read before the failure have already been written into the device data model and are not
    ''' rolled back.
    ''' </summary>
    Public Function GetAdminData() As Boolean

        'Check Appveris
        If GetDeviceInfoDetail_System() = False Then
            ' The system info is read first. Every later step is skipped when it fails.
            Return False
        End If

        '暗証番号関連を取得する
        If GetAdminPermanentSetting() = False Then
            Return False
        End If

        'Scan関連
        If GetDevicePermanentSetting_Scan() = False Then
            Return False
        End If

        If GetDevicePermanentSetting_Fax() = False Then
            Return False
        End If

        If GetPowerSetting() = False Then
            Return False
        End If

        If GetWeeklyTimerSetting() = False Then
            Return False
        End If

        If GetWorkingDaySetting() = False Then
            Return False
        End If

        'Accessories
        If GetDevicePermanentSetting_ReferLicence() = False Then
            Return False
        End If

        ' Unlike the offline list, this call performs the network reads itself and returns False
        ' if any of them fails.
        If GetNetworkSetting() = False Then
            Return False
        End If

        If GetAuthCapability() = False Then
            ' Power and weekly timer set their own LastError on a non-Ack reply. The two
            ' authentication steps get theirs here.
            Me.LastError = ESDKLIBERROR.GETAUTH_CAPA
            Return False
        End If

        'User情報を取得する
        If GetDevicePermanentSetting_Authentication() = False Then
            Me.LastError = ESDKLIBERROR.GETAUTH
            Return False
        End If

        ' Reached only when every step above succeeded, so the flags never mark a partly read
        ' admin set.
        m_IsReadedAdminSet = True
        m_IsReadedNetWorkSet = True

        Return True
    End Function

#Region "Get Each AdminData from Device"

    ''' <summary>
    ''' Get PowerrSetting from Device and Set to Device
    ''' </summary>
    ''' <returns>True：Success / False：Failed</returns>
    Public Function GetPowerSetting() As Boolean

        Dim req As String
        ' OperatorInfo comes before RequestItem in this request, the reverse of the
        ' GetDeviceInfoDetail requests above.
        req = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Power</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

        Dim CpNum As Integer = 0
        Dim DeviceSeqNum As Integer = 0

        Try
            myLogger.XmlLog("GetPowerSetting_In", MaskAuthKeyForLog(req))
            Dim res As String
            res = Me.m_Req.Request("AppReqGetDevicePermanentSetting", CpNum, DeviceSeqNum, req)
            myLogger.XmlLog("GetPowerSetting_Out", res)
            m_Response = res

            If IsAck(res, m_MessageNamespace) Then
                ' Here the setter's result is checked, unlike the network reads, so a reply that
                ' acknowledges but cannot be stored returns False.
                If Not SetPowerSetting(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) Then
                    ' This path writes no log entry and sets no LastError, so the failure shows
                    ' only through the return value.
                    Return False
                End If
                ' Success is logged only after the setting has been stored.
                log("GetPowerSetting", True)
            Else
                m_Fault = GetFault(res, m_MessageNamespace)
                GetOpenApiError()
                log("GetPowerSetting", False)
                ' LastError is set only for a non-Ack reply, not for a setter failure or an
                ' exception.
                Me.LastError = ESDKLIBERROR.GET_POWER
                Return False
            End If

            Return True

        Catch ex As Exception
            ' An exception is logged as a failure but leaves LastError unchanged.
            log("GetPowerSetting", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Get WeeklyTimerSetting from Device and Set to CDevice
    ''' </summary>
    ''' <returns>True：Success / False：Failed</returns>
    Public Function GetWeeklyTimerSetting() As Boolean

        Dim req As String
        ' This request also sets BackUp to true and sends a backup password, which the power
        ' request does not.
        req = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword><RequestItem>WeeklyTimer</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

        Dim CpNum As Integer = 0
        Dim DeviceSeqNum As Integer = 0

        Try
            myLogger.XmlLog("GetWeeklyTimerSetting_In", MaskAuthKeyForLog(req))
            Dim res As String
            res = Me.m_Req.Request("AppReqGetDevicePermanentSetting", CpNum, DeviceSeqNum, req)
            myLogger.XmlLog("GetWeeklyTimerSetting_Out", res)
            m_Response = res

            If IsAck(res, m_MessageNamespace) Then
                ' Success is logged before the setter runs, so the log can show success while the
                ' method still returns False.
                log("GetWeeklyTimerSetting", True)
                If Not SetWeeklyTimer(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) Then
                    Return False
                End If
            Else
                m_Fault = GetFault(res, m_MessageNamespace)
                GetOpenApiError()
                log("GetWeeklyTimerSetting", False)
                ' As with power, only a non-Ack reply sets this error code.
                Me.LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                Return False
            End If
            Return True
        Catch ex As Exception
            log("GetWeeklyTimerSetting", False)
            Return False
        End Try

    End Function

#End Region

End Class

End Namespace
