' Writes the network settings held in the target device's admin data to the device, one setting
' group per method, and appends new user-authentication entries with one request per user. Each
' network method follows the same path: a CMessageUtility builder turns m_targetDevice's
' NetworkSetting into an XML fragment. The fragment goes into an AppReqSetDeviceInfoDetail
' envelope with m_AuthKey and m_LockKey, and m_Req.Request sends it. The request and reply are
' both written to the XML log. The raw reply is kept in m_Response, and a reply without an ack
' fills m_Fault before the method returns False. The auth key and lock key are read from the
' instance at call time and sent as they stand, so they need usable values before any of these
' methods runs.
Imports DRADEVIO.OpenAPISDK.BaseLayer.Authentication
Imports DRADEVIO.OpenAPISDK.BaseLayer.Protocol
Imports DRADEVIO.OpenAPISDK.BaseLayer.Soap
Imports DRADEVIO.OpenAPISDK.BaseLayer.Imaging
Imports DRADEVIO.OpenAPISDK.BaseLayer.Management
Imports DRADEVIO.bt.psa.v4.SdkLibV422.ComOptionDevice
Imports DRADEVIO.bt.psa.v4.SdkLibV422.ComOptionData
Imports DRADEVIO.bt.psa.v4.SdkLibV422.ComSequence.Function
Imports DRADEVIO.bt.psa.v4.SdkLibV422.ComSequence.Function.BaseFunc
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Common
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Define
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV422.ComOptionDevice.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV422.ComOptionData.Common
Imports System.Drawing

Namespace SdkLibV422.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Class variable"
        '-----------------------------------------------------------------------
        ' Class variable
        '-----------------------------------------------------------------------

#End Region 'Class variable

#Region "End sequence management system network settings"
        '-----------------------------------------------------------------------
        ' End sequence management system network settings
        '-----------------------------------------------------------------------

