' Deletes and registers address-book items on a device: group abbreviations, program keys, S/MIME
' settings and whole abbreviation sets, plus group abbreviation packages. Each method checks a
' feature-support flag first and returns True without contacting the device when the feature is
' absent. Otherwise it builds an XML request carrying m_AuthKey and either an ActiveJobCheck flag
' or m_LockKey, sends it through m_Req.Request, and logs the request with the key masked, then the
' response. Every response goes into m_Response; a non-acknowledged one sets m_Fault and then
' calls GetOpenApiError. The package methods serialize a CAppReqSetPackageData and send a CSV
' attachment: WriteGroupAbbrByPackage sends data with StartFlag Off under a newly incremented
' m_FileID, while WriteStartByPackage sends an empty package with StartFlag On and FILEID_LAST.
Imports System.Xml
Imports System.IO
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Interface
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Utility.Message.Param
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine

Namespace SdkLibV71.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "Fields"

#Region "Sdk Now Excuting Status Event"
#End Region

#End Region

#Region "Operation Function"

        ''' <summary>
        ''' Delete the given Group Abbreviates from device
        ''' </summary>
        ''' <returns>Delete Group Abbreviate action is success or not</returns>
        Public Function DeleteGroupAbbr(ByVal grpList As CGroupAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean

            ' Gated on abbreviation support, not group support; an unsupported device counts as
            ' success, so a caller's chain of steps carries on without a device call.
            If isSupportAbbr() = False Then
                Return True
            End If

            Dim message As String
            Dim AppComRequest As String
            Dim offset As Integer = 0
            ' offset 0 and Limit 1000 are passed unchanged to every Request call in this method.
            Dim Limit As Integer = 1000
            Dim targetGrp As CGroupAbbr
            Dim i As Integer
            Dim iCnt As Integer

            Dim sResource As String = CResourceUtility.GetResourceMessage("DeleteGroupAbbrMsg")

            ' The "/total" suffix is built once; for 3 groups the status events read the resource
            ' text followed by "1/3", "2/3", "3/3".
            Dim status As String = "/" & CType(grpList.Count, String)

            ' Abbreviate
            iCnt = 0

            Try

                ' One delete request is sent per group, in collection order; an empty collection
                ' skips the loop and returns True.
                For i = 0 To grpList.Count - 1

                    RaiseEvent NowExcutingStatus(sResource & CType(i + 1, String) & status)

                    targetGrp = CType(grpList(i), CGroupAbbr)

                    ' Exactly one of ActiveJobCheck (fixed to "true") or LockKey goes into the
                    ' request. bActiveJobChk is ByRef but is only read here, so the caller's value
                    ' is never changed.
                    If bActiveJobChk = True Then
                        ' AllItem false together with GroupAbbrNo limits the delete to the single
                        ' numbered entry; AddressKind is always Public.
                        AppComRequest = String.Format( _
                            "<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<ActiveJobCheck>{1}</ActiveJobCheck>" & _
                            "<AllItem>false</AllItem>" & _
                            "<AddressKind>Public</AddressKind>" & _
                            "<GroupAbbrNo>{2}</GroupAbbrNo>" & _
                            "</AppReqDeleteGroupAbbr>", _
                            m_AuthKey, "true", targetGrp.GroupAbbrNo)
                    Else
                        AppComRequest = String.Format( _
                            "<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<LockKey>{1}</LockKey>" & _
                            "<AllItem>false</AllItem>" & _
                            "<AddressKind>Public</AddressKind>" & _
                            "<GroupAbbrNo>{2}</GroupAbbrNo>" & _
                            "</AppReqDeleteGroupAbbr>", _
                            m_AuthKey, m_LockKey, targetGrp.GroupAbbrNo)
                    End If

                    ' Only the outgoing request passes through MaskAuthKey; the response is logged
                    ' as received.
                    myLogger.XmlLog("DeleteGroupAbbr_In", MaskAuthKey(AppComRequest))
                    message = m_Req.Request("AppReqDeleteGroupAbbr", offset, Limit, AppComRequest)
                    myLogger.XmlLog("DeleteGroupAbbr_Out", message)

                    ' m_Response keeps the last raw response, so after a False return it holds the
                    ' rejecting message.
                    m_Response = message

                    ' The first rejection stops the loop and returns False; groups before it were
                    ' already sent and acknowledged, and groups after it are never sent.
                    If CMessageUtility.IsAck(message, m_MessageNamespace) Then
                        iCnt = iCnt + 1
                        log("DeleteGroupAbbr", True, targetGrp.GroupAbbrNo)
                    Else
                        ' m_Fault is assigned before GetOpenApiError runs, so the fault parsed
                        ' from this response is the one in place during that call.
                        m_Fault = CMessageUtility.GetFault(message, m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteGroupAbbr", False, targetGrp.GroupAbbrNo)
                        Return False
                    End If
                Next

                Return True

            Catch ex As System.Exception

                ' Any exception, from the cast, the request or the response parsing, is logged
                ' with "Exception" instead of an entry number and yields False.
                log("DeleteGroupAbbr", False, "Exception")
                Return False

            End Try

        End Function

        ''' <summary>
        ''' Delete the given Program Keys from device
        ''' </summary>
        ''' <returns>Delete Program Key action is success or not</returns>
        Public Function DeleteProgramKey(ByVal pgList As CProgramKeyCollection, ByRef bActiveJobChk As Boolean) As Boolean

            ' Program key deletion is gated on isSupportProgramKey(), as DeleteProgramKeyAll is.
            If isSupportProgramKey() = False Then
                ' An unsupported program-key feature is reported as success with no request sent.
                Return True
            End If

            Dim message As String
            Dim AppComRequest As String
            Dim offset As Integer = 0
            Dim Limit As Integer = 1000
            Dim targetPg As CProgramKey
            Dim i As Integer
            Dim iCnt As Integer

            Dim sResource As String = CResourceUtility.GetResourceMessage("DeleteProgramKeyMsg")

            ' Status suffix "/total", e.g. "/4" for four keys, appended after the 1-based
            ' position.
            Dim status As String = "/" & CType(pgList.Count, String)

            ' Abbreviate
            iCnt = 0

            Try

                ' One request per key in list order; an empty list returns True with no events
                ' raised.
                For i = 0 To pgList.Count - 1

                    RaiseEvent NowExcutingStatus(sResource & CType(i + 1, String) & status)

                    ' Item(i) is used as returned, with no cast, since it is assigned directly to
                    ' a CProgramKey.
                    targetPg = pgList.Item(i)

                    ' bActiveJobChk picks ActiveJobCheck "true" or the stored m_LockKey; the value
                    ' itself is not modified.
                    If bActiveJobChk = True Then
                        ' RequestItem ProgramKey precedes OperatorInfo in this message, and KeyNo
                        ' with AllItem false selects one key.
                        AppComRequest = String.Format( _
                            "<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<ActiveJobCheck>{1}</ActiveJobCheck>" & _
                            "<AllItem>false</AllItem>" & _
                            "<KeyNo>{2}</KeyNo>" & _
                            "</AppReqDeleteProgramKey>", _
                            m_AuthKey, "true", targetPg.KeyNo)
                    Else
                        AppComRequest = String.Format( _
                            "<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<LockKey>{1}</LockKey>" & _
                            "<AllItem>false</AllItem>" & _
                            "<KeyNo>{2}</KeyNo>" & _
                            "</AppReqDeleteProgramKey>", _
                            m_AuthKey, m_LockKey, targetPg.KeyNo)
                    End If

                    myLogger.XmlLog("DeleteProgramKey_In", MaskAuthKey(AppComRequest))
                    message = m_Req.Request("AppReqDeleteProgramKey", offset, Limit, AppComRequest)
                    myLogger.XmlLog("DeleteProgramKey_Out", message)

                    m_Response = message

                    ' Acknowledged keys are logged by KeyNo; the first rejection ends the method
                    ' with False and leaves later keys unsent.
                    If CMessageUtility.IsAck(message, m_MessageNamespace) Then
                        iCnt = iCnt + 1
                        log("DeleteProgramKey", True, targetPg.KeyNo)
                    Else
                        m_Fault = CMessageUtility.GetFault(message, m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteProgramKey", False, targetPg.KeyNo)
                        Return False
                    End If
                Next

                Return True

            Catch ex As System.Exception

                ' Exceptions are logged with "Exception" in place of the key number and return
                ' False.
                log("DeleteProgramKey", False, "Exception")
                Return False

            End Try

        End Function

        ''' <summary>
        '''     To delete S/MIME settings from device
        ''' </summary>
        ''' <param name="smimeDataList"></param>
        ''' <returns>Delete S/MIME action is success or not</returns>
        Public Function DeleteAbbrSmime(ByVal smimeDataList As CSMimeSettingList, ByRef bActiveJobChk As Boolean) As Boolean

            ' Two gates must both pass: general abbreviation support and S/MIME delete support;
            ' failing either returns True.
            If isSupportAbbr() = False Then
                Return True
            End If

            If isSupportDeleteSmime() = False Then
                Return True
            End If

            ' 空の場合は処理を行わない。
            If smimeDataList Is Nothing Then
                Return True
            End If
            ' An empty list returns True before any status or progress event is raised.
            If smimeDataList.Count = 0 Then
                Return True
            End If

            Dim message As String
            Dim AppComRequest As String
            Dim offset As Integer = 0
            Dim Limit As Integer = 1000
            Dim smimeData As CSMimeSetting
            Dim i As Integer
            Dim iCnt As Integer

            Dim sResource As String = CResourceUtility.GetResourceMessage("DeleteSMimeMsg")

            ' For 2 settings the status events end in "1/2" and "2/2".
            Dim status As String = "/" & CType(smimeDataList.Count, String)

            iCnt = 0

            Try

                For i = 0 To smimeDataList.Count - 1

                    RaiseEvent NowExcutingStatus(sResource & CType(i + 1, String) & status)

                    smimeData = CType(smimeDataList(i), CSMimeSetting)
                    ' The same m_ProgressValue is raised on each pass, because nothing in this
                    ' loop changes it.
                    RaiseProgressEvent(m_ProgressValue)

                    If bActiveJobChk = True Then
                        ' Each setting is addressed by the AddressType and AddressNo pair; unlike
                        ' the other delete messages, this one has no AllItem element.
                        AppComRequest = String.Format( _
                            "<AppReqDeleteSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<ActiveJobCheck>{1}</ActiveJobCheck>" & _
                            "<AddressType>{2}</AddressType>" & _
                            "<AddressNo>{3}</AddressNo>" & _
                            "</AppReqDeleteSMime>", _
                            m_AuthKey, "true", smimeData.AddressType, smimeData.AddressNo)
                    Else
                        AppComRequest = String.Format( _
                            "<AppReqDeleteSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<LockKey>{1}</LockKey>" & _
                            "<AddressType>{2}</AddressType>" & _
                            "<AddressNo>{3}</AddressNo>" & _
                            "</AppReqDeleteSMime>", _
                            m_AuthKey, m_LockKey, smimeData.AddressType, smimeData.AddressNo)
                    End If

                    myLogger.XmlLog("DeleteAbbrSmime_In", MaskAuthKey(AppComRequest))
                    message = m_Req.Request("AppReqDeleteSMime", offset, Limit, AppComRequest)
                    myLogger.XmlLog("DeleteAbbrSmime_Out", message)

                    m_Response = message

                    ' Results are logged under "Delete_SMIME" with the address number; the first
                    ' rejection returns False and stops the loop.
                    If CMessageUtility.IsAck(message, m_MessageNamespace) Then
                        iCnt = iCnt + 1
                        log("Delete_SMIME", True, smimeData.AddressNo)
                    Else
                        m_Fault = CMessageUtility.GetFault(message, m_MessageNamespace)
                        GetOpenApiError()
                        log("Delete_SMIME", False, smimeData.AddressNo)
                        Return False
                    End If
                Next

                Return True

            Catch e As Exception

                ' The exception path returns False without writing a log entry, unlike the other
                ' delete methods.
                Return False

            Finally
                ' The Finally block runs on every exit, including the early Return False inside
                ' the loop.
                smimeData = Nothing
            End Try

        End Function

        ''' <summary>
        ''' delete all Abbreviate
        ''' </summary>
        ''' <returns>all Abbreviate action is success or not </returns>
        Public Function DeleteAbbrAll() As Boolean

            ' Unsupported abbreviation feature means success without a request.
            If isSupportAbbr() = False Then Return True

            Dim message As String
            Dim AppComRequest As String
            Dim offset As Integer = 0
            Dim Limit As Integer = 1000

            Try

                ' Always uses m_LockKey, since this method has no ActiveJobCheck option; AllItem
                ' true with no entry number makes the device delete the whole set.
                AppComRequest = String.Format( _
                    "<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                    "<LockKey>{1}</LockKey>" & _
                    "<AllItem>true</AllItem>" & _
                    "</AppReqDeleteAbbr>", _
                    m_AuthKey, m_LockKey)

                myLogger.XmlLog("DeleteAbbrAll_In", MaskAuthKey(AppComRequest))
                message = m_Req.Request("AppReqDeleteAbbr", offset, Limit, AppComRequest)
                myLogger.XmlLog("DeleteAbbrAll_Out", message)

                m_Response = message

                ' Only one request is sent, so the result is that single acknowledgement; the log
                ' entry carries no item detail.
                If CMessageUtility.IsAck(message, m_MessageNamespace) Then
                    log("DeleteAbbrAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(message, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteAbbrAll", False)
                    Return False
                End If

                Return True

            Catch ex As System.Exception

                ' The exception path writes the same failure log entry as a rejection, so the log
                ' alone does not tell them apart.
                log("DeleteAbbrAll", False)
                Return False

            End Try

        End Function

        ''' <summary>
        ''' delete all Group Abbreviate
        ''' </summary>
        ''' <returns>all Group Abbreviate action is success or not </returns>
        Public Function DeleteGroupAbbrAll() As Boolean

            ' Gated on group-abbreviation support, where DeleteGroupAbbr uses the general
            ' abbreviation check.
            If isSupportGroupAbbr() = False Then Return True  'V71 2012/03/29 Merge from V70

            Dim message As String
            Dim AppComRequest As String
            Dim offset As Integer = 0
            Dim Limit As Integer = 1000

            Try

                ' Same message name as the per-item delete, but AllItem true and no GroupAbbrNo,
                ' and it always carries m_LockKey.
                AppComRequest = String.Format( _
                    "<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                    "<LockKey>{1}</LockKey>" & _
                    "<AllItem>true</AllItem>" & _
                    "</AppReqDeleteGroupAbbr>", _
                    m_AuthKey, m_LockKey)

                myLogger.XmlLog("DeleteGroupAbbrAll_In", MaskAuthKey(AppComRequest))
                message = m_Req.Request("AppReqDeleteGroupAbbr", offset, Limit, AppComRequest)
                myLogger.XmlLog("DeleteGroupAbbrAll_Out", message)

                m_Response = message

                ' A single acknowledgement decides the result; on rejection m_Fault is set before
                ' GetOpenApiError runs.
                If CMessageUtility.IsAck(message, m_MessageNamespace) Then
                    log("DeleteGroupAbbrAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(message, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteGroupAbbrAll", False)
                    Return False
                End If

                Return True

            Catch ex As System.Exception

                log("DeleteGroupAbbrAll", False)
                Return False

            End Try

        End Function

        ''' <summary>
        ''' delete all Program Key
        ''' </summary>
        ''' <returns>all Program Key action is success or not </returns>
        Public Function DeleteProgramKeyAll() As Boolean

            ' Unsupported program keys make this a no-op returning True.
            If isSupportProgramKey() = False Then Return True  'V71 2012/03/29 Merge from V70

            Dim message As String
            Dim AppComRequest As String
            Dim offset As Integer = 0
            Dim Limit As Integer = 1000

            Try

                ' RequestItem ProgramKey plus AllItem true, with no KeyNo, covers every program
                ' key; the lock key is always sent.
                AppComRequest = String.Format( _
                    "<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem>" & _
                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                    "<LockKey>{1}</LockKey>" & _
                    "<AllItem>true</AllItem>" & _
                    "</AppReqDeleteProgramKey>", _
                    m_AuthKey, m_LockKey)

                myLogger.XmlLog("DeleteProgramKeyAll_In", MaskAuthKey(AppComRequest))
                message = m_Req.Request("AppReqDeleteProgramKey", offset, Limit, AppComRequest)
                myLogger.XmlLog("DeleteProgramKeyAll_Out", message)

                m_Response = message

                ' The result depends on the one response; a failure also sets m_Fault and calls
                ' GetOpenApiError.
                If CMessageUtility.IsAck(message, m_MessageNamespace) Then
                    log("DeleteProgramKeyAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(message, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteProgramKeyAll", False)
                    Return False
                End If

                Return True

            Catch ex As System.Exception

                log("DeleteProgramKeyAll", False)
                Return False

            End Try

        End Function


#Region "Abbreviate"

        ''' <summary>
        ''' Register the Group Abbreviates that are marked as added
        ''' </summary>
        Public Function WriteGroupAbbrForUpdate(ByVal grpList As CGroupAbbrCollection) As Boolean

            ' An unsupported group-abbreviation feature returns True with no entries sent.
            If isSupportGroupAbbr() = False Then Return True   'V71 2012/03/29 Merge from V70

            Dim message As String
            Dim AppComRequest As String
            Dim offset As Integer = 0
            Dim Limit As Integer = 1000
            ' Auto false and OverWrite true go into CreateCondition as "false" and "true" after
            ' ToLower, since Boolean.ToString gives "False" and "True".
            Dim bAuto As Boolean = False
            Dim bOverWrite As Boolean = True
            Dim targetAddress As CGroupAbbr
            Dim sGroupAbbr As String = ""

            Dim i As Integer

            ' iCnt counts entries attempted and iOkCnt counts entries acknowledged; the return
            ' value compares the two.
            Dim iOkCnt As Integer = 0
            Dim iCnt As Integer

            ' Group Abbreviate
            iCnt = 0

            Try

                For i = 0 To grpList.Count - 1

                    targetAddress = CType(grpList(i), CGroupAbbr)

                    ' Only entries flagged Appended are sent; all other edit states are skipped
                    ' and left out of both counters.
                    If targetAddress.EditFlag = EEditFlag.Appended Then
                        iCnt = iCnt + 1

                        sGroupAbbr = sGroupAbbr.Replace("<SendGroup />", "")
                        ' The group element XML comes from CMessageUtility for this entry and is
                        ' spliced in as placeholder {3}, after CreateCondition.
                        sGroupAbbr = CMessageUtility.GetGroupAbbrMessage(targetAddress, m_MessageNamespace)
                        ' This request carries neither LockKey nor ActiveJobCheck; only the auth
                        ' key identifies the operator.
                        AppComRequest = String.Format( _
                            "<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<CreateCondition>" & _
                            "<Auto>{1}</Auto>" & _
                            "<OverWrite>{2}</OverWrite>" & _
                            "</CreateCondition>" & _
                            "{3}" & _
                            "</AppReqSetGroupAbbr>", _
                            m_AuthKey, bAuto.ToString.ToLower, bOverWrite.ToString.ToLower(), sGroupAbbr)

                        myLogger.XmlLog("WriteGroupAbbrForUpdate_In", MaskAuthKey(AppComRequest))
                        message = m_Req.Request("AppReqSetGroupAbbr", offset, Limit, AppComRequest)
                        myLogger.XmlLog("WriteGroupAbbrForUpdate_Out", message)
                        m_Response = message

                        ' A rejected entry is logged and the loop carries on. The method returns
                        ' False when any entry failed, and per-entry results are in the log.
                        If CMessageUtility.IsAck(message, m_MessageNamespace) Then
                            iOkCnt = iOkCnt + 1
                            log("RegistGroupAbbr", True, targetAddress.Name)
                        Else
                            ' Fault parsing is wrapped so that an unreadable error response does
                            ' not end the loop; the remaining entries are still sent.
                            Try
                                m_Fault = CMessageUtility.GetFault(message, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try

                            Dim ErrorDetails As String
                            ' The error details are read only when m_Fault holds a value, so the
                            ' member access is never made on Nothing.
                            If m_Fault IsNot Nothing Then
                                ErrorDetails = m_Fault.detail.Result.ErrorDetails
                            End If
                            log("RegistGroupAbbr", False, targetAddress.Name)
                        End If

                    End If
                Next

                ' For 5 entries of which 3 are Appended and 2 acknowledged, 2 = 3 gives False; a
                ' list with no Appended entries gives 0 = 0, which is True.
                Return (iOkCnt = iCnt)

            Catch e As Exception

                ' An exception abandons any remaining entries and returns False.
                Return False

            Finally
                targetAddress = Nothing

            End Try

        End Function

        ''' <summary>
        ''' Register the given Group Abbreviates to device
        ''' </summary>
        ''' <param name="grpList"></param>
        ''' <returns>Register Group Abbreviate action is success or not</returns>
        Public Function RegistGroupAbbr(ByVal grpList As CGroupAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean

            ' Group registration is skipped as a success when the device lacks group-abbreviation
            ' support.
            If isSupportGroupAbbr() = False Then Return True   'V71 2012/03/29 Merge from V70

            Dim message As String
            Dim AppComRequest As String
            Dim offset As Integer = 0
            Dim Limit As Integer = 1000
            Dim bAuto As Boolean = False
            Dim bOverWrite As Boolean = True
            Dim targetAddress As CGroupAbbr
            Dim sGroupAbbr As String

            Dim i As Integer
            Dim iOkCnt As Integer = 0
            Dim iCnt As Integer

            Dim sResource As String = CResourceUtility.GetResourceMessage("SetGroupAbbrMsg")

            ' Status events show "position/total" over the whole list, e.g. "2/5".
            Dim status As String = "/" & CType(grpList.Count, String)

            ' Abbreviate
            iCnt = 0

            Try

                ' Every entry is sent, whatever its EditFlag, in list order.
                For i = 0 To grpList.Count - 1

                    RaiseEvent NowExcutingStatus(sResource & CType(i + 1, String) & status)

                    targetAddress = CType(grpList(i), CGroupAbbr)

                    ' iCnt counts each entry sent, unlike WriteGroupAbbrForUpdate, which counts
                    ' only Appended entries.
                    iCnt = iCnt + 1

                    ' Abbreviate message

                    sGroupAbbr = CMessageUtility.GetGroupAbbrMessage(targetAddress, m_MessageNamespace)

                    ' The ActiveJobCheck or LockKey element sits between CreateCondition and the
                    ' group XML.
                    If bActiveJobChk = True Then
                        AppComRequest = String.Format( _
                            "<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<CreateCondition>" & _
                            "<Auto>{1}</Auto>" & _
                            "<OverWrite>{2}</OverWrite>" & _
                            "</CreateCondition>" & _
                            "<ActiveJobCheck>{3}</ActiveJobCheck>" & _
                            "{4}" & _
                            "</AppReqSetGroupAbbr>", _
                            m_AuthKey, bAuto.ToString.ToLower, bOverWrite.ToString.ToLower(), "true", sGroupAbbr)
                    Else
                        AppComRequest = String.Format( _
                            "<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<CreateCondition>" & _
                            "<Auto>{1}</Auto>" & _
                            "<OverWrite>{2}</OverWrite>" & _
                            "</CreateCondition>" & _
                            "<LockKey>{3}</LockKey>" & _
                            "{4}" & _
                            "</AppReqSetGroupAbbr>", _
                            m_AuthKey, bAuto.ToString.ToLower, bOverWrite.ToString.ToLower(), m_LockKey, sGroupAbbr)
                    End If

                    myLogger.XmlLog("RegistGroupAbbr_In", MaskAuthKey(AppComRequest))
                    message = m_Req.Request("AppReqSetGroupAbbr", offset, Limit, AppComRequest)
                    myLogger.XmlLog("RegistGroupAbbr_Out", message)
                    m_Response = message

                    If CMessageUtility.IsAck(message, m_MessageNamespace) Then
                        iOkCnt = iOkCnt + 1
                        log("RegistGroupAbbr", True, targetAddress.Name)
                    Else
                        ' Fault parsing errors are swallowed here, so the method still logs the
                        ' entry and returns False instead of reaching the outer Catch.
                        Try
                            m_Fault = CMessageUtility.GetFault(message, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        Dim ErrorDetails As String
                        If m_Fault IsNot Nothing Then
                            ErrorDetails = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("RegistGroupAbbr", False, targetAddress.Name)
                        ' The first rejection stops registration; entries before it stay sent and
                        ' later ones are not attempted.
                        Return False
                    End If
                Next

                ' Reaching this line means every entry was acknowledged, so iOkCnt equals iCnt.
                Return True

            Catch e As Exception

                Return False

            Finally
                targetAddress = Nothing

            End Try

        End Function

#End Region


#Region "Abbreviate"

        ''' <summary>
        ''' Register Group Abbreviate using Package
        ''' </summary>
        ''' <returns>Set Group Abbreviate Package action is success or not</returns>
        Public Function WriteGroupAbbrByPackage(ByVal bActiveJobChk As Boolean) As Boolean

            ' Package registration is skipped, returning True, when group abbreviations are
            ' unsupported.
            If isSupportGroupAbbr() = False Then Return True

            Dim message As String
            Dim AppComRequest As String
            Dim offset As Integer = 0
            Dim Limit As Integer = 1000
            ' bAuto True is passed as the last argument to Request, together with the attachment
            ' path.
            Dim bAuto As Boolean = True
            Dim AppReq As New Utility.Message.CAppReqSetPackageData
            ' The attachment path is built from the "tmppkgg0" prefix and removed in Finally on
            ' every exit path.
            Dim AttachFile As String = getAttachFileName("tmppkgg0")
            Dim hashData As New Hashtable
            Dim hashTask As New Hashtable

            Try

                ' Common XML is created
                AppReq.OperatorInfo.AuthKey = m_AuthKey

                ' In active-job mode LockKey is set to Nothing and ActiveJobCheck to True;
                ' otherwise the stored lock key is sent and ActiveJobCheck is False.
                If bActiveJobChk = True Then
                    AppReq.LockKey = Nothing
                    AppReq.ActiveJobCheck = True

                Else
                    AppReq.LockKey = m_LockKey
                    AppReq.ActiveJobCheck = False

                End If

                AppReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                ' Reporting is turned on, with m_MyAddress and m_CurrentCallbackPort as the report
                ' destination.
                AppReq.ReportInfo.Enable = CReportInfo.EnableEnum.On

                AppReq.ReportInfo.Address = m_MyAddress

                AppReq.ReportInfo.PortNo = m_CurrentCallbackPort

                AppReq.Operation = CAppReqSetPackageData.OperationEnum.Add
                AppReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                ' StartFlag Off sends this package as data only; WriteStartByPackage sends the
                ' request with StartFlag On.
                AppReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' m_FileID is incremented before use, so each call gets a new ID, and the same
                ' value later keys m_HashTableFileID.
                m_FileID += 1
                AppReq.FileID = m_FileID

                ' The request XML is serialized from AppReq before the package data is built; the
                ' attachment content does not change it.
                AppComRequest = CXmlSerializeUtility.GetSerializedXml(AppReq, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' Make Abbr Package Data
                CMessageUtility.MakeGroupAbbrPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, AttachFile, m_targetDevice.DeviceData.Address.GroupAbbrCollection, hashData)

                ' The package builder fills hashData from the target device's GroupAbbrCollection;
                ' when it stays Nothing or empty, no request is sent and True is returned, though
                ' m_FileID has already advanced.
                If hashData Is Nothing OrElse hashData.Count = 0 Then
                    ' No change. -> Success And Do Next Method
                    Return True
                End If

                myLogger.XmlLog("WriteGroupAbbrByPackage_In", MaskAuthKey(AppComRequest))
                message = m_Req.Request("AppReqSetPackageData", offset, Limit, AppComRequest, AttachFile, bAuto)
                myLogger.XmlLog("WriteGroupAbbrByPackage_Out", message)

                m_Response = message
                ' The attachment is logged here, before Finally deletes it.
                myLogger.log(AttachFile, "WriteGroupAbbrByPackage_AttachmentFile", "")

                ' <Abbreviate Data Log>
                hashTask.Add("SetGroupAbbrMsg", hashData)
                ' The data is stored under key "SetGroupAbbrMsg" at index m_FileID before the
                ' acknowledgement check, so it is recorded even when the device rejects the
                ' package; assigning through Item replaces any existing entry for that ID.
                m_HashTableFileID.Item(m_FileID) = hashTask

                ' Acknowledgement is logged with the "GroupAbbr" resource text as the item.
                If CMessageUtility.IsAck(message, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("GroupAbbr"))
                Else
                    m_Fault = CMessageUtility.GetFault(message, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("GroupAbbr"))
                    Return False
                End If

                Return True

            Catch ex As Exception

                ' The exception path returns False without logging; the attachment is still
                ' removed in Finally.
                Return False

            Finally

                ' Delete AttachFile
                If File.Exists(AttachFile) Then
                    ' The file is deleted only if it exists, which covers both the early return
                    ' and the exception path.
                    File.Delete(AttachFile)
                End If

            End Try

        End Function

        ''' <summary>
        ''' Start Writing and Registring Group Abbreviate
        ''' </summary>
        ''' <returns>WriteStartByPackage is success or not</returns>
        Public Function WriteStartByPackage(ByVal bActiveJobChk As Boolean) As Boolean

            ' No support check is made, so this request is sent on every call.
            Dim message As String
            Dim AppComRequest As String
            Dim offset As Integer = 0
            Dim Limit As Integer = 1000
            Dim bAuto As Boolean = True
            Dim AppReq As New Utility.Message.CAppReqSetPackageData
            Dim AttachFile As String = getAttachFileName("tmppkgs0")
            Dim status As String = CResourceUtility.GetResourceMessage("SetPackageDataStartWrite")
            ' hashData starts as Nothing and is passed to the package builder; its content is not
            ' read afterwards.
            Dim hashData As Hashtable = Nothing

            Try

                ' Create Request XML
                ' Common XML is created
                AppReq.OperatorInfo.AuthKey = m_AuthKey

                ' The lock key and ActiveJobCheck are chosen the same way as in
                ' WriteGroupAbbrByPackage.
                If bActiveJobChk = True Then
                    AppReq.LockKey = Nothing
                    AppReq.ActiveJobCheck = True
                Else
                    AppReq.LockKey = m_LockKey
                    AppReq.ActiveJobCheck = False
                End If

                AppReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr

                AppReq.ReportInfo.Enable = CReportInfo.EnableEnum.On

                AppReq.ReportInfo.Address = m_MyAddress

                AppReq.ReportInfo.PortNo = m_CurrentCallbackPort

                AppReq.Operation = CAppReqSetPackageData.OperationEnum.Add
                AppReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                ' StartFlag On with FILEID_LAST sets this request apart from the data packages,
                ' which use StartFlag Off and an incremented m_FileID.
                AppReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.On
                AppReq.FileID = FILEID_LAST

                ' Serialization happens before the attachment is built, as in
                ' WriteGroupAbbrByPackage.
                AppComRequest = CXmlSerializeUtility.GetSerializedXml(AppReq, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' Make Abbr Package Data
                CMessageUtility.MakeGroupAbbrPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, AttachFile, New CGroupAbbrCollection, hashData)

                ' A single status message is raised, with no position or total.
                RaiseEvent NowExcutingStatus(status)

                myLogger.XmlLog("WriteStartByPackage_In", MaskAuthKey(AppComRequest))
                message = m_Req.Request("AppReqSetPackageData", offset, Limit, AppComRequest, AttachFile, bAuto)
                myLogger.XmlLog("WriteStartByPackage_Out", message)
                m_Response = message
                myLogger.log(AttachFile, "WriteStartByPackage_AttachmentFile", "")

                ' The result depends on this one acknowledgement; on rejection m_Fault is set and
                ' GetOpenApiError runs before False is returned.
                If CMessageUtility.IsAck(message, m_MessageNamespace) Then
                    log("SetPackageDataStartWrite", True)
                Else
                    m_Fault = CMessageUtility.GetFault(message, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageDataStartWrite", False)
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False

            Finally

                ' Delete AttachFile
                If File.Exists(AttachFile) Then
                    ' The temporary attachment built from the "tmppkgs0" prefix is removed whether
                    ' the request succeeded, failed or threw.
                    File.Delete(AttachFile)
                End If

            End Try

        End Function

#End Region

        ''' <summary>
        ''' Hide the authentication key in a request before it is logged
        ''' </summary>
        Private Function MaskAuthKey(ByVal sRequest As String) As String
            ' With no request text or no stored key, the input is returned unchanged.
            If String.IsNullOrEmpty(sRequest) OrElse String.IsNullOrEmpty(m_AuthKey) Then
                Return sRequest
            End If
            ' Every occurrence of the key is replaced, including any match outside the AuthKey
            ' element; the request that was sent is not altered, only the logged copy.
            Return sRequest.Replace(m_AuthKey, "********")
        End Function

#End Region

    End Class

End Namespace
