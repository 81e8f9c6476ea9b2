' Keeps a device's settings in step with the device over its OpenAPI XML interface, and detects
' which setting groups differ between two snapshots. The isModified functions compare the
' m_BeforeDeviceData and m_AfterDeviceData snapshots (or their VLAN pair) group by group using
' each group's Equals. The GetDeviceInfoDetail and GetEnableFunctionInfo2 readers send a request
' built with m_AuthKey and parse an acknowledged reply into m_targetDevice.DeviceDataB02 or
' AdminDeviceInfo. The Write functions serialize from m_targetDevice.DeviceData and also send
' m_LockKey. Every request stores its raw reply in m_Response, and on a non-Ack reply stores the
' parsed fault in m_Fault, which GetOpenApiError and CanContinueBoxChange then read.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.DetailInfo
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV71.PSA
Imports System.Collections.Specialized
Imports System.Xml.XPath

Namespace SdkLibV71.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "InternalValiables"

#End Region


#Region "Common Function"
        ''' <summary>
        ''' Reports whether one network setting group differs between the before and after
        ''' snapshots, using that group's own Equals. Both snapshots and the chosen group must be
        ''' populated, because calling Equals on a Nothing group throws. Equals decides what counts
        ''' as a change, so fields it ignores never make this return True.
        ''' </summary>
        Protected Function isModifiedNetworkSetting(ByVal kind As ENetworkKind) As Boolean
            Dim beforeData As CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            Dim afterData As CDeviceNetworkSetting = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting
            Dim bRet As Boolean
            ' An ENetworkKind value with no Case here matches nothing and falls through, so bRet
            ' keeps its default of False and that kind is reported as unmodified.
            Select Case kind
                Case ENetworkKind.Snmp
                    bRet = Not beforeData.Snmp.Equals(afterData.Snmp)
                Case ENetworkKind.TcpipGeneral
                    bRet = Not beforeData.TcpipGeneral.Equals(afterData.TcpipGeneral)
                Case ENetworkKind.Lpr
                    bRet = Not beforeData.Lpr.Equals(afterData.Lpr)
                Case ENetworkKind.RawPort
                    bRet = Not beforeData.RawPort.Equals(afterData.RawPort)
                Case ENetworkKind.Ipp
                    bRet = Not beforeData.Ipp.Equals(afterData.Ipp)
                Case ENetworkKind.Ftpd
                    bRet = Not beforeData.Ftpd.Equals(afterData.Ftpd)
                Case ENetworkKind.FtpClient
                    bRet = Not beforeData.FtpClient.Equals(afterData.FtpClient)
                Case ENetworkKind.Http
                    bRet = Not beforeData.Http.Equals(afterData.Http)
                Case ENetworkKind.MailSend
                    bRet = Not beforeData.MailSend.Equals(afterData.MailSend)
                Case ENetworkKind.MailReceive
                    bRet = Not beforeData.MailReceive.Equals(afterData.MailReceive)
                Case ENetworkKind.Slp
                    bRet = Not beforeData.Slp.Equals(afterData.Slp)
                Case ENetworkKind.Ldap
                    bRet = Not beforeData.Ldap.Equals(afterData.Ldap)
                Case ENetworkKind.Ssl
                    bRet = Not beforeData.Ssl.Equals(afterData.Ssl)
                Case ENetworkKind.OpenApi
                    bRet = Not beforeData.OpenApiSetting.Equals(afterData.OpenApiSetting)
                Case ENetworkKind.Filtering
                    bRet = Not beforeData.IPFiltering.Equals(afterData.IPFiltering)
                Case ENetworkKind.Ntp
                    bRet = Not beforeData.Ntp.Equals(afterData.Ntp)
                Case ENetworkKind.WindowsNetwork
                    bRet = Not beforeData.WindowsNetwork.Equals(afterData.WindowsNetwork)
                Case ENetworkKind.TcpSocket
                    bRet = Not beforeData.TcpSocket.Equals(afterData.TcpSocket)
                Case ENetworkKind.Bonjour
                    bRet = Not beforeData.Bonjour.Equals(afterData.Bonjour)
                Case ENetworkKind.MailReceiveSmtp
                    bRet = Not beforeData.MailReceiveSmtp.Equals(afterData.MailReceiveSmtp)
                Case ENetworkKind.Smime
                    bRet = Not beforeData.Smime.Equals(afterData.Smime)
                Case ENetworkKind.WebDav
                    bRet = Not beforeData.WebDav.Equals(afterData.WebDav)
                Case ENetworkKind.WebService
                    bRet = Not beforeData.WebService.Equals(afterData.WebService)
                Case ENetworkKind.SingleSignOn
                    bRet = Not beforeData.SingleSignOnService.Equals(afterData.SingleSignOnService)
            End Select
            Return bRet
        End Function

        ''' <summary>
        ''' Compares the Tsi permanent setting in the two snapshots. It returns True only when the
        ''' before object's Equals rejects the after object, so the before value must not be
        ''' Nothing.
        ''' </summary>
        Protected Function isModifiedTsiSetting() As Boolean
            Dim beforeData As CTsi = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            Dim afterData As CTsi = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Tsi
            Dim bRet As Boolean = Not beforeData.Equals(afterData)
            Return bRet
        End Function

        ''' <summary>
        ''' Compares the address book's program page names in the main before and after snapshots.
        ''' It does not look at the VLAN snapshots.
        ''' </summary>
        Protected Function isModifiedProgramPageName() As Boolean
            Dim beforeData As CProgramPageNameInf = m_BeforeDeviceData.Address.ProgramPageNameInf
            Dim afterData As CProgramPageNameInf = m_AfterDeviceData.Address.ProgramPageNameInf
            Dim bRet As Boolean = Not beforeData.Equals(afterData)
            Return bRet
        End Function

        ''' <summary>
        ''' Does the same comparison as isModifiedProgramPageName, but reads the separate
        ''' m_BeforeDeviceDataVLAN and m_AfterDeviceDataVLAN pair, so those two must be loaded
        ''' before this is called.
        ''' </summary>
        Protected Function isModifiedProgramPageNameVLAN() As Boolean
            Dim beforeData As CProgramPageNameInf = m_BeforeDeviceDataVLAN.Address.ProgramPageNameInf
            Dim afterData As CProgramPageNameInf = m_AfterDeviceDataVLAN.Address.ProgramPageNameInf
            Dim bRet As Boolean = Not beforeData.Equals(afterData)
            Return bRet
        End Function

        ''' <summary>
        ''' Compares the common paper handling permanent setting in the two snapshots. It reports a
        ''' change whenever the before object's Equals returns False.
        ''' </summary>
        Protected Function isModifiedCommonPaperHandlingSetting() As Boolean
            Dim beforeData As CCommonPaperHandling = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling
            Dim afterData As CCommonPaperHandling = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.CommonPaperHandling
            Dim bRet As Boolean = Not beforeData.Equals(afterData)
            Return bRet
        End Function

        ''' <summary>
        ''' Compares the operation level permanent setting in the two snapshots.
        ''' WriteOperationLevelSetting is the function below that sends this group to the device.
        ''' </summary>
        Protected Function isModifiedOperationLevel() As Boolean
            Dim beforeData As COperationLevel = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
            Dim afterData As COperationLevel = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel
            Dim bRet As Boolean = Not beforeData.Equals(afterData)
            Return bRet
        End Function
