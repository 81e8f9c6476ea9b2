' Reads address-book data from the device through OpenAPI XML requests into
' m_targetDevice.DeviceDataB02, and reads or writes the device's permanent authentication setting.
' Every method builds an XML request that carries m_AuthKey and logs it through MaskKeysForLog. It
' then sends the request with m_Req.Request, keeps the raw reply in m_Response and checks it with
' CMessageUtility.IsAck. On a negative reply m_Fault is filled from GetFault and GetOpenApiError
' runs before False is returned, and any exception is caught and turned into False. List readers
' page through the device with OffsetList ranges and stop at a short page, while the
' ForEntryConfirm variants ask for one entry only. The S/MIME and photo readers walk entries
' already held in AbbrCollection or ProgramKeyCollection, so those collections must be filled
' first; GetProgramKey is the method here that fills ProgramKeyCollection.
Imports System.IO
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger

Namespace SdkLibV71.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Member"

#Region "Data Member"


#End Region
#End Region


#Region "GetDevice B02"

        ''' <summary>
        ''' Fetches S/MIME data for each CAbbr entry in AbbrCollection whose
        ''' AddressInfo.IsSmimeExist is set. It sends one AppReqGetSMime request with AddressType
        ''' Abbr per entry and passes each reply and its temporary attachment path to
        ''' CMessageUtility.SetAbbrSmime. The first failing entry stops the loop with False, and
        ''' entries processed before it keep what SetAbbrSmime stored on them.
        ''' </summary>
        Public Function GetAbbrSmime() As Boolean
            ' When isSupportAbbr or isSupportGetSmime returns False, no request is sent and True
            ' is returned, so a caller sees the skipped step as a success.
            If Not isSupportAbbr() Then
                Return True
            End If
            If Not isSupportGetSmime() Then
                Return True
            End If
            Dim Response As String
            Dim Req As String
            ' The same start index 0 and timeout 1000 are passed to the request for every entry in
            ' the loop.
            Dim iStartIndex As Integer = 0
            Dim iTimeout As Integer = 1000

            Dim abbr As CAbbr
            Dim attach As Boolean = False
            Dim AttachedFile As String = ""
            Try
                ' The collection is walked by index; an empty collection skips the loop, logs
                ' success and returns True.
                For index As Integer = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1

                    abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(index)
                    ' Entries without the S/MIME flag are skipped with no request.
                    If abbr.SendConfiguration.AddressInfo.IsSmimeExist Then
                        ' An exception thrown for one entry is caught by this inner Try, logged
                        ' and ends the method with False.
                        Try
                            ' A random number is added to the temporary file name so two files for
                            ' the same AbbrNo are unlikely to share a path; for AbbrNo 3 and a
                            ' draw of 5817 the path is m_DataFolder followed by
                            ' \abbrsmimetemp_3_5817.bin.
                            Dim rndsmime As Integer = m_rnd.Next
                            AttachedFile = String.Format(String.Concat(m_DataFolder, "\abbrsmimetemp_{0}_{1}.bin"), abbr.AbbrNo, rndsmime)
                            ' Any file already at that path is removed, so no earlier content
                            ' remains at the path handed to the request and then to SetAbbrSmime.
                            If System.IO.File.Exists(AttachedFile) Then
                                System.IO.File.Delete(AttachedFile)
                            End If

                            'Create Request String
                            Req = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressType>{1}</AddressType><AddressNo>{2}</AddressNo></AppReqGetSMime>", _
                                                                                                        m_AuthKey, _
                                                                                                        "Abbr", _
                                                                                                        abbr.AbbrNo _
                                                                                                        )
                            ' The request embeds m_AuthKey, so it is logged only after passing
                            ' through MaskKeysForLog.
                            myLogger.XmlLog("GetAbbrSmime_In", MaskKeysForLog(Req))
                            'Call Web Request by SDK
                            Response = m_Req.Request("AppReqGetSMime", iStartIndex, iTimeout, Req, AttachedFile, attach)
                            myLogger.XmlLog("GetAbbrSmime_Out", Response)
                            ' m_Response is overwritten by every request, so after the method ends
                            ' it holds the reply of the last entry sent.
                            m_Response = Response
                            ' Records which temporary path was used for this entry.
                            myLogger.log(AttachedFile, "GetAbbrSmime_AttachmentFile", "")

                            'Check OpenAPI Response.
                            If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                                'Set result into member.
                                CMessageUtility.SetAbbrSmime(Response, m_MessageNamespace, AttachedFile, abbr)

                            Else
                                ' A negative reply is logged as a failure, m_Fault is filled
                                ' before GetOpenApiError runs, and the method ends at this entry
                                ' without trying the rest.
                                log("Get_SMIME", False)
                                m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                                GetOpenApiError()
                                Return False
                            End If
                        Catch ex As Exception
                            ' This catch only logs the failure; unlike the negative-reply branch,
                            ' it does not fill m_Fault.
                            log("Get_SMIME", False)
                            Return False
                        Finally
                            ' Runs on every exit from the entry's Try, including the Return False
                            ' paths, so the temporary file is removed whatever the outcome.
                            If System.IO.File.Exists(AttachedFile) Then
                                System.IO.File.Delete(AttachedFile)
                            End If
                        End Try
                    End If
                Next
                ' Success is logged once for the whole pass, even when no entry needed a request.
                log("Get_SMIME", True)
                abbr = Nothing
                Return True
            Catch ex As Exception
                ' Reached only by exceptions raised outside the per-entry Try, such as while
                ' reading the collection; nothing is logged on this path.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Works per entry like GetAbbrSmime, but for entries whose IsPhotoExist is set, using
        ''' AppReqGetPhotoData with AddressKind Public and storing the result through SetAbbrPhoto.
        ''' Each entry's outcome is logged with the Photo resource message, and no summary log is
        ''' written at the end.
        ''' </summary>
        Public Function GetAbbrPhoto() As Boolean
            ' Returns True without any request when isSupportAbbr or isSupportPhotoData returns
            ' False.
            If Not isSupportAbbr() Then
                Return True
            End If
            If Not isSupportPhotoData() Then
                Return True
            End If
            Dim Response As String
            Dim Req As String
            Dim iStartIndex As Integer = 0
            Dim iTimeout As Integer = 1000

            Dim abbr As CAbbr
            Dim attach As Boolean = False
            Dim AttachedFile As String = ""
            Try
                For index As Integer = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1

                    abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(index)
                    ' Only entries flagged as having photo data are requested; the others are left
                    ' untouched.
                    If abbr.SendConfiguration.AddressInfo.IsPhotoExist Then
                        Try
                            ' The temporary path follows the S/MIME scheme with the abbrphototemp_
                            ' prefix; for example, AbbrNo 7 and a draw of 42 give
                            ' \abbrphototemp_7_42.bin under m_DataFolder.
                            Dim rndphoto As Integer = m_rnd.Next
                            AttachedFile = String.Format(String.Concat(m_DataFolder, "\abbrphototemp_{0}_{1}.bin"), abbr.AbbrNo, rndphoto)
                            ' Clears any file left at that path before the request.
                            If System.IO.File.Exists(AttachedFile) Then
                                System.IO.File.Delete(AttachedFile)
                            End If

                            'Create Request String
                            Req = String.Format("<AppReqGetPhotoData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressKind>Public</AddressKind><AddressNo>{1}</AddressNo></AppReqGetPhotoData>", _
                                                                                                        m_AuthKey, _
                                                                                                        abbr.AbbrNo _
                                                                                                        )
                            ' The request carries m_AuthKey, so only the masked form is logged.
                            myLogger.XmlLog("GetAbbrPhoto_In", MaskKeysForLog(Req))
                            'Call Web Request by SDK
                            Response = m_Req.Request("AppReqGetPhotoData", iStartIndex, iTimeout, Req, AttachedFile, attach)
                            myLogger.XmlLog("GetAbbrPhoto_Out", Response)
                            ' Keeps the latest reply in m_Response, replacing the reply of the
                            ' previous entry.
                            m_Response = Response
                            myLogger.log(AttachedFile, "GetAbbrPhoto_AttachmentFile", "")

                            'Check OpenAPI Response.
                            If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                                ' Success is logged before SetAbbrPhoto runs, so an exception
                                ' thrown while storing the photo is logged a second time, as a
                                ' failure, by the catch below.
                                log("GetAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))
                                'Set result into member.
                                CMessageUtility.SetAbbrPhoto(Response, m_MessageNamespace, AttachedFile, abbr)

                            Else
                                log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                                ' m_Fault is filled from the reply before GetOpenApiError runs,
                                ' and the loop stops at this entry.
                                m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                                GetOpenApiError()
                                Return False
                            End If
                        Catch ex As Exception
                            ' An exception in this entry's request or storage ends the method with
                            ' False after a failure log, without filling m_Fault.
                            log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                            Return False
                        Finally
                            ' Removes the temporary file on every exit from the entry's Try,
                            ' including the early returns.
                            If System.IO.File.Exists(AttachedFile) Then
                                System.IO.File.Delete(AttachedFile)
                            End If
                        End Try
                    End If
                Next
                ' True means every flagged entry succeeded, or that no entry was flagged.
                Return True
            Catch ex As Exception
                ' Catches exceptions raised outside the per-entry Try, such as while reading the
                ' collection.
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Fetches S/MIME data for each ProgramKeyCollection entry whose IsSmimeExist is set,
        ''' sending AppReqGetSMime with AddressType ProgramKey and the entry's KeyNo, and storing
        ''' the reply through SetProgramKeySmime. The loop sees whatever entries GetProgramKey or
        ''' other code left in the collection.
        ''' </summary>
        Public Function GetProgramKeySmime() As Boolean
            ' Gated first on isSupportAbbr and then on isSupportGetSmimeForProramKey; if either
            ' returns False, the method returns True without sending a request.
            If Not isSupportAbbr() Then
                Return True
            End If
            If Not isSupportGetSmimeForProramKey() Then
                Return True
            End If
            Dim Response As String
            Dim Req As String
            Dim iStartIndex As Integer = 0
            Dim iTimeout As Integer = 1000

            Dim prgk As CProgramKey
            Dim attach As Boolean = False
            Dim AttachedFile As String = ""
            Try
                ' An empty collection skips the loop and returns True.
                For index As Integer = 0 To m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Count - 1

                    prgk = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(index)
                    If prgk.SendConfiguration.AddressInfo.IsSmimeExist Then
                        Try
                            ' The temporary path uses the progsmimetemp_ prefix with KeyNo and a
                            ' random draw; for example, KeyNo 12 and 900 give
                            ' \progsmimetemp_12_900.bin under m_DataFolder.
                            Dim rndproga As Integer = m_rnd.Next
                            AttachedFile = String.Format(String.Concat(m_DataFolder, "\progsmimetemp_{0}_{1}.bin"), prgk.KeyNo, rndproga)
                            ' Removes any file already at the path before it is used.
                            If System.IO.File.Exists(AttachedFile) Then
                                System.IO.File.Delete(AttachedFile)
                            End If

                            'Create Request String
                            Req = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressType>ProgramKey</AddressType><AddressNo>{1}</AddressNo></AppReqGetSMime>", _
                                                                                                        m_AuthKey, _
                                                                                                        prgk.KeyNo _
                                                                                                        )
                            ' The request includes m_AuthKey, so it is logged masked.
                            myLogger.XmlLog("GetProgramKeySmime_In", MaskKeysForLog(Req))
                            'Call Web Request by SDK
                            Response = m_Req.Request("AppReqGetSMime", iStartIndex, iTimeout, Req, AttachedFile, attach)
                            myLogger.XmlLog("GetProgramKeySmime_Out", Response)
                            ' m_Response ends up holding the reply of the last key requested.
                            m_Response = Response
                            myLogger.log(AttachedFile, "GetProgramKeySmime_AttachmentFile", "")

                            'Check OpenAPI Response.
                            If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                                ' Each outcome is logged with the entry's KeyNo, so a logged
                                ' failure can be matched to its key.
                                log("GetProgramKeySmime", True, prgk.KeyNo)

                                'Set result into member.
                                CMessageUtility.SetProgramKeySmime(Response, m_MessageNamespace, AttachedFile, prgk)

                            Else
                                log("GetProgramKeySmime", False, prgk.KeyNo)
                                ' Fills m_Fault before GetOpenApiError and stops at this key,
                                ' leaving later keys unrequested.
                                m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                                GetOpenApiError()
                                Return False
                            End If
                        Catch ex As Exception
                            ' prgk is always assigned before this catch can run, because the inner
                            ' Try starts after the assignment, so its KeyNo can be logged here.
                            log("GetProgramKeySmime", False, prgk.KeyNo)
                            Return False
                        Finally
                            ' Deletes the temporary file on every exit from the entry's Try.
                            If System.IO.File.Exists(AttachedFile) Then
                                System.IO.File.Delete(AttachedFile)
                            End If
                        End Try
                    End If
                Next
                ' True once every flagged key succeeded, or when none was flagged.
                Return True
            Catch ex As Exception
                ' Catches exceptions raised outside the per-key Try.
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Requests only the first Abbr entry (Start 1, Length 1) with SearchKey None and WellUse
        ''' false, and passes the reply to SetAbbrList together with the existing AbbrCollection.
        ''' </summary>
        Public Function GetAbbrForEntryConfirm() As Boolean
            If Not isSupportAbbr() Then
                Return True
            End If
            ' These fixed values fill the SearchKey and WellUse elements of the request.
            Dim sSearchKey As String = "None"
            Dim WellUse As String = "false"

            Dim Response As String
            Dim Req As String
            Dim iStartIndex As Integer = 0
            Dim iTimeout As Integer = 1000

            ' Length of the requested range; because Start is fixed at 1, the request covers only
            ' the first entry.
            Dim entryNum As Integer = 1

            Try
                ' Placeholders map in order: 0 to m_AuthKey, 1 to SearchKey, 2 to WellUse, 3 to
                ' the start value 1 and 4 to entryNum.
                Req = String.Format("<AppReqGetAbbr>" _
                + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                + "<AbbrListCondition>" _
                + "<SearchKey>{1}</SearchKey>" _
                + "<WellUse>{2}</WellUse>" _
                + "<ObtainCondition>" _
                + "<Type>OffsetList</Type>" _
                + "<OffsetRange>" _
                + "<Start>{3}</Start>" _
                + "<Length>{4}</Length>" _
                + "</OffsetRange>" _
                + "</ObtainCondition>" _
                + "<BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" _
                + "</AbbrListCondition>" + "</AppReqGetAbbr>", _
                m_AuthKey, sSearchKey, WellUse, 1, entryNum)
                ' The request carries m_AuthKey, so it is logged masked.
                myLogger.XmlLog("GetAbbrForEntryConfirm_In", MaskKeysForLog(Req))
                ' Unlike the S/MIME and photo readers, no attachment path is passed with this
                ' request.
                Response = m_Req.Request("AppReqGetAbbr", iStartIndex, iTimeout, Req)
                myLogger.XmlLog("GetAbbrForEntryConfirm_Out", Response)
                ' Keeps the reply in m_Response for later use by the class.
                m_Response = Response

                If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                    ' AbbrCollection is passed as it stands; it is not reset here the way
                    ' GetGroupAbbr and GetProgramKey reset their collections.
                    CMessageUtility.SetAbbrList(Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.AbbrCollection)

                Else
                    ' A negative reply fills m_Fault, then GetOpenApiError runs and the method
                    ' returns False.
                    m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                ' True after the single entry was acknowledged and handed to SetAbbrList.
                Return True
            Catch ex As Exception
                ' Any exception, including one from SetAbbrList, is turned into False.
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Get whole Group Abbr data of the target equipment.
        ''' Apply into the parameter targetDevice of this class object.
        ''' Using an OpenAPI.
        ''' </summary>
        ''' <returns>True If the process is Success.
        ''' False If the process is Failed.</returns>
        ''' <remarks></remarks>
        Public Function GetGroupAbbr() As Boolean
            ' Returns True with no request when isSupportGroupAbbr returns False, leaving the
            ' existing collection as it was.
            If Not isSupportGroupAbbr() Then
                Return True
            End If
            Dim Response As String
            Dim Req As String
            Dim iStartIndex As Integer = 0
            Dim iTimeout As Integer = 1000

            ' Page size used for both the Scan and the Fax send groups.
            Dim countnum As Integer = 20
            Try
                ' The collection is replaced before paging, so entries from an earlier read do not
                ' remain; if a later step fails, the collection keeps the defaults and whatever
                ' pages were already applied.
                m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = Nothing
                m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = New CGroupAbbrCollection()
                Dim iGroupAbbrIndex As Integer
                Dim oGroupAbbr As CGroupAbbr
                ' Pre-fills one default entry for each number from 1 to
                ' GroupAbbrConfiguration.MaxValue, so a MaxValue of "50" gives entries "1" to
                ' "50". Integer.Parse throws on a non-numeric value, and the outer catch turns
                ' that into False.
                For iGroupAbbrIndex = 1 To Integer.Parse(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue)
                    'DEFAULT
                    oGroupAbbr = New CGroupAbbr
                    oGroupAbbr.SetDefault(True)
                    'GroupAbbrNo
                    oGroupAbbr.GroupAbbrNo = iGroupAbbrIndex.ToString()
                    m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection.Add(oGroupAbbr.Copy())
                Next

                ' Scan group paging: page n starts at (n - 1) * 20 + 1, so pages start at 1, 21,
                ' 41, 61 and 81, and at most five pages (100 entries) are requested.
                Dim loopCounttmp As Integer = 1
                Do
                    'Create Request String

                    Req = String.Format("<AppReqGetGroupAbbr>" _
                                                + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                + "<GroupAbbrListCondition>" _
                                                + "<SendGroup>{1}</SendGroup>" _
                                                + "<SearchKey>None</SearchKey><WellUse>Off</WellUse>" _
                                                + "<ObtainCondition><Type>OffsetList</Type>" _
                                                + "<OffsetRange><Start>{2}</Start>" _
                                                + "<Length>{3}</Length>" _
                                                + "</OffsetRange>" _
                                                + "</ObtainCondition>" _
                                                + "</GroupAbbrListCondition>" _
                                                + "</AppReqGetGroupAbbr>", _
                                                        m_AuthKey, "Scan", ((loopCounttmp - 1) * countnum) + 1, countnum)
                    ' The request carries m_AuthKey, so it is logged masked.
                    myLogger.XmlLog("GetGroupAbbr_Scan_In", MaskKeysForLog(Req))
                    'Call Web Request by SDK
                    Response = m_Req.Request("AppReqGetGroupAbbr", iStartIndex, iTimeout, Req)
                    myLogger.XmlLog("GetGroupAbbr_Scan_Out", Response)
                    ' m_Response is replaced on every page.
                    m_Response = Response

                    'Check OpenAPI Response.


                    If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                        'Set result into member.

                        Dim count As Integer = CMessageUtility.SetGroupAbbrList(Response, _
                                                            m_MessageNamespace, _
                                                            m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                        ' A page with fewer than countnum entries is taken as the last one; a full
                        ' page of 20 leads to the next page, up to the fifth.
                        If (count < countnum) Then
                            Exit Do
                        End If
                    Else
                        ' A negative reply on any Scan page ends the whole method, so the Fax
                        ' group is not read.
                        m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                    loopCounttmp = loopCounttmp + 1
                Loop While loopCounttmp <= 5

                ' countnum keeps its value of 20 for the Fax pages, and iresp restarts the paging
                ' at page 1.
                countnum = 20
                Dim iresp As Integer = 1

                'fax
                Do
                    'Create Request String

                    Req = String.Format("<AppReqGetGroupAbbr>" _
                                                + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                + "<GroupAbbrListCondition>" _
                                                + "<SendGroup>{1}</SendGroup>" _
                                                + "<SearchKey>None</SearchKey><WellUse>Off</WellUse>" _
                                                + "<ObtainCondition><Type>OffsetList</Type>" _
                                                + "<OffsetRange><Start>{2}</Start>" _
                                                + "<Length>{3}</Length>" _
                                                + "</OffsetRange>" _
                                                + "</ObtainCondition>" _
                                                + "</GroupAbbrListCondition>" _
                                                + "</AppReqGetGroupAbbr>", _
                                                        m_AuthKey, "Fax", ((iresp - 1) * countnum) + 1, countnum)
                    'Call Web Request by SDK
                    myLogger.XmlLog("GetGroupAbbr_Fax_In", MaskKeysForLog(Req))
                    ' Uses the same paging as the Scan loop with SendGroup Fax; for example, iresp
                    ' 3 requests Start 41 with Length 20.
                    Response = m_Req.Request("AppReqGetGroupAbbr", iStartIndex, iTimeout, Req)
                    myLogger.XmlLog("GetGroupAbbr_Fax_Out", Response)
                    ' After this loop, m_Response holds the last Fax page reply.
                    m_Response = Response

                    'Check OpenAPI Response.


                    If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                        'Set result into member.

                        Dim count As Integer = CMessageUtility.SetGroupAbbrList(Response, _
                                                            m_MessageNamespace, _
                                                            m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                        ' A short Fax page ends the paging.
                        If (count < countnum) Then
                            Exit Do
                        End If
                    Else
                        ' A negative reply on a Fax page returns False, leaving the Scan results
                        ' already applied to the collection.
                        m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                    ' After the fifth full page, iresp becomes 6 and the loop condition ends the
                    ' paging.
                    iresp = iresp + 1

                Loop While iresp <= 5
                ' True means both groups were read up to a short page or the five-page limit.
                Return True
            Catch ex As Exception
                ' Covers parse failures of MaxValue and any exception while building or applying
                ' pages.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Requests only the first Scan group entry (Start 1, Length 1) and passes the reply to
        ''' SetGroupAbbrList. The collection is not reset first, and the count returned by
        ''' SetGroupAbbrList is not used.
        ''' </summary>
        Public Function GetGroupAbbrForEntryConfirm() As Boolean
            ' Returns True without a request when isSupportGroupAbbr returns False.
            If Not isSupportGroupAbbr() Then
                Return True
            End If
            Dim Response As String
            Dim Req As String
            Dim iStartIndex As Integer = 0
            Dim iTimeout As Integer = 1000

            ' countnum 1 limits the requested range to a single entry.
            Dim countnum As Integer = 1
            Try
                Req = String.Format("<AppReqGetGroupAbbr>" _
                                            + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                            + "<GroupAbbrListCondition>" _
                                            + "<SendGroup>{1}</SendGroup>" _
                                            + "<SearchKey>None</SearchKey><WellUse>Off</WellUse>" _
                                            + "<ObtainCondition><Type>OffsetList</Type>" _
                                            + "<OffsetRange><Start>{2}</Start>" _
                                            + "<Length>{3}</Length>" _
                                            + "</OffsetRange>" _
                                            + "</ObtainCondition>" _
                                            + "</GroupAbbrListCondition>" _
                                            + "</AppReqGetGroupAbbr>", _
                                                    m_AuthKey, "Scan", 1, countnum)
                ' The request carries m_AuthKey, so it is logged masked.
                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_In", MaskKeysForLog(Req))
                'Call Web Request by SDK
                Response = m_Req.Request("AppReqGetGroupAbbr", iStartIndex, iTimeout, Req)
                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_Out", Response)
                ' Keeps the reply in m_Response.
                m_Response = Response

                'Check OpenAPI Response.


                If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then

                    ' The returned count is discarded because only one entry was requested.
                    CMessageUtility.SetGroupAbbrList(Response, _
                                                        m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)

                Else
                    ' m_Fault is filled before GetOpenApiError runs, then False is returned.
                    m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                ' True after an acknowledged reply was applied.
                Return True
            Catch ex As Exception
                ' Exceptions from the request or from parsing the reply become False.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds ProgramKeyCollection with default entries numbered 1 to
        ''' ProgramKeyConfiguration.MaxValue, then pages through the Send group with
        ''' AppReqGetProgramKey. Each reply goes to SetProgramKeyList together with the device's
        ''' IsCompactXps flag and its HDD IsInstalled flag.
        ''' </summary>
        Public Function GetProgramKey() As Boolean
            ' Returns True without touching the collection when isSupportProgramKey returns False.
            If Not isSupportProgramKey() Then
                Return True
            End If
            Dim Response As String
            Dim Req As String
            Dim iStartIndex As Integer = 0
            Dim iTimeout As Integer = 1000

            ' Page size; page n starts at (n - 1) * 100 + 1, so starts are 1, 101, 201 and 301,
            ' with at most four pages requested.
            Dim countnum As Integer = 100
            Try
                ' The collection is replaced before defaults are added, so no entries from an
                ' earlier read remain.
                m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = Nothing
                m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = New CProgramKeyCollection()

                Dim iProgramKeyindex As Integer
                Dim oProgramKey As CProgramKey
                Dim iMaxValue As Integer
                ' Unlike GetGroupAbbr, a MaxValue that fails to parse is not fatal: iMaxValue
                ' falls back to 0 and paging still runs.
                Try
                    iMaxValue = Integer.Parse(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue)
                Catch ex As Exception
                    iMaxValue = 0
                End Try
                ' For 1 To 0 runs no iteration, so an iMaxValue of 0 leaves the collection empty
                ' before the first page is applied.
                For iProgramKeyindex = 1 To iMaxValue
                    'DEFAULT
                    oProgramKey = New CProgramKey
                    oProgramKey.SetDefault(True)
                    'DEFAULT for A4 Device
                    If m_targetDevice.IsA4Device Then
                        ' A4 devices get the A4 default for the scan configuration's OriginalSize.
                        oProgramKey.ScanConfiguration.OriginalSize.SetDefaultForA4()
                    End If
                    ' This check is separate from the A4 check, so a device that reports both
                    ' flags has SetDefaultForSparrow run after SetDefaultForA4.
                    If m_targetDevice.IsSparrowDevice Then
                        oProgramKey.ScanConfiguration.OriginalSize.SetDefaultForSparrow()
                    End If
                    'ProgramKeyNo
                    oProgramKey.KeyNo = iProgramKeyindex.ToString()
                    ' Each default entry carries its one-based index as KeyNo text; for example,
                    ' the third entry gets "3".
                    m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Add(oProgramKey.Copy())

                Next

                Dim loopCounttmp As Integer = 1
                Do
                    'Create Request String
                    Req = String.Format("<AppReqGetProgramKey>" _
                                                   + "<RequestItem>ProgramKey</RequestItem>" _
                                                   + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                   + "<ProgramKeyListCondition>" _
                                                   + "<ObtainCondition>" _
                                                   + "<Type>OffsetList</Type>" _
                                                   + "<OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange>" _
                                                   + "</ObtainCondition>" _
                                                   + "<SendGroup>{3}</SendGroup>" _
                                                   + "<BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" _
                                                   + "</ProgramKeyListCondition>" _
                                                   + "</AppReqGetProgramKey>", _
                                                           m_AuthKey, ((loopCounttmp - 1) * countnum) + 1, countnum, "Send")
                    ' The request carries m_AuthKey, so it is logged masked.
                    myLogger.XmlLog("GetProgramKey_Send_In", MaskKeysForLog(Req))
                    'Call Web Request by SDK
                    Response = m_Req.Request("AppReqGetProgramKey", iStartIndex, iTimeout, Req)
                    myLogger.XmlLog("GetProgramKey_Send_Out", Response)
                    ' m_Response is replaced on every page.
                    m_Response = Response

                    'Check OpenAPI Response.

                    If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                        'Set result into member.

                        Dim count As Integer = CMessageUtility.SetProgramKeyList(Response, _
                                                         m_MessageNamespace, _
                                                         m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, _
                                                         m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, _
                                                         m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)

                        ' A page with fewer than 100 entries is taken as the last one.
                        If (count < countnum) Then
                            Exit Do
                        End If
                    Else
                        ' A negative reply on any page fills m_Fault, runs GetOpenApiError and
                        ' returns False, leaving the pages already applied in place.
                        m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                    ' After the fourth full page, loopCounttmp becomes 5 and the loop ends.
                    loopCounttmp = loopCounttmp + 1

                Loop While loopCounttmp <= 4
                ' The loop ends after the fourth page even if that page was full.
                Return True
            Catch ex As Exception
                ' Exceptions from building defaults, requesting or parsing become False.
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Requests one program key entry (Start 1, Length 1) from the Scan group, rather than the
        ''' Send group that GetProgramKey reads. It passes the entry to SetProgramKeyList with the
        ''' same device flags, without resetting the collection first.
        ''' </summary>
        Public Function GetProgramKeyForEntryConfirm() As Boolean
            ' Returns True without a request when isSupportProgramKey returns False.
            If Not isSupportProgramKey() Then
                Return True
            End If
            Dim Response As String
            Dim Req As String
            Dim iStartIndex As Integer = 0
            Dim iTimeout As Integer = 1000

            ' countnum 1 limits the range to the first entry.
            Dim countnum As Integer = 1
            Try
                'Create Request String
                Req = String.Format("<AppReqGetProgramKey>" _
                + "<RequestItem>ProgramKey</RequestItem>" _
                                               + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                               + "<ProgramKeyListCondition>" _
                                               + "<ObtainCondition>" _
                                               + "<Type>OffsetList</Type>" _
                                               + "<OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange>" _
                                               + "</ObtainCondition>" _
                                               + "<SendGroup>{3}</SendGroup>" _
                                               + "<BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" _
                                               + "</ProgramKeyListCondition>" _
                                               + "</AppReqGetProgramKey>", _
                                                       m_AuthKey, 1 _
                                                       , countnum, "Scan")
                ' The request carries m_AuthKey, so it is logged masked.
                myLogger.XmlLog("GetProgramKeyForEntryConfirm_In", MaskKeysForLog(Req))
                'Call Web Request by SDK
                Response = m_Req.Request("AppReqGetProgramKey", iStartIndex, iTimeout, Req)
                myLogger.XmlLog("GetProgramKeyForEntryConfirm_Out", Response)
                ' Keeps the reply in m_Response.
                m_Response = Response

                'Check OpenAPI Response.


                If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                    ' The count returned is ignored because only one entry was requested.
                    CMessageUtility.SetProgramKeyList(Response, _
                                                         m_MessageNamespace, _
                                                         m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, _
                                                         m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, _
                                                         m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)


                Else
                    ' m_Fault is filled before GetOpenApiError runs, then False is returned.
                    m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                ' True after the acknowledged entry was applied.
                Return True
            Catch ex As Exception
                ' Any exception, including one from SetProgramKeyList, becomes False.
                Return False
            End Try
        End Function

#End Region


#Region "SetDevice B02"

        ''' <summary>
        ''' Reads the device's permanent Authentication setting with AppReqGetDevicePermanentSetting
        ''' and stores it in DeviceDataB02.Authentication.AuthSetting through SetAuthentication.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Authentication() As Boolean
            Dim Response As String
            ' The request is built before the Try, so it only needs m_AuthKey at this point.
            Dim Req As String = String.Format("<AppReqGetDevicePermanentSetting>" _
            + "<OperatorInfo>" _
            + "<AuthKey>{0}</AuthKey>" _
            + "</OperatorInfo>" _
            + "<RequestItem>Authentication</RequestItem>" _
            + "</AppReqGetDevicePermanentSetting>",
                    m_AuthKey)
            Dim iStartIndex As Integer = 0
            ' A timeout of 0 is passed here, where the address readers pass 1000.
            Dim iTimeOut As Integer = 0

            Try

                ' The request carries m_AuthKey, so it is logged masked.
                myLogger.XmlLog("GetDevicePermanentSetting_Authentication_In", MaskKeysForLog(Req))
                'Call Web Request by SDK
                Response = m_Req.Request("AppReqGetDevicePermanentSetting", iStartIndex, iTimeOut, Req)
                myLogger.XmlLog("GetDevicePermanentSetting_Authentication_Out", Response)
                ' Keeps the reply in m_Response.
                m_Response = Response

                'Check OpenAPI Response.
                If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then

                    ' Success is logged as soon as the reply is an ack, before SetAuthentication
                    ' runs.
                    log("GetAuthPermanentSetting", True)

                    'Set result into member.
                    If Not CMessageUtility.SetAuthentication(Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting) Then
                        ' When SetAuthentication returns False, the method returns False without
                        ' filling m_Fault or calling GetOpenApiError.
                        Return False
                    End If

                Else
                    ' Here the fault is read and GetOpenApiError runs before the failure is
                    ' logged, the reverse of the order used in the address readers.
                    m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuthPermanentSetting", False)
                    Return False
                End If

                ' True only when the reply was an ack and SetAuthentication returned True.
                Return True
            Catch ex As Exception
                ' Exceptions from the request or from SetAuthentication become False.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Writes the authentication setting held in m_targetDevice.DeviceData to the device with
        ''' AppReqSetDevicePermanentSetting, sending m_LockKey along with m_AuthKey.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_Authentication() As Boolean
            Dim Response As String
            Dim Req As String
            Dim iStartIndex As Integer = 0
            Dim iTimeOut As Integer = 0
            Try

                Dim AuthMessage As String
                ' The IP filter support flag is read from the device's SupportFunction and passed
                ' to GetAuthSettingMessage.
                Dim IPFilterSupportFunction As Boolean = m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting
                ' GetAuthSettingMessage builds the setting body from AuthSetting and the message
                ' namespace, and that body is inserted into the request as placeholder 2.
                AuthMessage = CMessageUtility.GetAuthSettingMessage(m_targetDevice.DeviceData.Authentication.AuthSetting, m_MessageNamespace, IPFilterSupportFunction)
                'Create Request String
                Req = String.Format("<AppReqSetDevicePermanentSetting>" _
                                            + "<OperatorInfo>" _
                                            + "<AuthKey>{0}</AuthKey>" _
                                            + "</OperatorInfo>" _
                                            + "<LockKey>{1}</LockKey>" _
                                            + "<RequestItem>Authentication</RequestItem>" _
                                            + "{2}" _
                                            + "</AppReqSetDevicePermanentSetting>",
                    m_AuthKey, m_LockKey, AuthMessage)

                Dim authMode As DataObjectV71.Device.UserAuth.Parameter.CServerSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
                ' IndexOf returns -1 when the text is absent, so delTag strips the
                ' ActiveDirectoryTicket tag from the request only when "<ReusableTimeV2 />"
                ' appears in AuthMessage after its first two characters.
                If AuthMessage.IndexOf("<ReusableTimeV2 />") > 1 Then
                    Req = delTag(Req, "<ActiveDirectoryTicket>")
                End If

                ' Logged after the optional tag removal, so the log shows the request as sent,
                ' with keys masked.
                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_In", MaskKeysForLog(Req))
                'Call Web Request by SDK
                Response = m_Req.Request("AppReqSetDevicePermanentSetting", iStartIndex, iTimeOut, Req)
                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_Out", Response)
                ' Keeps the reply in m_Response.
                m_Response = Response

                'Check OpenAPI Response.
                If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                    ' Nothing from the reply is stored on success; only the log records it.
                    log("SetAuthPermanentSetting", True)


                Else
                    ' m_Fault is filled and GetOpenApiError runs before the failure is logged and
                    ' False is returned.
                    m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If

                ' True once the device acknowledged the write.
                Return True
            Catch ex As Exception
                ' Exceptions while building the message or sending the request become False.
                Return False
            End Try
        End Function


#End Region

    End Class

End Namespace
