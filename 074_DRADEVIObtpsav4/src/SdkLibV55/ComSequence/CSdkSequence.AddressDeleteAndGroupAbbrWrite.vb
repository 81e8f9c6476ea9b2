' Deletes and registers group abbreviations, program keys, S/MIME settings and abbreviations on
' the target device by sending XML requests through m_Req. Every request carries m_AuthKey and
' m_LockKey, is logged with the key masked by MaskAuthKeyForLog, and is judged by
' CMessageUtility.IsAck. On a negative reply the method stores the parsed fault in m_Fault, calls
' GetOpenApiError and logs the failure, and m_Response is left holding the raw reply of the latest
' request. The package methods serialize a CAppReqSetPackageData, write a CSV attachment to a
' temporary file, send both, and delete the file on every exit. WriteGroupAbbrByPackage sends with
' StartFlag Off under a freshly incremented m_FileID and records its alias data under that ID,
' while WriteStartByPackage sends StartFlag On with FILEID_LAST.
Imports System.IO
Imports System.Xml

Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV55.FileSystem
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Data.Fields
Imports System.Collections


Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.SdkLibV55
Imports System.IO.File

Imports DRADEVIO.OpenAPISDK.OpenApi
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.OpenApiData.AppV1
Imports DRADEVIO.OpenAPISDK.BaseLayer.OpenApiData.Data
Imports DRADEVIO.OpenAPISDK.BaseLayer.OpenApiData
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Utility

Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.Utility.Message.CAppReqCreateResourceUpload
Imports System.Runtime.Serialization.Formatters.Binary
Namespace SdkLibV55.ComSequence

    Partial Public MustInherit Class CSdkSequence

        '--------------------------------------------------------------------------------
        'bufferファイルID
        '

        Public Function DeleteGroupAbbr(ByVal grpList As CGroupAbbrCollection) As Boolean
            ' When abbreviations are not supported the method reports success without contacting
            ' the device, so a caller's sequence carries on. The check is isSupportAbbr, not
            ' isSupportGroupAbbr.
            If isSupportAbbr() = False Then Return True

            Dim bApiExSts As Boolean = False
            Dim bApiExAsync As Boolean = True
            ' Every Request call in this method passes these two values, with iApiExTimeOut as the
            ' second argument and iHttpTimeOut as the third.
            Dim iHttpTimeOut As Integer = 1000
            Dim iApiExTimeOut As Integer = 0


            Dim iIdx As Integer = 0
            ' This line is outside the Try, so a Nothing list raises to the caller instead of
            ' returning False. An empty list makes the loop run from 0 to -1, so no request is
            ' sent and True is returned.
            Dim iNumOfGrp As Integer = grpList.Count()
            Dim sItem As String
            Dim sProgMsg As String = CResourceUtility.GetResourceMessage("DeleteGroupAbbrMsg")
            ' The progress text is the resource message followed by "index/total". For example,
            ' the second of 3 groups shows the message and then "2/3".
            sItem = "/" & iNumOfGrp

            Try
                Dim iCnt As Integer = 0

                For iIdx = 0 To grpList.Count - 1
                    ' A status event is raised before each request, so a listener sees the item
                    ' currently being deleted even if that item then fails.
                    RaiseEvent NowExcutingStatus(sProgMsg & (iIdx + 1) & sItem)

                    Dim info As CGroupAbbr = grpList(iIdx)

                    '削除
                    Dim sReqBody As String = String.Format("<AppReqDeleteGroupAbbr>" _
                            & "<OperatorInfo>" _
                            & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                            & "<LockKey>{1}</LockKey>" _
                            & "<AllItem>false</AllItem>" _
                            & "<AddressKind>Public</AddressKind>" _
                            & "<GroupAbbrNo>{2}</GroupAbbrNo>" _
                            & "</AppReqDeleteGroupAbbr>" _
                            , Me.m_AuthKey, Me.m_LockKey, info.GroupAbbrNo)
                    ' The request deletes one group per call, because AllItem is false and only
                    ' this entry's GroupAbbrNo is given, with AddressKind fixed to Public. Only
                    ' the outgoing body is masked; the reply is logged as received.
                    myLogger.XmlLog("DeleteGroupAbbr_In", MaskAuthKeyForLog(sReqBody))
                    Dim sRes As String = Me.m_Req.Request("AppReqDeleteGroupAbbr", iApiExTimeOut, iHttpTimeOut, sReqBody)
                    myLogger.XmlLog("DeleteGroupAbbr_Out", sRes)
                    ' The reply is kept on the instance even on success, so after the loop
                    ' m_Response holds the last item's reply.
                    Me.m_Response = sRes

                    ' The loop stops at the first negative reply. With 5 groups where the third
                    ' fails, the first two are already deleted, the last two are never sent, and
                    ' False is returned with m_Fault describing the third.
                    If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                        iCnt += 1
                        log("DeleteGroupAbbr", True, info.GroupAbbrNo)
                    Else
                        m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                        GetOpenApiError()

                        log("DeleteGroupAbbr", False, info.GroupAbbrNo)
                        Return False
                    End If

                Next

                Return True
            Catch ex As Exception
                ' Any exception, whether from building, sending or parsing, is logged with
                ' "Exception" in place of a group number and turned into False. Deletions already
                ' acknowledged are not undone.
                log("DeleteGroupAbbr", False, "Exception")
                Return False

            End Try

        End Function

        Public Function DeleteProgramKey(ByVal pgList As CProgramKeyCollection) As Boolean

            ' Gated on isSupportProgramKey, so devices without program keys report success and
            ' receive nothing.
            If isSupportProgramKey() = False Then Return True

            Dim bApiExSts As Boolean = False
            Dim bApiExAsync As Boolean = True
            Dim iHttpTimeOut As Integer = 1000
            Dim iApiExTimeOut As Integer = 0


            Dim iIdx As Integer = 0
            Dim iNumOfKey As Integer = pgList.Count()
            Dim sItem As String
            Dim sProgMsg As String = CResourceUtility.GetResourceMessage("DeleteProgramKeyMsg")
            ' Built as "/" plus the total, the same way as in DeleteGroupAbbr. Five keys give
            ' status texts ending "1/5" through "5/5".
            sItem = "/" & iNumOfKey

            Try
                Dim iCnt As Integer = 0

                For iIdx = 0 To pgList.Count - 1
                    RaiseEvent NowExcutingStatus(sProgMsg & (iIdx + 1) & sItem)

                    Dim info As CProgramKey = pgList.Item(iIdx)

                    '削除
                    Dim sReqBody As String = String.Format("<AppReqDeleteProgramKey>" _
                            & "<RequestItem>ProgramKey</RequestItem>" _
                            & "<OperatorInfo>" _
                            & "<AuthKey>{0}</AuthKey>" _
                            & "</OperatorInfo>" _
                            & "<LockKey>{1}</LockKey>" _
                            & "<AllItem>false</AllItem>" _
                            & "<KeyNo>{2}</KeyNo>" _
                            & "</AppReqDeleteProgramKey>" _
                            , Me.m_AuthKey, Me.m_LockKey, info.KeyNo)
                    ' The body names RequestItem ProgramKey and deletes the single KeyNo of this
                    ' entry. The masked copy is what reaches the log.
                    myLogger.XmlLog("DeleteProgramKey_In", MaskAuthKeyForLog(sReqBody))
                    Dim sRes As String = Me.m_Req.Request("AppReqDeleteProgramKey", iApiExTimeOut, iHttpTimeOut, sReqBody)
                    myLogger.XmlLog("DeleteProgramKey_Out", sRes)
                    Me.m_Response = sRes

                    ' Same stop-at-first-failure rule as DeleteGroupAbbr: keys earlier in the list
                    ' stay deleted, and later keys are skipped once one is rejected.
                    If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                        iCnt += 1
                        log("DeleteProgramKey", True, info.KeyNo)
                    Else
                        m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                        GetOpenApiError()

                        log("DeleteProgramKey", False, info.KeyNo)
                        Return False
                    End If

                Next

                Return True
            Catch ex As Exception
                ' Any exception is logged and returned as False, leaving the keys deleted so far
                ' in place.
                log("DeleteProgramKey", False, "Exception")
                Return False

            End Try

        End Function

        Public Function DeleteAbbrSmime(ByVal smimeDataList As CSMimeSettingList) As Boolean

            ' Both abbreviation support and S/MIME deletion support are required. If either is
            ' missing, True is returned and no request or event is raised.
            If isSupportAbbr() = False Then Return True
            If isSupportDeleteSmime() = False Then Return True

            ' A Nothing or empty list also counts as success, and these checks run before any
            ' status or progress event.
            If (smimeDataList Is Nothing) Then
                Return True
            End If

            If (smimeDataList.Count = 0) Then
                Return True
            End If

            Dim bApiExSts As Boolean = False
            Dim bApiExAsync As Boolean = True
            Dim iHttpTimeOut As Integer = 1000
            Dim iApiExTimeOut As Integer = 0

            Dim iIdx As Integer = 0
            Dim iNumOfAbbr As Integer = smimeDataList.Count()
            Dim sItem As String
            Dim sProgMsg As String = CResourceUtility.GetResourceMessage("DeleteSMimeMsg")
            sItem = "/" & iNumOfAbbr

            Dim smimeData As CSMimeSetting

            Try
                Dim iCnt As Integer = 0

                For iIdx = 0 To smimeDataList.Count - 1
                    RaiseEvent NowExcutingStatus(sProgMsg & (iIdx + 1) & sItem)

                    smimeData = smimeDataList(iIdx)

                    ' The progress event is raised with m_ProgressValue on every item. This method
                    ' never changes that value, so listeners get the same number once per entry.
                    RaiseProgressEvent(m_ProgressValue)

                    Dim sReqBody As String
                    ' Each request identifies the S/MIME setting by the pair AddressType and
                    ' AddressNo taken from the list entry.
                    sReqBody = String.Format("<AppReqDeleteSMime>" _
                        + "<OperatorInfo>" _
                        + "<AuthKey>{0}</AuthKey>" _
                        + "</OperatorInfo>" _
                        + "<LockKey>{1}</LockKey>" _
                        + "<AddressType>{2}</AddressType>" _
                        + "<AddressNo>{3}</AddressNo>" _
                        + "</AppReqDeleteSMime>" _
                        , Me.m_AuthKey, _
                        Me.m_LockKey, _
                        smimeData.AddressType, _
                        smimeData.AddressNo _
                        )
                    myLogger.XmlLog("DeleteAbbrSmime_In", MaskAuthKeyForLog(sReqBody))
                    Dim sRes As String
                    sRes = Me.m_Req.Request("AppReqDeleteSMime", iApiExTimeOut, iHttpTimeOut, sReqBody)
                    myLogger.XmlLog("DeleteAbbrSmime_Out", sRes)
                    Me.m_Response = sRes

                    ' The first rejected entry ends the loop with False, after the fault has been
                    ' captured. Entries before it remain deleted.
                    If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                        iCnt += 1
                        log("Delete_SMIME", True, smimeData.AddressNo)
                    Else
                        m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                        GetOpenApiError()

                        log("Delete_SMIME", False, smimeData.AddressNo)
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                ' Unlike the other delete methods, an exception here returns False without writing
                ' a log entry.
                Return False
            Finally
                ' The Finally clears the loop variable whether the method returns normally, on a
                ' fault, or after an exception.
                smimeData = Nothing
            End Try

        End Function

        Public Function DeleteAbbrAll() As Boolean

            ' This is a single request with AllItem true, so every abbreviation is removed in one
            ' call, with no per-item progress events and no item numbers.
            If isSupportAbbr() = False Then Return True

            Dim iHttpTimeOut As Integer = 1000
            Dim iApiExTimeOut As Integer = 0

            Try
                '削除
                Dim sReqBody As String = String.Format("<AppReqDeleteAbbr>" _
                        & "<OperatorInfo>" _
                        & "<AuthKey>{0}</AuthKey>" _
                        & "</OperatorInfo>" _
                        & "<LockKey>{1}</LockKey>" _
                        & "<AllItem>true</AllItem>" _
                        & "</AppReqDeleteAbbr>" _
                        , Me.m_AuthKey, Me.m_LockKey)
                myLogger.XmlLog("DeleteAbbrAll_In", MaskAuthKeyForLog(sReqBody))
                Dim sRes As String = Me.m_Req.Request("AppReqDeleteAbbr", iApiExTimeOut, iHttpTimeOut, sReqBody)
                myLogger.XmlLog("DeleteAbbrAll_Out", sRes)
                Me.m_Response = sRes

                If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                    ' One acknowledgement covers the whole deletion. No count is available here,
                    ' so the log entry carries no item detail.
                    log("DeleteAbbrAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                    GetOpenApiError()

                    log("DeleteAbbrAll", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions and negative replies produce the same log entry and the same False
                ' result.
                log("DeleteAbbrAll", False)
                Return False
            End Try

        End Function

        Public Function DeleteGroupAbbrAll() As Boolean

            ' This is gated on isSupportGroupAbbr, whereas DeleteGroupAbbr, which deletes by
            ' number, checks isSupportAbbr.
            If isSupportGroupAbbr() = False Then Return True

            Dim iHttpTimeOut As Integer = 1000
            Dim iApiExTimeOut As Integer = 0

            Try
                '削除
                Dim sReqBody As String = String.Format("<AppReqDeleteGroupAbbr>" _
                        & "<OperatorInfo>" _
                        & "<AuthKey>{0}</AuthKey>" _
                        & "</OperatorInfo>" _
                        & "<LockKey>{1}</LockKey>" _
                        & "<AllItem>true</AllItem>" _
                        & "</AppReqDeleteGroupAbbr>" _
                        , Me.m_AuthKey, Me.m_LockKey)
                myLogger.XmlLog("DeleteGroupAbbrAll_In", MaskAuthKeyForLog(sReqBody))
                ' The operation name matches the per-item delete, and only AllItem true and the
                ' missing GroupAbbrNo make it clear every group.
                Dim sRes As String = Me.m_Req.Request("AppReqDeleteGroupAbbr", iApiExTimeOut, iHttpTimeOut, sReqBody)
                myLogger.XmlLog("DeleteGroupAbbrAll_Out", sRes)
                Me.m_Response = sRes

                If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                    log("DeleteGroupAbbrAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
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

        Public Function DeleteProgramKeyAll() As Boolean

            ' Same program-key support check as DeleteProgramKey. With no support, nothing is
            ' deleted and True is returned.
            If isSupportProgramKey() = False Then Return True

            Dim iHttpTimeOut As Integer = 1000
            Dim iApiExTimeOut As Integer = 0

            Try
                '削除
                Dim sReqBody As String = String.Format("<AppReqDeleteProgramKey>" _
                        & "<RequestItem>ProgramKey</RequestItem>" _
                        & "<OperatorInfo>" _
                        & "<AuthKey>{0}</AuthKey>" _
                        & "</OperatorInfo>" _
                        & "<LockKey>{1}</LockKey>" _
                        & "<AllItem>true</AllItem>" _
                        & "</AppReqDeleteProgramKey>" _
                        , Me.m_AuthKey, Me.m_LockKey)
                myLogger.XmlLog("DeleteProgramKeyAll_In", MaskAuthKeyForLog(sReqBody))
                ' This sends the all-items form of the program-key delete. RequestItem is still
                ' ProgramKey, but no KeyNo is given.
                Dim sRes As String = Me.m_Req.Request("AppReqDeleteProgramKey", iApiExTimeOut, iHttpTimeOut, sReqBody)
                myLogger.XmlLog("DeleteProgramKeyAll_Out", sRes)
                Me.m_Response = sRes

                If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                    log("DeleteProgramKeyAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                    GetOpenApiError()

                    log("DeleteProgramKeyAll", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' An exception is logged the same way as a rejected request and returns False.
                log("DeleteProgramKeyAll", False)
                Return False
            End Try
        End Function

        Public Function WriteGroupAbbrForUpdate(ByVal grpList As CGroupAbbrCollection) As Boolean

            ' Without group abbreviation support, updates are reported as successful and nothing
            ' is sent.
            If isSupportGroupAbbr() = False Then Return True

            Dim bApiExAsync As Boolean = False
            Dim bApiHasKey As Boolean = True

            Dim iHttpTimeOut As Integer = 1000
            Dim iApiExTimeOut As Integer = 0

            Dim info As CGroupAbbr

            Dim sReqBaseUrl As String = ""

            Dim iSuccessCnt As Integer = 0
            Dim iFailureCnt As Integer = 0

            Try
                For iIdx As Integer = 0 To grpList.Count - 1

                    info = grpList(iIdx)
                    ' Only entries whose EditFlag is Modified are sent. New, unchanged or other
                    ' entries are passed over, so a list with no modified groups sends nothing and
                    ' returns True.
                    If info.EditFlag <> CEnumDefine.EEditFlag.Modified Then Continue For

                    iFailureCnt += 1

                    ' GetGroupAbbrMessage produces the group's XML fragment, which is placed
                    ' verbatim at position {4} inside AppReqSetGroupAbbr.
                    sReqBaseUrl = CMessageUtility.GetGroupAbbrMessage(info, m_MessageNamespace)

                    ' An empty SendGroup element is stripped from the fragment, so the update
                    ' request carries no SendGroup element when the group has none.
                    sReqBaseUrl = sReqBaseUrl.Replace("<SendGroup />", "")

                    '登録
                    Dim sReqBody As String = String.Format("<AppReqSetGroupAbbr>" &
                                                           "<OperatorInfo>" &
                                                           "<AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                           "<CreateCondition>" &
                                                           "<Auto>{1}</Auto>" &
                                                           "<OverWrite>{2}</OverWrite>" &
                                                           "</CreateCondition>" &
                                                           "<LockKey>{3}</LockKey>" &
                                                           "{4}</AppReqSetGroupAbbr>",
                                                            Me.m_AuthKey,
                                                            bApiExAsync.ToString().ToLower,
                                                            bApiHasKey.ToString().ToLower,
                                                            Me.m_LockKey,
                                                            sReqBaseUrl
                                                           )
                    myLogger.XmlLog("WriteGroupAbbrForUpdate_In", MaskAuthKeyForLog(sReqBody))
                    Dim sRes As String = m_Req.Request("AppReqSetGroupAbbr", iApiExTimeOut, iHttpTimeOut, sReqBody)
                    myLogger.XmlLog("WriteGroupAbbrForUpdate_Out", sRes)
                    Me.m_Response = sRes

                    ' A rejected update does not stop the loop. The next modified group is still
                    ' sent, and the method returns True after the loop whatever the individual
                    ' replies were; only an exception yields False.
                    If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                        iSuccessCnt += 1
                        log("RegistGroupAbbr", True, info.Name)

                    Else
                        ' Parsing the fault and reading the API error are wrapped separately, so
                        ' an unreadable reply cannot escape to the outer Catch and end the loop.
                        Try
                            m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                            GetOpenApiError()

                        Catch ex As Exception

                        End Try

                        Dim errorDetail As String = ""
                        ' The error detail is read only when a fault object exists, which avoids a
                        ' null reference when GetFault produced nothing.
                        If Not m_Fault Is Nothing Then
                            errorDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("RegistGroupAbbr", False, info.Name)

                    End If

                Next

                Return True
            Catch ex As Exception
                Return False
            Finally
                info = Nothing
            End Try

        End Function

        Public Function RegistGroupAbbr(ByVal grpList As CGroupAbbrCollection) As Boolean

            ' Same support gate as WriteGroupAbbrForUpdate, so unsupported devices get no
            ' registration requests.
            If isSupportGroupAbbr() = False Then Return True

            Dim bApiExAsync As Boolean = False
            Dim bApiHasKey As Boolean = True

            Dim iHttpTimeOut As Integer = 1000
            Dim iApiExTimeOut As Integer = 0

            Dim sReqBaseUrl As String = ""

            Dim iNumOfGrp As Integer = grpList.Count
            Dim sItem As String
            Dim sProgMsg As String = CResourceUtility.GetResourceMessage("SetGroupAbbrMsg")
            sItem = "/" & iNumOfGrp

            Dim iSuccessCnt As Integer = 0
            Dim iFailureCnt As Integer = 0

            Dim info As CGroupAbbr

            Try
                ' Every entry is registered regardless of EditFlag, and the fragment keeps any
                ' SendGroup element. Both differ from WriteGroupAbbrForUpdate.
                For iIdx As Integer = 0 To grpList.Count - 1
                    ' Status text is "message n/total", counted over the whole list because
                    ' nothing is skipped.
                    RaiseEvent NowExcutingStatus(sProgMsg & (iIdx + 1) & sItem)

                    info = grpList(iIdx)

                    iFailureCnt += 1

                    sReqBaseUrl = CMessageUtility.GetGroupAbbrMessage(info, m_MessageNamespace)

                    '登録
                    Dim sReqBody As String = String.Format("<AppReqSetGroupAbbr>" &
                                                           "<OperatorInfo>" &
                                                           "<AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                           "<CreateCondition>" &
                                                           "<Auto>{1}</Auto>" &
                                                           "<OverWrite>{2}</OverWrite>" &
                                                           "</CreateCondition>" &
                                                           "<LockKey>{3}</LockKey>" &
                                                           "{4}</AppReqSetGroupAbbr>",
                                                            Me.m_AuthKey,
                                                            bApiExAsync.ToString().ToLower,
                                                            bApiHasKey.ToString().ToLower,
                                                            Me.m_LockKey,
                                                            sReqBaseUrl
                                                           )
                    myLogger.XmlLog("RegistGroupAbbr_In", MaskAuthKeyForLog(sReqBody))
                    Dim sRes As String = m_Req.Request("AppReqSetGroupAbbr", iApiExTimeOut, iHttpTimeOut, sReqBody)
                    myLogger.XmlLog("RegistGroupAbbr_Out", sRes)
                    Me.m_Response = sRes

                    ' Unlike the update path, the first rejected group ends the method with False.
                    ' Groups registered before it stay on the device.
                    If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                        iSuccessCnt += 1
                        log("RegistGroupAbbr", True, info.Name)

                    Else
                        Try
                            m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                            GetOpenApiError()

                        Catch ex As Exception

                        End Try

                        Dim errorDetail As String = ""
                        If Not m_Fault Is Nothing Then
                            errorDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("RegistGroupAbbr", False, info.Name)
                        Return False
                    End If

                Next

                Return True
            Catch ex As Exception
                ' An exception returns False without a log entry, and the Finally then clears the
                ' loop variable.
                Return False
            Finally
                info = Nothing
            End Try

        End Function

        Public Function WriteGroupAbbrByPackage() As Boolean

            ' Without group abbreviation support, no package file is created and True is returned.
            If isSupportGroupAbbr() = False Then Return True

            Dim iHttpTimeOut As Integer = 1000
            Dim iApiExTimeOut As Integer = 0
            Dim iPkgNumOfGrp As Integer = 0
            Dim iFailureCnt As Integer = 0
            Dim bIsLastFlag As Boolean = True

            Dim pkgData As New CAppReqSetPackageData()

            ' The CSV attachment is written to this path. The Finally block deletes it on every
            ' exit, including the early return when there is nothing to send.
            Dim filePath As String = getAttachFileName("tmppkgg0")
            'エイリアスデータ
            Dim aliasHash As Hashtable = New Hashtable()
            ' aliasHash is filled by MakeGroupAbbrPackageData. aliasData wraps it under the key
            ' "SetGroupAbbrMsg" before it is filed under the package's file ID.
            Dim aliasData As Hashtable = New Hashtable()

            Try
                '管理者パスワード設定
                pkgData.OperatorInfo.AuthKey = m_AuthKey
                pkgData.LockKey = m_LockKey

                pkgData.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr

                ' Reporting is switched on and addressed to this instance's m_MyAddress and
                ' m_CurrentCallbackPort.
                pkgData.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                pkgData.ReportInfo.Address = Me.m_MyAddress
                pkgData.ReportInfo.PortNo = Me.m_CurrentCallbackPort

                pkgData.Operation = CAppReqSetPackageData.OperationEnum.Add

                pkgData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv

                ' StartFlag Off sends the data without the start marker. WriteStartByPackage sends
                ' the same kind of request with StartFlag On.
                pkgData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' m_FileID is incremented before use, so each package call gets a new ID. If
                ' m_FileID was 3, this package is sent as 4, and its alias data is stored under
                ' key 4.
                Me.m_FileID += 1
                pkgData.FileID = Me.m_FileID

                ' The request XML is serialized before the CSV is produced, because it depends
                ' only on pkgData and not on the file's content.
                Dim sReqURL As String = CXmlSerializeUtility.GetSerializedXml(pkgData, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                ' The CSV of the target device's GroupAbbrCollection is written to filePath, with
                ' the OAP version and product name passed along, and aliasHash is filled for the
                ' groups written.
                CMessageUtility.MakeGroupAbbrPackageData(
                                                   m_OapVersion.Major.ToString,
                                                   m_OapVersion.Minor.ToString,
                                                   m_ProductName,
                                                   filePath,
                                                   Me.m_targetDevice.DeviceData.Address.GroupAbbrCollection,
                                                  aliasHash)

                ' When no alias entries result, nothing is sent and True is returned. m_FileID has
                ' still advanced by one in that case.
                If aliasHash Is Nothing OrElse
                    aliasHash.Count = 0 Then
                    Return True
                End If

                myLogger.XmlLog("WriteGroupAbbrByPackage_In", MaskAuthKeyForLog(sReqURL))
                ' The request goes out with filePath as its attachment and bIsLastFlag True, so
                ' the whole CSV is sent in this single call.
                Dim sRes As String = Me.m_Req.Request("AppReqSetPackageData", iApiExTimeOut, iHttpTimeOut, sReqURL, filePath, bIsLastFlag)
                myLogger.XmlLog("WriteGroupAbbrByPackage_Out", sRes)
                Me.m_Response = sRes
                ' The attachment's path is logged after sending, while the file still exists.
                myLogger.log(filePath, "WriteGroupAbbrByPackage_AttachmentFile", "")

                aliasData.Add("SetGroupAbbrMsg", aliasHash)
                ' The alias data is filed under the current m_FileID before the acknowledgement is
                ' checked, so it is recorded even when the device rejects the package.
                Me.m_HashTableFileID.Item(m_FileID) = aliasData

                If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("GroupAbbr"))
                Else
                    m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                    GetOpenApiError()

                    log("SetPackageData", False, GetMessageResource("GroupAbbr"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions, for example from building the CSV or from the request, return False
                ' without logging. The temporary file is still removed below.
                Return False
            Finally
                ' The existence check lets this cleanup run safely when an exception came before
                ' the file was created.
                If File.Exists(filePath) Then
                    File.Delete(filePath)
                End If
            End Try

        End Function

        ''' <summary>
        ''' No support check is made here, so the start request is sent whatever the device's group
        ''' abbreviation support.
        ''' </summary>
        Public Function WriteStartByPackage() As Boolean

            Dim iHttpTimeOut As Integer = 1000
            Dim iApiExTimeOut As Integer = 0
            Dim iPkgNumOfGrp As Integer = 0
            Dim iFailureCnt As Integer = 0
            Dim bIsLastFlag As Boolean = True

            Dim pkgData As New CAppReqSetPackageData()

            Dim filePath As String = getAttachFileName("tmppkgs0")
            Dim sProgMesg As String = CResourceUtility.GetResourceMessage("SetPackageDataStartWrite")

            ' aliasHash starts as Nothing and is only passed to MakeGroupAbbrPackageData. Its
            ' content is not used afterwards.
            Dim aliasHash As Hashtable = Nothing

            Try
                '管理者パスワード設定
                pkgData.OperatorInfo.AuthKey = m_AuthKey
                pkgData.LockKey = m_LockKey

                pkgData.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr

                pkgData.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                pkgData.ReportInfo.Address = Me.m_MyAddress
                pkgData.ReportInfo.PortNo = Me.m_CurrentCallbackPort

                pkgData.Operation = CAppReqSetPackageData.OperationEnum.Add

                pkgData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv

                ' StartFlag On with FileID set to FILEID_LAST marks this request as the start of
                ' writing, instead of one data file in a numbered series.
                pkgData.StartFlag = CAppReqSetPackageData.StartFlagEnum.[On]

                pkgData.FileID = FILEID_LAST

                Dim sReqURL As String = CXmlSerializeUtility.GetSerializedXml(pkgData, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                '書き込み開始
                CMessageUtility.MakeGroupAbbrPackageData(
                                                   m_OapVersion.Major.ToString,
                                                   m_OapVersion.Minor.ToString,
                                                   m_ProductName,
                                                   filePath,
                                                   New CGroupAbbrCollection(),
                                                   aliasHash)

                ' The status event is raised just before sending, after the request XML and file
                ' are ready.
                RaiseEvent NowExcutingStatus(sProgMesg)

                myLogger.XmlLog("WriteStartByPackage_In", MaskAuthKeyForLog(sReqURL))
                Dim sRes As String = Me.m_Req.Request("AppReqSetPackageData", iApiExTimeOut, iHttpTimeOut, sReqURL, filePath, bIsLastFlag)
                myLogger.XmlLog("WriteStartByPackage_Out", sRes)
                Me.m_Response = sRes
                myLogger.log(filePath, "WriteStartByPackage_AttachmentFile", "")

                ' A rejected start request is logged and returns False, and the captured fault is
                ' left in m_Fault.
                If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                    log("SetPackageDataStartWrite", True)
                Else
                    m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                    GetOpenApiError()

                    log("SetPackageDataStartWrite", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' As in WriteGroupAbbrByPackage, the temporary attachment is deleted on success,
                ' rejection and exception.
                If File.Exists(filePath) Then
                    File.Delete(filePath)
                End If
            End Try

        End Function

        ''' <summary>
        ''' Every occurrence of the auth key in the text is replaced with a fixed mask of eight
        ''' asterisks, including occurrences outside the AuthKey element. Empty input is returned as
        ''' is. When there is no key, masking is skipped, since String.Replace rejects an empty
        ''' search string.
        ''' </summary>
        Private Function MaskAuthKeyForLog(ByVal xml As String) As String
            If String.IsNullOrEmpty(xml) OrElse String.IsNullOrEmpty(Me.m_AuthKey) Then Return xml
            Return xml.Replace(Me.m_AuthKey, "********")
        End Function

    End Class

End Namespace
