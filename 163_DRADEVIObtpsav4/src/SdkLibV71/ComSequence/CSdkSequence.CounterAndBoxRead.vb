' Reads status and settings from a device through XML requests, and changes the owner of Group
' user boxes to Public. Most methods follow the same path: fill a constant or inline XML template
' with m_AuthKey, log it, send it through m_Req.Request, log the reply and store it in m_Response.
' An acknowledged reply is parsed by a CMessageUtility Set routine into a part of m_targetDevice.
' A rejected reply fills m_Fault, calls GetOpenApiError and sets lastError. Methods report success
' as a Boolean and catch every exception. GetCounter needs the total counter read before the
' by-size counter, and several helpers test the simple authentication mode.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports Device = DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger

Namespace SdkLibV71.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Function overview"
        ' Job             : Acquire the ADF part status from the device.
        ' Return          : Acquisition result
        Public Function GetDevicePartsStatus_Adf() As Boolean

            ' Builds the reply-parsing request for the ADF part. Only {0} is filled, with
            ' m_AuthKey. The four methods below differ from this one only in the RequestItem
            ' value, the log labels and the Set routine that takes the reply.
            Dim sendXml As String
            Dim recvXml As String
            sendXml = String.Format("<AppReqGetDevicePartsStatus>" _
                                          & "<OperatorInfo>" _
                                          & "<AuthKey>{0}</AuthKey>" _
                                          & "</OperatorInfo>" _
                                          & "<RequestItem>Adf</RequestItem>" _
                                          & "</AppReqGetDevicePartsStatus>", _
                                          Me.m_AuthKey)

            ' target and timeout are passed to m_Req.Request unchanged. Both are 0 here, while
            ' GetProgramPageName and ChangeBoxTypeGroupToPublic pass a timeout of 1000.
            Dim target As Integer = 0
            Dim timeout As Integer = 0

            Try
                'request for data
                myLogger.XmlLog("GetDevicePartsStatus_Adf_In", sendXml)
                ' The request name given to m_Req.Request matches the root element of sendXml.
                ' Keep them in step when adding a new request.
                recvXml = m_Req.Request("AppReqGetDevicePartsStatus", target, timeout, sendXml)
                myLogger.XmlLog("GetDevicePartsStatus_Adf_Out", recvXml)
                ' The raw reply is kept in m_Response before it is checked, so a caller can still
                ' read it after this method returns False.
                Me.m_Response = recvXml
                If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then
                    ' A failed parse returns False without logging and without touching lastError,
                    ' so lastError keeps whatever value it had before the call.
                    If Not CMessageUtility.SetDevicePartsStatus_Adf(recvXml, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Adf) Then
                        Return False
                    End If
                Else
                    ' Error
                    m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                    ' GetOpenApiError is called only after m_Fault has been filled from this same
                    ' reply. The rejected-reply branches of the other methods keep this order too.
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    ' A rejected reply for any part status is reported as GET_OPTION, not as a
                    ' part-specific error code.
                    lastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                ' The success path writes no log entry here, unlike GetConsumableList and
                ' GetBoxConfiguration.
                Return True
            Catch ex As Exception
                ' The exception is dropped and lastError is left as it was, so callers only see
                ' False and whatever log() records.
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Same flow as GetDevicePartsStatus_Adf, asking for the Platen part and parsing into
        ''' DevicePartStatus.Platen.
        ''' </summary>
        Public Function GetDevicePartsStatus_Platen() As Boolean

            Dim sendXml As String
            Dim recvXml As String
            sendXml = String.Format("<AppReqGetDevicePartsStatus>" _
                                          & "<OperatorInfo>" _
                                          & "<AuthKey>{0}</AuthKey>" _
                                          & "</OperatorInfo>" _
                                          & "<RequestItem>Platen</RequestItem>" _
                                          & "</AppReqGetDevicePartsStatus>", _
                                          Me.m_AuthKey)

            Dim target As Integer = 0
            Dim timeout As Integer = 0

            Try
                'request for data
                myLogger.XmlLog("GetDevicePartsStatus_Platen_In", sendXml)
                recvXml = m_Req.Request("AppReqGetDevicePartsStatus", target, timeout, sendXml)
                myLogger.XmlLog("GetDevicePartsStatus_Platen_Out", recvXml)
                Me.m_Response = recvXml
                If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then
                    ' Only the Platen member of DevicePartStatus is written, so the statuses
                    ' already read for the other parts stay as they were.
                    If Not CMessageUtility.SetDevicePartsStatus_Platen(recvXml, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Platen) Then
                        Return False
                    End If
                Else
                    ' Error
                    m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    lastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Same flow as GetDevicePartsStatus_Adf for the Hdd part, with the reply parsed into
        ''' DevicePartStatus.Hdd.
        ''' </summary>
        Public Function GetDevicePartsStatus_Hdd() As Boolean

            Dim sendXml As String
            Dim recvXml As String
            sendXml = String.Format("<AppReqGetDevicePartsStatus>" _
                                          & "<OperatorInfo>" _
                                          & "<AuthKey>{0}</AuthKey>" _
                                          & "</OperatorInfo>" _
                                          & "<RequestItem>Hdd</RequestItem>" _
                                          & "</AppReqGetDevicePartsStatus>", _
                                          Me.m_AuthKey)

            Dim target As Integer = 0
            Dim timeout As Integer = 0

            Try
                'request for data
                myLogger.XmlLog("GetDevicePartsStatus_Hdd_In", sendXml)
                recvXml = m_Req.Request("AppReqGetDevicePartsStatus", target, timeout, sendXml)
                myLogger.XmlLog("GetDevicePartsStatus_Hdd_Out", recvXml)
                Me.m_Response = recvXml
                If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then
                    ' The three values handed to the Set routine are the raw reply, the namespace
                    ' used for the ack test, and the Hdd object that receives the parsed fields.
                    If Not CMessageUtility.SetDevicePartsStatus_Hdd(recvXml, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Hdd) Then
                        Return False
                    End If
                Else
                    ' Error
                    m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    lastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Same flow as GetDevicePartsStatus_Adf for the KeyDevice part, with the reply parsed into
        ''' DevicePartStatus.KeyDevice.
        ''' </summary>
        Public Function GetDevicePartsStatus_KeyDevice() As Boolean

            Dim sendXml As String
            Dim recvXml As String
            sendXml = String.Format("<AppReqGetDevicePartsStatus>" _
                                          & "<OperatorInfo>" _
                                          & "<AuthKey>{0}</AuthKey>" _
                                          & "</OperatorInfo>" _
                                          & "<RequestItem>KeyDevice</RequestItem>" _
                                          & "</AppReqGetDevicePartsStatus>", _
                                          Me.m_AuthKey)

            Dim target As Integer = 0
            Dim timeout As Integer = 0

            Try
                'request for data
                myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_In", sendXml)
                recvXml = m_Req.Request("AppReqGetDevicePartsStatus", target, timeout, sendXml)
                myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_Out", recvXml)
                Me.m_Response = recvXml
                If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then
                    ' A False from SetDevicePartsStatus_KeyDevice is returned directly, with no
                    ' fault read and no log entry.
                    If Not CMessageUtility.SetDevicePartsStatus_KeyDevice(recvXml, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.KeyDevice) Then
                        Return False
                    End If
                Else
                    ' Error
                    m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    lastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Same flow as GetDevicePartsStatus_Adf for the Rds part, with the reply parsed into
        ''' DevicePartStatus.Rds.
        ''' </summary>
        Public Function GetDevicePartsStatus_Rds() As Boolean

            Dim sendXml As String
            Dim recvXml As String
            sendXml = String.Format("<AppReqGetDevicePartsStatus>" _
                                          & "<OperatorInfo>" _
                                          & "<AuthKey>{0}</AuthKey>" _
                                          & "</OperatorInfo>" _
                                          & "<RequestItem>Rds</RequestItem>" _
                                          & "</AppReqGetDevicePartsStatus>", _
                                          Me.m_AuthKey)

            Dim target As Integer = 0
            Dim timeout As Integer = 0

            Try
                'request for data
                myLogger.XmlLog("GetDevicePartsStatus_Rds_In", sendXml)
                recvXml = m_Req.Request("AppReqGetDevicePartsStatus", target, timeout, sendXml)
                myLogger.XmlLog("GetDevicePartsStatus_Rds_Out", recvXml)
                Me.m_Response = recvXml
                If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then
                    ' DevicePartStatus.Rds is written only on an acknowledged reply that parses.
                    ' Any other outcome leaves the earlier value in place.
                    If Not CMessageUtility.SetDevicePartsStatus_Rds(recvXml, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Rds) Then
                        Return False
                    End If
                Else
                    ' Error
                    m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    lastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try

        End Function

        ' Job       : GetConsumableList process
        ' Input     :
        ' Return    : Acquisition result
        Public Function GetConsumableList() As Boolean

            Dim sendXml As String
            Dim recvXml As String
            ' This request also carries BackUp set to true and a BackUpPassword element beside the
            ' auth key. Only {0} is a placeholder, so the password text is sent exactly as written
            ' in the template.
            sendXml = String.Format("<AppReqGetDeviceInfoDetail>" _
                                          & "<OperatorInfo>" _
                                          & "<AuthKey>{0}</AuthKey>" _
                                          & "</OperatorInfo>" _
                                          & "<RequestItem>Consumable</RequestItem>" _
                                          & "<BackUp>true</BackUp>" _
                                          & "<BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword>" _
                                          & "</AppReqGetDeviceInfoDetail>", _
                                          Me.m_AuthKey)

            Dim target As Integer = 0
            Dim timeout As Integer = 0

            Try
                'Request for data
                myLogger.XmlLog("GetConsumableList_In", sendXml)
                ' The request name sent here is AppReqGetDeviceInfoDetail, and the consumable data
                ' is chosen by the RequestItem element in sendXml.
                recvXml = m_Req.Request("AppReqGetDeviceInfoDetail", target, timeout, sendXml)
                myLogger.XmlLog("GetConsumableList_Out", recvXml)
                Me.m_Response = recvXml
                If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then
                    ' The parsed consumables go into AdminDeviceInfo.ConsumableList, which is the
                    ' only device field this method writes.
                    If Not CMessageUtility.SetConsumableList(recvXml, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.ConsumableList) Then
                        Return False
                    End If
                    log("GetStorageSetting", True)
                Else
                    ' Error
                    m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetStorageSetting", False)
                    lastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetStorageSetting", False)
                Return False
            End Try

        End Function

        ' Job       : GetBoxConfiguration process
        ' Input     :
        ' Return    : Acquisition result
        Public Function GetBoxConfiguration() As Boolean

            Dim sendXml As String
            Dim recvXml As String
            ' BoxConfigurationXMLFormat has only one placeholder, so m_AuthKey is the only value
            ' inserted.
            sendXml = String.Format(BoxConfigurationXMLFormat, _
                                          Me.m_AuthKey)

            Dim target As Integer = 0
            Dim timeout As Integer = 0

            Try
                'request for data
                myLogger.XmlLog("GetBoxConfiguration_In", sendXml)
                recvXml = m_Req.Request("AppReqGetBoxConfiguration", target, timeout, sendXml)
                myLogger.XmlLog("GetBoxConfiguration_Out", recvXml)
                Me.m_Response = recvXml
                If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then
                    ' The reply is parsed into DeviceDataB02.DeviceBox.BoxConfigurationInfo,
                    ' rather than into the AdminDeviceInfo data used by the part-status and
                    ' counter methods.
                    If Not CMessageUtility.SetBoxConfiguration(recvXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo) Then
                        Return False
                    End If
                    log("GetBoxConfiguration", True)
                Else
                    ' Error
                    m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetBoxConfiguration", False)
                    ' A rejected reply is reported as GET_BOX_CONFIG, the only request in this
                    ' region with its own error code.
                    lastError = ESDKLIBERROR.GET_BOX_CONFIG
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetBoxConfiguration", False)
                Return False
            End Try

        End Function