#End Region

#Region "Utility"

#Region "OpenApiErrorFunction"
        ''' <summary>
        ''' OpenAPIのエラー情報が存在する場合すべてログ出力する
        ''' </summary>
        Protected Function GetLastOpenApiError() As Boolean
            ' Copies FaultRequest and ErrorDetails from the stored fault into the LastOapError
            ' fields, so callers can inspect them after the request function has returned, and
            ' logs ErrorDetails. It returns True only when a fault exists. m_Fault.detail and its
            ' Result must be non-Nothing here, otherwise the property access throws.
            If m_Fault IsNot Nothing Then
                LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
                LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails
                log("GetLastOpenApiErrorWithErrorCode", True, LastOapError_ErrorDetails)
            Else
                log("GetLastOpenApiError", False)
                Return False
            End If
            Return True
        End Function

        Private Shared Function IsV6Address(ByVal source As String) As Boolean
            Try
                Dim address As System.Net.IPAddress = System.Net.IPAddress.None
                If System.Net.IPAddress.TryParse(source, address) Then
                    If address.AddressFamily = System.Net.Sockets.AddressFamily.InterNetworkV6 Then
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
        ''' Like GetLastOpenApiError, this copies FaultRequest and ErrorDetails into the
        ''' LastOapError fields, but the log line also carries the SOAP faultcode and the error
        ''' description. Every request function below calls it after storing a fault from a non-Ack
        ''' reply, so its True or False result is discarded there.
        ''' </summary>
        Protected Function GetOpenApiError() As Boolean
            If m_Fault IsNot Nothing Then
                LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
                LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails

                ' A missing ErrorDescription is logged as an empty string rather than passed on as
                ' Nothing.
                Dim ErrorDescription As String = ""
                If m_Fault.detail.Result.ErrorDescription IsNot Nothing Then
                    ErrorDescription = m_Fault.detail.Result.ErrorDescription
                End If

                log("GetOpenApiErrorWithErrorDetails", True, m_Fault.faultcode, LastOapError_ErrorDetails, ErrorDescription)
            Else
                log("GetLastOpenApiError", False)
                Return False
            End If
            Return True
        End Function

