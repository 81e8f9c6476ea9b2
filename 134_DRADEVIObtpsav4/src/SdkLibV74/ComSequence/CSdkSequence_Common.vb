' Sends the device's VLAN abbreviation, group abbreviation, program key and abbreviation S/MIME
' data as CSV package attachments, through one AppReqSetPackageData request per call. Each method
' follows the same path: it checks that the item is supported, fills a CAppReqSetPackageData,
' increments the shared m_FileID, and serializes the request to XML. A CMessageUtility helper then
' writes the attachment file and collects per-entry messages into hashMsg, and m_Req.Request sends
' the XML together with the file. Afterwards the messages are stored in m_HashTableFileID under
' the new FileID, m_Response and, on a negative answer, m_Fault are updated, and the temporary
' file is deleted in Finally.
Imports System.IO
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV74.CContentsMaterializer
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataConvertV74

Namespace SdkLibV74.ComSequence

    Partial Public MustInherit Class CSdkSequence
#Region ""



#End Region

        ''' <summary>
        ''' Deletes the VLAN group abbreviation entries held in m_targetDevice by sending a Delete
        ''' package request, returning True on acknowledgement, when the item is unsupported, or
        ''' when there is nothing to delete, and False on a negative answer or any exception.
        ''' </summary>
        Public Function DeleteGroupAbbrByPackageVLAN(ByRef executedCount As Integer, ByVal bActiveJobChk As Boolean) As Boolean
            ' When the device does not support this item, the method returns True before the Try,
            ' so no FileID is consumed, no file is created and executedCount is left untouched.
            If Not isSupportGroupAbbrVLAN() Then
                Return True
            End If

            Dim strRequest As String
            Dim strResponse As String
            Dim nRetry As Integer = 0
            Dim nInterval As Integer = 1000
            Dim nExecuted As Integer = 0
            Dim bAttachment As Boolean = True
            Dim req As New CAppReqSetPackageData()
            ' The prefix passed to getAttachFileName differs in each method of this class, so each
            ' kind of package gets its own temporary attachment name.
            Dim strAttachFile As String = getAttachFileName("tmppkgd0")
            Dim hashMsg As New Hashtable()
            Dim hashFileInfo As New Hashtable()

            ' Every Return inside this Try still runs the Finally block, so the attachment file is
            ' removed and executedCount is written on all paths past the support check.
            Try
                req.OperatorInfo.AuthKey = m_AuthKey
                ' With bActiveJobChk set, no lock key is sent and the device is asked to check for
                ' active jobs instead; otherwise the lock already held in m_LockKey authorizes the
                ' change.
                If bActiveJobChk Then
                    req.LockKey = Nothing
                    req.ActiveJobCheck = True
                Else
                    req.LockKey = m_LockKey
                    req.ActiveJobCheck = False
                End If
                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                ' Reporting is switched on with this client's address and current callback port,
                ' so the device can report on the package to this listener.
                req.ReportInfo.Enable = CReportInfo.EnableEnum.On
                req.ReportInfo.Address = m_MyAddress
                req.ReportInfo.PortNo = m_CurrentCallbackPort
                req.Operation = CAppReqSetPackageData.OperationEnum.Delete
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' m_FileID is shared by every package method, and it is incremented before the
                ' data is built, so an early return with nothing to send still consumes an ID and
                ' gaps can appear between stored IDs.
                m_FileID += 1
                req.FileID = m_FileID

                ' The XML is serialized before the attachment is built, and the attachment is
                ' built only if the request is later sent.
                strRequest = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The OAP version is split into major and minor strings, so a version of 4.2
                ' passes "4" and "2". If m_OapVersion is not a Version, DirectCast throws, and the
                ' Catch turns that into a False result.
                CMessageUtility.MakeGroupAbbrPackageDataForDeleteVLAN(DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, strAttachFile, m_targetDevice.DeviceDataVLAN.Address.GroupAbbrCollection, hashMsg)
                ' An empty hashMsg means no entries were written to the package, so nothing is
                ' sent and the call counts as a success.
                If hashMsg Is Nothing OrElse hashMsg.Count = 0 Then
                    Return True
                End If

                myLogger.XmlLog("DeleteGroupAbbrByPackageVLAN_In", strRequest)
                ' The call gets zero retries and an interval of 1000, and the attachment flag is
                ' True, so the file written above travels with the XML request.
                strResponse = m_Req.Request("AppReqSetPackageData", nRetry, nInterval, strRequest, strAttachFile, bAttachment)
                ' m_Response keeps the raw reply for later inspection, whether or not it is an
                ' acknowledgement.
                m_Response = strResponse
                myLogger.XmlLog("DeleteGroupAbbrByPackageVLAN_Out", strResponse)

                ' The per-entry messages are stored after the request is sent, keyed by the same
                ' FileID that the request carried. The indexer assignment replaces any earlier
                ' entry that has the same ID.
                hashFileInfo.Add("DeleteGroupAbbrMsg", hashMsg)
                m_HashTableFileID(m_FileID) = hashFileInfo
                myLogger.log(strAttachFile, "DeleteGroupAbbrByPackage_AttachmentFile", "")

                ' Only an acknowledgement counts as success. For group abbreviations, any other
                ' reply is parsed into m_Fault and ends the call with False.
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    log("DeletePackageData", True, New Object() {GetMessageResource("GroupAbbr")})
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    log("DeletePackageData", False, New Object() {GetMessageResource("GroupAbbr")})
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' An exception ends the call with False and does not update m_Fault, so m_Fault
                ' may still hold an earlier fault.
                Return False
            Finally
                ' executedCount is assigned in Finally, so the caller's variable is written even
                ' when an exception occurred.
                executedCount = nExecuted
                ' The delete is wrapped in its own Try, so failing to remove the temporary file
                ' cannot replace the function's result.
                If File.Exists(strAttachFile) Then
                    Try
                        File.Delete(strAttachFile)
                    Catch ex As Exception
                    End Try
                End If
            End Try
        End Function

        ''' <summary>
        ''' Deletes the VLAN abbreviation entries held in m_targetDevice by sending a Delete package
        ''' request. Unlike the group version, a negative answer can still return True when the
        ''' failure is recorded per entry.
        ''' </summary>
        Public Function DeleteAbbrByPackageVLAN(ByRef executedCount As Integer, ByVal bActiveJobChk As Boolean) As Boolean
            If Not isSupportAbbrVLAN() Then
                Return True
            End If

            Dim strRequest As String
            Dim strResponse As String
            Dim nRetry As Integer = 0
            Dim nInterval As Integer = 1000
            Dim nExecuted As Integer = 0
            Dim bAttachment As Boolean = True
            Dim req As New CAppReqSetPackageData()
            Dim strAttachFile As String = getAttachFileName("tmppkgad0")
            Dim hashMsg As New Hashtable()
            Dim hashFileInfo As New Hashtable()

            Try
                req.OperatorInfo.AuthKey = m_AuthKey
                If bActiveJobChk Then
                    req.LockKey = Nothing
                    req.ActiveJobCheck = True
                Else
                    req.LockKey = m_LockKey
                    req.ActiveJobCheck = False
                End If
                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
                req.ReportInfo.Enable = CReportInfo.EnableEnum.On
                req.ReportInfo.Address = m_MyAddress
                req.ReportInfo.PortNo = m_CurrentCallbackPort
                req.Operation = CAppReqSetPackageData.OperationEnum.Delete
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                m_FileID += 1
                req.FileID = m_FileID

                strRequest = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The attachment is built from the device's current VLAN AbbrCollection, not from
                ' a list passed in by the caller.
                CMessageUtility.MakeAbbrPackageDataForDeleteVLAN(DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, strAttachFile, m_targetDevice.DeviceDataVLAN.Address.AbbrCollection, hashMsg)
                If hashMsg Is Nothing OrElse hashMsg.Count = 0 Then
                    Return True
                End If

                myLogger.XmlLog("DeleteAbbrByPackageVLAN_In", strRequest)
                strResponse = m_Req.Request("AppReqSetPackageData", nRetry, nInterval, strRequest, strAttachFile, bAttachment)
                m_Response = strResponse
                myLogger.XmlLog("DeleteAbbrByPackageVLAN_Out", strResponse)

                hashFileInfo.Add("DeleteAbbrMsg", hashMsg)
                m_HashTableFileID(m_FileID) = hashFileInfo
                myLogger.log(strAttachFile, "DeleteAbbrByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    log("DeletePackageData", True, New Object() {GetMessageResource("Abbr")})
                Else
                    ' On a negative reply, SetWriteFailedStatusForAbbrForPackage is tried first
                    ' against the device's AbbrCollection. If it returns True, the method still
                    ' returns True and leaves m_Fault unchanged; only when it returns False is the
                    ' reply treated as a request-level fault.
                    If Not CMessageUtility.SetWriteFailedStatusForAbbrForPackage(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataVLAN.Address.AbbrCollection) Then
                        m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        log("DeletePackageData", False, New Object() {GetMessageResource("Abbr")})
                        Return False
                    End If
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                executedCount = nExecuted
                If File.Exists(strAttachFile) Then
                    Try
                        File.Delete(strAttachFile)
                    Catch ex As Exception
                    End Try
                End If
            End Try
        End Function

        ''' <summary>
        ''' Adds the caller's abbreviation list to the VLAN address book as an Add package request.
        ''' Failures found on a negative reply are still marked on the device's own AbbrCollection,
        ''' not on abbrList.
        ''' </summary>
        Public Function WriteAbbrByPackageVLAN(ByRef executedCount As Integer, ByVal abbrList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CAbbrCollection, ByVal bActiveJobChk As Boolean) As Boolean
            If Not isSupportAbbrVLAN() Then
                Return True
            End If

            Dim strRequest As String
            Dim strResponse As String
            Dim nRetry As Integer = 0
            Dim nInterval As Integer = 1000
            Dim nExecuted As Integer = 0
            Dim bAttachment As Boolean = True
            Dim req As New CAppReqSetPackageData()
            Dim strAttachFile As String = getAttachFileName("tmppkga0")
            Dim hashMsg As New Hashtable()
            Dim hashFileInfo As New Hashtable()

            Try
                req.OperatorInfo.AuthKey = m_AuthKey
                If bActiveJobChk Then
                    req.LockKey = Nothing
                    req.ActiveJobCheck = True
                Else
                    req.LockKey = m_LockKey
                    req.ActiveJobCheck = False
                End If
                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
                req.ReportInfo.Enable = CReportInfo.EnableEnum.On
                req.ReportInfo.Address = m_MyAddress
                req.ReportInfo.PortNo = m_CurrentCallbackPort
                ' The Add operation is the only request field that differs from
                ' DeleteAbbrByPackageVLAN; the item, format and start flag are the same.
                req.Operation = CAppReqSetPackageData.OperationEnum.Add
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                m_FileID += 1
                req.FileID = m_FileID

                strRequest = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The package content comes from the abbrList parameter, so an empty or filtered
                ' list leaves hashMsg empty and the method returns True without sending anything.
                CMessageUtility.MakeAbbrPackageDataVLAN(DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, strAttachFile, abbrList, hashMsg)
                If hashMsg Is Nothing OrElse hashMsg.Count = 0 Then
                    Return True
                End If

                myLogger.XmlLog("WriteAbbrByPackageVLAN_In", strRequest)
                strResponse = m_Req.Request("AppReqSetPackageData", nRetry, nInterval, strRequest, strAttachFile, bAttachment)
                myLogger.XmlLog("WriteAbbrByPackageVLAN_Out", strResponse)
                m_Response = strResponse

                hashFileInfo.Add("SetAbbrMsg", hashMsg)
                m_HashTableFileID(m_FileID) = hashFileInfo
                myLogger.log(strAttachFile, "WriteAbbrByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    log("SetPackageData", True, New Object() {GetMessageResource("Abbr")})
                Else
                    ' The failure status is applied to m_targetDevice's VLAN AbbrCollection, so
                    ' per-entry results land there even though the sent data came from abbrList.
                    If Not CMessageUtility.SetWriteFailedStatusForAbbrForPackage(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataVLAN.Address.AbbrCollection) Then
                        m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        ' GetOpenApiError runs after m_Fault is set from the reply, and before the
                        ' failure is logged.
                        GetOpenApiError()
                        log("SetPackageData", False, New Object() {GetMessageResource("Abbr")})
                        Return False
                    End If
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                executedCount = nExecuted
                If File.Exists(strAttachFile) Then
                    Try
                        File.Delete(strAttachFile)
                    Catch ex As Exception
                    End Try
                End If
            End Try
        End Function

        ''' <summary>
        ''' Adds the device's VLAN group abbreviation collection as an Add package request. It takes
        ''' no executedCount argument, and any negative reply is a plain failure.
        ''' </summary>
        Public Function WriteGroupAbbrByPackageVLAN(ByVal bActiveJobChk As Boolean) As Boolean
            If Not isSupportGroupAbbrVLAN() Then
                Return True
            End If

            Dim strRequest As String
            Dim strResponse As String
            Dim nRetry As Integer = 0
            Dim nInterval As Integer = 1000
            Dim bAttachment As Boolean = True
            Dim req As New CAppReqSetPackageData()
            Dim strAttachFile As String = getAttachFileName("tmppkgg0")
            Dim hashMsg As New Hashtable()
            Dim hashFileInfo As New Hashtable()

            Try
                req.OperatorInfo.AuthKey = m_AuthKey
                If bActiveJobChk Then
                    req.LockKey = Nothing
                    req.ActiveJobCheck = True
                Else
                    req.LockKey = m_LockKey
                    req.ActiveJobCheck = False
                End If
                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                req.ReportInfo.Enable = CReportInfo.EnableEnum.On
                req.ReportInfo.Address = m_MyAddress
                req.ReportInfo.PortNo = m_CurrentCallbackPort
                req.Operation = CAppReqSetPackageData.OperationEnum.Add
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                m_FileID += 1
                req.FileID = m_FileID

                strRequest = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The group data comes straight from m_targetDevice, so the caller must have
                ' loaded or changed that collection before calling.
                CMessageUtility.MakeGroupAbbrPackageDataVLAN(DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, strAttachFile, m_targetDevice.DeviceDataVLAN.Address.GroupAbbrCollection, hashMsg)
                If hashMsg Is Nothing OrElse hashMsg.Count = 0 Then
                    Return True
                End If

                myLogger.XmlLog("WriteGroupAbbrByPackageVLAN_In", strRequest)
                strResponse = m_Req.Request("AppReqSetPackageData", nRetry, nInterval, strRequest, strAttachFile, bAttachment)
                myLogger.XmlLog("WriteGroupAbbrByPackageVLAN_Out", strResponse)
                m_Response = strResponse
                ' Here the attachment is logged before the messages are stored, the reverse of the
                ' abbreviation methods. The relative order has no effect on the result.
                myLogger.log(strAttachFile, "WriteGroupAbbrByPackage_AttachmentFile", "")

                hashFileInfo.Add("SetGroupAbbrMsg", hashMsg)
                m_HashTableFileID(m_FileID) = hashFileInfo

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    log("SetPackageData", True, New Object() {GetMessageResource("GroupAbbr")})
                Else
                    ' No per-entry failure marking exists for groups, so a negative reply always
                    ' sets m_Fault and returns False.
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, New Object() {GetMessageResource("GroupAbbr")})
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' The temporary attachment is removed on every path once the support check has
                ' passed, including the early return when hashMsg is empty.
                If File.Exists(strAttachFile) Then
                    File.Delete(strAttachFile)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Adds the given program key list to the VLAN device as an Add package request, keeping
        ''' the same FileID bookkeeping and fault handling as the group write.
        ''' </summary>
        Public Function WriteProgramKeyByPackageVLAN(ByVal pgList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKeyCollection, ByVal bActiveJobChk As Boolean) As Boolean
            If Not isSupportProgramKeyVLAN() Then
                Return True
            End If

            Dim strRequest As String
            Dim strResponse As String
            Dim nRetry As Integer = 0
            Dim nInterval As Integer = 1000
            Dim bAttachment As Boolean = True
            Dim req As New CAppReqSetPackageData()
            Dim strAttachFile As String = getAttachFileName("tmppkgp0")
            Dim hashMsg As New Hashtable()
            Dim hashFileInfo As New Hashtable()

            Try
                req.OperatorInfo.AuthKey = m_AuthKey
                If bActiveJobChk Then
                    req.LockKey = Nothing
                    req.ActiveJobCheck = True
                Else
                    req.LockKey = m_LockKey
                    req.ActiveJobCheck = False
                End If
                ' RequestItem must match the CSV that MakeProgramPackageDataVLAN writes below,
                ' because the device reads the attachment according to this item.
                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey
                req.ReportInfo.Enable = CReportInfo.EnableEnum.On
                req.ReportInfo.Address = m_MyAddress
                req.ReportInfo.PortNo = m_CurrentCallbackPort
                req.Operation = CAppReqSetPackageData.OperationEnum.Add
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                m_FileID += 1
                req.FileID = m_FileID

                strRequest = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' pgList is the only data source. An empty result in hashMsg skips the request,
                ' but m_FileID has already been incremented.
                CMessageUtility.MakeProgramPackageDataVLAN(DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, strAttachFile, pgList, hashMsg)
                If hashMsg Is Nothing OrElse hashMsg.Count = 0 Then
                    Return True
                End If

                myLogger.XmlLog("WriteProgramKeyByPackageVLAN_In", strRequest)
                strResponse = m_Req.Request("AppReqSetPackageData", nRetry, nInterval, strRequest, strAttachFile, bAttachment)
                myLogger.XmlLog("WriteProgramKeyByPackageVLAN_Out", strResponse)
                m_Response = strResponse
                myLogger.log(strAttachFile, "WriteProgramKeyByPackage_AttachmentFile", "")

                ' The messages are stored under the key SetProgramKeyMsg. Each method uses its own
                ' key inside hashFileInfo, so the stored entry shows which kind of package a
                ' FileID belonged to.
                hashFileInfo.Add("SetProgramKeyMsg", hashMsg)
                m_HashTableFileID(m_FileID) = hashFileInfo

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    log("SetPackageData", True, New Object() {GetMessageResource("ProgramKey")})
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, New Object() {GetMessageResource("ProgramKey")})
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                If File.Exists(strAttachFile) Then
                    File.Delete(strAttachFile)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Adds the abbreviation S/MIME settings in SMimeList as an Add package request. It
        ''' requires abbreviation support and a non-empty list, and returns True without sending if
        ''' either is missing.
        ''' </summary>
        Public Function WriteAbbrSmimeByPackageVLAN(ByVal SMimeList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter.CSMimeSettingList, ByVal bActiveJobChk As Boolean) As Boolean
            If Not isSupportAbbrVLAN() Then
                Return True
            ElseIf SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
                Return True
            End If

            Dim strRequest As String
            Dim strResponse As String
            Dim nRetry As Integer = 0
            Dim nInterval As Integer = 1000
            Dim bAttachment As Boolean = True
            Dim req As New CAppReqSetPackageData()
            Dim strAttachFile As String = getAttachFileName("tmppkgsa0")
            Dim hashMsg As New Hashtable()
            Dim hashFileInfo As New Hashtable()

            Try
                req.OperatorInfo.AuthKey = m_AuthKey
                If bActiveJobChk Then
                    req.LockKey = Nothing
                    req.ActiveJobCheck = True
                Else
                    req.LockKey = m_LockKey
                    req.ActiveJobCheck = False
                End If
                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime
                req.ReportInfo.Enable = CReportInfo.EnableEnum.On
                req.ReportInfo.Address = m_MyAddress
                req.ReportInfo.PortNo = m_CurrentCallbackPort
                req.Operation = CAppReqSetPackageData.OperationEnum.Add
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                m_FileID += 1
                req.FileID = m_FileID

                strRequest = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The attachment combines SMimeList with the device's VLAN AbbrCollection. This
                ' method has no check on hashMsg afterwards, so the request is sent whatever
                ' hashMsg ends up holding.
                CMessageUtility.MakeAbbrSmimePackageDataVLAN(DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, strAttachFile, SMimeList, m_targetDevice.DeviceDataVLAN.Address.AbbrCollection, hashMsg)

                myLogger.XmlLog("WriteAbbrSmimeByPackageVLAN_In", strRequest)
                strResponse = m_Req.Request("AppReqSetPackageData", nRetry, nInterval, strRequest, strAttachFile, bAttachment)
                myLogger.XmlLog("WriteAbbrSmimeByPackageVLAN_Out", strResponse)
                m_Response = strResponse

                ' The messages for this package are stored under SetSMimeMsg for the new FileID,
                ' like the other methods, even when hashMsg is empty.
                hashFileInfo.Add("SetSMimeMsg", hashMsg)
                m_HashTableFileID(m_FileID) = hashFileInfo
                myLogger.log(strAttachFile, "WriteAbbrSmimeByPackage_AttachmentFile", "")

                ' Any negative reply sets m_Fault and returns False; the per-entry abbreviation
                ' status helper is not used for S/MIME packages.
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    log("SetPackageData", True, New Object() {GetMessageResource("AbbrSmime")})
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, New Object() {GetMessageResource("AbbrSmime")})
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                If File.Exists(strAttachFile) Then
                    File.Delete(strAttachFile)
                End If
            End Try
        End Function

    End Class
End Namespace