#End Region

#Region "Get Counter"
        ''' <summary>
        ''' Get Counter Info Total and size
        ''' </summary>
        ''' <returns>result of Success/Failure</returns>
        ''' <remarks>V5 SDK does not have GetCounter_Total & GetCounter_BySize</remarks>
        Public Function GetCounter() As Boolean
            ' The total counter is read first. If it fails, the by-size request is never sent and
            ' CounterInfo holds only whatever was parsed before the failure.
            If Not Me.GetCounter_Total() Then
                Return False
            End If

            ' Both reads write into the same AdminDeviceInfo.CounterInfo object. True is returned
            ' only when both requests are acknowledged and parsed.
            If Not Me.GetCounter_BySize() Then
                Return False
            End If

            Return True
        End Function
        ''' <summary>
        ''' Get Counter Info Total
        ''' </summary>
        ''' <returns>result of Success/Failure</returns>
        Public Function GetCounter_Total() As Boolean
            Dim sendXml As String
            Dim recvXml As String
            ' CounterXMLFormat takes {0} as the auth key and {1} as the counter kind. "Total" here
            ' and "BySize" below are the only kinds this code sends.
            sendXml = String.Format(CounterXMLFormat, _
                                          m_AuthKey, _
                                          "Total")

            Dim target As Integer = 0
            Dim timeout As Integer = 0

            Try
                'Request for data
                myLogger.XmlLog("GetCounter_Total_In", sendXml)
                recvXml = m_Req.Request("AppReqGetCounterInfo", target, timeout, sendXml)
                myLogger.XmlLog("GetCounter_Total_Out", recvXml)
                Me.m_Response = recvXml
                If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then
                    If Not CMessageUtility.SetCounter_Total(recvXml, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) Then
                        Return False
                    End If
                    log("GetCounterTotal", True)
                Else
                    ' Error
                    m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetCounterTotal", False)
                    ' GET_COUNTER_TOTAL lets a caller of GetCounter tell which of the two reads
                    ' was rejected.
                    lastError = ESDKLIBERROR.GET_COUNTER_TOTAL
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetCounterTotal", False)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Get Counter Info Size
        ''' </summary>
        ''' <returns>result of Success/Failure</returns>
        Public Function GetCounter_BySize() As Boolean
            Dim sendXml As String
            Dim recvXml As String
            ' This is the same template as GetCounter_Total with only the RequestItem value
            ' changed, so the device reply is told apart by that item alone.
            sendXml = String.Format(CounterXMLFormat, _
                                          m_AuthKey, _
                                          "BySize")

            Dim target As Integer = 0
            Dim timeout As Integer = 0

            Try
                'Request for data
                myLogger.XmlLog("GetCounter_BySize_In", sendXml)
                recvXml = m_Req.Request("AppReqGetCounterInfo", target, timeout, sendXml)
                myLogger.XmlLog("GetCounter_BySize_Out", recvXml)
                Me.m_Response = recvXml
                If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then
                    ' This parse writes into the same CounterInfo as SetCounter_Total, so calling
                    ' it after the total read adds the size data to that object.
                    If Not CMessageUtility.SetCounter_BySize(recvXml, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) Then
                        Return False
                    End If
                    log("GetCounterSize", True)
                Else
                    ' Error
                    m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetCounterSize", False)
                    ' A rejected size request sets GET_COUNTER_SIZE. When it is reached through
                    ' GetCounter, this also means the total read already succeeded.
                    lastError = ESDKLIBERROR.GET_COUNTER_SIZE
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetCounterSize", False)
                Return False
            End Try

        End Function
#End Region

        ' Job       : GetBoxData process
        ' Input     : _MaxNumberOfBox    :Indicates the maximum number of Box.
        ' Return    : Acquisition result
        Protected Function GetBoxData(ByVal _MaxNumberOfBox As Integer) As Boolean
            ' Box data is read only through GetUserBoxList. _MaxNumberOfBox does not reach that
            ' call.
            If (Me.GetUserBoxList() = False) Then
                ' GET_BOX is set for any failure of GetUserBoxList, which replaces any more
                ' specific lastError that GetUserBoxList may have set.
                lastError = ESDKLIBERROR.GET_BOX
                Return False
            End If

            Return True
        End Function

        Protected Function GetAuditLogStatus(ByRef res As EAuditLogStatus) As Boolean
            Dim ret As String = Nothing
            Dim sendXml As String
            Dim recvXml As String
            ' AuditLogStatusFormat has only the auth key placeholder, and it is joined with plain
            ' & rather than & _ line continuation.
            sendXml = String.Format(AuditLogStatusFormat, _
                                          m_AuthKey)
            Dim target As Integer = 0
            Dim timeout As Integer = 0

            Try
                myLogger.XmlLog("GetAuditLogStatus_In", sendXml)
                recvXml = Me.m_Req.Request("AppReqGetLogStatus", target, timeout, sendXml)
                myLogger.XmlLog("GetAuditLogStatus_Out", recvXml)
                Me.m_Response = recvXml
                If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then
                    ' SetAuditLogStatus returns the status as text rather than filling a device
                    ' object. An empty string is taken as a failed parse.
                    ret = CMessageUtility.SetAuditLogStatus(recvXml, m_MessageNamespace)
                    If ret = "" Then
                        log("GetAuditLogStatus", False)
                        Return False
                    Else
                        log("GetAuditLogStatus", True)
                    End If
                    ' The text is mapped by exact, case-sensitive match. For example, "Nearfull"
                    ' becomes EAuditLogStatus.NearFull, while "NearFull" or any other non-empty
                    ' text leaves res unchanged and still returns True.
                    If ret = "Unknown" Then
                        res = EAuditLogStatus.Unknown
                    ElseIf ret = "Normal" Then
                        res = EAuditLogStatus.Normal
                    ElseIf ret = "Full" Then
                        res = EAuditLogStatus.Full
                    ElseIf ret = "Nearfull" Then
                        res = EAuditLogStatus.NearFull
                    End If
                    Return True
                Else
                    m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuditLogStatus", False)
                    ' A rejected audit-log request reports GET_OPTION. A failed parse, by
                    ' contrast, leaves lastError untouched.
                    lastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                log("GetAuditLogStatus", False)
                Return False
            End Try

        End Function

        Public Function GetProgramPageName() As Boolean
            ' When isSupportAbbr returns False, no request is sent and True is returned, so
            ' callers treat the unsupported case as a success with ProgramPageNameInf left as it
            ' was.
            If isSupportAbbr() = False Then
                Return True
            End If

            Dim sendXml As String
            Dim recvXml As String
            sendXml = String.Format(programPageName, _
                                          Me.m_AuthKey)
            Dim target As Integer = 0
            ' This request passes a timeout of 1000 instead of the 0 used by the status reads
            ' above.
            Dim timeout As Integer = 1000

            Try
                ' request for data
                myLogger.XmlLog("GetProgramPageName_In", sendXml)
                recvXml = m_Req.Request("AppReqGetProgramPageName", target, timeout, sendXml)
                myLogger.XmlLog("GetProgramPageName_Out", recvXml)
                Me.m_Response = recvXml
                If CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then
                    ' The parsed names go into DeviceDataB02.Address.ProgramPageNameInf.
                    If Not CMessageUtility.SetProgramPageNameInf(recvXml, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf) Then
                        Return False
                    End If
                    log("GetProgramPageName", True)
                Else
                    ' Error
                    m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetProgramPageName", False)
                    lastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetProgramPageName", False)
                Return False
            End Try
        End Function

        ' delete the specified tag from XML
        Public Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String

            Dim targetIndex As Integer = 0
            Dim lastIndex As Integer = 0
            Dim tmpStr As String = ""

            ' A bare name such as "b" becomes "<b>". A value already starting with "<" is used as
            ' given, so it must be the complete opening tag with no attributes. Left is the
            ' Microsoft.VisualBasic string function.
            If Left(deleteTag, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If
            ' Both the opening and closing tag must be present. If either is missing, IndexOf
            ' returns -1, and Remove gets a negative or inverted range and throws
            ' ArgumentOutOfRangeException.
            targetIndex = xmlString.IndexOf(deleteTag)
            tmpStr = deleteTag
            ' Inserting "/" after the first character turns "<b>" into "</b>", which is the
            ' closing tag to search for.
            tmpStr = tmpStr.Insert(1, "/")
            ' lastIndex points just past the closing tag. Example: in "<a><b>x</b></a>" with tag
            ' "b", targetIndex is 3, and "</b>" starts at 7, so lastIndex is 7 + 4 = 11. Removing
            ' 8 characters from index 3 leaves "<a></a>".
            lastIndex = xmlString.IndexOf(tmpStr) + tmpStr.Length
            xmlString = xmlString.Remove(targetIndex, lastIndex - targetIndex)

            Return xmlString

        End Function
        Protected Function isPublicOn(ByVal target As Device.UserAuth.CAuthSetting) As Boolean

            ' True when either helper reports the mode as on: UserAuth, UserAuthAndTrack,
            ' TrackAccount or TrackPasswordOnly. Any other SimpleAuthenticateMode value gives
            ' False.
            If isUserAuthOn(target) OrElse isTrackManagementOn(target) Then
                Return True
            Else
                Return False
            End If

        End Function

        Protected Function isUserAuthOn(ByVal target As Device.UserAuth.CAuthSetting) As Boolean
            ' Only the UserAuth and UserAuthAndTrack modes count as user authentication. Every
            ' other mode falls through to False.
            Select Case target.SimpleAuthenticateMode
                Case Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return True
                Case Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
            End Select
            Return False
        End Function

        Protected Function isTrackManagementOn(ByVal target As Device.UserAuth.CAuthSetting) As Boolean
            ' UserAuthAndTrack is also accepted by isUserAuthOn, so that mode counts as both user
            ' authentication and track management.
            Select Case target.SimpleAuthenticateMode
                Case Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    ' track basic
                    Return True
                Case Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    ' track and user
                    Return True
                Case Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    ' guest user
                    Return True
            End Select

            Return False
        End Function

        ''' <summary>
        ''' Sends one owner-change request for each box whose attribute is "Group", moving it to the
        ''' Public owner defined in ChangeUserBoxOwnerXMLFormat. Boxes with any other attribute are
        ''' skipped without a request.
        ''' </summary>
        Public Function ChangeBoxTypeGroupToPublic(ByVal oUserBoxList As Device.Box.CUserBoxList) As Boolean
            Dim _ChangeUserBoxOwnerXMLFormat As String

            Dim recvXml As String
            Dim sendXml As String

            Dim target As Integer = 0
            ' Each owner-change request uses a timeout of 1000, and the same value is used for
            ' every box in the loop.
            Dim timeout As Integer = 1000

            Dim oUserBox As Device.Box.CBoxInfo

            Dim ret As Boolean = True

            'FullPath YKSW-HQ-2809
            Dim strUserBoxOwner As String = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerGroupMsg")
            ' The count is the size of the whole list, not the number of Group boxes. With 5
            ' boxes, the third box reports "...3/5" even if boxes 1 and 2 were skipped.
            Dim strUserBoxOwnerPlus As String = "/" & CStr(oUserBoxList.Count)

            Try
                ' An empty list runs no iterations and returns True without sending anything.
                For iCount As Integer = 0 To oUserBoxList.Count - 1
                    oUserBox = oUserBoxList.Item(iCount)
                    ' Supposed only change Group type UserBox to Public UserBox

                    If (oUserBox.ComInf.BoxAttribute.Attribute = "Group") Then

                        'FullPath YKSW-HQ-2809
                        RaiseEvent NowExcutingStatus(strUserBoxOwner & CStr(iCount + 1) & strUserBoxOwnerPlus)

                        ' The template takes the auth key as {0}, m_LockKey as {1} and the box ID
                        ' as {2}. m_LockKey is expected to hold a value that the device accepts
                        ' for this change.
                        _ChangeUserBoxOwnerXMLFormat = String.Format(ChangeUserBoxOwnerXMLFormat, _
                            m_AuthKey, _
                            m_LockKey, _
                            oUserBox.BoxID)
                        myLogger.XmlLog("ChangeBoxTypeGroupToPublic_In", _ChangeUserBoxOwnerXMLFormat)
                        recvXml = Me.m_Req.Request("AppReqChangeUserBoxOwner", target, timeout, _ChangeUserBoxOwnerXMLFormat)
                        myLogger.XmlLog("ChangeBoxTypeGroupToPublic_Out", recvXml)
                        ' m_Response always ends up holding the reply for the last box that was
                        ' sent.
                        Me.m_Response = recvXml
                        If Not CMessageUtility.IsAck(recvXml, m_MessageNamespace) Then
                            Me.m_Fault = CMessageUtility.GetFault(recvXml, m_MessageNamespace)
                            Me.GetOpenApiError()
                            ' The first rejected reply stops the loop. Boxes changed before it
                            ' stay Public, and no lastError is set on this path.
                            ret = False
                            log("ChangeBoxTypeToPublic", False, oUserBox.BoxID, "Public")
                            Exit For
                        Else
                            log("ChangeBoxTypeToPublic", True, oUserBox.BoxID, "Public")
                        End If
                    End If
                Next iCount
            Catch ex As Exception
                ' An exception also stops the loop and is logged with "Exception" instead of a box
                ' ID, so the log does not show which box was being handled.
                ret = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            Return ret
        End Function

