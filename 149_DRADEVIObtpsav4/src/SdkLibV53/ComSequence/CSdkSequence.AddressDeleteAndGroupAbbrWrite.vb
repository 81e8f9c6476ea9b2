' Sends delete and write requests to a device through m_Req for abbreviations, group
' abbreviations, program keys and S/MIME settings, either as XML strings or as a serialized
' package request with a file attachment. Every request carries m_AuthKey and m_LockKey and is
' logged before and after sending. Each reply is left in m_Response, and a non-ack reply is parsed
' into m_Fault and passed to GetOpenApiError. Per-item methods send one request per selected
' entry, while the All methods send a single request with AllItem set to true. Package writes send
' group data with StartFlag Off under a new m_FileID, and WriteStartByPackage sends a separate
' request with StartFlag On and FILEID_LAST.
Imports System.IO
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace SdkLibV53.ComSequence

    Partial Public MustInherit Class CSdkSequence


#Region "SetAbbr"

        ''' <summary>Delete Group Abbreviation</summary>
        ''' <param name="grpList">target group</param>
        ''' <returns>Result</returns>
        Public Function DeleteGroupAbbr(ByVal grpList As CGroupAbbrCollection) As Boolean
            ' An unsupported device counts as success: the method returns True with nothing sent,
            ' so the caller cannot tell a skipped delete from a completed one.
            If Not Me.isSupportAbbr() Then
                Return True
            End If
            Dim bOverWrite As Boolean = False
            Dim bAutoAdd As Boolean = True
            Dim nCompleted As Integer = 0
            Dim grp As CGroupAbbr
            Dim strProgressMessage As String = CResourceUtility.GetResourceMessage("DeleteGroupAbbrMsg")
            ' grpList is read here, before the Try, so a Nothing list raises
            ' NullReferenceException to the caller instead of returning False. For 3 groups, the
            ' status texts end in 1/3, 2/3 and 3/3.
            Dim strCountMessage As String = "/" + CStr(grpList.Count)
            Try
                ' An empty collection skips the loop and returns True, and no status event is
                ' raised.
                For i As Integer = 0 To grpList.Count - 1
                    RaiseEvent NowExcutingStatus(strProgressMessage + CStr(i + 1) + strCountMessage)

                    grp = grpList(i)
                    ' AllItem false together with a single GroupAbbrNo targets only that one
                    ' public group entry. DeleteGroupAbbrAll sends the same element with AllItem
                    ' true.
                    Dim req As String = String.Format("<AppReqDeleteGroupAbbr>" + _
                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                    "<LockKey>{1}</LockKey><AllItem>false</AllItem>" + _
                    "<AddressKind>Public</AddressKind>" + _
                    "<GroupAbbrNo>{2}</GroupAbbrNo>" + _
                    "</AppReqDeleteGroupAbbr>", _
                                    m_AuthKey, m_LockKey, grp.GroupAbbrNo)
                    myLogger.XmlLog("DeleteGroupAbbr_In", req)
                    ' The second argument is 0 for every item here, whereas DeleteProgramKey
                    ' passes its running success count.
                    Dim res As String = m_Req.Request("AppReqDeleteGroupAbbr", 0, 1000, req)
                    myLogger.XmlLog("DeleteGroupAbbr_Out", res)
                    ' m_Response always holds the latest reply, so after a failure it is the reply
                    ' for the entry that failed.
                    m_Response = res

                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        nCompleted = nCompleted + 1
                        log("DeleteGroupAbbr", True, grp.GroupAbbrNo)
                    Else
                        ' The first non-ack stops the loop and returns False. Entries deleted
                        ' earlier are not undone, and later entries are never sent. m_Fault keeps
                        ' the parsed fault for later inspection.
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteGroupAbbr", False, grp.GroupAbbrNo)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                ' An exception anywhere in the loop is logged with the text Exception in place of
                ' a group number and reported as False.
                log("DeleteGroupAbbr", False, "Exception")
                Return False
            Finally

            End Try
        End Function
        ''' <summary>delete programkey</summary>
        ''' <param name="pgList">target programkey</param>
        ''' <returns>Result</returns>
        Public Function DeleteProgramKey(ByVal pgList As CProgramKeyCollection) As Boolean
            ' Same gate as the other methods: no program-key support means True with no request
            ' sent.
            If Not Me.isSupportProgramKey() Then
                Return True
            End If
            Dim bOverWrite As Boolean = False
            Dim bAutoAdd As Boolean = True
            Dim nCompleted As Integer = 0
            Dim strProgressMessage As String = CResourceUtility.GetResourceMessage("DeleteProgramKeyMsg")
            ' As in DeleteGroupAbbr, a Nothing pgList throws from this line because it comes
            ' before the Try.
            Dim strCountMessage As String = "/" + CStr(pgList.Count)
            Try
                For i As Integer = 0 To pgList.Count - 1
                    RaiseEvent NowExcutingStatus(strProgressMessage + CStr(i + 1) + strCountMessage)
                    Dim pg As CProgramKey = pgList.Item(i)
                    ' RequestItem ProgramKey with AllItem false and one KeyNo targets a single
                    ' key.
                    Dim req As String = String.Format("<AppReqDeleteProgramKey>" + _
                                                    "<RequestItem>ProgramKey</RequestItem>" + _
                                                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                                    "<LockKey>{1}</LockKey><AllItem>false</AllItem>" + _
                                                    "<KeyNo>{2}</KeyNo>" + _
                                                    "</AppReqDeleteProgramKey>", _
                                                    m_AuthKey, m_LockKey, pg.KeyNo)
                    myLogger.XmlLog("DeleteProgramKey_In", req)
                    ' nCompleted goes in as the second argument. Because any failure returns at
                    ' once, it always equals i here: 0 for the first key, 1 for the second, and so
                    ' on.
                    Dim res As String = m_Req.Request("AppReqDeleteProgramKey", nCompleted, 1000, req)
                    myLogger.XmlLog("DeleteProgramKey_Out", res)
                    m_Response = res

                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        nCompleted = nCompleted + 1
                        log("DeleteProgramKey", True, pg.KeyNo)
                    Else
                        ' A rejected key ends the whole run with False, and the remaining keys are
                        ' not sent.
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteProgramKey", False, pg.KeyNo)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                ' Exceptions are logged with the text Exception instead of a key number.
                log("DeleteProgramKey", False, "Exception")
                Return False
            Finally

            End Try
        End Function

        ''' <summary>
        ''' Four guards return True with nothing sent: no abbreviation support, no S/MIME delete
        ''' support, a Nothing list, or an empty list. Unlike the other per-item deletes, a Nothing
        ''' list is handled here rather than thrown.
        ''' </summary>
        Public Function DeleteAbbrSmime(ByVal smimeDataList As CSMimeSettingList) As Boolean
            If Not Me.isSupportAbbr() Then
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


            Dim bOverWrite As Boolean = False
            Dim bAutoAdd As Boolean = True
            Dim nCompleted As Integer = 0
            Dim smimeData As CSMimeSetting
            Dim strProgressMessage As String = CResourceUtility.GetResourceMessage("DeleteSMimeMsg")
            Dim strCountMessage As String = "/" + CStr(smimeDataList.Count)
            Try
                For i As Integer = 0 To smimeDataList.Count - 1
                    RaiseEvent NowExcutingStatus(strProgressMessage + CStr(i + 1) + strCountMessage)
                    smimeData = smimeDataList(i)
                    Dim req As String
                    Dim res As String
                    ' Progress is raised with m_ProgressValue as it stands. Nothing in this method
                    ' changes that value, so every item reports the same number.
                    RaiseProgressEvent(m_ProgressValue)


                    ' Each S/MIME entry is addressed by its AddressType and AddressNo rather than
                    ' by a single number.
                    req = String.Format("<AppReqDeleteSMime>" & _
                                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                            "<LockKey>{1}</LockKey>" & _
                                            "<AddressType>{2}</AddressType>" & _
                                            "<AddressNo>{3}</AddressNo>" & _
                                            "</AppReqDeleteSMime>", _
                                            m_AuthKey, _
                                            m_LockKey, _
                                            smimeData.AddressType, _
                                            smimeData.AddressNo)
                    myLogger.XmlLog("DeleteAbbrSmime_In", req)
                    ' The second argument is fixed at 0 for every entry.
                    res = m_Req.Request("AppReqDeleteSMime", 0, 1000, req)
                    myLogger.XmlLog("DeleteAbbrSmime_Out", res)
                    m_Response = res

                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        nCompleted = nCompleted + 1
                        log("Delete_SMIME", True, smimeData.AddressNo)
                    Else
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        GetOpenApiError()
                        log("Delete_SMIME", False, smimeData.AddressNo)
                        ' The first rejection stops the loop. Settings deleted before it stay
                        ' deleted.
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                ' Exceptions return False without a log entry, unlike the other delete methods
                ' here.
                Return False
            Finally
                ' The Finally block runs on every exit path, including the early Return False
                ' inside the loop.
                smimeData = Nothing
            End Try
        End Function

#End Region

#Region "Address for Delete All"

        ''' <summary>Delete All Abbr</summary>
        ''' <returns>Result</returns>
        Public Function DeleteAbbrAll() As Boolean
            If Not Me.isSupportAbbr() Then
                Return True
            End If
            ' nCompleted stays 0. It is only passed to Request.
            Dim nCompleted As Integer = 0
            Try
                ' AllItem true with no item number asks for every abbreviation in one request, so
                ' there is no loop and no per-item progress event.
                Dim req As String = String.Format("<AppReqDeleteAbbr>" + _
                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                "<LockKey>{1}</LockKey>" + _
                "<AllItem>true</AllItem>" + _
                "</AppReqDeleteAbbr>", _
                                m_AuthKey, m_LockKey)
                myLogger.XmlLog("DeleteAbbrAll_In", req)
                Dim res As String = m_Req.Request("AppReqDeleteAbbr", nCompleted, 1000, req)
                myLogger.XmlLog("DeleteAbbrAll_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("DeleteAbbrAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteAbbrAll", False)
                    ' There is only one request, so a single non-ack decides the result.
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Both failure paths log the same entry without any detail, so the log alone does
                ' not show whether the device rejected the request or an exception occurred.
                log("DeleteAbbrAll", False)
                Return False
            Finally

            End Try
        End Function

        ''' <summary>delete all group abbr</summary>
        ''' <returns>Result</returns>
        Public Function DeleteGroupAbbrAll() As Boolean
            ' This method is gated by isSupportGroupAbbr, and an unsupported device returns True.
            If Not Me.isSupportGroupAbbr() Then
                Return True
            End If
            Dim nCompleted As Integer = 0
            Try
                ' This uses the same element as DeleteGroupAbbr but with AllItem true and no
                ' AddressKind or GroupAbbrNo, so no single entry is named.
                Dim req As String = String.Format("<AppReqDeleteGroupAbbr>" + _
                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                "<LockKey>{1}</LockKey>" + _
                "<AllItem>true</AllItem>" + _
                "</AppReqDeleteGroupAbbr>", _
                                     m_AuthKey, m_LockKey)
                myLogger.XmlLog("DeleteGroupAbbrAll_In", req)
                Dim res As String = m_Req.Request("AppReqDeleteGroupAbbr", nCompleted, 1000, req)
                myLogger.XmlLog("DeleteGroupAbbrAll_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("DeleteGroupAbbrAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteGroupAbbrAll", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("DeleteGroupAbbrAll", False)
                Return False
            Finally

            End Try
        End Function

        ''' <summary>delete program key All</summary>
        ''' <returns>Result</returns>
        Public Function DeleteProgramKeyAll() As Boolean
            ' No program-key support returns True without sending anything.
            If Not Me.isSupportProgramKey() Then
                Return True
            End If
            Dim nCompleted As Integer = 0
            Try
                ' This matches the per-key request, with AllItem true replacing KeyNo.
                Dim req As String = String.Format("<AppReqDeleteProgramKey>" + _
                      "<RequestItem>ProgramKey</RequestItem>" + _
                      "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                      "<LockKey>{1}</LockKey>" + _
                      "<AllItem>true</AllItem>" + _
                      "</AppReqDeleteProgramKey>", _
                                    m_AuthKey, m_LockKey)
                myLogger.XmlLog("DeleteProgramKeyAll_In", req)
                Dim res As String = m_Req.Request("AppReqDeleteProgramKey", nCompleted, 1000, req)
                myLogger.XmlLog("DeleteProgramKeyAll_Out", res)
                m_Response = res

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("DeleteProgramKeyAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteProgramKeyAll", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("DeleteProgramKeyAll", False)
                Return False
            Finally

            End Try
        End Function

#End Region

#Region "Temporary Addresses for UpdateAbbr (Group)"

        ''' <summary>Write Group Abbreviation (for UpdateAbbr)</summary>
        ''' <param name="grpList">target group</param>
        ''' <returns>Result</returns>
        Public Function WriteGroupAbbrForUpdate(ByVal grpList As CGroupAbbrCollection) As Boolean
            ' No group-abbreviation support returns True with nothing written.
            If Not Me.isSupportGroupAbbr() Then
                Return True
            End If
            Dim bOverWrite As Boolean = False
            Dim bAutoAdd As Boolean = True
            Dim grp As CGroupAbbr
            Dim strData As String = ""
            Dim nCompleted As Integer = 0
            Dim nWriteCount As Integer = 0

            Try
                For nIndex As Integer = 0 To grpList.Count - 1
                    grp = grpList(nIndex)

                    ' Only entries flagged Appended are sent. All others are skipped with no
                    ' request and no log entry.
                    If grp.EditFlag = CEnumDefine.EEditFlag.Appended Then         'Temporary Addresses for UpdateAbbr
                        nWriteCount = nWriteCount + 1
                        strData = strData.Replace("<SendGroup />", "")
                        ' strData is rebuilt from the current group each time, so no content
                        ' carries over from the previous entry.
                        strData = CMessageUtility.GetGroupAbbrMessage(grp, m_MessageNamespace)
                        ' By argument order, Auto receives bOverWrite and OverWrite receives
                        ' bAutoAdd, so the request carries Auto false and OverWrite true.
                        ' Boolean.ToString gives True or False, which is lowered to the XML
                        ' boolean forms.
                        Dim req As String = String.Format("<AppReqSetGroupAbbr>" + _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                            "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" + _
                            "<LockKey>{3}</LockKey>" + _
                            "{4}</AppReqSetGroupAbbr>", _
                                            m_AuthKey, bOverWrite.ToString().ToLower(), bAutoAdd.ToString().ToLower(), _
                                            m_LockKey, strData)
                        myLogger.XmlLog("WriteGroupAbbrForUpdate_In", req)
                        ' The second argument is fixed at 0 for each appended entry.
                        Dim res As String = m_Req.Request("AppReqSetGroupAbbr", 0, 1000, req)
                        myLogger.XmlLog("WriteGroupAbbrForUpdate_Out", res)
                        m_Response = res

                        If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                            nCompleted = nCompleted + 1
                            log("RegistGroupAbbr", True, grp.Name)
                        Else
                            ' Fault parsing is wrapped so that a reply which GetFault or
                            ' GetOpenApiError cannot handle does not end the loop. If GetFault
                            ' throws, m_Fault keeps its earlier value.
                            Try
                                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            Dim strErrorDetails As String = ""
                            If Not m_Fault Is Nothing Then
                                strErrorDetails = m_Fault.detail.Result.ErrorDetails
                            End If
                            ' A rejected entry is logged and the loop moves on. The method
                            ' therefore returns True even when some entries were rejected, and
                            ' only an exception yields False.
                            log("RegistGroupAbbr", False, grp.Name)
                        End If
                    End If
                Next                  ' -nIndex-
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' grp is cleared on every exit path, including after an exception.
                grp = Nothing
            End Try
        End Function

