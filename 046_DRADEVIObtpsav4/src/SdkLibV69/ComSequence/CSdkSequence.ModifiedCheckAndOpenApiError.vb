' Reads, writes and compares device settings by talking to the device through OpenAPI XML
' messages, and keeps the fault details of any call that fails. Each device call builds an XML
' request around m_AuthKey, and write calls also carry m_LockKey. The request is logged, sent
' through m_Req.Request, and the reply is stored in m_Response and checked with
' CMessageUtility.IsAck. On an ack, a read call copies the reply into m_targetDevice.DeviceDataB02
' or AdminDeviceInfo. On a failure, the fault is parsed into m_Fault and GetOpenApiError copies it
' into the LastOapError fields, where CanContinueBoxChange can later inspect it. The isModified
' functions compare the m_BeforeDeviceData and m_AfterDeviceData snapshots section by section, and
' the write calls serialize from m_targetDevice.DeviceData.
#Region "Imports"
Imports System.Collections.Specialized
Imports System.Text

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Utility
#End Region

Namespace SdkLibV69.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Member"

#End Region

#Region "OpenApiError"
        ''' <summary>
        ''' Returns True when the OpenAPI application list differs between the before and after
        ''' snapshots. The answer depends entirely on how COpenapiAppList implements Equals; without
        ''' an override it would compare references only. A Nothing "before" list throws
        ''' NullReferenceException.
        ''' </summary>
        Protected Function isModifiedOpenapiAppList() As Boolean
            Dim before As COpenapiAppList = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList
            Dim after As COpenapiAppList = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList
            Return Not before.Equals(after)
        End Function

        ''' <summary>
        ''' Same before/after test as isModifiedOpenapiAppList, applied to the OpenAPI application
        ''' group list under the same panel OpenapiAppSetting node.
        ''' </summary>
        Protected Function isModifiedOpenapiAppGroupList() As Boolean
            Dim before As COpenapiAppGroupList = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
            Dim after As COpenapiAppGroupList = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
            Return Not before.Equals(after)
        End Function

        ''' <summary>
        ''' Compares the group-affiliation app list, which sits directly under Panel rather than
        ''' under OpenapiAppSetting.
        ''' </summary>
        Protected Function isModifiedGroupAffiliationAppList() As Boolean
            Dim before As CGroupAffiliationAppList = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
            Dim after As CGroupAffiliationAppList = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
            Return Not before.Equals(after)
        End Function

        ''' <summary>
        ''' Compares the panel top-menu list of the two snapshots; True means the after data differs
        ''' and the list needs writing.
        ''' </summary>
        Protected Function isModifiedPanelTopMenuList() As Boolean
            Dim before As CPanelTopMenuList = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList
            Dim after As CPanelTopMenuList = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList
            Return Not before.Equals(after)
        End Function

        ''' <summary>
        ''' Compares only the one network sub-setting selected by kind, so callers can tell which
        ''' sections changed and write just those. For example, kind = Ldap compares before.Ldap
        ''' with after.Ldap and ignores every other section.
        ''' </summary>
        Protected Function isModifiedNetworkSetting(kind As ENetworkKind) As Boolean
            Dim before As CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            Dim after As CDeviceNetworkSetting = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting
            Select Case kind
                Case ENetworkKind.Snmp
                    Return Not before.Snmp.Equals(after.Snmp)
                Case ENetworkKind.TcpipGeneral
                    Return Not before.TcpipGeneral.Equals(after.TcpipGeneral)
                Case ENetworkKind.Lpr
                    Return Not before.Lpr.Equals(after.Lpr)
                Case ENetworkKind.RawPort
                    Return Not before.RawPort.Equals(after.RawPort)
                Case ENetworkKind.Ipp
                    Return Not before.Ipp.Equals(after.Ipp)
                Case ENetworkKind.Ftpd
                    Return Not before.Ftpd.Equals(after.Ftpd)
                Case ENetworkKind.FtpClient
                    Return Not before.FtpClient.Equals(after.FtpClient)
                Case ENetworkKind.Http
                    Return Not before.Http.Equals(after.Http)
                Case ENetworkKind.MailSend
                    Return Not before.MailSend.Equals(after.MailSend)
                Case ENetworkKind.MailReceive
                    Return Not before.MailReceive.Equals(after.MailReceive)
                Case ENetworkKind.Slp
                    Return Not before.Slp.Equals(after.Slp)
                Case ENetworkKind.Ldap
                    Return Not before.Ldap.Equals(after.Ldap)
                Case ENetworkKind.Ssl
                    Return Not before.Ssl.Equals(after.Ssl)
                Case ENetworkKind.OpenApi
                    ' Some enum members map to differently named properties: OpenApi uses
                    ' OpenApiSetting, Filtering uses IPFiltering, and SingleSignOn uses
                    ' SingleSignOnService.
                    Return Not before.OpenApiSetting.Equals(after.OpenApiSetting)
                Case ENetworkKind.Filtering
                    Return Not before.IPFiltering.Equals(after.IPFiltering)
                Case ENetworkKind.Ntp
                    Return Not before.Ntp.Equals(after.Ntp)
                Case ENetworkKind.WindowsNetwork
                    Return Not before.WindowsNetwork.Equals(after.WindowsNetwork)
                Case ENetworkKind.TcpSocket
                    Return Not before.TcpSocket.Equals(after.TcpSocket)
                Case ENetworkKind.Bonjour
                    Return Not before.Bonjour.Equals(after.Bonjour)
                Case ENetworkKind.MailReceiveSmtp
                    Return Not before.MailReceiveSmtp.Equals(after.MailReceiveSmtp)
                Case ENetworkKind.Smime
                    Return Not before.Smime.Equals(after.Smime)
                Case ENetworkKind.WebDav
                    Return Not before.WebDav.Equals(after.WebDav)
                Case ENetworkKind.WebService
                    Return Not before.WebService.Equals(after.WebService)
                Case ENetworkKind.SingleSignOn
                    Return Not before.SingleSignOnService.Equals(after.SingleSignOnService)
                ' Any kind not listed here is reported as unchanged, so a new ENetworkKind member
                ' needs its own Case before its changes are ever detected.
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Compares the TSI block of the permanent settings between the two snapshots.
        ''' </summary>
        Protected Function isModifiedTsiSetting() As Boolean
            Dim before As CTsi = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            Dim after As CTsi = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            Return Not before.Equals(after)
        End Function

        ''' <summary>
        ''' Unlike its neighbours, this reads from the Address branch (ProgramPageNameInf) rather
        ''' than from DeviceAdminSetting.
        ''' </summary>
        Protected Function isModifiedProgramPageName() As Boolean
            Dim before As CProgramPageNameInf = m_BeforeDeviceData.Address.ProgramPageNameInf
            Dim after As CProgramPageNameInf = m_AfterDeviceData.Address.ProgramPageNameInf
            Return Not before.Equals(after)
        End Function

        ''' <summary>
        ''' Compares the common paper-handling block of the permanent settings; True means it was
        ''' edited.
        ''' </summary>
        Protected Function isModifiedCommonPaperHandlingSetting() As Boolean
            Dim before As CCommonPaperHandling = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling
            Dim after As CCommonPaperHandling = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling
            Return Not before.Equals(after)
        End Function
