' Reads address-book and network configuration from a device through XML request/response
' exchanges and stores the results in the target device's data objects. GetAddressData runs a
' fixed chain of fetches and stops at the first one that returns False. GetNetworkSetting does the
' same across the per-protocol readers. Each reader formats an AppReqGetDeviceInfoDetail request
' carrying m_AuthKey, logs it through MaskAuthKey, sends it with m_Req and keeps the raw reply in
' m_Response. On an ack, CMessageUtility fills m_targetDevice's NetworkSetting; otherwise the
' reader records m_Fault and calls GetOpenApiError.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceManagementSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.ProgramSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.User
Imports DRADEVIO.bt.psa.v4.ExceptionHandler
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Data

Namespace SdkLibV74.ComSequence
    Partial Public MustInherit Class CSdkSequence

        '/ <summary>
        '/ 管理者パスワード取得済フラグ
        '/ </summary>
        '/ <remarks></remarks>

        '/ <summary>
        '/ network設定済フラグ
        '/ </summary>
        '/ <remarks></remarks>

        '/ <summary>
        '/ 対象データ（デバイス）
        '/ </summary>
        '/ <remarks></remarks>

        '/ <summary>
        '/ 対象データ（デバイス）
        '/ </summary>
        '/ <remarks></remarks>


        '/ <summary>
        '/ OpenAPIレスポンス
        '/ </summary>
        '/ <remarks></remarks>

        '/ <summary>
        '/ 認証キー
        '/ </summary>
        '/ <remarks></remarks>

        '/ <summary>
        '/ フォールト情報
        '/ </summary>
        '/ <remarks></remarks>

        '/ <summary>
        '/ ログ
        '/ </summary>
        '/ <remarks></remarks>

