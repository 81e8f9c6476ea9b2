' Works out which parts of the device settings changed by comparing a before snapshot with an
' after snapshot, and reads or writes single setting groups on the device through OpenAPI XML
' messages. Each request method builds an XML body carrying m_AuthKey (plus m_LockKey for writes),
' logs it, sends it through m_Req.Request, logs the reply and keeps it in m_Response, then tests
' it for an acknowledgement. On a non-ack reply the fault is parsed into m_Fault, and
' GetOpenApiError copies its request and details into the LastOapError fields;
' CanContinueBoxChange inspects the same m_Fault afterwards. Reads store what they parse into
' m_targetDevice.DeviceDataB02 or AdminDeviceInfo, while writes serialize from
' m_targetDevice.DeviceData. The request step sits inside a Try, so a transport or parsing
' exception there comes back as False rather than propagating.
Imports System
Imports System.Net
Imports System.Net.Sockets
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Common.StructureV1
Imports DRADEVIO.bt.psa.v4.Common.StructureV1.Authenticate
Imports DRADEVIO.bt.psa.v4.Common.StructureV1.Security
Imports DRADEVIO.bt.psa.v4.Device.AdminInfo.EnableFunctionInfo2
Imports DRADEVIO.bt.psa.v4.Device.AdminInfo.EnableFunctionInfo2.Information
Imports DRADEVIO.bt.psa.v4.Device.AdminSetting.Permanent.Panel
Imports DRADEVIO.bt.psa.v4.Device.AdminSetting.Permanent.OperationLevel
Imports DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence
Imports DataConvertV2 = DRADEVIO.bt.psa.v4.DataConvertV613

Namespace SdkLibV613.ComSequence
Partial Public MustInherit Class CSdkSequence
#Region "Field"

    '------------------------------------------------------------------------------------------
    '   Member Valiable
    '------------------------------------------------------------------------------------------

    '-----------------------------------------------------------------------------------------------
    '   Public Constant Vars
    '-----------------------------------------------------------------------------------------------

#End Region

