' Writes program keys to the device, lists and creates user boxes, links address entries to TSI
' and forwarding settings, and opens and closes the admin session with the device API. Most
' request methods follow one pattern: they build an XML request string or serialize a request
' object, log it, send it through m_Req.Request, and keep the raw reply in m_Response. On a
' negative reply they store the parsed fault in m_Fault, call GetOpenApiError and log the failure.
' The methods share m_AuthKey, m_LockKey, m_MessageNamespace, m_targetDevice and the package
' counters m_FileID and m_HashTableFileID. The overloads that take a StringCollection mostly queue
' step names for later, while the parameterless GetAuthData performs its reads at once and stops
' at the first failure.
Imports System.IO
Imports System.Threading
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.Enum_Define
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Conversion
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV2.Device.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV2.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.PanelPattern
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Utility.Message

Namespace SdkLibV74.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region " Member "


#End Region

#Region "Auth Device"
    ''' <summary>
    ''' Registers/writes the Program Key.
    ''' </summary>
    ''' <param name="pgList">Collection of Program Keys to write.</param>
    ''' <param name="bActiveJobChk">Whether the Active Job feature is enabled (supported)</param>
    ''' <returns>True=Success, False=Failure.</returns>
    ''' <remarks>
    ''' Data flow: Property (LockKey) => Deserialize => HTTP Request => Response => Serialize => Property (LockKey).
    ''' </remarks>
    Public Function RegistProgramKey(pgList As CProgramKeyCollection, ByRef bActiveJobChk As Boolean) As Boolean
        ' An unsupported device is reported as success, so callers treat it as having nothing to
        ' write rather than as an error.
        If (Not isSupportProgramKey()) Then
            Return True
        End If
        ' Computed once and passed to the message builder for every key, so all keys in one call
        ' are encoded the same way.
        Dim mactFlg As Boolean = isMactAddress()

        ' Create data for the request.
        Dim recvdata As String
        Dim data As String
        Dim connectionid As Integer = 0
        Const TimeOutInMilliseconds As Integer = 1000
        ' Auto=false and OverWrite=true go into each CreateCondition; ToString.ToLower turns the
        ' Boolean text "False"/"True" into the lowercase "false"/"true" written into the XML.
        Dim auto As Boolean = False
        Dim overwrite As Boolean = True

        Dim pg As CProgramKey
        Dim pgMsg As String
        Dim successCount As Integer = 0
        Dim resourceMsg As String = CResourceUtility.GetResourceMessage("SetProgramKeyMsg")
        ' Gives the total for the status text, e.g. with 3 keys the second pass raises resourceMsg
        ' & "2/3".
        Dim progressStr As String = "/" & CStr(pgList.Count)
        Try
            ' Sends one request per key in collection order and stops at the first key the device
            ' rejects. An empty collection sends nothing and returns True.
            For count As Integer = 0 To pgList.Count - 1
                RaiseEvent NowExcutingStatus(resourceMsg & (count + 1) & progressStr)
                pg = pgList.Item(count)
                successCount += 1
                ' Create [ProgramKey]-part message.
                pgMsg = CMessageUtility.GetProgramKeyMessage(pg, m_MessageNamespace, mactFlg)
                ' With the active job check, the request carries ActiveJobCheck=true and no
                ' LockKey. Otherwise it carries m_LockKey. The two bodies differ only in that
                ' element.
                If (bActiveJobChk) Then
                    data = String.Format(
                    "<AppReqSetProgramKey>" & _
                    "<RequestItem>ProgramKey</RequestItem>" & _
                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                    "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" & _
                    "<ActiveJobCheck>{3}</ActiveJobCheck>" & _
                    "{4}" & _
                    "</AppReqSetProgramKey>", _
                    m_AuthKey, auto.ToString.ToLower, overwrite.ToString.ToLower, "true", pgMsg)
                Else
                    data = String.Format(
                        "<AppReqSetProgramKey>" & _
                        "<RequestItem>ProgramKey</RequestItem>" & _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                        "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" & _
                        "<LockKey>{3}</LockKey>" & _
                        "{4}" & _
                        "</AppReqSetProgramKey>", _
                        m_AuthKey, auto.ToString.ToLower, overwrite.ToString.ToLower, m_LockKey, pgMsg)
                End If

                ' Request and reply are logged under matching _In/_Out tags so each key's exchange
                ' can be paired in the log.
                myLogger.XmlLog("RegistProgramKey_In", data)
                recvdata = m_Req.Request("AppReqSetProgramKey", connectionid, TimeOutInMilliseconds, data)
                myLogger.XmlLog("RegistProgramKey_Out", recvdata)

                ' Overwritten on every pass, so after the loop it holds the reply for the last key
                ' sent, or for the rejected key.
                m_Response = recvdata
                If (CMessageUtility.IsAck(recvdata, m_MessageNamespace)) Then
                    ' For the success, No-process.
                    successCount += 1
                    log("RegistProgramKey", True, pg.Name)
                Else
                    ' Fault parsing sits inside an empty Catch, so a reply that cannot be parsed
                    ' still reaches the failure log and the False return below.
                    Try
                        m_Fault = CMessageUtility.GetFault(recvdata, m_MessageNamespace)
                        Dim err As Boolean = GetOpenApiError()

                        If (m_Fault IsNot Nothing) Then
                            Dim errCode As String = m_Fault.detail.Result.ErrorDetails
                        End If
                    Catch ex As Exception
                    End Try
                    ' The key name goes into the log so the rejected entry can be identified. Keys
                    ' earlier in the list stay written on the device.
                    log("RegistProgramKey", False, pg.Name)
                    ' Terminate abnormally if NACK is notified as the result of request.
                    Return False
                End If
            Next
            ' Reached only when every key in the list was acknowledged.
            Return True
        Catch ex As Exception
            ' Any exception, including one thrown while building a key's message, is logged with
            ' "Exception" in place of a key name.
            log("RegistProgramKey", False, "Exception")
            Return False
        Finally
            pg = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sends only the keys whose EditFlag is Modified, one AppReqSetProgramKey each, with no
    ''' LockKey or ActiveJobCheck element. Unlike RegistProgramKey, a rejected key is logged and the
    ''' loop moves on to the next key. The method returns False only when an exception is thrown.
    ''' </summary>
    Public Function WriteProgramKeyForUpdate(pgList As CProgramKeyCollection) As Boolean
        If (Not isSupportProgramKey()) Then
            Return True
        End If

        ' Create data for the request.
        Dim recvData As String
        Dim data As String
        Dim connectionid As Integer = 0
        Const TimeOutInMilliseconds As Integer = 1000
        Dim auto As Boolean = False
        Dim overwrite As Boolean = True

        Dim pg As CProgramKey
        Dim pgMsg As String
        Dim successCount As Integer = 0
        ' Counts the keys actually sent, i.e. those marked Modified. Unmodified keys are skipped
        ' without a request.
        Dim editCount As Integer = 0
        Try
            ' Evaluated inside the Try, so a failure here returns False instead of propagating to
            ' the caller.
            Dim mactFlg As Boolean = isMactAddress()
            For count As Integer = 0 To pgList.Count - 1
                pg = pgList.Item(count)
                If pg.EditFlag = EEditFlag.Modified Then
                    editCount += 1
                    ' Create [ProgramKey]-part message.
                    pgMsg = CMessageUtility.GetProgramKeyMessage(pg, m_MessageNamespace, mactFlg)

                    ' Same body as RegistProgramKey's request apart from the missing
                    ' LockKey/ActiveJobCheck element.
                    data = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>{3}</AppReqSetProgramKey>", m_AuthKey, auto.ToString.ToLower, overwrite.ToString.ToLower, pgMsg)
                    myLogger.XmlLog("WriteProgramKeyForUpdate_In", data)
                    recvData = m_Req.Request("AppReqSetProgramKey", connectionid, TimeOutInMilliseconds, data)
                    myLogger.XmlLog("WriteProgramKeyForUpdate_Out", recvData)
                    m_Response = recvData
                    ' Only the acknowledgement decides the log entry; the loop continues either
                    ' way.
                    If (CMessageUtility.IsAck(recvData, m_MessageNamespace)) Then
                        ' For the success, No-process.
                        successCount += 1
                        log("RegistProgramKey", True, pg.Name)
                    Else
                        Try
                            m_Fault = CMessageUtility.GetFault(recvData, m_MessageNamespace)
                            Dim err As Boolean = GetOpenApiError()

                            If (m_Fault IsNot Nothing) Then
                                Dim errCode As String = m_Fault.detail.Result.ErrorDetails
                            End If

                        Catch
                        End Try
                        ' Failure is logged under the same "RegistProgramKey" tag that
                        ' RegistProgramKey uses, so entries from both methods share one name.
                        log("RegistProgramKey", False, pg.Name)
                    End If
                End If
            Next
            ' Returns True even if some keys were rejected; m_Response and m_Fault reflect only
            ' the last exchange.
            Return True
        Catch ex As Exception
            Return False
        Finally
            pg = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Registers the Program Key in a Package file.
    ''' </summary>
    ''' <param name="pgList">Collection of Program Keys to register.</param>
    Public Function WriteProgramKeyByPackage(pgList As CProgramKeyCollection, bActiveJobChk As Boolean) As Boolean
        ' Sends the whole key collection in one AppReqSetPackageData request, with the key data
        ' carried as a CSV attachment file, instead of one request per key.
        If (Not isSupportProgramKey()) Then
            Return True
        End If

        ' Create data for the request.
        Dim recvData As String
        Dim sendData As String
        Dim connectionId As Integer = 0
        Const TimeOutInMilliseconds As Integer = 1000
        ' Passed to Request as its start flag, independent of the StartFlag=Off value placed in
        ' the serialized message.
        Dim startflag As Boolean = True
        Dim apiMsg As New CAppReqSetPackageData
        ' A per-call file name with a random part; the Finally block deletes it on every exit
        ' path.
        Dim attachFilepath As String = getAttachFileName("tmppkgp0")
        ' MakeProgramPackageData fills pgDataHash; it is then wrapped in allDataHash under
        ' "SetProgramKeyMsg" and stored by file ID.
        Dim pgDataHash As Hashtable = New Hashtable()
        Dim allDataHash As Hashtable = New Hashtable()
        Try
            ' operation
            apiMsg.OperatorInfo.AuthKey = m_AuthKey
            ' With the active job check, LockKey is left empty and ActiveJobCheck is set;
            ' otherwise the current lock key is sent and the check is off.
            If bActiveJobChk = True Then
                apiMsg.LockKey = Nothing

                apiMsg.ActiveJobCheck = True
            Else
                apiMsg.LockKey = m_LockKey

                apiMsg.ActiveJobCheck = False

            End If
            apiMsg.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey

            ' Reporting is switched on with this host's address and current callback port.
            apiMsg.ReportInfo.Enable = CReportInfo.EnableEnum.On
            apiMsg.ReportInfo.Address = m_MyAddress
            apiMsg.ReportInfo.PortNo = m_CurrentCallbackPort

            apiMsg.Operation = CAppReqSetPackageData.OperationEnum.Add
            apiMsg.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            apiMsg.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID += 1
            ' Each package request takes the next ID, e.g. if m_FileID was 5, this request uses 6.
            ' The same ID later keys m_HashTableFileID.
            apiMsg.FileID = m_FileID

            ' Serialize message for the Request.
            sendData = CXmlSerializeUtility.GetSerializedXml(apiMsg, GetType(CAppReqSetPackageData), m_MessageNamespace)

            ' convert program key infomation
            CMessageUtility.MakeProgramPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachFilepath, pgList, pgDataHash)

            ' When conversion produced no rows, nothing is sent and the call counts as success.
            ' The Finally still removes any file that was written.
            If pgDataHash Is Nothing OrElse pgDataHash.Count = 0 Then
                Return True
            End If

            ' Post request.
            myLogger.XmlLog("WriteProgramKeyByPackage_In", sendData)
            ' The XML message and the attachment path go out together in a single request.
            recvData = m_Req.Request("AppReqSetPackageData", connectionId, TimeOutInMilliseconds, sendData, attachFilepath, startflag)
            myLogger.XmlLog("WriteProgramKeyByPackage_Out", recvData)

            ' Set the response for possible use in the upper layer.
            m_Response = recvData

            ' Records the attachment's path in the log.
            myLogger.log(attachFilepath, "WriteProgramKeyByPackage_AttachmentFile", "")
            allDataHash.Add("SetProgramKeyMsg", pgDataHash)
            ' Stored after sending but before the reply is checked, so the entry exists for a
            ' rejected request too; an entry already under this ID is replaced.
            m_HashTableFileID(m_FileID) = allDataHash

            ' Process the response 
            If (CMessageUtility.IsAck(recvData, m_MessageNamespace)) Then
                ' For the success, No-process.
                Call log("SetPackageData", True, Me.GetMessageResource("ProgramKey"))
            Else
                ' Terminate abnormally if NACK is notified as the result of request.
                m_Fault = CMessageUtility.GetFault(recvData, m_MessageNamespace)
                ' The fault is stored before the failure is logged, so callers can read the error
                ' details after False comes back.
                Call GetOpenApiError()
                Call log("SetPackageData", False, Me.GetMessageResource("ProgramKey"))
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Exceptions return False without a log entry, unlike the other sequences here.
            Return False
        Finally
            ' Runs on every path, including the early return for empty data, so no attachment file
            ' is left in the data folder.
            If IO.File.Exists(attachFilepath) Then IO.File.Delete(attachFilepath)
        End Try
    End Function

    ''' <summary>
    ''' Gets the list of User Boxes using the AppReqGetUserBoxList message.
    ''' </summary>
    ''' <returns>True if successful, False if failed.</returns>
    ''' <remarks>
    ''' Data flow: Property (AuthKey) => HTTP Request => Response => Store to Property (m_targetDevice).
    ''' </remarks>
    Public Function GetUserBoxList() As Boolean
        'BoxList Sequence

        If (Not isSupportBox()) Then
            ' Without box support the list is left untouched and the call counts as success.
            Return True
        End If

        ' Create data for the request.
        Dim recvdata As String
        Dim data As String
        Dim connectionid As Integer = 0
        Const TimeOutInMilliseconds As Integer = 1000
        Dim offset As Integer
        ' Pages of 100 boxes over at most 10 requests, so no more than 1000 boxes are read.
        Const LENGTH_PER_REQUEST As Integer = 100

        Try
            ' Cleared first so that the pages are appended to an empty list. If a later page
            ' fails, the list keeps the pages already read.
            m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Clear()
            For i As Integer = 1 To 10
                ' The offset is 1-based: i=1 gives 1, i=2 gives 101, i=10 gives 901.
                offset = (i - 1) * LENGTH_PER_REQUEST + 1

                ' Create data for the request.
                data = String.Format( _
                    "<AppReqGetUserBoxList>" & _
                    "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                    "<BoxListCondition>" & _
                    "<SearchKey>None</SearchKey>" & _
                    "<WellUse>false</WellUse>" & _
                    "<BoxAttribute>" & _
                    "<Category>Functional</Category>" & _
                    "<Type>User</Type>" & _
                    "<Attribute>AllAttribute</Attribute>" & _
                    "</BoxAttribute>" & _
                    "<ObtainCondition>" & _
                    "<Type>OffsetList</Type>" & _
                    "<OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange>" & _
                    "</ObtainCondition>" & _
                    "</BoxListCondition>" & _
                    "</AppReqGetUserBoxList>", m_AuthKey, offset, LENGTH_PER_REQUEST)

                ' Post request.
                myLogger.XmlLog("GetUserBoxList_In", data)
                ' Each page is a separate request that reuses the same auth key and timeout.
                recvdata = m_Req.Request("AppReqGetUserBoxList", connectionid, TimeOutInMilliseconds, data)
                myLogger.XmlLog("GetUserBoxList_Out", recvdata)

                ' Set the response for possible use in the upper layer.
                m_Response = recvdata

                ' Process the response 
                If (CMessageUtility.IsAck(recvdata, m_MessageNamespace)) Then
                    ' Store the Box list in the pre-existing object.
                    Dim count As Integer = CMessageUtility.SetBoxList(recvdata, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                    ' Paging stops when the value SetBoxList returns is below the page size, e.g.
                    ' 250 boxes give 100, 100, then 50 and stop. With exactly 100 boxes a second
                    ' request returns 0. With 1000 or more the loop ends after ten pages without
                    ' an error.
                    If count < LENGTH_PER_REQUEST Then
                        ' Fewer items than requested, so the list is complete.
                        Exit For
                    End If
                Else
                    ' Terminate abnormally if NACK is notified as the result of request.
                    m_Fault = CMessageUtility.GetFault(recvdata, m_MessageNamespace)
                    Call GetOpenApiError()
                    Call log("GetUserBoxList", False)
                    Return False
                End If
            Next

            ' Success is logged once, after all pages are read.
            Call log("GetUserBoxList", True)
            Return True
        Catch ex As Exception
            Call log("GetUserBoxList", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Creates public support User Boxes with the AppReqCreateUserBox message.
    ''' </summary>
    ''' <param name="executedCount">Number of executions.</param>
    ''' <returns>True if successful, False if failed.</returns>
    ''' <remarks>
    ''' Data flow: Property (LockKey) => Property (m_targetDevice) => HTTP Request => Response => Store to Property (m_targetDevice).
    ''' </remarks>
    Public Function CreatePublicBoxForAbbr(ByRef executedCount As Integer, Optional dProgressValue As Double = 0) As Boolean
        ' Do nothing if Sparrow_1_2 + SFP Light
        If m_targetDevice.IsSparrow_1_2_SFP_Device Or m_targetDevice.IsSparrow_2_AIO_Device Then Return True
        ' These early returns happen before the Try, so executedCount keeps whatever value the
        ' caller passed in.
        If (Not isSupportAbbr()) Then
            Return True
        End If
        If (Not isSupportBox()) Then
            Return True
        End If

        ' Create data for the request.
        Dim data As String
        Dim recvdata As String
        Dim connectionid As Integer = 0
        Const TimeOutInMilliseconds As Integer = 1000
        Dim userBoxId As String = Nothing
        Dim abbr As CAbbr
        ' Copied to executedCount in the Finally block, so the caller learns how many boxes were
        ' created even when the loop stops on a rejection or an exception.
        Dim publicBoxCount As Integer = 0
        Try
            For idx As Integer = 0 To m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1
                abbr = m_targetDevice.DeviceData.Address.AbbrCollection.Item(idx)

                ' Only new entries (Appended) whose send mode targets a box get a public box.
                ' Other entries are skipped without progress or delay.
                If (abbr.EditFlag = EEditFlag.Appended AndAlso abbr.IsSendModeTypeBox) Then

                    ' Progress advances by dProgressValue for each qualifying entry. With the
                    ' default of 0 the event still fires but the value does not change.
                    m_ProgressValue += dProgressValue
                    RaiseProgressEvent(Me.m_ProgressValue)

                    ' Create data for the request.
                    ' operation
                    data = String.Format( _
                        "<AppReqCreateUserBox>" & _
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                        "<LockKey>{1}</LockKey>" & _
                        "<OwnerInfo><UserType>Public</UserType></OwnerInfo>" & _
                        "<CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition>" & _
                        "<BoxInfo>" & _
                        "<BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute>" & _
                        "<Name>{2}</Name>" & _
                        "<GenFormatAutoCnv>{4}</GenFormatAutoCnv>" & _
                        "<SmbEncryption>{5}</SmbEncryption>" & _
                        "</BoxInfo>" & _
                        "</AppReqCreateUserBox>", _
                        m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(abbr.SendConfiguration.AddressInfo.BoxMode.Name), CInt(abbr.AbbrNo), _
                        abbr.SendConfiguration.AddressInfo.BoxMode.GenFormatAutoCnv, abbr.SendConfiguration.AddressInfo.BoxMode.SmbEncryption)

                    ' Post request.
                    myLogger.XmlLog("CreatePublicBoxForAbbr_In", data)
                    ' The box name is passed through ToSafeHtml before being placed in the XML.
                    recvdata = m_Req.Request("AppReqCreateUserBox", connectionid, TimeOutInMilliseconds, data)
                    myLogger.XmlLog("CreatePublicBoxForAbbr_Out", recvdata)

                    ' Set the response for possible use in the upper layer.
                    m_Response = recvdata

                    ' Process the response 
                    If (CMessageUtility.IsAck(recvdata, m_MessageNamespace)) Then
                        ' Counted only after the device acknowledges the box.
                        publicBoxCount += 1
                        ' Store the User Box ID of the response.
                        userBoxId = CMessageUtility.ExtractBoxID(recvdata, m_MessageNamespace)

                        ' Set the ID in the model data.
                        abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = userBoxId
                        ' The ID from the reply is written into the entry's BoxMode before
                        ' logging, so the log shows the new ID.
                        Call log("CreatePublicBox", True, abbr.SendConfiguration.AddressInfo.BoxMode.BoxID)
                    Else
                        ' Terminate abnormally if NACK is notified as the result of request.
                        Try
                            ' A rejected box stops the whole loop. Boxes created earlier stay on
                            ' the device and remain counted in executedCount.
                            m_Fault = CMessageUtility.GetFault(recvdata, m_MessageNamespace)
                            Dim err As Boolean = GetOpenApiError()
                            If (m_Fault IsNot Nothing) Then
                                Dim errCode As String = m_Fault.detail.Result.ErrorDetails
                            End If
                        Catch
                        End Try
                        Call log("CreatePublicBox", False, abbr.SendConfiguration.AddressInfo.BoxMode.Name)
                        Return False
                    End If

                    ' The test uses the entry's position in the whole collection, not the number
                    ' of boxes created, so the 500 ms pause follows only qualifying entries at
                    ' index 0, 20, 40 and so on.
                    If idx Mod 20 = 0 Then
                        Thread.Sleep(500)
                    End If
                End If
            Next

            Return True
        Catch ex As Exception
            Call log("CreatePublicBox", False, "Exception")
            Return False
        Finally
            ' Runs on every exit from the Try, including returns and exceptions.
            executedCount = publicBoxCount
        End Try
    End Function

    ''' <summary>
    ''' Updates the Address Book TSI forward setting information.
    ''' </summary>
    ''' <returns>True if successful, False if failed.</returns>
    ''' <remarks>
    ''' Data flow: None.
    ''' </remarks>
    Public Function UpdateAbbrTsiForwardLinkInfo() As Boolean
        ' Works only on data already held in memory; no request is sent to the device.
        Try
            Dim tsi As CTsi = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi
            Dim forward As CForwarding = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Forwarding
            ' Only Registered entries are checked. The flags are only ever set to True here, so an
            ' entry already marked stays marked even when it is no longer linked.
            For Each ob As CAbbr In m_targetDevice.DeviceDataB02.Address.AbbrCollection
                If ob.EditFlag = EEditFlag.Registered Then
                    If tsi.IsLinkedToAbbr(ob.AbbrNo) Then
                        ob.IsLinkedToTsi = True
                    End If
                    If forward.IsLinkedToAbbr(ob.AbbrNo) Then
                        ob.IsLinkedToForward = True
                    End If
                End If
            Next
            ' Returns False only if reading the settings or the collection throws.
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

