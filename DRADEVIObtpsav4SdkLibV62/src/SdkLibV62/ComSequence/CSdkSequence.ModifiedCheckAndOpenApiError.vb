' A piece of CSdkSequence that this copy names and lacks (GetOpenApiError, GetLastOpenApiError, the isModified checks, WriteOperationLevelSetting, IsV6Address, ...), made from SdkLibV55's (074) CSdkSequence.ModifiedCheckAndOpenApiError with V6.2's types.
Imports System.Net
Imports System.Collections.Specialized

Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter

Namespace SdkLibV62.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "メンバ"

#End Region


#Region "フィールド"

#End Region

#Region "閲覧パスワード設定 シーケンス状態要求"
#End Region

#Region "設定変更チェック"

        ''' <summary>
        ''' Reports whether the panel's group affiliation app list differs between the before and
        ''' after snapshots. The result is the negation of the list type's own Equals, so that
        ''' method decides what counts as a change. The before list is dereferenced directly, so a
        ''' Nothing there raises NullReferenceException.
        ''' </summary>
        Protected Function isModifiedGroupAffiliationAppList() As Boolean
            Dim newList As CGroupAffiliationAppList
            Dim preList As CGroupAffiliationAppList = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
            newList = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
            Dim nRetValue As Boolean = Not preList.Equals(newList)
            Return nRetValue
        End Function

        ''' <summary>
        ''' This check follows the same pattern for the panel top menu list: True when the after
        ''' snapshot's list is not Equal to the before one.
        ''' </summary>
        Protected Function isModifiedPanelTopMenuList() As Boolean
            Dim newList As CPanelTopMenuList
            Dim preList As CPanelTopMenuList = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList
            newList = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList
            Dim nRetValue As Boolean = Not preList.Equals(newList)
            Return nRetValue
        End Function

        ''' <summary>
        ''' Compares one network sub-setting, chosen by kind, between the before and after
        ''' snapshots, and returns True when the two are not Equal.
        ''' </summary>
        Protected Function isModifiedNetworkSetting(ByVal kind As ENetworkKind) As Boolean
            Dim newSetting As CDeviceNetworkSetting
            Dim preSetting As CDeviceNetworkSetting = Me.m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            newSetting = Me.m_AfterDeviceData.DeviceAdminSetting.NetworkSetting
            ' The result starts False and there is no Case Else, so a kind with no matching Case
            ' below reports no change rather than failing.
            Dim nRetValue As Boolean = False
            Select Case kind
                Case ENetworkKind.Snmp
                    nRetValue = Not preSetting.Snmp.Equals(newSetting.Snmp)
                Case ENetworkKind.TcpipGeneral
                    nRetValue = Not preSetting.TcpipGeneral.Equals(newSetting.TcpipGeneral)
                Case ENetworkKind.Lpr
                    nRetValue = Not preSetting.Lpr.Equals(newSetting.Lpr)
                Case ENetworkKind.RawPort
                    nRetValue = Not preSetting.RawPort.Equals(newSetting.RawPort)
                Case ENetworkKind.Ipp
                    nRetValue = Not preSetting.Ipp.Equals(newSetting.Ipp)
                Case ENetworkKind.Ftpd
                    nRetValue = Not preSetting.Ftpd.Equals(newSetting.Ftpd)
                Case ENetworkKind.FtpClient
                    nRetValue = Not preSetting.FtpClient.Equals(newSetting.FtpClient)
                Case ENetworkKind.Http
                    nRetValue = Not preSetting.Http.Equals(newSetting.Http)
                Case ENetworkKind.MailSend
                    nRetValue = Not preSetting.MailSend.Equals(newSetting.MailSend)
                Case ENetworkKind.MailReceive
                    nRetValue = Not preSetting.MailReceive.Equals(newSetting.MailReceive)
                Case ENetworkKind.Slp
                    nRetValue = Not preSetting.Slp.Equals(newSetting.Slp)
                Case ENetworkKind.Ldap
                    nRetValue = Not preSetting.Ldap.Equals(newSetting.Ldap)
                Case ENetworkKind.Ssl
                    nRetValue = Not preSetting.Ssl.Equals(newSetting.Ssl)
                ' The OpenApi kind maps to the OpenApiSetting property and Filtering maps to
                ' IPFiltering, so property names do not always match the enum member names.
                Case ENetworkKind.OpenApi
                    nRetValue = Not preSetting.OpenApiSetting.Equals(newSetting.OpenApiSetting)
                Case ENetworkKind.Filtering
                    nRetValue = Not preSetting.IPFiltering.Equals(newSetting.IPFiltering)
                Case ENetworkKind.Ntp
                    nRetValue = Not preSetting.Ntp.Equals(newSetting.Ntp)
                Case ENetworkKind.NetWare
                    nRetValue = Not preSetting.NetWare.Equals(newSetting.NetWare)
                Case ENetworkKind.AppleTalk
                    nRetValue = Not preSetting.AppleTalk.Equals(newSetting.AppleTalk)
                Case ENetworkKind.WindowsNetwork
                    nRetValue = Not preSetting.WindowsNetwork.Equals(newSetting.WindowsNetwork)
                Case ENetworkKind.TcpSocket
                    nRetValue = Not preSetting.TcpSocket.Equals(newSetting.TcpSocket)
                Case ENetworkKind.Bonjour
                    nRetValue = Not preSetting.Bonjour.Equals(newSetting.Bonjour)
                Case ENetworkKind.MailReceiveSmtp
                    nRetValue = Not preSetting.MailReceiveSmtp.Equals(newSetting.MailReceiveSmtp)
                Case ENetworkKind.Smime
                    nRetValue = Not preSetting.Smime.Equals(newSetting.Smime)
                Case ENetworkKind.WebDav
                    nRetValue = Not preSetting.WebDav.Equals(newSetting.WebDav)
                Case ENetworkKind.WebService
                    nRetValue = Not preSetting.WebService.Equals(newSetting.WebService)
                ' SingleSignOn is compared through SingleSignOnService. A new ENetworkKind member
                ' needs its own Case here, or it always reads as unmodified.
                Case ENetworkKind.SingleSignOn
                    nRetValue = Not preSetting.SingleSignOnService.Equals(newSetting.SingleSignOnService)
            End Select
            Return nRetValue
        End Function

        ''' <summary>
        ''' True when the permanent TSI setting in the after snapshot is not Equal to the before
        ''' one.
        ''' </summary>
        Protected Function isModifiedTsiSetting() As Boolean
            Dim newTsi As CTsi
            Dim preTsi As CTsi = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            newTsi = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            Dim nRetValue As Boolean = Not preTsi.Equals(newTsi)
            Return nRetValue
        End Function

        ''' <summary>
        ''' Unlike the checks above, this one compares the address data's program page name info
        ''' rather than an admin setting.
        ''' </summary>
        Protected Function isModifiedProgramPageName() As Boolean
            Dim newPageName As CProgramPageNameInf
            Dim prePageName As CProgramPageNameInf = Me.m_BeforeDeviceData.Address.ProgramPageNameInf
            newPageName = Me.m_AfterDeviceData.Address.ProgramPageNameInf
            Dim nRetValue As Boolean = Not prePageName.Equals(newPageName)
            Return nRetValue
        End Function