#Region "Network fax set"


        ''' <summary>
        ''' Writo NetworkFax
        ''' </summary>
        ''' <returns>Result</returns>
        Public Function WriteNetworkSetting_NetworkFax() As Boolean

            'HTTPタイムアウト値(AppProtocol)
            Dim iTimeout As Integer = 0
            'HTTPタイムアウト値(ImgProtocol)
            Dim iImgTimeout As Integer = 0

            ' Building the fragment, sending and parsing the reply all happen inside this Try. A
            ' missing setting object, a failed send or an unreadable reply therefore ends in a
            ' False return instead of an exception reaching the caller.
            Try
                '受信メッセージ
                Dim sResMsg As String
                'データ作成。
                Dim sSnmpSetting As String = CMessageUtility.GetDeviceNetworkSetting_NetworkFax(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                '送信メッセージを作成。
                Dim sRequestMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>NetworkFax</RequestItem>" & _
                                                          "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                          "<LockKey>{1}</LockKey>" & _
                                                          "{2}" & _
                                                          "</AppReqSetDeviceInfoDetail>", _
                                                          m_AuthKey, _
                                                          m_LockKey, _
                                                          sSnmpSetting)
                ' The request is logged before it is sent and the reply after it comes back, so
                ' each call leaves an _In/_Out pair in the XML log under the method's own tag
                ' prefix.
                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_In", sRequestMsg)
                'リクエストメソッドを実行する。
                sResMsg = m_Req.Request("AppReqSetDeviceInfoDetail", iTimeout, iImgTimeout, sRequestMsg)
                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_Out", sResMsg)
                ' m_Response is overwritten with the raw reply whether or not the device
                ' acknowledged it. If Request throws, this line is not reached and m_Response
                ' keeps the reply from the previous call.
                m_Response = sResMsg

                ' 戻り値判定。
                If CMessageUtility.IsAck(sResMsg, m_MessageNamespace) Then
                Else
                    'エラー内容を取得
                    Try
                        ' If GetFault throws, this assignment does not happen and GetOpenApiError
                        ' is skipped, so m_Fault keeps whatever it held before. The empty Catch
                        ' below then lets the method still report False.
                        m_Fault = CMessageUtility.GetFault(sResMsg, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    ' A reply without an ack is reported only through this return value and
                    ' m_Fault. This method makes no log(...) call on any outcome, so the XML log
                    ' entries are its only trace.
                    Return False
                End If

            Catch ex As Exception
                ' The exception is written to the XML log here, so a False return can be traced
                ' to a call that never completed rather than a device rejection.
                myLogger.XmlLog("WriteNetworkSetting_NetworkFax_Exception", ex.ToString())
                ' Returning False here keeps the exception from reaching the caller, so the caller
                ' cannot tell a thrown exception from a device rejection by the return value
                ' alone.
                Return False
            End Try
            ' Reached only when IsAck returned True for the reply.
            Return True
        End Function

#End Region 'Network fax set

#Region "Network Ntp set"

        ''' <summary>
        ''' Writo NetworkNtp
        ''' </summary>
        ''' <returns>Result</returns>
        Public Function WriteNetworkNtp() As Boolean
            ' Method name
            Const METHOD_NAME As String = "WriteNetworkNtp"


            'HTTPタイムアウト値(AppProtocol)
            Dim iTimeout As Integer = 0
            'HTTPタイムアウト値(ImgProtocol)
            Dim iImgTimeout As Integer = 0

            ' The request has the same shape as the fax write, with Ntp as the RequestItem and the
            ' fragment from GetDeviceNetworkSetting_Ntp. Here both outcomes are also recorded
            ' through log with METHOD_NAME, so the result appears in the regular log as well as
            ' the XML log.
            Try
                '受信メッセージ
                Dim sResMsg As String
                'データ作成。
                Dim sNetworkNptSetting As String = CMessageUtility.GetDeviceNetworkSetting_Ntp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                '送信メッセージを作成。
                Dim sRequestMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Ntp</RequestItem>" & _
                                                          "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                          "<LockKey>{1}</LockKey>" & _
                                                          "{2}" & _
                                                          "</AppReqSetDeviceInfoDetail>", _
                                                          m_AuthKey, _
                                                          m_LockKey, _
                                                          sNetworkNptSetting)
                ' The logged request includes the auth key and lock key exactly as they are placed
                ' in the envelope.
                myLogger.XmlLog("WriteNetworkNtp_In", sRequestMsg)
                'リクエストメソッドを実行する。
                sResMsg = m_Req.Request("AppReqSetDeviceInfoDetail", iTimeout, iImgTimeout, sRequestMsg)
                myLogger.XmlLog("WriteNetworkNtp_Out", sResMsg)
                m_Response = sResMsg

                ' 戻り値判定。
                If CMessageUtility.IsAck(sResMsg, m_MessageNamespace) Then
                    ' log receives True only on an acknowledged reply; every other exit passes
                    ' False.
                    log(METHOD_NAME, True)
                Else
                    'エラー内容を取得
                    Try
                        ' A fault is parsed only on the path without an ack. A reply that is
                        ' neither an ack nor a readable fault still ends in the False return two
                        ' lines below.
                        m_Fault = CMessageUtility.GetFault(sResMsg, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(METHOD_NAME, False)
                    Return False
                End If

            Catch ex As Exception
                ' Any exception lands here and is logged as a plain failure without the exception
                ' text, including one raised while building the NTP fragment from NetworkSetting.
                log(METHOD_NAME, False)
                Return False
            End Try
            ' True means the device acknowledged the Ntp request, and m_Response holds that
            ' acknowledgement.
            Return True
        End Function

#End Region 'Network Ntp set

#Region "Network OpenApi set"
        ''' <summary>
        ''' Writo NetworkOpenApi
        ''' </summary>
        ''' <returns>Result</returns>
        Public Function WriteNetworkOpenApi() As Boolean
            ' Method name
            Const METHOD_NAME As String = "WriteNetworkOpenApi"


            'HTTPタイムアウト値(AppProtocol)
            Dim iTimeout As Integer = 0
            'HTTPタイムアウト値(ImgProtocol)
            Dim iImgTimeout As Integer = 0

            ' The fragment from GetDeviceNetworkSetting_OpenApi is inserted into the envelope with
            ' no element of its own. Any element structure for OpenApi after LockKey comes
            ' entirely from that builder's output.
            Try
                '受信メッセージ
                Dim sResMsg As String
                'データ作成。
                Dim sSnmpSetting As String = CMessageUtility.GetDeviceNetworkSetting_OpenApi(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                '送信メッセージを作成。
                Dim sRequestMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>OpenApi</RequestItem>" & _
                                                          "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                          "<LockKey>{1}</LockKey>" & _
                                                          "{2}" & _
                                                          "</AppReqSetDeviceInfoDetail>", _
                                                          m_AuthKey, _
                                                          m_LockKey, _
                                                          sSnmpSetting)
                myLogger.XmlLog("WriteNetworkOpenApi_In", sRequestMsg)
                'リクエストメソッドを実行する。
                sResMsg = m_Req.Request("AppReqSetDeviceInfoDetail", iTimeout, iImgTimeout, sRequestMsg)
                myLogger.XmlLog("WriteNetworkOpenApi_Out", sResMsg)
                ' A caller can read m_Response after this method returns to inspect the device's
                ' full reply, in both the success and the failure case.
                m_Response = sResMsg

                ' 戻り値判定。
                If CMessageUtility.IsAck(sResMsg, m_MessageNamespace) Then
                    log(METHOD_NAME, True)
                Else
                    'エラー内容を取得
                    Try
                        m_Fault = CMessageUtility.GetFault(sResMsg, m_MessageNamespace)
                        ' GetOpenApiError runs only after m_Fault has been assigned from this
                        ' reply.
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(METHOD_NAME, False)
                    Return False
                End If

            Catch ex As Exception
                log(METHOD_NAME, False)
                ' Exceptions are logged under METHOD_NAME with False, the same entry a device
                ' rejection produces.
                Return False
            End Try
            Return True
        End Function
#End Region 'Network OpenApi set 

#Region "Network RawPort set"
        ''' <summary>
        ''' Write NetworkRawPort
        ''' </summary>
        ''' <returns>Result</returns>
        Public Function WriteNetworkRawPort() As Boolean
            ' Method name
            Const METHOD_NAME As String = "WriteNetworkRawPort"


            'HTTPタイムアウト値(AppProtocol)
            Dim iTimeout As Integer = 0
            'HTTPタイムアウト値(ImgProtocol)
            Dim iImgTimeout As Integer = 0

            ' Unlike the fax, NTP and OpenApi writes, the envelope here supplies the RawPort and
            ' PortInfoList elements itself, and the builder's string goes inside PortInfoList. For
            ' example, a builder result of two port entries, A and B, is sent as
            ' <RawPort><PortInfoList>AB</PortInfoList></RawPort> immediately after LockKey.
            Try
                '受信メッセージ
                Dim sResMsg As String
                'データ作成。
                Dim sSnmpSetting As String = CMessageUtility.GetDeviceNetworkSetting_RawPort(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                '送信メッセージを作成。
                Dim sRequestMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>RawPort</RequestItem>" & _
                                                          "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                          "<LockKey>{1}</LockKey><RawPort><PortInfoList>{2}</PortInfoList></RawPort></AppReqSetDeviceInfoDetail>", _
                                                          m_AuthKey, _
                                                          m_LockKey, _
                                                          sSnmpSetting)
                ' The XML log shows the fully wrapped RawPort request, so it is the place to check
                ' how the port list was nested.
                myLogger.XmlLog("WriteNetworkRawPort_In", sRequestMsg)
                'リクエストメソッドを実行する。
                sResMsg = m_Req.Request("AppReqSetDeviceInfoDetail", iTimeout, iImgTimeout, sRequestMsg)
                myLogger.XmlLog("WriteNetworkRawPort_Out", sResMsg)
                ' The reply is stored before the ack check, so m_Response reflects this call even
                ' when the call returns False.
                m_Response = sResMsg

                ' 戻り値判定。
                If CMessageUtility.IsAck(sResMsg, m_MessageNamespace) Then
                    log(METHOD_NAME, True)
                Else
                    'エラー内容を取得
                    Try
                        m_Fault = CMessageUtility.GetFault(sResMsg, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(METHOD_NAME, False)
                    ' On rejection, both m_Fault and the log entry are updated before returning.
                    Return False
                End If

            Catch ex As Exception
                log(METHOD_NAME, False)
                Return False
            End Try
            ' Reached only after an ack.
            Return True
        End Function
#End Region 'Network RawPort set 

#Region "End Network Slp set"
        ''' <summary>
        ''' Write NetworkSlp
        ''' </summary>
        ''' <returns>Result</returns>
        Public Function WriteNetworkSlp() As Boolean
            ' Method name
            Const METHOD_NAME As String = "WriteNetworkSlp"


            'HTTPタイムアウト値(AppProtocol)
            Dim iTimeout As Integer = 0
            'HTTPタイムアウト値(ImgProtocol)
            Dim iImgTimeout As Integer = 0

            ' The Slp fragment is inserted with no element of its own, like the OpenApi write, and
            ' the request otherwise follows the shared envelope.
            Try
                '受信メッセージ
                Dim sResMsg As String
                'データ作成。
                Dim sSnmpSetting As String = CMessageUtility.GetDeviceNetworkSetting_Slp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                '送信メッセージを作成。
                Dim sRequestMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Slp</RequestItem>" & _
                                                          "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                          "<LockKey>{1}</LockKey>" & _
                                                          "{2}" & _
                                                          "</AppReqSetDeviceInfoDetail>", _
                                                          m_AuthKey, _
                                                          m_LockKey, _
                                                          sSnmpSetting)
                myLogger.XmlLog("WriteNetworkSlp_In", sRequestMsg)
                'リクエストメソッドを実行する。
                sResMsg = m_Req.Request("AppReqSetDeviceInfoDetail", iTimeout, iImgTimeout, sRequestMsg)
                myLogger.XmlLog("WriteNetworkSlp_Out", sResMsg)
                ' m_Response now holds the Slp reply, replacing the reply from any earlier write
                ' in this class.
                m_Response = sResMsg

                ' 戻り値判定。
                If CMessageUtility.IsAck(sResMsg, m_MessageNamespace) Then
                    log(METHOD_NAME, True)
                Else
                    'エラー内容を取得
                    Try
                        m_Fault = CMessageUtility.GetFault(sResMsg, m_MessageNamespace)
                        ' Failures inside GetFault or GetOpenApiError are swallowed, so they
                        ' cannot change the False result.
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(METHOD_NAME, False)
                    Return False
                End If

            Catch ex As Exception
                log(METHOD_NAME, False)
                ' The exception path and the rejection path both return False with the same log
                ' entry.
                Return False
            End Try
            Return True
        End Function
#End Region 'End Network Slp set

#Region "Network Smime set"
        ''' <summary>
        ''' Write NetworkSmime
        ''' </summary>
        ''' <returns>Result</returns>
        Public Function WriteNetworkSmime() As Boolean
            ' Method name
            Const METHOD_NAME As String = "WriteNetworkSmime"

            'HTTPタイムアウト値(AppProtocol)
            Dim iTimeout As Integer = 0
            'HTTPタイムアウト値(ImgProtocol)
            Dim iImgTimeout As Integer = 0

            ' The Smime fragment from GetDeviceNetworkSetting_Smime is placed directly after
            ' LockKey with no element of its own.
            Try
                '受信メッセージ
                Dim sResMsg As String
                'データ作成。
                Dim sSnmpSetting As String = CMessageUtility.GetDeviceNetworkSetting_Smime(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                '送信メッセージを作成。
                Dim sRequestMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Smime</RequestItem>" & _
                                                          "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                          "<LockKey>{1}</LockKey>" & _
                                                          "{2}" & _
                                                          "</AppReqSetDeviceInfoDetail>", _
                                                          m_AuthKey, _
                                                          m_LockKey, _
                                                          sSnmpSetting)
                myLogger.XmlLog("WriteNetworkSmime_In", sRequestMsg)
                'リクエストメソッドを実行する。
                sResMsg = m_Req.Request("AppReqSetDeviceInfoDetail", iTimeout, iImgTimeout, sRequestMsg)
                myLogger.XmlLog("WriteNetworkSmime_Out", sResMsg)
                ' This is kept as the latest raw device reply for callers that need more than the
                ' Boolean.
                m_Response = sResMsg

                ' 戻り値判定。
                If CMessageUtility.IsAck(sResMsg, m_MessageNamespace) Then
                    log(METHOD_NAME, True)
                Else
                    'エラー内容を取得
                    Try
                        ' m_Fault is assigned only when the reply was not an ack; an acknowledged
                        ' call leaves any earlier fault value in place.
                        m_Fault = CMessageUtility.GetFault(sResMsg, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(METHOD_NAME, False)
                    Return False
                End If

            Catch ex As Exception
                log(METHOD_NAME, False)
                Return False
            End Try
            ' True only after IsAck accepted the reply.
            Return True
        End Function
#End Region 'Network Smime set

#Region "Network Snmp setting set"
        ''' <summary>
        ''' Writo NetworkSnmpSetting
        ''' </summary>
        ''' <returns>Result</returns>
        Public Function WriteNetworkSnmpSetting() As Boolean
            ' Method name
            Const METHOD_NAME As String = "WriteNetworkSnmpSetting"


            'HTTPタイムアウト値(AppProtocol)
            Dim iTimeout As Integer = 0
            'HTTPタイムアウト値(ImgProtocol)
            Dim iImgTimeout As Integer = 0

            ' The SNMP builder is the only builder in these network writes that also takes the
            ' result of PermanentSetting.Security.IsSerurityLevelHigh(). The same NetworkSetting
            ' can therefore produce a different fragment depending on the security state held for
            ' the device. The envelope wraps the result in a Snmp element.
            Try
                '受信メッセージ
                Dim sResMsg As String
                'データ作成。
                Dim sSnmpSetting As String = CMessageUtility.GetDeviceNetworkSetting_Snmp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh())
                '送信メッセージを作成。
                Dim sRequestMsg As String = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                                          "<RequestItem>Snmp</RequestItem>" & _
                                                          "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                          "<LockKey>{1}</LockKey>" & _
                                                          "<Snmp>{2}</Snmp>" & _
                                                          "</AppReqSetDeviceInfoDetail>", _
                                                          m_AuthKey, _
                                                          m_LockKey, _
                                                          sSnmpSetting)
                ' The logged request is the final XML after the Snmp element has been added around
                ' the builder's output.
                myLogger.XmlLog("WriteNetworkSnmpSetting_In", sRequestMsg)
                'リクエストメソッドを実行する。

                sResMsg = m_Req.Request("AppReqSetDeviceInfoDetail", iTimeout, iImgTimeout, sRequestMsg)
                myLogger.XmlLog("WriteNetworkSnmpSetting_Out", sResMsg)
                ' m_Response is stored before the ack is checked, so a rejected SNMP write still
                ' leaves its reply there.
                m_Response = sResMsg

                ' 戻り値判定。
                If CMessageUtility.IsAck(sResMsg, m_MessageNamespace) Then
                    log(METHOD_NAME, True)
                Else
                    'エラー内容を取得
                    Try
                        m_Fault = CMessageUtility.GetFault(sResMsg, m_MessageNamespace)
                        ' GetOpenApiError runs only after m_Fault has been set from the SNMP
                        ' reply.
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(METHOD_NAME, False)
                    Return False
                End If
            Catch ex As Exception
                ' An exception raised while reading the Security object or calling
                ' IsSerurityLevelHigh also ends up here, because that call sits inside the Try.
                log(METHOD_NAME, False)
                Return False
            End Try
            ' True means the device acknowledged the Snmp request.
            Return True
        End Function

