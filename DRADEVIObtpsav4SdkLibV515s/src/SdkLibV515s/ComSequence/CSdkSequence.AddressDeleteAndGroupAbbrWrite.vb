' Sends address-book maintenance requests to a device through m_Req.Request, as XML strings that
' carry m_AuthKey and m_LockKey. It covers deleting program keys, S/MIME settings, the whole
' address book, all group dialing entries or all program keys, and registering group entries and
' program keys one request at a time. Group entries can also be uploaded as a CSV package
' attachment. Every request follows the same path: log the request, send it, log the reply, store
' it in m_Response, then test for an ack, or on failure load m_Fault and call GetOpenApiError.
' WriteGroupAbbrByPackage sends a package with StartFlag Off under a fresh m_FileID and records it
' in m_HashTableFileID. WriteStartByPackage sends StartFlag On under FILEID_LAST.
#Region " Imports "

Imports System.IO

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.OpenAPISDK.BaseLayer

#End Region

Namespace SdkLibV515s.ComSequence

    Partial Public MustInherit Class CSdkSequence

        ' 処理結果の初期値
        Private Const CST_TRUE As Boolean = True
        ''' <summary>
        ''' Methods return these two constants as their result; the early exits for unsupported
        ''' features return the literal True, which has the same value.
        ''' </summary>
        Private Const CST_FALSE As Boolean = False



