' Queries a device for part status, consumables, box configuration, counters, audit-log status and
' program page names, and stores each parsed reply in the matching part of m_targetDevice. Every
' query has the same shape: it builds request XML that carries m_AuthKey, logs it, sends it
' through m_Req.Request under an operation name, logs the reply and keeps it in m_Response.
' CMessageUtility.IsAck then chooses the path: a Set... parser fills the target object, or the
' fault is read into m_Fault and LastError is set. Each query reports success as a Boolean and
' catches exceptions instead of letting them escape. A string helper cuts one element out of XML,
' and three predicates classify the authentication mode of a CAuthSetting.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.FuncInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminInfo.PartStatus
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV55.ComSequence
Partial Public MustInherit Class CSdkSequence

    ''' <summary>
    ''' Reads the output tray status and fills OutputTrayStatusList. The other part-status readers
    ''' below repeat this body and differ only in the RequestItem text, the log labels, the parser
    ''' they call and the object they fill.
    ''' </summary>
    Public Function GetDevicePartsStatus_OutputTray() As Boolean

        ' The auth key is placed in the XML as it is, with no escaping, so a key that contains XML
        ' special characters would change the shape of the request.
        Dim application_name As String = String.Format( _
                                "<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>OutputTray</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
        ' A start of 0 and a maximum of 0 are sent with this request. Only GetProgramPageName
        ' passes a non-zero maximum.
        Dim _MaxEntries As Integer = 0
        Dim _StartEntry As Integer = 0

        Try
            myLogger.XmlLog("GetDevicePartsStatus_OutputTray_In", application_name)
            Dim strResponse As String
            ' The first argument names the operation and must agree with the root element of
            ' application_name. Here both are AppReqGetDevicePartsStatus.
            strResponse = m_Req.Request("AppReqGetDevicePartsStatus", _StartEntry, _MaxEntries, application_name)
            myLogger.XmlLog("GetDevicePartsStatus_OutputTray_Out", strResponse)

            ' The raw reply is stored before it is checked, so callers can read m_Response after
            ' both success and failure.
            m_Response = strResponse
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                ' On a parse failure the method returns False without logging and without touching
                ' LastError or m_Fault. LastError then keeps whatever value an earlier call left
                ' in it.
                If Not CMessageUtility.SetDevicePartsStatus_OutputTray(strResponse, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.OutputTrayStatusList) Then
                    Return False
                Else
                End If
            Else
                ' m_Fault is set before GetOpenApiError runs, so that call sees the fault from
                ' this reply and not an older one.
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("GetDevicePartsStatus", False)
                ' Every part-status reader reports GET_OPTION here. LastError alone therefore
                ' cannot tell which part was queried.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True
        Catch ex As Exception
            ' An exception, whether from the transport, the logger or the parser, only logs the
            ' failure. LastError and m_Fault stay unchanged.
            log("GetDevicePartsStatus", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Toner variant of the part-status read. The parser fills TonerStatusList.
    ''' </summary>
    Public Function GetDevicePartsStatus_Toner() As Boolean

        Dim application_name As String = String.Format( _
                                "<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Toner</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
        Dim _MaxEntries As Integer = 0
        Dim _StartEntry As Integer = 0

        Try
            myLogger.XmlLog("GetDevicePartsStatus_Toner_In", application_name)
            Dim strResponse As String
            strResponse = m_Req.Request("AppReqGetDevicePartsStatus", _StartEntry, _MaxEntries, application_name)
            myLogger.XmlLog("GetDevicePartsStatus_Toner_Out", strResponse)

            m_Response = strResponse
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                ' The parser writes into the list object that m_targetDevice already holds.
                ' Callers that keep a reference to TonerStatusList see the update.
                If Not CMessageUtility.SetDevicePartsStatus_Toner(strResponse, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.TonerStatusList) Then
                    Return False
                Else
                End If
            Else
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True
        Catch ex As Exception
            log("GetDevicePartsStatus", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adf variant of the part-status read. It fills a single Adf object rather than a list.
    ''' </summary>
    Public Function GetDevicePartsStatus_Adf() As Boolean

        Dim application_name As String = String.Format( _
                                "<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Adf</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
        Dim _MaxEntries As Integer = 0
        Dim _StartEntry As Integer = 0

        Try
            myLogger.XmlLog("GetDevicePartsStatus_Adf_In", application_name)
            Dim strResponse As String
            strResponse = m_Req.Request("AppReqGetDevicePartsStatus", _StartEntry, _MaxEntries, application_name)
            myLogger.XmlLog("GetDevicePartsStatus_Adf_Out", strResponse)

            m_Response = strResponse
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                ' On a non-ack reply Adf is not passed to the parser, so it keeps the values from
                ' any earlier successful read.
                If Not CMessageUtility.SetDevicePartsStatus_Adf(strResponse, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Adf) Then
                    Return False
                Else
                End If
            Else
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True
        Catch ex As Exception
            log("GetDevicePartsStatus", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Platen variant of the part-status read. It fills the Platen object under DevicePartStatus.
    ''' </summary>
    Public Function GetDevicePartsStatus_Platen() As Boolean

        Dim application_name As String = String.Format( _
                                "<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Platen</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
        Dim _MaxEntries As Integer = 0
        Dim _StartEntry As Integer = 0

        Try
            myLogger.XmlLog("GetDevicePartsStatus_Platen_In", application_name)
            Dim strResponse As String
            strResponse = m_Req.Request("AppReqGetDevicePartsStatus", _StartEntry, _MaxEntries, application_name)
            myLogger.XmlLog("GetDevicePartsStatus_Platen_Out", strResponse)

            m_Response = strResponse
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                ' A failure here returns False before the shared GET_OPTION path runs, so the
                ' parse failure and the fault cases can be told apart only by m_Fault.
                If Not CMessageUtility.SetDevicePartsStatus_Platen(strResponse, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Platen) Then
                    Return False
                Else
                End If
            Else
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True
        Catch ex As Exception
            log("GetDevicePartsStatus", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Hdd variant of the part-status read. It fills the Hdd object under DevicePartStatus.
    ''' </summary>
    Public Function GetDevicePartsStatus_Hdd() As Boolean

        Dim application_name As String = String.Format( _
                                "<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Hdd</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
        Dim _MaxEntries As Integer = 0
        Dim _StartEntry As Integer = 0

        Try
            myLogger.XmlLog("GetDevicePartsStatus_Hdd_In", application_name)
            Dim strResponse As String
            strResponse = m_Req.Request("AppReqGetDevicePartsStatus", _StartEntry, _MaxEntries, application_name)
            myLogger.XmlLog("GetDevicePartsStatus_Hdd_Out", strResponse)

            m_Response = strResponse
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                ' The parser receives the raw reply together with m_MessageNamespace, so the
                ' namespace must already match the device's message schema.
                If Not CMessageUtility.SetDevicePartsStatus_Hdd(strResponse, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Hdd) Then
                    Return False
                Else
                End If
            Else
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True
        Catch ex As Exception
            log("GetDevicePartsStatus", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' KeyDevice variant of the part-status read. It fills the KeyDevice object under
    ''' DevicePartStatus.
    ''' </summary>
    Public Function GetDevicePartsStatus_KeyDevice() As Boolean

        Dim application_name As String = String.Format( _
                                "<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>KeyDevice</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
        Dim _MaxEntries As Integer = 0
        Dim _StartEntry As Integer = 0

        Try
            myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_In", application_name)
            Dim strResponse As String
            strResponse = m_Req.Request("AppReqGetDevicePartsStatus", _StartEntry, _MaxEntries, application_name)
            myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_Out", strResponse)

            m_Response = strResponse
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                ' If IsAck is true and the parser succeeds, control falls through to Return True
                ' with no success log line, unlike the counter readers.
                If Not CMessageUtility.SetDevicePartsStatus_KeyDevice(strResponse, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.KeyDevice) Then
                    Return False
                Else
                End If
            Else
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True
        Catch ex As Exception
            log("GetDevicePartsStatus", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Rds variant of the part-status read. It fills the Rds object under DevicePartStatus.
    ''' </summary>
    Public Function GetDevicePartsStatus_Rds() As Boolean

        Dim application_name As String = String.Format( _
                                "<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Rds</RequestItem></AppReqGetDevicePartsStatus>", m_AuthKey)
        Dim _MaxEntries As Integer = 0
        Dim _StartEntry As Integer = 0

        Try
            myLogger.XmlLog("GetDevicePartsStatus_Rds_In", application_name)
            Dim strResponse As String
            strResponse = m_Req.Request("AppReqGetDevicePartsStatus", _StartEntry, _MaxEntries, application_name)
            myLogger.XmlLog("GetDevicePartsStatus_Rds_Out", strResponse)

            m_Response = strResponse
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                ' As in every reader here, the target object is reached through
                ' AdminDeviceInfo.DevicePartStatus, which must already exist when this runs.
                If Not CMessageUtility.SetDevicePartsStatus_Rds(strResponse, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Rds) Then
                    Return False
                Else
                End If
            Else
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True
        Catch ex As Exception
            log("GetDevicePartsStatus", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Requests the Consumable item of the device detail operation and fills ConsumableList. The
    ''' log label used on every path is GetStorageSetting.
    ''' </summary>
    Public Function GetConsumableList() As Boolean
        ' The request carries BackUp set to true and a BackUpPassword element in addition to the
        ' RequestItem, all inside AppReqGetDeviceInfoDetail.
        Dim application_name As String = String.Format( _
            "<AppReqGetDeviceInfoDetail><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Consumable</RequestItem><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></AppReqGetDeviceInfoDetail>" _
            , m_AuthKey)
        Dim _MaxEntries As Integer = 0
        Dim _StartEntry As Integer = 0

        Try
            myLogger.XmlLog("GetConsumableList_In", application_name)
            Dim response As String
            response = m_Req.Request("AppReqGetDeviceInfoDetail", _StartEntry, _MaxEntries, application_name)
            myLogger.XmlLog("GetConsumableList_Out", response)

            m_Response = response
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' ConsumableList is filled in place. When parsing fails, False is returned before
                ' any success log line is written.
                If Not CMessageUtility.SetConsumableList(response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.ConsumableList) Then
                    Return False
                End If
                log("GetStorageSetting", True)
            Else
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("GetStorageSetting", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            Return True
        Catch ex As Exception
            log("GetStorageSetting", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reads the box configuration and fills BoxConfigurationInfo under DeviceDataB02.DeviceBox.
    ''' The request carries no RequestItem.
    ''' </summary>
    Public Function GetBoxConfiguration() As Boolean
        Dim application_name As String = String.Format( _
            "<AppReqGetBoxConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetBoxConfiguration>" _
            , m_AuthKey)
        Dim _MaxEntries As Integer = 0
        Dim _StartEntry As Integer = 0

        Try
            myLogger.XmlLog("GetBoxConfiguration_In", application_name)
            Dim strResponse As String
            strResponse = m_Req.Request("AppReqGetBoxConfiguration", _StartEntry, _MaxEntries, application_name)

            myLogger.XmlLog("GetBoxConfiguration_Out", strResponse)
            m_Response = strResponse

            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                ' This target sits under DeviceDataB02, not AdminDeviceInfo, unlike the
                ' part-status and counter data.
                If Not CMessageUtility.SetBoxConfiguration(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo) Then
                    Return False
                End If
                log("GetBoxConfiguration", True)
            Else
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("GetBoxConfiguration", False)
                ' Box configuration faults get their own error code, GET_BOX_CONFIG, instead of
                ' the shared GET_OPTION.
                LastError = ESDKLIBERROR.GET_BOX_CONFIG
                Return False
            End If
            Return True

        Catch ex As Exception
            log("GetBoxConfiguration", False)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Fills CounterInfo in two steps, first Total and then BySize. It stops at the first failure,
    ''' so when Total fails, BySize is never requested.
    ''' </summary>
    Public Function GetCounter() As Boolean
        ' Both steps write into the same CounterInfo object. If BySize fails after Total
        ' succeeded, the totals are already stored when False is returned.
        If Not GetCounter_Total() Then
            Return False
        End If
        If Not GetCounter_BySize() Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Requests the Total counter item and passes CounterInfo to SetCounter_Total. A fault sets
    ''' GET_COUNTER_TOTAL.
    ''' </summary>
    Public Function GetCounter_Total() As Boolean

        Dim application_name As String = String.Format( _
                                "<AppReqGetCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Total</RequestItem></AppReqGetCounterInfo>", m_AuthKey)
        Dim _MaxEntries As Integer = 0
        Dim _StartEntry As Integer = 0

        Try
            myLogger.XmlLog("GetCounter_Total_In", application_name)
            Dim strResponse As String
            strResponse = m_Req.Request("AppReqGetCounterInfo", _StartEntry, _MaxEntries, application_name)
            myLogger.XmlLog("GetCounter_Total_Out", strResponse)

            m_Response = strResponse
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                ' CounterInfo is shared with GetCounter_BySize. The two parsers are given the same
                ' object.
                If Not CMessageUtility.SetCounter_Total(strResponse, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) Then
                    Return False
                End If
                log("GetCounterTotal", True)
            Else
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("GetCounterTotal", False)
                LastError = ESDKLIBERROR.GET_COUNTER_TOTAL
                Return False
            End If
            Return True
        Catch ex As Exception
            log("GetCounterTotal", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Requests the BySize counter item with the same operation name as the Total read. Only the
    ''' RequestItem, the parser and the error code GET_COUNTER_SIZE differ.
    ''' </summary>
    Public Function GetCounter_BySize() As Boolean

        Dim application_name As String = String.Format( _
                                "<AppReqGetCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>BySize</RequestItem></AppReqGetCounterInfo>", m_AuthKey)
        Dim _MaxEntries As Integer = 0
        Dim _StartEntry As Integer = 0

        Try
            myLogger.XmlLog("GetCounter_BySize_In", application_name)
            Dim strResponse As String
            strResponse = m_Req.Request("AppReqGetCounterInfo", _StartEntry, _MaxEntries, application_name)
            myLogger.XmlLog("GetCounter_BySize_Out", strResponse)

            m_Response = strResponse
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                ' The size breakdown is added to the same CounterInfo object that SetCounter_Total
                ' uses.
                If Not CMessageUtility.SetCounter_BySize(strResponse, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) Then
                    Return False
                End If
                log("GetCounterSize", True)
            Else
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("GetCounterSize", False)
                LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                Return False
            End If
            Return True
        Catch ex As Exception
            log("GetCounterSize", False)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Fetches the user box list through GetUserBoxList and turns any failure from it into GET_BOX.
    ''' The shown body does not read _MaxNumberOfBox.
    ''' </summary>
    Protected Function GetBoxData(ByVal _MaxNumberOfBox As Integer) As Boolean

        ' User Box List
        If Not GetUserBoxList() Then
            Me.LastError = ESDKLIBERROR.GET_BOX
            Return False
        End If

        Return True
    End Function
    ''' <summary>
    ''' Asks for the audit log status and maps the returned text to EAuditLogStatus through the
    ''' ByRef argument. res is written only on the success path.
    ''' </summary>
    Protected Function GetAuditLogStatus(ByRef res As EAuditLogStatus) As Boolean
        Dim application_name As String = String.Format( _
                                       "<AppReqGetLogStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetLogStatus>", m_AuthKey)
        Dim _MaxEntries As Integer = 0
        Dim _StartEntry As Integer = 0
        Try
            myLogger.XmlLog("GetAuditLogStatus_In", application_name)
            Dim strResponse As String = m_Req.Request("AppReqGetLogStatus", _StartEntry, _MaxEntries, application_name)
            myLogger.XmlLog("GetAuditLogStatus_Out", strResponse)
            m_Response = strResponse
            If (CMessageUtility.IsAck(strResponse, m_MessageNamespace)) Then
                ' The parser returns the status as text. An empty string means the status could
                ' not be read.
                Dim strstatus As String = CMessageUtility.SetAuditLogStatus(strResponse, m_MessageNamespace)
                ' Returns False for an empty status, but leaves LastError unchanged because this
                ' branch is not a device fault.
                If strstatus = "" Then
                    log("GetAuditLogStatus", False)
                    Return False
                Else
                    log("GetAuditLogStatus", True)
                    ' The comparisons are exact and case-sensitive. For example, the text Nearfull
                    ' maps to NearFull, while NEARFULL matches nothing. Any unmatched non-empty
                    ' text still returns True and leaves res as the caller passed it.
                    If strstatus = "Unknown" Then
                        res = EAuditLogStatus.Unknown
                    ElseIf strstatus = "Normal" Then
                        res = EAuditLogStatus.Normal
                    ElseIf strstatus = "Full" Then
                        res = EAuditLogStatus.Full
                    ElseIf strstatus = "Nearfull" Then
                        res = EAuditLogStatus.NearFull
                    End If
                    Return True
                End If
            Else
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("GetAuditLogStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        Catch ex As Exception
            log("GetAuditLogStatus", False)
            Return False
        End Try
    End Function

#Region "AddressManagement"
    ''' <summary>
    ''' Reads program page names into ProgramPageNameInf under DeviceDataB02.Address. Devices for
    ''' which isSupportAbbr is false count as success without any request being sent.
    ''' </summary>
    Public Function GetProgramPageName() As Boolean
        ' Returning True here lets callers chain this call without checking device support first.
        ' ProgramPageNameInf is left untouched in that case.
        If Not isSupportAbbr() Then
            Return True
        End If
        Dim application_name As String = String.Format( _
                                "<AppReqGetProgramPageName><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetProgramPageName>", m_AuthKey)
        ' This is the only request here with a non-zero maximum entry count, allowing up to 1000
        ' entries starting at entry 0.
        Dim _MaxEntries As Integer = 1000
        Dim _StartEntry As Integer = 0

        Try
            myLogger.XmlLog("GetProgramPageName_In", application_name)
            Dim strResponse As String
            strResponse = m_Req.Request("AppReqGetProgramPageName", _StartEntry, _MaxEntries, application_name)
            myLogger.XmlLog("GetProgramPageName_Out", strResponse)

            m_Response = strResponse
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                If Not CMessageUtility.SetProgramPageNameInf(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf) Then
                    Return False
                End If
                log("GetProgramPageName", True)
            Else
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("GetProgramPageName", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            Return True
        Catch ex As Exception
            log("GetProgramPageName", False)
            Return False
        End Try
    End Function
#End Region

#Region "Add-on"
#End Region

    ''' <summary>
    ''' Removes the first element named deleteTag, including its opening tag, its content and its
    ''' closing tag, and returns the shortened string. Both tags must be present in exactly the form
    ''' &lt;name&gt; and &lt;/name&gt;, with no attributes.
    ''' </summary>
    Public Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
        Dim fromNumber As Integer
        Dim toNumber As Integer = 0
        Dim startTag As String
        startTag = ""

        ' A bare name is wrapped in angle brackets. For example, Foo becomes <Foo>, and the
        ' closing tag searched for below becomes </Foo>.
        If Left(deleteTag, 1) <> "<" Then
            deleteTag = "<" + deleteTag + ">"
        End If

        ' IndexOf uses ordinal-style matching for the first occurrence only. Later elements with
        ' the same name stay in the string.
        fromNumber = xmlString.IndexOf(deleteTag)
        startTag = deleteTag
        startTag = startTag.Insert(1, "/")
        ' The end index points just past the closing tag. With <a><Foo>x</Foo></a>, the opening
        ' tag is at 3 and the closing tag is at 9, so the end index is 9 + 6 = 15.
        toNumber = xmlString.IndexOf(startTag) + startTag.Length

        ' Continuing that example, 15 - 3 = 12 characters are removed from index 3, which leaves
        ' <a></a>.
        xmlString = xmlString.Remove(fromNumber, toNumber - fromNumber)

        Return xmlString

    End Function

#Region "Config"

    ''' <summary>
    ''' Returns True when either the user-auth check or the track-management check is true, and
    ''' False only when both are false.
    ''' </summary>
    Protected Function isPublicOn(ByVal target As DataObjectV55.Device.UserAuth.CAuthSetting) As Boolean

        ' UserAuth satisfies both predicates, so that mode alone makes this return True.
        If Not isUserAuthOn(target) AndAlso Not isTrackManagementOn(target) Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Returns True only when SimpleAuthenticateMode equals UserAuth. Every other mode returns
    ''' False.
    ''' </summary>
    Protected Function isUserAuthOn(ByVal target As DataObjectV55.Device.UserAuth.CAuthSetting) As Boolean

        If target.SimpleAuthenticateMode = DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth Then
            Return True
        End If
        If target.SimpleAuthenticateMode = DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns True for the TrackAccount, TrackPasswordOnly and UserAuth modes, and False for any
    ''' other mode.
    ''' </summary>
    Protected Function isTrackManagementOn(ByVal target As DataObjectV55.Device.UserAuth.CAuthSetting) As Boolean

        ' A null target would throw here, because the property is read without a check. The same
        ' holds in isUserAuthOn.
        If target.SimpleAuthenticateMode = DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount Then
            Return True
        End If
        If target.SimpleAuthenticateMode = DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
            Return True
        End If
        If target.SimpleAuthenticateMode = DataObjectV55.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth Then
            Return True
        End If
        Return False
    End Function


#End Region


End Class
End Namespace
