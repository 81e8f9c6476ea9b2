' Sends delete and write requests for group entries, program keys, S/MIME settings and abbreviated
' addresses to the device through m_Req. Each request is an XML body built from m_AuthKey plus
' either m_LockKey or an ActiveJobCheck flag. Every method except WriteStartByPackage first checks
' a support flag, and if it is off the method sends nothing and returns True. Each request and
' response is written to the XML log, and the raw reply is kept in m_Response. A reply that is not
' an ack is parsed into m_Fault and passed to GetOpenApiError. The package methods differ:
' WriteGroupAbbrByPackage sends CSV data with the start flag off under a freshly incremented
' m_FileID, while WriteStartByPackage sends an empty group package under FILEID_LAST with the
' start flag on.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV74.PluginData
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.MachineStatus
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.MachineStatus.SystemCondition
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.MachineStatus.AccessToken
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.PrinterData
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV74.LogManager
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Defines
Imports System.Drawing
Imports DRADEVIO.bt.psa.v4.Exceptions
Imports DRADEVIO.OpenAPISDK.BaseLayer

Namespace SdkLibV74.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Protected Variables"
        ''' <summary>
        ''' Fixed file ID used only by WriteStartByPackage, whereas data packages take incrementing
        ''' IDs from m_FileID.
        ''' </summary>
        Public Const FILEID_LAST As Integer = 9999

#End Region