#Region "DeleteAbbr"

        ''' <summary>
        ''' Deleteする。
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function DeleteProgramKey(ByVal pgList As DataObjectV515s.Device.Address.CProgramKeyCollection) As Boolean
            ' Deletes the given program keys one request at a time, in list order. It stops at the
            ' first reply that is not an ack, and keys already deleted stay deleted. The method is
            ' gated on isSupportProgramKey; when that is false, nothing is sent and the result is
            ' success.
            If isSupportProgramKey() = False Then
                ' An unsupported feature counts as success, so callers can run the whole sequence
                ' without checking support themselves.
                Return True
            End If

            ' Every request in this file passes a retry count of 0 and a timeout value of 1000 to
            ' m_Req.Request.
            Dim retryTimes As Integer = 0
            Dim timeOut As Integer = 1000
            Dim response As String
            Dim request As String
            Dim result As Boolean = CST_FALSE
            Dim execResult As Boolean = CST_TRUE
            Dim okcount As Integer = 0

            Dim pg As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CProgramKey

            Dim msgAction As String = CResourceUtility.GetResourceMessage("DeleteProgramKeyMsg")
            ' pgList must not be Nothing, because its Count is read here before the Try and a
            ' Nothing list raises out of the method instead of returning False. For 3 keys, the
            ' status texts end in "1/3", "2/3" and "3/3".
            Dim msgPostfix As String = "/" & pgList.Count

            Try

                For i As Integer = 0 To pgList.Count - 1
                    ' The status event fires before the request is built, so the counter shows the
                    ' item about to be sent rather than one already done.
                    RaiseEvent NowExcutingStatus(msgAction & CStr(i + 1) & msgPostfix)

                    pg = pgList.Item(i)

                    ' AllItem is false and KeyNo names a single key, so only that key is targeted;
                    ' DeleteProgramKeyAll sends the same request type with AllItem true and no
                    ' KeyNo.
                    request = String.Format("<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><KeyNo>{2}</KeyNo></AppReqDeleteProgramKey>", _
                                            m_AuthKey, _
                                            m_LockKey, _
                                            pg.KeyNo)

                    myLogger.XmlLog("DeleteProgramKey_In", request)
                    response = m_Req.Request("AppReqDeleteProgramKey", retryTimes, timeOut, request)
                    myLogger.XmlLog("DeleteProgramKey_Out", response)

                    ' m_Response is overwritten on each pass, so after a failure it holds the
                    ' reply that caused it.
                    m_Response = response

                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        okcount = okcount + 1
                        log("DeleteProgramKey", True, pg.KeyNo)
                    Else
                        ' The fault is parsed into m_Fault before GetOpenApiError is called, the
                        ' same order every method in this file uses.
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteProgramKey", False, pg.KeyNo)
                        Return CST_FALSE
                    End If
                Next

                Return CST_TRUE
            Catch ex As Exception
                ' Any exception here ends the loop and returns False, and the log entry carries
                ' the text "Exception" in place of a key number.
                log("DeleteProgramKey", False, "Exception")
                Return CST_FALSE
            Finally

            End Try

        End Function

        ''' <summary>
        ''' SMime削除
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteAbbrSmime(ByVal smimeDataList As DataObjectV515s.Device.Address.Parameter.CSMimeSettingList) As Boolean

            ' Each of the four checks below returns success without sending anything: no Abbr
            ' support, no S/MIME delete support, a Nothing list, or an empty list. The list checks
            ' come before msgPostfix reads Count.
            If isSupportAbbr() = False Then
                Return True
            End If

            If isSupportDeleteSmime() = False Then
                Return True
            End If

            If smimeDataList Is Nothing Then
                Return True
            End If

            If 0 = smimeDataList.Count Then
                Return True
            End If

            Dim retryTimes As Integer = 0
            Dim timeOut As Integer = 1000
            Dim response As String
            Dim request As String
            Dim result As Boolean = CST_FALSE
            Dim execResult As Boolean = CST_TRUE
            Dim okcount As Integer = 0

            Dim smimeset As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter.CSMimeSetting

            Dim msgAction As String = CResourceUtility.GetResourceMessage("DeleteSMimeMsg")
            Dim msgPostfix As String = "/" & smimeDataList.Count

            Try
                For i As Integer = 0 To smimeDataList.Count - 1
                    RaiseEvent NowExcutingStatus(msgAction & CStr(i + 1) & msgPostfix)

                    smimeset = smimeDataList.Item(i)

                    ' m_ProgressValue is not changed in this method, so the same progress value is
                    ' reported for every item.
                    RaiseProgressEvent(m_ProgressValue)

                    ' Each request targets one S/MIME entry, identified by the pair AddressType
                    ' and AddressNo.
                    request = String.Format("<AppReqDeleteSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo></AppReqDeleteSMime>", _
                                            m_AuthKey, _
                                            m_LockKey, _
                                            smimeset.AddressType, _
                                            smimeset.AddressNo)

                    myLogger.XmlLog("DeleteAbbrSmime_In", request)
                    response = m_Req.Request("AppReqDeleteSMime", retryTimes, timeOut, request)
                    myLogger.XmlLog("DeleteAbbrSmime_Out", response)

                    m_Response = response

                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        okcount = okcount + 1
                        log("Delete_SMIME", True, smimeset.AddressNo)
                    Else
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                        log("Delete_SMIME", False, smimeset.AddressNo)
                        ' Returns at the first reply that is not an ack; entries deleted before it
                        ' stay deleted.
                        Return CST_FALSE
                    End If
                Next

                Return CST_TRUE
            Catch ex As Exception
                ' Unlike DeleteProgramKey, an exception here returns False without writing a log
                ' entry.
                Return CST_FALSE
            Finally
                ' This clears only the method's local reference; the list still holds the item.
                If smimeset IsNot Nothing Then
                    smimeset = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' アドレス帳、グループアドレス帳を全てDeleteする。
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function DeleteAbbrAll() As Boolean

            ' Gated on Abbr support alone; no separate group check is made, even though the
            ' summary mentions group entries too.
            If isSupportAbbr() = False Then
                Return True
            End If

            Dim retryTimes As Integer = 0
            Dim timeOut As Integer = 1000
            Dim response As String
            Dim request As String

            Try

                ' A single request with AllItem true and no entry numbers stands for the whole
                ' address book, so there is no loop and no progress event.
                request = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteAbbr>", _
                                        m_AuthKey, _
                                        m_LockKey)

                myLogger.XmlLog("DeleteAbbrAll_In", request)
                response = m_Req.Request("AppReqDeleteAbbr", retryTimes, timeOut, request)
                myLogger.XmlLog("DeleteAbbrAll_Out", response)

                m_Response = response

                ' The result depends on the one reply: an ack returns True, anything else loads
                ' the fault and returns False.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("DeleteAbbrAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteAbbrAll", False)
                    Return CST_FALSE
                End If
                Return CST_TRUE
            Catch ex As Exception
                ' An exception is logged as a failure under the same name as a rejected reply, so
                ' the log does not tell the two apart.
                log("DeleteAbbrAll", False)
                Return CST_FALSE
            Finally

            End Try
        End Function


        ''' <summary>
        ''' グループアドレス帳を全てDeleteする。
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function DeleteGroupAbbrAll() As Boolean

            ' Gated on group dialing support rather than Abbr support.
            If isSupportGroupAbbr() = False Then
                Return True
            End If

            Dim retryTimes As Integer = 0
            Dim timeOut As Integer = 1000
            Dim response As String
            Dim request As String

            Try

                ' Same shape as DeleteAbbrAll, but it sends the AppReqDeleteGroupAbbr request
                ' type.
                request = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteGroupAbbr>", _
                                        m_AuthKey, _
                                        m_LockKey)

                myLogger.XmlLog("DeleteGroupAbbrAll_In", request)
                response = m_Req.Request("AppReqDeleteGroupAbbr", retryTimes, timeOut, request)
                myLogger.XmlLog("DeleteGroupAbbrAll_Out", response)

                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("DeleteGroupAbbrAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteGroupAbbrAll", False)
                    Return CST_FALSE
                End If
                Return CST_TRUE
            Catch ex As Exception
                ' An exception is logged as a failure under the same name as a rejected reply.
                log("DeleteGroupAbbrAll", False)
                Return CST_FALSE
            Finally

            End Try
        End Function


        ''' <summary>
        ''' ProgramKeyを全てDeleteする。
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function DeleteProgramKeyAll() As Boolean

            ' Uses the same gate as DeleteProgramKey, so both delete paths are skipped together
            ' when program keys are unsupported.
            If isSupportProgramKey() = False Then
                Return True
            End If

            Dim retryTimes As Integer = 0
            Dim timeOut As Integer = 1000
            Dim response As String
            Dim request As String

            Try
                ' The RequestItem is ProgramKey with AllItem true and no KeyNo, so one request
                ' covers every key.
                request = String.Format("<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteProgramKey>", _
                                            m_AuthKey, _
                                            m_LockKey)
                myLogger.XmlLog("DeleteProgramKeyAll_In", request)
                response = m_Req.Request("AppReqDeleteProgramKey", retryTimes, timeOut, request)
                myLogger.XmlLog("DeleteProgramKeyAll_Out", response)

                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("DeleteProgramKeyAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteProgramKeyAll", False)
                    Return CST_FALSE
                End If
                Return CST_TRUE
            Catch ex As Exception
                ' An exception is logged as a failure under the same name as a rejected reply.
                log("DeleteProgramKeyAll", False)
                Return CST_FALSE
            Finally

            End Try
        End Function


