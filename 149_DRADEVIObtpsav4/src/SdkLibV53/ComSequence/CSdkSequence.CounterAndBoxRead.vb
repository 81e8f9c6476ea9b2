' Sends status and configuration queries to the device as XML request strings and stores the
' parsed answers in the target device model held by the class. Each query method follows the same
' path: build the request around m_AuthKey, log it, send it through m_Req.Request, log the reply
' and keep it in m_Response, then test it with IsAck. On an acknowledgement a CMessageUtility
' setter copies the reply into the matching part of m_targetDevice. Otherwise the fault is stored
' in m_Fault, GetOpenApiError is called and LastError is set. Exceptions become a False result.
' Helpers classify authentication modes, strip an element from an XML string, and move group boxes
' to public ownership.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV53.ComSequence
Imports DRADEVIO.OpenAPISDK.BaseLayer


Namespace SdkLibV53.ComSequence

    Partial Public MustInherit Class CSdkSequence


#Region "CommandList(AdminDeviceIno) "

        ''' <summary>
        ''' Asks for the Platen item of the device parts status and writes it into
        ''' AdminDeviceInfo.DevicePartStatus.Platen. It returns False on a non-ack reply, on a parse
        ''' failure or on any exception. A parse failure returns without logging and without setting
        ''' LastError.
        ''' </summary>
        Public Function GetDevicePartsStatus_Platen() As Boolean
            ' The auth key fills placeholder {0} and goes into the XML as is, with no escaping, so
            ' a key containing markup characters would change the request body.
            Dim bStr As String = String.Format("<AppReqGetDevicePartsStatus>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>{0}</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<RequestItem>Platen</RequestItem>" & _
                                               "</AppReqGetDevicePartsStatus>", _
                                               m_AuthKey)
            ' phase and maxItem both start at zero and are passed to m_Req.Request in the order
            ' phase, maxItem. The same pattern repeats in the other single-item queries.
            Dim maxItem As Integer = 0
            Dim phase As Integer = 0
            Try

                myLogger.XmlLog("GetDevicePartsStatus_Platen_In", bStr)
                Dim rStr As String = m_Req.Request("AppReqGetDevicePartsStatus", phase, maxItem, bStr)
                myLogger.XmlLog("GetDevicePartsStatus_Platen_Out", rStr)
                ' The raw reply is stored before it is checked, so the caller can read m_Response
                ' after both success and failure.
                m_Response = rStr

                If CMessageUtility.IsAck(rStr, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDevicePartsStatus_Platen(rStr, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Platen) Then
                        Return False
                    End If
                Else
                    ' m_Fault is filled before GetOpenApiError runs. That method takes no
                    ' arguments, so any fault details it uses must already be stored on the
                    ' object.
                    m_Fault = CMessageUtility.GetFault(rStr, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetDevicePartsStatus", False)
                    ' LastError is set only on this non-ack path. A parse failure or an exception
                    ' leaves it holding the value from an earlier call.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Any exception lands here, including one thrown while parsing inside the setter.
                ' Only a failure log entry is written.
                log("GetDevicePartsStatus", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same request as GetDevicePartsStatus_Platen with RequestItem Hdd. The parsed result goes
        ''' into DevicePartStatus.Hdd.
        ''' </summary>
        Public Function GetDevicePartsStatus_Hdd() As Boolean
            Dim bStr As String = String.Format("<AppReqGetDevicePartsStatus>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>{0}</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<RequestItem>Hdd</RequestItem>" & _
                                               "</AppReqGetDevicePartsStatus>", _
                                               m_AuthKey)
            Dim maxItem As Integer = 0
            Dim phase As Integer = 0
            Try

                myLogger.XmlLog("GetDevicePartsStatus_Hdd_In", bStr)
                Dim rStr As String = m_Req.Request("AppReqGetDevicePartsStatus", phase, maxItem, bStr)
                myLogger.XmlLog("GetDevicePartsStatus_Hdd_Out", rStr)
                m_Response = rStr

                If CMessageUtility.IsAck(rStr, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDevicePartsStatus_Hdd(rStr, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Hdd) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(rStr, m_MessageNamespace)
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
        ''' Same request with RequestItem KeyDevice. The result goes into
        ''' DevicePartStatus.KeyDevice, with identical failure handling.
        ''' </summary>
        Public Function GetDevicePartsStatus_KeyDevice() As Boolean
            Dim bStr As String = String.Format("<AppReqGetDevicePartsStatus>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>{0}</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<RequestItem>KeyDevice</RequestItem>" & _
                                               "</AppReqGetDevicePartsStatus>", _
                                               m_AuthKey)
            Dim maxItem As Integer = 0
            Dim phase As Integer = 0
            Try

                myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_In", bStr)
                Dim rStr As String = m_Req.Request("AppReqGetDevicePartsStatus", phase, maxItem, bStr)
                myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_Out", rStr)
                m_Response = rStr

                If CMessageUtility.IsAck(rStr, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDevicePartsStatus_KeyDevice(rStr, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.KeyDevice) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(rStr, m_MessageNamespace)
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
        ''' Same request with RequestItem Rds. The result goes into DevicePartStatus.Rds.
        ''' </summary>
        Public Function GetDevicePartsStatus_Rds() As Boolean

            Dim bStr As String = String.Format("<AppReqGetDevicePartsStatus>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>{0}</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<RequestItem>Rds</RequestItem>" & _
                                               "</AppReqGetDevicePartsStatus>", _
                                               m_AuthKey)
            Dim maxItem As Integer = 0
            Dim phase As Integer = 0
            Try

                myLogger.XmlLog("GetDevicePartsStatus_Rds_In", bStr)
                Dim rStr As String = m_Req.Request("AppReqGetDevicePartsStatus", phase, maxItem, bStr)
                myLogger.XmlLog("GetDevicePartsStatus_Rds_Out", rStr)
                m_Response = rStr

                If CMessageUtility.IsAck(rStr, m_MessageNamespace) Then
                    If Not CMessageUtility.SetDevicePartsStatus_Rds(rStr, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Rds) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(rStr, m_MessageNamespace)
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
        ''' Request AppReqGetDeviceInfoDetail
        ''' </summary>
        Public Function GetConsumableList() As Boolean
            ' Besides RequestItem Consumable, the body always sends BackUp true and a fixed
            ' BackUpPassword literal. Only the auth key changes between calls.
            Dim bStr As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>{0}</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<RequestItem>Consumable</RequestItem>" & _
                                               "<BackUp>true</BackUp>" & _
                                               "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" & _
                                               "</AppReqGetDeviceInfoDetail>", _
                                               m_AuthKey)
            Dim maxItem As Integer = 0
            Dim phase As Integer = 0
            Try

                myLogger.XmlLog("GetConsumableList_In", bStr)
                Dim rStr As String = m_Req.Request("AppReqGetDeviceInfoDetail", phase, maxItem, bStr)
                myLogger.XmlLog("GetConsumableList_Out", rStr)
                m_Response = rStr

                If CMessageUtility.IsAck(rStr, m_MessageNamespace) Then
                    ' On an ack the consumable entries are written into
                    ' AdminDeviceInfo.ConsumableList. A parse failure returns False before the
                    ' success log entry is written.
                    If Not CMessageUtility.SetConsumableList(rStr, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.ConsumableList) Then
                        Return False
                    End If
                    log("GetStorageSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(rStr, m_MessageNamespace)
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


#End Region

#Region "CommandList(DeviceDataB02) "

        ''' <summary>
        ''' Request AppReqGetBoxConfiguration
        ''' </summary>
        Public Function GetBoxConfiguration() As Boolean
            ' This request carries no RequestItem, only the operator's auth key. A non-ack reply
            ' sets LastError to GET_BOX_CONFIG instead of GET_OPTION.
            Dim bStr As String = String.Format("<AppReqGetBoxConfiguration>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>{0}</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "</AppReqGetBoxConfiguration>", _
                                               m_AuthKey)
            Dim maxItem As Integer = 0
            Dim phase As Integer = 0
            Try

                myLogger.XmlLog("GetBoxConfiguration_In", bStr)
                Dim rStr As String = m_Req.Request("AppReqGetBoxConfiguration", phase, maxItem, bStr)
                myLogger.XmlLog("GetBoxConfiguration_Out", rStr)
                m_Response = rStr

                If CMessageUtility.IsAck(rStr, m_MessageNamespace) Then
                    ' The parsed configuration is written into
                    ' DeviceDataB02.DeviceBox.BoxConfigurationInfo, not into AdminDeviceInfo like
                    ' the queries above.
                    If Not CMessageUtility.SetBoxConfiguration(rStr, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo) Then
                        Return False
                    End If
                    log("GetBoxConfiguration", True)
                Else
                    m_Fault = CMessageUtility.GetFault(rStr, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetBoxConfiguration", False)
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
        ''' Runs the total query and then the by-size query, stopping at the first failure, so when
        ''' GetCounter_Total fails the by-size request is never sent. Both steps write into the same
        ''' AdminDeviceInfo.CounterInfo object. After a failure in the second step, CounterInfo can
        ''' already hold the totals from the first.
        ''' </summary>
        Public Function GetCounter() As Boolean
            If GetCounter_Total() = False Then
                Return False
            End If
            If GetCounter_BySize() = False Then
                Return False
            End If
            Return True
        End Function

        Public Function GetCounter_Total() As Boolean
            ' RequestItem Total selects the total counters. GetCounter_BySize sends the same
            ' operation name with BySize.
            Dim bStr As String = String.Format("<AppReqGetCounterInfo>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>{0}</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<RequestItem>Total</RequestItem>" & _
                                               "</AppReqGetCounterInfo>", _
                                               m_AuthKey)
            Dim maxItem As Integer = 0
            Dim phase As Integer = 0
            Try

                myLogger.XmlLog("GetCounter_Total_In", bStr)
                Dim rStr As String = m_Req.Request("AppReqGetCounterInfo", phase, maxItem, bStr)
                myLogger.XmlLog("GetCounter_Total_Out", rStr)
                m_Response = rStr

                If CMessageUtility.IsAck(rStr, m_MessageNamespace) Then
                    ' The totals are parsed into AdminDeviceInfo.CounterInfo, which the by-size
                    ' query fills as well.
                    If Not CMessageUtility.SetCounter_Total(rStr, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) Then
                        Return False
                    End If
                    log("GetCounterTotal", True)
                Else
                    m_Fault = CMessageUtility.GetFault(rStr, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetCounterTotal", False)
                    ' Each counter query sets its own error code, so after a non-ack reply
                    ' LastError shows which of the two GetCounter steps failed.
                    LastError = ESDKLIBERROR.GET_COUNTER_TOTAL
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetCounterTotal", False)
                Return False
            End Try
        End Function

        Public Function GetCounter_BySize() As Boolean
            Dim bStr As String = String.Format("<AppReqGetCounterInfo>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>{0}</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "<RequestItem>BySize</RequestItem>" & _
                                               "</AppReqGetCounterInfo>", _
                                               m_AuthKey)
            Dim maxItem As Integer = 0
            Dim phase As Integer = 0
            Try

                myLogger.XmlLog("GetCounter_BySize_In", bStr)
                Dim rStr As String = m_Req.Request("AppReqGetCounterInfo", phase, maxItem, bStr)
                myLogger.XmlLog("GetCounter_BySize_Out", rStr)
                m_Response = rStr

                If CMessageUtility.IsAck(rStr, m_MessageNamespace) Then
                    ' The per-size counters go into the same CounterInfo instance the total query
                    ' uses.
                    If Not CMessageUtility.SetCounter_BySize(rStr, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) Then
                        Return False
                    End If
                    log("GetCounterSize", True)
                Else
                    m_Fault = CMessageUtility.GetFault(rStr, m_MessageNamespace)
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

        Protected Function GetBoxData(ByVal _MaxNumberOfBox As Integer) As Boolean
            ' Loads the box list through GetUserBoxList. On failure LastError is set to GET_BOX,
            ' replacing any code GetUserBoxList may have set.
            If GetUserBoxList() = False Then
                LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If
            Return True
        End Function


        ''' <summary>
        ''' Reports the audit log status through the ByRef res. The Boolean only tells whether the
        ''' query itself succeeded.
        ''' </summary>
        Protected Function GetAuditLogStatus(ByRef res As EAuditLogStatus) As Boolean
            Dim byteStr As String = String.Format("<AppReqGetLogStatus>" & _
                                                  "<OperatorInfo>" & _
                                                  "<AuthKey>{0}</AuthKey>" & _
                                                  "</OperatorInfo>" & _
                                                  "</AppReqGetLogStatus>", _
                                                  m_AuthKey)
            Dim maxItem As Integer = 0
            Dim phase As Integer = 0
            Try
                myLogger.XmlLog("GetAuditLogStatus_In", byteStr)
                Dim rStr As String = m_Req.Request("AppReqGetLogStatus", phase, maxItem, byteStr)
                myLogger.XmlLog("GetAuditLogStatus_Out", rStr)
                m_Response = rStr

                If CMessageUtility.IsAck(rStr, m_MessageNamespace) Then
                    ' SetAuditLogStatus returns the status as text. An empty string counts as
                    ' failure and returns False without touching res or LastError.
                    Dim r As String = CMessageUtility.SetAuditLogStatus(rStr, m_MessageNamespace)
                    If r = "" Then
                        log("GetAuditLogStatus", False)
                        Return False
                    End If
                    log("GetAuditLogStatus", True)
                    ' The text is compared case-sensitively against four names. For example,
                    ' Nearfull maps to NearFull, while any other non-empty value such as NEARFULL
                    ' still returns True and leaves res as the caller passed it.
                    If r = "Unknown" Then
                        res = EAuditLogStatus.Unknown
                    ElseIf r = "Normal" Then
                        res = EAuditLogStatus.Normal
                    ElseIf r = "Full" Then
                        res = EAuditLogStatus.Full
                    ElseIf r = "Nearfull" Then
                        res = EAuditLogStatus.NearFull
                    End If
                    Return True
                Else
                    m_Fault = CMessageUtility.GetFault(rStr, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuditLogStatus", False)
                    LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                    Return False
                End If
            Catch ex As Exception
                log("GetAuditLogStatus", False)
                Return False
            End Try
        End Function


        Public Function GetProgramPageName() As Boolean
            ' When isSupportAbbr is False the method returns True without sending anything, so a
            ' skipped query looks like a success and ProgramPageNameInf keeps its earlier
            ' contents.
            If Not isSupportAbbr() Then
                'Do Nothing
                Return True
            End If

            Dim bStr As String = String.Format("<AppReqGetProgramPageName>" & _
                                               "<OperatorInfo>" & _
                                               "<AuthKey>{0}</AuthKey>" & _
                                               "</OperatorInfo>" & _
                                               "</AppReqGetProgramPageName>", _
                                               m_AuthKey)
            Dim maxItem As Integer = 0
            ' phase starts at 1000 here, unlike the zero used by the single-item queries above.
            Dim phase As Integer = 1000
            Try

                myLogger.XmlLog("GetProgramPageName_In", bStr)
                Dim rStr As String = m_Req.Request("AppReqGetProgramPageName", maxItem, phase, bStr)
                myLogger.XmlLog("GetProgramPageName_Out", rStr)
                m_Response = rStr

                If CMessageUtility.IsAck(rStr, m_MessageNamespace) Then
                    ' The parsed names are stored in DeviceDataB02.Address.ProgramPageNameInf. A
                    ' parse failure returns False without a log entry.
                    If Not CMessageUtility.SetProgramPageNameInf(rStr, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf) Then
                        Return False
                    End If
                    log("GetProgramPageName", True)
                Else
                    m_Fault = CMessageUtility.GetFault(rStr, m_MessageNamespace)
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

        ''' <summary>
        ''' Delete Tag
        ''' </summary>
        Public Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
            ' Cuts the first occurrence of an element out of the text, from its opening tag
            ' through the end of the first matching closing tag, and returns the shortened string.
            ' The search is plain text, so an opening tag with attributes is not found.
            Dim startIdx As Integer = 0
            Dim endIdx As Integer = 0
            Dim delStr As String = ""
            ' A bare name is wrapped in angle brackets, so Box becomes <Box>. A value already
            ' starting with < is used unchanged. An empty deleteTag throws here, because
            ' Substring(0, 1) needs at least one character.
            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If
            startIdx = xmlString.IndexOf(deleteTag)
            delStr = deleteTag
            ' Inserting / at index 1 turns <Box> into </Box>. Example: for <a><Box>1</Box></a>,
            ' startIdx is 3 and the closing tag starts at 9, so endIdx is 9 + 6 = 15. Remove(3,
            ' 12) then leaves <a></a>.
            delStr = delStr.Insert(1, "/")
            endIdx = xmlString.IndexOf(delStr) + delStr.Length
            ' Nested elements with the same name are not counted: the first closing tag ends the
            ' cut. If the opening tag is absent, startIdx is -1 and Remove throws. If only the
            ' closing tag is absent, endIdx is delStr.Length - 1, and Remove throws when the
            ' resulting count is negative.
            xmlString = xmlString.Remove(startIdx, endIdx - startIdx)

            Return xmlString
        End Function

        Protected Function isPublicOn(ByVal target As CAuthSetting) As Boolean
            ' Returns True when either user authentication or track management is on.
            ' UserAuthAndTrack passes both checks.
            If isUserAuthOn(target) = True OrElse _
                isTrackManagementOn(target) = True Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' USER_AUTH
        ''' </summary>
        Protected Function isUserAuthOn(ByVal target As CAuthSetting) As Boolean
            ' Only UserAuth and UserAuthAndTrack count as on. Every other SimpleAuthenticateMode
            ' value returns False.
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuth Then
                Return True
            ElseIf target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return True
            End If
            Return False
        End Function

        Protected Function isTrackManagementOn(ByVal target As CAuthSetting) As Boolean
            ' TrackAccount, TrackPasswordOnly and UserAuthAndTrack count as on. UserAuthAndTrack
            ' is therefore reported by both this check and isUserAuthOn.
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackAccount Then
                Return True
            ElseIf target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                Return True
            ElseIf target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Change BoxTypeGroup To Public
        ''' </summary>
        Public Function ChangeBoxTypeGroupToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
            ' Walks oUserBoxList in order and sends an owner-change request for each box whose
            ' attribute text is exactly Group. All other boxes are skipped without a request.
            Dim bStr As String
            Dim maxItem As Integer = 0
            Dim phase As Integer = 1000
            Dim bResult As Boolean = True
            Dim rStr As String
            Dim strStartChanginBoxMsg As String = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerGroupMsg")
            ' strTotal holds the size of the whole list, not the number of group boxes. The
            ' progress text therefore reads like 3/10, where 3 is the box's position among all ten
            ' entries.
            Dim strTotal As String = "/" & oUserBoxList.Count
            Try
                For idx As Integer = 0 To oUserBoxList.Count - 1
                    Dim oBoxInfo As CBoxInfo = oUserBoxList.Item(idx)
                    If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
                        ' The progress event fires before each request, so listeners see the box
                        ' number even when that request then fails.
                        RaiseEvent NowExcutingStatus(strStartChanginBoxMsg & (idx + 1) & strTotal)
                        'change ownner to public 
                        bStr = String.Format("<AppReqChangeUserBoxOwner>" & _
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
                                             "</AppReqChangeUserBoxOwner>", _
                                             m_AuthKey, _
                                             m_LockKey,
                                             oBoxInfo.BoxID)
                        ' Each request sends both m_AuthKey and m_LockKey, which this method reads
                        ' but never sets, so both must be filled before it runs. The new owner
                        ' block is fixed to the public user with server index 1 and track ID 1.
                        ' Only BoxID changes from box to box.
                        myLogger.XmlLog("ChangeBoxTypeGroupToPublic_In", bStr)
                        rStr = m_Req.Request("AppReqChangeUserBoxOwner", maxItem, phase, bStr)
                        myLogger.XmlLog("ChangeBoxTypeGroupToPublic_Out", rStr)
                        m_Response = rStr

                        ' The first non-ack reply stops the loop. Group boxes handled earlier keep
                        ' their new owner, later ones are not attempted, and the result is False.
                        ' LastError is not set on this path.
                        If Not CMessageUtility.IsAck(rStr, m_MessageNamespace) Then
                            m_Fault = CMessageUtility.GetFault(rStr, m_MessageNamespace)
                            GetOpenApiError()
                            bResult = False
                            log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
                            Exit For
                        End If
                        log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")

                    End If
                Next idx
            Catch ex As Exception
                ' An exception also makes the result False. The log entry uses the text Exception
                ' in place of a box ID, because the failing box is not recorded here.
                bResult = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
            ' True means every group box was changed. That includes a list with no group boxes or
            ' no entries at all, where no request is sent.
            Return bResult
        End Function

    End Class
End Namespace