#End Region

#Region "Get Last OpenApiError"
        ''' <summary>
        ''' Copies FaultRequest and ErrorDetails from the last parsed fault into the LastOapError
        ''' fields and logs the error details. It returns True when a fault was present and False
        ''' when m_Fault is Nothing.
        ''' </summary>
        Protected Function GetLastOpenApiError() As Boolean
            If Not m_Fault Is Nothing Then
                LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
                LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails
                log("GetLastOpenApiErrorWithErrorCode", True, LastOapError_ErrorDetails)
            Else
                ' On the no-fault path the LastOapError fields are left untouched, so they keep
                ' whatever an earlier failure stored.
                log("GetLastOpenApiError", False)
                Return (False)
            End If

            Return (True)
        End Function

        Private Shared Function IsV6Address(ByVal source As String) As Boolean
            Try
                Dim ipAddress As System.Net.IPAddress = System.Net.IPAddress.None
                If System.Net.IPAddress.TryParse(source, ipAddress) Then
                    If ipAddress.AddressFamily = System.Net.Sockets.AddressFamily.InterNetworkV6 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Every failed device call in this file sets m_Fault and then calls this function, which
        ''' fills LastOapError_FaultRequest and LastOapError_ErrorDetails. It differs from
        ''' GetLastOpenApiError only in also logging the fault code and the error description.
        ''' Callers here ignore its return value.
        ''' </summary>
        Protected Function GetOpenApiError() As Boolean

            If Not m_Fault Is Nothing Then
                LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
                LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails

                ' Defaults to an empty string so that a fault without a description is logged as
                ' "" rather than Nothing.
                Dim strDescrition As String = ""
                If Not m_Fault.detail.Result.ErrorDescription Is Nothing Then
                    strDescrition = m_Fault.detail.Result.ErrorDescription
                End If
                log("GetOpenApiErrorWithErrorDetails", True, m_Fault.faultcode,
                    LastOapError_ErrorDetails, strDescrition)
            Else
                ' This log label is the same one GetLastOpenApiError uses, so the log cannot tell
                ' the two no-fault paths apart.
                log("GetLastOpenApiError", False)
                Return (False)
            End If

            Return (True)
        End Function
#End Region

#Region "NowExcutingStatus Event"
#End Region

#Region "Level setting"
        ''' <summary>
        ''' Compares the operation-level permanent setting of the before and after snapshots.
        ''' </summary>
        Protected Function isModifiedOperationLevel() As Boolean
            Dim before As COperationLevel = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
            Dim after As COperationLevel = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
            Return Not before.Equals(after)
        End Function

        ''' <summary>
        ''' Sends the operation level from DeviceData to the device as a permanent-setting write. A
        ''' Nothing operation level means there is nothing to send, and that case returns True
        ''' without any request.
        ''' </summary>
        Public Function WriteOperationLevelSetting() As Boolean
            Dim nRegLevel As Integer = 0
            Dim nRelLevel As Integer = 0
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel Is Nothing) Then
                Return True
            End If

            Try

                ' Serializes the operation level and passes in the current security-level flag. If
                ' Security is Nothing, the exception lands in the Catch below and the method
                ' returns False.
                Dim strOperateLevel As String = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetPermanentSettingOperationLevelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh())
                Dim strReq As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>OperationLevel</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, strOperateLevel)
                myLogger.XmlLog("WriteOperationLevelSetting_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqSetDevicePermanentSetting", nRegLevel, nRelLevel, strReq)
                myLogger.XmlLog("WriteOperationLevelSetting_Out", strRes)
                ' The raw reply is kept in m_Response before the ack check, so callers can read it
                ' on failure as well as on success.
                m_Response = strRes
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    log("WriteOperationLevelSetting", True)
                Else
                    ' A non-ack reply is parsed into m_Fault, and GetOpenApiError then copies its
                    ' details into the LastOapError fields before False is returned.
                    m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("WriteOperationLevelSetting", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions are logged under the "WriteSystemSetting" label, not under this
                ' method's name, and no fault is recorded for them.
                log("WriteSystemSetting", False)
                Return False
            End Try
            Return True
        End Function
#End Region

#Region "AppTopDisplayPanelSetting"
        ''' <summary>
        ''' デバイスからパネルトップメニュー状態取得(新タイプ)
        ''' </summary>
        ''' <returns>成否:True=成功、False=失敗 </returns>
        Public Function GetEnableFunctionInfo2() As Boolean
            ' On success, fills AdminDeviceInfo.EnableFunctionInfo2 from the device's reply. An
            ' exception returns False without logging and without setting m_Fault.
            Dim result As Boolean

            ' A device that does not list AppReqGetEnableFunctionInfo2 among its supported APIs is
            ' treated as success, and no request is sent.
            If (m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2") = False) Then
                Return (True)
            End If

            ' The serial number is read from DeviceDataB02, so that data must already have been
            ' filled in by an earlier read before this call.
            Dim deviceSerialNumber As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber

            Dim strReq As String = String.Format("<AppReqGetEnableFunctionInfo2><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><DeviceSerialNumber>{1}</DeviceSerialNumber></AppReqGetEnableFunctionInfo2>", m_AuthKey, deviceSerialNumber)
            Dim nRegLevel As Integer = 0
            Dim nRelLevel As Integer = 0
            Try
                myLogger.XmlLog("AppReqGetEnableFunctionInfo2_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqGetEnableFunctionInfo2", nRegLevel, nRelLevel, strReq)
                myLogger.XmlLog("AppReqGetEnableFunctionInfo2_Out", strRes)
                m_Response = strRes

                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    Dim oDeviceAdminInfo As DataObjectV69.Device.CDeviceAdminInfo = m_targetDevice.AdminDeviceInfo

                    ' An ack whose body cannot be applied returns False but leaves m_Fault as it
                    ' was, so LastOapError may still describe an older failure.
                    If (DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetEnableFunctionInfo2(strRes, m_MessageNamespace, oDeviceAdminInfo.EnableFunctionInfo2) = False) Then
                        Return (False)
                    End If

                Else
                    m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return (False)
                End If
                result = True

            Catch ex As Exception
                result = False
            End Try
            Return result
        End Function

#End Region

#Region "Ieee8021x/CertificateVerification"
        ''' <summary>
        ''' Reads the device's IEEE 802.1x setting and stores it in DeviceDataB02's network setting.
        ''' A device fault returns False after GetOpenApiError has recorded it, and an exception
        ''' returns False with no fault recorded.
        ''' </summary>
        Public Function GetDeviceInfoDetail_Ieee8021x() As Boolean
            Dim result As Boolean

            Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim nRegLevel As Integer = 0
            Dim nRelLevel As Integer = 0
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqGetDeviceInfoDetail", nRegLevel, nRelLevel, strReq)
                myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_Out", strRes)
                m_Response = strRes

                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(strRes, m_MessageNamespace) = True Then
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetIeee8021xSettingEnable(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return (False)
                End If
                result = True

            Catch ex As Exception
                result = False
            End Try

            Return (result)
        End Function

        ''' <summary>
        ''' Same pattern as GetDeviceInfoDetail_Ieee8021x, but requests the CertificateVerification
        ''' item and stores it through SetCertificateVerificationSettingEnable into the same
        ''' network-setting object.
        ''' </summary>
        Public Function GetDeviceInfoDetail_CertificateVerification() As Boolean
            Dim result As Boolean

            Dim strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim nRegLevel As Integer = 0
            Dim nRelLevel As Integer = 0
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqGetDeviceInfoDetail", nRegLevel, nRelLevel, strReq)
                myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_Out", strRes)
                m_Response = strRes

                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(strRes, m_MessageNamespace) = True Then
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetCertificateVerificationSettingEnable(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return (False)
                End If
                result = True
            Catch ex As Exception
                result = False
            End Try
            Return (result)
        End Function

#Region "WindowsNetwork【Ieee8021xTab】"
        ''' <summary>
        ''' Writes the IEEE 802.1x setting taken from DeviceData, not from the DeviceDataB02 copy
        ''' that the read methods fill. Success, fault and exception are all logged under the
        ''' "WriteNetworkWindowsNetwork" label.
        ''' </summary>
        Public Function WriteNetworkIeee8021x() As Boolean
            Dim nRegLevel As Integer = 0
            Dim nRelLevel As Integer = 0

            Try
                Dim strData24 As String = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_Ieee8021x(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Dim strReq As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, strData24)
                myLogger.XmlLog("WriteNetworkIeee8021x_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqSetDeviceInfoDetail", nRegLevel, nRelLevel, strReq)
                myLogger.XmlLog("WriteNetworkIeee8021x_Out", strRes)
                m_Response = strRes
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    log("WriteNetworkWindowsNetwork", True)
                Else
                    ' This inner Try discards any exception raised while parsing or recording the
                    ' fault. That way the failure is still logged and False is still returned,
                    ' even when m_Fault could not be set.
                    Try
                        m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(strRes, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkWindowsNetwork", False)
                    Return False
                End If
            Catch ex As Exception
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End Try
            Return True
        End Function
#End Region

#Region "WindowsNetwork【Certificate VerificationTab】"
        ''' <summary>
        ''' Same flow as WriteNetworkIeee8021x, for the CertificateVerification item. It also uses
        ''' the inner Try that keeps a fault-parsing error from skipping the failure log.
        ''' </summary>
        Public Function WriteNetworkCertificateVerification() As Boolean
            Dim nRegLevel As Integer = 0
            Dim nRelLevel As Integer = 0

            Try
                Dim strData24 As String = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_CertificateVerification(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Dim strReq As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, strData24)
                myLogger.XmlLog("WriteNetworkCertificateVerification_In", strReq)
                Dim strRes As String = m_Req.Request("AppReqSetDeviceInfoDetail", nRegLevel, nRelLevel, strReq)
                myLogger.XmlLog("WriteNetworkCertificateVerification_Out", strRes)
                m_Response = strRes
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    log("WriteNetworkWindowsNetwork", True)
                Else
                    Try
                        m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(strRes, m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkWindowsNetwork", False)
                    Return False
                End If
            Catch ex As Exception
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End Try
            Return True
        End Function
#End Region

#End Region

#Region "Bio Auth"
        ''' <summary>
        ''' Returns the configured biometric device type and sets nSize through ByRef. "Au101" gives
        ''' 376 and "Au102" gives 536.
        ''' </summary>
        Protected Function GetBioAuthType(ByRef nSize As Integer) As String
            Dim strAuthDeviceType As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType

            If strAuthDeviceType = "Au101" Then
                nSize = 376
            ElseIf strAuthDeviceType = "Au102" Then
                nSize = 536
            Else
                ' Any other value, including Nothing or an empty string, is replaced by "Au101"
                ' with size 376, so callers always receive one of the two known pairs.
                strAuthDeviceType = "Au101"
                nSize = 376
            End If

            Return (strAuthDeviceType)
        End Function

#End Region

#Region "Setting Handling Method"
        ''' <summary>
        ''' True only when the last recorded fault's ErrorDetails equals
        ''' E_GENERALBREACHPASSWORDRULES. Each level of m_Fault is checked for Nothing, and any
        ''' exception yields False. The success paths in this file never clear m_Fault, so the value
        ''' reflects the most recent failure.
        ''' </summary>
        Public ReadOnly Property CanContinueBoxChange As Boolean
            Get
                Try
                    If Not m_Fault Is Nothing Then
                        If Not m_Fault.detail Is Nothing Then
                            If Not m_Fault.detail.Result Is Nothing Then
                                ' Calling Equals on the constant rather than on ErrorDetails keeps
                                ' a Nothing ErrorDetails from throwing.
                                If E_GENERALBREACHPASSWORDRULES.Equals(m_Fault.detail.Result.ErrorDetails) Then
                                    Return True
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try
                Return False
            End Get
        End Property

#End Region


#Region "GetBoxName for UserName for OpenApi 2.2"

        ''' <summary>
        ''' Cuts the name to at most 20 bytes in Shift-JIS without splitting a double-byte
        ''' character. Nothing or an empty string gives "", and a name already within 20 bytes is
        ''' returned unchanged.
        ''' </summary>
        Private Function GetBoxNameToUserName(ByVal BoxNameToUserName As String) As String
            If BoxNameToUserName Is Nothing OrElse BoxNameToUserName.Length <= 0 Then
                Return ""
            End If

            If System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(BoxNameToUserName) <= 20 Then
                Return BoxNameToUserName
            End If

            Const MaxLength As Integer = 20

            Dim result As String = ""
            Dim OutputUserName As String = ""
            Dim i As Integer = 0

            ' Adds one character per pass and keeps the previous prefix in result. For example,
            ' with 19 single-byte characters followed by a double-byte one, the 19-byte prefix
            ' still passes the loop test. Adding the next character makes 21 bytes, so the
            ' 19-character prefix is returned. When the prefix reaches exactly 20 bytes, the loop
            ' ends and that prefix is returned.
            While System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(OutputUserName) < MaxLength
                result = OutputUserName
                ' Substring cannot run past the end of the string, because the earlier check
                ' guarantees the whole name exceeds 20 bytes, so the limit is always hit first.
                OutputUserName = String.Format(OutputUserName + "{0}", BoxNameToUserName.Substring(i, 1))
                If System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(OutputUserName) > MaxLength Then
                    Return result
                End If
                i = i + 1
            End While

            Return OutputUserName
        End Function
#End Region

#Region "System Connection"
        ''' <summary>
        ''' デバイスからシステム接続を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail_SystemConnection() As Boolean

            Dim nRegLevel As Integer = 0
            Dim nRelLevel As Integer = 0

            ' Builds the request for the SystemConnection item; on an ack, the reply is stored in
            ' DeviceDataB02's DeviceDetailInfo.SystemConnection.
            Dim strData As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>SystemConnection</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim isSuccess As Boolean
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_In", strData)
                Dim strResData As String = m_Req.Request("AppReqGetDeviceInfoDetail", nRegLevel, nRelLevel, strData)
                myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_Out", strResData)
                m_Response = strResData
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(strResData, m_MessageNamespace) = True Then
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetSystemConnectionSetting(strResData, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SystemConnection)
                Else
                    m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(strResData, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return (False)
                End If
                ' Reached only when the reply was an ack and the setter did not throw; a fault has
                ' already returned False above.
                isSuccess = True
            Catch ex As Exception
                isSuccess = False
            End Try
            Return isSuccess
        End Function

#End Region

#Region "Bmlinks Setting (Wsdl)"
        ''' <summary>
        ''' デバイスからBmlinks設定を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail_Bmlinks() As Boolean

            ' This check is the opposite of the one in GetEnableFunctionInfo2: a device that lists
            ' AppReqGetWsdl is skipped and reported as success without a request. The
            ' AppReqGetDeviceInfoDetail request is sent only when AppReqGetWsdl is absent.
            If (m_SupportApiList.Contains("AppReqGetWsdl") = True) Then
                Return (True)
            End If

            Dim nRegLevel As Integer = 0
            Dim nRelLevel As Integer = 0

            Dim strData As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Bmlinks</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim isSuccess As Boolean
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_In", strData)
                Dim strResData As String = m_Req.Request("AppReqGetDeviceInfoDetail", nRegLevel, nRelLevel, strData)
                myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_Out", strResData)
                m_Response = strResData
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(strResData, m_MessageNamespace) = True Then
                    ' On an ack, the reply is written into NetworkSetting.BmlinksSetting of
                    ' DeviceDataB02.
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetBmlinksSetting(strResData, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.BmlinksSetting)
                Else
                    m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(strResData, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return (False)
                End If
                isSuccess = True
            Catch ex As Exception
                isSuccess = False
            End Try
            Return isSuccess
        End Function

        ''' <summary>
        ''' デバイスからSSDP設定を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail_Ssdp() As Boolean

            ' Uses the same AppReqGetWsdl skip rule as GetDeviceInfoDetail_Bmlinks, so both are
            ' either requested together or skipped together.
            If (m_SupportApiList.Contains("AppReqGetWsdl") = True) Then
                Return (True)
            End If

            Dim nRegLevel As Integer = 0
            Dim nRelLevel As Integer = 0

            Dim strData As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ssdp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim isSuccess As Boolean
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_In", strData)
                Dim strResData As String = m_Req.Request("AppReqGetDeviceInfoDetail", nRegLevel, nRelLevel, strData)
                myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_Out", strResData)
                m_Response = strResData
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(strResData, m_MessageNamespace) = True Then
                    ' On an ack, the reply fills NetworkSetting.SsdpSetting of DeviceDataB02. A
                    ' fault returns False after GetOpenApiError has recorded it, and an exception
                    ' returns False with nothing recorded.
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetSsdpSetting(strResData, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SsdpSetting)
                Else
                    m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(strResData, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Return (False)
                End If
                isSuccess = True
            Catch ex As Exception
                isSuccess = False
            End Try
            Return isSuccess
        End Function

#End Region

    End Class


End Namespace