#End Region

#Region "WriteGroupAbbrForUpdate"
        ''' <summary>
        ''' Personalization Group Dialing Updte 
        ''' </summary>
        ''' <param name="grpList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteGroupAbbrForUpdate(ByVal grpList As DataObjectV515s.Device.Address.CGroupAbbrCollection) As Boolean

            ' A group list that is Nothing is not checked for: grpList.Count is read inside the
            ' Try, so the resulting exception returns False.
            If isSupportGroupAbbr() = False Then
                Return True
            End If

            Dim retryTimes As Integer = 0
            Dim timeOut As Integer = 1000
            Dim response As String
            Dim request As String

            ' Auto false and OverWrite true are sent in the CreateCondition block.
            ' ToString.ToLower turns True into "true", the form the XML uses.
            Dim auto As Boolean = CST_FALSE
            Dim overWrite As Boolean = CST_TRUE

            Dim groupabbr As DataObjectV515s.Device.Address.CGroupAbbr
            Dim groupAbbrString As String = ""
            Try

                Dim okcount As Integer = 0
                Dim ngcount As Integer = 0

                Dim faultString As String

                ' No status events are raised in this loop, unlike RegistGroupAbbr.
                For i As Integer = 0 To grpList.Count - 1
                    groupabbr = grpList.Item(i)

                    ' Only entries whose EditFlag is Appended are sent; entries with any other
                    ' flag are skipped without a request or a log entry.
                    If groupabbr.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        ngcount = ngcount + 1

                        groupAbbrString = CMessageUtility.GetGroupAbbrMessage(groupabbr, m_MessageNamespace)
                        ' The empty self-closing SendGroup element is stripped from the serialized
                        ' group before it is embedded. Only that exact text "<SendGroup />" is
                        ' removed.
                        groupAbbrString = groupAbbrString.Replace("<SendGroup />", "")

                        request = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetGroupAbbr>", _
                                             m_AuthKey, _
                                             auto.ToString.ToLower, _
                                             overWrite.ToString.ToLower, _
                                             m_LockKey, _
                                             groupAbbrString)

                        myLogger.XmlLog("WriteGroupAbbrForUpdate_In", request)
                        response = m_Req.Request("AppReqSetGroupAbbr", retryTimes, timeOut, request)
                        myLogger.XmlLog("WriteGroupAbbrForUpdate_Out", response)

                        m_Response = response

                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            okcount += 1
                            log("RegistGroupAbbr", True, groupabbr.Name)
                        Else
                            ' Fault parsing is wrapped in its own Try, so a reply that cannot be
                            ' parsed is swallowed and the loop goes on to the next group.
                            Try
                                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception

                            End Try

                            faultString = ""
                            If m_Fault IsNot Nothing Then
                                faultString = m_Fault.detail.Result.ErrorDetails
                            End If

                            ' A rejected group is logged and skipped, and the remaining groups are
                            ' still sent.
                            log("RegistGroupAbbr", False, groupabbr.Name)

                        End If

                    End If
                Next

                ' Returns True even when some groups were rejected; only an exception outside the
                ' inner Try gives False.
                Return CST_TRUE

            Catch ex As Exception
                Return CST_FALSE
            Finally
                If groupabbr IsNot Nothing Then
                    groupabbr = Nothing
                End If
            End Try

        End Function