#Region "Auth Related"

    ''' <summary>
    ''' Returns a value indicating whether the Printer Job Mode in Auth Device Settings Conflicts with the Track Mode in the User Authentication settings.
    ''' </summary>
    ''' <returns>True if conflicting or False if not.</returns>
    Protected Function IsConflictPrinterJobModeAndTrackMode() As Boolean
        ' Condition: Printer Job Mode is enabled and Track Mode is enabled
        If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount Then
            'Mode = Track
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication Then
                'Track + UserAuth
                Return False
            Else
                'Track. OK!
                If Not isSupportAuthDevice() Then
                    'Not supported AuthDevice NW
                    Return False

                Else
                    'Supported AuthDevice NW
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                        'Conflicted
                        Return True
                    Else
                        'OK
                        'Check End
                        Return False
                    End If
                End If
            End If
        Else
            'OK
            Return False
        End If
    End Function
#End Region

#Region "Library Internal Functions"

    ''' <summary>
    ''' Gets a filepath for the attachment file in the working folder as a string.
    ''' </summary>
    ''' <param name="coreName">Prefix to precede the filepath name.</param>
    Private Function getAttachFileName(ByVal coreName As String) As String
        Return String.Format(m_DataFolder & "\{0}_{1}_{2}.txt", coreName, m_DeviceManagementInfo.HostAddress.Replace(".", "_"), m_rnd.Next())
    End Function