#Region "共通処理"

        '/ <summary>
        '/ 認証キーを伏せたログ用文字列を返す
        '/ </summary>
        Private Function MaskAuthKey(ByVal xml As String) As String
            ' Returns the input unchanged when there is nothing to mask, or no key to mask with,
            ' including Nothing. String.Replace throws ArgumentException on an empty search
            ' string, so an empty m_AuthKey must never reach the Replace below.
            If String.IsNullOrEmpty(xml) OrElse String.IsNullOrEmpty(m_AuthKey) Then
                Return xml
            End If
            ' Every occurrence of the key is replaced, wherever it appears in the text. For
            ' example, with key abc, the text <AuthKey>abc</AuthKey> becomes
            ' <AuthKey>********</AuthKey>. The mask is always eight asterisks, so the logged text
            ' does not show the key's length.
            Return xml.Replace(m_AuthKey, "********")
        End Function

        '/ <summary>
        '/ デバイスからロジックに必要なデータを取得する
        '/ </summary>
        '/ <returns></returns>
        '/ <remarks>外部依存関係
        '/ -GetAbbrConfiguration
        '/ -GetProgramKeyConfiguration
        '/ -GetDefault_Send
        '/ -GetAbbr
        '/ -GetGroupAbbr
        '/ -GetProgramKey
        '/ -GetAbbrSmime
        '/ -GetProgramKeySmime
        '/ -GetDevicePermanentSetting_Scan
        '/ -GetDevicePermanentSetting_FileListStamp
        '/ -GetDevicePermanentSetting_HeaderFooterInf
        '/ -GetAbbrPhoto
        '/ -GetAdminPermanentSetting
        '/ -GetDeviceInfoDetail_SupportVLAN
        '/ -GetAbbrConfigurationVLAN
        '/ -GetProgramKeyConfigurationVLAN
        '/ -GetProgramPageNameVLAN
        '/ -GetDefault_SendVLAN
        '/ -GetAbbrVLAN
        '/ -GetGroupAbbrVLAN
        '/ -GetProgramKeyVLAN
        '/ -GetAbbrSmimeVLAN
        '/ -GetProgramKeySmimeVLAN
        '/ </remarks>
        Protected Function GetAddressData() As Boolean

            ' The steps run strictly in this order, and the first one that returns False ends the
            ' method with False. Values already read by earlier steps stay in the device data.
            ' This method sets LastError only for the admin and network prerequisites below; it
            ' sets none for any other failing step.
            If GetAbbrConfiguration() = False Then
                Return False
            End If

            ' The admin settings are read here only while m_IsReadedAdminSet is False. When the
            ' flag is True this early read is skipped, but the unconditional call further down
            ' still runs.
            If m_IsReadedAdminSet = False Then
                If GetAdminPermanentSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            'GetDeviceInfoではｱﾄﾞﾚｽブック実行に必要なネットワーク設定が取得できないため
            'ネットワーク設定を取得する処理を追加
            If m_IsReadedNetWorkSet = False Then
                ' Skipped when m_IsReadedNetWorkSet is True. Otherwise the whole per-protocol
                ' chain in the parameterless GetNetworkSetting must succeed before any
                ' program-page or address-book item is read.
                If Me.GetNetworkSetting() = False Then
                    ' A network-read failure is reported as GET_NETWORKSETTING, while the admin
                    ' read above uses GET_OPTION, so the caller can tell which prerequisite
                    ' stopped the sequence.
                    LastError = SdkLibV74.ComSequence.CSdkSequence.ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            If GetProgramPageName() = False Then
                Return False
            End If

            If GetProgramKeyConfiguration() = False Then
                Return False
            End If

            If GetDefault_Send() = False Then
                Return False
            End If


            ' The five address-book readers run back to back. For example, a False from
            ' GetGroupAbbr leaves the GetAbbr results in place and skips the program-key and
            ' S/MIME readers.
            If GetAbbr() = False Then
                Return False
            End If
            If GetGroupAbbr() = False Then
                Return False
            End If
            If GetProgramKey() = False Then
                Return False
            End If
            If GetAbbrSmime() = False Then
                Return False
            End If
            If GetProgramKeySmime() = False Then
                Return False
            End If

            ' The three permanent-setting readers (scan, file-list stamp and header/footer) come
            ' next. A False from any of them ends the sequence before GetAbbrPhoto runs.
            If GetDevicePermanentSetting_Scan() = False Then
                Return False
            End If
            If GetDevicePermanentSetting_FileListStamp() = False Then
                Return False
            End If
            If GetDevicePermanentSetting_HeaderFooterInf() = False Then
                Return False
            End If

            If GetAbbrPhoto() = False Then
                Return False
            End If

            ' Called on every run, whatever m_IsReadedAdminSet holds. Unlike the guarded call
            ' above, a failure here returns False without this method setting LastError.
            If GetAdminPermanentSetting() = False Then
                Return False
            End If

            'VLAN対応
            If GetDeviceInfoDetail_SupportVLAN() = False Then Return False

            ' The VLAN support query runs on every device just before this test, and a False from
            ' it ends the method. The nine VLAN readers run only when IsVLANEnable is True. They
            ' mirror the non-VLAN readers, except that ProgramKeyConfigurationVLAN comes before
            ' ProgramPageNameVLAN. A device without VLAN goes straight to the final True.
            If Me.m_targetDevice.IsVLANEnable Then
                If GetAbbrConfigurationVLAN() = False Then Return False
                If GetProgramKeyConfigurationVLAN() = False Then Return False
                If GetProgramPageNameVLAN() = False Then Return False
                If GetDefault_SendVLAN() = False Then Return False

                If GetAbbrVLAN() = False Then Return False
                If GetGroupAbbrVLAN() = False Then Return False
                If GetProgramKeyVLAN() = False Then Return False
                If GetAbbrSmimeVLAN() = False Then Return False
                If GetProgramKeySmimeVLAN() = False Then Return False
            End If

            ' Reached only when every step above returned True.
            Return True

        End Function




        ''' <summary>
        ''' Lists the names of the request methods that the parameterless overload calls, in the
        ''' same order, without calling any of them: 26 names in all. Names are appended to whatever
        ''' the collection already holds, so calling twice on one list yields each name twice. A
        ''' Nothing list throws NullReferenceException at the first Add. The result is always True.
        ''' </summary>
        Protected Function GetNetworkSetting(ByRef appNameList As Specialized.StringCollection) As Boolean

            appNameList.Add("GetNetworkSetting_Bonjour")
            appNameList.Add("GetNetworkSetting_Filtering")
            appNameList.Add("GetNetworkSetting_FtpClient")
            appNameList.Add("GetNetworkSetting_Ftpd")
            appNameList.Add("GetNetworkSetting_Ipp")
            appNameList.Add("GetNetworkSetting_Http")
            appNameList.Add("GetNetworkSetting_Ldap")
            appNameList.Add("GetNetworkSetting_Lpr")
            appNameList.Add("GetNetworkSetting_MailReceive")
            appNameList.Add("GetNetworkSetting_MailReceiveSmtp")
            appNameList.Add("GetNetworkSetting_MailSend")
            appNameList.Add("GetNetworkSetting_NetworkFax")
            appNameList.Add("GetNetworkSetting_Ntp")
            appNameList.Add("GetNetworkSetting_OpenApi")
            appNameList.Add("GetNetworkSetting_RawPort")
            appNameList.Add("GetNetworkSetting_Slp")
            appNameList.Add("GetNetworkSetting_Smime")
            appNameList.Add("GetNetworkSetting_Snmp")
            appNameList.Add("GetNetworkSetting_TcpipGeneral")
            appNameList.Add("GetNetworkSetting_TcpSocket")
            appNameList.Add("GetNetworkSetting_WebService")
            appNameList.Add("GetNetworkSetting_WindowsNetwork")
            ' These two entries carry the GetDeviceInfoDetail_ prefix because the methods of those
            ' names do; the other entries use GetNetworkSetting_.
            appNameList.Add("GetDeviceInfoDetail_WebDav")
            appNameList.Add("GetDeviceInfoDetail_FaxSetting")

            ' Kept last, matching the position of these two calls in the parameterless overload.
            appNameList.Add("GetNetworkSetting_SingleSignOnService")
            appNameList.Add("GetNetworkSetting_AndroidPanel")

            ' No path through this method returns False.
            Return True

        End Function


        '/ <summary>
        '/ デバイスからロジックに必要なデータを取得する
        '/ </summary>
        '/ <returns></returns>
        '/ <remarks>外部依存関係
        '/ -GetNetworkSetting_Bonjour
        '/ -GetNetworkSetting_Filtering
        '/ -GetNetworkSetting_FtpClient
        '/ -GetNetworkSetting_Ftpd
        '/ -GetNetworkSetting_Ipp
        '/ -GetNetworkSetting_Http
        '/ -GetNetworkSetting_Ldap
        '/ -GetNetworkSetting_Lpr
        '/ -GetNetworkSetting_MailReceive
        '/ -GetNetworkSetting_MailReceiveSmtp
        '/ -GetNetworkSetting_MailSend
        '/ -GetNetworkSetting_NetworkFax
        '/ -GetNetworkSetting_Ntp
        '/ -GetNetworkSetting_OpenApi
        '/ -GetNetworkSetting_RawPort
        '/ -GetNetworkSetting_Slp
        '/ -GetNetworkSetting_Smime
        '/ -GetNetworkSetting_Snmp
        '/ -GetNetworkSetting_TcpipGeneral
        '/ -GetNetworkSetting_TcpSocket
        '/ -GetNetworkSetting_WebService
        '/ -GetNetworkSetting_WindowsNetwork
        '/ -GetDeviceInfoDetail_WebDav
        '/ -GetDeviceInfoDetail_FaxSetting
        '/ -GetNetworkSetting_SingleSignOnService
        '/ -GetNetworkSetting_AndroidPanel
        '/ </remarks>
        Protected Function GetNetworkSetting() As Boolean

            ' The readers run in turn, and the first False logs the step as failed and returns at
            ' once. Later protocols are then never queried, and settings already written into
            ' NetworkSetting by earlier readers are kept. The colon puts both Log and Return
            ' inside the single-line If, so both run only on failure.
            If GetNetworkSetting_Bonjour() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Filtering() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_FtpClient() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Ftpd() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Ipp() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Http() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Ldap() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Lpr() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_MailReceive() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_MailReceiveSmtp() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_MailSend() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_NetworkFax() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Ntp() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_OpenApi() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_RawPort() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Slp() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Smime() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_Snmp() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_TcpipGeneral() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_TcpSocket() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_WebService() = False Then Log("GetNetworkSetting", False) : Return False
            If GetNetworkSetting_WindowsNetwork() = False Then Log("GetNetworkSetting", False) : Return False
            If GetDeviceInfoDetail_WebDav() = False Then Log("GetNetworkSetting", False) : Return False
            If GetDeviceInfoDetail_FaxSetting() = False Then Log("GetNetworkSetting", False) : Return False

            If Me.GetNetworkSetting_SingleSignOnService() = False Then Log("GetNetworkSetting", False) : Return False
            If Me.GetNetworkSetting_AndroidPanel() = False Then Log("GetNetworkSetting", False) : Return False
            ' Logged as a success only after all 26 readers returned True, including any that
            ' skipped their request for the current model.
            Log("GetNetworkSetting", True)
            Return True

        End Function

        '/ <summary>
        '/ ネットワーク設定_bonjourを取得する。
        '/ </summary>
        '/ <returns></returns>
        '/ <remarks></remarks>
        Public Function GetNetworkSetting_Bonjour() As Boolean

            ' The auth key is inserted verbatim into the AuthKey element. Across the readers here,
            ' only the RequestItem text changes; the template and the request name passed to
            ' Request stay the same.
            Dim req As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Bonjour</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim res As String = ""
            ' Both sizes start at zero and are passed to m_Req.Request with the request XML.
            ' Nothing in this method reads them afterwards.
            Dim headerSize As Integer = 0
            Dim bodySize As Integer = 0

            Try

                ' Only the outgoing request goes through MaskAuthKey, because that is the text
                ' that embeds m_AuthKey. The reply is logged as received.
                myLogger.XmlLog("GetNetworkSetting_Bonjour_In", MaskAuthKey(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", headerSize, bodySize, req)
                myLogger.XmlLog("GetNetworkSetting_Bonjour_Out", res)
                ' Stored before the ack check, so m_Response holds the latest reply even when the
                ' device refuses. If Request throws, m_Response keeps the reply from the previous
                ' call.
                m_Response = res


                ' IsAck judges the reply within m_MessageNamespace. On an ack, the parsed values
                ' go into the admin NetworkSetting object of m_targetDevice, which every reader in
                ' this file writes to.
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then

                    CMessageUtility.SetDeviceNetworkSetting_Bonjour(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else

                    ' 要求失敗
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    ' For a non-ack reply, nothing is written to NetworkSetting for this item. The
                    ' method returns False after recording the fault and running GetOpenApiError.
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception

                ' Any exception from the request or from parsing ends here with False, and this
                ' method logs it. m_Fault is left as it was, so it may still hold the
                ' fault from an earlier call rather than describe this failure.
                myLogger.XmlLog("GetNetworkSetting_Bonjour_Error", MaskAuthKey(ex.ToString()))
                Return False

            End Try

            ' True means the Bonjour reply was acknowledged and parsed without throwing.
            Return True


        End Function

        '/ <summary>
        '/ ネットワーク設定_filteringを取得する。
        '/ </summary>
        '/ <returns></returns>
        '/ <remarks></remarks>
        Public Function GetNetworkSetting_Filtering() As Boolean

            ' The same exchange as the Bonjour reader, with RequestItem Filtering and its own log
            ' tags.
            Dim req As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Filtering</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim res As String = ""
            Dim headerSize As Integer = 0
            Dim bodySize As Integer = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_Filtering_In", MaskAuthKey(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", headerSize, bodySize, req)
                myLogger.XmlLog("GetNetworkSetting_Filtering_Out", res)
                m_Response = res


                If CMessageUtility.IsAck(res, m_MessageNamespace) Then

                    ' Only the filtering part of the shared NetworkSetting object is filled from
                    ' this reply.
                    CMessageUtility.SetDeviceNetworkSetting_Filtering(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else

                    ' 要求失敗
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception

                ' Unlike the Bonjour reader, this catch logs nothing. The exception is dropped,
                ' m_Fault is untouched, and the caller sees only False.
                Return False

            End Try

            Return True


        End Function

        '/ <summary>
        '/ ネットワーク設定_ftpクライアントを取得する。
        '/ </summary>
        '/ <returns></returns>
        '/ <remarks></remarks>
        Public Function GetNetworkSetting_FtpClient() As Boolean

            ' The same exchange, with RequestItem FtpClient. The key is inserted unescaped,
            ' exactly as in the other readers.
            Dim req As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>FtpClient</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim res As String = ""
            Dim headerSize As Integer = 0
            Dim bodySize As Integer = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_FtpClient_In", MaskAuthKey(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", headerSize, bodySize, req)
                myLogger.XmlLog("GetNetworkSetting_FtpClient_Out", res)
                m_Response = res


                If CMessageUtility.IsAck(res, m_MessageNamespace) Then

                    ' Fills the FTP-client part of NetworkSetting. A parse exception lands in the
                    ' silent catch below.
                    CMessageUtility.SetDeviceNetworkSetting_FtpClient(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else

                    ' 要求失敗
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception

                ' Any exception from the send, the ack check or the parse returns False with no
                ' log entry and no change to m_Fault.
                Return False

            End Try

            Return True


        End Function

        '/ <summary>
        '/ ネットワーク設定_ftpdを取得する。
        '/ </summary>
        '/ <returns></returns>
        '/ <remarks></remarks>
        Public Function GetNetworkSetting_Ftpd() As Boolean

            ' The device's sysOID goes to the user log on every call, before the model check, so
            ' it is recorded whether or not the read is skipped. Any exception from this logging
            ' is swallowed so that it cannot stop the read.
            Try

                myLogger.UserLog(m_DeviceManagementInfo.HostAddress, m_DeviceManagementInfo.ModelName, "sysOID: " & m_targetDevice.SysObjectId, "I")

            Catch ex As Exception

            End Try

            'SPARROW_1_2_SFPはFTPDを持たないためスキップ
            'SPARROW_2_AIO
            If (m_targetDevice.IsSparrow_1_2_SFP_Device() = True) Or (m_targetDevice.IsSparrow_2_AIO_Device() = True) Then
                ' VB's Or evaluates both model checks even when the first is True. Returning True
                ' makes the skip count as a success in GetNetworkSetting. No request is sent, so
                ' m_Response, m_Fault and the Ftpd part of NetworkSetting are left as they were.
                Return True
            End If

            ' Built only for models that were not skipped above. Otherwise it is the same request
            ' template with RequestItem Ftpd.
            Dim req As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ftpd</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim res As String = ""
            Dim headerSize As Integer = 0
            Dim bodySize As Integer = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_Ftpd_In", MaskAuthKey(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", headerSize, bodySize, req)
                myLogger.XmlLog("GetNetworkSetting_Ftpd_Out", res)
                m_Response = res


                If CMessageUtility.IsAck(res, m_MessageNamespace) Then

                    ' Fills the Ftpd part of NetworkSetting when the device acknowledged.
                    CMessageUtility.SetDeviceNetworkSetting_Ftpd(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else

                    ' 要求失敗
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception

                ' Exceptions end silently with False here, as in the other readers apart from the
                ' Bonjour reader.
                Return False

            End Try

            Return True


        End Function

        '/ <summary>
        '/ ネットワーク設定_ippを取得する。
        '/ </summary>
        '/ <returns></returns>
        '/ <remarks></remarks>
        Public Function GetNetworkSetting_Ipp() As Boolean

            ' The same request template, with RequestItem Ipp and no model-based skip.
            Dim req As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ipp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim res As String = ""
            Dim headerSize As Integer = 0
            Dim bodySize As Integer = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_Ipp_In", MaskAuthKey(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", headerSize, bodySize, req)
                myLogger.XmlLog("GetNetworkSetting_Ipp_Out", res)
                m_Response = res


                If CMessageUtility.IsAck(res, m_MessageNamespace) Then

                    ' On an ack, the IPP values are written into the shared NetworkSetting.
                    CMessageUtility.SetDeviceNetworkSetting_Ipp(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else

                    ' 要求失敗
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception

                ' Silent failure: nothing is logged, and m_Fault may still describe an earlier
                ' call.
                Return False

            End Try

            Return True


        End Function

        '/ <summary>
        '/ ネットワーク設定_httpを取得する。
        '/ </summary>
        '/ <returns></returns>
        '/ <remarks></remarks>
        Public Function GetNetworkSetting_Http() As Boolean

            ' The same request template, with RequestItem Http.
            Dim req As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Http</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim res As String = ""
            Dim headerSize As Integer = 0
            Dim bodySize As Integer = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_Http_In", MaskAuthKey(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", headerSize, bodySize, req)
                myLogger.XmlLog("GetNetworkSetting_Http_Out", res)
                m_Response = res


                If CMessageUtility.IsAck(res, m_MessageNamespace) Then

                    ' Fills the HTTP part of NetworkSetting from the acknowledged reply.
                    CMessageUtility.SetDeviceNetworkSetting_Http(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else

                    ' 要求失敗
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception

                ' A thrown exception gives False without any log entry or fault record.
                Return False

            End Try

            Return True


        End Function

        '/ <summary>
        '/ ネットワーク設定_ldapを取得する。
        '/ </summary>
        '/ <returns></returns>
        '/ <remarks></remarks>
        Public Function GetNetworkSetting_Ldap() As Boolean

            ' The same request template, with RequestItem Ldap.
            Dim req As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ldap</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim res As String = ""
            Dim headerSize As Integer = 0
            Dim bodySize As Integer = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_Ldap_In", MaskAuthKey(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", headerSize, bodySize, req)
                myLogger.XmlLog("GetNetworkSetting_Ldap_Out", res)
                m_Response = res


                If CMessageUtility.IsAck(res, m_MessageNamespace) Then

                    ' The LDAP values are written only after IsAck confirms the reply.
                    CMessageUtility.SetDeviceNetworkSetting_Ldap(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else

                    ' 要求失敗
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception

                ' Silent False on any exception, as in the neighbouring readers.
                Return False

            End Try

            Return True


        End Function

        '/ <summary>
        '/ ネットワーク設定_lprを取得する。
        '/ </summary>
        '/ <returns></returns>
        '/ <remarks></remarks>
        Public Function GetNetworkSetting_Lpr() As Boolean

            ' The same request template, with RequestItem Lpr.
            Dim req As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Lpr</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim res As String = ""
            Dim headerSize As Integer = 0
            Dim bodySize As Integer = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_Lpr_In", MaskAuthKey(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", headerSize, bodySize, req)
                myLogger.XmlLog("GetNetworkSetting_Lpr_Out", res)
                m_Response = res


                If CMessageUtility.IsAck(res, m_MessageNamespace) Then

                    ' Fills the LPR part of NetworkSetting from the acknowledged reply.
                    CMessageUtility.SetDeviceNetworkSetting_Lpr(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else

                    ' 要求失敗
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception

                ' The exception is dropped; only the False result reaches GetNetworkSetting.
                Return False

            End Try

            Return True


        End Function

        '/ <summary>
        '/ ネットワーク設定_mailReceiveを取得する。
        '/ </summary>
        '/ <returns></returns>
        '/ <remarks></remarks>
        Public Function GetNetworkSetting_MailReceive() As Boolean

            ' The same request template, with RequestItem MailReceive.
            Dim req As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MailReceive</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim res As String = ""
            Dim headerSize As Integer = 0
            Dim bodySize As Integer = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_MailReceive_In", MaskAuthKey(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", headerSize, bodySize, req)
                myLogger.XmlLog("GetNetworkSetting_MailReceive_Out", res)
                m_Response = res


                If CMessageUtility.IsAck(res, m_MessageNamespace) Then

                    ' The mail-receive values go into NetworkSetting. MailReceiveSmtp is a
                    ' separate request that follows in the chain.
                    CMessageUtility.SetDeviceNetworkSetting_MailReceive(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else

                    ' 要求失敗
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception

                ' Silent False on any exception.
                Return False

            End Try

            Return True


        End Function

        '/ <summary>
        '/ ネットワーク設定_mailReceiveSmtpを取得する。
        '/ </summary>
        '/ <returns></returns>
        '/ <remarks></remarks>
        Public Function GetNetworkSetting_MailReceiveSmtp() As Boolean

            ' The same request template, with RequestItem MailReceiveSmtp.
            Dim req As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MailReceiveSmtp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim res As String = ""
            Dim headerSize As Integer = 0
            Dim bodySize As Integer = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_In", MaskAuthKey(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", headerSize, bodySize, req)
                myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_Out", res)
                m_Response = res


                If CMessageUtility.IsAck(res, m_MessageNamespace) Then

                    ' Fills only the SMTP-receive part of NetworkSetting.
                    CMessageUtility.SetDeviceNetworkSetting_MailReceiveSmtp(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else

                    ' 要求失敗
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception

                ' The exception is not logged; m_Response may hold this call's reply or an earlier
                ' one, depending on where it was thrown.
                Return False

            End Try

            Return True


        End Function

        '/ <summary>
        '/ ネットワーク設定_mailSendを取得する。
        '/ </summary>
        '/ <returns></returns>
        '/ <remarks></remarks>
        Public Function GetNetworkSetting_MailSend() As Boolean

            ' The same request template, with RequestItem MailSend.
            Dim req As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MailSend</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim res As String = ""
            Dim headerSize As Integer = 0
            Dim bodySize As Integer = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_MailSend_In", MaskAuthKey(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", headerSize, bodySize, req)
                myLogger.XmlLog("GetNetworkSetting_MailSend_Out", res)
                m_Response = res


                If CMessageUtility.IsAck(res, m_MessageNamespace) Then

                    ' The mail-send values are written into NetworkSetting after the ack check.
                    CMessageUtility.SetDeviceNetworkSetting_MailSend(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else

                    ' 要求失敗
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception

                ' Silent False on any exception.
                Return False

            End Try

            Return True


        End Function

        '/ <summary>
        '/ ネットワーク設定_networkFaxを取得する。
        '/ </summary>
        '/ <returns></returns>
        '/ <remarks></remarks>
        Public Function GetNetworkSetting_NetworkFax() As Boolean

            'SPARROW_1_2_SFPはNetworkFaxを持たない
            If (m_targetDevice.IsSparrow_1_2_SFP_Device() = True) Then
                ' Only the SFP model is skipped here. The Ftpd reader also skips the AIO model,
                ' but an AIO device still sends this NetworkFax request. The skip returns True
                ' without touching m_Response or m_Fault.
                Return True
            End If


            ' The same request template, with RequestItem NetworkFax, reached for every model
            ' except the one skipped above.
            Dim req As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>NetworkFax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

            Dim res As String = ""
            Dim headerSize As Integer = 0
            Dim bodySize As Integer = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_NetworkFax_In", MaskAuthKey(req))
                res = m_Req.Request("AppReqGetDeviceInfoDetail", headerSize, bodySize, req)
                myLogger.XmlLog("GetNetworkSetting_NetworkFax_Out", res)
                m_Response = res


                If CMessageUtility.IsAck(res, m_MessageNamespace) Then

                    ' Fills the network-fax part of NetworkSetting from the acknowledged reply.
                    CMessageUtility.SetDeviceNetworkSetting_NetworkFax(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)

                Else

                    ' 要求失敗
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

            Catch ex As Exception

                ' Silent False on any exception, leaving m_Fault as it was.
                Return False

            End Try

            ' True here covers only an acknowledged and parsed reply; the skipped model returned
            ' True earlier.
            Return True


        End Function


#End Region

    End Class

End Namespace
