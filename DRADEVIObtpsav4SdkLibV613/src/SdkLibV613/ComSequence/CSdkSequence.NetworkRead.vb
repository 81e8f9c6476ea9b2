' Reads the device's network settings one area at a time and copies each reply into the target
' device's administrator network-setting object. GetNetworkSetting drives the whole read: it calls
' one getter per area in a fixed order and stops at the first one that returns False. Each getter
' builds the same AppReqGetDeviceInfoDetail request with a different RequestItem plus m_AuthKey,
' and sends it through m_Req with controller and njs numbers of zero. It then stores the raw reply
' in m_Response and, on an ACK, lets CMessageUtility fill
' m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting. On a NACK the getter stores
' m_Fault and calls GetOpenApiError before returning False, and an exception simply yields False.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV613

Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV613.ManagementSetting

Namespace SdkLibV613.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "Member Field"
        '■MTRS
        'sequence本来のメンバ

        '名前空間

        'Loggerモジュールを利用出来る様にメンバへ追加
#End Region

        ''' <summary>
        ''' Get network Setting(Detail)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetNetworkSetting() As Boolean
            ' The chain is strictly sequential. Each getter runs only after every earlier one
            ' returned True, and the first False ends the read. In that case areas later in the
            ' list are never fetched, while areas already read stay filled in NetworkSetting.
            If GetNetworkSetting_Bonjour() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                ' Returning here leaves m_Response holding the failing getter's reply, or an
                ' earlier reply if that getter threw before receiving one. m_Fault holds that
                ' getter's fault only when the failure was a NACK.
                Return False
            End If
            ' Filtering is requested only after Bonjour succeeded. Moving an entry in this list
            ' changes which areas are already read when a failure stops the sequence.
            If GetNetworkSetting_Filtering() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                ' Every failure branch logs the same "GetNetworkSetting" tag with False, so this
                ' entry alone does not show which area failed. The last per-area XmlLog entry,
                ' tagged with the area name and _In or _Out, identifies it.
                Return False
            End If
            ' FtpClient is read third, so a False from it leaves only the Bonjour and Filtering
            ' parts of NetworkSetting refreshed by this run.
            If GetNetworkSetting_FtpClient() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            ' Ftpd follows FtpClient, and both use the same request shape with a different
            ' RequestItem.
            If GetNetworkSetting_Ftpd() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            ' From here on the pattern repeats: call, test for False, log the generic failure,
            ' return.
            If GetNetworkSetting_Ipp() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            ' Http is read after Ipp. A failure in any earlier area means Http is not requested at
            ' all during this call.
            If GetNetworkSetting_Http() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            ' Ldap follows Http in the chain.
            If GetNetworkSetting_Ldap() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            If GetNetworkSetting_Lpr() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            ' MailReceive and MailReceiveSmtp are separate requests with separate RequestItem
            ' values, so one can succeed while the other fails.
            If GetNetworkSetting_MailReceive() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            If GetNetworkSetting_MailReceiveSmtp() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            If GetNetworkSetting_MailSend() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            If GetNetworkSetting_NetworkFax() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            If GetNetworkSetting_Ntp() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            ' OpenApi is read after Ntp. A failure here stops every read listed after it.
            If GetNetworkSetting_OpenApi() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            If GetNetworkSetting_RawPort() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            If GetNetworkSetting_Slp() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            If GetNetworkSetting_Smime() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            If GetNetworkSetting_Snmp() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            If GetNetworkSetting_TcpipGeneral() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            If GetNetworkSetting_TcpSocket() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            If GetNetworkSetting_WebService() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            If GetNetworkSetting_WindowsNetwork() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            ' The WebDav and FaxSetting reads carry GetDeviceInfoDetail_ names rather than
            ' GetNetworkSetting_ ones, but they sit in the same chain and stop it the same way on
            ' False.
            If GetDeviceInfoDetail_WebDav() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If
            If GetDeviceInfoDetail_FaxSetting() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If

            ' The Me. qualifier calls the same instance member that an unqualified call would, so
            ' behaviour matches the entries above.
            If Me.GetNetworkSetting_SingleSignOnService() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If

            If Me.GetNetworkSetting_AndroidPanel() = False Then
                ' エラー発生時はログを出力
                log("GetNetworkSetting", False)
                Return False
            End If

            ' This line is reached only when every getter in the list returned True, so the True
            ' entry marks a complete read.
            log("GetNetworkSetting", True)
            ' After a True result m_Response holds only the reply of the last getter in the list,
            ' because each getter overwrites it.
            Return True
        End Function


        ''' <summary>
        ''' 機器情報(詳細)を取得（Network設定情報・Bonjour取得）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Bonjour() As Boolean

            '送信XML生成
            Dim targetName As String = "Bonjour"
            ' The request is built by plain string substitution. With targetName "Bonjour" the
            ' request reads <RequestItem>Bonjour</RequestItem>, and m_AuthKey is inserted exactly
            ' as stored between the AuthKey tags.
            Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>{0}</RequestItem><OperatorInfo><AuthKey>{1}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", targetName, m_AuthKey)

            'XML送信処理
            Dim controllerNo As Integer = 0
            ' Both numbers stay zero for every area read in this class. The getters differ only in
            ' RequestItem, log tags and the parser they call.
            Dim njsNo As Integer = 0
            ' Sending, logging and parsing all sit inside the Try. A failure in the transport, the
            ' logger or the parser therefore ends in the same False result.
            Try
                ' The In and Out tags carry the area name, which is how a failing area can be
                ' traced, since GetNetworkSetting's own log entry is generic.
                myLogger.XmlLog("GetNetworkSetting_Bonjour_In", reqXml)                                 'XMLログ出力
                ' The first argument names the message type and matches the root element of
                ' reqXml.
                Dim retXML As String = m_Req.Request("AppReqGetDeviceInfoDetail", controllerNo, njsNo, reqXml)  '送信
                myLogger.XmlLog("GetNetworkSetting_Bonjour_Out", retXML)                                'XMLログ出力
                ' m_Response is overwritten before the ACK check, so it holds the reply whether it
                ' is an ACK or a NACK. If Request throws, m_Response keeps the value left by the
                ' previous call.
                m_Response = retXML                                                                     'Responseメンバ

                ' Only an ACK reply is parsed. The parser writes into the target device's shared
                ' NetworkSetting object, so successive getters accumulate into one object rather
                ' than separate results.
                If CMessageUtility.IsAck(retXML, m_MessageNamespace) = True Then                              'ACK XML?
                    '返却XMLからNW情報を取得
                    CMessageUtility.SetDeviceNetworkSetting_Bonjour(retXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else                                                                                    'NACK XML
                    ' m_Fault is assigned only on this NACK path. A False caused by an exception
                    ' leaves m_Fault as some earlier call set it.
                    m_Fault = CMessageUtility.GetFault(retXML, m_MessageNamespace)                                                  'Fault情報取得
                    ' This runs after m_Fault has been set, in that order on every NACK reply.
                    GetOpenApiError()
                    ' Returning before any parse keeps the Bonjour part of NetworkSetting
                    ' untouched by a NACK reply.
                    Return False                                                                        '処理中断：False
                End If
            Catch ex As Exception                                                                       'Exception発生時
                ' The exception object is not used, so the caller sees only False with no fault
                ' detail.
                Return False                                                                            '処理中断：False
            End Try
            ' True means an ACK reply arrived and its parse finished without throwing.
            Return True
        End Function

        ''' <summary>
        ''' 機器情報(詳細)を取得（Network設定情報・Filtering取得）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Filtering() As Boolean

            '送信XML生成
            Dim targetName As String = "Filtering"
            ' Same request shape as the Bonjour read. The RequestItem text, here "Filtering", is
            ' the only part of the XML that differs between these getters.
            Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>{0}</RequestItem><OperatorInfo><AuthKey>{1}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", targetName, m_AuthKey)

            'XML送信処理
            Dim controllerNo As Integer = 0
            Dim njsNo As Integer = 0
            Try
                myLogger.XmlLog("GetNetworkSetting_Filtering_In", reqXml)                                 'XMLログ出力
                ' The reply is kept as a string and used for logging, for m_Response and for the
                ' ACK check.
                Dim retXML As String = m_Req.Request("AppReqGetDeviceInfoDetail", controllerNo, njsNo, reqXml)  '送信
                myLogger.XmlLog("GetNetworkSetting_Filtering_Out", retXML)                                'XMLログ出力
                ' Because the method is Public it can be called alone. It still replaces
                ' m_Response, so a caller reading m_Response afterwards sees this reply rather
                ' than one from GetNetworkSetting.
                m_Response = retXML                                                                     'Responseメンバ

                ' On an ACK the Filtering parser fills its part of the same NetworkSetting object
                ' that the Bonjour read already filled earlier in GetNetworkSetting.
                If CMessageUtility.IsAck(retXML, m_MessageNamespace) = True Then                              'ACK XML?
                    '返却XMLからNW情報を取得
                    CMessageUtility.SetDeviceNetworkSetting_Filtering(retXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else                                                                                    'NACK XML
                    ' The fault is extracted from the same reply string that failed the ACK test.
                    m_Fault = CMessageUtility.GetFault(retXML, m_MessageNamespace)                                                  'Fault情報取得
                    GetOpenApiError()
                    ' A NACK leaves the Filtering part of NetworkSetting as it was before this
                    ' call.
                    Return False                                                                        '処理中断：False
                End If
            Catch ex As Exception                                                                       'Exception発生時
                ' Any exception, including one raised by the parser partway through, returns
                ' False. This method does not undo a change the parser made before throwing.
                Return False                                                                            '処理中断：False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' 機器情報(詳細)を取得（Network設定情報・FtpClient取得）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_FtpClient() As Boolean

            '送信XML生成
            Dim targetName As String = "FtpClient"
            ' As an example, targetName "FtpClient" yields
            ' <AppReqGetDeviceInfoDetail><RequestItem>FtpClient</RequestItem><OperatorInfo><AuthKey>…</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>,
            ' with m_AuthKey in place of the ellipsis.
            Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>{0}</RequestItem><OperatorInfo><AuthKey>{1}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", targetName, m_AuthKey)

            'XML送信処理
            Dim controllerNo As Integer = 0
            Dim njsNo As Integer = 0
            Try
                ' The _In entry is written before sending. A reply that never arrives still leaves
                ' the request in the XML log, with no matching _Out entry.
                myLogger.XmlLog("GetNetworkSetting_FtpClient_In", reqXml)                                 'XMLログ出力
                Dim retXML As String = m_Req.Request("AppReqGetDeviceInfoDetail", controllerNo, njsNo, reqXml)  '送信
                myLogger.XmlLog("GetNetworkSetting_FtpClient_Out", retXML)                                'XMLログ出力
                m_Response = retXML                                                                     'Responseメンバ

                ' The FtpClient parser receives the namespace held in m_MessageNamespace, the same
                ' value the ACK check used on this reply.
                If CMessageUtility.IsAck(retXML, m_MessageNamespace) = True Then                              'ACK XML?
                    '返却XMLからNW情報を取得
                    CMessageUtility.SetDeviceNetworkSetting_FtpClient(retXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else                                                                                    'NACK XML
                    m_Fault = CMessageUtility.GetFault(retXML, m_MessageNamespace)                                                  'Fault情報取得
                    ' The error handling runs only for a NACK. An exception skips it and goes
                    ' straight to the Catch.
                    GetOpenApiError()
                    Return False                                                                        '処理中断：False
                End If
            Catch ex As Exception                                                                       'Exception発生時
                ' Returning False here ends GetNetworkSetting before Ftpd is requested.
                Return False                                                                            '処理中断：False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' 機器情報(詳細)を取得（Network設定情報・Ftpd取得）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Ftpd() As Boolean

            '送信XML生成
            Dim targetName As String = "Ftpd"
            ' RequestItem is "Ftpd", and the rest of the request is identical to the FtpClient
            ' one, including the AuthKey value.
            Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>{0}</RequestItem><OperatorInfo><AuthKey>{1}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", targetName, m_AuthKey)

            'XML送信処理
            Dim controllerNo As Integer = 0
            Dim njsNo As Integer = 0
            Try
                myLogger.XmlLog("GetNetworkSetting_Ftpd_In", reqXml)                                 'XMLログ出力
                ' Called with the same message name and zero numbers as every other area, so only
                ' the XML body tells the two FTP requests apart.
                Dim retXML As String = m_Req.Request("AppReqGetDeviceInfoDetail", controllerNo, njsNo, reqXml)  '送信
                myLogger.XmlLog("GetNetworkSetting_Ftpd_Out", retXML)                                'XMLログ出力
                ' Assigned before the reply is inspected, so m_Response is valid even when the
                ' method goes on to return False for a NACK.
                m_Response = retXML                                                                     'Responseメンバ

                ' On an ACK only the Ftpd part is parsed. Areas still to be read in
                ' GetNetworkSetting are left as they were.
                If CMessageUtility.IsAck(retXML, m_MessageNamespace) = True Then                              'ACK XML?
                    '返却XMLからNW情報を取得
                    CMessageUtility.SetDeviceNetworkSetting_Ftpd(retXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else                                                                                    'NACK XML
                    m_Fault = CMessageUtility.GetFault(retXML, m_MessageNamespace)                                                  'Fault情報取得
                    GetOpenApiError()
                    ' No parse happens on this path, so stale Ftpd values from an earlier read
                    ' remain in NetworkSetting.
                    Return False                                                                        '処理中断：False
                End If
            Catch ex As Exception                                                                       'Exception発生時
                Return False                                                                            '処理中断：False
            End Try
            ' A True here lets GetNetworkSetting go on to the Ipp request.
            Return True
        End Function

        ''' <summary>
        ''' 機器情報(詳細)を取得（Network設定情報・Ipp取得）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Ipp() As Boolean

            '送信XML生成
            Dim targetName As String = "Ipp"
            ' RequestItem "Ipp" is substituted the same way. Any change to the shared template
            ' text must be repeated in every getter, since each builds its own string.
            Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>{0}</RequestItem><OperatorInfo><AuthKey>{1}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", targetName, m_AuthKey)

            'XML送信処理
            Dim controllerNo As Integer = 0
            Dim njsNo As Integer = 0
            Try
                myLogger.XmlLog("GetNetworkSetting_Ipp_In", reqXml)                                 'XMLログ出力
                ' The request and reply are plain strings; no XML object is built here before
                ' handing the reply to CMessageUtility.
                Dim retXML As String = m_Req.Request("AppReqGetDeviceInfoDetail", controllerNo, njsNo, reqXml)  '送信
                myLogger.XmlLog("GetNetworkSetting_Ipp_Out", retXML)                                'XMLログ出力
                m_Response = retXML                                                                     'Responseメンバ

                ' The ACK test and the Ipp parse both read the same retXML, so the parser sees
                ' exactly the reply that passed the test.
                If CMessageUtility.IsAck(retXML, m_MessageNamespace) = True Then                              'ACK XML?
                    '返却XMLからNW情報を取得
                    CMessageUtility.SetDeviceNetworkSetting_Ipp(retXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else                                                                                    'NACK XML
                    ' m_Fault is replaced with this reply's fault, discarding any fault recorded
                    ' by an earlier area.
                    m_Fault = CMessageUtility.GetFault(retXML, m_MessageNamespace)                                                  'Fault情報取得
                    GetOpenApiError()
                    Return False                                                                        '処理中断：False
                End If
            Catch ex As Exception                                                                       'Exception発生時
                ' An exception returns False but leaves m_Fault unchanged, so it may still
                ' describe an older failure.
                Return False                                                                            '処理中断：False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' 機器情報(詳細)を取得（Network設定情報・Http取得）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Http() As Boolean

            '送信XML生成
            Dim targetName As String = "Http"
            ' RequestItem is "Http". The operator's m_AuthKey is sent with every area request, not
            ' only the first one.
            Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>{0}</RequestItem><OperatorInfo><AuthKey>{1}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", targetName, m_AuthKey)

            'XML送信処理
            Dim controllerNo As Integer = 0
            Dim njsNo As Integer = 0
            Try
                myLogger.XmlLog("GetNetworkSetting_Http_In", reqXml)                                 'XMLログ出力
                ' Each area costs one round trip. A full GetNetworkSetting run sends one request
                ' per entry in its list.
                Dim retXML As String = m_Req.Request("AppReqGetDeviceInfoDetail", controllerNo, njsNo, reqXml)  '送信
                myLogger.XmlLog("GetNetworkSetting_Http_Out", retXML)                                'XMLログ出力
                m_Response = retXML                                                                     'Responseメンバ

                ' Http values are written only after the ACK test succeeds on this specific reply.
                If CMessageUtility.IsAck(retXML, m_MessageNamespace) = True Then                              'ACK XML?
                    '返却XMLからNW情報を取得
                    CMessageUtility.SetDeviceNetworkSetting_Http(retXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else                                                                                    'NACK XML
                    m_Fault = CMessageUtility.GetFault(retXML, m_MessageNamespace)                                                  'Fault情報取得
                    ' The same order as every getter applies: store the fault, then call
                    ' GetOpenApiError, then return.
                    GetOpenApiError()
                    Return False                                                                        '処理中断：False
                End If
            Catch ex As Exception                                                                       'Exception発生時
                Return False                                                                            '処理中断：False
            End Try
            ' Success here lets the chain continue to the Ldap request.
            Return True
        End Function

        ''' <summary>
        ''' 機器情報(詳細)を取得（Network設定情報・Ldap取得）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Ldap() As Boolean

            '送信XML生成
            Dim targetName As String = "Ldap"
            ' RequestItem "Ldap" is placed in the same template; the log tags below use the same
            ' area name.
            Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>{0}</RequestItem><OperatorInfo><AuthKey>{1}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", targetName, m_AuthKey)

            'XML送信処理
            Dim controllerNo As Integer = 0
            Dim njsNo As Integer = 0
            Try
                myLogger.XmlLog("GetNetworkSetting_Ldap_In", reqXml)                                 'XMLログ出力
                ' The Ldap request carries no area-specific parameters beyond RequestItem and the
                ' AuthKey.
                Dim retXML As String = m_Req.Request("AppReqGetDeviceInfoDetail", controllerNo, njsNo, reqXml)  '送信
                myLogger.XmlLog("GetNetworkSetting_Ldap_Out", retXML)                                'XMLログ出力
                m_Response = retXML                                                                     'Responseメンバ

                ' On an ACK the Ldap parser updates the shared NetworkSetting. On a NACK nothing
                ' in NetworkSetting changes in this method.
                If CMessageUtility.IsAck(retXML, m_MessageNamespace) = True Then                              'ACK XML?
                    '返却XMLからNW情報を取得
                    CMessageUtility.SetDeviceNetworkSetting_Ldap(retXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else                                                                                    'NACK XML
                    m_Fault = CMessageUtility.GetFault(retXML, m_MessageNamespace)                                                  'Fault情報取得
                    GetOpenApiError()
                    ' False here stops GetNetworkSetting before Lpr and all later areas.
                    Return False                                                                        '処理中断：False
                End If
            Catch ex As Exception                                                                       'Exception発生時
                ' Exceptions from the logger, the transport or the parser all end here without
                ' rethrowing.
                Return False                                                                            '処理中断：False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' 機器情報(詳細)を取得（Network設定情報・Lpr取得）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Lpr() As Boolean

            '送信XML生成
            Dim targetName As String = "Lpr"
            ' RequestItem "Lpr" selects this area, with the request built exactly as in the other
            ' getters.
            Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>{0}</RequestItem><OperatorInfo><AuthKey>{1}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", targetName, m_AuthKey)

            'XML送信処理
            Dim controllerNo As Integer = 0
            Dim njsNo As Integer = 0
            Try
                myLogger.XmlLog("GetNetworkSetting_Lpr_In", reqXml)                                 'XMLログ出力
                ' The reply string is used directly. No retry is attempted if the call fails.
                Dim retXML As String = m_Req.Request("AppReqGetDeviceInfoDetail", controllerNo, njsNo, reqXml)  '送信
                myLogger.XmlLog("GetNetworkSetting_Lpr_Out", retXML)                                'XMLログ出力
                m_Response = retXML                                                                     'Responseメンバ

                ' Only an ACK leads to the Lpr parse, which writes into the target device's
                ' NetworkSetting.
                If CMessageUtility.IsAck(retXML, m_MessageNamespace) = True Then                              'ACK XML?
                    '返却XMLからNW情報を取得
                    CMessageUtility.SetDeviceNetworkSetting_Lpr(retXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else                                                                                    'NACK XML
                    m_Fault = CMessageUtility.GetFault(retXML, m_MessageNamespace)                                                  'Fault情報取得
                    GetOpenApiError()
                    ' Returning before the parse leaves the Lpr values as they were before the
                    ' call.
                    Return False                                                                        '処理中断：False
                End If
            Catch ex As Exception                                                                       'Exception発生時
                Return False                                                                            '処理中断：False
            End Try
            ' True means the Lpr part was parsed from an ACK reply in this call.
            Return True
        End Function

        ''' <summary>
        ''' 機器情報(詳細)を取得（Network設定情報・MailReceive取得）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_MailReceive() As Boolean

            '送信XML生成
            Dim targetName As String = "MailReceive"
            ' RequestItem "MailReceive" is sent here. The related MailReceiveSmtp area needs its
            ' own separate request.
            Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>{0}</RequestItem><OperatorInfo><AuthKey>{1}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", targetName, m_AuthKey)

            'XML送信処理
            Dim controllerNo As Integer = 0
            Dim njsNo As Integer = 0
            Try
                myLogger.XmlLog("GetNetworkSetting_MailReceive_In", reqXml)                                 'XMLログ出力
                ' The message name stays AppReqGetDeviceInfoDetail for every area; only the body
                ' differs.
                Dim retXML As String = m_Req.Request("AppReqGetDeviceInfoDetail", controllerNo, njsNo, reqXml)  '送信
                myLogger.XmlLog("GetNetworkSetting_MailReceive_Out", retXML)                                'XMLログ出力
                m_Response = retXML                                                                     'Responseメンバ

                ' The MailReceive parser gets the raw reply string and the namespace, and writes
                ' into the shared NetworkSetting.
                If CMessageUtility.IsAck(retXML, m_MessageNamespace) = True Then                              'ACK XML?
                    '返却XMLからNW情報を取得
                    CMessageUtility.SetDeviceNetworkSetting_MailReceive(retXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else                                                                                    'NACK XML
                    m_Fault = CMessageUtility.GetFault(retXML, m_MessageNamespace)                                                  'Fault情報取得
                    GetOpenApiError()
                    ' A NACK for MailReceive stops GetNetworkSetting before MailReceiveSmtp is
                    ' requested.
                    Return False                                                                        '処理中断：False
                End If
            Catch ex As Exception                                                                       'Exception発生時
                ' This False carries no fault detail, since m_Fault is set only on the NACK
                ' branch.
                Return False                                                                            '処理中断：False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' 機器情報(詳細)を取得（Network設定情報・MailReceiveSmtp取得）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_MailReceiveSmtp() As Boolean

            '送信XML生成
            Dim targetName As String = "MailReceiveSmtp"
            ' RequestItem "MailReceiveSmtp" is sent as one token, distinct from "MailReceive", so
            ' each gets its own reply and parser.
            Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>{0}</RequestItem><OperatorInfo><AuthKey>{1}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", targetName, m_AuthKey)

            'XML送信処理
            Dim controllerNo As Integer = 0
            Dim njsNo As Integer = 0
            Try
                myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_In", reqXml)                                 'XMLログ出力
                ' Sent only after MailReceive succeeded when run through GetNetworkSetting.
                Dim retXML As String = m_Req.Request("AppReqGetDeviceInfoDetail", controllerNo, njsNo, reqXml)  '送信
                myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_Out", retXML)                                'XMLログ出力
                m_Response = retXML                                                                     'Responseメンバ

                ' The MailReceiveSmtp parser writes its part of NetworkSetting alongside what
                ' MailReceive stored.
                If CMessageUtility.IsAck(retXML, m_MessageNamespace) = True Then                              'ACK XML?
                    '返却XMLからNW情報を取得
                    CMessageUtility.SetDeviceNetworkSetting_MailReceiveSmtp(retXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else                                                                                    'NACK XML
                    m_Fault = CMessageUtility.GetFault(retXML, m_MessageNamespace)                                                  'Fault情報取得
                    GetOpenApiError()
                    ' Returning False here leaves the MailReceive data already stored in place.
                    Return False                                                                        '処理中断：False
                End If
            Catch ex As Exception                                                                       'Exception発生時
                Return False                                                                            '処理中断：False
            End Try
            ' True lets the chain continue to MailSend.
            Return True
        End Function

        ''' <summary>
        ''' 機器情報(詳細)を取得（Network設定情報・MailSend取得）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_MailSend() As Boolean

            '送信XML生成
            Dim targetName As String = "MailSend"
            ' RequestItem "MailSend" is substituted into the common template.
            Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>{0}</RequestItem><OperatorInfo><AuthKey>{1}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", targetName, m_AuthKey)

            'XML送信処理
            Dim controllerNo As Integer = 0
            Dim njsNo As Integer = 0
            Try
                myLogger.XmlLog("GetNetworkSetting_MailSend_In", reqXml)                                 'XMLログ出力
                ' The XML log tags are built from the area name, so GetNetworkSetting_MailSend_In
                ' and _Out bracket this exchange in the log.
                Dim retXML As String = m_Req.Request("AppReqGetDeviceInfoDetail", controllerNo, njsNo, reqXml)  '送信
                myLogger.XmlLog("GetNetworkSetting_MailSend_Out", retXML)                                'XMLログ出力
                m_Response = retXML                                                                     'Responseメンバ

                ' On an ACK the MailSend parser fills its part of NetworkSetting; the result of
                ' the call is not checked.
                If CMessageUtility.IsAck(retXML, m_MessageNamespace) = True Then                              'ACK XML?
                    '返却XMLからNW情報を取得
                    CMessageUtility.SetDeviceNetworkSetting_MailSend(retXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else                                                                                    'NACK XML
                    m_Fault = CMessageUtility.GetFault(retXML, m_MessageNamespace)                                                  'Fault情報取得
                    GetOpenApiError()
                    ' A NACK here stops the chain before NetworkFax.
                    Return False                                                                        '処理中断：False
                End If
            Catch ex As Exception                                                                       'Exception発生時
                ' The Catch covers the parse as well, so a reply that passes the ACK test but
                ' cannot be parsed also returns False.
                Return False                                                                            '処理中断：False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' 機器情報(詳細)を取得（Network設定情報・NetworkFax取得）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_NetworkFax() As Boolean

            '送信XML生成
            Dim targetName As String = "NetworkFax"
            ' RequestItem "NetworkFax" selects this area in the same request template.
            Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>{0}</RequestItem><OperatorInfo><AuthKey>{1}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", targetName, m_AuthKey)

            'XML送信処理
            Dim controllerNo As Integer = 0
            Dim njsNo As Integer = 0
            Try
                myLogger.XmlLog("GetNetworkSetting_NetworkFax_In", reqXml)                                 'XMLログ出力
                ' The network-fax request uses the same zero controller and njs numbers as every
                ' other area.
                Dim retXML As String = m_Req.Request("AppReqGetDeviceInfoDetail", controllerNo, njsNo, reqXml)  '送信
                myLogger.XmlLog("GetNetworkSetting_NetworkFax_Out", retXML)                                'XMLログ出力
                m_Response = retXML                                                                     'Responseメンバ

                ' The NetworkFax parser fills its part of the shared NetworkSetting only on an
                ' ACK.
                If CMessageUtility.IsAck(retXML, m_MessageNamespace) = True Then                              'ACK XML?
                    '返却XMLからNW情報を取得
                    CMessageUtility.SetDeviceNetworkSetting_NetworkFax(retXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else                                                                                    'NACK XML
                    m_Fault = CMessageUtility.GetFault(retXML, m_MessageNamespace)                                                  'Fault情報取得
                    GetOpenApiError()
                    ' False here prevents the Ntp and OpenApi requests during a GetNetworkSetting
                    ' run.
                    Return False                                                                        '処理中断：False
                End If
            Catch ex As Exception                                                                       'Exception発生時
                Return False                                                                            '処理中断：False
            End Try
            ' True means the NetworkFax part was refreshed from this reply.
            Return True
        End Function

        ''' <summary>
        ''' 機器情報(詳細)を取得（Network設定情報・Ntp取得）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Ntp() As Boolean

            '送信XML生成
            Dim targetName As String = "Ntp"
            ' RequestItem "Ntp" is sent with the same AuthKey as every other area.
            Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>{0}</RequestItem><OperatorInfo><AuthKey>{1}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", targetName, m_AuthKey)

            'XML送信処理
            Dim controllerNo As Integer = 0
            Dim njsNo As Integer = 0
            Try
                myLogger.XmlLog("GetNetworkSetting_Ntp_In", reqXml)                                 'XMLログ出力
                ' As with every getter, the In log entry precedes the send and the Out entry
                ' follows it.
                Dim retXML As String = m_Req.Request("AppReqGetDeviceInfoDetail", controllerNo, njsNo, reqXml)  '送信
                myLogger.XmlLog("GetNetworkSetting_Ntp_Out", retXML)                                'XMLログ出力
                m_Response = retXML                                                                     'Responseメンバ

                ' Ntp values are parsed from the reply only after the ACK test.
                If CMessageUtility.IsAck(retXML, m_MessageNamespace) = True Then                              'ACK XML?
                    '返却XMLからNW情報を取得
                    CMessageUtility.SetDeviceNetworkSetting_Ntp(retXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else                                                                                    'NACK XML
                    m_Fault = CMessageUtility.GetFault(retXML, m_MessageNamespace)                                                  'Fault情報取得
                    GetOpenApiError()
                    ' A NACK leaves the Ntp part of NetworkSetting unchanged and stops the chain
                    ' before OpenApi.
                    Return False                                                                        '処理中断：False
                End If
            Catch ex As Exception                                                                       'Exception発生時
                Return False                                                                            '処理中断：False
            End Try
            ' Success lets GetNetworkSetting move on to the OpenApi area.
            Return True
        End Function

        ''' <summary>
        ''' 機器情報(詳細)を取得（Network設定情報・OpenApi取得）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_OpenApi() As Boolean

            '送信XML生成
            Dim targetName As String = "OpenApi"
            ' RequestItem "OpenApi" is sent with m_AuthKey in the same template as every other
            ' area.
            Dim reqXml As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>{0}</RequestItem><OperatorInfo><AuthKey>{1}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", targetName, m_AuthKey)

            'XML送信処理
            Dim controllerNo As Integer = 0
            Dim njsNo As Integer = 0
            Try
                myLogger.XmlLog("GetNetworkSetting_OpenApi_In", reqXml)                                 'XMLログ出力
                ' This exchange follows the same send-and-log steps as the other areas; only the
                ' tags and RequestItem differ.
                Dim retXML As String = m_Req.Request("AppReqGetDeviceInfoDetail", controllerNo, njsNo, reqXml)  '送信
                myLogger.XmlLog("GetNetworkSetting_OpenApi_Out", retXML)                                'XMLログ出力
                m_Response = retXML                                                                     'Responseメンバ

                ' The OpenApi parser writes into the same NetworkSetting object as all the other
                ' getters.
                If CMessageUtility.IsAck(retXML, m_MessageNamespace) = True Then                              'ACK XML?
                    '返却XMLからNW情報を取得
                    CMessageUtility.SetDeviceNetworkSetting_OpenApi(retXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else                                                                                    'NACK XML
                    ' The fault is read from the NACK reply before the error handler runs, as in
                    ' every getter here.
                    m_Fault = CMessageUtility.GetFault(retXML, m_MessageNamespace)                                                  'Fault情報取得
                    GetOpenApiError()
                    Return False                                                                        '処理中断：False
                End If
            Catch ex As Exception                                                                       'Exception発生時
                ' An exception here also ends GetNetworkSetting with False, and no fault is
                ' recorded for it.
                Return False                                                                            '処理中断：False
            End Try
            ' True means an ACK reply for OpenApi arrived and was parsed into NetworkSetting.
            Return True
        End Function

    End Class
End Namespace
