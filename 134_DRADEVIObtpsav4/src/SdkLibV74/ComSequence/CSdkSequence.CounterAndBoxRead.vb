' Fetches status, counter, box, audit-log and page-name data from the target device, one XML
' request per method, for a partial sequence class. Most fetch methods do the same steps: build a
' request that carries m_AuthKey, log it with the key masked, send it through m_Req.Request, store
' the raw reply in m_Response, then check for an acknowledgement. On an acknowledgement, a
' CMessageUtility setter parses the reply into an object held by m_targetDevice. On a fault, the
' parsed fault goes into m_Fault, GetOpenApiError runs and LastError is set. Each call overwrites
' m_Response, so callers must read it before the next request. A few helpers at the end work on
' strings or authentication settings and send nothing.
#Region "Imports"

Imports System.Xml
Imports System.Management

#End Region

Namespace SdkLibV74.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Const"

#End Region

#Region "Member"


#End Region

#Region "Public Function"

    '<------------------------------------GetInfo-------------------------------------->
#Region "get Information"

    ''' <summary>
    ''' Get Device Parts Status (OutputTray)
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDevicePartsStatus_OutputTray() As Boolean
        ' Request
        Dim xml As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>OutputTray</RequestItem></AppReqGetDevicePartsStatus>", _
                    m_AuthKey)
        ' Stays False until the reply is both acknowledged and parsed, so only the fully
        ' successful path reaches the final Return with True.
        Dim Success As Boolean = False

        ' Response
        Dim response As String
        Dim cmdTimeout As Integer = 0
        Dim cmdPollingTimeout As Integer = 0
        Try
            ' The logged copy has the auth key replaced by asterisks, while the unmasked xml is
            ' what is actually sent on the next line.
            myLogger.XmlLog("GetDevicePartsStatus_OutputTray_In", MaskAuthKeyForLog(xml))
            ' The operation name passed here must match the request's root element; both timeout
            ' arguments are zero here, and most fetch methods in this class pass zero as well.
            response = m_Req.Request("AppReqGetDevicePartsStatus", cmdTimeout, cmdPollingTimeout, xml)
            myLogger.XmlLog("GetDevicePartsStatus_OutputTray_Out", response)

            ' The raw reply is stored before any parsing, so m_Response holds it even when the
            ' acknowledgement check or the parse fails, or when a later parse throws.
            m_Response = response

            ' Only an acknowledged reply is parsed; any other reply is handled as a fault.
            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' The setter fills the target device's output-tray status list in place, and its
                ' Boolean result decides whether this method succeeds.
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetDevicePartsStatus_OutputTray(response, _
                                                                                 m_MessageNamespace, _
                                                                                 m_targetDevice.AdminDeviceInfo.DevicePartStatus.OutputTrayStatusList) Then
                    Success = True
                Else
                    ' A reply that is acknowledged but cannot be parsed returns False here without
                    ' a log line and without setting LastError.
                    Return False
                End If
            Else
                ' Fault
                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                ' GetOpenApiError takes no arguments and is called only after m_Fault has been set
                ' from this reply.
                GetOpenApiError()

                log("GetDevicePartsStatus", False)
                ' The fault path and the exception path both set GET_OPTION, so a caller cannot
                ' tell from LastError alone whether the device refused the request or the call
                ' threw.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            ' This is the only parts-status method whose exception handler also writes the
            ' exception text to the XML log.
            myLogger.XmlLog("GetDevicePartsStatus_OutputTray_Exception", ex.ToString())
            log("GetDevicePartsStatus", False)
            LastError = ESDKLIBERROR.GET_OPTION
            Return False
        End Try

        ' Reached only when the parse succeeded, because every other branch returns early.
        Return Success
    End Function

    ''' <summary>
    ''' Get Device Parts Status (Toner)
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDevicePartsStatus_Toner() As Boolean
        ' Request
        Dim xml As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Toner</RequestItem></AppReqGetDevicePartsStatus>", _
                    m_AuthKey)
        Dim Success As Boolean = False

        ' Response
        Dim response As String
        Dim cmdTimeout As Integer = 0
        Dim cmdPollingTimeout As Integer = 0
        Try
            ' Same sequence as the output-tray method, but RequestItem is Toner, and the reply
            ' fills the toner status list.
            myLogger.XmlLog("GetDevicePartsStatus_Toner_In", MaskAuthKeyForLog(xml))
            response = m_Req.Request("AppReqGetDevicePartsStatus", cmdTimeout, cmdPollingTimeout, xml)
            myLogger.XmlLog("GetDevicePartsStatus_Toner_Out", response)

            m_Response = response

            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' The toner list on AdminDeviceInfo is the object this setter fills; it is shared
                ' with any other code that reads the device's part status.
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetDevicePartsStatus_Toner(response, _
                                                                                 m_MessageNamespace, _
                                                                                 m_targetDevice.AdminDeviceInfo.DevicePartStatus.TonerStatusList) Then
                    Success = True
                Else
                    Return False
                End If
            Else
                ' Fault
                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()

                log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            ' When an exception occurs here, the method only logs and returns False; it does not
            ' write to the XML log and leaves LastError as it was before the call.
            log("GetDevicePartsStatus", False)
            Return False
        End Try

        Return Success
    End Function

    ''' <summary>
    ''' Get Device Parts Status (Adf)
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDevicePartsStatus_Adf() As Boolean
        ' Request
        Dim xml As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Adf</RequestItem></AppReqGetDevicePartsStatus>", _
                    m_AuthKey)
        Dim Success As Boolean = False

        ' Response
        Dim response As String
        Dim cmdTimeout As Integer = 0
        Dim cmdPollingTimeout As Integer = 0
        Try
            ' The Adf request differs from the other parts-status requests only in its RequestItem
            ' value and in this log tag.
            myLogger.XmlLog("GetDevicePartsStatus_Adf_In", MaskAuthKeyForLog(xml))
            response = m_Req.Request("AppReqGetDevicePartsStatus", cmdTimeout, cmdPollingTimeout, xml)
            myLogger.XmlLog("GetDevicePartsStatus_Adf_Out", response)

            m_Response = response

            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' The Adf result goes into a single object rather than a list, as the name of the
                ' property passed here shows.
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetDevicePartsStatus_Adf(response, _
                                                                                 m_MessageNamespace, _
                                                                                 m_targetDevice.AdminDeviceInfo.DevicePartStatus.Adf) Then
                    Success = True
                Else
                    Return False
                End If
            Else
                ' Fault
                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()

                log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            log("GetDevicePartsStatus", False)
            Return False
        End Try

        Return Success
    End Function

    ''' <summary>
    ''' Get Device Parts Status (Platen)
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDevicePartsStatus_Platen() As Boolean
        ' Request
        Dim xml As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Platen</RequestItem></AppReqGetDevicePartsStatus>", _
                    m_AuthKey)
        Dim Success As Boolean = False

        ' Response
        Dim response As String
        Dim cmdTimeout As Integer = 0
        Dim cmdPollingTimeout As Integer = 0
        Try
            ' Platen status follows the same request, acknowledgement, parse and fault steps as
            ' the other part-status methods.
            myLogger.XmlLog("GetDevicePartsStatus_Platen_In", MaskAuthKeyForLog(xml))
            response = m_Req.Request("AppReqGetDevicePartsStatus", cmdTimeout, cmdPollingTimeout, xml)
            myLogger.XmlLog("GetDevicePartsStatus_Platen_Out", response)

            m_Response = response

            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' The setter writes into the Platen object on the device's part status; a False
                ' result returns False with no log entry.
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetDevicePartsStatus_Platen(response, _
                                                                                 m_MessageNamespace, _
                                                                                 m_targetDevice.AdminDeviceInfo.DevicePartStatus.Platen) Then
                    Success = True
                Else
                    Return False
                End If
            Else
                ' Fault
                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()

                log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            log("GetDevicePartsStatus", False)
            Return False
        End Try

        Return Success
    End Function

    ''' <summary>
    ''' Get Device Parts Status (Hdd)
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDevicePartsStatus_Hdd() As Boolean
        ' Request
        Dim xml As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Hdd</RequestItem></AppReqGetDevicePartsStatus>", _
                    m_AuthKey)
        Dim Success As Boolean = False

        ' Response
        Dim response As String
        Dim cmdTimeout As Integer = 0
        Dim cmdPollingTimeout As Integer = 0
        Try
            myLogger.XmlLog("GetDevicePartsStatus_Hdd_In", MaskAuthKeyForLog(xml))
            response = m_Req.Request("AppReqGetDevicePartsStatus", cmdTimeout, cmdPollingTimeout, xml)
            myLogger.XmlLog("GetDevicePartsStatus_Hdd_Out", response)

            m_Response = response

            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' The Hdd object on the target device is filled in place from the acknowledged
                ' reply.
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetDevicePartsStatus_Hdd(response, _
                                                                                 m_MessageNamespace, _
                                                                                 m_targetDevice.AdminDeviceInfo.DevicePartStatus.Hdd) Then
                    Success = True
                Else
                    Return False
                End If
            Else
                ' Fault
                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()

                log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            log("GetDevicePartsStatus", False)
            Return False
        End Try

        Return Success
    End Function

    ''' <summary>
    ''' Get Device Parts Status (KeyDevice)
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDevicePartsStatus_KeyDevice() As Boolean
        ' Request
        Dim xml As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>KeyDevice</RequestItem></AppReqGetDevicePartsStatus>", _
                    m_AuthKey)
        Dim Success As Boolean = False

        ' Response
        Dim response As String
        Dim cmdTimeout As Integer = 0
        Dim cmdPollingTimeout As Integer = 0
        Try
            myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_In", MaskAuthKeyForLog(xml))
            response = m_Req.Request("AppReqGetDevicePartsStatus", cmdTimeout, cmdPollingTimeout, xml)
            myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_Out", response)

            m_Response = response

            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' The KeyDevice object receives the parsed status; only a True result from the
                ' setter makes this method succeed.
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetDevicePartsStatus_KeyDevice(response, _
                                                                                 m_MessageNamespace, _
                                                                                 m_targetDevice.AdminDeviceInfo.DevicePartStatus.KeyDevice) Then
                    Success = True
                Else
                    Return False
                End If
            Else
                ' Fault
                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()

                log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            log("GetDevicePartsStatus", False)
            Return False
        End Try

        Return Success
    End Function

    ''' <summary>
    ''' Get Device Parts Status (Rds)
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDevicePartsStatus_Rds() As Boolean
        ' Request
        Dim xml As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Rds</RequestItem></AppReqGetDevicePartsStatus>", _
                    m_AuthKey)
        Dim Success As Boolean = False

        ' Response
        Dim response As String
        Dim cmdTimeout As Integer = 0
        Dim cmdPollingTimeout As Integer = 0
        Try
            myLogger.XmlLog("GetDevicePartsStatus_Rds_In", MaskAuthKeyForLog(xml))
            response = m_Req.Request("AppReqGetDevicePartsStatus", cmdTimeout, cmdPollingTimeout, xml)
            myLogger.XmlLog("GetDevicePartsStatus_Rds_Out", response)

            m_Response = response

            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' The Rds object is filled from the reply; the fault and exception paths log under
                ' the shared GetDevicePartsStatus tag.
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetDevicePartsStatus_Rds(response, _
                                                                                 m_MessageNamespace, _
                                                                                 m_targetDevice.AdminDeviceInfo.DevicePartStatus.Rds) Then
                    Success = True
                Else
                    Return False
                End If
            Else
                ' Fault
                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()

                log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            log("GetDevicePartsStatus", False)
            Return False
        End Try

        Return Success
    End Function

    ''' <summary>
    ''' Set Consumable List
    ''' </summary>
    ''' <returns></returns>
    Public Function GetConsumableList() As Boolean
        ' Request
        Dim xml As String = String.Format("<AppReqGetDeviceInfoDetail><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Consumable</RequestItem><BackUp>true</BackUp>" _
                                          & "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword></AppReqGetDeviceInfoDetail>", _
                    m_AuthKey)
        ' Unlike the parts-status methods, this one writes a success entry to the log, and that
        ' entry uses the GetStorageSetting tag.
        Dim Success As Boolean = False

        ' Response
        Dim response As String
        Dim cmdTimeout As Integer = 0
        Dim cmdPollingTimeout As Integer = 0
        Try
            myLogger.XmlLog("GetConsumableList_In", MaskAuthKeyForLog(xml))
            ' This uses the AppReqGetDeviceInfoDetail operation, with Consumable as the
            ' RequestItem and the BackUp fields included in the request body.
            response = m_Req.Request("AppReqGetDeviceInfoDetail", cmdTimeout, cmdPollingTimeout, xml)
            myLogger.XmlLog("GetConsumableList_Out", response)

            m_Response = response

            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' The consumable list on AdminDeviceInfo is the object filled from the reply.
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetConsumableList(response, _
                                                                                m_MessageNamespace, _
                                                                                m_targetDevice.AdminDeviceInfo.ConsumableList) Then
                    Success = True
                    log("GetStorageSetting", True)
                Else
                    Return False
                End If
            Else
                ' Fault
                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()

                log("GetStorageSetting", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            log("GetStorageSetting", False)
            Return False
        End Try

        Return Success
    End Function

    ''' <summary>
    ''' Reads the device's box configuration with a request that has no RequestItem, and on a fault
    ''' sets GET_BOX_CONFIG rather than GET_OPTION.
    ''' </summary>
    Public Function GetBoxConfiguration() As Boolean
        ' Request
        Dim xml As String = String.Format("<AppReqGetBoxConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetBoxConfiguration>", _
                    m_AuthKey)
        Dim Success As Boolean = False

        ' Response
        Dim response As String
        Dim cmdTimeout As Integer = 0
        Dim cmdPollingTimeout As Integer = 0
        Try
            myLogger.XmlLog("GetBoxConfiguration_In", MaskAuthKeyForLog(xml))
            response = m_Req.Request("AppReqGetBoxConfiguration", cmdTimeout, cmdPollingTimeout, xml)
            myLogger.XmlLog("GetBoxConfiguration_Out", response)

            m_Response = response

            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' The parsed configuration goes to DeviceDataB02.DeviceBox rather than
                ' AdminDeviceInfo, which keeps box data apart from the admin status objects.
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetBoxConfiguration(response, _
                                                                                m_MessageNamespace, _
                                                                                m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo) Then
                    Success = True
                    log("GetBoxConfiguration", True)
                Else
                    Return False
                End If
            Else
                ' Fault
                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()

                log("GetBoxConfiguration", False)
                LastError = ESDKLIBERROR.GET_BOX_CONFIG
                Return False
            End If

        Catch ex As Exception
            log("GetBoxConfiguration", False)
            Return False
        End Try

        Return Success
    End Function
    ''' <summary>
    ''' Get Counter
    ''' </summary>
    ''' <returns></returns>
    Public Function GetCounter() As Boolean
        ' The total counters are fetched first; if that fails, the by-size request is never sent
        ' and the error stays the one set by GetCounter_Total.
        If GetCounter_Total() = False Then
            Return False
        End If
        ' Both calls write into the same CounterInfo object, so after a by-size failure
        ' CounterInfo may still hold the totals from the first call.
        If GetCounter_BySize() = False Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Requests the Total counter item; on a fault it sets GET_COUNTER_TOTAL so a caller can tell
    ''' which of the two counter requests failed.
    ''' </summary>
    Public Function GetCounter_Total() As Boolean
        ' Request
        Dim xml As String = String.Format("<AppReqGetCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Total</RequestItem></AppReqGetCounterInfo>", m_AuthKey)
        Dim Success As Boolean = False

        ' Response
        Dim response As String
        Dim cmdTimeout As Integer = 0
        Dim cmdPollingTimeout As Integer = 0
        Try
            myLogger.XmlLog("GetCounter_Total_In", MaskAuthKeyForLog(xml))
            response = m_Req.Request("AppReqGetCounterInfo", cmdTimeout, cmdPollingTimeout, xml)
            myLogger.XmlLog("GetCounter_Total_Out", response)

            m_Response = response

            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' SetCounter_Total fills CounterInfo from this reply, and GetCounter_BySize later
                ' writes into the same object.
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetCounter_Total(response, _
                                                                                    m_MessageNamespace, _
                                                                                    m_targetDevice.AdminDeviceInfo.CounterInfo) Then
                    Success = True
                    log("GetCounterTotal", True)
                Else
                    Return False
                End If
            Else
                ' Fault
                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()

                log("GetCounterTotal", False)
                LastError = ESDKLIBERROR.GET_COUNTER_TOTAL
                Return False
            End If

        Catch ex As Exception
            log("GetCounterTotal", False)
            Return False
        End Try

        Return Success
    End Function
    ''' <summary>
    ''' Requests the BySize counter item; it can be called on its own or through GetCounter after
    ''' the totals.
    ''' </summary>
    Public Function GetCounter_BySize() As Boolean
        ' Request
        Dim xml As String = String.Format("<AppReqGetCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>BySize</RequestItem></AppReqGetCounterInfo>", m_AuthKey)
        Dim Success As Boolean = False

        ' Response
        Dim response As String
        Dim cmdTimeout As Integer = 0
        Dim cmdPollingTimeout As Integer = 0
        Try
            myLogger.XmlLog("GetCounter_BySize_In", MaskAuthKeyForLog(xml))
            response = m_Req.Request("AppReqGetCounterInfo", cmdTimeout, cmdPollingTimeout, xml)
            myLogger.XmlLog("GetCounter_BySize_Out", response)

            m_Response = response

            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' Writes the per-size counters into the same CounterInfo object that already holds
                ' the totals.
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetCounter_BySize(response, _
                                                                                     m_MessageNamespace, _
                                                                                     m_targetDevice.AdminDeviceInfo.CounterInfo) Then
                    Success = True
                    log("GetCounterSize", True)
                Else
                    Return False
                End If
            Else
                ' Fault
                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()

                log("GetCounterSize", False)
                ' GET_COUNTER_SIZE tells this failure apart from a failure of the total-counter
                ' request.
                LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                Return False
            End If
        Catch ex As Exception
            log("GetCounterSize", False)
            Return False
        End Try

        Return Success
    End Function
    ''' <summary>
    ''' BOXデータ取得
    ''' </summary>
    ''' <param name="_MaxNumberOfBox">Box最大数</param>
    ''' <returns></returns>
    Protected Function GetBoxData(ByVal _MaxNumberOfBox As Integer) As Boolean

        ' USERBOX取得
        If Not GetUserBoxList() Then
            ' Any error code set inside GetUserBoxList is replaced with GET_BOX, so callers see
            ' one box error code whatever the cause.
            LastError = ESDKLIBERROR.GET_BOX
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' 監査ログ状況取得
    ''' </summary>
    ''' <param name="res">監査ログ状況</param>
    ''' <returns>True:成功 False:失敗</returns>
    Protected Function GetAuditLogStatus(ByRef res As EAuditLogStatus) As Boolean
        ' Request
        Dim xml As String = String.Format("<AppReqGetLogStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetLogStatus>", _
            m_AuthKey)

        ' Response
        Dim response As String
        Dim cmdTimeout As Integer = 0
        Dim cmdPollingTimeout As Integer = 0
        ' The status text from the reply; an empty value counts as a parse failure.
        Dim Status As String

        Try
            myLogger.XmlLog("GetAuditLogStatus_In", MaskAuthKeyForLog(xml))
            response = m_Req.Request("AppReqGetLogStatus", cmdTimeout, cmdPollingTimeout, xml)
            myLogger.XmlLog("GetAuditLogStatus_Out", response)
            m_Response = response

            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then

                Status = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetAuditLogStatus(response, m_MessageNamespace)

                ' An empty status string is the parse-failure signal, so it returns False even
                ' though the reply was acknowledged.
                If Status = "" Then

                    log("GetAuditLogStatus", False)
                    Return False
                End If

                ' From here the method returns True for any status text that is not empty,
                ' including text not matched below.
                log("GetAuditLogStatus", True)

                ' 監査ログ状況チェック

                If Status = "Unknown" Then
                    ' Only four exact strings are matched; the comparison is case-sensitive, so
                    ' "Nearfull" must have a lowercase f. Any other text leaves res as it was.
                    res = EAuditLogStatus.Unknown
                ElseIf Status = "Normal" Then
                    res = EAuditLogStatus.Normal
                ElseIf Status = "Full" Then
                    res = EAuditLogStatus.Full
                ElseIf Status = "Nearfull" Then
                    res = EAuditLogStatus.NearFull
                End If

                Return True

            Else
                ' A fault sets m_Fault, calls GetOpenApiError and sets LastError; res is not
                ' assigned on this path or on the exception path.
                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                ' Faultが返ってわれば失敗
                log("GetAuditLogStatus", False)
                LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                Return False

            End If

            ' 例外時は失敗
        Catch ex As Exception
            log("GetAuditLogStatus", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Fetches the program page names into DeviceDataB02.Address, but only when isSupportAbbr
    ''' reports support.
    ''' </summary>
    Public Function GetProgramPageName() As Boolean

        '------------------------------------------ Distinctionが対象でない場合 --------------------------------------------------------

        If Not isSupportAbbr() Then
            ' When the feature is not supported, the method returns True without sending a
            ' request, so ProgramPageNameInf is left as it was and the caller still sees success.
            Return True
        End If

        ' Request
        Dim xml As String = String.Format("<AppReqGetProgramPageName><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetProgramPageName>", _
                    m_AuthKey)
        Dim Success As Boolean = False

        ' Response
        Dim response As String
        Dim cmdTimeout As Integer = 0
        ' This is the only method in this file that passes a non-zero polling timeout to
        ' m_Req.Request.
        Dim cmdPollingTimeout As Integer = 1000
        Try
            myLogger.XmlLog("GetProgramPageName_In", MaskAuthKeyForLog(xml))
            response = m_Req.Request("AppReqGetProgramPageName", cmdTimeout, cmdPollingTimeout, xml)
            myLogger.XmlLog("GetProgramPageName_Out", response)

            m_Response = response

            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' The reply fills ProgramPageNameInf under the target device's address data.
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetProgramPageNameInf(response, _
                                                                                m_MessageNamespace, _
                                                                                m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf) Then
                    Success = True
                    log("GetProgramPageName", True)
                Else
                    Return False
                End If
            Else
                ' Fault
                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()

                log("GetProgramPageName", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

        Catch ex As Exception
            log("GetProgramPageName", False)
            Return False
        End Try

        Return Success
    End Function

    ''' <summary>
    ''' Removes the first element named deleteTag, from its opening tag through the matching closing
    ''' tag, using plain string search rather than an XML parser. For example, with xmlString
    ''' "&lt;a&gt;&lt;Foo&gt;x&lt;/Foo&gt;&lt;/a&gt;" and deleteTag "Foo", the method returns
    ''' "&lt;a&gt;&lt;/a&gt;".
    ''' </summary>
    Public Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
        Dim spos As Integer = 0
        Dim epos As Integer = 0
        Dim epostr As String = ""

        ' A bare name such as "Foo" becomes "<Foo>"; a value that already starts with "<" is used
        ' as is. A Nothing value concatenates to "<>".
        If deleteTag Is Nothing OrElse Not deleteTag.StartsWith("<") Then
            deleteTag = "<" + deleteTag + ">"
        End If
        ' Finds the first occurrence only; in the example "<Foo>" is found at index 3.
        spos = xmlString.IndexOf(deleteTag)   '開始位置取得
        epostr = deleteTag

        ' Putting "/" after the first character turns "<Foo>" into "</Foo>", which works only when
        ' the tag starts with "<".
        epostr = epostr.Insert(1, "/") '開始タグ文字列を変換して、終了タグ作成
        ' In the example, "</Foo>" is at index 9, and adding its 6 characters gives epos 15, the
        ' index just past the closing tag.
        epos = xmlString.IndexOf(epostr) + epostr.Length  ' 終了位置取得

        ' Remove(3, 12) deletes indices 3 through 14. If either tag is missing, IndexOf gives -1,
        ' and Remove then throws ArgumentOutOfRangeException to the caller.
        xmlString = xmlString.Remove(spos, epos - spos)   ' タグ範囲文字列削除

        Return xmlString

    End Function

    ''' <summary>
    ''' Returns True when either user authentication or tracking management is on. This means
    ''' SimpleAuthenticateMode is 1, 2, 3 or 4, and any other value gives False.
    ''' </summary>
    Protected Function isPublicOn(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting) As Boolean
        If isUserAuthOn(target) = False AndAlso _
           isTrackManagementOn(target) = False Then

            'どちらともoffの場合
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Modes 1 and 2 count as user authentication; mode 2 also counts as tracking in
    ''' isTrackManagementOn.
    ''' </summary>
    Protected Function isUserAuthOn(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting) As Boolean
        If target.SimpleAuthenticateMode = 1 Then
            Return True
        ElseIf target.SimpleAuthenticateMode = 2 Then          '拡張認証かつシンプル認証モード
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Modes 3, 4 and 2 count as tracking management, so mode 2 makes both this function and
    ''' isUserAuthOn return True.
    ''' </summary>
    Protected Function isTrackManagementOn(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting) As Boolean
        If target.SimpleAuthenticateMode = 3 Then
            Return True

        ElseIf target.SimpleAuthenticateMode = 4 Then          '拡張認証かつトラッキングモード
            Return True
        ElseIf target.SimpleAuthenticateMode = 2 Then          '拡張認証かつシンプル認証モード
            Return True
        End If
        Return False
    End Function

#End Region  ' End of '<------------------------------------GetInfo-------------------------------------->

#End Region  ' End of Public Function

#Region "Private Function"

    ''' <summary>
    ''' ログ出力用にAuthKeyを伏せる
    ''' </summary>
    Private Function MaskAuthKeyForLog(ByVal text As String) As String
        ' With no text or no key there is nothing to mask, and returning early also avoids calling
        ' Replace with an empty old value, which .NET rejects with an exception.
        If String.IsNullOrEmpty(text) OrElse String.IsNullOrEmpty(m_AuthKey) Then
            Return text
        End If
        ' Every occurrence of the key is replaced, so a key that appears more than once in the
        ' request is masked each time.
        Return text.Replace(m_AuthKey, "********")
    End Function

#End Region 'End of Private Function

End Class
End Namespace