#Region "User Function"
        'All Delete Process
        Public Function DeleteGroupAbbr(ByVal grpList As CGroupAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean
            ' Deletes public group entries with one request per item, stopping at the first reply
            ' that is not an ack. An empty list sends nothing and returns True. When
            ' abbreviated-address support is off, no request is made and the call still counts as
            ' success.
            If False = Me.isSupportAbbr Then
                Return True
            End If

            Dim responseBody As String
            Dim requestBody As String
            Dim messageId As Integer = 0
            Dim timeout As Integer = 1000
            Dim eachGrpData As CGroupAbbr
            Dim count As Integer = 0

            Dim tmpMsg As String = CResourceUtility.GetResourceMessage("DeleteGroupAbbrMsg")
            ' grpList must not be Nothing, because its Count is read here before the Try. For a
            ' list of 3, the status text is the resource message followed by "1/3", "2/3" and
            ' "3/3".
            Dim maxExecNum As String = "/" & grpList.Count

            Try
                For ii As Integer = 0 To grpList.Count - 1
                    RaiseEvent NowExcutingStatus(tmpMsg & (ii + 1) & maxExecNum)
                    eachGrpData = CType(grpList(ii), CGroupAbbr)

                    ' With bActiveJobChk, the request carries ActiveJobCheck true in place of the
                    ' lock key, so a request holds one or the other, never both. AllItem false
                    ' restricts the delete to the single GroupAbbrNo.
                    If bActiveJobChk Then
                        requestBody = String.Format("<AppReqDeleteGroupAbbr>" & _
                                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                "<ActiveJobCheck>{1}</ActiveJobCheck>" & _
                                "<AllItem>false</AllItem>" & _
                                "<AddressKind>Public</AddressKind>" & _
                                "<GroupAbbrNo>{2}</GroupAbbrNo>" & _
                                "</AppReqDeleteGroupAbbr>", _
                                Me.m_AuthKey, "true", eachGrpData.GroupAbbrNo)
                    Else
                        requestBody = String.Format("<AppReqDeleteGroupAbbr>" & _
                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                    "<LockKey>{1}</LockKey>" & _
                                    "<AllItem>false</AllItem>" & _
                                    "<AddressKind>Public</AddressKind>" & _
                                    "<GroupAbbrNo>{2}</GroupAbbrNo>" & _
                                    "</AppReqDeleteGroupAbbr>", _
                                    Me.m_AuthKey, Me.m_LockKey, eachGrpData.GroupAbbrNo)
                    End If

                    Me.myLogger.XmlLog("DeleteGroupAbbr_In", requestBody)

                    ' messageId 0 and the same timeout go to every request. The reply is XML,
                    ' which the ack check below reads against m_MessageNamespace.
                    responseBody = Me.m_Req.Request("AppReqDeleteGroupAbbr", messageId, timeout, requestBody)

                    Me.myLogger.XmlLog("DeleteGroupAbbr_Out", responseBody)

                    ' m_Response holds only the latest reply, so after a False return it is the
                    ' reply for the item that failed.
                    Me.m_Response = responseBody

                    If True = CMessageUtility.IsAck(responseBody, Me.m_MessageNamespace) Then
                        count = count + 1
                        log("DeleteGroupAbbr", True, eachGrpData.GroupAbbrNo)
                    Else
                        ' The fault is stored before GetOpenApiError runs, and the method then
                        ' returns at once. Later items are never sent, and no request undoes the
                        ' items already deleted.
                        Me.m_Fault = CMessageUtility.GetFault(responseBody, Me.m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteGroupAbbr", False, eachGrpData.GroupAbbrNo)
                        Return False
                    End If

                Next
                Return True
            Catch ex As Exception
                ' Any exception, for example a failed request or a Nothing entry in the list, ends
                ' the loop with False and logs "Exception" where the item number would go.
                log("DeleteGroupAbbr", False, "Exception")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Deletes program keys one by one, addressed by KeyNo, following the same either/or lock
        ''' key or active-job-check shape as the group deletion.
        ''' </summary>
        Public Function DeleteProgramKey(ByVal pgList As CProgramKeyCollection, ByRef bActiveJobChk As Boolean) As Boolean
            ' This checks isSupportProgramKey, the same support flag as DeleteProgramKeyAll.
            If False = Me.isSupportProgramKey Then
                Return True
            End If

            Dim responseBody As String
            Dim requestBody As String
            Dim messageId As Integer = 0
            Dim timeout As Integer = 1000
            Dim eachPGData As CProgramKey
            Dim count As Integer = 0

            Dim tmpMsg As String = CResourceUtility.GetResourceMessage("DeleteProgramKeyMsg")
            Dim maxExecNum As String = "/" & pgList.Count

            Try
                For ii As Integer = 0 To pgList.Count - 1
                    RaiseEvent NowExcutingStatus(tmpMsg & (ii + 1) & maxExecNum)
                    eachPGData = CType(pgList(ii), CProgramKey)

                    If bActiveJobChk Then
                        ' RequestItem ProgramKey comes first in both request shapes, and AllItem
                        ' false means only the single KeyNo is targeted.
                        requestBody = String.Format("<AppReqDeleteProgramKey>" & _
                            "<RequestItem>ProgramKey</RequestItem>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<ActiveJobCheck>{1}</ActiveJobCheck>" & _
                            "<AllItem>false</AllItem>" & _
                            "<KeyNo>{2}</KeyNo>" & _
                            "</AppReqDeleteProgramKey>", _
                            Me.m_AuthKey, "true", eachPGData.KeyNo)
                    Else
                        requestBody = String.Format("<AppReqDeleteProgramKey>" & _
                            "<RequestItem>ProgramKey</RequestItem>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<LockKey>{1}</LockKey>" & _
                            "<AllItem>false</AllItem>" & _
                            "<KeyNo>{2}</KeyNo>" & _
                            "</AppReqDeleteProgramKey>", _
                            Me.m_AuthKey, Me.m_LockKey, eachPGData.KeyNo)
                    End If

                    Me.myLogger.XmlLog("DeleteProgramKey_In", requestBody)

                    responseBody = Me.m_Req.Request("AppReqDeleteProgramKey", messageId, timeout, requestBody)

                    Me.myLogger.XmlLog("DeleteProgramKey_Out", responseBody)

                    Me.m_Response = responseBody

                    If True = CMessageUtility.IsAck(responseBody, Me.m_MessageNamespace) Then
                        count = count + 1
                        log("DeleteProgramKey", True, eachPGData.KeyNo)
                    Else
                        Me.m_Fault = CMessageUtility.GetFault(responseBody, Me.m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteProgramKey", False, eachPGData.KeyNo)
                        ' The first refused key ends the run, so keys later in the list stay
                        ' untouched and earlier ones stay deleted.
                        Return False
                    End If

                Next
                Return True
            Catch ex As Exception
                log("DeleteProgramKey", False, "Exception")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Deletes S/MIME settings per address, and both isSupportAbbr and isSupportDeleteSmime
        ''' must be on before anything is sent.
        ''' </summary>
        Public Function DeleteAbbrSmime(ByVal smimeDataList As CSMimeSettingList, ByRef bActiveJobChk As Boolean) As Boolean
            If False = Me.isSupportAbbr Then
                Return True
            End If

            If False = Me.isSupportDeleteSmime Then
                Return True
            End If

            ' Unlike the other list methods, a Nothing list is accepted here and treated like an
            ' empty one: no request, result True.
            If smimeDataList Is Nothing Then
                Return True
            ElseIf smimeDataList.Count = 0 Then
                Return True
            End If

            Dim responseBody As String
            Dim requestBody As String
            Dim messageId As Integer = 0
            Dim timeout As Integer = 1000
            Dim tmpSMIME As CSMimeSetting = Nothing
            Dim count As Integer = 0

            Dim tmpMsg As String = CResourceUtility.GetResourceMessage("DeleteSMimeMsg")
            Dim maxExecNum As String = "/" & smimeDataList.Count

            Try
                For ii As Integer = 0 To smimeDataList.Count - 1
                    RaiseEvent NowExcutingStatus(tmpMsg & (ii + 1) & maxExecNum)
                    tmpSMIME = CType(smimeDataList(ii), CSMimeSetting)
                    ' Reports m_ProgressValue for every item. This method never changes that
                    ' value, so each item raises the same figure.
                    RaiseProgressEvent(m_ProgressValue)

                    ' The item is identified by its AddressType and AddressNo pair, and this
                    ' message has no AllItem element.
                    If bActiveJobChk Then
                        requestBody = String.Format("<AppReqDeleteSMime>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<ActiveJobCheck>{1}</ActiveJobCheck>" & _
                            "<AddressType>{2}</AddressType>" & _
                            "<AddressNo>{3}</AddressNo>" & _
                            "</AppReqDeleteSMime>", _
                            Me.m_AuthKey, "true", tmpSMIME.AddressType, tmpSMIME.AddressNo)
                    Else
                        requestBody = String.Format("<AppReqDeleteSMime>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<LockKey>{1}</LockKey>" & _
                            "<AddressType>{2}</AddressType>" & _
                            "<AddressNo>{3}</AddressNo>" & _
                            "</AppReqDeleteSMime>", _
                            Me.m_AuthKey, Me.m_LockKey, tmpSMIME.AddressType, tmpSMIME.AddressNo)
                    End If


                    Me.myLogger.XmlLog("DeleteAbbrSmime_In", requestBody)

                    responseBody = Me.m_Req.Request("AppReqDeleteSMime", messageId, timeout, requestBody)

                    Me.myLogger.XmlLog("DeleteAbbrSmime_Out", responseBody)

                    Me.m_Response = responseBody

                    If True = CMessageUtility.IsAck(responseBody, Me.m_MessageNamespace) Then
                        count = count + 1
                        ' The log tag "Delete_SMIME" differs from the "DeleteAbbrSmime" tags used
                        ' for the XML log, so search for both when tracing a run.
                        log("Delete_SMIME", True, tmpSMIME.AddressNo)
                    Else
                        Me.m_Fault = CMessageUtility.GetFault(responseBody, Me.m_MessageNamespace)
                        GetOpenApiError()
                        log("Delete_SMIME", False, tmpSMIME.AddressNo)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                ' An exception returns False without a log entry, unlike the group and program-key
                ' deletes.
                Return False
            Finally
                ' Runs whether the loop finished, returned early on a refusal, or threw.
                tmpSMIME = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Deletes every abbreviated address in one request. There is no active-job-check form:
        ''' this request always carries m_LockKey.
        ''' </summary>
        Public Function DeleteAbbrAll() As Boolean
            If False = Me.isSupportAbbr Then
                Return True
            End If

            Dim responseBody As String
            Dim requestBody As String
            Dim messageId As Integer = 0
            Dim timeout As Integer = 1000

            Try
                ' AllItem true with no item number makes this single request cover every entry.
                requestBody = String.Format("<AppReqDeleteAbbr>" & _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "<AllItem>true</AllItem>" & _
                        "</AppReqDeleteAbbr>", _
                        Me.m_AuthKey, Me.m_LockKey)

                Me.myLogger.XmlLog("DeleteAbbrAll_In", requestBody)

                responseBody = Me.m_Req.Request("AppReqDeleteAbbr", messageId, timeout, requestBody)

                Me.myLogger.XmlLog("DeleteAbbrAll_Out", responseBody)

                Me.m_Response = responseBody

                If True = CMessageUtility.IsAck(responseBody, Me.m_MessageNamespace) Then
                    log("DeleteAbbrAll", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(responseBody, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteAbbrAll", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("DeleteAbbrAll", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Deletes all group entries in one request, gated on isSupportGroupAbbr.
        ''' </summary>
        Public Function DeleteGroupAbbrAll() As Boolean
            If False = Me.isSupportGroupAbbr Then
                Return True
            End If

            Dim responseBody As String
            Dim requestBody As String
            Dim messageId As Integer = 0
            Dim timeout As Integer = 1000

            Try
                ' Uses the same message name as DeleteGroupAbbr, but with AllItem true and no
                ' AddressKind or GroupAbbrNo, and always with the lock key.
                requestBody = String.Format("<AppReqDeleteGroupAbbr>" & _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "<AllItem>true</AllItem>" & _
                        "</AppReqDeleteGroupAbbr>", _
                        Me.m_AuthKey, Me.m_LockKey)

                Me.myLogger.XmlLog("DeleteGroupAbbrAll_In", requestBody)

                responseBody = Me.m_Req.Request("AppReqDeleteGroupAbbr", messageId, timeout, requestBody)

                Me.myLogger.XmlLog("DeleteGroupAbbrAll_Out", responseBody)

                Me.m_Response = responseBody

                If True = CMessageUtility.IsAck(responseBody, Me.m_MessageNamespace) Then
                    log("DeleteGroupAbbrAll", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(responseBody, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteGroupAbbrAll", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("DeleteGroupAbbrAll", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Deletes all program keys in one request, always sent with m_LockKey.
        ''' </summary>
        Public Function DeleteProgramKeyAll() As Boolean
            If False = Me.isSupportProgramKey Then
                Return True
            End If

            Dim responseBody As String
            Dim requestBody As String
            Dim messageId As Integer = 0
            Dim timeout As Integer = 1000

            Try
                ' The only differences from the per-key request are AllItem true and the missing
                ' KeyNo.
                requestBody = String.Format("<AppReqDeleteProgramKey>" & _
                        "<RequestItem>ProgramKey</RequestItem>" & _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "<AllItem>true</AllItem>" & _
                        "</AppReqDeleteProgramKey>", _
                        Me.m_AuthKey, Me.m_LockKey)

                Me.myLogger.XmlLog("DeleteProgramKeyAll_In", requestBody)

                responseBody = Me.m_Req.Request("AppReqDeleteProgramKey", messageId, timeout, requestBody)

                Me.myLogger.XmlLog("DeleteProgramKeyAll_Out", responseBody)

                Me.m_Response = responseBody

                If True = CMessageUtility.IsAck(responseBody, Me.m_MessageNamespace) Then
                    log("DeleteProgramKeyAll", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(responseBody, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteProgramKeyAll", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("DeleteProgramKeyAll", False)
                Return False
            End Try
        End Function

        'User Data Import Process
        Public Function WriteGroupAbbrForUpdate(ByVal grpList As CGroupAbbrCollection) As Boolean
            ' Writes back only the group entries marked Registered, using Auto false and OverWrite
            ' true. A refused entry is logged and the loop moves on to the next one, so this
            ' method returns False only when an exception escapes the loop. It raises no status or
            ' progress events.
            If False = Me.isSupportGroupAbbr Then
                Return True
            End If

            Dim responseBody As String
            Dim requestBody As String
            Dim messageId As Integer = 0
            Dim timeout As Integer = 1000
            Dim auto As Boolean = False
            Dim overWrite As Boolean = True
            Dim eachData As CGroupAbbr
            Dim grpMessage As String = ""
            Dim setCount As Integer = 0
            Dim count As Integer = 0

            Try
                For aIndex As Integer = 0 To grpList.Count - 1
                    eachData = CType(grpList(aIndex), CGroupAbbr)
                    ' Entries with any other EditFlag are skipped without a request or a log line.
                    If CEnumDefine.EEditFlag.Registered = eachData.EditFlag Then
                        count = count + 1
                        grpMessage = grpMessage.Replace("<SendGroup />", "")
                        ' GetGroupAbbrMessage supplies the group's XML fragment, which is placed
                        ' as {3} right after CreateCondition.
                        grpMessage = CMessageUtility.GetGroupAbbrMessage(eachData, Me.m_MessageNamespace)
                        ' Boolean.ToString gives "False" and "True", so ToLower turns them into
                        ' "false" and "true" for the XML.
                        requestBody = String.Format("<AppReqSetGroupAbbr>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" & _
                            "{3}" & _
                            "</AppReqSetGroupAbbr>", _
                            Me.m_AuthKey, auto.ToString.ToLower, overWrite.ToString.ToLower, grpMessage)

                        Me.myLogger.XmlLog("WriteGroupAbbrForUpdate_In", requestBody)

                        responseBody = Me.m_Req.Request("AppReqSetGroupAbbr", messageId, timeout, requestBody)

                        Me.myLogger.XmlLog("WriteGroupAbbrForUpdate_Out", responseBody)

                        Me.m_Response = responseBody

                        If True = CMessageUtility.IsAck(responseBody, Me.m_MessageNamespace) Then
                            setCount = setCount + 1
                            log("RegistGroupAbbr", True, eachData.Name)
                        Else
                            ' The fault parse has its own Try, so an unparsable error reply still
                            ' reaches the log line and the loop carries on. If the parse throws,
                            ' m_Fault keeps whatever it held before.
                            Try
                                Me.m_Fault = CMessageUtility.GetFault(responseBody, Me.m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try

                            Dim errDetail As String
                            If Not (Me.m_Fault Is Nothing) Then
                                errDetail = Me.m_Fault.detail.Result.ErrorDetails
                            End If

                            log("RegistGroupAbbr", False, eachData.Name)
                        End If
                    End If
                Next
                ' True is reached even when the device refused some entries. Callers can only see
                ' those refusals through the log, m_Fault and m_Response.
                Return True
            Catch ex As Exception
                Return False
            Finally
                eachData = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Writes every group entry in the list regardless of EditFlag, raising a status message
        ''' per item, and stops with False at the first refusal. Auto false and OverWrite true are
        ''' the same as in WriteGroupAbbrForUpdate.
        ''' </summary>
        Public Function RegistGroupAbbr(ByVal grpList As CGroupAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean
            If False = Me.isSupportGroupAbbr Then
                Return True
            End If

            Dim responseBody As String
            Dim requestBody As String
            Dim messageId As Integer = 0
            Dim timeout As Integer = 1000
            Dim auto As Boolean = False
            Dim overWrite As Boolean = True
            Dim eachData As CGroupAbbr
            Dim grpMessage As String
            Dim setCount As Integer = 0
            Dim count As Integer = 0

            Dim tmpMsg As String = CResourceUtility.GetResourceMessage("SetGroupAbbrMsg")
            Dim maxExecNum As String = "/" & grpList.Count

            Try
                For aIndex As Integer = 0 To grpList.Count - 1
                    RaiseEvent NowExcutingStatus(tmpMsg & (aIndex + 1) & maxExecNum)
                    eachData = CType(grpList(aIndex), CGroupAbbr)
                    count = count + 1
                    grpMessage = CMessageUtility.GetGroupAbbrMessage(eachData, Me.m_MessageNamespace)

                    ' ActiveJobCheck or LockKey sits between CreateCondition and the group
                    ' fragment, which becomes {4} in both shapes.
                    If bActiveJobChk Then
                        requestBody = String.Format("<AppReqSetGroupAbbr>" & _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                        "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" & _
                        "<ActiveJobCheck>{3}</ActiveJobCheck>" & _
                        "{4}" & _
                        "</AppReqSetGroupAbbr>", _
                        Me.m_AuthKey, auto.ToString.ToLower, overWrite.ToString.ToLower, "true", grpMessage)
                    Else
                        requestBody = String.Format("<AppReqSetGroupAbbr>" & _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                        "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" & _
                        "<LockKey>{3}</LockKey>" & _
                        "{4}" & _
                        "</AppReqSetGroupAbbr>", _
                        Me.m_AuthKey, auto.ToString.ToLower, overWrite.ToString.ToLower, Me.m_LockKey, grpMessage)
                    End If
                    Me.myLogger.XmlLog("RegistGroupAbbr_In", requestBody)

                    responseBody = Me.m_Req.Request("AppReqSetGroupAbbr", messageId, timeout, requestBody)

                    Me.myLogger.XmlLog("RegistGroupAbbr_Out", responseBody)

                    Me.m_Response = responseBody

                    If True = CMessageUtility.IsAck(responseBody, Me.m_MessageNamespace) Then
                        'Register Group Abbr Success.
                        setCount = setCount + 1
                        log("RegistGroupAbbr", True, eachData.Name)
                    Else
                        'Register Group Abbr Fail.
                        Try
                            ' As in WriteGroupAbbrForUpdate, a failure while parsing the fault is
                            ' swallowed so the log line and the False return still happen.
                            Me.m_Fault = CMessageUtility.GetFault(responseBody, Me.m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        Dim errDetail As String
                        If Not (Me.m_Fault Is Nothing) Then
                            errDetail = Me.m_Fault.detail.Result.ErrorDetails
                        End If

                        log("RegistGroupAbbr", False, eachData.Name)
                        ' Unlike WriteGroupAbbrForUpdate, one refused entry ends the whole run,
                        ' and entries after it are not sent.
                        Return False
                    End If

                Next
                Return True
            Catch ex As Exception
                Return False
            Finally
                eachData = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Sends the device data's whole GroupAbbrCollection as a CSV attachment together with a
        ''' serialized SetPackageData request. It returns True without sending when no file IDs come
        ''' back. The temporary attachment is deleted on every path.
        ''' </summary>
        Public Function WriteGroupAbbrByPackage(ByVal bActiveJobChk As Boolean) As Boolean
            If False = Me.isSupportGroupAbbr Then
                Return True
            End If

            Dim responseBody As String
            Dim requestBody As String
            Dim messageId As Integer = 0
            Dim timeout As Integer = 1000
            Dim isBinary As Boolean = True
            Dim tmpReq As New CAppReqSetPackageData()
            Dim tmpAttach As String = getAttachFileName("tmppkgg0")

            Dim tmpFileID As Hashtable = New Hashtable()
            Dim tmpFileIDHash As Hashtable = New Hashtable()

            Try
                tmpReq.OperatorInfo.AuthKey = Me.m_AuthKey

                ' In the active-job-check case LockKey is cleared rather than sent alongside
                ' ActiveJobCheck. This matches the either/or shape of the string-built requests.
                If True = bActiveJobChk Then
                    tmpReq.LockKey = Nothing
                    tmpReq.ActiveJobCheck = True
                Else
                    tmpReq.LockKey = Me.m_LockKey
                    tmpReq.ActiveJobCheck = False
                End If

                tmpReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                ' ReportInfo is filled with this host's m_MyAddress and m_CurrentCallbackPort. The
                ' operation is Add, the format is Csv, and the start flag stays Off for data
                ' packages.
                tmpReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                tmpReq.ReportInfo.Address = Me.m_MyAddress
                tmpReq.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                tmpReq.Operation = CAppReqSetPackageData.OperationEnum.Add
                tmpReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                tmpReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' The counter is advanced before use, so each call gets a new ID. For example, if
                ' m_FileID was 4, this package goes out as file 5 and its ID table is stored under
                ' key 5.
                Me.m_FileID = Me.m_FileID + 1
                tmpReq.FileID = Me.m_FileID

                requestBody = CXmlSerializeUtility.GetSerializedXml(tmpReq, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)
                ' Builds the CSV at tmpAttach from the target device's own group collection, not
                ' from a passed list, and fills tmpFileID. The protocol version's major and minor
                ' numbers are passed as strings.
                CMessageUtility.MakeGroupAbbrPackageData(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, _
                                                             Me.m_ProductName, tmpAttach, Me.m_targetDevice.DeviceData.Address.GroupAbbrCollection, tmpFileID)
                ' With no file IDs, nothing is sent. m_FileID has already been advanced, so that
                ' number is skipped, and Finally still removes the file.
                If (tmpFileID Is Nothing) OrElse (tmpFileID.Count = 0) Then
                    Return True
                End If

                Me.myLogger.XmlLog("WriteGroupAbbrByPackage_In", requestBody)

                ' This overload sends tmpAttach as a binary attachment in the same request as the
                ' XML body.
                responseBody = Me.m_Req.Request("AppReqSetPackageData", messageId, timeout, requestBody, tmpAttach, isBinary)

                Me.myLogger.XmlLog("WriteGroupAbbrByPackage_Out", responseBody)

                Me.m_Response = responseBody

                Me.myLogger.log(tmpAttach, "WriteGroupAbbrByPackage_AttachmentFile", "")

                ' Maps the resource key "SetGroupAbbrMsg" to this package's ID table and stores it
                ' in m_HashTableFileID under m_FileID. This is recorded before the ack check, so
                ' it is kept even when the device refuses the package.
                tmpFileIDHash.Add("SetGroupAbbrMsg", tmpFileID)

                Me.m_HashTableFileID(Me.m_FileID) = tmpFileIDHash

                If True = CMessageUtility.IsAck(responseBody, Me.m_MessageNamespace) Then
                    ' The logged item name is the localized resource text for "GroupAbbr", not a
                    ' group number.
                    log("SetPackageData", True, GetMessageResource("GroupAbbr"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(responseBody, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("GroupAbbr"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' Deletes the temporary attachment after success, refusal, the early empty return
                ' and any exception alike.
                If (System.IO.File.Exists(tmpAttach)) Then
                    System.IO.File.Delete(tmpAttach)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Sends the start-flagged package. It has no support check, does not touch m_FileID, and
        ''' adds nothing to m_HashTableFileID.
        ''' </summary>
        Public Function WriteStartByPackage(ByVal bActiveJobChk As Boolean) As Boolean
            Dim responseBody As String
            Dim requestBody As String
            Dim messageId As Integer = 0
            Dim timeout As Integer = 1000
            Dim isBinary As Boolean = True
            Dim tmpReq As New CAppReqSetPackageData()
            Dim tmpAttach As String = getAttachFileName("tmppkgs0")
            Dim tmpMsg As String = CResourceUtility.GetResourceMessage("SetPackageDataStartWrite")
            ' tmpFileID is passed in as Nothing and never checked afterwards, so the request goes
            ' out whatever MakeGroupAbbrPackageData does with it.
            Dim tmpFileID As Hashtable = Nothing

            Try
                tmpReq.OperatorInfo.AuthKey = Me.m_AuthKey

                If True = bActiveJobChk Then
                    tmpReq.LockKey = Nothing
                    tmpReq.ActiveJobCheck = True
                Else
                    tmpReq.LockKey = Me.m_LockKey
                    tmpReq.ActiveJobCheck = False
                End If

                tmpReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                tmpReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                tmpReq.ReportInfo.Address = Me.m_MyAddress
                tmpReq.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                tmpReq.Operation = CAppReqSetPackageData.OperationEnum.Add
                tmpReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                tmpReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.On
                ' Uses the fixed FILEID_LAST rather than the counter, so repeated calls all send
                ' the same file ID.
                tmpReq.FileID = FILEID_LAST
                requestBody = CXmlSerializeUtility.GetSerializedXml(tmpReq, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)
                ' A new empty CGroupAbbrCollection means the CSV attachment is built from no group
                ' entries.
                CMessageUtility.MakeGroupAbbrPackageData(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, _
                                                             Me.m_ProductName, tmpAttach, New CGroupAbbrCollection(), tmpFileID)
                ' The status message is raised once, after the package has been built and before
                ' it is sent.
                RaiseEvent NowExcutingStatus(tmpMsg)

                Me.myLogger.XmlLog("WriteStartByPackage_In", requestBody)

                responseBody = Me.m_Req.Request("AppReqSetPackageData", messageId, timeout, requestBody, tmpAttach, isBinary)

                Me.myLogger.XmlLog("WriteStartByPackage_Out", responseBody)

                Me.m_Response = responseBody

                Me.myLogger.log(tmpAttach, "WriteStartByPackage_AttachmentFile", "")

                If True = CMessageUtility.IsAck(responseBody, Me.m_MessageNamespace) Then
                    log("SetPackageDataStartWrite", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(responseBody, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageDataStartWrite", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' An exception returns False without a log entry. Finally still removes the
                ' attachment.
                Return False
            Finally
                If (System.IO.File.Exists(tmpAttach)) Then
                    System.IO.File.Delete(tmpAttach)
                End If
            End Try
        End Function

#End Region
    End Class
End Namespace
