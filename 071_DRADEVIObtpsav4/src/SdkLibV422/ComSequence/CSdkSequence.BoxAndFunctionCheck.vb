' Runs device sequences by exchanging XML messages with the device: each method builds a request
' string holding m_AuthKey (and m_LockKey for changes), sends it through m_Req.Request, logs the
' request and the reply, and keeps the reply in m_Response. When the reply is an Ack, a
' CMessageUtility parser copies the result into part of m_targetDevice. Otherwise the reply's
' fault goes into m_Fault, GetOpenApiError is called, and most sequences set LastError. The
' box-creation and owner-change methods walk a CUserBoxList, raising NowExcutingStatus as progress
' and stopping at the first box the device refuses. Small helpers classify authentication modes,
' validate IDs and keys, and cut an element out of XML text, and every sequence reports its
' outcome as a Boolean, turning exceptions into False.
Imports System.Xml
Imports System.IO
Imports System.Security.Cryptography
Imports System.Web

Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.HttpResourceVolumeObject
Imports Mopria
Imports System.Collections.Generic
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Imports DRADEVIO.bt.psa.v4.Utility.ModifyBatch
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Config
Imports DRADEVIO.bt.psa.v4.Data.FileInformationObject
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Log
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Status
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box

Namespace SdkLibV422.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "Protected & Key Param"

#End Region