#End Region

        ''' <summary>
        ''' Every group in grpList is sent, whatever its EditFlag. Both group writers log under the
        ''' name RegistGroupAbbr.
        ''' </summary>
        Public Function RegistGroupAbbr(ByVal grpList As CGroupAbbrCollection) As Boolean
            If Not Me.isSupportGroupAbbr() Then
                Return True
            End If
            Dim bOverWrite As Boolean = False
            Dim bAutoAdd As Boolean = True
            Dim nCompleted As Integer = 0
            Dim nWriteCount As Integer = 0
            Dim grp As CGroupAbbr

            Dim strProgressMessage As String = CResourceUtility.GetResourceMessage("SetGroupAbbrMsg")
            ' A Nothing grpList throws here, before the Try, and the exception reaches the caller.
            Dim strCountMessage As String = "/" + CStr(grpList.Count)
            Try
                For i As Integer = 0 To grpList.Count - 1
                    RaiseEvent NowExcutingStatus(strProgressMessage + CStr(i + 1) + strCountMessage)
                    grp = grpList(i)
                    nWriteCount = nWriteCount + 1
                    Dim strData As String = CMessageUtility.GetGroupAbbrMessage(grp, m_MessageNamespace)

                    ' The argument mapping is the same as in WriteGroupAbbrForUpdate: Auto gets
                    ' false and OverWrite gets true.
                    Dim req As String = String.Format("<AppReqSetGroupAbbr>" + _
                   "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                   "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" + _
                   "<LockKey>{3}</LockKey>" + _
                   "{4}</AppReqSetGroupAbbr>", _
                    m_AuthKey, bOverWrite.ToString().ToLower(), bAutoAdd.ToString().ToLower(), _
                     m_LockKey, strData)

                    myLogger.XmlLog("RegistGroupAbbr_In", req)
                    Dim res As String = m_Req.Request("AppReqSetGroupAbbr", 0, 1000, req)
                    myLogger.XmlLog("RegistGroupAbbr_Out", res)
                    m_Response = res

                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        nCompleted = nCompleted + 1
                        log("RegistGroupAbbr", True, grp.Name)
                    Else
                        ' A fault reply that cannot be parsed is swallowed, so the method still
                        ' reaches the logging and Return False below.
                        Try
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        Dim strErrorDetails As String = ""
                        If Not m_Fault Is Nothing Then
                            strErrorDetails = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("RegistGroupAbbr", False, grp.Name)
                        ' Unlike WriteGroupAbbrForUpdate, a rejection here ends the loop with
                        ' False. Groups written before it are not undone.
                        Return False
                    End If

                Next
                Return True
            Catch ex As Exception
                ' Exceptions return False with no log entry.
                Return False
            Finally
                grp = Nothing

            End Try
        End Function
        ''' <summary>Write Group Abbreviation (for package)</summary>
        ''' <returns>Result</returns>
        Public Function WriteGroupAbbrByPackage() As Boolean
            ' No group-abbreviation support returns True before any file name is taken or any
            ' FileID is used.
            If Not Me.isSupportGroupAbbr() Then
                Return True
            End If
            Dim nCompleted As Integer = 0

            Dim bAutoAdd As Boolean = True

            Dim req As New CAppReqSetPackageData()
            ' s is the path of a temporary attachment file. The Finally block deletes it on every
            ' exit, including the early return when there is no data.
            Dim s As String = getAttachFileName("tmppkgg" & 0)
            Dim packageData As Hashtable
            Dim AddressList As Hashtable

            packageData = New Hashtable()
            AddressList = New Hashtable()

            Try
                req.OperatorInfo.AuthKey = m_AuthKey
                req.LockKey = m_LockKey
                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                ' Reporting is switched on and pointed at m_MyAddress and m_CurrentCallbackPort.
                req.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                req.ReportInfo.Address = m_MyAddress
                req.ReportInfo.PortNo = m_CurrentCallbackPort
                req.Operation = CAppReqSetPackageData.OperationEnum.Add
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                ' StartFlag Off marks this as a data request. WriteStartByPackage sends the
                ' request with StartFlag On.
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' m_FileID advances before the data is checked, so an empty collection still uses
                ' up an ID. For example, with m_FileID at 2, this request carries FileID 3 and its
                ' confirm data is stored under key 3.
                m_FileID += 1
                req.FileID = m_FileID

                ' The request body is serialized first. The group data travels separately as the
                ' attachment at path s.
                Dim reqdata As String = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The package is built from the target device's GroupAbbrCollection, not from a
                ' collection passed in by the caller.
                CMessageUtility.MakeGroupAbbrPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, s, m_targetDevice.DeviceData.Address.GroupAbbrCollection, packageData)

                ' Nothing or an empty table counts as success, and no request is sent. The Finally
                ' block still removes s.
                If packageData Is Nothing OrElse packageData.Count = 0 Then
                    '
                    ' No Address data.
                    ' This Event issues normally,so we run through it by an empty string.
                    '
                    Return True
                End If

                myLogger.XmlLog("WriteGroupAbbrByPackage_In", reqdata)
                ' Request receives the XML body, the attachment path s and bAutoAdd.
                Dim res As String = m_Req.Request("AppReqSetPackageData", nCompleted, 1000, reqdata, s, bAutoAdd)
                myLogger.XmlLog("WriteGroupAbbrByPackage_Out", res)
                m_Response = res
                myLogger.log(s, "WriteGroupAbbrByPackage_AttachmentFile", "")

                'Hashtable ID for Confirm Message
                AddressList.Add("SetGroupAbbrMsg", packageData)
                ' The confirm data is stored under the FileID before the ack check, so it is
                ' recorded even when the device rejects the request. The Hashtable indexer adds
                ' the key, or replaces the entry if the key already exists.
                m_HashTableFileID.Item(m_FileID) = AddressList

                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("GroupAbbr"))
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("GroupAbbr"))
                    ' On rejection, the entry in m_HashTableFileID for this FileID remains.
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                If File.Exists(s) Then
                    ' The attachment is removed whether the request succeeded, failed or threw.
                    File.Delete(s)
                End If
            End Try

        End Function

        ''' <summary>Start writing the package data</summary>
        ''' <returns>Result</returns>
        Public Function WriteStartByPackage() As Boolean
            ' This method has no isSupport gate, so it always sends its request unless an
            ' exception occurs first.
            Dim nCompleted As Integer = 0
            Dim bAutoAdd As Boolean = True

            Dim req As New CAppReqSetPackageData()
            Dim s As String = getAttachFileName("tmppkgs" & 0)
            Dim msg As String = CResourceUtility.GetResourceMessage("SetPackageDataStartWrite")
            Dim packageData As Hashtable = Nothing

            Try
                req.OperatorInfo.AuthKey = m_AuthKey
                req.LockKey = m_LockKey
                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                req.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                req.ReportInfo.Address = m_MyAddress
                req.ReportInfo.PortNo = m_CurrentCallbackPort
                req.Operation = CAppReqSetPackageData.OperationEnum.Add
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                ' StartFlag On is what distinguishes this request from WriteGroupAbbrByPackage.
                ' RequestItem, Operation, FileFormat and ReportInfo are set the same way.
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.[On]
                ' FILEID_LAST is used instead of a new m_FileID, so m_FileID is left unchanged and
                ' nothing is stored in m_HashTableFileID.
                req.FileID = FILEID_LAST

                Dim reqdata As String = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The attachment is generated from an empty collection, so this request carries no
                ' group entries. packageData is not checked afterwards, so the request goes out
                ' whatever that call produces.
                CMessageUtility.MakeGroupAbbrPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, s, New CGroupAbbrCollection(), packageData)

                ' The status is raised once for the whole request, not per item.
                RaiseEvent NowExcutingStatus(msg)
                myLogger.XmlLog("WriteStartByPackage_In", reqdata)
                Dim res As String = m_Req.Request("AppReqSetPackageData", nCompleted, 1000, reqdata, s, bAutoAdd)
                myLogger.XmlLog("WriteStartByPackage_Out", res)
                m_Response = res
                myLogger.log(s, "WriteStartByPackage_AttachmentFile", "")
                ' A non-ack here returns False after the fault is recorded. Package requests sent
                ' earlier are not undone.
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    log("SetPackageDataStartWrite", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageDataStartWrite", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                If File.Exists(s) Then
                    ' The temporary attachment is deleted on every exit path, including after an
                    ' exception.
                    File.Delete(s)
                End If
            End Try
        End Function

#Region "DLL Progress Notification"

#End Region

    End Class

End Namespace