#End Region

#Region "バージョン取得"
        ''' <summary>
        ''' 本体のSDKバージョンを取得する
        ''' </summary>
        ''' <returns>処理結果</returns>
        ''' <remarks></remarks>
        Public Function GetEnableFunctionInfo2() As Boolean

            ''APIのバージョン対応
            If m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2") = False Then Return True


            ' This point is reached only when the device's API list contains
            ' AppReqGetEnableFunctionInfo2; otherwise the method has already returned True without
            ' sending anything. The serial number is read from DeviceDataB02, which must already
            ' be populated.
            Dim serial_number As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber

            ' The AuthKey and serial number are inserted into the XML as they are, without
            ' escaping.
            Dim request As String = String.Format("<AppReqGetEnableFunctionInfo2><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><DeviceSerialNumber>{1}</DeviceSerialNumber></AppReqGetEnableFunctionInfo2>", Me.m_AuthKey, serial_number)

            Dim nChannelId As Integer = 0
            Dim nWaitTimeMilliSec As Integer = 0

            Dim resultRequest As String
            Try
                Me.myLogger.XmlLog("AppReqGetEnableFunctionInfo2_In", request)
                ' The channel and wait arguments are both passed as 0, as in the other read
                ' requests of this class.
                resultRequest = Me.m_Req.Request("AppReqGetEnableFunctionInfo2", nChannelId, nWaitTimeMilliSec, request)
                Me.myLogger.XmlLog("AppReqGetEnableFunctionInfo2_Out", resultRequest)
                ' The raw reply is kept in m_Response whatever the outcome, so callers can inspect
                ' the last reply after a False result.
                Me.m_Response = resultRequest
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(resultRequest, m_MessageNamespace) Then
                    ' On Ack, the reply is parsed into the target device's EnableFunctionInfo2. If
                    ' that parse reports failure, the whole call returns False even though the
                    ' device acknowledged.
                    If Not DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetEnableFunctionInfo2(resultRequest, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.EnableFunctionInfo2) Then
                        Return False
                    End If
                Else
                    ' A non-Ack reply is parsed as a fault into m_Fault. GetOpenApiError then
                    ' copies its details into the LastOapError fields before False is returned.
                    Me.m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(resultRequest, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' Any exception from the request, logging or parsing is swallowed here and turned
                ' into False without a log entry.
                Return False
            End Try

            Return True
        End Function

#End Region

#Region "Network 詳細取得"
        ''' <summary>
        ''' Ieee8021xの詳細を読み込む 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail_Ieee8021x() As Boolean

            ' Reads the Ieee8021x item of the device's detailed info. Only the AuthKey is sent,
            ' with no lock key.
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", Me.m_AuthKey)
            Dim nChannelId As Integer = 0
            Dim nWaitTimeMilliSec As Integer = 0
            Dim resultRequest As String
            Try
                Me.myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_In", request)
                resultRequest = Me.m_Req.Request("AppReqGetDeviceInfoDetail", nChannelId, nWaitTimeMilliSec, request)
                Me.myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_Out", resultRequest)
                Me.m_Response = resultRequest
                ' On Ack, the reply is stored into the network setting of DeviceDataB02. The store
                ' call's return value is not checked, so an Ack always yields True.
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(resultRequest, Me.m_MessageNamespace) Then
                    ' Save device data
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetIeee8021xSettingEnable(resultRequest, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' The fault path matches GetEnableFunctionInfo2: m_Fault is set,
                    ' GetOpenApiError fills the LastOapError fields, and False is returned.
                    Me.m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(resultRequest, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function
#End Region

#Region "CertificateVerification取得"
        ''' <summary>
        ''' CertificateVerificationの詳細を取得する
        ''' </summary>
        ''' <returns>処理結果</returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail_CertificateVerification() As Boolean

            ' This read uses the same flow as the Ieee8021x request, but for the
            ' CertificateVerification item. The result goes into the same DeviceDataB02 network
            ' setting object.
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", Me.m_AuthKey)
            Dim nChannelId As Integer = 0
            Dim nWaitTimeMilliSec As Integer = 0
            Dim resultRequest As String
            Try
                Me.myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_In", request)
                resultRequest = Me.m_Req.Request("AppReqGetDeviceInfoDetail", nChannelId, nWaitTimeMilliSec, request)
                Me.myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_Out", resultRequest)
                Me.m_Response = resultRequest
                ' An Ack leads to True regardless of what the store call finds in the reply.
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(resultRequest, Me.m_MessageNamespace) Then
                    ' Save device data
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetCertificateVerificationSettingEnable(resultRequest, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    Me.m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(resultRequest, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function
#End Region

#Region "Network 詳細書き込み"
#End Region

#Region "Network 詳細書き込み"
#End Region

#Region "生体認証デバイス情報をデバイスから取得"
#End Region

#Region "ボックス変更"
#End Region

#Region "詳細取得"
#End Region

#Region "例外の詳細処理"
        ''' <summary>
        ''' Copies FaultRequest and ErrorDetails from the fault held in m_Fault into the
        ''' LastOapError fields, logs the details and returns True. Unlike GetOpenApiError, it does
        ''' not log the fault code or the description.
        ''' </summary>
        Protected Function GetLastOpenApiError() As Boolean
            If m_Fault IsNot Nothing Then

                ' エラー詳細取得
                Me.LastOapError_FaultRequest = Me.m_Fault.detail.Result.FaultRequest
                Me.LastOapError_ErrorDetails = Me.m_Fault.detail.Result.ErrorDetails
                Me.log("GetLastOpenApiErrorWithErrorCode", True, Me.LastOapError_ErrorDetails)
                Return True
            Else
                ' With no recorded fault, nothing is copied, so the LastOapError fields keep
                ' whatever an earlier call left in them.
                Me.log("GetLastOpenApiError", False)
                Return False
            End If
        End Function

        ''' <summary>
        ''' IPv6形式チェック
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsV6Address(ByVal source As String) As Boolean
            ' True only for a string that parses as an IP address of the IPv6 family. An IPv4
            ' dotted string parses but has family InterNetwork, so it yields False. An unparsable
            ' or Nothing input makes TryParse return False.
            Try
                ' The starting value is only a placeholder that TryParse overwrites.
                Dim ipaddr As IPAddress = IPAddress.None
                If IPAddress.TryParse(source, ipaddr) Then
                    If ipaddr.AddressFamily = System.Net.Sockets.AddressFamily.InterNetworkV6 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions are turned into False, so the check never throws to its caller.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Each failed request in this class calls this right after setting m_Fault. It copies
        ''' FaultRequest and ErrorDetails into the LastOapError fields and logs the fault code,
        ''' details and description in one entry.
        ''' </summary>
        Protected Function GetOpenApiError() As Boolean
            If m_Fault IsNot Nothing Then

                ' エラー詳細取得
                Me.LastOapError_FaultRequest = Me.m_Fault.detail.Result.FaultRequest
                Me.LastOapError_ErrorDetails = Me.m_Fault.detail.Result.ErrorDetails
                ' ErrorDescription may be Nothing; an empty string is logged in that case.
                Dim errorDescription As String = ""
                If m_Fault.detail.Result.ErrorDescription IsNot Nothing Then
                    errorDescription = m_Fault.detail.Result.ErrorDescription
                End If
                Me.log("GetOpenApiErrorWithErrorDetails", True, m_Fault.faultcode, Me.LastOapError_ErrorDetails, errorDescription)
                Return True
            Else
                ' Without a fault, the same log key as GetLastOpenApiError is used and False is
                ' returned.
                Me.log("GetLastOpenApiError", False)
                Return False
            End If
        End Function
#End Region

#Region "権限管理設定-操作レベル設定"
        ''' <summary>
        ''' True when the permanent operation level in the after snapshot is not Equal to the before
        ''' one. WriteOperationLevelSetting, which pairs with it, sends the value held in
        ''' m_targetDevice.DeviceData instead.
        ''' </summary>
        Protected Function isModifiedOperationLevel() As Boolean
            Dim newOperationLevel As COperationLevel
            Dim preOperationLevel As COperationLevel = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
            newOperationLevel = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
            Return (Not preOperationLevel.Equals(newOperationLevel))
        End Function

        Public Function WriteOperationLevelSetting() As Boolean
            Dim nChannelId As Integer = 0
            Dim nWaitTimeMilliSec As Integer = 0

            ' When the operation level was never read, there is nothing to send, so the method
            ' reports success without contacting the device.
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel Is Nothing Then
                '設定が取得できていない場合
                Return True
            End If

            Dim resultRequest As String
            Try
                ' The message builder also receives the high security level flag, so the same
                ' OperationLevel can be serialized differently depending on the security setting.
                ' Security must not be Nothing here, or the Try turns the failure into False.
                Dim setValue As String = CMessageUtility.GetPermanentSettingOperationLevelMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, Me.m_MessageNamespace, Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh())
                ' This is a write request, so it carries m_LockKey as well as the AuthKey, and the
                ' serialized operation level follows the lock key.
                Dim request As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>OperationLevel</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, setValue)

                Me.myLogger.XmlLog("WriteOperationLevelSetting_In", request)
                resultRequest = Me.m_Req.Request("AppReqSetDevicePermanentSetting", nChannelId, nWaitTimeMilliSec, request)
                Me.myLogger.XmlLog("WriteOperationLevelSetting_Out", resultRequest)
                Me.m_Response = resultRequest
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(resultRequest, Me.m_MessageNamespace) Then
                    Me.log("WriteOperationLevelSetting", True)
                Else
                    ' A rejected write sets m_Fault, fills the LastOapError fields through
                    ' GetOpenApiError, logs a failure and returns False.
                    Me.m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(resultRequest, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("WriteOperationLevelSetting", False)
                    Return False
                End If
            Catch ex As Exception
                ' Exceptions from building or sending the message are logged as a failure and
                ' reported as False.
                Me.log("WriteSystemSetting", False)
                Return False
            End Try

            Return True
        End Function

#End Region

    End Class
End Namespace
