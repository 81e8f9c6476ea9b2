' Fetches single network-protocol settings from the target device, one protocol per public
' function, and stores each result in the device's admin network settings. Every function takes
' the same path: it formats an AppReqGetDeviceInfoDetail XML naming one RequestItem and carrying
' m_AuthKey, logs it, and sends it through m_Req.Request. It then logs the raw reply and keeps it
' in m_Response. An acknowledged reply goes to the matching CMessageUtility setter, which fills
' m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting; otherwise the fault goes into
' m_Fault and GetOpenApiError is called. The functions share these instance fields, but nothing
' here makes one call depend on another, and each reports its outcome only as a Boolean, with
' exceptions turned into False.
Option Strict Off
Option Explicit On

Imports System.Management
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataConvertV41
Imports DRADEVIO.bt.psa.v4.Data
Namespace SdkLibV41.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Variable"

        'Target Device

        'Used class AppRequest

        'Receive data from whole device.

        'AuthKey

        'Error List that is confirmed to appear

        'Logger Class

#End Region

#Region "SDK Required Command"

#Region "GetDevice_NetworkSetting"

        ''' <summary>
        ''' Excute GetDeviceInfoDetail (AppleTalk)
        ''' </summary>
        Public Function GetNetworkSetting_AppleTalk() As Boolean

            'Create Request XML
            Dim _strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>AppleTalk</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey)
            'Excute
            Dim _strAppName As String
            ' Both response parameters are Integers, are passed to m_Req.Request as zero, and are
            ' never read again in this function.
            Dim _strResParam As Integer
            Dim _strResSubParam As Integer
            ' The application name is the same literal as the request's root element; across this
            ' file only the RequestItem text changes between functions.
            _strAppName = "AppReqGetDeviceInfoDetail"
            _strResParam = 0
            _strResSubParam = 0

            ' Everything from the first log write onward sits inside the Try, so a Nothing logger,
            ' request object or target device ends the call with False rather than an exception
            ' reaching the caller.
            Try
                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_AppleTalk_In", _strReq)

                'Sent request to Controller
                Dim _strRes As String = m_Req.Request(_strAppName, _strResParam, _strResSubParam, _strReq)

                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_AppleTalk_Out", _strRes)
                ' The raw reply is stored before it is checked, so m_Response holds the latest
                ' device answer whether it is an ack or a fault.
                m_Response = _strRes

                'Get response
                If CMessageUtility.IsAck(_strRes, m_MessageNamespace) Then
                    ' On an ack the AppleTalk part of the reply is parsed into the target device's
                    ' shared NetworkSetting object. If any link of that chain is Nothing, the
                    ' exception lands in the Catch after the request has already been sent and
                    ' both log entries written.
                    CMessageUtility.SetDeviceNetworkSetting_Appletalk(_strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' A reply that is not an ack is converted into m_Fault before GetOpenApiError
                    ' runs, so the fault for this request is in place when that call starts.
                    m_Fault = CMessageUtility.GetFault(_strRes, m_MessageNamespace)
                    'Call GetOpenApiError to check error from Open API, 15.12.2017
                    Me.GetOpenApiError()
                    ' This False means the device answered without an ack; the Catch below also
                    ' returns False, so the Boolean alone cannot tell the two cases apart.
                    Return False
                End If

                ' Reached only when the reply was an ack and the setter finished without throwing.
                Return True
            Catch ex As Exception
                ' The exception is dropped without logging and m_Fault is not assigned, so after
                ' this path m_Fault can still hold the fault from an earlier call.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Excute GetDeviceInfoDetail (Bonjour)
        ''' </summary>
        Public Function GetNetworkSetting_Bonjour() As Boolean

            'Create Request XML
            Dim _strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Bonjour</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey)

            'Excute
            Dim _strAppName As String
            ' Same zero-valued Integer parameters as every other function in this file.
            Dim _strResParam As Integer
            Dim _strResSubParam As Integer
            _strAppName = "AppReqGetDeviceInfoDetail"
            _strResParam = 0
            _strResSubParam = 0

            ' The In log is written before the request is sent. If m_Req.Request throws, the log
            ' therefore keeps the request XML with no matching Out entry.
            Try
                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_Bonjour_In", _strReq)

                'Sent request to Controller
                Dim _strRes As String = m_Req.Request(_strAppName, _strResParam, _strResSubParam, _strReq)

                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_Bonjour_Out", _strRes)
                ' When parsing fails after this point, m_Response already holds the new reply even
                ' though the function returns False.
                m_Response = _strRes

                'Get response
                If CMessageUtility.IsAck(_strRes, m_MessageNamespace) Then
                    ' Bonjour data is written into the same NetworkSetting object that every other
                    ' function here passes to its own setter.
                    CMessageUtility.SetDeviceNetworkSetting_Bonjour(_strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(_strRes, m_MessageNamespace)
                    'Call GetOpenApiError to check error from Open API, 15.12.2017
                    Me.GetOpenApiError()
                    ' The method returns False after GetOpenApiError whatever that call does. If
                    ' it throws, the Catch still returns False.
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Any exception, including one raised by the setter, ends here as False.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Excute GetDeviceInfoDetail (Filtering)
        ''' </summary>
        Public Function GetNetworkSetting_Filtering() As Boolean

            'Create Request XML
            Dim _strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Filtering</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey)

            'Excute
            Dim _strAppName As String
            Dim _strResParam As Integer
            Dim _strResSubParam As Integer

            ' For a key K, the request body sent is
            ' <AppReqGetDeviceInfoDetail><RequestItem>Filtering</RequestItem><OperatorInfo><AuthKey>K</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>.
            _strAppName = "AppReqGetDeviceInfoDetail"
            _strResParam = 0
            _strResSubParam = 0

            ' Log entries come in pairs tagged GetNetworkSetting_Filtering_In and
            ' GetNetworkSetting_Filtering_Out, which lets a request be matched to its reply in the
            ' XML log.
            Try
                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_Filtering_In", _strReq)

                'Sent request to Controller
                Dim _strRes As String = m_Req.Request(_strAppName, _strResParam, _strResSubParam, _strReq)

                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_Filtering_Out", _strRes)
                ' m_Response is overwritten on every call that gets a reply, so it reflects only
                ' the most recent function run.
                m_Response = _strRes

                'Get response
                If CMessageUtility.IsAck(_strRes, m_MessageNamespace) Then
                    ' Only CMessageUtility.SetDeviceNetworkSetting_Filtering interprets the reply
                    ' content; this function only decides ack or fault.
                    CMessageUtility.SetDeviceNetworkSetting_Filtering(_strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' The fault is read from the same reply and namespace that IsAck just
                    ' rejected.
                    m_Fault = CMessageUtility.GetFault(_strRes, m_MessageNamespace)
                    'Call GetOpenApiError to check error from Open API, 15.12.2017
                    Me.GetOpenApiError()
                    Return False
                End If

                ' True means the filtering data was accepted by the setter, not merely that the
                ' device answered.
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Excute GetDeviceInfoDetail (FtpClient)
        ''' </summary>
        Public Function GetNetworkSetting_FtpClient() As Boolean

            'Create Request XML
            Dim _strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>FtpClient</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey)

            'Excute
            Dim _strAppName As String
            Dim _strResParam As Integer
            Dim _strResSubParam As Integer

            ' RequestItem FtpClient is the only difference from the other request bodies; the
            ' application name stays the same.
            _strAppName = "AppReqGetDeviceInfoDetail"
            _strResParam = 0
            _strResSubParam = 0


            ' A Nothing m_Req raises inside the Try after the In log is written, giving False with
            ' m_Response unchanged.
            Try
                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_FtpClient_In", _strReq)

                'Sent request to Controller
                Dim _strRes As String = m_Req.Request(_strAppName, _strResParam, _strResSubParam, _strReq)

                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_FtpClient_Out", _strRes)
                ' Callers wanting the unparsed FtpClient reply read m_Response right after this
                ' function returns.
                m_Response = _strRes

                'Get response
                If CMessageUtility.IsAck(_strRes, m_MessageNamespace) Then
                    ' The ack path hands the whole reply string plus m_MessageNamespace to the
                    ' setter, which is expected to locate the FtpClient data itself.
                    CMessageUtility.SetDeviceNetworkSetting_FtpClient(_strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(_strRes, m_MessageNamespace)
                    'Call GetOpenApiError to check error from Open API, 15.12.2017
                    Me.GetOpenApiError()
                    ' m_Fault and whatever GetOpenApiError produces are the only failure details
                    ' left for the caller here.
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' An exception here leaves NetworkSetting as the setter left it before it threw.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Excute GetDeviceInfoDetail (Ftpd)
        ''' </summary>
        Public Function GetNetworkSetting_Ftpd() As Boolean

            'Create Request XML
            Dim _strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ftpd</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey)

            'Excute
            Dim _strAppName As String
            Dim _strResParam As Integer
            Dim _strResSubParam As Integer

            ' As in every function here, the name passed to Request matches the root element of
            ' the formatted XML.
            _strAppName = "AppReqGetDeviceInfoDetail"
            _strResParam = 0
            _strResSubParam = 0
            ' Example trace when m_Req.Request throws: only GetNetworkSetting_Ftpd_In is logged,
            ' m_Response keeps its previous value, m_Fault is untouched, and the result is False.
            Try
                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_Ftpd_In", _strReq)

                'Sent request to Controller
                Dim _strRes As String = m_Req.Request(_strAppName, _strResParam, _strResSubParam, _strReq)

                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_Ftpd_Out", _strRes)
                ' Saved before IsAck, so a fault reply is also kept for inspection.
                m_Response = _strRes

                'Get response
                If CMessageUtility.IsAck(_strRes, m_MessageNamespace) Then
                    ' The Ftpd data goes into the same NetworkSetting instance used by the
                    ' FtpClient function, through its own setter.
                    CMessageUtility.SetDeviceNetworkSetting_Ftpd(_strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(_strRes, m_MessageNamespace)
                    'Call GetOpenApiError to check error from Open API, 15.12.2017
                    Me.GetOpenApiError()
                    Return False
                End If

                ' The single success exit of this function.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Excute GetDeviceInfoDetail (Ipp)
        ''' </summary>
        Public Function GetNetworkSetting_Ipp() As Boolean

            'Create Request XML
            Dim _strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ipp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey)

            'Excute
            Dim _strAppName As String
            Dim _strResParam As Integer
            Dim _strResSubParam As Integer

            ' The three call arguments besides the XML are fixed, so one Ipp request differs from
            ' another only by m_AuthKey.
            _strAppName = "AppReqGetDeviceInfoDetail"
            _strResParam = 0
            _strResSubParam = 0
            ' m_MessageNamespace is used both to detect the ack and to read the fault, so it must
            ' match the namespace of the replies.
            Try
                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_Ipp_In", _strReq)

                'Sent request to Controller
                Dim _strRes As String = m_Req.Request(_strAppName, _strResParam, _strResSubParam, _strReq)

                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_Ipp_Out", _strRes)
                m_Response = _strRes

                'Get response
                If CMessageUtility.IsAck(_strRes, m_MessageNamespace) Then
                    ' Ipp values reach the target device model only through this setter call; no
                    ' other line in the function writes settings.
                    CMessageUtility.SetDeviceNetworkSetting_Ipp(_strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(_strRes, m_MessageNamespace)
                    'Call GetOpenApiError to check error from Open API, 15.12.2017
                    Me.GetOpenApiError()
                    ' A rejected Ipp request leaves the previously stored Ipp settings in
                    ' NetworkSetting unchanged by this function.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' m_Response may or may not have been updated here, depending on whether the
                ' exception came before or after the reply arrived.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Excute GetDeviceInfoDetail (Http)
        ''' </summary>
        Public Function GetNetworkSetting_Http() As Boolean

            'Create Request XML
            Dim _strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Http</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey)

            'Excute
            Dim _strAppName As String
            Dim _strResParam As Integer
            Dim _strResSubParam As Integer

            ' Literal shared with every function in this file; the Http item is selected only by
            ' the RequestItem element.
            _strAppName = "AppReqGetDeviceInfoDetail"
            _strResParam = 0
            _strResSubParam = 0
            ' Worked case with an ack reply: both Http log entries are written, m_Response gets
            ' the reply, the Http setter fills NetworkSetting, and the function returns True.
            Try
                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_Http_In", _strReq)

                'Sent request to Controller
                Dim _strRes As String = m_Req.Request(_strAppName, _strResParam, _strResSubParam, _strReq)

                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_Http_Out", _strRes)
                m_Response = _strRes

                'Get response
                If CMessageUtility.IsAck(_strRes, m_MessageNamespace) Then
                    ' If SetDeviceNetworkSetting_Http throws, the ack has already been stored in
                    ' m_Response, yet the function returns False.
                    CMessageUtility.SetDeviceNetworkSetting_Http(_strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(_strRes, m_MessageNamespace)
                    'Call GetOpenApiError to check error from Open API, 15.12.2017
                    Me.GetOpenApiError()
                    ' Unlike the Catch path, this path always updates m_Fault before returning
                    ' False.
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Excute GetDeviceInfoDetail (Ldap)
        ''' </summary>
        Public Function GetNetworkSetting_Ldap() As Boolean

            'Create Request XML
            Dim _strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ldap</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey)

            'Excute
            Dim _strAppName As String
            Dim _strResParam As Integer
            Dim _strResSubParam As Integer

            ' Ldap uses the same app name and zero parameters; only its RequestItem and log tags
            ' are its own.
            _strAppName = "AppReqGetDeviceInfoDetail"
            _strResParam = 0
            _strResSubParam = 0

            ' The function does not check that m_AuthKey is set before sending; whatever the field
            ' holds is formatted into the AuthKey element.
            Try
                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_Ldap_In", _strReq)

                'Sent request to Controller
                Dim _strRes As String = m_Req.Request(_strAppName, _strResParam, _strResSubParam, _strReq)

                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_Ldap_Out", _strRes)
                m_Response = _strRes

                'Get response
                If CMessageUtility.IsAck(_strRes, m_MessageNamespace) Then
                    ' The ack is parsed by the Ldap-specific setter into the shared NetworkSetting
                    ' object.
                    CMessageUtility.SetDeviceNetworkSetting_Ldap(_strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(_strRes, m_MessageNamespace)
                    'Call GetOpenApiError to check error from Open API, 15.12.2017
                    Me.GetOpenApiError()
                    ' GetOpenApiError is invoked on every non-ack reply in this file, right after
                    ' m_Fault is assigned.
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Excute GetDeviceInfoDetail (Lpr)
        ''' </summary>
        Public Function GetNetworkSetting_Lpr() As Boolean

            'Create Request XML
            Dim _strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Lpr</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey)

            'Excute
            Dim _strAppName As String
            Dim _strResParam As Integer
            Dim _strResSubParam As Integer

            ' Same fixed request parameters as the other GetDeviceInfoDetail calls.
            _strAppName = "AppReqGetDeviceInfoDetail"
            _strResParam = 0
            _strResSubParam = 0

            ' A failure anywhere from logging through parsing yields False; no exception leaves
            ' this function.
            Try
                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_Lpr_In", _strReq)

                'Sent request to Controller
                Dim _strRes As String = m_Req.Request(_strAppName, _strResParam, _strResSubParam, _strReq)

                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_Lpr_Out", _strRes)
                m_Response = _strRes

                'Get response
                If CMessageUtility.IsAck(_strRes, m_MessageNamespace) Then
                    ' Lpr settings land in NetworkSetting only when IsAck accepted the reply.
                    CMessageUtility.SetDeviceNetworkSetting_Lpr(_strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(_strRes, m_MessageNamespace)
                    'Call GetOpenApiError to check error from Open API, 15.12.2017
                    Me.GetOpenApiError()
                    Return False
                End If

                ' True implies both the ack check and the Lpr setter succeeded.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Excute GetDeviceInfoDetail (MailReceive)
        ''' </summary>
        Public Function GetNetworkSetting_MailReceive() As Boolean

            'Create Request XML
            Dim _strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MailReceive</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey)

            'Excute
            Dim _strAppName As String
            Dim _strResParam As Integer
            Dim _strResSubParam As Integer

            ' The MailReceive request is built and sent the same way as the others; only the item
            ' name differs.
            _strAppName = "AppReqGetDeviceInfoDetail"
            _strResParam = 0
            _strResSubParam = 0

            ' The log tags are built from the function name, so renaming the function without
            ' changing these strings leaves the old tags in the log.
            Try
                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_MailReceive_In", _strReq)

                'Sent request to Controller
                Dim _strRes As String = m_Req.Request(_strAppName, _strResParam, _strResSubParam, _strReq)

                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_MailReceive_Out", _strRes)
                m_Response = _strRes

                'Get response
                If CMessageUtility.IsAck(_strRes, m_MessageNamespace) Then
                    ' Incoming-mail data is read from the reply by its own setter and stored in
                    ' NetworkSetting.
                    CMessageUtility.SetDeviceNetworkSetting_MailReceive(_strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(_strRes, m_MessageNamespace)
                    'Call GetOpenApiError to check error from Open API, 15.12.2017
                    Me.GetOpenApiError()
                    ' Failure here still leaves the fault reply in m_Response and its parsed form
                    ' in m_Fault.
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Excute GetDeviceInfoDetail (MailReceiveSmtp)
        ''' </summary>
        Public Function GetNetworkSetting_MailReceiveSmtp() As Boolean

            'Create Request XML
            Dim _strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MailReceiveSmtp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey)

            'Excute
            Dim _strAppName As String
            Dim _strResParam As Integer
            Dim _strResSubParam As Integer

            ' RequestItem MailReceiveSmtp is a separate item from MailReceive and gets its own
            ' request and setter.
            _strAppName = "AppReqGetDeviceInfoDetail"
            _strResParam = 0
            _strResSubParam = 0

            ' Each call sends exactly one request; nothing in this function retries after an
            ' exception or a fault.
            Try
                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_In", _strReq)

                'Sent request to Controller
                Dim _strRes As String = m_Req.Request(_strAppName, _strResParam, _strResSubParam, _strReq)

                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_MailReceiveSmtp_Out", _strRes)
                m_Response = _strRes

                'Get response
                If CMessageUtility.IsAck(_strRes, m_MessageNamespace) Then
                    ' The SMTP receive settings are parsed by a setter separate from the
                    ' MailReceive one, both writing to the same NetworkSetting.
                    CMessageUtility.SetDeviceNetworkSetting_MailReceiveSmtp(_strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(_strRes, m_MessageNamespace)
                    'Call GetOpenApiError to check error from Open API, 15.12.2017
                    Me.GetOpenApiError()
                    Return False
                End If

                ' Success requires an ack; any non-ack reply takes the fault branch above.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Excute GetDeviceInfoDetail (MailSend)
        ''' </summary>
        Public Function GetNetworkSetting_MailSend() As Boolean

            'Create Request XML
            Dim _strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>MailSend</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey)

            'Excute
            Dim _strAppName As String
            Dim _strResParam As Integer
            Dim _strResSubParam As Integer

            ' MailSend reuses the shared app name; the device is told what to return only through
            ' RequestItem.
            _strAppName = "AppReqGetDeviceInfoDetail"
            _strResParam = 0
            _strResSubParam = 0

            ' The In and Out log entries bracket the round trip to the controller through
            ' m_Req.Request.
            Try
                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_MailSend_In", _strReq)

                'Sent request to Controller
                Dim _strRes As String = m_Req.Request(_strAppName, _strResParam, _strResSubParam, _strReq)

                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_MailSend_Out", _strRes)
                m_Response = _strRes

                'Get response
                If CMessageUtility.IsAck(_strRes, m_MessageNamespace) Then
                    ' Outgoing-mail settings from the ack are stored through their own setter into
                    ' NetworkSetting.
                    CMessageUtility.SetDeviceNetworkSetting_MailSend(_strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(_strRes, m_MessageNamespace)
                    'Call GetOpenApiError to check error from Open API, 15.12.2017
                    Me.GetOpenApiError()
                    ' A refused MailSend request returns False after recording the fault and
                    ' calling GetOpenApiError.
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Excute GetDeviceInfoDetail (NetWare)
        ''' </summary>
        Public Function GetNetworkSetting_NetWare() As Boolean

            'Create Request XML
            Dim _strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>NetWare</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey _
                                                 )

            'Excute
            Dim _strAppName As String
            Dim _strResParam As Integer
            Dim _strResSubParam As Integer

            ' The application name is again the same root-element literal used throughout this
            ' file.
            _strAppName = "AppReqGetDeviceInfoDetail"
            _strResParam = 0
            _strResSubParam = 0

            ' A NetWare reply that is neither parsed as an ack nor readable as a fault raises
            ' inside the Try and yields False.
            Try
                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_NetWare_In", _strReq)

                'Sent request to Controller
                Dim _strRes As String = m_Req.Request(_strAppName, _strResParam, _strResSubParam, _strReq)

                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_NetWare_Out", _strRes)
                m_Response = _strRes

                'Get response
                If CMessageUtility.IsAck(_strRes, m_MessageNamespace) Then
                    ' NetWare data is written only on the ack path.
                    CMessageUtility.SetDeviceNetworkSetting_NetWare(_strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(_strRes, m_MessageNamespace)
                    'Call GetOpenApiError to check error from Open API, 15.12.2017
                    Me.GetOpenApiError()
                    Return False
                End If

                ' After True, both m_Response and NetworkSetting reflect this NetWare reply.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Excute GetDeviceInfoDetail (NetworkFax)
        ''' </summary>
        Public Function GetNetworkSetting_NetworkFax() As Boolean

            'Create Request XML
            Dim _strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>NetworkFax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey)

            'Excute
            Dim _strAppName As String
            Dim _strResParam As Integer
            Dim _strResSubParam As Integer

            ' NetworkFax follows the same request pattern with its own RequestItem.
            _strAppName = "AppReqGetDeviceInfoDetail"
            _strResParam = 0
            _strResSubParam = 0

            ' As elsewhere, logging, sending, parsing and fault handling all share one Try, so
            ' every error surfaces only as False.
            Try
                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_NetworkFax_In", _strReq)

                'Sent request to Controller
                Dim _strRes As String = m_Req.Request(_strAppName, _strResParam, _strResSubParam, _strReq)

                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_NetworkFax_Out", _strRes)
                m_Response = _strRes

                'Get response
                If CMessageUtility.IsAck(_strRes, m_MessageNamespace) Then
                    ' Network fax settings are parsed from the ack into the shared NetworkSetting.
                    CMessageUtility.SetDeviceNetworkSetting_NetworkFax(_strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(_strRes, m_MessageNamespace)
                    'Call GetOpenApiError to check error from Open API, 15.12.2017
                    Me.GetOpenApiError()
                    Return False
                End If

                ' Returned only after a parsed ack.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Excute GetDeviceInfoDetail (Ntp)
        ''' </summary>
        Public Function GetNetworkSetting_Ntp() As Boolean

            'Create Request XML
            Dim _strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ntp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey)

            'Excute
            Dim _strAppName As String
            Dim _strResParam As Integer
            Dim _strResSubParam As Integer

            ' Ntp requests use the same name and zero parameters as the other items.
            _strAppName = "AppReqGetDeviceInfoDetail"
            _strResParam = 0
            _strResSubParam = 0

            ' After a call, m_Response holds the Ntp reply, or the previous reply if sending
            ' threw.
            Try
                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_Ntp_In", _strReq)

                'Sent request to Controller
                Dim _strRes As String = m_Req.Request(_strAppName, _strResParam, _strResSubParam, _strReq)

                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_Ntp_Out", _strRes)
                m_Response = _strRes

                'Get response
                If CMessageUtility.IsAck(_strRes, m_MessageNamespace) Then
                    ' Time-server settings from the ack are written through the Ntp setter.
                    CMessageUtility.SetDeviceNetworkSetting_Ntp(_strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(_strRes, m_MessageNamespace)
                    'Call GetOpenApiError to check error from Open API, 15.12.2017
                    Me.GetOpenApiError()
                    ' The fault is stored and GetOpenApiError is called before this False is
                    ' returned.
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Excute GetDeviceInfoDetail (OpenApi)
        ''' </summary>
        Public Function GetNetworkSetting_OpenApi() As Boolean

            'Create Request XML
            Dim _strReq As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>OpenApi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey)

            'Excute
            Dim _strAppName As String
            Dim _strResParam As Integer
            Dim _strResSubParam As Integer
            ' OpenApi is requested as one more RequestItem through the same GetDeviceInfoDetail
            ' call.
            _strAppName = "AppReqGetDeviceInfoDetail"
            _strResParam = 0
            _strResSubParam = 0

            ' The OpenApi function shares the same error path as the rest, including the call to
            ' GetOpenApiError on a non-ack reply.
            Try
                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_OpenApi_In", _strReq)

                'Sent request to Controller
                Dim _strRes As String = m_Req.Request(_strAppName, _strResParam, _strResSubParam, _strReq)

                'Output XML log
                myLogger.XmlLog("GetNetworkSetting_OpenApi_Out", _strRes)
                m_Response = _strRes

                'Get response
                If CMessageUtility.IsAck(_strRes, m_MessageNamespace) Then
                    ' OpenApi settings from the ack are stored through their own setter into
                    ' NetworkSetting.
                    CMessageUtility.SetDeviceNetworkSetting_OpenApi(_strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(_strRes, m_MessageNamespace)
                    'Call GetOpenApiError to check error from Open API, 15.12.2017
                    Me.GetOpenApiError()
                    Return False
                End If

                ' True only after the OpenApi setter completed.
                Return True
            Catch ex As Exception
                ' Exceptions in this last function are handled like all the others: False, with
                ' nothing logged and m_Fault unchanged.
                Return False
            End Try
        End Function

#End Region 'GetDevice_NetworkSetting
#End Region 'SDK Required Command

    End Class
End Namespace