#End Region

#Region "RegistGroupAbbr"
        ''' <summary>
        ''' グループアドレス帳データをセットする(Multi Call)
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function RegistGroupAbbr( _
                ByVal grpList As DataObjectV515s.Device.Address.CGroupAbbrCollection) As Boolean


            ' Unlike WriteGroupAbbrForUpdate, every group in the list is sent whatever its
            ' EditFlag, and the SendGroup element is not stripped.
            If isSupportGroupAbbr() = False Then
                Return True
            End If

            Dim retryTimes As Integer = 0
            Dim timeOut As Integer = 1000
            Dim response As String
            Dim request As String

            Dim auto As Boolean = CST_FALSE
            Dim overWrite As Boolean = CST_TRUE
            Dim grp As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CGroupAbbr
            Dim groupAbbrString As String

            Dim msgAction As String = CResourceUtility.GetResourceMessage("SetGroupAbbrMsg")
            ' grpList.Count is read before the Try, so a Nothing list raises out of the method
            ' instead of returning False.
            Dim msgPostfix As String = "/" & grpList.Count

            Dim okcount As Integer = 0
            Dim ngcount As Integer = 0

            Dim faultString As String

            Try
                For i As Integer = 0 To grpList.Count - 1
                    RaiseEvent NowExcutingStatus(msgAction & CStr(i + 1) & msgPostfix)
                    grp = grpList.Item(i)
                    ngcount = ngcount + 1
                    groupAbbrString = CMessageUtility.GetGroupAbbrMessage(grp, m_MessageNamespace)

                    request = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetGroupAbbr>", _
                                             m_AuthKey, _
                                             auto.ToString.ToLower, _
                                             overWrite.ToString.ToLower, _
                                             m_LockKey, _
                                             groupAbbrString)

                    myLogger.XmlLog("RegistGroupAbbr_In", request)
                    response = m_Req.Request("AppReqSetGroupAbbr", retryTimes, timeOut, request)
                    myLogger.XmlLog("RegistGroupAbbr_Out", response)

                    m_Response = response

                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        okcount = okcount + 1
                        log("RegistGroupAbbr", True, grp.Name)
                    Else
                        ' A reply whose fault cannot be parsed does not raise; the method still
                        ' logs the failure and returns False below.
                        Try
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        faultString = ""
                        If m_Fault IsNot Nothing Then
                            faultString = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("RegistGroupAbbr", False, grp.Name)
                        ' Stops at the first rejected group; groups written before it stay on the
                        ' device.
                        Return CST_FALSE
                    End If

                Next

                Return CST_TRUE

            Catch ex As Exception
                ' An exception returns False without a log entry.
                Return CST_FALSE
            Finally
                If grp IsNot Nothing Then
                    grp = Nothing
                End If
            End Try

        End Function