#End Region

#Region "BioAuthFunction"

        ''' <summary>
        ''' Returns the biometric device type read from DeviceDataB02 and, through the ByRef nSize,
        ''' the size that goes with it. Only "Au101" (376) and "Au102" (536) are recognized. Any
        ''' other value, including Nothing or empty, is replaced by "Au101" with 376, so callers
        ''' always receive one of the two pairs.
        ''' </summary>
        Protected Function GetBioAuthType(ByRef nSize As Integer) As String
            '####0876 BEGIN
            'デバイス種別に対応するトレーニング時間、日時を取得する
            Dim sDeviceType As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
            If sDeviceType = "Au101" Then
                nSize = 376
            ElseIf sDeviceType = "Au102" Then
                nSize = 536
            Else
                sDeviceType = "Au101"
                nSize = 376
            End If
            Return sDeviceType
            '####0876 END
        End Function
#End Region

        ''' <summary>
        ''' 成功させた場合後続処理が継続できる例外を処理可能かの判定
        ''' </summary>
        ''' <value></value>
        ''' <returns>True は処理継続を許可</returns>
        ''' <remarks>通常 ErrorDetails１コードのみが該当し共存する場合があります</remarks>
        Public ReadOnly Property CanContinueBoxChange() As Boolean
            Get
                ' Checks m_Fault, its detail and its Result for Nothing one level at a time, so a
                ' missing level ends in False instead of throwing. Any exception is also swallowed
                ' and yields False. Only an ErrorDetails value equal to
                ' E_GENERALBREACHPASSWORDRULES lets processing continue.
                Try
                    If m_Fault IsNot Nothing Then
                        If m_Fault.detail IsNot Nothing Then
                            If m_Fault.detail.Result IsNot Nothing Then
                                If E_GENERALBREACHPASSWORDRULES.Equals(m_Fault.detail.Result.ErrorDetails) Then
                                    '個別の処理で継続して実行しないと飛んないコード(他にもあれば追加)
                                    Return True
                                End If
                            End If
                        End If
                    End If

                Catch ex As Exception
                End Try
                ' Reached when there is no fault, a level is missing, the detail code is
                ' different, or an exception occurred.
                Return False
            End Get
        End Property

        ''' <summary>
        ''' ボックス設定時の名前変換
        ''' </summary>
        ''' <remarks>
        ''' ボックス設定時にボックス名称が20バイトを超えている場合、20バイト区切りで変換する。
        ''' 20バイト区切りの最後の区切り位置が全角文字の半身だった場合、全角文字1文字は区切りの対象外とする。
        ''' </remarks>
        Private Function GetBoxNameToUserName(ByVal BoxNameToUserName As String) As String
            '0面の場合、空文字を返す
            If BoxNameToUserName Is Nothing OrElse BoxNameToUserName.Length <= 0 Then
                ' Nothing and zero-length names both become an empty string, so the byte counting
                ' below always receives at least one character.
                Return ""
            End If

            'バイト型に変換した時に、全体で20バイト以内であればそのまま返す
            If System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(BoxNameToUserName) <= 20 Then
                ' Sizes are measured as Shift-JIS byte counts, where half-width characters take
                ' one byte and full-width characters take two. For example, ten full-width
                ' characters are exactly 20 bytes and come back unchanged.
                Return BoxNameToUserName
            Else
                ' tmp1 keeps the previous prefix, the last one known to fit in 20 bytes, and tmp2
                ' is the prefix being grown one character at a time from index Cnt.
                Dim tmp1 As String = "" 'カウント対象文字列
                Dim tmp2 As String = "" '返却用文字列

                Dim Cnt As Integer = 0 '位置調整

                ' Substring(Cnt, 1) cannot run past the end of the name. The whole name is over 20
                ' bytes, so the loop stops or returns before every character has been appended.
                While System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(tmp2) < 20
                    tmp1 = tmp2
                    tmp2 = String.Format("{0}{1}", tmp2, BoxNameToUserName.Substring(Cnt, 1))

                    ' Handles a full-width character that would straddle the 20-byte boundary by
                    ' dropping it. For example, 19 half-width characters (19 bytes) followed by a
                    ' full-width one would make 21 bytes, so the 19-character prefix tmp1 is
                    ' returned.
                    If System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(tmp2) > 20 Then
                        Return tmp1
                    End If
                    Cnt = Cnt + 1
                End While

                ' Reached when the prefix lands on exactly 20 bytes, for example 20 half-width
                ' characters, or 18 half-width characters plus one full-width character. The rest
                ' of the name is dropped.
                Return tmp2
            End If
        End Function

        ''' <summary>
        ''' Reads the SystemConnection detail and stores it in DeviceDataB02's device detail info.
        ''' The request and reply are both logged, and the raw reply is kept in m_Response. A
        ''' non-Ack reply stores its fault in m_Fault and returns False. An exception also returns
        ''' False, but leaves m_Fault as it was.
        ''' </summary>
        Public Function GetDeviceInfoDetail_SystemConnection() As Boolean
            '----------------------------------
            '-- SystemConnectionの取得        --
            '----------------------------------
            Dim requestXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>SystemConnection</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim response As String
            Dim nRetCode As Integer = 0
            Dim nErrInfo As Integer = 0

            'SystemConnection 取得
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_In", requestXml)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", nRetCode, nErrInfo, requestXml)
                myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_Out", response)
                m_Response = response
                ' The reply is parsed into the target object only when it is an Ack; otherwise the
                ' existing SystemConnection data is left untouched.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    CMessageUtility.SetSystemConnectionSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SystemConnection)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Reads the Bmlinks network setting into DeviceDataB02. When the device's supported API
        ''' list contains "AppReqGetWsdl", it returns True without sending a request, and
        ''' BmlinksSetting keeps whatever it already held.
        ''' </summary>
        Public Function GetDeviceInfoDetail_Bmlinks() As Boolean
            '----------------------------------
            '-- Bmlinksの取得        --
            '----------------------------------
            If m_SupportApiList.Contains("AppReqGetWsdl") Then 'は7プロダクト17020000. で追加されたので存在チェックしている.
                Return True
            End If

            Dim requestXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Bmlinks</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim response As String
            Dim nRetCode As Integer = 0
            Dim nErrInfo As Integer = 0

            'Bmlinks 取得
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_In", requestXml)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", nRetCode, nErrInfo, requestXml)
                myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_Out", response)
                m_Response = response
                ' On Ack the reply fills NetworkSetting.BmlinksSetting. Any failure returns False
                ' through the same fault path as the other readers.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    CMessageUtility.SetBmlinksSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.BmlinksSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Reads the Ssdp network setting into DeviceDataB02. It follows the same "AppReqGetWsdl"
        ''' early return as GetDeviceInfoDetail_Bmlinks, so on devices that list that API,
        ''' SsdpSetting is not refreshed here.
        ''' </summary>
        Public Function GetDeviceInfoDetail_Ssdp() As Boolean
            '----------------------------------
            '-- Ssdpの取得        --
            '----------------------------------
            If m_SupportApiList.Contains("AppReqGetWsdl") Then 'は7プロダクト17020000. で追加されたので存在チェックしている.
                Return True
            End If

            Dim requestXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ssdp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim response As String
            Dim nRetCode As Integer = 0
            Dim nErrInfo As Integer = 0

            'Ssdp 取得
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_In", requestXml)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", nRetCode, nErrInfo, requestXml)
                myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    CMessageUtility.SetSsdpSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SsdpSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Sends the operation level permanent setting from DeviceData, not DeviceDataB02, together
        ''' with m_AuthKey and m_LockKey. A Nothing OperationLevel counts as nothing to write and
        ''' returns True without contacting the device.
        ''' </summary>
        Public Function WriteOperationLevelSetting() As Boolean
            Dim response As String
            Dim requestXml As String
            Dim nRetCode As Integer = 0
            Dim nErrInfo As Integer = 0

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel Is Nothing Then
                Return True
            End If

            Try
                ' The message builder also receives the device security setting's
                ' IsSerurityLevelHigh result, so Security must be populated in DeviceData before
                ' this call.
                Dim operationLevelXml As String = CMessageUtility.GetPermanentSettingOperationLevelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh())
                requestXml = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>OperationLevel</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, operationLevelXml)
                myLogger.XmlLog("WriteOperationLevelSetting_In", requestXml)
                response = m_Req.Request("AppReqSetDevicePermanentSetting", nRetCode, nErrInfo, requestXml)
                myLogger.XmlLog("WriteOperationLevelSetting_Out", response)
                m_Response = response
                ' Success and failure are both logged under the function name. A non-Ack reply
                ' also records m_Fault before returning False.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteOperationLevelSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteOperationLevelSetting", False)
                    Return False
                End If
            Catch ex As Exception
                log("WriteSystemSetting", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Fetches the enabled-function list, but only on devices whose supported API list contains
        ''' AppReqGetEnableFunctionInfo2. On other devices it returns True and sends nothing.
        ''' </summary>
        Public Function GetEnableFunctionInfo2() As Boolean
            If Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo2") Then
                Return True
            End If

            ' The request is keyed by the serial number already loaded into DeviceDataB02, so the
            ' general device info has to be read before this function runs.
            Dim serialNumber As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber
            Dim response As String
            Dim requestXml As String = String.Format("<AppReqGetEnableFunctionInfo2><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><DeviceSerialNumber>{1}</DeviceSerialNumber></AppReqGetEnableFunctionInfo2>", m_AuthKey, serialNumber)
            Dim nRetCode As Integer = 0
            Dim nErrInfo As Integer = 0

            Try
                myLogger.XmlLog("AppReqGetEnableFunctionInfo2_In", requestXml)
                response = m_Req.Request("AppReqGetEnableFunctionInfo2", nRetCode, nErrInfo, requestXml)
                myLogger.XmlLog("AppReqGetEnableFunctionInfo2_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' Even an Ack reply returns False when SetEnableFunctionInfo2 cannot apply it.
                    ' In that case m_Fault is not updated, so the fault fields do not describe
                    ' this failure.
                    If Not CMessageUtility.SetEnableFunctionInfo2(response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.EnableFunctionInfo2) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Reads the IEEE 802.1X detail and stores it in DeviceDataB02's NetworkSetting, which is
        ''' passed in whole rather than as a single sub-object. It follows the same
        ''' Ack/fault/exception pattern as the other readers.
        ''' </summary>
        Public Function GetDeviceInfoDetail_Ieee8021x() As Boolean
            Dim requestXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim response As String
            Dim nRetCode As Integer = 0
            Dim nErrInfo As Integer = 0

            'Ieee8021x 取得
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_In", requestXml)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", nRetCode, nErrInfo, requestXml)
                myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    CMessageUtility.SetIeee8021xSettingEnable(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Reads the certificate verification detail into DeviceDataB02's NetworkSetting. It
        ''' returns False on a non-Ack reply, after storing the fault, and on any exception.
        ''' </summary>
        Public Function GetDeviceInfoDetail_CertificateVerification() As Boolean
            Dim requestXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim response As String
            Dim nRetCode As Integer = 0
            Dim nErrInfo As Integer = 0

            'CertificateVerification 取得
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_In", requestXml)
                response = m_Req.Request("AppReqGetDeviceInfoDetail", nRetCode, nErrInfo, requestXml)
                myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    CMessageUtility.SetCertificateVerificationSettingEnable(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Sends the IEEE 802.1X setting serialized from DeviceData's NetworkSetting, with
        ''' m_AuthKey and m_LockKey, through AppReqSetDeviceInfoDetail. It returns True only on an
        ''' Ack reply.
        ''' </summary>
        Public Function WriteNetworkIeee8021x() As Boolean
            Dim response As String
            Dim requestXml As String
            Dim nRetCode As Integer = 0
            Dim nErrInfo As Integer = 0

            Try
                Dim settingXml As String = CMessageUtility.GetDeviceNetworkSetting_Ieee8021x(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                requestXml = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, settingXml)
                myLogger.XmlLog("WriteNetworkIeee8021x_In", requestXml)
                response = m_Req.Request("AppReqSetDeviceInfoDetail", nRetCode, nErrInfo, requestXml)
                myLogger.XmlLog("WriteNetworkIeee8021x_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkWindowsNetwork", True)
                Else
                    ' Fault extraction has its own Try, so a reply that cannot be parsed as a
                    ' fault still falls through to the log call and returns False rather than
                    ' jumping to the outer handler.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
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

        ''' <summary>
        ''' Sends the certificate verification setting serialized from DeviceData's NetworkSetting,
        ''' with m_AuthKey and m_LockKey. It mirrors WriteNetworkIeee8021x, and only the request
        ''' item and the message builder differ.
        ''' </summary>
        Public Function WriteNetworkCertificateVerification() As Boolean
            Dim response As String
            Dim requestXml As String
            Dim nRetCode As Integer = 0
            Dim nErrInfo As Integer = 0

            Try
                Dim settingXml As String = CMessageUtility.GetDeviceNetworkSetting_CertificateVerification(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                requestXml = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, settingXml)
                myLogger.XmlLog("WriteNetworkCertificateVerification_In", requestXml)
                response = m_Req.Request("AppReqSetDeviceInfoDetail", nRetCode, nErrInfo, requestXml)
                myLogger.XmlLog("WriteNetworkCertificateVerification_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("WriteNetworkWindowsNetwork", True)
                Else
                    ' A failure while reading the fault is swallowed here, so the function still
                    ' ends by returning False for a non-Ack reply.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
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

    End Class

End Namespace
