' Sends address-book and user-authentication changes for the VLAN network (NetworkType "NW2") to
' the device as XML requests through m_Req.Request. The per-item methods loop over a collection
' and build one request per item with String.Format. For each item they raise NowExcutingStatus
' with an "n/total" suffix, log the request and response XML and keep the raw response in
' m_Response. On a non-ack they set m_Fault from the response, call GetOpenApiError and usually
' stop with False. The two package methods instead send a single serialized CAppReqSetPackageData
' with a CSV attachment, and store a per-file hashtable in m_HashTableFileID under a freshly
' incremented m_FileID. Every method first checks device support and returns True when the feature
' is missing, so callers cannot tell a skip from a success.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Utility.Message

Namespace SdkLibV71.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "Member"

#End Region

#Region "Public Interface"

        ''' <summary>
        ''' Writes only the program page names that differ from the DeviceDataB02VLAN entry at the
        ''' same index, one request per changed page. The comparison is positional, so it expects
        ''' the B02 list to have an entry for every index of the VLAN list. Any exception raised
        ''' inside the loop is logged as a failure and turns into False.
        ''' </summary>
        Public Function WriteProgramPageNameVLAN(ByRef bActiveJobChk As Boolean) As Boolean

            ' An API missing from m_SupportApiList is treated as nothing to do, and the method
            ' returns True without contacting the device.
            If Not m_SupportApiList.Contains("AppReqSetProgramPageName") Then
                Return True
            End If

            Dim strResponse As String
            Dim strRequest As String
            ' pgIndex and retryOverCount are passed unchanged to m_Req.Request; this method passes
            ' 0 where the delete methods below pass 1000.
            Dim pgIndex As Integer = 0
            Dim retryOverCount As Integer = 0

            ' A Nothing page list means there is nothing to write, which counts as success.
            If Me.m_targetDevice.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList Is Nothing Then
                Return True
            End If

            Dim msgStart As String = CResourceUtility.GetResourceMessage("SetProgramPageNameMsg")
            ' The status total is the size of the whole list, not the number of changed pages.
            ' With 3 pages where only the second differs, a single status "<message>2/3" is
            ' raised.
            Dim strCount As String = "/" & CType(Me.m_targetDevice.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList.Count, String)

            Try
                For i As Integer = 0 To Me.m_targetDevice.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                    ' Pages equal to their B02 counterpart are skipped with no request and no
                    ' status event.
                    If Me.m_targetDevice.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList(i).Equals(Me.m_targetDevice.DeviceDataB02VLAN.Address.ProgramPageNameInf.ProgramPageNameList(i)) = False Then
                        RaiseEvent NowExcutingStatus(msgStart & CType(i + 1, String) & strCount)

                        Dim page As CProgramPageName = Me.m_targetDevice.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList(i)
                        ' bActiveJobChk chooses the exclusion element: ActiveJobCheck=true when
                        ' set, otherwise the session's m_LockKey. The ByRef flag is only read
                        ' here.
                        If bActiveJobChk Then
                            ' The page name passes through ToSafeHtml because the XML is built by
                            ' string formatting; the index and auth key are inserted as they are.
                            strRequest = String.Format("<AppReqSetProgramPageName><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Index>{1}</Index><Name>{2}</Name><ActiveJobCheck>{3}</ActiveJobCheck><NetworkType>{4}</NetworkType></AppReqSetProgramPageName>", m_AuthKey, page.Index, Utility.CMessageUtility.ToSafeHtml(page.Name), "true", "NW2")
                        Else
                            strRequest = String.Format("<AppReqSetProgramPageName><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Index>{1}</Index><Name>{2}</Name><LockKey>{3}</LockKey><NetworkType>{4}</NetworkType></AppReqSetProgramPageName>", m_AuthKey, page.Index, Utility.CMessageUtility.ToSafeHtml(page.Name), m_LockKey, "NW2")
                        End If

                        myLogger.XmlLog("WriteProgramPageNameVLAN_In", strRequest)
                        strResponse = m_Req.Request("AppReqSetProgramPageName", pgIndex, retryOverCount, strRequest)
                        myLogger.XmlLog("WriteProgramPageNameVLAN_Out", strResponse)
                        m_Response = strResponse
                        ' The first rejected page ends the method with False; pages written
                        ' earlier in the loop stay written.
                        If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                            Me.log("WriteProgramPageName", True)
                        Else
                            'Nack message
                            m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                            GetOpenApiError()
                            Me.log("WriteProgramPageName", False)
                            Return False
                        End If
                        page = Nothing
                    End If
                Next
            Catch ex As Exception
                Me.log("WriteProgramPageName", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Deletes public abbreviation entries one request per entry, keyed by AbbrNo. Unlike the
        ''' sibling delete methods, a rejected entry does not always stop the loop. abbrList.Count
        ''' is read before the Try, so a Nothing list raises to the caller instead of returning
        ''' False.
        ''' </summary>
        Public Function DeleteAbbrVLAN(ByVal abbrList As CAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean
            If Not isSupportAbbrVLAN() Then
                Return True
            End If
            Dim strResponse As String
            Dim strRequest As String
            Dim pgIndex As Integer = 0
            ' The same retryOverCount of 1000 is used by every delete and package request in this
            ' file.
            Dim retryOverCount As Integer = 1000
            Dim abbr As CAbbr
            Dim successCount As Integer = 0
            Dim msgStart As String = CResourceUtility.GetResourceMessage("DeleteAbbrMsg")
            Dim strCount As String = "/" & CType(abbrList.Count, String)
            Try
                For i As Integer = 0 To abbrList.Count - 1
                    RaiseEvent NowExcutingStatus(msgStart & CType(i + 1, String) & strCount)

                    abbr = abbrList.Item(i)
                    If bActiveJobChk Then
                        ' AllItem=false restricts the delete to the single AbbrNo, and AddressKind
                        ' is always Public here.
                        strRequest = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ActiveJobCheck>{1}</ActiveJobCheck><AllItem>false</AllItem><AddressKind>Public</AddressKind><AbbrNo>{2}</AbbrNo><NetworkType>{3}</NetworkType></AppReqDeleteAbbr>", m_AuthKey, "true", abbr.AbbrNo, "NW2")
                    Else
                        strRequest = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AddressKind>Public</AddressKind><AbbrNo>{2}</AbbrNo><NetworkType>{3}</NetworkType></AppReqDeleteAbbr>", m_AuthKey, m_LockKey, abbr.AbbrNo, "NW2")
                    End If

                    myLogger.XmlLog("DeleteAbbrVLAN_In", strRequest)
                    strResponse = m_Req.Request("AppReqDeleteAbbr", pgIndex, retryOverCount, strRequest)
                    myLogger.XmlLog("DeleteAbbrVLAN_Out", strResponse)
                    m_Response = strResponse
                    If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                        successCount += 1
                        Me.log("DeleteAbbr", True, abbr.AbbrNo)
                        ' Even an ack response is passed to GetFailedAbbrForAll together with the
                        ' whole VLAN AbbrCollection, so entry state in that collection can change
                        ' after a successful call.
                        Utility.CMessageUtility.GetFailedAbbrForAll(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataVLAN.Address.AbbrCollection)
                    Else
                        ' On a nack, SetWriteFailedStatusForAbbr gets the response, the collection
                        ' and the current entry. Only when it returns False is the call treated as
                        ' fatal; otherwise the loop goes on to the next entry, so the method can
                        ' return True even though some deletions were refused.
                        If Utility.CMessageUtility.SetWriteFailedStatusForAbbr(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataVLAN.Address.AbbrCollection, abbr) = False Then
                            m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                            GetOpenApiError()
                            Me.log("DeleteAbbr", False, abbr.AbbrNo)
                            Return False
                        End If
                    End If

                Next
                Return True
            Catch ex As Exception
                ' Exceptions here return False without the failure log entry the other methods
                ' write.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Deletes group abbreviations one request per GroupAbbrNo and stops at the first nack. It
        ''' is gated by the same isSupportAbbrVLAN check as the individual abbreviations.
        ''' </summary>
        Public Function DeleteGroupAbbrVLAN(ByVal grpList As CGroupAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean
            If Not isSupportAbbrVLAN() Then
                Return True
            End If
            Dim strResponse As String
            Dim strRequest As String
            Dim pgIndex As Integer = 0
            Dim retryOverCount As Integer = 1000
            Dim groupAbbr As CGroupAbbr
            Dim successCount As Integer = 0
            Dim msgStart As String = CResourceUtility.GetResourceMessage("DeleteGroupAbbrMsg")
            Dim strCount As String = "/" & CType(grpList.Count, String)
            Try
                For i As Integer = 0 To grpList.Count - 1
                    RaiseEvent NowExcutingStatus(msgStart & CType(i + 1, String) & strCount)
                    groupAbbr = grpList.Item(i)
                    If bActiveJobChk Then
                        ' The request shape mirrors DeleteAbbrVLAN: AllItem=false and AddressKind
                        ' Public, with GroupAbbrNo as the key.
                        strRequest = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ActiveJobCheck>{1}</ActiveJobCheck><AllItem>false</AllItem><AddressKind>Public</AddressKind><GroupAbbrNo>{2}</GroupAbbrNo><NetworkType>{3}</NetworkType></AppReqDeleteGroupAbbr>", m_AuthKey, "true", groupAbbr.GroupAbbrNo, "NW2")
                    Else
                        strRequest = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AddressKind>Public</AddressKind><GroupAbbrNo>{2}</GroupAbbrNo><NetworkType>{3}</NetworkType></AppReqDeleteGroupAbbr>", m_AuthKey, m_LockKey, groupAbbr.GroupAbbrNo, "NW2")
                    End If

                    myLogger.XmlLog("DeleteGroupAbbrVLAN_In", strRequest)
                    strResponse = m_Req.Request("AppReqDeleteGroupAbbr", pgIndex, retryOverCount, strRequest)
                    myLogger.XmlLog("DeleteGroupAbbrVLAN_Out", strResponse)
                    m_Response = strResponse
                    If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                        successCount += 1
                        Me.log("DeleteGroupAbbr", True, groupAbbr.GroupAbbrNo)
                    Else
                        'show fail message id
                        m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        GetOpenApiError()
                        Me.log("DeleteGroupAbbr", False, groupAbbr.GroupAbbrNo)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                ' An exception has no item number to log, so the text "Exception" is logged in its
                ' place.
                Me.log("DeleteGroupAbbr", False, "Exception")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Deletes program keys one request per KeyNo and stops at the first nack. Support is
        ''' decided by isSupportAbbrVLAN, the same flag as the abbreviation deletes.
        ''' </summary>
        Public Function DeleteProgramKeyVLAN(ByVal pgList As CProgramKeyCollection, ByRef bActiveJobChk As Boolean) As Boolean
            If Not isSupportAbbrVLAN() Then
                Return True
            End If
            Dim strResponse As String
            Dim strRequest As String
            Dim pgIndex As Integer = 0
            Dim retryOverCount As Integer = 1000
            Dim programKey As CProgramKey
            Dim successCount As Integer = 0
            Dim msgStart As String = CResourceUtility.GetResourceMessage("DeleteProgramKeyMsg")
            Dim strCount As String = "/" & CType(pgList.Count, String)
            Try
                For i As Integer = 0 To pgList.Count - 1
                    RaiseEvent NowExcutingStatus(msgStart & CType(i + 1, String) & strCount)

                    programKey = pgList.Item(i)
                    If bActiveJobChk Then
                        ' RequestItem=ProgramKey comes before OperatorInfo in this request, unlike
                        ' the other request layouts in this file.
                        strRequest = String.Format("<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ActiveJobCheck>{1}</ActiveJobCheck><AllItem>false</AllItem><KeyNo>{2}</KeyNo><NetworkType>{3}</NetworkType></AppReqDeleteProgramKey>", m_AuthKey, "true", programKey.KeyNo, "NW2")
                    Else
                        strRequest = String.Format("<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><KeyNo>{2}</KeyNo><NetworkType>{3}</NetworkType></AppReqDeleteProgramKey>", m_AuthKey, m_LockKey, programKey.KeyNo, "NW2")
                    End If

                    myLogger.XmlLog("DeleteProgramKeyVLAN_In", strRequest)
                    strResponse = m_Req.Request("AppReqDeleteProgramKey", pgIndex, retryOverCount, strRequest)
                    myLogger.XmlLog("DeleteProgramKeyVLAn_Out", strResponse)
                    m_Response = strResponse
                    If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                        successCount += 1
                        Me.log("DeleteProgramKey", True, programKey.KeyNo)
                    Else
                        'show fail message id
                        m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        GetOpenApiError()
                        Me.log("DeleteProgramKey", False, programKey.KeyNo)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                Me.log("DeleteProgramKey", False, "Exception")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Deletes S/MIME settings one request per entry. Four guards return True before any
        ''' request: no abbreviation support, no S/MIME delete support, a Nothing list, or an empty
        ''' list.
        ''' </summary>
        Public Function DeleteAbbrSmimeVLAN(ByVal smimeDataList As CSMimeSettingList, ByRef bActiveJobChk As Boolean) As Boolean
            If Not isSupportAbbrVLAN() Then
                Return True
            End If
            If Not isSupportDeleteSmime() Then
                Return True
            End If
            If smimeDataList Is Nothing Then
                Return True
            End If
            If smimeDataList.Count = 0 Then
                Return True
            End If


            Dim strResponse As String
            Dim strRequest As String
            Dim pgIndex As Integer = 0
            Dim retryOverCount As Integer = 1000
            Dim smime As CSMimeSetting
            Dim successCount As Integer = 0
            Dim msgStart As String = CResourceUtility.GetResourceMessage("DeleteSMimeMsg")
            Dim strCount As String = "/" & CType(smimeDataList.Count, String)
            Try
                For i As Integer = 0 To smimeDataList.Count - 1
                    RaiseEvent NowExcutingStatus(msgStart & CType(i + 1, String) & strCount)

                    smime = smimeDataList.Item(i)
                    ' A progress event is raised with the current m_ProgressValue for every entry;
                    ' this method never changes that value, so each event repeats the same number.
                    RaiseProgressEvent(m_ProgressValue)
                    If bActiveJobChk Then
                        ' An entry is identified by the AddressType and AddressNo pair, and the
                        ' log line records only AddressNo.
                        strRequest = String.Format("<AppReqDeleteSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ActiveJobCheck>{1}</ActiveJobCheck><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo><NetworkType>{4}</NetworkType></AppReqDeleteSMime>", m_AuthKey, "true", smime.AddressType, smime.AddressNo, "NW2")
                    Else
                        strRequest = String.Format("<AppReqDeleteSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo><NetworkType>{4}</NetworkType></AppReqDeleteSMime>", m_AuthKey, m_LockKey, smime.AddressType, smime.AddressNo, "NW2")
                    End If

                    myLogger.XmlLog("DeleteAbbrSmimeVLAN_In", strRequest)
                    strResponse = m_Req.Request("AppReqDeleteSMime", pgIndex, retryOverCount, strRequest)
                    myLogger.XmlLog("DeleteAbbrSmimeVLAN_Out", strResponse)
                    m_Response = strResponse
                    If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                        successCount += 1
                        Me.log("Delete_SMIME", True, smime.AddressNo)
                    Else
                        'show fail message id
                        m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        GetOpenApiError()
                        Me.log("Delete_SMIME", False, smime.AddressNo)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                ' Exceptions return False without a log entry; the Finally block still clears the
                ' loop variable.
                Return False
            Finally
                smime = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Deletes a whole user collection with one package request instead of per-user calls. The
        ''' users are written to a CSV attachment, and a callback report is asked for at m_MyAddress
        ''' and m_CurrentCallbackPort. A Nothing or empty collection, or no user support, returns
        ''' True with no request. executedCount receives countCheck in the Finally block, and this
        ''' method leaves countCheck at 0.
        ''' </summary>
        Public Function DeleteUserByPackageVLAN(ByVal _UserInfoCollection As CUserInfoCollection, ByRef executedCount As Integer) As Boolean
            If Me.isSupportUserVLAN = False Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim strResponse As String
            Dim strRequest As String
            Dim pgIndex As Integer = 0
            Dim retryOverCount As Integer = 1000
            Dim countCheck As Integer = 0
            ' This flag is passed as the last argument of the attachment overload of
            ' m_Req.Request.
            Dim requestDeleteIsCalled As Boolean = True
            'make TargetData
            Dim setPackageData As New Utility.Message.CAppReqSetPackageData
            ' The attachment path comes from getAttachFileName with this method's own prefix,
            ' which keeps it apart from the write method's "tmppkgu0" file.
            Dim targetDataFile As String = getAttachFileName("tmppkgud0")
            ' wUserHashtable is filled by the CSV builder, then nested in FileTypeHashtable under
            ' a message key that names the operation.
            Dim wUserHashtable As New Hashtable
            Dim FileTypeHashtable As New Hashtable

            Try
                'Set AuthKey
                setPackageData.OperatorInfo.AuthKey = m_AuthKey
                'Set LockKey
                setPackageData.LockKey = m_LockKey
                'Set Request_Item
                setPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth

                'Set Callback
                setPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                setPackageData.ReportInfo.Address = m_MyAddress
                setPackageData.ReportInfo.PortNo = m_CurrentCallbackPort

                ' Operation Delete with CSV format and StartFlag Off. The write method differs
                ' only in Operation Add, the file prefix, the CSV builder and the message key.
                setPackageData.Operation = CAppReqSetPackageData.OperationEnum.Delete
                setPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                setPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' m_FileID is shared instance state and is incremented before use, so each package
                ' request gets a new ID. For example, with m_FileID at 4 the request carries
                ' FileID 5, and m_HashTableFileID(5) receives this call's table. Serialization has
                ' to come after FileID is set, or the XML would carry the old ID.
                m_FileID += 1
                setPackageData.FileID = m_FileID
                'Serialize setPackageDataAppReq
                strRequest = Utility.CXmlSerializeUtility.GetSerializedXml(setPackageData, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)
                'make Attachment File
                Utility.CMessageUtility.MakeUserPackageDataForDeleteVLAN(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, targetDataFile, _UserInfoCollection, wUserHashtable)

                myLogger.XmlLog("DeleteUserByPackageVLAN_In", strRequest)
                ' The serialized XML and the attachment path are sent together; the CSV file has
                ' to exist on disk before this call.
                strResponse = m_Req.Request("AppReqSetPackageData", pgIndex, retryOverCount, strRequest, targetDataFile, requestDeleteIsCalled)
                myLogger.XmlLog("DeleteUserByPackageVLAN_Out", strResponse)
                m_Response = strResponse

                ' The file-ID table is registered before the ack check, so it is stored even when
                ' the device rejects the package. Assigning through the indexer replaces any
                ' earlier entry with the same ID.
                FileTypeHashtable.Add("DeleteUserAuthSettingMsg", wUserHashtable)
                m_HashTableFileID(m_FileID) = FileTypeHashtable

                myLogger.log(targetDataFile, "DeleteUserByPackage_AttachmentFile", "")

                ' Success and failure are both logged under the "UserSetting" resource text
                ' instead of a per-user number.
                If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    Me.log("DeletePackageData", True, Me.GetMessageResource("UserSetting"))
                Else
                    'Nack message
                    m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("DeletePackageData", False, Me.GetMessageResource("UserSetting"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' The Finally block runs on ack, nack and exception alike, so executedCount is
                ' always assigned and the temporary CSV never outlives the call.
                executedCount = countCheck
                If System.IO.File.Exists(targetDataFile) Then
                    System.IO.File.Delete(targetDataFile)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Registers or updates a user collection with one package request using Operation Add.
        ''' Apart from the CSV builder, file prefix, message key and log names, the guards, FileID
        ''' handling, callback settings and cleanup match DeleteUserByPackageVLAN.
        ''' </summary>
        Public Function WriteUserByPackageVLAN(ByVal _UserInfoCollection As CUserInfoCollection, ByRef executedCount As Integer) As Boolean
            If Me.isSupportUserVLAN = False Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim strResponse As String
            Dim strRequest As String
            Dim pgIndex As Integer = 0
            Dim retryOverCount As Integer = 1000
            Dim countCheck As Integer = 0
            ' Passed in the same argument position as the delete method's flag, with the same
            ' value True.
            Dim requestCallbackIsCalled As Boolean = True
            'make TargetData
            Dim setPackageData As New Utility.Message.CAppReqSetPackageData
            Dim targetDataFile As String = getAttachFileName("tmppkgu0")
            Dim wUserHashtable As New Hashtable
            Dim FileTypeHashtable As New Hashtable

            Try
                'Set AuthKey
                setPackageData.OperatorInfo.AuthKey = m_AuthKey
                'Set LockKey
                setPackageData.LockKey = m_LockKey
                'Set Request_Item
                setPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth

                'Set Callback
                setPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                setPackageData.ReportInfo.Address = m_MyAddress
                setPackageData.ReportInfo.PortNo = m_CurrentCallbackPort

                ' Add is the only operation value that separates this request from the delete
                ' package request.
                setPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
                setPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                setPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' As in the delete method, the shared m_FileID is advanced first, so this request
                ' and its table use a new ID.
                m_FileID += 1
                setPackageData.FileID = m_FileID
                'Serialize setPackageDataAppReq
                strRequest = Utility.CXmlSerializeUtility.GetSerializedXml(setPackageData, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)
                'make Attachment File
                Utility.CMessageUtility.MakeUserPackageDataVLAN(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, targetDataFile, _UserInfoCollection, wUserHashtable)

                myLogger.XmlLog("WriteUserByPackageVLAN_In", strRequest)
                strResponse = m_Req.Request("AppReqSetPackageData", pgIndex, retryOverCount, strRequest, targetDataFile, requestCallbackIsCalled)
                myLogger.XmlLog("WriteUserByPackageVLAN_Out", strResponse)
                m_Response = strResponse
                ' Here the attachment is logged before the table is registered, whereas the delete
                ' method registers first; both happen before the ack check.
                myLogger.log(targetDataFile, "WriteUserByPackage_AttachmentFile", "")

                ' The "RegistUserAuthSettingMsg" key marks this table as coming from a write,
                ' while delete packages use "DeleteUserAuthSettingMsg".
                FileTypeHashtable.Add("RegistUserAuthSettingMsg", wUserHashtable)
                m_HashTableFileID(m_FileID) = FileTypeHashtable


                ' A nack sets m_Fault and returns False. The table stored under this FileID stays
                ' in m_HashTableFileID.
                If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    Me.log("SetPackageData", True, Me.GetMessageResource("UserSetting"))
                Else
                    'Nack message
                    m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("SetPackageData", False, Me.GetMessageResource("UserSetting"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                executedCount = countCheck
                ' The temporary CSV is removed only if it exists, since an exception before the
                ' builder ran leaves no file behind.
                If System.IO.File.Exists(targetDataFile) Then
                    System.IO.File.Delete(targetDataFile)
                End If
            End Try
        End Function
#End Region

    End Class

End Namespace