#Region "Get Information"
        ''' <summary>Sequence : GetBoxConfiguration </summary>
        ''' <returns>result for sequence</returns>
        ''' <remarks>get Box Config of device.</remarks>
        Public Function GetBoxConfiguration() As Boolean
            ' METHOD_NAME is the label passed to log and the prefix of the "_In"/"_Out" XmlLog
            ' entries, so log searches for this sequence use this text.
            Const METHOD_NAME As String = "GetBoxConfiguration"
            Dim strReq As String
            Dim strRes As String

            ' Both values go straight to m_Req.Request; what a zero wait or timeout means is
            ' decided by that call, and read sequences here pass zero for both.
            Dim intWaitTime As Integer = 0
            Dim intTimeOut As Integer = 0

            ' The only operand is the AuthKey, placed in the text by String.Format with no
            ' escaping, so the key must already be valid XML element text.
            strReq = String.Format("<AppReqGetBoxConfiguration>" + _
                                   "<OperatorInfo>" + _
                                   "<AuthKey>{0}</AuthKey>" + _
                                   "</OperatorInfo>" + _
                                   "</AppReqGetBoxConfiguration>", m_AuthKey)

            Try
                ' The request is logged before it is sent and the reply after, so a call that
                ' throws still leaves the "_In" entry in the log.
                myLogger.XmlLog(METHOD_NAME & "_In", strReq)
                strRes = m_Req.Request("AppReqGetBoxConfiguration", intWaitTime, intTimeOut, strReq)
                myLogger.XmlLog(METHOD_NAME & "_Out", strRes)
                ' m_Response always holds the raw reply of the latest sequence, whatever its
                ' outcome, and the next sequence overwrites it.
                m_Response = strRes

                ' On an Ack the parser writes into the device's BoxConfigurationInfo; if parsing
                ' fails the method returns False and leaves LastError as it was.
                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    If Not CMessageUtility.SetBoxConfiguration(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo) Then
                        Return False
                    End If
                    log(METHOD_NAME, True)
                Else
                    ' The non-Ack path parses the fault into m_Fault before GetOpenApiError runs,
                    ' then sets GET_BOX_CONFIG so the caller can tell which sequence failed.
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log(METHOD_NAME, False)
                    LastError = ESDKLIBERROR.GET_BOX_CONFIG
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Any exception while sending, logging or parsing ends in False; neither LastError
                ' nor m_Fault is changed on this path.
                log(METHOD_NAME, False)
                Return False
            End Try
        End Function

        ''' <summary>Sequence : GetCounter </summary>
        ''' <returns>result for sequence</returns>
        ''' <remarks>Get Meter readings of device.</remarks>
        Public Function GetCounter() As Boolean
            ' The total counters are read first and the per-size counters second, both into the
            ' same CounterInfo object; a failure in the first step means the second is never
            ' requested, and LastError then names the failing step.
            If Not GetCounter_Total() Then Return False
            If Not GetCounter_BySize() Then Return False
            Return True

        End Function

        ''' <summary>Sequence : GetCounter </summary>
        ''' <returns>result for sequence</returns>
        ''' <remarks>Get Meter readings of device.</remarks>
        Public Function GetCounter_Total() As Boolean
            ' The log label "GetCounterTotal" differs from the XmlLog tags
            ' "GetCounter_Total_In/Out", so both spellings are needed when tracing this call.
            Const METHOD_NAME As String = "GetCounterTotal"
            Dim strReq As String
            Dim strRes As String

            Dim intWaitTime As Integer = 0
            Dim intTimeOut As Integer = 0

            ' The same AppReqGetCounterInfo message serves both counter sequences; only the
            ' RequestItem value, Total here, selects which counter group comes back.
            strReq = String.Format("<AppReqGetCounterInfo>" + _
                                   "<OperatorInfo>" + _
                                   "<AuthKey>{0}</AuthKey>" + _
                                   "</OperatorInfo>" + _
                                   "<RequestItem>Total</RequestItem>" + _
                                   "</AppReqGetCounterInfo>", m_AuthKey)

            Try
                myLogger.XmlLog("GetCounter_Total_In", strReq)
                strRes = m_Req.Request("AppReqGetCounterInfo", intWaitTime, intTimeOut, strReq)
                myLogger.XmlLog("GetCounter_Total_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The parser fills AdminDeviceInfo.CounterInfo, the same object that
                    ' GetCounter_BySize later adds to.
                    If Not CMessageUtility.SetCounter_Total(strRes, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) Then
                        Return False
                    End If
                    log(METHOD_NAME, True)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log(METHOD_NAME, False)
                    LastError = ESDKLIBERROR.GET_COUNTER_TOTAL
                    Return False
                End If

                Return True
            Catch ex As Exception
                log(METHOD_NAME, False)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Same flow as GetCounter_Total; only the RequestItem value, the parser, the log labels
        ''' and the error code differ.
        ''' </summary>
        Public Function GetCounter_BySize() As Boolean
            Const METHOD_NAME As String = "GetCounterSize"
            Dim strReq As String
            Dim strRes As String

            Dim intWaitTime As Integer = 0
            Dim intTimeOut As Integer = 0

            ' RequestItem BySize asks for the per-size counters on the same message type used for
            ' the totals.
            strReq = String.Format("<AppReqGetCounterInfo>" + _
                                   "<OperatorInfo>" + _
                                   "<AuthKey>{0}</AuthKey>" + _
                                   "</OperatorInfo>" + _
                                   "<RequestItem>BySize</RequestItem>" + _
                                   "</AppReqGetCounterInfo>", m_AuthKey)

            Try
                myLogger.XmlLog("GetCounter_BySize_In", strReq)
                strRes = m_Req.Request("AppReqGetCounterInfo", intWaitTime, intTimeOut, strReq)
                myLogger.XmlLog("GetCounter_BySize_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' SetCounter_BySize writes into the same CounterInfo object that
                    ' SetCounter_Total filled, so running both leaves one combined set of
                    ' readings.
                    If Not CMessageUtility.SetCounter_BySize(strRes, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) Then
                        Return False
                    End If
                    log(METHOD_NAME, True)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log(METHOD_NAME, False)
                    LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                    Return False
                End If

                Return True
            Catch ex As Exception
                log(METHOD_NAME, False)
                Return False
            End Try
        End Function
        ''' <summary>Sequence : GetBoxData </summary>
        ''' <returns>result for sequence</returns>
        ''' <remarks>Get the user box list of the device.</remarks>
        Protected Function GetBoxData(ByVal _MaxNumberOfBox As Integer) As Boolean
            ' Delegates to GetUserBoxList and, on failure, replaces whatever LastError that call
            ' set with GET_BOX.
            If Not GetUserBoxList() Then
                LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If

            Return True

        End Function

        ''' <summary>Sequence : GetAuditLogStatus </summary>
        ''' <param name="res">Open Audit Log status.</param>
        ''' <returns>result for sequence</returns>
        ''' <remarks> Get audit log status of device.</remarks>
        Protected Function GetAuditLogStatus(ByRef res As EAuditLogStatus) As Boolean

            ' Reads the log status text from the device and maps it onto EAuditLogStatus through
            ' the ByRef argument.
            Const METHOD_NAME As String = "GetAuditLogStatus"
            Dim strReq As String
            Dim strRes As String
            Dim strret As String

            Dim intWaitTime As Integer = 0
            Dim intTimeOut As Integer = 0

            strReq = String.Format("<AppReqGetLogStatus>" + _
                                    "<OperatorInfo>" + _
                                    "<AuthKey>{0}</AuthKey>" + _
                                    "</OperatorInfo>" + _
                                    "</AppReqGetLogStatus>", m_AuthKey)

            Try

                myLogger.XmlLog(METHOD_NAME & "_In", strReq)
                strRes = m_Req.Request("AppReqGetLogStatus", intWaitTime, intTimeOut, strReq)
                myLogger.XmlLog(METHOD_NAME & "_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The parser returns the status text; an empty string counts as a parse
                    ' failure, and the method then returns False with res untouched.
                    strret = CMessageUtility.SetAuditLogStatus(strRes, m_MessageNamespace)
                    If strret = "" Then
                        log(METHOD_NAME, False)
                        Return False
                    Else
                        log(METHOD_NAME, True)

                        ' Only the four exact texts are mapped; any other non-empty text still
                        ' returns True but leaves res at the value the caller passed in, so
                        ' callers must preset it.
                        If strret = "Unknown" Then   '<Status>Unknown</Status>
                            res = EAuditLogStatus.Unknown
                        ElseIf strret = "Normal" Then  '<Status>Normal</Status>
                            res = EAuditLogStatus.Normal
                        ElseIf strret = "Full" Then   '<Status>Full</Status>
                            res = EAuditLogStatus.Full
                        ElseIf strret = "Nearfull" Then   '<Status>Nearfull</Status>
                            res = EAuditLogStatus.NearFull
                        End If

                        Return True
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log(METHOD_NAME, False)
                    LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                    Return False
                End If

            Catch ex As Exception
                ' Exceptions return False without changing res or LastError.
                log(METHOD_NAME, False)
                Return False
            End Try

        End Function

        ''' <summary>Sequence : GetProgramPageName </summary>
        ''' <returns>result for sequence</returns>
        ''' <remarks>Get name for register and favorite page</remarks>
        Public Function GetProgramPageName() As Boolean

            ' A device for which isSupportAbbr is False counts as success: nothing is sent and
            ' ProgramPageNameInf keeps its earlier content.
            If isSupportAbbr() = False Then
                Return True
            End If

            Const METHOD_NAME As String = "GetProgramPageName"
            Dim strReq As String
            Dim strRes As String

            Dim intWaitTime As Integer = 0
            ' This sequence passes a timeout of 1000 where the read sequences above pass 0; its
            ' meaning is decided by m_Req.Request.
            Dim intTimeOut As Integer = 1000

            strReq = String.Format("<AppReqGetProgramPageName>" + _
                                    "<OperatorInfo>" + _
                                    "<AuthKey>{0}</AuthKey>" + _
                                    "</OperatorInfo>" + _
                                    "</AppReqGetProgramPageName>", m_AuthKey)

            Try
                myLogger.XmlLog(METHOD_NAME & "_In", strReq)
                strRes = m_Req.Request("AppReqGetProgramPageName", intWaitTime, intTimeOut, strReq)
                myLogger.XmlLog(METHOD_NAME & "_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The page names are stored in DeviceDataB02.Address.ProgramPageNameInf; a
                    ' parse failure returns False with LastError unchanged.
                    If Not CMessageUtility.SetProgramPageNameInf(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf) Then
                        Return False
                    End If
                    log(METHOD_NAME, True)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log(METHOD_NAME, False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                log(METHOD_NAME, False)
                Return False
            End Try
        End Function


#End Region

        ''remove tag <UserNumber>1</UserNumber> from Xml file 
        Public Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
            ' Removes the first element named by deleteTag, from its opening tag through its
            ' closing tag. For example, "<a><UserNumber>1</UserNumber></a>" with "UserNumber"
            ' gives startIndex 3 and endIndex 16 + 13 = 29, so 26 characters are removed and
            ' "<a></a>" remains.
            Dim startIndex As Integer = 0
            Dim endIndex As Integer = 0
            Dim tagName As String = ""
            ' A bare name is wrapped as "<name>", and a value already starting with "<" is used as
            ' given; an empty deleteTag makes Substring throw.
            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If
            ' The match is exact text, so an opening tag carrying attributes is not found; IndexOf
            ' then returns -1 and Remove throws ArgumentOutOfRangeException.
            startIndex = xmlString.IndexOf(deleteTag)
            tagName = deleteTag
            ' The closing tag is built by inserting "/" after "<", turning "<UserNumber>" into
            ' "</UserNumber>".
            tagName = tagName.Insert(1, "/")
            endIndex = xmlString.IndexOf(tagName) + tagName.Length
            ' The count runs to the end of the closing tag, so the whole element, including its
            ' content, is removed.
            xmlString = xmlString.Remove(startIndex, endIndex - startIndex)
            Return xmlString
        End Function

        ''' <summary>
        ''' Returns True for UserAuth, MiddleServer or TrackAccount; because isTrackManagementOn
        ''' already accepts both modes that isUserAuthOn accepts, the result equals
        ''' isTrackManagementOn alone.
        ''' </summary>
        Protected Function isPublicOn(ByVal target As CAuthSetting) As Boolean
            If isUserAuthOn(target) = True _
                OrElse isTrackManagementOn(target) = True Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Both UserAuth and MiddleServer count as user authentication; every other mode returns
        ''' False.
        ''' </summary>
        Protected Function isUserAuthOn(ByVal target As CAuthSetting) As Boolean
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuth Then
                Return True
            ElseIf target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.MiddleServer Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' TrackAccount counts, and so do both user-authentication modes, so any mode accepted by
        ''' isUserAuthOn is also accepted here.
        ''' </summary>
        Protected Function isTrackManagementOn(ByVal target As CAuthSetting) As Boolean
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackAccount Then
                Return True
            ElseIf target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuth Then
                Return True
            ElseIf target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.MiddleServer Then
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        ''' Reassigns every box whose attribute is exactly "Group" to the Public owner, using
        ''' m_LockKey. Boxes with any other attribute are skipped without a progress event, so
        ''' progress can jump: with five boxes where the 2nd and 4th are Group, the events show
        ''' positions 2 and 4 of 5.
        ''' </summary>
        Public Function ChangeBoxTypeGroupToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
            Const METHOD_NAME As String = "ChangeBoxTypeToPublic"
            Const KEY_NAME As String = "ChangeUserBoxOwnerGroupMsg"

            Dim strReq As String
            Dim strRes As String
            Dim intWaitTime As Integer = 0
            Dim intTimeOut As Integer = 1000
            Dim bResult As Boolean = True

            ' Progress text is the resource message followed by the 1-based list position and "/"
            ' plus the full list count, not the number of Group boxes.
            Dim strTotalBoxes As String = CResourceUtility.GetResourceMessage(KEY_NAME)
            Dim strMsg As String = "/" & oUserBoxList.Count

            Try
                Dim oBox As CBoxInfo
                For i As Integer = 0 To oUserBoxList.Count - 1
                    oBox = oUserBoxList.Item(i)
                    If oBox.ComInf.BoxAttribute.Attribute = "Group" Then
                        RaiseEvent NowExcutingStatus(strTotalBoxes & (i + 1) & strMsg)
                        ' The new owner is always the Public user with ServerIndex and TrackID 1;
                        ' the box ID goes into the text unescaped.
                        strReq = String.Format("<AppReqChangeUserBoxOwner>" + _
                                               "<OperatorInfo>" + _
                                               "<AuthKey>{0}</AuthKey>" + _
                                               "</OperatorInfo>" + _
                                               "<LockKey>{1}</LockKey>" + _
                                               "<NewOwnerInfo>" + _
                                               "<UserType>Public</UserType>" + _
                                               "<UserName>Public</UserName>" + _
                                               "<ServerIndex>1</ServerIndex>" + _
                                               "<TrackID>1</TrackID>" + _
                                               "</NewOwnerInfo>" + _
                                               "<BoxInfo>" + _
                                               "<BoxID>{2}</BoxID>" + _
                                               "</BoxInfo>" + _
                                               "</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, oBox.BoxID)

                        myLogger.XmlLog("ChangeBoxTypeGroupToPublic_In", strReq)
                        strRes = m_Req.Request("AppReqChangeUserBoxOwner", intWaitTime, intTimeOut, strReq)
                        myLogger.XmlLog("ChangeBoxTypeGroupToPublic_Out", strRes)
                        m_Response = strRes


                        If Not (CMessageUtility.IsAck(strRes, m_MessageNamespace)) Then
                            m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                            GetOpenApiError()
                            bResult = False
                            log(METHOD_NAME, False, oBox.BoxID, "Public")
                            ' Exit Try leaves the loop at the first refused box and goes to Return
                            ' bResult; boxes already changed stay Public, later boxes are not
                            ' tried, and LastError is not set.
                            Exit Try
                        Else
                            log(METHOD_NAME, True, oBox.BoxID, "Public")
                        End If
                    End If
                Next

            Catch ex As Exception
                ' An exception also yields False and is logged under the "Exception" tag instead
                ' of a box ID.
                bResult = False
                log(METHOD_NAME, False, "Exception", "Public")
            End Try

            Return bResult
        End Function

        ''' <summary>
        ''' Creates one Private box per list entry, owned by the entry's user name. On a device for
        ''' which isSupportBox is False, it returns True without creating anything.
        ''' </summary>
        Public Function CreatePrivateBox(ByVal _UserBoxList As CUserBoxList, ByVal _BoxNameToUserName As Boolean) As Boolean
            If isSupportBox() = False Then
                Return True
            End If
            Const METHOD_NAME As String = "CreatePrivateBox"
            Const KEY_NAME As String = "CreateUserBoxMsg"
            Dim strReq As String
            Dim strRes As String
            Dim intWaitTime As Integer = 0
            Dim intTimeOut As Integer = 1000
            Dim bResult As Boolean = True
            Dim bIsTimeClear As Boolean = False
            Dim intWaitCount As Integer = 0

            Dim strTotalBoxes As String = CResourceUtility.GetResourceMessage(KEY_NAME)
            Dim strMsg As String = "/" & _UserBoxList.Count

            Dim strBoxID As String
            Dim errorDetail As String

            Dim oBox As CBoxInfo = Nothing
            Try
                For i As Integer = 0 To _UserBoxList.Count - 1
                    ' Progress is raised before each request, so the event shows the box about to
                    ' be created, from 1 to the list count.
                    RaiseEvent NowExcutingStatus(strTotalBoxes & (i + 1) & strMsg)
                    oBox = _UserBoxList.Item(i)

                    ' With _BoxNameToUserName the box name comes from GetBoxNameToUserName and is
                    ' inserted as returned; otherwise the entry's current BoxID is used as the
                    ' name. The owner name is escaped with ToSafeHtml in both branches.
                    If _BoxNameToUserName = True Then
                        Dim strUserName As String = GetBoxNameToUserName(oBox.CreateInf.UserName)
                        ' The request always sends BoxID 1 with OverWrite false; the ID the device
                        ' actually assigns is read back from the Ack reply below.
                        strReq = String.Format("<AppReqCreateUserBox>" + _
                                                "<OperatorInfo>" + _
                                                "<AuthKey>{0}</AuthKey>" + _
                                                "</OperatorInfo>" + _
                                                "<LockKey>{1}</LockKey>" + _
                                                "<OwnerInfo>" + _
                                                "<UserType>User</UserType>" + _
                                                "<UserName>{2}</UserName>" + _
                                                "<ServerIndex>1</ServerIndex>" + _
                                                "<TrackID>1</TrackID>" + _
                                                "</OwnerInfo>" + _
                                                "<CreateCondition>" + _
                                                "<Auto>true</Auto>" + _
                                                "<OverWrite>false</OverWrite>" + _
                                                "</CreateCondition>" + _
                                                "<BoxInfo>" + _
                                                "<BoxID>1</BoxID>" + _
                                                "<BoxAttribute>" + _
                                                "<Category>Functional</Category>" + _
                                                "<Type>User</Type>" + _
                                                "<Attribute>Private</Attribute>" + _
                                                "</BoxAttribute>" + _
                                                "<Name>{3}</Name>" + _
                                                "<SearchKey>Other</SearchKey>" + _
                                                "</BoxInfo>" + _
                                                "</AppReqCreateUserBox>", m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(oBox.CreateInf.UserName), strUserName)
                    Else
                        strReq = String.Format("<AppReqCreateUserBox>" + _
                                                "<OperatorInfo>" + _
                                                "<AuthKey>{0}</AuthKey>" + _
                                                "</OperatorInfo>" + _
                                                "<LockKey>{1}</LockKey>" + _
                                                "<OwnerInfo>" + _
                                                "<UserType>User</UserType>" + _
                                                "<UserName>{2}</UserName>" + _
                                                "<ServerIndex>1</ServerIndex>" + _
                                                "<TrackID>1</TrackID>" + _
                                                "</OwnerInfo>" + _
                                                "<CreateCondition>" + _
                                                "<Auto>true</Auto>" + _
                                                "<OverWrite>false</OverWrite>" + _
                                                "</CreateCondition>" + _
                                                "<BoxInfo>" + _
                                                "<BoxID>1</BoxID>" + _
                                                "<BoxAttribute>" + _
                                                "<Category>Functional</Category>" + _
                                                "<Type>User</Type>" + _
                                                "<Attribute>Private</Attribute>" + _
                                                "</BoxAttribute>" + _
                                                "<Name>{3}</Name>" + _
                                                "<SearchKey>Other</SearchKey>" + _
                                                "</BoxInfo>" + _
                                                "</AppReqCreateUserBox>", m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(oBox.CreateInf.UserName), oBox.BoxID)
                    End If

                    myLogger.XmlLog(METHOD_NAME & "_In", strReq)
                    strRes = m_Req.Request("AppReqCreateUserBox", intWaitTime, intTimeOut, strReq)
                    myLogger.XmlLog(METHOD_NAME & "_Out", strRes)
                    m_Response = strRes

                    If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                        ' The ID extracted from the reply overwrites oBox.BoxID in the caller's
                        ' list, so after a run the list holds the device's IDs for every box
                        ' created.
                        strBoxID = CMessageUtility.ExtractBoxID(strRes, m_MessageNamespace)
                        oBox.BoxID = strBoxID
                        log(METHOD_NAME, True, oBox.CreateInf.UserName)
                    Else
                        ' Fault parsing is wrapped so that a malformed fault reply cannot stop the
                        ' failure from being logged and returned.
                        Try
                            m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        errorDetail = ""
                        If Not m_Fault Is Nothing Then
                            errorDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log(METHOD_NAME, False, oBox.CreateInf.UserName)
                        ' Creation stops at the first refused box and returns False; earlier boxes
                        ' remain on the device, later ones are not attempted, and LastError is not
                        ' set.
                        Return False
                    End If

                    ' The pause falls where i is 0, 20, 40 and so on, meaning after the 1st, 21st
                    ' and 41st box, giving the device 500 milliseconds between batches.
                    If i Mod 20 = 0 Then
                        System.Threading.Thread.Sleep(500)
                    End If

                Next
                Return True
            Catch ex As Exception
                log(METHOD_NAME, False, "Exception")
                Return False
            Finally
                ' Finally clears the local reference on every exit path, including the early
                ' Return False inside the loop.
                oBox = Nothing
            End Try

        End Function


        ''' <summary>
        ''' Creates one Public box per list entry, using the entry's BoxName, escaped, as both owner
        ''' name and box name. It returns True without sending anything unless both isSupportAbbr
        ''' and isSupportBox are True.
        ''' </summary>
        Public Function CreatePublicBox(ByVal _UserBoxList As CUserBoxList) As Boolean
            If isSupportAbbr() = False Then
                Return True
            End If
            If isSupportBox() = False Then
                Return True
            End If

            Const METHOD_NAME As String = "CreatePublicBox"
            Const KEY_NAME As String = "CreateUserBoxPublicMsg"
            Dim strReq As String
            Dim strRes As String
            Dim intWaitTime As Integer = 0
            Dim intTimeOut As Integer = 1000
            Dim bResult As Boolean = True
            Dim bIsTimeClear As Boolean = False
            Dim intWaitCount As Integer = 0

            Dim strTotalBoxes As String = CResourceUtility.GetResourceMessage(KEY_NAME)
            Dim strMsg As String = "/" & _UserBoxList.Count

            Dim strBoxID As String
            Dim errorDetail As String

            Dim oBox As CBoxInfo = Nothing
            Try
                For i As Integer = 0 To _UserBoxList.Count - 1
                    RaiseEvent NowExcutingStatus(strTotalBoxes & (i + 1) & strMsg)
                    oBox = _UserBoxList.Item(i)
                    ' As in CreatePrivateBox, BoxID 1 is only the value sent; the assigned ID is
                    ' read back from the reply.
                    strReq = String.Format("<AppReqCreateUserBox>" + _
                                            "<OperatorInfo>" + _
                                            "<AuthKey>{0}</AuthKey>" + _
                                            "</OperatorInfo>" + _
                                            "<LockKey>{1}</LockKey>" + _
                                            "<OwnerInfo>" + _
                                            "<UserType>Public</UserType>" + _
                                            "<UserName>{2}</UserName>" + _
                                            "<ServerIndex>1</ServerIndex>" + _
                                            "<TrackID>1</TrackID>" + _
                                            "</OwnerInfo>" + _
                                            "<CreateCondition>" + _
                                            "<Auto>true</Auto>" + _
                                            "<OverWrite>false</OverWrite>" + _
                                            "</CreateCondition>" + _
                                            "<BoxInfo>" + _
                                            "<BoxID>1</BoxID>" + _
                                            "<BoxAttribute>" + _
                                            "<Category>Functional</Category>" + _
                                            "<Type>User</Type>" + _
                                            "<Attribute>Public</Attribute>" + _
                                            "</BoxAttribute>" + _
                                            "<Name>{3}</Name>" + _
                                            "<SearchKey>Other</SearchKey>" + _
                                            "</BoxInfo>" + _
                                            "</AppReqCreateUserBox>", m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(oBox.ComInf.BoxName), _
                                            CMessageUtility.ToSafeHtml(oBox.ComInf.BoxName))

                    myLogger.XmlLog(METHOD_NAME & "_In", strReq)
                    strRes = m_Req.Request("AppReqCreateUserBox", intWaitTime, intTimeOut, strReq)
                    myLogger.XmlLog(METHOD_NAME & "_Out", strRes)
                    m_Response = strRes

                    If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                        ' The device-assigned ID replaces oBox.BoxID in the caller's list, and the
                        ' success log records oBox.Name.
                        strBoxID = CMessageUtility.ExtractBoxID(strRes, m_MessageNamespace)
                        oBox.BoxID = strBoxID
                        log(METHOD_NAME, True, oBox.Name)
                    Else
                        Try
                            m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        errorDetail = ""
                        If Not m_Fault Is Nothing Then
                            errorDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log(METHOD_NAME, False, oBox.Name)
                        ' Stops at the first refused box and returns False, leaving boxes created
                        ' before it in place.
                        Return False
                    End If

                    ' Pauses 500 milliseconds after positions 0, 20, 40 and so on, the same pacing
                    ' as CreatePrivateBox.
                    If i Mod 20 = 0 Then
                        System.Threading.Thread.Sleep(500)
                    End If
                Next
                Return True

            Catch ex As Exception
                log(METHOD_NAME, False, "Exception")
                Return False
            Finally

            End Try

        End Function

        ''' <summary>
        ''' Rejects Nothing, the empty string and exactly "0"; the comparisons are exact, so "00" or
        ''' " " pass as good IDs.
        ''' </summary>
        Protected Function isGoodId(ByVal id As String) As Boolean
            If id Is Nothing Then
                Return False
            End If
            If "".Equals(id) Then
                Return False
            End If
            If "0".Equals(id) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Same checks as isGoodId without the "0" test, so "0" is an acceptable key while Nothing
        ''' and the empty string are not.
        ''' </summary>
        Protected Function isGoodKey(ByVal key As String) As Boolean
            If key Is Nothing Then
                Return False
            End If
            If "".Equals(key) Then
                Return False
            End If
            Return True
        End Function

    End Class

End Namespace