#Region "isModified functions"

    ''' <summary>
    ''' Check is modified openapi app list
    ''' </summary>
    ''' <returns></returns>
    Protected Function isModifiedOpenapiAppList() As Boolean
        ' Both snapshots must already be loaded, because the paths are followed without null
        ' checks. The result depends entirely on the Equals implementation of the list type, so it
        ' is True only when that comparison reports a difference.
        Dim beforeSetting As DataObjectV613.Device.AdminSetting.Permanent.COpenapiAppList = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList
        Dim afterSetting As DataObjectV613.Device.AdminSetting.Permanent.COpenapiAppList = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList
        Dim result As Boolean = Not beforeSetting.Equals(afterSetting)
        Return result
    End Function

    ''' <summary>
    ''' Check is modified openapi app group list
    ''' </summary>
    ''' <returns></returns>
    Protected Function isModifiedOpenapiAppGroupList() As Boolean
        ' Uses the same before/after pattern as the app list check, applied to the group list held
        ' under the same OpenapiAppSetting node.
        Dim beforeSetting As DataObjectV613.Device.AdminSetting.Permanent.COpenapiAppGroupList = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
        Dim afterSetting As DataObjectV613.Device.AdminSetting.Permanent.COpenapiAppGroupList = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
        Dim result As Boolean = Not beforeSetting.Equals(afterSetting)
        Return result
    End Function

    ''' <summary>
    ''' Check is modified affiliation apps setting
    ''' </summary>
    ''' <returns></returns>
    Protected Function isModifiedGroupAffiliationAppList() As Boolean
        ' This list sits directly under Panel, not under OpenapiAppSetting, so changing the group
        ' list alone does not make this check return True.
        Dim beforeSetting As DataObjectV613.Device.AdminSetting.Permanent.CGroupAffiliationAppList = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
        Dim afterSetting As DataObjectV613.Device.AdminSetting.Permanent.CGroupAffiliationAppList = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
        Dim result As Boolean = Not beforeSetting.Equals(afterSetting)
        Return result
    End Function

    ''' <summary>
    ''' Check is modified panel top menu list
    ''' </summary>
    ''' <returns></returns>
    Protected Function isModifiedPanelTopMenuList() As Boolean
        ' The result is the negation of Equals, so two snapshots that compare equal yield False
        ' and no write is needed.
        Dim beforeSetting As DataObjectV613.Device.AdminSetting.Permanent.CPanelTopMenuList = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList
        Dim afterSetting As DataObjectV613.Device.AdminSetting.Permanent.CPanelTopMenuList = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList
        Dim result As Boolean = Not beforeSetting.Equals(afterSetting)
        Return result
    End Function

    ''' <summary>
    ''' Check is modified network setting
    ''' </summary>
    ''' <param name="kind">Network setting kind</param>
    ''' <returns></returns>
    Protected Function isModifiedNetworkSetting(ByVal kind As ENetworkKind) As Boolean
        ' Both network objects come from the same DeviceAdminSetting level, and each Case compares
        ' one sub-object only, so callers can re-send just the protocol group that changed.
        Dim beforeSetting As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting = Me.m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
        Dim afterSetting As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting = Me.m_AfterDeviceData.DeviceAdminSetting.NetworkSetting
        ' Starts out False by Boolean default, so a kind with no matching Case below is reported
        ' as unmodified rather than raising an error.
        Dim result As Boolean

        ' Several enum names do not match the property names they compare: OpenApi maps to
        ' OpenApiSetting, Filtering to IPFiltering, and SingleSignOn to SingleSignOnService.
        Select Case kind
            Case ENetworkKind.Snmp
                result = Not beforeSetting.Snmp.Equals(afterSetting.Snmp)
            Case ENetworkKind.TcpipGeneral
                result = Not beforeSetting.TcpipGeneral.Equals(afterSetting.TcpipGeneral)
            Case ENetworkKind.Lpr
                result = Not beforeSetting.Lpr.Equals(afterSetting.Lpr)
            Case ENetworkKind.RawPort
                result = Not beforeSetting.RawPort.Equals(afterSetting.RawPort)
            Case ENetworkKind.Ipp
                result = Not beforeSetting.Ipp.Equals(afterSetting.Ipp)
            Case ENetworkKind.Ftpd
                result = Not beforeSetting.Ftpd.Equals(afterSetting.Ftpd)
            Case ENetworkKind.FtpClient
                result = Not beforeSetting.FtpClient.Equals(afterSetting.FtpClient)
            Case ENetworkKind.Http
                result = Not beforeSetting.Http.Equals(afterSetting.Http)
            Case ENetworkKind.MailSend
                result = Not beforeSetting.MailSend.Equals(afterSetting.MailSend)
            Case ENetworkKind.MailReceive
                result = Not beforeSetting.MailReceive.Equals(afterSetting.MailReceive)
            Case ENetworkKind.Slp
                result = Not beforeSetting.Slp.Equals(afterSetting.Slp)
            Case ENetworkKind.Ldap
                result = Not beforeSetting.Ldap.Equals(afterSetting.Ldap)
            Case ENetworkKind.Ssl
                result = Not beforeSetting.Ssl.Equals(afterSetting.Ssl)
            Case ENetworkKind.OpenApi
                result = Not beforeSetting.OpenApiSetting.Equals(afterSetting.OpenApiSetting)
            Case ENetworkKind.Filtering
                result = Not beforeSetting.IPFiltering.Equals(afterSetting.IPFiltering)
            Case ENetworkKind.Ntp
                result = Not beforeSetting.Ntp.Equals(afterSetting.Ntp)
            Case ENetworkKind.WindowsNetwork
                result = Not beforeSetting.WindowsNetwork.Equals(afterSetting.WindowsNetwork)
            Case ENetworkKind.TcpSocket
                result = Not beforeSetting.TcpSocket.Equals(afterSetting.TcpSocket)
            Case ENetworkKind.Bonjour
                result = Not beforeSetting.Bonjour.Equals(afterSetting.Bonjour)
            Case ENetworkKind.MailReceiveSmtp
                result = Not beforeSetting.MailReceiveSmtp.Equals(afterSetting.MailReceiveSmtp)
            Case ENetworkKind.Smime
                result = Not beforeSetting.Smime.Equals(afterSetting.Smime)
            Case ENetworkKind.WebDav
                result = Not beforeSetting.WebDav.Equals(afterSetting.WebDav)
            Case ENetworkKind.WebService
                result = Not beforeSetting.WebService.Equals(afterSetting.WebService)
            Case ENetworkKind.SingleSignOn
                result = Not beforeSetting.SingleSignOnService.Equals(afterSetting.SingleSignOnService)
        End Select

        Return result
    End Function

    ''' <summary>
    ''' Check is modified tsi setting
    ''' </summary>
    ''' <returns></returns>
    Protected Function isModifiedTsiSetting() As Boolean
        ' Reads from PermanentSetting directly rather than from Panel, and compares using CTsi's
        ' own Equals.
        Dim beforeSetting As DataObjectV613.Device.AdminSetting.Permanent.CTsi = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
        Dim afterSetting As DataObjectV613.Device.AdminSetting.Permanent.CTsi = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
        Dim result As Boolean = Not beforeSetting.Equals(afterSetting)
        Return result
    End Function

    ''' <summary>
    ''' Check is modified program page name
    ''' </summary>
    ''' <returns></returns>
    Protected Function isModifiedProgramPageName() As Boolean
        ' Comes from the Address part of the device data, not from DeviceAdminSetting, so the
        ' snapshots have to include address data for this check to work.
        Dim beforeSetting As DataObjectV613.Device.Address.Parameter.CProgramPageNameInf = Me.m_BeforeDeviceData.Address.ProgramPageNameInf
        Dim afterSetting As DataObjectV613.Device.Address.Parameter.CProgramPageNameInf = Me.m_AfterDeviceData.Address.ProgramPageNameInf
        Dim result As Boolean = Not beforeSetting.Equals(afterSetting)
        Return result
    End Function

    ''' <summary>
    ''' Check is modified "Paper Handling Compatible Between Paper Setting And Bypass Setting" 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>M-DM12-7-023 Common Paper Handling Setting</remarks>
    Protected Function isModifiedCommonPaperHandlingSetting() As Boolean
        ' Compares the whole common paper handling object, so a change to any field it includes in
        ' Equals counts as a modification.
        Dim beforeSetting As DataObjectV613.Device.AdminSetting.Permanent.CCommonPaperHandling = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling
        Dim afterSetting As DataObjectV613.Device.AdminSetting.Permanent.CCommonPaperHandling = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling
        Dim result As Boolean = Not beforeSetting.Equals(afterSetting)
        Return result
    End Function

#End Region

    ''' <summary>
    ''' Get Last OpenAPI Error
    ''' </summary>
    ''' <returns></returns>
    Protected Function GetLastOpenApiError() As Boolean
        ' Copies the fault's request and details into the LastOapError fields so that callers can
        ' inspect them after the call returns. Only ErrorDetails is logged here, whereas
        ' GetOpenApiError also logs the fault code and description.
        If m_Fault IsNot Nothing Then
            LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
            LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails
            log("GetLastOpenApiErrorWithErrorCode", True, LastOapError_ErrorDetails)
        Else
            ' With no stored fault, nothing is copied and the LastOapError fields keep whatever
            ' values they held before.
            log("GetLastOpenApiError", False)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Check whether the address is an IPv6 address
    ''' </summary>
    ''' <param name="source">Address</param>
    ''' <returns></returns>
    Private Shared Function IsV6Address(ByVal source As String) As Boolean
        ' Every failure path, whether unparsable text or an exception, ends in False, so callers
        ' never need their own exception handling around this check.
        Try
            Dim address As IPAddress = IPAddress.None
            If IPAddress.TryParse(source, address) Then
                If address.AddressFamily = AddressFamily.InterNetworkV6 Then
                    Return True
                End If
                Return False
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Get OpenAPI Error
    ''' </summary>
    ''' <returns></returns>
    Protected Function GetOpenApiError() As Boolean
        ' Request methods call this right after storing a parsed fault in m_Fault, so it runs on
        ' the fault from the most recent failed reply.
        If m_Fault IsNot Nothing Then
            LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
            LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails
            ' A missing ErrorDescription is replaced by an empty string so that the log call
            ' always receives a value in that position.
            Dim errorDescription As String = ""
            If m_Fault.detail.Result.ErrorDescription IsNot Nothing Then
                errorDescription = m_Fault.detail.Result.ErrorDescription
            End If
            ' Logs the fault code alongside the details and description, which gives more than
            ' GetLastOpenApiError records for the same fault.
            log("GetOpenApiErrorWithErrorDetails", True, m_Fault.faultcode, LastOapError_ErrorDetails, errorDescription)
        Else
            log("GetLastOpenApiError", False)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Check is modified operation level
    ''' </summary>
    ''' <returns></returns>
    Protected Function isModifiedOperationLevel() As Boolean
        ' Follows the same before/after Equals comparison, here on the operation level setting
        ' under PermanentSetting.
        Dim beforeSetting As DataObjectV613.Device.AdminSetting.Permanent.COperationLevel = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
        Dim afterSetting As DataObjectV613.Device.AdminSetting.Permanent.COperationLevel = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
        Dim result As Boolean = Not beforeSetting.Equals(afterSetting)
        Return result
    End Function

    ''' <summary>
    ''' Write Operation Level Setting
    ''' </summary>
    Public Function WriteOperationLevelSetting() As Boolean
        ' Both values are passed to m_Req.Request as zero. Any defaulting of port or timeout
        ' happens inside that request object.
        Dim nPort As Integer = 0, nTimeOut As Integer = 0
        'UT-CSDKKOP-52
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel Is Nothing Then
            ' A missing operation level counts as success, so a sequence that writes several
            ' settings carries on instead of failing here.
            Return True
        End If

        Try
            ' The message body is built from the DeviceData copy of the operation level, and it
            ' also depends on the device security level reported by IsSerurityLevelHigh.
            Dim strSetting As String = Utility.CMessageUtility.GetPermanentSettingOperationLevelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh())
            ' Writes need both the auth key and the lock key; the formatted setting XML is placed
            ' after LockKey inside the request element.
            Dim strSendData As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>OperationLevel</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, strSetting)
            myLogger.XmlLog("WriteOperationLevelSetting_In", strSendData)

            ' Blocks until the device replies. Any exception raised here is caught below and
            ' turned into a False result.
            Dim strResponse As String = m_Req.Request("AppReqSetDevicePermanentSetting", nPort, nTimeOut, strSendData)
            myLogger.XmlLog("WriteOperationLevelSetting_Out", strResponse)
            ' Stored whether or not the reply is an ack, so m_Response always holds the raw text
            ' of the last exchange.
            m_Response = strResponse

            If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                log("WriteOperationLevelSetting", True)
            Else
                ' The parsed fault replaces any earlier one, and GetOpenApiError then copies its
                ' request and details into the LastOapError fields for the caller.
                m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()

                log("WriteOperationLevelSetting", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            log("WriteSystemSetting", False)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Get EnableFunctionInfo2
    ''' </summary>
    ''' <returns></returns>
    Public Function GetEnableFunctionInfo2() As Boolean
        'Check Support API List for OpenAPI
        If Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2") Then
            ' If the device does not list this API, the call is treated as done and returns True
            ' without sending anything or changing EnableFunctionInfo2.
            Return True
        End If

        ' The serial number comes from the DeviceDataB02 copy, so that data must already have been
        ' read before this method is called. The line also sits outside the Try.
        Dim sn As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber
        'Get DeviceInfoDetail EnableFunctionInfo2
        Dim strReq As String = String.Format("<AppReqGetEnableFunctionInfo2><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><DeviceSerialNumber>{1}</DeviceSerialNumber></AppReqGetEnableFunctionInfo2>", m_AuthKey, sn)
        Dim nPort As Integer = 0, nTimeOut As Integer = 0
        Try
            myLogger.XmlLog("AppReqGetEnableFunctionInfo2_In", strReq)
            ' The API name passed here matches the root element of the request body built above.
            Dim strResponse As String = m_Req.Request("AppReqGetEnableFunctionInfo2", nPort, nTimeOut, strReq)
            myLogger.XmlLog("AppReqGetEnableFunctionInfo2_Out", strResponse)
            m_Response = strResponse

            If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                ' An ack alone is not enough to succeed: if SetEnableFunctionInfo2 cannot apply
                ' the reply, the method returns False without setting m_Fault.
                If Not Utility.CMessageUtility.SetEnableFunctionInfo2(strResponse, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.EnableFunctionInfo2) Then Return False
            Else
                m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()

                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Get DeviceInfoDetail Ieee8021x
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDeviceInfoDetail_Ieee8021x() As Boolean
        'Get DeviceInfoDetail Ieee8021x
        Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        ' This read sends only the auth key, with no lock key, and the RequestItem selects which
        ' detail the device returns.
        Dim nPort As Integer = 0, nTimeOut As Integer = 0
        Try
            myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_In", strReq)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nPort, nTimeOut, strReq)
            myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_Out", strResponse)
            m_Response = strResponse

            If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                ' The returned value of this setter is ignored, so an ack reply counts as success
                ' even if nothing in the reply could be applied.
                Utility.CMessageUtility.SetIeee8021xSettingEnable(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()

                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Get DeviceInfoDetail CertificateVerification
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDeviceInfoDetail_CertificateVerification() As Boolean
        'Get DeviceInfoDetail CertificateVerification
        Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim nPort As Integer = 0, nTimeOut As Integer = 0
        Try
            myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_In", strReq)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nPort, nTimeOut, strReq)
            myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_Out", strResponse)
            m_Response = strResponse

            If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                ' Parses the reply into the network setting of DeviceDataB02, which is the same
                ' object the Ieee8021x read updates.
                Utility.CMessageUtility.SetCertificateVerificationSettingEnable(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()

                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Write Network Ieee8021x
    ''' </summary>
    ''' <returns></returns>
    Public Function WriteNetworkIeee8021x() As Boolean
        Dim nPort As Integer = 0, nTimeOut As Integer = 0

        Try
            ' Serializes the Ieee8021x part of the DeviceData network setting, which differs from
            ' the DeviceDataB02 copy that the matching read fills in.
            Dim msg As String = Utility.CMessageUtility.GetDeviceNetworkSetting_Ieee8021x(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            Dim strSendData As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, msg)

            myLogger.XmlLog("WriteNetworkIeee8021x_In", strSendData)
            Dim strResponse As String = m_Req.Request("AppReqSetDeviceInfoDetail", nPort, nTimeOut, strSendData)
            myLogger.XmlLog("WriteNetworkIeee8021x_Out", strResponse)
            m_Response = strResponse

            If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                log("WriteNetworkWindowsNetwork", True)
            Else
                ' Fault parsing gets its own Try, so an unreadable error reply still reaches the
                ' failure log and the False return instead of jumping to the outer handler.
                Try
                    m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End If

            Return True
        Catch ex As Exception
            log("WriteNetworkWindowsNetwork", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Write Network CertificateVerification
    ''' </summary>
    ''' <returns></returns>
    Public Function WriteNetworkCertificateVerification() As Boolean
        Dim nPort As Integer = 0, nTimeOut As Integer = 0

        Try
            ' Follows the same write pattern as Ieee8021x, with CertificateVerification as the
            ' RequestItem and its own message builder.
            Dim msg As String = Utility.CMessageUtility.GetDeviceNetworkSetting_CertificateVerification(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            Dim strSendData As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, msg)
            myLogger.XmlLog("WriteNetworkCertificateVerification_In", strSendData)
            Dim strResponse As String = m_Req.Request("AppReqSetDeviceInfoDetail", nPort, nTimeOut, strSendData)
            myLogger.XmlLog("WriteNetworkCertificateVerification_Out", strResponse)
            m_Response = strResponse

            If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                log("WriteNetworkWindowsNetwork", True)
            Else
                Try
                    m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End If

            Return True
        Catch ex As Exception
            log("WriteNetworkWindowsNetwork", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the biometric device type to use and sets nSize to match. For example, "Au102"
    ''' returns "Au102" with nSize 536, while Nothing or any unrecognized value falls back to
    ''' "Au101" with 376.
    ''' </summary>
    Protected Function GetBioAuthType(ByRef nSize As Integer) As String
        Dim strDeviceType As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
        ' Uses a case-sensitive string comparison, so a value such as "au101" does not match and
        ' goes to the fallback branch.
        If strDeviceType = "Au101" Then
            nSize = 376
        ElseIf strDeviceType = "Au102" Then
            nSize = 536
        Else
            ' The type string is rewritten as well as the size, so callers always receive one of
            ' the two known types.
            strDeviceType = "Au101"
            nSize = 376
        End If

        Return strDeviceType
    End Function

    ''' <summary>
    ''' True only when the last stored fault carries E_GENERALBREACHPASSWORDRULES as its error
    ''' details. Every other fault, or no fault at all, gives False.
    ''' </summary>
    Public ReadOnly Property CanContinueBoxChange() As Boolean 'V122-004
        Get
            Try
                ' Each level of the fault is null-checked in turn, because a fault parsed from a
                ' reply may lack detail or Result.
                If Me.m_Fault IsNot Nothing Then

                    If Me.m_Fault.detail IsNot Nothing Then

                        If Me.m_Fault.detail.Result IsNot Nothing Then

                            ' Equals is called on the constant rather than on ErrorDetails, so a
                            ' Nothing ErrorDetails simply fails the comparison instead of
                            ' throwing.
                            If E_GENERALBREACHPASSWORDRULES.Equals(Me.m_Fault.detail.Result.ErrorDetails) Then
                                Return True
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try

            ' Reached both when no condition matched and when an exception was swallowed above.
            Return False
        End Get
    End Property

    ''' <summary>
    ''' GetBoxNameToUserName
    ''' </summary>
    ''' <returns></returns>
    Private Function GetBoxNameToUserName(ByVal BoxNameToUserName As String) As String
        ' Cuts the name down to at most 20 bytes as counted in SHIFT-JIS, and it never splits a
        ' character, because whole characters are added one at a time.
        Dim result As String

        'BoxNameToUserNameを0文字にする場合や空白の場合
        If IsNothing(BoxNameToUserName) _
            OrElse BoxNameToUserName.Length <= 0 Then

            ' Nothing and an empty string are both normalized to an empty string.
            Return ""
        End If

        'BoxNameToUserNameが20バイト以下の場合
        If System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(BoxNameToUserName) _
            <= 20 Then

            ' A name that already fits within 20 bytes is returned unchanged, without copying.
            Return BoxNameToUserName
        End If

        ' prevBUN holds the last prefix known to fit, so it can be returned once adding a
        ' character pushes the count past 20.
        Dim prevBUN As String = ""
        Dim curBUN As String = ""

        '一文字ずつ追加して20バイト超えた場合に20バイト未満のものを返す
        Dim loop_cnt As Integer = 0

        ' The loop runs while the prefix is under 20 bytes, and it cannot run past the end of the
        ' string because the whole string is known to exceed 20 bytes.
        While (System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(curBUN) _
               < 20)
            prevBUN = curBUN
            curBUN = curBUN + _
             BoxNameToUserName.Substring(loop_cnt, 1)
            ' For example, with 19 single-byte characters followed by a two-byte one, the count
            ' goes from 19 to 21 and the 19-byte prefix is returned.
            If System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(curBUN) _
                > 20 Then
                Return prevBUN
            End If
            loop_cnt = loop_cnt + 1
        End While

        ' Reached when the prefix lands on exactly 20 bytes. For example, ten two-byte characters
        ' give 20, so the loop ends and all 20 bytes are kept.
        result = curBUN

        Return result
    End Function

    ''' <summary>
    ''' Get DeviceInfoDetail System Connection.
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDeviceInfoDetail_SystemConnection() As Boolean
        ' The body is built by concatenation rather than String.Format, but the message shape
        ' matches the other detail reads.
        Dim strReq As String = "<AppReqGetDeviceInfoDetail><RequestItem>SystemConnection</RequestItem><OperatorInfo><AuthKey>"
        strReq += m_AuthKey
        strReq += "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

        Dim nPort As Integer = 0, nTimeOut As Integer = 0
        Try
            myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_In", strReq)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nPort, nTimeOut, strReq)
            myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_Out", strResponse)
            m_Response = strResponse

            If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                Utility.CMessageUtility.SetSystemConnectionSetting(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SystemConnection)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()

                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Get DeviceInfoDetail Bmlinks.
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDeviceInfoDetail_Bmlinks() As Boolean

        'Check Support API List for OpenAPI
        If m_SupportApiList.Contains("AppReqGetWsdl") Then
            ' The check is inverted compared with GetEnableFunctionInfo2: the read is skipped,
            ' reporting success, when AppReqGetWsdl is listed.
            Return True
        End If

        Dim strReq As String = "<AppReqGetDeviceInfoDetail><RequestItem>Bmlinks</RequestItem><OperatorInfo><AuthKey>"
        strReq += m_AuthKey
        strReq += "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

        Dim nPort As Integer = 0, nTimeOut As Integer = 0
        Try
            myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_In", strReq)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nPort, nTimeOut, strReq)
            myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_Out", strResponse)
            m_Response = strResponse

            If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                ' Fills BmlinksSetting inside the DeviceDataB02 network setting. The setter's
                ' return value is not checked, so an ack counts as success.
                Utility.CMessageUtility.SetBmlinksSetting(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.BmlinksSetting)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()

                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Get DeviceInfoDetail Ssdp.
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDeviceInfoDetail_Ssdp() As Boolean

        'Check Support API List for OpenAPI
        If m_SupportApiList.Contains("AppReqGetWsdl") Then
            ' Skips the read under the same condition as the Bmlinks read, so the two either both
            ' run or both return True without sending anything.
            Return True
        End If

        Dim strReq As String = "<AppReqGetDeviceInfoDetail><RequestItem>Ssdp</RequestItem><OperatorInfo><AuthKey>"
        strReq += m_AuthKey
        strReq += "</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>"

        Dim nPort As Integer = 0, nTimeOut As Integer = 0
        Try
            myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_In", strReq)
            Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", nPort, nTimeOut, strReq)
            myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_Out", strResponse)
            m_Response = strResponse

            If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                ' Applies the reply to SsdpSetting in DeviceDataB02. As with the other reads, only
                ' a non-ack reply or an exception leads to False.
                Utility.CMessageUtility.SetSsdpSetting(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SsdpSetting)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()

                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

End Class
End Namespace
