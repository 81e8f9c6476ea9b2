Option Explicit On 

Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence

Namespace SdkLibV613.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "メンバ変数"

#End Region

#Region "09 機器設定（ネットワーク）"

#Region "WriteNetworkFtpClient　ネットワーク設定>FTPクライアント（送信）設定を行う"
        ''' <summary>
        ''' ネットワーク設定>FTPクライアント（送信）設定を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkFtpClient() As Boolean

            ' Both indices stay 0 for the whole call and are only passed through to m_Req.Request;
            ' no function in this file pages through results or targets a box.
            Dim SubjectBoxTypeIndex As Integer = 0
            Dim PageIndex As Integer = 0

            ' The outer Try turns any exception into a False result, so callers see only True or
            ' False. An exception can come from the DirectCast, the helper or the send. If it is
            ' thrown before the reply arrives, m_Response still holds the previous call's reply.
            ' The DirectCast raises InvalidCastException when NetworkSetting is not the V613
            ' CDeviceNetworkSetting, and a Nothing in the m_targetDevice chain raises
            ' NullReferenceException; both end here as False.
            Try
                ' FtpClient 設定メッセージ取得
                Dim FtpClientXml As String = _
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_FtpClient( _
                    DirectCast(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting), _
                    m_MessageNamespace)

                ' The envelope is filled positionally: {0} takes m_AuthKey, {1} takes m_LockKey
                ' and {2} takes the FTP client fragment. The fragment is placed directly after
                ' LockKey with no wrapping element added here. Because the fragment is a format
                ' argument rather than part of the format string, any braces inside it are copied
                ' literally.
                Dim downloadString As String = String.Format("<AppReqSetDeviceInfoDetail>" _
                             & "<RequestItem>FtpClient</RequestItem>" _
                             & "<OperatorInfo>" _
                             & "<AuthKey>{0}</AuthKey>" _
                             & "</OperatorInfo>" _
                             & "<LockKey>{1}</LockKey>" _
                             & "{2}" _
                             & "</AppReqSetDeviceInfoDetail>" _
                             , m_AuthKey, m_LockKey, FtpClientXml)
                ' The request is logged before it is sent, so the outgoing XML is recorded under
                ' the _In label even when the send itself throws.
                myLogger.XmlLog("WriteNetworkFtpClient_In", downloadString)
                ' The operation name passed first matches the envelope's root element; the
                ' returned string is the only thing the rest of the function inspects.
                Dim responseString As String = m_Req.Request("AppReqSetDeviceInfoDetail", SubjectBoxTypeIndex, PageIndex, downloadString)

                ' The reply is logged under the _Out label before it is interpreted, so a reply
                ' that later fails parsing is still on record.
                myLogger.XmlLog("WriteNetworkFtpClient_Out", responseString)
                ' m_Response is overwritten before the ack test, so callers can read the device's
                ' raw answer on both the success and the failure path.
                m_Response = responseString

                ' IsAck judges the reply against m_MessageNamespace; only an ack leads to True,
                ' and every other reply takes the failure branch.
                If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                    log("WriteNetworkFtpClient", True)
                Else
                    ' The inner Try isolates fault handling. If GetFault or GetOpenApiError
                    ' throws, the exception is discarded and the function still logs failure and
                    ' returns False, rather than dropping into the outer handler.
                    Try
                        ' m_Fault is assigned before GetOpenApiError runs. If GetFault throws,
                        ' m_Fault keeps its earlier value and GetOpenApiError is skipped.
                        m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        ' エラー時は何もしない
                    End Try
                    ' The outcome entry is written after fault handling, so it appears even when
                    ' fault parsing failed.
                    log("WriteNetworkFtpClient", False)
                    Return False
                End If

                ' Reached only through the ack branch; the failure branch has already returned.
                Return True

            Catch ex As Exception
                ' This handler returns False without a log entry, so an exception here leaves only
                ' the XML logs that were reached before it.
                Return False
            End Try
        End Function
#End Region