#End Region

#Region "Common Sequence Functions"
    ''' <summary>
    ''' Order matters here: the API version is fetched first, then the request object is
    ''' initialized, then the port fields are set, and only then is the connect request sent. When
    ''' one of the first two steps fails, m_LastErrorApi names that step.
    ''' </summary>
    Protected Function Connect(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        ' Get the OAP Version.
        If (Not GetOpenApiVersionByHttp()) Then
            m_LastErrorApi = "GetOpenApiVersionByHttp"
            Return False
        End If

        ' Initialize the Application Request.
        If (Not InitAppReq()) Then
            m_LastErrorApi = "InitAppReq"
            Return False
        End If
        ' Only the port field for the active mode is written; the other port value is left as it
        ' was.
        If Me.m_Ssl Then
            m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
            m_DeviceManagementInfo.OpenApiInfo.SslPort = Me.m_Port
        Else
            m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
            m_DeviceManagementInfo.OpenApiInfo.Port = Me.m_Port
        End If
        ' Create data for the request.
        Dim strData As String = String.Format("<AppReqConfirmConnect><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo></AppReqConfirmConnect>", _
                                              System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), 60)
        Dim strRecvData As String
        Dim connectionId As Integer = 0
        ' Connect and DisConnect pass a timeout of 0, while the data requests in this class pass
        ' 1000.
        Const TimeOutInMilliseconds As Integer = 0

        ' Post request.
        Try
            ' The logged copy replaces the password with asterisks, so the real password never
            ' reaches the log. The sent copy has the password escaped with SecurityElement.Escape
            ' for XML.
            myLogger.XmlLog("Connect_In", String.Format("<AppReqConfirmConnect><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo></AppReqConfirmConnect>", "********"))
            'AuthKey is not communicated with, so put blank and connect Me now.
            m_AuthKey = ""
            ' The auth key is cleared before this request, and nothing in this method stores a new
            ' one.
            strRecvData = m_Req.Request("AppReqConfirmConnect", connectionId, TimeOutInMilliseconds, strData)
            m_Response = strRecvData
            myLogger.XmlLog("Connect_Out", m_Response)


            ' Process the response.
            If (Not CMessageUtility.IsAck(strRecvData, m_MessageNamespace)) Then
                ' Get the fault from the response and store it.
                m_Fault = CMessageUtility.GetFault(strRecvData, m_MessageNamespace)
                Call GetOpenApiError()

                ' A rejected connect leaves the fault in m_Fault and returns False, with
                ' m_LastErrorApi left unchanged.
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the disconnect message before clearing m_AuthKey, so the request still carries the
    ''' key that was in use. Unlike Connect, it writes nothing to the XML log.
    ''' </summary>
    Protected Function DisConnect() As Boolean
        ' Create data for the request.
        Dim strData As String = String.Format("<AppReqDisconnect><OperatorInfo><AuthKey>{0}</AuthKey><UserType>Admin</UserType><Password>{1}</Password></OperatorInfo></AppReqDisconnect>", m_AuthKey, System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password))
        Dim strRecvData As String
        Dim connectionId As Integer = 0
        Const TimeOutInMilliseconds As Integer = 0

        ' Post  request.
        Try
            'AuthKey is not communicated with, so put blank and connect Me now.
            m_AuthKey = ""
            ' Clearing the key first means that m_AuthKey stays empty after this call, whatever
            ' the outcome.
            strRecvData = m_Req.Request("AppReqDisconnect", connectionId, TimeOutInMilliseconds, strData)
            m_Response = strRecvData

            ' Process the response.
            If (Not CMessageUtility.IsAck(strRecvData, m_MessageNamespace)) Then
                ' Get the fault from the response and store it.
                m_Fault = CMessageUtility.GetFault(strRecvData, m_MessageNamespace)
                Call GetOpenApiError()

                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Queues the authentication read steps by name in the order they should run and returns True.
    ''' The user and track collections are cleared now, at queue time, not when the queued steps
    ''' run.
    ''' </summary>
    Protected Function GetAuthData(ByRef appNameList As StringCollection) As Boolean

        appNameList.Add("GetAuthCapability")
        appNameList.Add("GetDevicePermanentSetting_Authentication")
        appNameList.Add("GetDevicePermanentSetting_AuthDevice")
        appNameList.Add("GetConfigFile")

        appNameList.Add("GetPublicUserAuthSetting")
        appNameList.Add("GetPanelPatternSetting")
        ' Cleared before "GetUserAuthSetting" is queued so that the later reads fill an empty
        ' collection.
        m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
        appNameList.Add("GetUserAuthSetting")
        appNameList.Add("GetUserCounter")

        ' Shared method
        appNameList.Add("GetUserAuthDataSelect")
        appNameList.Add("GetUserAuthDataSelectForCardType2")

        ' Cleared at the same point in the sequence as the track steps queued below.
        m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
        appNameList.Add("GetTrackSetting")
        appNameList.Add("GetTrackCounter")
        appNameList.Add("GetOperationLevelSetting")
        Return True
    End Function

    ''' <summary>
    ''' VLAN version of the queue: fewer steps, and it clears the VLAN user collection instead of
    ''' the main one.
    ''' </summary>
    Protected Function GetAuthDataVLAN(ByRef appNameList As StringCollection) As Boolean

        appNameList.Add("GetAuthCapabilityVLAN")
        appNameList.Add("GetDevicePermanentSetting_AuthenticationVLAN")
        appNameList.Add("GetDevicePermanentSetting_AuthDeviceVLAN")

        appNameList.Add("GetPublicUserAuthSettingVLAN")
        m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Clear()
        appNameList.Add("GetUserAuthSettingVLAN")
        appNameList.Add("GetUserCounterVLAN")
        Return True
    End Function

    ''' <summary>
    ''' Queues only step names and touches no device data. "GetDefault_Send" is the same step name
    ''' the non-VLAN address list uses.
    ''' </summary>
    Protected Function GetAddressDataVLAN(ByRef appNameList As StringCollection) As Boolean

        appNameList.Add("GetAbbrConfigurationVLAN")
        appNameList.Add("GetProgramPageNameVLAN")
        appNameList.Add("GetProgramKeyConfigurationVLAN")
        appNameList.Add("GetDefault_Send")
        appNameList.Add("GetAbbrVLAN")
        appNameList.Add("GetGroupAbbrVLAN")
        appNameList.Add("GetProgramKeyVLAN")
        appNameList.Add("GetAbbrSmimeVLAN")
        appNameList.Add("GetProgramKeySmimeVLAN")
        Return True
    End Function

    ''' <summary>
    ''' Runs the authentication reads in a fixed order and returns False at the first failure. Only
    ''' the two counter reads set LastError; the other failures leave it as the failing step set it.
    ''' </summary>
    Protected Function GetAuthData() As Boolean

        If (Not GetAuthCapability()) Then
            Return False
        End If

        If (Not GetDevicePermanentSetting_Authentication()) Then
            Return False
        End If

        If (Not GetDevicePermanentSetting_AuthDevice()) Then
            Return False
        End If

        ' Get each config file
        If (Not GetConfigFile()) Then
            Return False
        End If

        If (Not GetPublicUserAuthSetting()) Then
            Return False
        End If

        ' Cleared just before the user settings are read so that the read starts from an empty
        ' collection.
        m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
        If (Not GetUserAuthSetting()) Then
            Return False
        End If

        If (Not GetUserCounter()) Then
            Me.LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
            Return False
        End If

        ' With multiple card types enabled, PKI-mode devices skip the user data read. Other
        ' devices read one package per enabled card type when the package API is listed, or fall
        ' back to GetUserAuthData. Without multiple card types, both select reads run.
        If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.IsMultiCardTypeSelectEnable Then
            'CardType 1+2
            If IsPKIModeDev() Then
                'do not call AppReqGetUserAuthDataSelect
            Else
                'NO PKI Mode Device
                If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
                    'Package API supported + MultipleCards
                    Dim cardTypeList As CEnableCardType
                    ' One package read per enabled card type; the first failure stops the whole
                    ' read.
                    For Each cardTypeList In m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                        If (Not GetPackageUserAuthDataForMultipleCards(cardTypeList.CardType)) Then
                            Return False
                        End If
                    Next
                Else
                    'MultipleCards without package API
                    If (Not GetUserAuthData()) Then
                        ' Used when multiple card types are enabled but the package API is missing
                        ' from m_SupportApiList.
                        Return False
                    End If
                End If
            End If 'PKI
        Else
            ' Both select reads must succeed, in this order.
            If (Not GetUserAuthDataSelect()) Then
                Return False
            End If
            If (Not GetUserAuthDataSelectForCardType2()) Then
                Return False
            End If
        End If

        'Get track data
        m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
        ' The track collection was cleared just above so the track read starts from empty.
        If (Not GetTrackSetting()) Then
            Return False
        End If
        If (Not GetTrackCounter()) Then
            Me.LastError = ESDKLIBERROR.GETAUTH_TRACK_COUNTER
            Return False
        End If

        'Get Auth.OperationLevel
        If (Not GetOperationLevelSetting()) Then
            Return False
        End If
        ' Runs only after every read above has succeeded.
        UpdateCardTypeForMnvZeus5th(m_targetDevice.IsVLANEnable)

        ' Get success, so it is true.
        Return True
    End Function

    ''' <summary>
    ''' Mixes queuing with immediate work: the admin permanent settings and network settings are
    ''' read right away unless already read. A failure there sets LastError and returns False, with
    ''' "GetAbbrConfiguration" already queued.
    ''' </summary>
    Protected Function GetAddressData(ByRef appNameList As StringCollection) As Boolean
        appNameList.Add("GetAbbrConfiguration")

        ' Get tsi
        If Not m_IsReadedAdminSet AndAlso (Not GetAdminPermanentSetting()) Then
            ' The check is skipped once m_IsReadedAdminSet is set, so the settings are not read
            ' twice.
            Me.LastError = ESDKLIBERROR.GET_OPTION
            Return False
        End If

        ' This read is skipped when m_IsReadedNetWorkSet is already set.
        If Not m_IsReadedNetWorkSet AndAlso (Not GetNetworkSetting(appNameList)) Then
            Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
            Return False
        End If


        ' The remaining address, key, certificate and scan-related steps are queued after the
        ' settings checks pass.
        appNameList.Add("GetProgramPageName")
        appNameList.Add("GetProgramKeyConfiguration")
        appNameList.Add("GetDefault_Send")
        appNameList.Add("GetAbbr")
        appNameList.Add("GetGroupAbbr")
        appNameList.Add("GetProgramKey")
        appNameList.Add("GetAbbrSmime")
        appNameList.Add("GetProgramKeySmime")
        appNameList.Add("GetAbbrPhoto")

        appNameList.Add("GetDevicePermanentSetting_Scan")
        appNameList.Add("GetDevicePermanentSetting_FileListStamp")
        appNameList.Add("GetDevicePermanentSetting_HeaderFooterInf")
        appNameList.Add("GetExternalCertificateInfo")
        appNameList.Add("GetExternalCertificateDetails")

        ' Returns True once everything is queued; the queued steps have not run yet.
        Return True
    End Function

#End Region

End Class
End Namespace
