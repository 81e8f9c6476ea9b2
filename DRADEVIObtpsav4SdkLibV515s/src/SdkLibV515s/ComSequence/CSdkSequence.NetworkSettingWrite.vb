' Pushes the administrator's edited network settings from the in-memory device model to the target
' device, one protocol area at a time. WriteNetworkSetting walks a fixed list of network kinds and
' asks isModifiedNetworkSetting which ones changed. For each changed kind it calls the matching
' writer, and it stops at the first writer that returns False. Each writer follows the same path:
' a CMessageUtility builder turns m_targetDevice's NetworkSetting into an XML fragment, the
' fragment goes into an AppReqSetDeviceInfoDetail envelope with m_AuthKey and m_LockKey, m_Req
' sends it, and CMessageUtility.IsAck judges the reply. The writers share class fields: m_Response
' receives each reply right after it is logged, and m_Fault is filled from a rejected reply before
' GetOpenApiError runs. m_AuthKey, m_LockKey, m_MessageNamespace, m_Req and m_targetDevice must be
' set before any writer is called.
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.ComInterface
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Base
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Constant
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Namespace SdkLibV515s.ComSequence
Partial Public MustInherit Class CSdkSequence

    '----------------------------------------------
    '   set value property
    '----------------------------------------------

    ' The target device

    ' Request

    ' Response

    ' Authentication key

    ' Lock Key

    'MessageNamespace

    ' Fault
    '----------------------------------------------
    '   logger instance
    '----------------------------------------------
    ' logger instance.

    Protected Function WriteNetworkSetting() As Boolean

        ' Each block uses the same guard: only a kind reported as modified is written, and a False
        ' from its writer ends the whole method at once with False, so later kinds are neither
        ' checked nor sent. Writes that already succeeded are not undone, so a False result can
        ' leave the device partly updated. For example, with only Snmp and Http modified and a
        ' non-acknowledgement for Http, the SNMP request is sent and accepted, every kind between
        ' them is checked and skipped, Http returns False, and MailSend through SingleSignOn are
        ' never examined. With nothing modified the method sends nothing and returns True.
        If (Me.isModifiedNetworkSetting(ENetworkKind.Snmp)) Then
            If (Not Me.WriteNetworkSnmpSetting()) Then
                Return False
            End If
        End If

        ' The order of these blocks is the order in which requests reach the device, so moving a
        ' block changes which settings have already been applied when a later failure stops the
        ' run.
        If (Me.isModifiedNetworkSetting(ENetworkKind.TcpipGeneral)) Then
            If (Not WriteNetworkTcpipGeneralSequence()) Then
                Return False
            End If
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.Lpr)) Then
            If (Not WriteNetworkLpr()) Then
                Return False
            End If
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.RawPort)) Then
            If (Not WriteNetworkRawPort()) Then
                Return False
            End If
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.Ipp)) Then
            If (Not WriteNetworkIpp()) Then
                Return False
            End If
        End If
        ' WriteNetworkFtpd can return True without sending anything when the device security level
        ' is high, so a modified Ftpd kind does not guarantee that a request goes out.
        If (Me.isModifiedNetworkSetting(ENetworkKind.Ftpd)) Then
            If (Not WriteNetworkFtpd()) Then
                Return False
            End If
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.FtpClient)) Then
            If (Not WriteNetworkFtpClient()) Then
                Return False
            End If
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.Http)) Then
            If (Not WriteNetworkHttp()) Then
                Return False
            End If
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.MailSend)) Then
            If (Not WriteNetworkMailSend()) Then
                Return False
            End If
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.MailReceive)) Then
            If (Not WriteNetworkMailReceive()) Then
                Return False
            End If
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.Slp)) Then
            If (Not WriteNetworkSlp()) Then
                Return False
            End If
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.Ldap)) Then
            If (Not WriteNetworkLdap()) Then
                Return False
            End If
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.OpenApi)) Then
            If (Not WriteNetworkOpenApi()) Then
                Return False
            End If
        End If

        ' Filtering
        If (Me.isModifiedNetworkSetting(ENetworkKind.Filtering)) Then
            ' Filtering is written after all the protocol kinds above it. Its writer wraps the
            ' builder output in its own Filtering element, while several other writers insert the
            ' fragment as it is.
            If (Not WriteNetworkFiltering()) Then
                Return False
            End If
        End If

        '22.5.02.270066 Added Start ===================================================================================
        If (Me.isModifiedNetworkSetting(ENetworkKind.Ntp)) Then
            If (Not WriteNetworkNtp()) Then
                Return False
            End If
        End If
        '22.5.02.270066 Added End   ===================================================================================

        '22.6.02.270165 Added Start ===================================================================================
        If (Me.isModifiedNetworkSetting(ENetworkKind.NetWare)) Then
            If (Not WriteNetworkNetWare()) Then
                Return False
            End If
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.AppleTalk)) Then
            If (Not WriteNetworkAppleTalk()) Then
                Return False
            End If
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.WindowsNetwork)) Then
            If (Not WriteNetworkWindowsNetwork()) Then
                Return False
            End If
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.TcpSocket)) Then
            If (Not WriteNetworkTcpSocket()) Then
                Return False
            End If
        End If
        If (Me.isModifiedNetworkSetting(ENetworkKind.Bonjour)) Then
            If (Not WriteNetworkBonjour()) Then
                Return False
            End If
        End If
        '22.6.02.270165 Added End   ===================================================================================

        '22.9.18.9 Added Start ===================================================================================
        If (Me.isModifiedNetworkSetting(ENetworkKind.MailReceiveSmtp)) Then
            If (Not WriteNetworkMailReceiveSmtp()) Then
                Return False
            End If
        End If
        '22.9.18.9 Added End   ===================================================================================

        '22.9.02.270190 Added Start ===================================================================================
        If (Me.isModifiedNetworkSetting(ENetworkKind.Smime)) Then
            If (Not WriteNetworkSmime()) Then
                Return False
            End If
        End If
        '22.9.02.270190 Added End   ===================================================================================

        '22.7.02.270168 Added Start ===================================================================================
        If (Me.isModifiedNetworkSetting(ENetworkKind.WebDav)) Then
            If (Not WriteNetworkWebDav()) Then
                Return False
            End If
        End If
        '22.7.02.270168 Added End ===================================================================================

        '1.0.09 Added Start ===================================================================================
        If (Me.isModifiedNetworkSetting(ENetworkKind.WebService)) Then
            If (Not WriteNetworkWebService()) Then
                Return False
            End If
        End If
        '1.0.09 Added End ===================================================================================

        'CR20120709_004 Added Start ===================================================================================
        If (Me.isModifiedNetworkSetting(ENetworkKind.SingleSignOn)) Then
            ' This is the last kind checked, so reaching the final Return True means every
            ' modified kind's writer returned True.
            If (Not WriteNetworkSingleSignOnService()) Then
                Return False
            End If
        End If
        'CR20120709_004 Added End ===================================================================================

        Return True
    End Function

    ''' <summary>Write a setting of the network appletalk.</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteNetworkAppleTalk() As Boolean
        ' Writes the AppleTalk part of NetworkSetting with one AppReqSetDeviceInfoDetail request
        ' and returns True only when the reply is an acknowledgement. A rejected reply or any
        ' exception gives False, and both paths record the failure through Me.log with False.
        Dim offset As Integer = 0
        ' offset and limit start at zero, this method never changes them, and they go to
        ' m_Req.Request as they are.
        Dim limit As Integer = 0
        Dim setting As String
        Dim request As String
        Dim response As String

        Try

            '------------------------------------
            ' Create a request
            '------------------------------------
            setting = CMessageUtility.GetDeviceNetworkSetting_Appletalk(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' The envelope is built by plain concatenation in a fixed order: RequestItem naming
            ' the area, OperatorInfo carrying m_AuthKey, LockKey carrying m_LockKey, then the
            ' builder's fragment inserted with no enclosing element added here. With RequestItem
            ' AppleTalk the string begins
            ' "<AppReqSetDeviceInfoDetail><RequestItem>AppleTalk</RequestItem><OperatorInfo><AuthKey>"
            ' and ends with the fragment followed by the closing envelope tag.
            request = "<AppReqSetDeviceInfoDetail>" + _
                        "<RequestItem>" + "AppleTalk" + "</RequestItem>" + _
                        "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" + _
                        "<LockKey>" + m_LockKey + "</LockKey>" + _
                        setting + _
                      "</AppReqSetDeviceInfoDetail>"

            ' The request contains m_AuthKey, so its logged copy goes through MaskAuthKeyForLog.
            ' The string passed to m_Req.Request is still the unmasked request.
            Me.myLogger.XmlLog("WriteNetworkAppleTalk_In", MaskAuthKeyForLog(request))

            '------------------------------------
            ' response
            '------------------------------------
            response = m_Req.Request("AppReqSetDeviceInfoDetail", offset, limit, request)

            ' The reply is logged as received, before the acknowledgement check, so rejected
            ' replies appear in the XML log as well.
            Me.myLogger.XmlLog("WriteNetworkAppleTalk_Out", response)
            ' m_Response is updated before the check so a caller can read the raw reply after
            ' either outcome. If m_Req.Request throws, this line is not reached and m_Response
            ' keeps the reply of an earlier request.
            m_Response = response
            ' check an acknowledgement.
            If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                ' log
                Me.log("WriteNetworkAppleTalk", True)
            Else
                ' Error
                Try
                    ' Fault extraction is best effort. The inner Catch swallows any error from
                    ' GetFault or GetOpenApiError so the method still logs the failure and returns
                    ' False. If GetFault throws, m_Fault is not assigned and keeps its previous
                    ' value.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' Check OpenAPI Fault
                    GetOpenApiError()
                Catch ex As Exception

                End Try

                ' The False logged here and the False returned next are what make
                ' WriteNetworkSetting stop before the kinds that follow AppleTalk.
                Me.log("WriteNetworkAppleTalk", False)
                Return False
            End If

            ' Reached only after IsAck accepted the reply and the success was logged.
            Return True

        Catch ex As Exception
            ' Any exception from the builder, the send or the logger lands here. The failure is
            ' logged and False returned, which WriteNetworkSetting treats like a rejected reply.
            Me.log("WriteNetworkAppleTalk", False)
            Return False
        End Try
    End Function

    ''<summary>Write a setting of the network bonjour.</summary>
    '''<returns></returns>
    '''<remarks></remarks>
    Public Function WriteNetworkBonjour() As Boolean
        ' get the initial value of an offset and a limit
        Dim offset As Integer = 0
        ' Bonjour follows the same path as WriteNetworkAppleTalk: RequestItem Bonjour and the
        ' Bonjour builder's fragment inserted without an enclosing element. Both offset and limit
        ' go to m_Req.Request unchanged at zero.
        Dim limit As Integer = 0

        Dim setting As String
        Dim request As String
        Dim response As String

        Try

            '------------------------------------
            ' Create a request
            '------------------------------------
            ' 22.6.02.270165 Correct Start 
            setting = CMessageUtility.GetDeviceNetworkSetting_Bonjour(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' 22.6.02.270165 Correct End 
            request = "<AppReqSetDeviceInfoDetail>" + _
                        "<RequestItem>" + "Bonjour" + "</RequestItem>" + _
                        "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" + _
                        "<LockKey>" + m_LockKey + "</LockKey>" + _
                        setting + _
                     "</AppReqSetDeviceInfoDetail>"

            ' Only the logged copy is masked; the keys are sent as they are.
            Me.myLogger.XmlLog("WriteNetworkBonjour_In", MaskAuthKeyForLog(request))

            '------------------------------------
            ' Send a request
            '------------------------------------
            response = m_Req.Request("AppReqSetDeviceInfoDetail", offset, limit, request)

            Me.myLogger.XmlLog("WriteNetworkBonjour_Out", response)
            ' Assigned before the acknowledgement check, so m_Response holds this reply whichever
            ' way the check goes.
            m_Response = response
            ' check an acknowledgement.
            If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' A non-acknowledgement takes this branch. m_Fault and the OpenAPI error are read
                ' under a Catch that ignores their failures, then the failure is logged and False
                ' returned.
                Try
                    ' Error
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' Check OpenAPI Fault
                    GetOpenApiError()
                Catch ex As Exception

                End Try

                Me.log("WriteNetworkBonjour", False)
                Return False
            Else
                Me.log("WriteNetworkBonjour", True)
            End If

            ' Reached only on the acknowledged branch.
            Return True

        Catch ex As Exception
            ' An exception anywhere in the Try gives False. This path writes no Me.log entry, so
            ' the XML log lines written before the exception are the only trace of the attempt.
            Return False
        End Try
    End Function

    ''<summary>Write a setting of network Filtering.</summary>
    '''<returns></returns>
    '''<remarks></remarks>
    Public Function WriteNetworkFiltering() As Boolean
        ' get the initial value of an offset and a limit
        Dim offset As Integer = 0
        ' Filtering differs from AppleTalk in one step: the builder's output is enclosed here in a
        ' Filtering element before it goes into the envelope.
        Dim limit As Integer = 0

        Dim setting As String
        Dim request As String
        Dim response As String

        Try

            '------------------------------------
            ' Create a request
            '------------------------------------
            setting = CMessageUtility.GetDeviceNetworkSetting_Filtering(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' Because this code adds the Filtering element, the builder's fragment is treated as
            ' element content. A fragment that already carried its own Filtering element would end
            ' up nested twice in the request.
            request = "<AppReqSetDeviceInfoDetail>" + _
                        "<RequestItem>" + "Filtering" + "</RequestItem>" + _
                        "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" + _
                        "<LockKey>" + m_LockKey + "</LockKey>" + _
                        "<Filtering>" + setting + "</Filtering>" + _
                     "</AppReqSetDeviceInfoDetail>"

            ' The logged request is the masked copy; the Filtering content itself is logged
            ' unchanged.
            Me.myLogger.XmlLog("WriteNetworkFiltering_In", MaskAuthKeyForLog(request))

            '------------------------------------
            ' Send a request
            '------------------------------------
            response = m_Req.Request("AppReqSetDeviceInfoDetail", offset, limit, request)

            Me.myLogger.XmlLog("WriteNetworkFiltering_Out", response)
            ' m_Response takes this reply before the check, so after a False return it still shows
            ' what the device answered.
            m_Response = response
            ' check an acknowledgement.
            If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' As in the other writers, the fault is read best effort: an error here is
                ' swallowed and the method still returns False.
                Try
                    ' Error
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' Check OpenAPI Fault
                    GetOpenApiError()
                Catch ex As Exception

                End Try

                Me.log("WriteNetworkFiltering", False)
                Return False
            Else
                Me.log("WriteNetworkFiltering", True)
            End If

            ' Reached only when the reply is an acknowledgement.
            Return True

        Catch ex As Exception
            ' An exception gives False with no Me.log entry, and WriteNetworkSetting stops before
            ' NTP and the kinds after it.
            Return False
        End Try
    End Function

    '<summary>Write a setting of network FtpClient.</summary>
    '''<returns></returns>
    '''<remarks></remarks>
    Public Function WriteNetworkFtpClient() As Boolean

        ' get the initial value of an offset and a limit
        Dim offset As Integer = 0
        ' FtpClient uses the shared path with RequestItem FtpClient, and its builder's fragment is
        ' appended without an enclosing element.
        Dim limit As Integer = 0
        Dim setting As String
        Dim request As String
        Dim response As String

        Try

            '------------------------------------
            ' Create a request
            '------------------------------------
            ' 22.6.02.270165 Correct Start
            setting = CMessageUtility.GetDeviceNetworkSetting_FtpClient(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' 22.6.02.270165 Correct End 
            request = "<AppReqSetDeviceInfoDetail>" + _
                        "<RequestItem>" + "FtpClient" + "</RequestItem>" + _
                        "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" + _
                        "<LockKey>" + m_LockKey + "</LockKey>" + _
                        setting + _
                     "</AppReqSetDeviceInfoDetail>"

            ' Masked only in the log; the request sent still carries both keys.
            Me.myLogger.XmlLog("WriteNetworkFtpClient_In", MaskAuthKeyForLog(request))

            '------------------------------------
            ' Send a request
            '------------------------------------
            response = m_Req.Request("AppReqSetDeviceInfoDetail", offset, limit, request)

            Me.myLogger.XmlLog("WriteNetworkFtpClient_Out", response)
            ' m_Response holds this reply from here on, even if the check below fails.
            m_Response = response
            ' check an acknowledgement.
            If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' Any exception from GetFault or GetOpenApiError is ignored, so m_Fault may still
                ' hold a value from an earlier write when this method returns False.
                Try
                    ' Error
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' Check OpenAPI Fault
                    GetOpenApiError()
                Catch ex As Exception

                End Try

                Me.log("WriteNetworkFtpClient", False)
                Return False
            Else
                Me.log("WriteNetworkFtpClient", True)
            End If

            ' Reached only after an acknowledgement.
            Return True

        Catch ex As Exception
            ' Exceptions end in False with no Me.log entry.
            Return False
        End Try
    End Function

    '<summary>Write a setting of network Ftpd.</summary>
    '''<returns></returns>
    '''<remarks></remarks>
    Public Function WriteNetworkFtpd() As Boolean

        ' get the initial value of an offset and a limit
        Dim offset As Integer = 0
        ' Ftpd checks a precondition before it builds any request, which the other writers here do
        ' not do.
        Dim limit As Integer = 0
        Dim setting As String
        Dim request As String
        Dim response As String

        ' When PermanentSetting.Security reports IsSerurityLevelHigh, the method returns True
        ' without building or sending a request. WriteNetworkSetting then moves on as if the write
        ' had succeeded, and m_Response and m_Fault keep their earlier values. Only when that
        ' check is False does the usual build, send and check path run.
        Try
            '------------------------------------
            ' Check a security setting
            '------------------------------------
            If (Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh()) Then
                ' Do not send the value because it does not change
                Return True
            End If

            '------------------------------------
            ' Create a request
            '------------------------------------
            ' 22.6.02.270165 Correct Start 
            setting = CMessageUtility.GetDeviceNetworkSetting_Ftpd(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' 22.6.02.270165 Correct End 
            request = "<AppReqSetDeviceInfoDetail>" + _
                        "<RequestItem>" + "Ftpd" + "</RequestItem>" + _
                        "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" + _
                        "<LockKey>" + m_LockKey + "</LockKey>" + _
                        setting + _
                     "</AppReqSetDeviceInfoDetail>"

            ' Logged masked like every other request; the fragment comes from the Ftpd builder and
            ' is inserted without an enclosing element.
            Me.myLogger.XmlLog("WriteNetworkFtpd_In", MaskAuthKeyForLog(request))

            '------------------------------------
            ' Send a request
            '------------------------------------
            response = m_Req.Request("AppReqSetDeviceInfoDetail", offset, limit, request)

            Me.myLogger.XmlLog("WriteNetworkFtpd_Out", response)
            ' m_Response takes the Ftpd reply before the acknowledgement check.
            m_Response = response
            ' check an acknowledgement.
            If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                Try
                    ' Error
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' Check OpenAPI Fault
                    GetOpenApiError()
                Catch ex As Exception

                End Try
                ' Logged after the best-effort fault read, so the log entry is written even when
                ' GetFault itself failed.
                Me.log("WriteNetworkFtpd", False)
                Return False
            Else
                Me.log("WriteNetworkFtpd", True)
            End If

            Return True

        Catch ex As Exception
            ' An exception, including one thrown by the security check, gives False with no Me.log
            ' entry.
            Return False
        End Try
    End Function

    '<summary>Write a setting of network Ipp.</summary>
    '''<returns></returns>
    '''<remarks></remarks>
    Public Function WriteNetworkIpp() As Boolean

        ' get the initial value of an offset and a limit
        Dim offset As Integer = 0
        ' Ipp encloses the builder's fragment in an Ipp element here, as Filtering does, so the
        ' builder supplies only the element's content.
        Dim limit As Integer = 0

        Dim setting As String
        Dim request As String
        Dim response As String

        Try
            '------------------------------------
            ' Create a request
            '------------------------------------
            ' 22.6.02.270165 Correct Start 
            setting = CMessageUtility.GetDeviceNetworkSetting_Ipp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' 22.6.02.270165 Correct End 
            request = "<AppReqSetDeviceInfoDetail>" + _
                        "<RequestItem>" + "Ipp" + "</RequestItem>" + _
                        "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" + _
                        "<LockKey>" + m_LockKey + "</LockKey>" + _
                        "<Ipp>" + setting + "</Ipp>" + _
                     "</AppReqSetDeviceInfoDetail>"

            ' The masked copy is logged; the Ipp content appears unmasked.
            Me.myLogger.XmlLog("WriteNetworkIpp_In", MaskAuthKeyForLog(request))

            '------------------------------------
            ' Send a request
            '------------------------------------
            response = m_Req.Request("AppReqSetDeviceInfoDetail", offset, limit, request)

            Me.myLogger.XmlLog("WriteNetworkIpp_Out", response)
            ' Set before the check, so the raw Ipp reply is kept after either outcome.
            m_Response = response
            ' check an acknowledgement.
            If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' A non-acknowledgement reads the fault under a Catch that ignores errors, then
                ' logs and returns False.
                Try
                    ' Error
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' Check OpenAPI Fault
                    GetOpenApiError()
                Catch ex As Exception

                End Try

                Me.log("WriteNetworkIpp", False)
                Return False
            Else
                Me.log("WriteNetworkIpp", True)
            End If

            ' Reached only after an acknowledgement.
            Return True

        Catch ex As Exception
            ' An exception gives False with no Me.log entry.
            Return False
        End Try
    End Function

    '<summary>Write a setting of network Http.</summary>
    '''<returns></returns>
    '''<remarks></remarks>
    Public Function WriteNetworkHttp() As Boolean
        ' get the initial value of an offset and a limit
        Dim offset As Integer = 0
        ' Http also wraps the builder's fragment, here in an Http element, before it goes into the
        ' envelope.
        Dim limit As Integer = 0

        Dim setting As String
        Dim request As String
        Dim response As String

        Try

            '------------------------------------
            ' Create a request
            '------------------------------------
            ' 22.6.02.270165 Correct Start 
            setting = CMessageUtility.GetDeviceNetworkSetting_Http(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' 22.6.02.270165 Correct End 
            request = "<AppReqSetDeviceInfoDetail>" + _
                        "<RequestItem>" + "Http" + "</RequestItem>" + _
                        "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" + _
                        "<LockKey>" + m_LockKey + "</LockKey>" + _
                        "<Http>" + setting + "</Http>" + _
                     "</AppReqSetDeviceInfoDetail>"

            ' Request logged through MaskAuthKeyForLog; the reply below is logged as is.
            Me.myLogger.XmlLog("WriteNetworkHttp_In", MaskAuthKeyForLog(request))

            '------------------------------------
            ' Send a request
            '------------------------------------
            response = m_Req.Request("AppReqSetDeviceInfoDetail", offset, limit, request)

            Me.myLogger.XmlLog("WriteNetworkHttp_Out", response)
            ' m_Response takes the Http reply before the check.
            m_Response = response
            ' check an acknowledgement.
            If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' Errors while reading the fault are swallowed so the False return below is always
                ' reached on this branch.
                Try
                    ' Error
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' Check OpenAPI Fault
                    GetOpenApiError()
                Catch ex As Exception

                End Try

                Me.log("WriteNetworkHttp", False)
                Return False
            Else
                Me.log("WriteNetworkHttp", True)
            End If

            ' Reached only after an acknowledgement.
            Return True

        Catch ex As Exception
            ' An exception gives False with no Me.log entry.
            Return False
        End Try
    End Function

    '<summary>Write a setting of network Ldap.</summary>
    '''<returns></returns>
    '''<remarks></remarks>
    Public Function WriteNetworkLdap() As Boolean

        ' get the initial value of an offset and a limit
        Dim offset As Integer = 0
        ' Ldap wraps the builder's fragment in an Ldap element. Like AppleTalk, it logs False on
        ' both failure paths, the rejected reply and the exception.
        Dim limit As Integer = 0
        Dim setting As String
        Dim request As String
        Dim response As String

        Try

            '------------------------------------
            ' Create a request
            '------------------------------------
            ' 22.6.02.270165 Correct Start
            setting = CMessageUtility.GetDeviceNetworkSetting_Ldap(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' 22.6.02.270165 Correct End
            request = "<AppReqSetDeviceInfoDetail>" + _
                        "<RequestItem>" + "Ldap" + "</RequestItem>" + _
                        "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" + _
                        "<LockKey>" + m_LockKey + "</LockKey>" + _
                        "<Ldap>" + setting + "</Ldap>" + _
                     "</AppReqSetDeviceInfoDetail>"

            ' The request is logged masked; the Ldap content is logged as built.
            Me.myLogger.XmlLog("WriteNetworkLdap_In", MaskAuthKeyForLog(request))

            '------------------------------------
            ' Send a request
            '------------------------------------
            response = m_Req.Request("AppReqSetDeviceInfoDetail", offset, limit, request)

            Me.myLogger.XmlLog("WriteNetworkLdap_Out", response)
            ' m_Response takes the reply before the check.
            m_Response = response
            ' check an acknowledgement.
            If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' Best-effort fault read; its errors do not change the False result.
                Try
                    ' Error
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' Check OpenAPI Fault
                    GetOpenApiError()
                Catch ex As Exception

                End Try

                Me.log("WriteNetworkLdap", False)
                Return False
            Else
                Me.log("WriteNetworkLdap", True)
            End If

            ' Reached only after an acknowledgement.
            Return True

        Catch ex As Exception
            ' Unlike the Http and Ipp writers, this exception path logs the failure before
            ' returning False.
            Me.log("WriteNetworkLdap", False)
            Return False
        End Try
    End Function

    '<summary>Write a setting of network Lpr.</summary>
    '''<returns></returns>
    '''<remarks></remarks>
    Public Function WriteNetworkLpr() As Boolean

        ' get the initial value of an offset and a limit
        Dim offset As Integer = 0
        ' Lpr appends the builder's fragment without an enclosing element. Its success return sits
        ' after the Try block, so it is reached only when the Try runs to its end on the
        ' acknowledged branch.
        Dim limit As Integer = 0
        Dim setting As String
        Dim request As String
        Dim response As String

        Try

            '------------------------------------
            ' Create a request
            '------------------------------------
            ' 22.6.02.270165 Correct Start 
            setting = CMessageUtility.GetDeviceNetworkSetting_Lpr(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' 22.6.02.270165 Correct End 
            request = "<AppReqSetDeviceInfoDetail>" + _
                        "<RequestItem>" + "Lpr" + "</RequestItem>" + _
                        "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" + _
                        "<LockKey>" + m_LockKey + "</LockKey>" + _
                        setting + _
                     "</AppReqSetDeviceInfoDetail>"

            ' Masked copy for the log only.
            Me.myLogger.XmlLog("WriteNetworkLpr_In", MaskAuthKeyForLog(request))

            '------------------------------------
            ' Send a request
            '------------------------------------
            response = m_Req.Request("AppReqSetDeviceInfoDetail", offset, limit, request)

            Me.myLogger.XmlLog("WriteNetworkLpr_Out", response)
            ' m_Response takes the Lpr reply before the check.
            m_Response = response
            ' check an acknowledgement.
            If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' Fault read is best effort, and the failure is still logged and returned as
                ' False.
                Try
                    ' Error
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' Check OpenAPI Fault
                    GetOpenApiError()
                Catch ex As Exception

                End Try

                Me.log("WriteNetworkLpr", False)
                Return False
            Else
                Me.log("WriteNetworkLpr", True)
            End If

        Catch ex As Exception
            ' Logged and False, so WriteNetworkSetting stops before RawPort and the kinds after
            ' it.
            Me.log("WriteNetworkLpr", False)
            Return False
        End Try

        ' Both failure paths return inside the Try, so only an acknowledged reply gets here.
        Return True
    End Function

    '<summary>Write a setting of network MailReceive.</summary>
    '''<returns></returns>
    '''<remarks></remarks>
    Public Function WriteNetworkMailReceive() As Boolean

        ' get the initial value of an offset and a limit
        Dim offset As Integer = 0
        ' MailReceive sends RequestItem MailReceive with the builder's fragment appended as it is.
        ' Like Lpr, its True return comes after the Try block.
        Dim limit As Integer = 0
        Dim setting As String
        Dim request As String
        Dim response As String

        Try

            '------------------------------------
            ' Create a request
            '------------------------------------
            ' 22.6.02.270165 Correct Start 
            setting = CMessageUtility.GetDeviceNetworkSetting_MailReceive(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' 22.6.02.270165 Correct End 
            request = "<AppReqSetDeviceInfoDetail>" + _
                        "<RequestItem>" + "MailReceive" + "</RequestItem>" + _
                        "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" + _
                        "<LockKey>" + m_LockKey + "</LockKey>" + _
                        setting + _
                     "</AppReqSetDeviceInfoDetail>"

            ' Request logged masked under the MailReceive tag.
            Me.myLogger.XmlLog("WriteNetworkMailReceive_In", MaskAuthKeyForLog(request))

            '------------------------------------
            ' Send a request
            '------------------------------------
            response = m_Req.Request("AppReqSetDeviceInfoDetail", offset, limit, request)

            Me.myLogger.XmlLog("WriteNetworkMailReceive_Out", response)
            ' m_Response takes the reply before the check.
            m_Response = response
            ' check an acknowledgement.
            If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' A fault read that throws leaves m_Fault as it was, and the branch still returns
                ' False.
                Try
                    ' Error
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' Check OpenAPI Fault
                    GetOpenApiError()
                Catch ex As Exception

                End Try

                Me.log("WriteNetworkLpr", False)
                Return False
            Else
                Me.log("WriteNetworkLpr", True)
            End If

        Catch ex As Exception
            Me.log("WriteNetworkLpr", False)
            Return False
        End Try

        ' Reached only when the Try completes after an acknowledgement.
        Return True
    End Function

    ''' <summary>Write a setting of network MailReceiveSmtp.</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteNetworkMailReceiveSmtp() As Boolean

        ' get the initial value of an offset and a limit
        Dim offset As Integer = 0
        ' MailReceiveSmtp sends RequestItem MailReceiveSmtp with the fragment from its own builder
        ' appended without an enclosing element. The rest of the path matches MailReceive.
        Dim limit As Integer = 0
        Dim setting As String
        Dim request As String
        Dim response As String

        Try

            '------------------------------------
            ' Create a request
            '------------------------------------
            setting = CMessageUtility.GetDeviceNetworkSetting_MailReceiveSmtp(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            request = "<AppReqSetDeviceInfoDetail>" + _
                        "<RequestItem>" + "MailReceiveSmtp" + "</RequestItem>" + _
                        "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" + _
                        "<LockKey>" + m_LockKey + "</LockKey>" + _
                        setting + _
                     "</AppReqSetDeviceInfoDetail>"

            ' Masked copy for the log only.
            Me.myLogger.XmlLog("WriteNetworkMailReceiveSmtp_In", MaskAuthKeyForLog(request))

            '------------------------------------
            ' Send a request
            '------------------------------------
            response = m_Req.Request("AppReqSetDeviceInfoDetail", offset, limit, request)

            Me.myLogger.XmlLog("WriteNetworkMailReceiveSmtp_Out", response)
            ' m_Response takes the reply before the check.
            m_Response = response
            ' check an acknowledgement.
            If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' Best-effort fault read; any error is ignored and False follows.
                Try
                    ' Error
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' Check OpenAPI Fault
                    GetOpenApiError()
                Catch ex As Exception

                End Try

                Me.log("WriteNetworkMailReceive", False)
                Return False
            Else
                Me.log("WriteNetworkMailReceive", True)
            End If

        Catch ex As Exception
            Me.log("WriteNetworkMailReceive", False)
            Return False
        End Try

        ' Reached only after an acknowledgement.
        Return True
    End Function

    '<summary>Write a setting of network MailSend.</summary>
    '''<returns></returns>
    '''<remarks></remarks>
    Public Function WriteNetworkMailSend() As Boolean

        ' get the initial value of an offset and a limit
        Dim offset As Integer = 0
        ' MailSend sends RequestItem MailSend with the builder's fragment appended as it is, and
        ' returns True only after an acknowledgement.
        Dim limit As Integer = 0
        Dim setting As String
        Dim request As String
        Dim response As String

        Try

            '------------------------------------
            ' Create a request
            '------------------------------------
            ' 22.6.02.270165 Correct Start
            setting = CMessageUtility.GetDeviceNetworkSetting_MailSend(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' 22.6.02.270165 Correct End 
            request = "<AppReqSetDeviceInfoDetail>" + _
                        "<RequestItem>" + "MailSend" + "</RequestItem>" + _
                        "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" + _
                        "<LockKey>" + m_LockKey + "</LockKey>" + _
                        setting + _
                     "</AppReqSetDeviceInfoDetail>"

            ' Logged masked; the mail-sending settings in the fragment are logged as built.
            Me.myLogger.XmlLog("WriteNetworkMailSend_In", MaskAuthKeyForLog(request))

            '------------------------------------
            ' Send a request
            '------------------------------------
            response = m_Req.Request("AppReqSetDeviceInfoDetail", offset, limit, request)

            Me.myLogger.XmlLog("WriteNetworkMailSend_Out", response)
            ' m_Response takes the reply before the check.
            m_Response = response
            ' check an acknowledgement.
            If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' Fault read under a Catch that ignores errors.
                Try
                    ' Error
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' Check OpenAPI Fault
                    GetOpenApiError()
                Catch ex As Exception

                End Try

                Me.log("WriteNetworkMailSend", False)
                Return False
            Else
                Me.log("WriteNetworkMailSend", True)
            End If
        Catch ex As Exception
            ' Exceptions are logged as a failure and return False.
            Me.log("WriteNetworkMailSend", False)
            Return False
        End Try

        ' Reached only after an acknowledgement.
        Return True
    End Function

    '<summary>Write a setting of network Netware.</summary>
    '''<returns></returns>
    '''<remarks></remarks>
    Public Function WriteNetworkNetWare() As Boolean

        ' get the initial value of an offset and a limit
        Dim offset As Integer = 0
        ' NetWare wraps the builder's fragment in a NetWare element before placing it in the
        ' envelope, then follows the shared send and check path.
        Dim limit As Integer = 0
        Dim setting As String
        Dim request As String
        Dim response As String

        Try

            '------------------------------------
            ' Create a request
            '------------------------------------
            setting = CMessageUtility.GetDeviceNetworkSetting_NetWare(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            request = "<AppReqSetDeviceInfoDetail>" + _
                        "<RequestItem>" + "NetWare" + "</RequestItem>" + _
                        "<OperatorInfo><AuthKey>" + m_AuthKey + "</AuthKey></OperatorInfo>" + _
                        "<LockKey>" + m_LockKey + "</LockKey>" + _
                        "<NetWare>" + setting + "</NetWare>" + _
                     "</AppReqSetDeviceInfoDetail>"

            ' Masked copy for the log only.
            Me.myLogger.XmlLog("WriteNetworkNetWare_In", MaskAuthKeyForLog(request))

            '------------------------------------
            ' Send a request
            '------------------------------------
            response = m_Req.Request("AppReqSetDeviceInfoDetail", offset, limit, request)

            Me.myLogger.XmlLog("WriteNetworkNetWare_Out", response)
            ' m_Response takes the reply before the check.
            m_Response = response
            ' check an acknowledgement.
            If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                Try
                    ' Error
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' Check OpenAPI Fault
                    GetOpenApiError()
                Catch ex As Exception

                End Try
                ' Logged after the best-effort fault read; the False that follows stops
                ' WriteNetworkSetting before AppleTalk and the kinds after it.
                Me.log("WriteNetworkNetWare", False)
                Return False
            Else
                Me.log("WriteNetworkNetWare", True)
            End If

        Catch ex As Exception
            ' Exceptions are logged as a failure and return False.
            Me.log("WriteNetworkNetWare", False)
            Return False
        End Try

        ' Reached only after an acknowledged reply; both failure paths return earlier.
        Return True
    End Function

End Class
End Namespace