#Region "WriteNetworkFtpd　ネットワーク設定>FTPサーバー設定を行う"
        ''' <summary>
        ''' ネットワーク設定>FTPサーバー設定を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkFtpd() As Boolean

            Dim SubjectBoxTypeIndex As Integer = 0
            Dim PageIndex As Integer = 0

            ' The security-level check sits inside the Try, so a Nothing anywhere in the
            ' PermanentSetting.Security chain ends as False rather than escaping as an exception.
            Try
                ' セキュリティー・レベルが「高」の場合、処理しない
                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh() Then
                    ' A high security level skips the FTP server write entirely and reports True,
                    ' so the caller cannot tell a skip from a device ack. Nothing is logged or
                    ' sent, and m_Response and m_Fault keep the values from the previous call.
                    Return True
                End If

                ' FTPサーバー設定メッセージ取得
                Dim FtpdXml As String = _
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_Ftpd( _
                    DirectCast(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting), _
                    m_MessageNamespace)

                ' As with the FTP client, the Ftpd fragment goes in right after LockKey with no
                ' surrounding element added here.
                Dim downloadString As String = String.Format("<AppReqSetDeviceInfoDetail>" _
                             & "<RequestItem>Ftpd</RequestItem>" _
                             & "<OperatorInfo>" _
                             & "<AuthKey>{0}</AuthKey>" _
                             & "</OperatorInfo>" _
                             & "<LockKey>{1}</LockKey>" _
                             & "{2}" _
                             & "</AppReqSetDeviceInfoDetail>" _
                             , m_AuthKey, m_LockKey, FtpdXml)
                ' This log is reached only when the security level is not high; a skipped call
                ' leaves no Ftpd entries at all.
                myLogger.XmlLog("WriteNetworkFtpd_In", downloadString)
                Dim responseString As String = m_Req.Request("AppReqSetDeviceInfoDetail", SubjectBoxTypeIndex, PageIndex, downloadString)

                myLogger.XmlLog("WriteNetworkFtpd_Out", responseString)
                ' m_Response is updated only on the path that actually sends, so after a skipped
                ' call it still holds an earlier reply.
                m_Response = responseString

                If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                    log("WriteNetworkFtpd", True)
                Else
                    Try
                        ' Same ordering as the FTP client write: m_Fault is set first, and
                        ' GetOpenApiError is skipped if parsing the fault throws.
                        m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'エラー発生時は何もしない
                    End Try
                    log("WriteNetworkFtpd", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' As in WriteNetworkFtpClient, an exception yields False with no log entry.
                Return False
            End Try
        End Function
#End Region

#Region "WriteNetworkIpp　ネットワーク設定>IPPの設定を行う"
        ''' <summary>
        ''' ネットワーク設定>IPPの設定を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkIpp() As Boolean

            Dim SubjectBoxTypeIndex As Integer = 0
            Dim PageIndex As Integer = 0

            ' Everything from the cast to the ack check runs inside this Try, so a cast or helper
            ' failure returns False from the handler below.
            Try
                ' IPP設定メッセージ取得
                Dim IppXml As String = _
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_Ipp( _
                    DirectCast(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting), _
                    m_MessageNamespace)

                ' Unlike the two FTP writes, the IPP fragment is wrapped in an <Ipp> element
                ' written here. For a fragment P the body after LockKey is <Ipp>P</Ipp>, so the
                ' helper's output is the element's content, and adding a wrapper in the helper as
                ' well would nest it twice.
                Dim downloadString As String = String.Format("<AppReqSetDeviceInfoDetail>" _
                             & "<RequestItem>Ipp</RequestItem>" _
                             & "<OperatorInfo>" _
                             & "<AuthKey>{0}</AuthKey>" _
                             & "</OperatorInfo>" _
                             & "<LockKey>{1}</LockKey>" _
                             & "<Ipp>{2}</Ipp>" _
                             & "</AppReqSetDeviceInfoDetail>" _
                             , m_AuthKey, m_LockKey, IppXml)
                myLogger.XmlLog("WriteNetworkIpp_In", downloadString)
                ' RequestItem Ipp in the envelope and the <Ipp> wrapper together identify the
                ' group; changing one without the other would send mismatched content.
                Dim responseString As String = m_Req.Request("AppReqSetDeviceInfoDetail", SubjectBoxTypeIndex, PageIndex, downloadString)

                myLogger.XmlLog("WriteNetworkIpp_Out", responseString)
                ' Kept before the ack test, as in the other writes, so a refused IPP change still
                ' leaves the device's answer readable.
                m_Response = responseString

                If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                    log("WriteNetworkIpp", True)
                Else
                    Try
                        ' A non-ack IPP reply is parsed into m_Fault, and GetOpenApiError follows
                        ' only if that parsing succeeded.
                        m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'エラー発生時は何もしない
                    End Try
                    log("WriteNetworkIpp", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Like the two FTP writes, this handler returns False without a log entry.
                Return False
            End Try
        End Function
#End Region

#Region "WriteNetworkHttp　ネットワーク設定>HTTPの設定を行う"
        ''' <summary>
        ''' ネットワーク設定>HTTPの設定を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkHttp() As Boolean

            Dim SubjectBoxTypeIndex As Integer = 0
            Dim PageIndex As Integer = 0

            ' The HTTP write mirrors the IPP one: the same cast and helper pattern inside a Try
            ' that maps any exception to False.
            Try
                ' HTTP設定メッセージ取得
                Dim HttpXml As String = _
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_Http( _
                    DirectCast(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting), _
                    m_MessageNamespace)

                ' The HTTP fragment is wrapped in <Http> here, so for a fragment P the body after
                ' LockKey is <Http>P</Http>; the helper supplies only the content.
                Dim downloadString As String = String.Format("<AppReqSetDeviceInfoDetail>" _
                             & "<RequestItem>Http</RequestItem>" _
                             & "<OperatorInfo>" _
                             & "<AuthKey>{0}</AuthKey>" _
                             & "</OperatorInfo>" _
                             & "<LockKey>{1}</LockKey>" _
                             & "<Http>{2}</Http>" _
                             & "</AppReqSetDeviceInfoDetail>" _
                             , m_AuthKey, m_LockKey, HttpXml)
                myLogger.XmlLog("WriteNetworkHttp_In", downloadString)
                ' Sent as RequestItem Http; the reply decides the result through the same ack test
                ' as every other group.
                Dim responseString As String = m_Req.Request("AppReqSetDeviceInfoDetail", SubjectBoxTypeIndex, PageIndex, downloadString)

                myLogger.XmlLog("WriteNetworkHttp_Out", responseString)
                m_Response = responseString

                If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                    log("WriteNetworkHttp", True)
                Else
                    Try
                        ' Fault details for a refused HTTP change land in m_Fault before
                        ' GetOpenApiError is called.
                        m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'エラー発生時は何もしない
                    End Try
                    log("WriteNetworkHttp", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' The last of the four writes whose exception handler skips the log entry; from
                ' WriteNetworkLdap on, each handler except WriteNetworkSetting_NetworkFax's also
                ' writes log(..., False).
                Return False
            End Try
        End Function
#End Region

#Region "WriteNetworkLdap　ネットワーク設定>LDAP認証の設定を行う"
        ''' <summary>
        ''' ネットワーク設定>LDAP認証の設定を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkLdap() As Boolean

            Dim SubjectBoxTypeIndex As Integer = 0
            Dim PageIndex As Integer = 0

            Try
                ' LDAP認証の設定メッセージ取得
                Dim LdapXml As String = _
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_Ldap( _
                    DirectCast(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting), _
                    m_MessageNamespace)

                ' The LDAP fragment is wrapped in <Ldap> here, so for a fragment P the body after
                ' LockKey is <Ldap>P</Ldap>.
                Dim downloadString As String = String.Format("<AppReqSetDeviceInfoDetail>" _
                             & "<RequestItem>Ldap</RequestItem>" _
                             & "<OperatorInfo>" _
                             & "<AuthKey>{0}</AuthKey>" _
                             & "</OperatorInfo>" _
                             & "<LockKey>{1}</LockKey>" _
                             & "<Ldap>{2}</Ldap>" _
                             & "</AppReqSetDeviceInfoDetail>" _
                             , m_AuthKey, m_LockKey, LdapXml)
                myLogger.XmlLog("WriteNetworkLdap_In", downloadString)
                ' Sent as RequestItem Ldap with the same AuthKey and LockKey as every other group
                ' in this file.
                Dim responseString As String = m_Req.Request("AppReqSetDeviceInfoDetail", SubjectBoxTypeIndex, PageIndex, downloadString)

                myLogger.XmlLog("WriteNetworkLdap_Out", responseString)
                m_Response = responseString

                If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                    log("WriteNetworkLdap", True)
                Else
                    Try
                        ' m_Fault receives the parsed fault for a refused LDAP change; an
                        ' exception while parsing is swallowed by the inner Catch.
                        m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'エラー発生時は何もしない
                    End Try
                    log("WriteNetworkLdap", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Unlike the earlier handlers, this one writes a failure entry, so an exception
                ' and a refused reply leave the same log line and the same False.
                log("WriteNetworkLdap", False)
                Return False
            End Try
        End Function
#End Region

#Region "WriteNetworkLpr　ネットワーク設定>LPR設定を行う"
        ''' <summary>
        ''' ネットワーク設定>LPR設定を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkLpr() As Boolean

            Dim SubjectBoxTypeIndex As Integer = 0
            Dim PageIndex As Integer = 0

            Try
                ' LPR設定の設定メッセージ取得
                Dim LprXml As String = _
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_Lpr( _
                    DirectCast(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting), _
                    m_MessageNamespace)

                ' The LPR fragment is inserted bare after LockKey, as with the FTP writes, with no
                ' wrapping element added here.
                Dim downloadString As String = String.Format("<AppReqSetDeviceInfoDetail>" _
                             & "<RequestItem>Lpr</RequestItem>" _
                             & "<OperatorInfo>" _
                             & "<AuthKey>{0}</AuthKey>" _
                             & "</OperatorInfo>" _
                             & "<LockKey>{1}</LockKey>" _
                             & "{2}" _
                             & "</AppReqSetDeviceInfoDetail>" _
                             , m_AuthKey, m_LockKey, LprXml)
                myLogger.XmlLog("WriteNetworkLpr_In", downloadString)
                ' Sent as RequestItem Lpr; the response handling below is the same as in the LDAP
                ' write.
                Dim responseString As String = m_Req.Request("AppReqSetDeviceInfoDetail", SubjectBoxTypeIndex, PageIndex, downloadString)

                myLogger.XmlLog("WriteNetworkLpr_Out", responseString)
                m_Response = responseString

                If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                    log("WriteNetworkLpr", True)
                Else
                    Try
                        ' For a non-ack LPR reply, m_Fault is filled from the reply before
                        ' GetOpenApiError runs.
                        m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'エラー発生時は何もしない
                    End Try
                    log("WriteNetworkLpr", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' An exception anywhere from the cast to the ack test is logged as a failure and
                ' returns False.
                log("WriteNetworkLpr", False)
                Return False
            End Try
        End Function
#End Region

#Region "WriteNetworkMailReceive　ネットワーク設定>メール受信（POP3)設定を行う"
        ''' <summary>
        ''' ネットワーク設定>メール受信（POP3)設定を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkMailReceive() As Boolean

            Dim SubjectBoxTypeIndex As Integer = 0
            Dim PageIndex As Integer = 0

            Try
                ' メール受信（POP3)設定の設定メッセージ取得
                Dim MailReceiveXml As String = _
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_MailReceive( _
                    DirectCast(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting), _
                    m_MessageNamespace)

                ' The POP3 mail-receive fragment is wrapped in <MailReceive> here, so for a
                ' fragment P the body after LockKey is <MailReceive>P</MailReceive>.
                Dim downloadString As String = String.Format("<AppReqSetDeviceInfoDetail>" _
                             & "<RequestItem>MailReceive</RequestItem>" _
                             & "<OperatorInfo>" _
                             & "<AuthKey>{0}</AuthKey>" _
                             & "</OperatorInfo>" _
                             & "<LockKey>{1}</LockKey>" _
                             & "<MailReceive>{2}</MailReceive>" _
                             & "</AppReqSetDeviceInfoDetail>" _
                             , m_AuthKey, m_LockKey, MailReceiveXml)
                myLogger.XmlLog("WriteNetworkMailReceive_In", downloadString)
                ' Sent as RequestItem MailReceive, a different item from the Internet Fax receive
                ' write that follows.
                Dim responseString As String = m_Req.Request("AppReqSetDeviceInfoDetail", SubjectBoxTypeIndex, PageIndex, downloadString)

                myLogger.XmlLog("WriteNetworkMailReceive_Out", responseString)
                m_Response = responseString

                If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                    log("WriteNetworkMailReceive", True)
                Else
                    Try
                        ' A refused mail-receive change puts the parsed fault in m_Fault, and
                        ' GetOpenApiError then runs.
                        m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'エラー発生時は何もしない
                    End Try
                    log("WriteNetworkMailReceive", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions are logged as failures under this function's name before False is
                ' returned.
                log("WriteNetworkMailReceive", False)
                Return False
            End Try
        End Function
#End Region

#Region "WriteNetworkMailReceiveSmtp　ネットワーク設定>メール受信（Internet Fax）設定を行う"
        ''' <summary>
        ''' ネットワーク設定>メール受信（Internet Fax）設定を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkMailReceiveSmtp() As Boolean

            Dim SubjectBoxTypeIndex As Integer = 0
            Dim PageIndex As Integer = 0

            Try
                ' メール受信（Internet Fax）設定の設定メッセージ取得
                Dim MailReceiveXml As String = _
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_MailReceiveSmtp( _
                    DirectCast(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting), _
                    m_MessageNamespace)

                ' Although its helper result is held in a variable named like the POP3 write's,
                ' this request uses RequestItem MailReceiveSmtp and inserts its fragment bare,
                ' whereas WriteNetworkMailReceive wraps its fragment in <MailReceive>.
                Dim downloadString As String = String.Format("<AppReqSetDeviceInfoDetail>" _
                             & "<RequestItem>MailReceiveSmtp</RequestItem>" _
                             & "<OperatorInfo>" _
                             & "<AuthKey>{0}</AuthKey>" _
                             & "</OperatorInfo>" _
                             & "<LockKey>{1}</LockKey>" _
                             & "{2}" _
                             & "</AppReqSetDeviceInfoDetail>" _
                             , m_AuthKey, m_LockKey, MailReceiveXml)
                ' The XML logs use the MailReceiveSmtp labels, but the outcome entries below are
                ' written with the label WriteNetworkMailReceive, the same one the POP3 write
                ' uses; search for both when tracing this call.
                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_In", downloadString)
                Dim responseString As String = m_Req.Request("AppReqSetDeviceInfoDetail", SubjectBoxTypeIndex, PageIndex, downloadString)

                myLogger.XmlLog("WriteNetworkMailReceiveSmtp_Out", responseString)
                m_Response = responseString

                If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                    ' Success entry under the WriteNetworkMailReceive label, as noted above.
                    log("WriteNetworkMailReceive", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'エラー発生時は何もしない
                    End Try
                    ' The failure entry shares the POP3 write's label too, so the two writes
                    ' cannot be told apart by log entry alone.
                    log("WriteNetworkMailReceive", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' An exception is also logged under the WriteNetworkMailReceive label before False
                ' is returned.
                log("WriteNetworkMailReceive", False)
                Return False
            End Try
        End Function
#End Region

#Region "WriteNetworkMailSend　ネットワーク設定>メール送信（SMTP)設定を行う"
        ''' <summary>
        ''' ネットワーク設定>メール送信（SMTP)設定を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkMailSend() As Boolean

            Dim SubjectBoxTypeIndex As Integer = 0
            Dim PageIndex As Integer = 0

            Try
                ' メール送信（SMTP)設定の設定メッセージ取得
                Dim MailSendXml As String = _
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_MailSend( _
                    DirectCast(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting), _
                    m_MessageNamespace)

                ' The SMTP send fragment is inserted bare after LockKey with no wrapping element.
                Dim downloadString As String = String.Format("<AppReqSetDeviceInfoDetail>" _
                             & "<RequestItem>MailSend</RequestItem>" _
                             & "<OperatorInfo>" _
                             & "<AuthKey>{0}</AuthKey>" _
                             & "</OperatorInfo>" _
                             & "<LockKey>{1}</LockKey>" _
                             & "{2}" _
                             & "</AppReqSetDeviceInfoDetail>" _
                             , m_AuthKey, m_LockKey, MailSendXml)
                myLogger.XmlLog("WriteNetworkMailSend_In", downloadString)
                ' Sent as RequestItem MailSend; the result depends only on the ack test below.
                Dim responseString As String = m_Req.Request("AppReqSetDeviceInfoDetail", SubjectBoxTypeIndex, PageIndex, downloadString)

                myLogger.XmlLog("WriteNetworkMailSend_Out", responseString)
                m_Response = responseString

                If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                    log("WriteNetworkMailSend", True)
                Else
                    Try
                        ' m_Fault receives the parsed fault for a refused send-mail change before
                        ' GetOpenApiError runs.
                        m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'エラー発生時は何もしない
                    End Try
                    log("WriteNetworkMailSend", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions are logged as failures and return False.
                log("WriteNetworkMailSend", False)
                Return False
            End Try
        End Function
#End Region

#Region "WriteNetworkSetting_NetworkFax　ネットワーク設定>ネットワークFAX設定を行う"
        ''' <summary>
        ''' ネットワーク設定>ネットワークFAX設定を行う
        ''' </summary>
        ''' <returns></returns>
        Public Function WriteNetworkSetting_NetworkFax() As Boolean

            Dim SubjectBoxTypeIndex As Integer = 0
            Dim PageIndex As Integer = 0

            ' No log call appears anywhere in this function, so its outcome shows only in the _In
            ' and _Out XML logs, the return value, m_Response and m_Fault.
            Try

                ' The network-fax fragment comes from the same cast of NetworkSetting as the other
                ' groups and is inserted bare below.
                Dim NetworkFaxXml As String = _
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_NetworkFax( _
                    DirectCast(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting), _
                    m_MessageNamespace)

                ' Sent as RequestItem NetworkFax, with no element wrapping the fragment.
                Dim downloadString As String = String.Format("<AppReqSetDeviceInfoDetail>" _
                             & "<RequestItem>NetworkFax</RequestItem>" _
                             & "<OperatorInfo>" _
                             & "<AuthKey>{0}</AuthKey>" _
                             & "</OperatorInfo>" _
                             & "<LockKey>{1}</LockKey>" _
                             & "{2}" _
                             & "</AppReqSetDeviceInfoDetail>" _
                             , m_AuthKey, m_LockKey, NetworkFaxXml)
                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_In", downloadString)
                Dim responseString As String = m_Req.Request("AppReqSetDeviceInfoDetail", SubjectBoxTypeIndex, PageIndex, downloadString)

                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_Out", responseString)
                m_Response = responseString

                ' The ack branch is empty: an ack simply falls through to Return True below.
                If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                Else
                    Try
                        ' Fault handling matches the other writes: m_Fault first, then
                        ' GetOpenApiError, with exceptions from either ignored.
                        m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'エラー発生時は何もしない
                    End Try
                    ' Returns False without writing any outcome entry.
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' An exception also ends in a bare False, with no outcome entry.
                Return False
            End Try

        End Function
#End Region

#Region "WriteNetworkNtp　ネットワーク設定>SNTPの設定を行う"
        ''' <summary>
        ''' ネットワーク設定>SNTPの設定を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkNtp() As Boolean

            Dim SubjectBoxTypeIndex As Integer = 0
            Dim PageIndex As Integer = 0

            Try
                ' SNTPの設定メッセージ取得
                Dim NtpXml As String = _
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_Ntp( _
                    DirectCast(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting), _
                    m_MessageNamespace)

                ' The SNTP fragment is inserted bare after LockKey, under RequestItem Ntp.
                Dim downloadString As String = String.Format("<AppReqSetDeviceInfoDetail>" _
                             & "<RequestItem>Ntp</RequestItem>" _
                             & "<OperatorInfo>" _
                             & "<AuthKey>{0}</AuthKey>" _
                             & "</OperatorInfo>" _
                             & "<LockKey>{1}</LockKey>" _
                             & "{2}" _
                             & "</AppReqSetDeviceInfoDetail>" _
                             , m_AuthKey, m_LockKey, NtpXml)
                myLogger.XmlLog("WriteNetworkNtp_In", downloadString)
                ' The reply is the only input to the success decision below.
                Dim responseString As String = m_Req.Request("AppReqSetDeviceInfoDetail", SubjectBoxTypeIndex, PageIndex, downloadString)

                myLogger.XmlLog("WriteNetworkNtp_Out", responseString)
                m_Response = responseString

                If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                    log("WriteNetworkNtp", True)
                Else
                    Try
                        ' A refused SNTP change leaves its parsed fault in m_Fault.
                        m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        ' エラー時は何もしない
                    End Try
                    log("WriteNetworkNtp", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions are logged as failures and return False.
                log("WriteNetworkNtp", False)
                Return False
            End Try
        End Function
#End Region

#Region "WriteNetworkOpenApi　ネットワーク設定>OpenAPIの設定を行う"
        ''' <summary>
        ''' ネットワーク設定>OpenAPIの設定を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkOpenApi() As Boolean

            Dim SubjectBoxTypeIndex As Integer = 0
            Dim PageIndex As Integer = 0

            Try
                ' OpenApiの設定メッセージ取得
                Dim OpenApiXml As String = _
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_OpenApi( _
                    DirectCast(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting), _
                    m_MessageNamespace)

                ' The OpenAPI fragment is inserted bare after LockKey, under RequestItem OpenApi.
                Dim downloadString As String = String.Format("<AppReqSetDeviceInfoDetail>" _
                             & "<RequestItem>OpenApi</RequestItem>" _
                             & "<OperatorInfo>" _
                             & "<AuthKey>{0}</AuthKey>" _
                             & "</OperatorInfo>" _
                             & "<LockKey>{1}</LockKey>" _
                             & "{2}" _
                             & "</AppReqSetDeviceInfoDetail>" _
                             , m_AuthKey, m_LockKey, OpenApiXml)
                myLogger.XmlLog("WriteNetworkOpenApi_In", downloadString)
                ' Sent like every other group; the RequestItem value alone selects the OpenAPI
                ' setting.
                Dim responseString As String = m_Req.Request("AppReqSetDeviceInfoDetail", SubjectBoxTypeIndex, PageIndex, downloadString)

                myLogger.XmlLog("WriteNetworkOpenApi_Out", responseString)
                m_Response = responseString

                If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                    log("WriteNetworkOpenApi", True)
                Else
                    Try
                        ' m_Fault is set from a non-ack OpenAPI reply before GetOpenApiError runs.
                        m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        ' エラー時は何もしない
                    End Try
                    log("WriteNetworkOpenApi", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions are logged as failures and return False.
                log("WriteNetworkOpenApi", False)
                Return False
            End Try
        End Function
#End Region

#Region "WriteNetworkRawPort　ネットワーク設定>RawPort 設定を行う"
        ''' <summary>
        ''' ネットワーク設定>RawPort 設定を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkRawPort() As Boolean

            Dim SubjectBoxTypeIndex As Integer = 0
            Dim PageIndex As Integer = 0

            Try
                ' RawPortの設定メッセージ取得
                Dim RawPortXml As String = _
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_RawPort( _
                    DirectCast(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting), _
                    m_MessageNamespace)

                ' The raw-port fragment is nested two levels deep: for a fragment P the body is
                ' <RawPort><PortInfoList>P</PortInfoList></RawPort>. The helper output must
                ' therefore be the list's entries only. This is the only write here that adds two
                ' wrapping elements.
                Dim downloadString As String = String.Format("<AppReqSetDeviceInfoDetail>" _
                             & "<RequestItem>RawPort</RequestItem>" _
                             & "<OperatorInfo>" _
                             & "<AuthKey>{0}</AuthKey>" _
                             & "</OperatorInfo>" _
                             & "<LockKey>{1}</LockKey>" _
                             & "<RawPort><PortInfoList>{2}</PortInfoList></RawPort>" _
                             & "</AppReqSetDeviceInfoDetail>" _
                             , m_AuthKey, m_LockKey, RawPortXml)
                myLogger.XmlLog("WriteNetworkRawPort_In", downloadString)
                ' Sent as RequestItem RawPort; an ack covers the whole port list in one request.
                Dim responseString As String = m_Req.Request("AppReqSetDeviceInfoDetail", SubjectBoxTypeIndex, PageIndex, downloadString)

                myLogger.XmlLog("WriteNetworkRawPort_Out", responseString)
                m_Response = responseString

                If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                    log("WriteNetworkRawPort", True)
                Else
                    Try
                        ' A refused raw-port change leaves its parsed fault in m_Fault.
                        m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        ' エラー時は何もしない
                    End Try
                    log("WriteNetworkRawPort", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions are logged as failures and return False.
                log("WriteNetworkRawPort", False)
                Return False
            End Try
        End Function
#End Region

#Region "WriteNetworkSlp　ネットワーク設定>SLP設定を行う"
        ''' <summary>
        ''' ネットワーク設定>SLP設定を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSlp() As Boolean

            Dim SubjectBoxTypeIndex As Integer = 0
            Dim PageIndex As Integer = 0

            Try
                ' SLP設定メッセージ取得
                Dim SlpXml As String = _
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_Slp( _
                    DirectCast(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting), _
                    m_MessageNamespace)

                ' The SLP fragment is inserted bare after LockKey, under RequestItem Slp.
                Dim downloadString As String = String.Format("<AppReqSetDeviceInfoDetail>" _
                             & "<RequestItem>Slp</RequestItem>" _
                             & "<OperatorInfo>" _
                             & "<AuthKey>{0}</AuthKey>" _
                             & "</OperatorInfo>" _
                             & "<LockKey>{1}</LockKey>" _
                             & "{2}" _
                             & "</AppReqSetDeviceInfoDetail>" _
                             , m_AuthKey, m_LockKey, SlpXml)
                myLogger.XmlLog("WriteNetworkSlp_In", downloadString)
                ' The reply decides the result through the same ack test as the other groups.
                Dim responseString As String = m_Req.Request("AppReqSetDeviceInfoDetail", SubjectBoxTypeIndex, PageIndex, downloadString)

                myLogger.XmlLog("WriteNetworkSlp_Out", responseString)
                m_Response = responseString

                If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                    log("WriteNetworkSlp", True)
                Else
                    Try
                        ' m_Fault is set from a non-ack SLP reply before GetOpenApiError runs.
                        m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        ' エラー時は何もしない
                    End Try
                    log("WriteNetworkSlp", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions are logged as failures and return False.
                log("WriteNetworkSlp", False)
                Return False
            End Try
        End Function
#End Region

#Region "WriteNetworkSmime　ネットワーク設定>Smimeの設定を行う"
        ''' <summary>
        ''' ネットワーク設定>Smimeの設定を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkSmime() As Boolean

            Dim SubjectBoxTypeIndex As Integer = 0
            Dim PageIndex As Integer = 0

            ' The S/MIME helper is the only one in this file that takes a third argument, the
            ' IsPkiMode value from the permanent security setting. A Nothing in that chain raises
            ' an exception, which is caught below.
            Try
                ' Smimeの設定メッセージ取得
                Dim SmimeXml As String = _
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetDeviceNetworkSetting_Smime( _
                    DirectCast(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting), _
                    m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)

                ' The S/MIME fragment is inserted bare after LockKey, under RequestItem Smime.
                Dim downloadString As String = String.Format("<AppReqSetDeviceInfoDetail>" _
                             & "<RequestItem>Smime</RequestItem>" _
                             & "<OperatorInfo>" _
                             & "<AuthKey>{0}</AuthKey>" _
                             & "</OperatorInfo>" _
                             & "<LockKey>{1}</LockKey>" _
                             & "{2}" _
                             & "</AppReqSetDeviceInfoDetail>" _
                             , m_AuthKey, m_LockKey, SmimeXml)
                myLogger.XmlLog("WriteNetworkSmime_In", downloadString)
                ' Sent with the same keys and indices as every other group in this file.
                Dim responseString As String = m_Req.Request("AppReqSetDeviceInfoDetail", SubjectBoxTypeIndex, PageIndex, downloadString)

                myLogger.XmlLog("WriteNetworkSmime_Out", responseString)
                m_Response = responseString

                If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                    log("WriteNetworkSmime", True)
                Else
                    Try
                        ' A refused S/MIME change leaves its parsed fault in m_Fault.
                        m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        ' エラー時は何もしない
                    End Try
                    log("WriteNetworkSmime", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions, including a failure while reading the PKI mode, are logged as
                ' failures and return False.
                log("WriteNetworkSmime", False)
                Return False
            End Try
        End Function
#End Region

#End Region

    End Class

End Namespace