#End Region 'Network Snmp setting set

#Region "Network TcpipGeneral set"
        ''' <summary>
        ''' Writo NetworkTcpipGeneral
        ''' </summary>
        ''' <returns>Result</returns>
        Public Function WriteNetworkTcpipGeneral() As Boolean
            ' Method name
            Const METHOD_NAME As String = "WriteNetworkTcpipGeneral"


            'HTTPタイムアウト値(AppProtocol)
            Dim iTimeout As Integer = 0
            'HTTPタイムアウト値(ImgProtocol)
            Dim iImgTimeout As Integer = 0

            ' This fragment is built from two sources: the NetworkSetting of DeviceData and the
            ' NetworkSetting of DeviceDataB02. If DeviceDataB02 or its nested setting is Nothing,
            ' the member access throws inside this Try and the method returns False.
            Try
                '受信メッセージ
                Dim sResMsg As String
                Dim sTcpipGeneralSetting As String
                'データ作成。
                sTcpipGeneralSetting = CMessageUtility.GetDeviceNetworkSetting_TcpipGeneral(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                '送信メッセージを作成。
                Dim sRequestMsg As String = String.Format("<AppReqSetDeviceInfoDetail>" & _
                                                          "<RequestItem>TcpipGeneral</RequestItem>" & _
                                                          "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                          "<LockKey>{1}</LockKey>" & _
                                                          "<TcpipGeneral>{2}</TcpipGeneral>" & _
                                                          "</AppReqSetDeviceInfoDetail>", _
                                                          m_AuthKey, _
                                                          m_LockKey, _
                                                          sTcpipGeneralSetting)
                ' The envelope wraps the combined fragment in a TcpipGeneral element, and the
                ' logged request shows it that way.
                myLogger.XmlLog("WriteNetworkTcpipGeneral_In", sRequestMsg)
                'リクエストメソッドを実行する。
                sResMsg = m_Req.Request("AppReqSetDeviceInfoDetail", iTimeout, iImgTimeout, sRequestMsg)
                myLogger.XmlLog("WriteNetworkTcpipGeneral_Out", sResMsg)
                ' The stored reply belongs to the TcpipGeneral request, even when that request
                ' failed.
                m_Response = sResMsg

                ' 戻り値判定。
                If CMessageUtility.IsAck(sResMsg, m_MessageNamespace) Then
                    log(METHOD_NAME, True)
                Else
                    'エラー内容を取得
                    Try
                        m_Fault = CMessageUtility.GetFault(sResMsg, m_MessageNamespace)
                        ' GetOpenApiError runs only after the TcpipGeneral fault has been
                        ' assigned.
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(METHOD_NAME, False)
                    Return False
                End If

            Catch ex As Exception
                ' Failures while reading either device data object are logged here the same way as
                ' send failures.
                log(METHOD_NAME, False)
                Return False
            End Try
            Return True
        End Function

#End Region 'Network TcpipGeneral set

#Region "Network TcpSocket set"
        ''' <summary>
        ''' Writo NetworkTcpSocket
        ''' </summary>
        ''' <returns>Result</returns>
        Public Function WriteNetworkTcpSocket() As Boolean
            ' Method name
            Const METHOD_NAME As String = "WriteNetworkTcpSocket"


            'HTTPタイムアウト値(AppProtocol)
            Dim iTimeout As Integer = 0
            'HTTPタイムアウト値(ImgProtocol)
            Dim iImgTimeout As Integer = 0

            ' The TcpSocket fragment is inserted directly after LockKey with no element of its
            ' own.
            Try
                '受信メッセージ
                Dim sResMsg As String
                'データ作成。
                Dim sSnmpSetting As String = CMessageUtility.GetDeviceNetworkSetting_TcpSocket(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                '送信メッセージを作成。
                Dim sRequestMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>TcpSocket</RequestItem>" & _
                                                          "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                          "<LockKey>{1}</LockKey>" & _
                                                          "{2}" & _
                                                          "</AppReqSetDeviceInfoDetail>", _
                                                          m_AuthKey, _
                                                          m_LockKey, _
                                                          sSnmpSetting)
                myLogger.XmlLog("WriteNetworkTcpSocket_In", sRequestMsg)
                'リクエストメソッドを実行する。
                sResMsg = m_Req.Request("AppReqSetDeviceInfoDetail", iTimeout, iImgTimeout, sRequestMsg)
                myLogger.XmlLog("WriteNetworkTcpSocket_Out", sResMsg)
                ' m_Response now holds the TcpSocket reply.
                m_Response = sResMsg

                ' 戻り値判定。
                If CMessageUtility.IsAck(sResMsg, m_MessageNamespace) Then
                    log(METHOD_NAME, True)
                Else
                    'エラー内容を取得
                    Try
                        m_Fault = CMessageUtility.GetFault(sResMsg, m_MessageNamespace)
                        ' Only the reply without an ack reaches this fault extraction; parse
                        ' errors here are ignored.
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(METHOD_NAME, False)
                    Return False
                End If

            Catch ex As Exception
                ' An exception gives the same False and log entry as a rejection.
                log(METHOD_NAME, False)
                Return False
            End Try
            Return True
        End Function
#End Region 'Network TcpSocket set

#Region "Network WebService set"
        ''' <summary>
        ''' Write NetworkWebService
        ''' </summary>
        ''' <returns>Result</returns>
        Public Function WriteNetworkWebService() As Boolean
            ' Method name
            Const METHOD_NAME As String = "WriteNetworkWebService"


            'HTTPタイムアウト値(AppProtocol)
            Dim iTimeout As Integer = 0
            'HTTPタイムアウト値(ImgProtocol)
            Dim iImgTimeout As Integer = 0

            ' The WebService fragment goes directly after LockKey with no element of its own, so
            ' its outer structure comes from GetDeviceNetworkSetting_WebService.
            Try
                '受信メッセージ
                Dim sResMsg As String
                'データ作成。
                Dim sSnmpSetting As String = CMessageUtility.GetDeviceNetworkSetting_WebService(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                '送信メッセージを作成。
                Dim sRequestMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WebService</RequestItem>" & _
                                                          "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                          "<LockKey>{1}</LockKey>" & _
                                                          "{2}" & _
                                                          "</AppReqSetDeviceInfoDetail>", _
                                                          m_AuthKey, _
                                                          m_LockKey, _
                                                          sSnmpSetting)
                myLogger.XmlLog("WriteNetworkWebService_In", sRequestMsg)
                'リクエストメソッドを実行する。
                sResMsg = m_Req.Request("AppReqSetDeviceInfoDetail", iTimeout, iImgTimeout, sRequestMsg)
                myLogger.XmlLog("WriteNetworkWebService_Out", sResMsg)
                ' The raw reply is stored whatever the outcome, for callers that inspect it after
                ' a False return.
                m_Response = sResMsg

                ' 戻り値判定。
                If CMessageUtility.IsAck(sResMsg, m_MessageNamespace) Then
                    log(METHOD_NAME, True)
                Else
                    'エラー内容を取得
                    Try
                        m_Fault = CMessageUtility.GetFault(sResMsg, m_MessageNamespace)
                        ' GetOpenApiError runs only after m_Fault has been assigned.
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(METHOD_NAME, False)
                    Return False
                End If

            Catch ex As Exception
                ' Exceptions are logged under METHOD_NAME as failures, without the exception text.
                log(METHOD_NAME, False)
                Return False
            End Try
            Return True
        End Function

#End Region 'Network WebService set

#Region "Network WindowsNetwork set"
        ''' <summary>
        ''' Write NetworkWindowsNetwork
        ''' </summary>
        ''' <returns>Result</returns>
        Public Function WriteNetworkWindowsNetwork() As Boolean
            ' Method name
            Const METHOD_NAME As String = "WriteNetworkWindowsNetwork"


            'HTTPタイムアウト値(AppProtocol)
            Dim iTimeout As Integer = 0
            'HTTPタイムアウト値(ImgProtocol)
            Dim iImgTimeout As Integer = 0

            ' The envelope wraps this fragment in a WindowsNetwork element, as the Snmp and
            ' TcpipGeneral writes do with theirs, so the builder's string goes inside that
            ' element.
            Try
                '受信メッセージ
                Dim sResMsg As String
                'データ作成。
                Dim sSnmpSetting As String = CMessageUtility.GetDeviceNetworkSetting_WindowsNetwork(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                '送信メッセージを作成。
                Dim sRequestMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WindowsNetwork</RequestItem>" & _
                                                          "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                          "<LockKey>{1}</LockKey>" & _
                                                          "<WindowsNetwork>{2}</WindowsNetwork>" & _
                                                          "</AppReqSetDeviceInfoDetail>", _
                                                          m_AuthKey, _
                                                          m_LockKey, _
                                                          sSnmpSetting)
                myLogger.XmlLog("WriteNetworkWindowsNetwork_In", sRequestMsg)
                'リクエストメソッドを実行する。
                sResMsg = m_Req.Request("AppReqSetDeviceInfoDetail", iTimeout, iImgTimeout, sRequestMsg)
                myLogger.XmlLog("WriteNetworkWindowsNetwork_Out", sResMsg)
                ' m_Response holds the WindowsNetwork reply from this point, including on
                ' rejection.
                m_Response = sResMsg

                ' 戻り値判定。
                If CMessageUtility.IsAck(sResMsg, m_MessageNamespace) Then
                    log(METHOD_NAME, True)
                Else
                    'エラー内容を取得
                    Try
                        m_Fault = CMessageUtility.GetFault(sResMsg, m_MessageNamespace)
                        ' If either fault call throws, the method still returns False through the
                        ' lines below.
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log(METHOD_NAME, False)
                    Return False
                End If

            Catch ex As Exception
                log(METHOD_NAME, False)
                Return False
            End Try
            ' Reached only after an acknowledged WindowsNetwork request.
            Return True
        End Function

#End Region 'Network WindowsNetwork set
#Region "Network Webdav set"
        ''' <summary>
        ''' Write NetworkWebDav
        ''' </summary>
        ''' <returns>Result</returns>
        Public Function WriteNetworkWebDav() As Boolean

            'HTTPタイムアウト値(AppProtocol)
            Dim iTimeout As Integer = 0
            'HTTPタイムアウト値(ImgProtocol)
            Dim iImgTimeout As Integer = 0

            ' There is no METHOD_NAME constant here; the name is passed to log as a literal in
            ' three places, so renaming the method means changing all three strings.
            Try
                '受信メッセージ
                Dim sResMsg As String
                'データ作成。
                Dim sSnmpSetting As String = CMessageUtility.GetDeviceNetworkSetting_WebDav(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                '送信メッセージを作成。
                Dim sRequestMsg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WebDav</RequestItem>" & _
                                                          "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                          "<LockKey>{1}</LockKey>" & _
                                                          "{2}" & _
                                                          "</AppReqSetDeviceInfoDetail>", _
                                                          m_AuthKey, _
                                                          m_LockKey, _
                                                          sSnmpSetting)
                myLogger.XmlLog("WriteNetworkWebDav_In", sRequestMsg)
                'リクエストメソッドを実行する。
                sResMsg = m_Req.Request("AppReqSetDeviceInfoDetail", iTimeout, iImgTimeout, sRequestMsg)
                myLogger.XmlLog("WriteNetworkWebDav_Out", sResMsg)
                ' The WebDav reply replaces any earlier m_Response value.
                m_Response = sResMsg

                ' 戻り値判定。
                If CMessageUtility.IsAck(sResMsg, m_MessageNamespace) Then
                    log("WriteNetworkWebDav", True)
                Else
                    'エラー内容を取得
                    Try
                        m_Fault = CMessageUtility.GetFault(sResMsg, m_MessageNamespace)
                        ' GetOpenApiError runs only after m_Fault has been assigned.
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkWebDav", False)
                    Return False
                End If

            Catch ex As Exception
                log("WriteNetworkWebDav", False)
                ' The exception path uses the same literal name and the same False result as a
                ' rejection.
                Return False
            End Try
            Return True
        End Function

#End Region 'Network Webdav set


#End Region 'End sequence management system network settings


#Region "End user authentication setting"
        ''' <summary>
        ''' WriteUserAuthSettingForAppend
        ''' </summary>
        ''' <param name="_UserInfoCollection">List of user information</param>
        ''' <param name="_AuthMode">Authentication scheme</param>
        ''' <returns>True when successful</returns>
        Public Function WriteUserAuthSettingForAppend(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As CAuthMode) As Boolean

            '操作権限によって実行可否を分岐するため、ユーザー情報が存在しない場合はSKIP
            If Not isSupportUser() Then
                ' A True return here means no request was sent, not that any user was stored; the
                ' return value alone does not separate this skip from a successful append.
                Return True
            ElseIf _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                ' A collection that is Nothing or has no entries is also treated as success, with
                ' no request sent.
                Return True
            End If

            'HTTPタイムアウト値(AppProtocol)
            Dim iTimeout As Integer = 0
            'HTTPタイムアウト値(ImgProtocol)
            Dim iImgTimeout As Integer = 1000

            '自動登録(無条件)
            Dim bAuto As Boolean = True
            '上書き禁止
            Dim bOverWrite As Boolean = False
            'オートナンバーの数
            Dim iAutoNoNum As Integer = 0

            ' One AppReqSetUserAuthSetting request is sent per appended user, in collection order,
            ' and the loop stops at the first rejected user. Users before that one stay written on
            ' the device, and users after it are never sent. For example, flags [Appended, another
            ' flag, Appended] lead to two requests. If the second is rejected, the first user
            ' already holds its device AuthNo and the method returns False.
            Try


                '受信メッセージ
                Dim sResMsg As String

                'User情報分ループを行う
                For i As Integer = 0 To _UserInfoCollection.Count - 1

                    ' The loop bound is taken from Count once, when the loop starts, and each pass
                    ' reads Item(i) by index, so the collection must keep its size while the loop
                    ' runs.
                    Dim userInfo As CUserInfo = _UserInfoCollection.Item(i)

                    '追加対象のユーザー情報以外は処理をSKIP
                    If userInfo.EditFlag <> CEnumDefine.EEditFlag.Appended Then
                        ' Entries with any flag other than Appended are skipped without a request
                        ' and without any change to their AuthNo.
                        Continue For
                    End If

                    '追加時、AuthNoはサークルでセットした値に処理パフォーマンスは問わず、このタイミングで実採番を行わない
                    userInfo.AuthUserSetting.AuthNo = "0"

                    'メッセージパラメータ作成
                    Dim strAuthUserSetting As String = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))

                    '送信メッセージを作成。
                    Dim sRequestMsg As String = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", _
                                    m_AuthKey, _
                                    bAuto.ToString.ToLower, _
                                    bOverWrite.ToString.ToLower, _
                                    m_LockKey, _
                                    strAuthUserSetting)


                    ' CreateCondition carries Auto as true and OverWrite as false.
                    ' Boolean.ToString gives "True" and "False", and ToLower turns them into the
                    ' lowercase true and false written into the XML. The logged request shows the
                    ' AuthNo of "0" that is sent for the new user.
                    myLogger.XmlLog("WriteUserAuthSettingForAppend_In", sRequestMsg)
                    'リクエストメソッドを実行する。
                    sResMsg = m_Req.Request("AppReqSetUserAuthSetting", iTimeout, iImgTimeout, sRequestMsg)
                    myLogger.XmlLog("WriteUserAuthSettingForAppend_Out", sResMsg)
                    ' m_Response is overwritten on each pass, so after the loop it holds the reply
                    ' for the last user that was sent.
                    m_Response = sResMsg

                    ' 戻り値判定。
                    If CMessageUtility.IsAck(sResMsg, m_MessageNamespace) Then
                        ' On an ack, the number that GetAuthNo reads from the reply replaces the
                        ' "0" sent in the request, and it is written back into the caller's
                        ' CUserInfo object. A rejected user keeps the AuthNo of "0".
                        userInfo.AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(sResMsg, m_MessageNamespace)
                        iAutoNoNum += 1
                        ' The log entry uses the name RegistUserAuthSetting plus the user's name,
                        ' not this method's name, so search the log under that tag.
                        log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)
                    Else
                        'エラー内容を取得
                        Try
                            m_Fault = CMessageUtility.GetFault(sResMsg, m_MessageNamespace)
                            ' GetOpenApiError runs only after m_Fault has been assigned from the
                            ' rejected user's reply.
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        Dim ErrorDetails As String = ""
                        If Not m_Fault Is Nothing Then
                            ErrorDetails = m_Fault.detail.Result.ErrorDetails
                        End If

                        '終了
                        log("RegistUserAuthSetting", False, userInfo.AuthUserSetting.UserName)
                        ' Returning here leaves the remaining users unsent. Users accepted earlier
                        ' in this call are not removed, and they keep their newly assigned AuthNo
                        ' values.
                        Return False
                    End If
                Next

                ' True here means every Appended user in the collection received an ack, or that
                ' the collection held no Appended users.
                Return True

            Catch ex As Exception
                ' An exception is logged with the text Exception in place of a user name, so the
                ' log does not identify which user was being processed. As with a rejection, users
                ' accepted before the exception keep their new AuthNo.
                log("RegistUserAuthSetting", False, "Exception")
                Return False

            End Try
        End Function

#End Region 'End user authentication setting


    End Class
End Namespace
