' Reads a device's network settings one category at a time through the AppReqGetDeviceInfoDetail
' request and writes each parsed reply into
' m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting. GetNetworkSetting calls the
' readers in a fixed order and stops at the first one that returns False. Each reader shown here
' builds an XML request from its category name and m_AuthKey, logs it, sends it through m_Req,
' logs the reply and keeps it in m_Response. An acknowledged reply is parsed into NetworkSetting.
' Any other reply sets m_Fault and calls GetOpenApiError, and an exception clears m_Fault.
Option Strict Off
Imports DataObjectV69 = DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.EventSubscription
Imports DRADEVIO.bt.psa.v4.DataFaultV69
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV69.ComSequence
Partial Public MustInherit Class CSdkSequence
    '機能名: CSdkSequence
    '機能склゲμ`げ疆куД©склкふムかAカムWeb APIがщЁБ塵、チЦチックを疂じセキ化

    'サ菏ち榕筐

    'dэ`れ完弌勂坿
    ''' <summary>
    ''' 菏ちки取ゲくぺ`せオ弼
    ''' </summary>
    Protected Function GetNetworkSetting() As Boolean

        ' A failure ends the chain, and nothing is rolled back. For example, if Ldap fails,
        ' Bonjour through Http have already written their parts into NetworkSetting and those
        ' values stay there. Lpr and every step after it are never requested in that call.
        If Not GetNetworkSetting_Bonjour() Then                                         'Bonjour設創報供得
            ' This entry records only the method name and False, so it does not say which category
            ' failed. That has to be read from the failing step's own _Out or _Error XmlLog entry,
            ' or from m_Fault and m_Response.
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_Filtering() Then                                       'Filtering設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_FtpClient() Then                                       'FtpClient設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_Ftpd() Then                                            'Ftpd設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_Ipp() Then                                             'Ipp設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_Http() Then                                            'Http設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_Ldap() Then                                            'Ldap設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_Lpr() Then                                             'Lpr設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_MailReceive() Then                                     'MailReceive設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_MailReceiveSmtp() Then                                 'MailReceiveSmtp設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        ' MailSend follows the two MailReceive steps. A failure in either MailReceive step means
        ' no send settings are requested.
        If Not GetNetworkSetting_MailSend() Then                                        'MailSend設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_NetworkFax() Then                                      'NetworkFax設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_Ntp() Then                                             'Ntp設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        ' OpenApi is requested only after thirteen earlier categories have succeeded. Its reply is
        ' parsed into the same NetworkSetting object as all the others.
        If Not GetNetworkSetting_OpenApi() Then                                         'OpenApi設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_RawPort() Then                                         'RawPort設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_Slp() Then                                             'Slp設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_Smime() Then                                           'Smime設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_Snmp() Then                                            'Snmp設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_TcpipGeneral() Then                                    'TcpipGeneral設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_TcpSocket() Then                                       'TcpSocket設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_WebService() Then                                      'WebService設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_WindowsNetwork() Then                                  'WindowsNetwork設創報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If

        ' The WebDav and FaxSetting steps use a different name prefix from the others, but they
        ' sit in the same chain. A False from either one ends it exactly like a GetNetworkSetting_
        ' step would.
        If Not GetDeviceInfoDetail_WebDav() Then                                        'webdav報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetDeviceInfoDetail_FaxSetting() Then                                    'faxsetting報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        If Not GetNetworkSetting_SingleSignOnService() Then                             'SingleSignOnService報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If
        ' AndroidPanel is the final step. The success log below is reached only when it also
        ' returns True.
        If Not GetNetworkSetting_AndroidPanel() Then                                    'AndroidPanel報供得
            Me.log("GetNetworkSetting", False)
            Return False
        End If

        ' Reached only when every step in the chain returned True in this call. A single False
        ' anywhere above returns before this line, so a True result means the whole chain
        ' completed.
        Me.log("GetNetworkSetting", True)
        Return True

    End Function

    ''' <summary>
    ''' Bonjour設創報供得
    ''' </summary>
    Function GetNetworkSetting_Bonjour() As Boolean

        ' ret holds the raw reply text. That text is logged, stored in m_Response, checked for an
        ' acknowledgement, and then either parsed or turned into a fault.
        Dim ret As String
        Dim xml As String

        ' reqhdl and opthd are local to each reader, so no handle values carry over from one step
        ' to the next.
        Dim reqhdl As Integer
        Dim opthd As Integer

        ' For example, with m_AuthKey holding abc, the message is
        ' <AppReqGetDeviceInfoDetail><RequestItem>Bonjour</RequestItem><OperatorInfo><AuthKey>abc</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>.
        ' The key is inserted into the text as it stands.
        xml = "<AppReqGetDeviceInfoDetail>" _
                       & "<RequestItem>Bonjour</RequestItem>" _
                       & "<OperatorInfo>" _
                       & "<AuthKey>" & m_AuthKey & "</AuthKey>" _
                       & "</OperatorInfo>" _
                       & "</AppReqGetDeviceInfoDetail>"
        ' Both handles are set to 0 before the request. Every reader in this file passes them the
        ' same way.
        reqhdl = 0
        opthd = 0
        Try
            ' The request is logged before it is sent. An _In entry followed by an _Error entry
            ' with no _Out entry in between means the Request call itself threw.
            Me.myLogger.XmlLog("GetNetworkSetting_Bonjour_In", xml)
            ' The first argument is the message type, which matches the root element of xml. The
            ' returned string is the reply that the rest of the method inspects.
            ret = m_Req.Request("AppReqGetDeviceInfoDetail", reqhdl, opthd, xml)		'箝currentコマミドrу倡弙qツ
            Me.myLogger.XmlLog("GetNetworkSetting_Bonjour_Out", ret)

            '201210_ソフトキーボードアプリ 崔メVTmemo mqX┷マ傅洸В菏ちや┷
            Me.m_Response = ret

            ' m_Response is assigned before this check, so the raw reply can be read on both the
            ' success path and the fault path. The same m_MessageNamespace is passed to IsAck, to
            ' the parser and to GetFault, so all three read the reply in one namespace.
            If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                '厩梢だ菏ち
                CMessageUtility.SetDeviceNetworkSetting_Bonjour(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                '失甸じч
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                ' GetOpenApiError runs after m_Fault is set, so it sees this step's fault. If it
                ' throws, the Catch below clears m_Fault again.
                Me.GetOpenApiError()
                Return False                                                        '返譜D"False"
            End If
            ' Reached only after the acknowledged reply has been parsed into NetworkSetting. If
            ' parsing throws, control goes to the Catch instead, and the method returns False.
            Return True                                                             '返譜D"True"のみ
        Catch ex As Exception
            ' An exception from logging, the request, parsing, or a Nothing anywhere along
            ' m_targetDevice.DeviceDataB02.DeviceAdminSetting ends here with False. m_Fault is
            ' cleared and the exception is logged. If the request itself threw,
            ' m_Response still holds the previous step's reply.
            m_Fault = Nothing
            Me.myLogger.XmlLog("GetNetworkSetting_Bonjour_Error", ex.ToString())
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Filtering設創報供得
    ''' </summary>
    Function GetNetworkSetting_Filtering() As Boolean

        Dim ret As String
        Dim xml As String

        Dim reqhdl As Integer
        Dim opthd As Integer

        ' The message shape is the same as for Bonjour, and only the RequestItem text changes. The
        ' reply goes to the Filtering parser, which writes into the same NetworkSetting object.
        xml = "<AppReqGetDeviceInfoDetail>" _
                       & "<RequestItem>Filtering</RequestItem>" _
                       & "<OperatorInfo>" _
                       & "<AuthKey>" & m_AuthKey & "</AuthKey>" _
                       & "</OperatorInfo>" _
                       & "</AppReqGetDeviceInfoDetail>"
        reqhdl = 0
        opthd = 0
        Try
            Me.myLogger.XmlLog("GetNetworkSetting_Filtering_In", xml)
            ' The handles are 0 again here, because this reader declares and resets its own pair
            ' rather than reusing Bonjour's.
            ret = m_Req.Request("AppReqGetDeviceInfoDetail", reqhdl, opthd, xml)		'箝currentコマミドrу倡弙qツ
            Me.myLogger.XmlLog("GetNetworkSetting_Filtering_Out", ret)

            '201210_ソフトキーボードアプリ 崔メVTmemo mqX┷マ傅洸В菏ちや┷
            Me.m_Response = ret

            ' On success m_Fault is left untouched. A fault set by some earlier call therefore
            ' stays in place after this step returns True.
            If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                '厩梢だ菏ち
                CMessageUtility.SetDeviceNetworkSetting_Filtering(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                '失甸じч
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                ' After a rejected reply, m_Response still holds that reply and m_Fault holds what
                ' GetFault extracted from it. Both can be inspected after GetNetworkSetting
                ' returns False.
                Me.GetOpenApiError()
                Return False                                                        '返譜D"False"
            End If
            Return True                                                             '返譜D"True"のみ
        Catch ex As Exception
            ' Same exception rule as the Bonjour step: m_Fault is cleared.
            m_Fault = Nothing
            Me.myLogger.XmlLog("GetNetworkSetting_Filtering_Error", ex.ToString())
            Return False
        End Try
    End Function


    ''' <summary>
    ''' FtpClient設創報供得
    ''' </summary>
    Function GetNetworkSetting_FtpClient() As Boolean

        Dim ret As String
        Dim xml As String

        Dim reqhdl As Integer
        Dim opthd As Integer

        ' FtpClient and Ftpd are separate categories with separate requests and separate parsers.
        ' A failure of FtpClient stops the chain before Ftpd is asked for.
        xml = "<AppReqGetDeviceInfoDetail>" _
                       & "<RequestItem>FtpClient</RequestItem>" _
                       & "<OperatorInfo>" _
                       & "<AuthKey>" & m_AuthKey & "</AuthKey>" _
                       & "</OperatorInfo>" _
                       & "</AppReqGetDeviceInfoDetail>"
        reqhdl = 0
        opthd = 0
        Try
            Me.myLogger.XmlLog("GetNetworkSetting_FtpClient_In", xml)
            ' Each reader sends exactly one request. A missing or rejected reply is not retried
            ' here, and it ends the whole chain in GetNetworkSetting.
            ret = m_Req.Request("AppReqGetDeviceInfoDetail", reqhdl, opthd, xml)		'箝currentコマミドrу倡弙qツ
            Me.myLogger.XmlLog("GetNetworkSetting_FtpClient_Out", ret)

            '201210_ソフトキーボードアプリ 崔メVTmemo mqX┷マ傅洸В菏ちや┷
            Me.m_Response = ret

            ' A reply that is not an acknowledgement is never passed to the parser, so
            ' NetworkSetting keeps whatever FtpClient values it held before this call.
            If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                '厩梢だ菏ち
                CMessageUtility.SetDeviceNetworkSetting_FtpClient(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                '失甸じч
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                Me.GetOpenApiError()
                Return False                                                        '返譜D"False"
            End If
            Return True                                                             '返譜D"True"のみ
        Catch ex As Exception
            ' Unlike the rejected-reply path, an exception leaves m_Fault as Nothing. Code that
            ' reads m_Fault after a False result can therefore tell a thrown exception from a
            ' device fault.
            m_Fault = Nothing
            Me.myLogger.XmlLog("GetNetworkSetting_FtpClient_Error", ex.ToString())
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Ftpd設創報供得
    ''' </summary>
    Function GetNetworkSetting_Ftpd() As Boolean

        Dim ret As String
        Dim xml As String

        Dim reqhdl As Integer
        Dim opthd As Integer

        ' The RequestItem text here is Ftpd. It selects which category the reply carries and which
        ' parser consumes it below.
        xml = "<AppReqGetDeviceInfoDetail>" _
                       & "<RequestItem>Ftpd</RequestItem>" _
                       & "<OperatorInfo>" _
                       & "<AuthKey>" & m_AuthKey & "</AuthKey>" _
                       & "</OperatorInfo>" _
                       & "</AppReqGetDeviceInfoDetail>"
        reqhdl = 0
        opthd = 0
        Try
            Me.myLogger.XmlLog("GetNetworkSetting_Ftpd_In", xml)
            ret = m_Req.Request("AppReqGetDeviceInfoDetail", reqhdl, opthd, xml)		'箝currentコマミドrу倡弙qツ
            Me.myLogger.XmlLog("GetNetworkSetting_Ftpd_Out", ret)

            '201210_ソフトキーボードアプリ 崔メVTmemo mqX┷マ傅洸В菏ちや┷
            Me.m_Response = ret

            ' The Ftpd parser receives the whole reply string, not a fragment, along with the
            ' namespace and the target object.
            If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                '厩梢だ菏ち
                CMessageUtility.SetDeviceNetworkSetting_Ftpd(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                '失甸じч
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                Me.GetOpenApiError()
                Return False                                                        '返譜D"False"
            End If
            Return True                                                             '返譜D"True"のみ
        Catch ex As Exception
            ' The exception is logged with ex.ToString(), so the stack trace ends up in the _Error
            ' entry rather than being rethrown to GetNetworkSetting.
            m_Fault = Nothing
            Me.myLogger.XmlLog("GetNetworkSetting_Ftpd_Error", ex.ToString())
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Ipp設創報供得
    ''' </summary>
    Function GetNetworkSetting_Ipp() As Boolean

        Dim ret As String
        Dim xml As String

        Dim reqhdl As Integer
        Dim opthd As Integer

        ' The Ipp request carries the same operator block as every other category. m_AuthKey must
        ' be set before the chain starts, because it is read fresh for each message.
        xml = "<AppReqGetDeviceInfoDetail>" _
                       & "<RequestItem>Ipp</RequestItem>" _
                       & "<OperatorInfo>" _
                       & "<AuthKey>" & m_AuthKey & "</AuthKey>" _
                       & "</OperatorInfo>" _
                       & "</AppReqGetDeviceInfoDetail>"
        reqhdl = 0
        opthd = 0
        Try
            Me.myLogger.XmlLog("GetNetworkSetting_Ipp_In", xml)
            ' The reply for Ipp overwrites whatever m_Response held from the Ftpd step.
            ret = m_Req.Request("AppReqGetDeviceInfoDetail", reqhdl, opthd, xml)		'箝currentコマミドrу倡弙qツ
            Me.myLogger.XmlLog("GetNetworkSetting_Ipp_Out", ret)

            '201210_ソフトキーボードアプリ 崔メVTmemo mqX┷マ傅洸В菏ちや┷
            Me.m_Response = ret

            ' Parsing writes into m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.
            ' If any link in that path is Nothing, the access throws and the step returns False
            ' through the Catch.
            If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                '厩梢だ菏ち
                CMessageUtility.SetDeviceNetworkSetting_Ipp(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                '失甸じч
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                Me.GetOpenApiError()
                Return False                                                        '返譜D"False"
            End If
            Return True                                                             '返譜D"True"のみ
        Catch ex As Exception
            m_Fault = Nothing
            Me.myLogger.XmlLog("GetNetworkSetting_Ipp_Error", ex.ToString())
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Http設創報供得
    ''' </summary>
    Function GetNetworkSetting_Http() As Boolean

        Dim ret As String
        Dim xml As String

        Dim reqhdl As Integer
        Dim opthd As Integer

        ' The Http category is requested after Ipp. The order is fixed by GetNetworkSetting, not
        ' by anything in the message.
        xml = "<AppReqGetDeviceInfoDetail>" _
                       & "<RequestItem>Http</RequestItem>" _
                       & "<OperatorInfo>" _
                       & "<AuthKey>" & m_AuthKey & "</AuthKey>" _
                       & "</OperatorInfo>" _
                       & "</AppReqGetDeviceInfoDetail>"
        reqhdl = 0
        opthd = 0
        Try
            Me.myLogger.XmlLog("GetNetworkSetting_Http_In", xml)
            ret = m_Req.Request("AppReqGetDeviceInfoDetail", reqhdl, opthd, xml)		'箝currentコマミドrу倡弙qツ
            Me.myLogger.XmlLog("GetNetworkSetting_Http_Out", ret)

            '201210_ソフトキーボードアプリ 崔メVTmemo mqX┷マ傅洸В菏ちや┷
            Me.m_Response = ret

            ' The ack decision is made only by IsAck. This method does not inspect the reply any
            ' further before choosing a path.
            If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                '厩梢だ菏ち
                CMessageUtility.SetDeviceNetworkSetting_Http(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                '失甸じч
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                ' GetOpenApiError is called only on this path. Exceptions and successful steps do
                ' not call it.
                Me.GetOpenApiError()
                Return False                                                        '返譜D"False"
            End If
            Return True                                                             '返譜D"True"のみ
        Catch ex As Exception
            m_Fault = Nothing
            Me.myLogger.XmlLog("GetNetworkSetting_Http_Error", ex.ToString())
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ldap設創報供得
    ''' </summary>
    Function GetNetworkSetting_Ldap() As Boolean

        Dim ret As String
        Dim xml As String

        Dim reqhdl As Integer
        Dim opthd As Integer

        ' The Ldap request uses the same message type as all other readers. Only the category name
        ' differs.
        xml = "<AppReqGetDeviceInfoDetail>" _
                       & "<RequestItem>Ldap</RequestItem>" _
                       & "<OperatorInfo>" _
                       & "<AuthKey>" & m_AuthKey & "</AuthKey>" _
                       & "</OperatorInfo>" _
                       & "</AppReqGetDeviceInfoDetail>"
        reqhdl = 0
        opthd = 0
        Try
            Me.myLogger.XmlLog("GetNetworkSetting_Ldap_In", xml)
            ret = m_Req.Request("AppReqGetDeviceInfoDetail", reqhdl, opthd, xml)		'箝currentコマミドrу倡弙qツ
            Me.myLogger.XmlLog("GetNetworkSetting_Ldap_Out", ret)

            '201210_ソフトキーボードアプリ 崔メVTmemo mqX┷マ傅洸В菏ちや┷
            Me.m_Response = ret

            ' Only an acknowledged Ldap reply updates NetworkSetting. Earlier categories already
            ' written in this call remain whatever the outcome here.
            If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                '厩梢だ菏ち
                CMessageUtility.SetDeviceNetworkSetting_Ldap(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                '失甸じч
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                Me.GetOpenApiError()
                Return False                                                        '返譜D"False"
            End If
            Return True                                                             '返譜D"True"のみ
        Catch ex As Exception
            ' Clearing m_Fault here means a fault left over from an earlier step is also discarded
            ' when this step throws.
            m_Fault = Nothing
            Me.myLogger.XmlLog("GetNetworkSetting_Ldap_Error", ex.ToString())
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Lpr設創報供得
    ''' </summary>
    Function GetNetworkSetting_Lpr() As Boolean

        Dim ret As String
        Dim xml As String

        Dim reqhdl As Integer
        Dim opthd As Integer

        ' Lpr is requested only when Ldap and every step before it succeeded.
        xml = "<AppReqGetDeviceInfoDetail>" _
                       & "<RequestItem>Lpr</RequestItem>" _
                       & "<OperatorInfo>" _
                       & "<AuthKey>" & m_AuthKey & "</AuthKey>" _
                       & "</OperatorInfo>" _
                       & "</AppReqGetDeviceInfoDetail>"
        reqhdl = 0
        opthd = 0
        Try
            Me.myLogger.XmlLog("GetNetworkSetting_Lpr_In", xml)
            ret = m_Req.Request("AppReqGetDeviceInfoDetail", reqhdl, opthd, xml)		'箝currentコマミドrу倡弙qツ
            Me.myLogger.XmlLog("GetNetworkSetting_Lpr_Out", ret)

            '201210_ソフトキーボードアプリ 崔メVTmemo mqX┷マ傅洸В菏ちや┷
            Me.m_Response = ret

            ' The Lpr parser is chosen by name here; the reply content does not decide which
            ' parser runs.
            If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                '厩梢だ菏ち
                CMessageUtility.SetDeviceNetworkSetting_Lpr(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                '失甸じч
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                Me.GetOpenApiError()
                Return False                                                        '返譜D"False"
            End If
            Return True                                                             '返譜D"True"のみ
        Catch ex As Exception
            m_Fault = Nothing
            Me.myLogger.XmlLog("GetNetworkSetting_Lpr_Error", ex.ToString())
            Return False
        End Try
    End Function


    ''' <summary>
    ''' MailReceive設創報供得
    ''' </summary>
    Function GetNetworkSetting_MailReceive() As Boolean

        Dim ret As String
        Dim xml As String

        Dim reqhdl As Integer
        Dim opthd As Integer

        ' MailReceive and MailReceiveSmtp are two separate requests. This one runs first, and its
        ' failure stops the chain before the SMTP variant is asked for.
        xml = "<AppReqGetDeviceInfoDetail>" _
                       & "<RequestItem>MailReceive</RequestItem>" _
                       & "<OperatorInfo>" _
                       & "<AuthKey>" & m_AuthKey & "</AuthKey>" _
                       & "</OperatorInfo>" _
                       & "</AppReqGetDeviceInfoDetail>"
        reqhdl = 0
        opthd = 0
        Try
            Me.myLogger.XmlLog("GetNetworkSetting_MailReceive_In", xml)
            ret = m_Req.Request("AppReqGetDeviceInfoDetail", reqhdl, opthd, xml)		'箝currentコマミドrу倡弙qツ
            Me.myLogger.XmlLog("GetNetworkSetting_MailReceive_Out", ret)

            '201210_ソフトキーボードアプリ 崔メVTmemo mqX┷マ傅洸В菏ちや┷
            Me.m_Response = ret

            ' The acknowledged reply is parsed in place into the shared NetworkSetting. The method
            ' returns no data of its own, only the success flag.
            If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                '厩梢だ菏ち
                CMessageUtility.SetDeviceNetworkSetting_MailReceive(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                '失甸じч
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                Me.GetOpenApiError()
                Return False                                                        '返譜D"False"
            End If
            Return True                                                             '返譜D"True"のみ
        Catch ex As Exception
            m_Fault = Nothing
            Me.myLogger.XmlLog("GetNetworkSetting_MailReceive_Error", ex.ToString())
            Return False
        End Try
    End Function


    ''' <summary>
    ''' MailReceiveSmtp設創報供得
    ''' </summary>
    Function GetNetworkSetting_MailReceiveSmtp() As Boolean

        Dim ret As String
        Dim xml As String

        Dim reqhdl As Integer
        Dim opthd As Integer

        ' The RequestItem is MailReceiveSmtp, and the matching parser below has the same suffix.
        ' Keeping the item text and the parser name paired is what links a request to its storage.
        xml = "<AppReqGetDeviceInfoDetail>" _
                       & "<RequestItem>MailReceiveSmtp</RequestItem>" _
                       & "<OperatorInfo>" _
                       & "<AuthKey>" & m_AuthKey & "</AuthKey>" _
                       & "</OperatorInfo>" _
                       & "</AppReqGetDeviceInfoDetail>"
        reqhdl = 0
        opthd = 0
        Try
            Me.myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_In", xml)
            ret = m_Req.Request("AppReqGetDeviceInfoDetail", reqhdl, opthd, xml)		'箝currentコマミドrу倡弙qツ
            Me.myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_Out", ret)

            '201210_ソフトキーボードアプリ 崔メVTmemo mqX┷マ傅洸В菏ちや┷
            Me.m_Response = ret

            ' A rejected MailReceiveSmtp reply leaves the MailReceive values from the previous
            ' step in NetworkSetting but adds nothing for this category.
            If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                '厩梢だ菏ち
                CMessageUtility.SetDeviceNetworkSetting_MailReceiveSmtp(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                '失甸じч
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                Me.GetOpenApiError()
                Return False                                                        '返譜D"False"
            End If
            Return True                                                             '返譜D"True"のみ
        Catch ex As Exception
            m_Fault = Nothing
            Me.myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_Error", ex.ToString())
            Return False
        End Try
    End Function


    ''' <summary>
    ''' MailSend設創報供得
    ''' </summary>
    Function GetNetworkSetting_MailSend() As Boolean

        Dim ret As String
        Dim xml As String

        Dim reqhdl As Integer
        Dim opthd As Integer

        ' MailSend uses the same envelope as the receive categories, with only the RequestItem
        ' changed.
        xml = "<AppReqGetDeviceInfoDetail>" _
                       & "<RequestItem>MailSend</RequestItem>" _
                       & "<OperatorInfo>" _
                       & "<AuthKey>" & m_AuthKey & "</AuthKey>" _
                       & "</OperatorInfo>" _
                       & "</AppReqGetDeviceInfoDetail>"
        reqhdl = 0
        opthd = 0
        Try
            Me.myLogger.XmlLog("GetNetworkSetting_MailSend_In", xml)
            ret = m_Req.Request("AppReqGetDeviceInfoDetail", reqhdl, opthd, xml)		'箝currentコマミドrу倡弙qツ
            Me.myLogger.XmlLog("GetNetworkSetting_MailSend_Out", ret)

            '201210_ソフトキーボードアプリ 崔メVTmemo mqX┷マ傅洸В菏ちや┷
            Me.m_Response = ret

            ' On acknowledgement the MailSend parser writes into NetworkSetting, and the method
            ' then falls through to Return True.
            If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                '厩梢だ菏ち
                CMessageUtility.SetDeviceNetworkSetting_MailSend(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                '失甸じч
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                Me.GetOpenApiError()
                Return False                                                        '返譜D"False"
            End If
            Return True                                                             '返譜D"True"のみ
        Catch ex As Exception
            m_Fault = Nothing
            Me.myLogger.XmlLog("GetNetworkSetting_MailSend_Error", ex.ToString())
            Return False
        End Try
    End Function


    ''' <summary>
    ''' NetworkFax設創報供得
    ''' </summary>
    Function GetNetworkSetting_NetworkFax() As Boolean

        Dim ret As String
        Dim xml As String

        Dim reqhdl As Integer
        Dim opthd As Integer

        ' NetworkFax is requested after the three mail categories. It is reached only if all of
        ' them succeeded.
        xml = "<AppReqGetDeviceInfoDetail>" _
                       & "<RequestItem>NetworkFax</RequestItem>" _
                       & "<OperatorInfo>" _
                       & "<AuthKey>" & m_AuthKey & "</AuthKey>" _
                       & "</OperatorInfo>" _
                       & "</AppReqGetDeviceInfoDetail>"
        reqhdl = 0
        opthd = 0
        Try
            Me.myLogger.XmlLog("GetNetworkSetting_NetworkFax_In", xml)
            ret = m_Req.Request("AppReqGetDeviceInfoDetail", reqhdl, opthd, xml)		'箝currentコマミドrу倡弙qツ
            Me.myLogger.XmlLog("GetNetworkSetting_NetworkFax_Out", ret)

            '201210_ソフトキーボードアプリ 崔メVTmemo mqX┷マ傅洸В菏ちや┷
            Me.m_Response = ret

            ' As in the other readers, m_Response already holds this reply whether or not IsAck
            ' accepts it.
            If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                '厩梢だ菏ち
                CMessageUtility.SetDeviceNetworkSetting_NetworkFax(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                '失甸じч
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                Me.GetOpenApiError()
                Return False                                                        '返譜D"False"
            End If
            Return True                                                             '返譜D"True"のみ
        Catch ex As Exception
            m_Fault = Nothing
            Me.myLogger.XmlLog("GetNetworkSetting_NetworkFax_Error", ex.ToString())
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Ntp設創報供得
    ''' </summary>
    Function GetNetworkSetting_Ntp() As Boolean

        Dim ret As String
        Dim xml As String

        Dim reqhdl As Integer
        Dim opthd As Integer

        ' The Ntp request has the same structure as the others; the device's reply decides the
        ' stored values through the Ntp parser.
        xml = "<AppReqGetDeviceInfoDetail>" _
                       & "<RequestItem>Ntp</RequestItem>" _
                       & "<OperatorInfo>" _
                       & "<AuthKey>" & m_AuthKey & "</AuthKey>" _
                       & "</OperatorInfo>" _
                       & "</AppReqGetDeviceInfoDetail>"
        reqhdl = 0
        opthd = 0
        Try
            Me.myLogger.XmlLog("GetNetworkSetting_Ntp_In", xml)
            ret = m_Req.Request("AppReqGetDeviceInfoDetail", reqhdl, opthd, xml)		'箝currentコマミドrу倡弙qツ
            Me.myLogger.XmlLog("GetNetworkSetting_Ntp_Out", ret)

            '201210_ソフトキーボードアプリ 崔メVTmemo mqX┷マ傅洸В菏ちや┷
            Me.m_Response = ret

            ' A Ntp reply that is not acknowledged returns False before the parser runs, so no
            ' partial Ntp data is written.
            If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                '厩梢だ菏ち
                CMessageUtility.SetDeviceNetworkSetting_Ntp(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                '失甸じч
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                Me.GetOpenApiError()
                Return False                                                        '返譜D"False"
            End If
            Return True                                                             '返譜D"True"のみ
        Catch ex As Exception
            ' An exception in this step returns False with m_Fault cleared, and GetNetworkSetting
            ' then logs its own failure entry and stops.
            m_Fault = Nothing
            Me.myLogger.XmlLog("GetNetworkSetting_Ntp_Error", ex.ToString())
            Return False
        End Try
    End Function


    ''' <summary>
    ''' OpenApi設創報供得
    ''' </summary>
    Function GetNetworkSetting_OpenApi() As Boolean

        Dim ret As String
        Dim xml As String

        Dim reqhdl As Integer
        Dim opthd As Integer

        ' The OpenApi category is the last one whose reader appears in this file. Its request
        ' follows the same pattern as all earlier readers.
        xml = "<AppReqGetDeviceInfoDetail>" _
                       & "<RequestItem>OpenApi</RequestItem>" _
                       & "<OperatorInfo>" _
                       & "<AuthKey>" & m_AuthKey & "</AuthKey>" _
                       & "</OperatorInfo>" _
                       & "</AppReqGetDeviceInfoDetail>"
        reqhdl = 0
        opthd = 0
        Try
            Me.myLogger.XmlLog("GetNetworkSetting_OpenApi_In", xml)
            ' The reply to this request replaces m_Response. Later steps in the chain will
            ' overwrite it in turn.
            ret = m_Req.Request("AppReqGetDeviceInfoDetail", reqhdl, opthd, xml)		'箝currentコマミドrу倡弙qツ
            Me.myLogger.XmlLog("GetNetworkSetting_OpenApi_Out", ret)

            '201210_ソフトキーボードアプリ 崔メVTmemo mqX┷マ傅洸В菏ちや┷
            Me.m_Response = ret

            ' On acknowledgement the OpenApi parser fills its part of NetworkSetting. Otherwise
            ' GetFault and GetOpenApiError run as in every other reader.
            If CMessageUtility.IsAck(ret, m_MessageNamespace) Then
                '厩梢だ菏ち
                CMessageUtility.SetDeviceNetworkSetting_OpenApi(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
            Else
                '失甸じч
                m_Fault = CMessageUtility.GetFault(ret, m_MessageNamespace)
                Me.GetOpenApiError()
                Return False                                                        '返譜D"False"
            End If
            Return True                                                             '返譜D"True"のみ
        Catch ex As Exception
            ' As in every step, an exception returns False and clears m_Fault.
            m_Fault = Nothing
            Me.myLogger.XmlLog("GetNetworkSetting_OpenApi_Error", ex.ToString())
            Return False
        End Try
    End Function


End Class
End Namespace