#Region "Const XMLFormat area here, begin"

        ''' <summary>
        ''' These are String.Format templates. Each {n} must match the argument order used at its
        ''' call site, and literal braces would need doubling.
        ''' </summary>
        Private Const BoxConfigurationXMLFormat As String = "<AppReqGetBoxConfiguration>" & _
        "<OperatorInfo>" & _
        "<AuthKey>{0}</AuthKey>" & _
        "</OperatorInfo>" & _
        "</AppReqGetBoxConfiguration>"

        ''' <summary>
        ''' {1} is the counter kind, filled with "Total" or "BySize" by the two counter methods.
        ''' </summary>
        Private Const CounterXMLFormat As String = "<AppReqGetCounterInfo>" & _
        "<OperatorInfo>" & _
        "<AuthKey>{0}</AuthKey>" & _
        "</OperatorInfo>" & _
        "<RequestItem>{1}</RequestItem>" & _
        "</AppReqGetCounterInfo>"

        ''' <summary>
        ''' This template takes only the auth key, and is used by GetAuditLogStatus.
        ''' </summary>
        Private Const AuditLogStatusFormat As String = "<AppReqGetLogStatus>" &
        "<OperatorInfo>" &
        "<AuthKey>{0}</AuthKey>" &
        "</OperatorInfo>" &
        "</AppReqGetLogStatus>"

        ''' <summary>
        ''' This template takes only the auth key, and is used by GetProgramPageName.
        ''' </summary>
        Private Const programPageName As String = "<AppReqGetProgramPageName>" & _
        "<OperatorInfo>" & _
        "<AuthKey>{0}</AuthKey>" & _
        "</OperatorInfo>" & _
        "</AppReqGetProgramPageName>"

        ' Change User Box Owner
        Private Const ChangeUserBoxOwnerXMLFormat As String = "<AppReqChangeUserBoxOwner>" & _
        "<OperatorInfo>" & _
        "<AuthKey>{0}</AuthKey>" & _
        "</OperatorInfo>" & _
        "<LockKey>{1}</LockKey>" & _
        "<NewOwnerInfo>" & _
        "<UserType>Public</UserType>" & _
        "<UserName>Public</UserName>" & _
        "<ServerIndex>1</ServerIndex>" & _
        "<TrackID>1</TrackID>" & _
        "</NewOwnerInfo>" & _
        "<BoxInfo>" & _
        "<BoxID>{2}</BoxID>" & _
        "</BoxInfo>" & _
        "</AppReqChangeUserBoxOwner>"

#End Region
    End Class
End Namespace