#End Region

#Region "WriteGroupAbbrByPackage"
        ''' <summary>
        ''' Uploads the target device's whole group collection,
        ''' m_targetDevice.DeviceData.Address.GroupAbbrCollection, as one CSV attachment. It ignores
        ''' any caller-supplied list.
        ''' </summary>
        Public Function WriteGroupAbbrByPackage() As Boolean

            If isSupportGroupAbbr() = False Then
                Return True
            End If


            Dim msgData As New CAppReqSetPackageData
            ' Temporary attachment path built from the given prefix; the Finally block deletes the
            ' file on every exit path.
            Dim attachFileName As String = getAttachFileName("tmppkgg0")

            Dim fileHashtable As New Hashtable
            Dim keyHashTable As New Hashtable

            Dim retryTimes As Integer = 0
            Dim timeOut As Integer = 1000
            Dim response As String
            Dim request As String
            Dim okcount As Integer = 0
            Dim ngcount As Integer = 0

            Dim attachment As Boolean = CST_TRUE

            Try
                ' The package is sent as an Add operation in CSV format with StartFlag Off.
                ' Reporting is turned on with this host's m_MyAddress and m_CurrentCallbackPort.
                With msgData
                    .OperatorInfo.AuthKey = m_AuthKey
                    .LockKey = m_LockKey
                    .RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                    .ReportInfo.Enable = CReportInfo.EnableEnum.On
                    .ReportInfo.Address = m_MyAddress
                    .ReportInfo.PortNo = m_CurrentCallbackPort
                    .Operation = CAppReqSetPackageData.OperationEnum.Add
                    .FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                    .StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                    ' m_FileID is raised before use, so each call gets a new ID; starting from 0,
                    ' the first package gets 1 and the next gets 2.
                    m_FileID += 1
                    .FileID = m_FileID
                End With

                request = CXmlSerializeUtility.GetSerializedXml(msgData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The helper is given the OAP major and minor version strings, the product name,
                ' the attachment path and the group collection, and it fills fileHashtable.
                CMessageUtility.MakeGroupAbbrPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, attachFileName, m_targetDevice.DeviceData.Address.GroupAbbrCollection, fileHashtable)

                ' If no package data was produced, nothing is sent and the result is success.
                ' m_FileID has already been advanced by then.
                If (fileHashtable Is Nothing) OrElse (fileHashtable.Count = 0) Then
                    Return CST_TRUE
                End If

                'Start Message
                myLogger.XmlLog("WriteGroupAbbrByPackage_In", request)
                ' This Request overload also takes the attachment path, with attachment set to
                ' True.
                response = m_Req.Request("AppReqSetPackageData", retryTimes, timeOut, request, attachFileName, attachment)
                myLogger.XmlLog("WriteGroupAbbrByPackage_Out", response)

                m_Response = response
                myLogger.log(attachFileName, "WriteGroupAbbrByPackage_AttachmentFile", "")


                ' The package's table is stored under "SetGroupAbbrMsg" and filed in
                ' m_HashTableFileID under this m_FileID. This happens before the ack check, so a
                ' rejected package is recorded too.
                keyHashTable.Add("SetGroupAbbrMsg", fileHashtable)
                m_HashTableFileID(m_FileID) = keyHashTable

                'Send Completed   
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'OK Message
                    log("SetPackageData", True, GetMessageResource("GroupAbbr"))
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("GroupAbbr"))
                    Return CST_FALSE
                End If

                Return CST_TRUE
            Catch ex As Exception

                ' An exception returns False without logging; the temporary file is still removed
                ' in Finally.
                Return CST_FALSE

            Finally
                ' Deletion runs on the early return, on faults and on exceptions, so no temporary
                ' package file is left behind.
                If File.Exists(attachFileName) Then
                    File.Delete(attachFileName)
                End If

            End Try


        End Function

        ''' <summary>
        ''' パッケージに書込操作でAppReqSetPackageDataのStartFlag=Onを書込む。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteStartByPackage() As Boolean


            ' Runs without a group support check, unlike WriteGroupAbbrByPackage.
            Dim msgData As New CAppReqSetPackageData
            Dim attachFileName As String = getAttachFileName("tmppkgs0")

            Dim fileHashtable As Hashtable

            Dim retryTimes As Integer = 0
            Dim timeOut As Integer = 1000
            Dim response As String
            Dim request As String
            Dim okcount As Integer = 0
            Dim ngcount As Integer = 0

            Dim attachment As Boolean = CST_TRUE

            Dim startmsg As String = CResourceUtility.GetResourceMessage("SetPackageDataStartWrite")

            ' fileHashtable starts as Nothing, is handed to the package helper and is never
            ' stored, because this message is not filed under any ID.
            fileHashtable = Nothing

            Try
                With msgData
                    .OperatorInfo.AuthKey = m_AuthKey
                    .LockKey = m_LockKey
                    .RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                    .ReportInfo.Enable = CReportInfo.EnableEnum.On
                    .ReportInfo.Address = m_MyAddress
                    .ReportInfo.PortNo = m_CurrentCallbackPort
                    .Operation = CAppReqSetPackageData.OperationEnum.Add
                    .FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                    ' StartFlag On, sent under the fixed FILEID_LAST rather than a new m_FileID,
                    ' is what sets this request apart from the data packages sent with StartFlag
                    ' Off.
                    .StartFlag = CAppReqSetPackageData.StartFlagEnum.On
                    .FileID = FILEID_LAST
                End With

                request = CXmlSerializeUtility.GetSerializedXml(msgData, GetType(CAppReqSetPackageData), m_MessageNamespace)
                ' The package is built from a new, empty group collection, so the attachment
                ' carries no group entries.
                CMessageUtility.MakeGroupAbbrPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, attachFileName, New DataObjectV515s.Device.Address.CGroupAbbrCollection, fileHashtable)

                ' Only one status event is raised, since there is a single request.
                RaiseEvent NowExcutingStatus(startmsg)

                'Start Message
                myLogger.XmlLog("WriteStartByPackage_In", request)
                response = m_Req.Request("AppReqSetPackageData", retryTimes, timeOut, request, attachFileName, attachment)
                myLogger.XmlLog("WriteStartByPackage_Out", response)

                m_Response = response
                myLogger.log(attachFileName, "WriteStartByPackage_AttachmentFile", "")

                'Send Completed   
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'OK Message
                    log("SetPackageDataStartWrite", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageDataStartWrite", False)
                    Return CST_FALSE
                End If

                Return CST_TRUE
            Catch ex As Exception

                Return CST_FALSE
            Finally

                ' The temporary attachment is removed on every exit path, as in
                ' WriteGroupAbbrByPackage.
                If File.Exists(attachFileName) Then
                    File.Delete(attachFileName)
                End If
            End Try


        End Function


#End Region

#Region "RegistProgramKey"
        ''' <summary>
        ''' ProgramKey(操作パネル通信設定／機能設定キー)をセットする。
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>

        Public Function RegistProgramKey(ByVal pgList As DataObjectV515s.Device.Address.CProgramKeyCollection) As Boolean

            ' A Nothing pgList is not checked for: its Count is read below, before the Try, so it
            ' raises out of the method.
            If isSupportProgramKey() = False Then
                Return True
            End If

            Dim retryTimes As Integer = 0
            Dim timeOut As Integer = 1000
            Dim response As String
            Dim request As String

            ' Auto false and OverWrite true, the same creation settings used for group entries.
            Dim auto As Boolean = CST_FALSE
            Dim overWrite As Boolean = CST_TRUE
            Dim pg As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CProgramKey
            Dim programKeyString As String

            Dim msgAction As String = CResourceUtility.GetResourceMessage("SetProgramKeyMsg")
            Dim msgPostfix As String = "/" & pgList.Count

            ' regCnt counts keys attempted, including the one that fails.
            Dim regCnt As Integer = 0

            Dim okcount As Integer = 0
            Dim ngcount As Integer = 0

            Dim faultString As String

            Try
                For i As Integer = 0 To pgList.Count - 1
                    RaiseEvent NowExcutingStatus(msgAction & CStr(i + 1) & msgPostfix)
                    pg = pgList.Item(i)
                    regCnt = regCnt + 1
                    ngcount = ngcount + 1
                    programKeyString = CMessageUtility.GetProgramKeyMessage(pg, m_MessageNamespace)

                    ' RequestItem ProgramKey marks the request type, and the serialized key from
                    ' GetProgramKeyMessage is embedded after the LockKey element.
                    request = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetProgramKey>", _
                                             m_AuthKey, _
                                             auto.ToString.ToLower, _
                                             overWrite.ToString.ToLower, _
                                             m_LockKey, _
                                             programKeyString)

                    myLogger.XmlLog("RegistProgramKey_In", request)
                    response = m_Req.Request("AppReqSetProgramKey", retryTimes, timeOut, request)
                    myLogger.XmlLog("RegistProgramKey_Out", response)

                    m_Response = response

                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        okcount = okcount + 1
                        log("RegistProgramKey", True, pg.Name)
                    Else
                        ' A reply whose fault cannot be parsed is swallowed here, so the failure
                        ' path below still runs.
                        Try
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        faultString = ""
                        If m_Fault IsNot Nothing Then
                            faultString = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("RegistProgramKey", False, pg.Name)
                        ' Stops at the first rejected key; keys registered before it stay on the
                        ' device.
                        Return CST_FALSE
                    End If

                Next

                Return CST_TRUE

            Catch ex As Exception
                ' An exception is logged with the text "Exception" in place of a key name before
                ' returning False.
                log("RegistProgramKey", False, "Exception")
                Return CST_FALSE
            Finally
                ' This drops only the local reference; the collection keeps the key object.
                If pg IsNot Nothing Then
                    pg = Nothing
                End If
            End Try

        End Function


#End Region

    End Class

End Namespace
