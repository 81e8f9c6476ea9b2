' Reads Abbr, group Abbr and program key lists, Abbr photos, program key S/MIME data and
' authentication settings from the target device, and writes authentication settings back to it,
' as one part of the CSdkSequence class. Each request follows the same path. An XML string
' carrying m_AuthKey is built, logged through myLogger.XmlLog, sent with m_Req.Request, and the
' reply is logged and stored in m_Response. CMessageUtility.IsAck then decides between handing the
' reply to a CMessageUtility setter and recording m_Fault before calling GetOpenApiError. The read
' methods fill m_targetDevice.DeviceDataB02, while the write method takes its data from
' m_targetDevice.DeviceData. A feature the device does not support returns True without any
' request, and GetGroupAbbr and GetProgramKey replace their collections, so GetProgramKeySmime
' only keeps its results if it runs after GetProgramKey.
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.IO
Imports DRADEVIO.OpenAPISDK.BaseLayer

Namespace SdkLibV613.ComSequence
    Partial Public MustInherit Class CSdkSequence
        '#66 add start
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Get Abbr Photo
        ''' </summary>
        ''' <returns>
        ''' <para>true - OK</para>
        ''' <para>false - NG</para>
        ''' </returns>
        ''' <remarks>
        ''' <para>参照するCompositeメンバ変数</para>
        ''' <para>[対象デバイス]</para>
        ''' <para>m_targetDevice</para>
        ''' <para>[メッセージ(In/Out)]</para>
        ''' <para>m_Req, m_Response</para>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function GetAbbrPhoto() As Boolean
            ' Both checks return True, so a device without Abbr or photo support makes this a
            ' successful no-op; a caller cannot tell a skipped run from a completed one by the
            ' result.
            If isSupportAbbr() = False Then Return True
            If isSupportPhotoData() = False Then Return True

            Dim i As Integer
            ' errorCount, waitTime and rec are declared once, outside the loop, and the same
            ' variables are handed to every photo request the loop makes.
            Dim errorCount As Integer = 0
            Dim waitTime As Integer = 1000
            Dim rec As Boolean = False
            Dim Abbr As CAbbr

            ' The path is declared outside the loop so that each iteration's Finally block can see
            ' the path that iteration built.
            Dim filepath As String = ""

            Try
                ' Walks AbbrCollection by index and only reads it; with an empty collection the
                ' body never runs and the method returns True, so entries must already be loaded
                ' for any photo to be fetched.
                For i = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                    Abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(i)
                    ' Only entries whose address info reports a photo get a request. This check
                    ' sits outside the inner Try, so an exception here reaches the outer Catch and
                    ' ends the whole method with False.
                    If Abbr.SendConfiguration.AddressInfo.IsPhotoExist() Then
                        Try
                            ' Builds a temporary path from the entry number and a random number.
                            ' For example, AbbrNo "5" and m_rnd.Next() returning 123456 give
                            ' abbrphototemp_5_123456.bin inside m_DataFolder.
                            filepath = String.Format(m_DataFolder & "\abbrphototemp_{0}_{1}.bin", Abbr.AbbrNo, m_rnd.Next())

                            ' Removes any file already at that path, so the request starts without
                            ' a file at the location it is given.
                            If File.Exists(filepath) Then
                                File.Delete(filepath)
                            End If

                            ' Asks for the photo of one entry, named by AbbrNo with AddressKind
                            ' Public, under the same m_AuthKey used by every request in this part
                            ' of the class.
                            Dim strGetOneAbbrMessage As String = String.Format("<AppReqGetPhotoData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressKind>Public</AddressKind><AddressNo>{1}</AddressNo></AppReqGetPhotoData>", m_AuthKey, Abbr.AbbrNo)
                            myLogger.XmlLog("GetAbbrPhoto_In", strGetOneAbbrMessage)
                            ' This overload also takes filepath and rec. The same path is logged
                            ' below as the attachment file and handed to SetAbbrPhoto, which ties
                            ' the reply's attachment to this entry.
                            Dim strRet As String = m_Req.Request("AppReqGetPhotoData", errorCount, waitTime, strGetOneAbbrMessage, filepath, rec)
                            myLogger.XmlLog("GetAbbrPhoto_Out", strRet)
                            ' m_Response only keeps the latest reply, so after the loop it holds
                            ' the reply for the last entry requested.
                            m_Response = strRet

                            '***** <Debug>Attachment file *****
                            myLogger.log(filepath, "GetAbbrPhoto_AttachmentFile", "")

                            ' SetAbbrPhoto receives the path while the temporary file still
                            ' exists. The Finally block deletes that file right after, so anything
                            ' that needs the file's content must happen inside this call.
                            If CMessageUtility.IsAck(strRet, m_MessageNamespace) Then
                                log("GetAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))
                                CMessageUtility.SetAbbrPhoto(strRet, m_MessageNamespace, filepath, Abbr)
                            Else
                                ' A fault reply stops the whole loop, and later entries are not
                                ' requested. Return False still runs the Finally block, so the
                                ' temporary file is removed.
                                log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                                m_Fault = CMessageUtility.GetFault(strRet, m_MessageNamespace)
                                GetOpenApiError()
                                Return False
                            End If
                        Catch ex As Exception
                            ' An exception for one entry, whether from file handling, the request
                            ' or parsing, skips only that entry. The method can therefore return
                            ' True with some photos not loaded.
                            Continue For

                        Finally
                            ' add start #70
                            If File.Exists(filepath) Then File.Delete(filepath)
                            ' add end #70

                        End Try
                    End If
                Next
                ' Reached when every photo-bearing entry was either stored or skipped by an
                ' exception; both cases end in True.
                Return True

            Catch ex As Exception
                Return False

            Finally

            End Try

        End Function
        ' #118 add start
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Get Program Key Smime
        ''' </summary>
        ''' <returns>
        ''' <para>true - OK</para>
        ''' <para>false - NG</para>
        ''' </returns>
        ''' <remarks>
        ''' <para>参照するCompositeメンバ変数</para>
        ''' <para>[対象デバイス]</para>
        ''' <para>m_targetDevice</para>
        ''' <para>[メッセージ(In/Out)]</para>
        ''' <para>m_Req, m_Response</para>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function GetProgramKeySmime() As Boolean
            ' Needs Abbr support as well as S/MIME for program keys; if either check is False the
            ' method returns True without a request.
            If isSupportAbbr() = False Then Return True
            If isSupportGetSmimeForProramKey() = False Then Return True

            Dim i As Integer
            Dim errorCount As Integer = 0
            Dim waitTime As Integer = 1000
            Dim rec As Boolean = False
            Dim ProgramKey As CProgramKey

            Dim filepath As String = ""

            Try
                ' Iterates ProgramKeyCollection, which GetProgramKey replaces with freshly built
                ' default objects. Run this after GetProgramKey, or the S/MIME data stored here is
                ' dropped when that collection is rebuilt.
                For i = 0 To m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
                    ProgramKey = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(i)
                    ' Only keys whose address info reports S/MIME data are requested. An exception
                    ' from this check is outside the inner Try and ends the method with False.
                    If ProgramKey.SendConfiguration.AddressInfo.IsSmimeExist() Then
                        Try
                            ' For example, KeyNo "3" and a random value of 42 give
                            ' progsmimetemp_3_42.bin in m_DataFolder; any old file at that path is
                            ' deleted next.
                            filepath = String.Format(m_DataFolder & "\progsmimetemp_{0}_{1}.bin", ProgramKey.KeyNo, m_rnd.Next())

                            If File.Exists(filepath) Then
                                File.Delete(filepath)
                            End If

                            ' Names the key by AddressType ProgramKey and AddressNo KeyNo, and
                            ' passes the same temporary path to Request as the photo method does.
                            Dim strGetProgramKeyMessage As String = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressType>ProgramKey</AddressType><AddressNo>{1}</AddressNo></AppReqGetSMime>", m_AuthKey, ProgramKey.KeyNo)
                            myLogger.XmlLog("GetProgramKeySmime_In", strGetProgramKeyMessage)
                            Dim strRet As String = m_Req.Request("AppReqGetSMime", errorCount, waitTime, strGetProgramKeyMessage, filepath, rec)
                            myLogger.XmlLog("GetProgramKeySmime_Out", strRet)
                            m_Response = strRet

                            '***** <Debug>Attachment file *****
                            myLogger.log(filepath, "GetProgramKeySmime_AttachmentFile", "")

                            ' SetProgramKeySmime gets the path before the Finally block deletes
                            ' the file, so it must finish with the file's content inside this
                            ' call.
                            If CMessageUtility.IsAck(strRet, m_MessageNamespace) Then
                                log("GetProgramKeySmime", True, ProgramKey.KeyNo)
                                CMessageUtility.SetProgramKeySmime(strRet, m_MessageNamespace, filepath, ProgramKey)
                            Else
                                ' A fault reply logs the key number, records m_Fault and returns
                                ' False, leaving later keys unrequested. The Finally block still
                                ' removes the temporary file.
                                log("GetProgramKeySmime", False, ProgramKey.KeyNo)
                                m_Fault = CMessageUtility.GetFault(strRet, m_MessageNamespace)
                                GetOpenApiError()
                                Return False
                            End If
                        Catch ex As Exception
                            ' An exception skips only the current key, so True can come back with
                            ' some keys lacking S/MIME data.
                            Continue For

                        Finally
                            ' add start #70
                            If File.Exists(filepath) Then File.Delete(filepath)
                            ' add end #70

                        End Try
                    End If
                Next
                Return True

            Catch ex As Exception
                Return False

            Finally

            End Try

        End Function
        ' #118 add end
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Get Abbr for Step Entry Confirm (for maintenance user request)
        ''' </summary>
        ''' <returns>
        ''' <para>true - OK</para>
        ''' <para>false - NG</para>
        ''' </returns>
        ''' <remarks>
        ''' <para>参照するCompositeメンバ変数</para>
        ''' <para>[対象デバイス]</para>
        ''' <para>m_targetDevice</para>
        ''' <para>[メッセージ(In/Out)]</para>
        ''' <para>m_Req, m_Response</para>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function GetAbbrForEntryConfirm() As Boolean
            ' abbr
            If Me.isSupportAbbr() = False Then Return True

            Dim result As Boolean
            Dim searchKey As String = "None"
            Dim wellUse As String = "false"
            Dim errorCount As Integer = 0
            Dim waitTime As Integer = 1000
            Dim strRet As String
            Dim strAbbrMessage As String
            Dim maxValue As Integer
            ' abbrNum is sent as Length, with Start fixed at 1, so only the first entry of the
            ' Abbr list is requested.
            Dim abbrNum As Integer = 1

            Try
                'Get Abbr List
                strAbbrMessage = String.Format("<AppReqGetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AbbrListCondition><SearchKey>{1}</SearchKey><WellUse>{2}</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{3}</Start><Length>{4}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></AbbrListCondition></AppReqGetAbbr>", m_AuthKey, searchKey, wellUse, 1, abbrNum)

                myLogger.XmlLog("GetAbbrForEntryConfirm_In", strAbbrMessage)
                ' Uses the four-argument Request, since no attachment file is involved.
                strRet = m_Req.Request("AppReqGetAbbr", errorCount, waitTime, strAbbrMessage)
                myLogger.XmlLog("GetAbbrForEntryConfirm_Out", strRet)
                m_Response = strRet

                If CMessageUtility.IsAck(strRet, m_MessageNamespace) Then
                    ' Merges the reply into the existing AbbrCollection. Unlike GetGroupAbbr and
                    ' GetProgramKey, this method does not reset the collection first.
                    maxValue = CMessageUtility.SetAbbrList(strRet, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.AbbrCollection)
                Else
                    ' A fault reply records m_Fault, calls GetOpenApiError and returns False;
                    ' m_Response still holds the fault reply.
                    m_Fault = CMessageUtility.GetFault(strRet, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally

            End Try
        End Function
        ' get Step6-4 Start-069
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Get Group Abbr
        ''' </summary>
        ''' <returns>
        ''' <para>true - OK</para>
        ''' <para>false - NG</para>
        ''' </returns>
        ''' <remarks>
        ''' <para>参照するCompositeメンバ変数</para>
        ''' <para>[対象デバイス]</para>
        ''' <para>m_targetDevice</para>
        ''' <para>[メッセージ(In/Out)]</para>
        ''' <para>m_Req, m_Response</para>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function GetGroupAbbr() As Boolean

            ' Returns True without any request when group Abbr is not supported.
            If Me.isSupportGroupAbbr() = False Then Return True

            Dim errorCount As Integer = 0
            Dim waitTime As Integer = 1000
            Dim maxValue As Integer
            ' add start #72
            Dim scanCnt As Integer
            ' add end #72

            Dim getNum As Integer = 20 ' add #72

            Try
                ' add start #72
                m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = Nothing
                ' Replaces the collection so that every number from 1 to MaxValue has a default
                ' entry before the device replies are merged into it.
                m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = New CGroupAbbrCollection
                Dim groupAbbr As CGroupAbbr
                ' Integer.Parse throws on a missing or non-numeric MaxValue; the outer Catch then
                ' returns False with the collection already emptied. GetProgramKey instead falls
                ' back to 0. A MaxValue of "0" builds no entries.
                For i = 1 To Integer.Parse(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue)
                    groupAbbr = New CGroupAbbr
                    groupAbbr.SetDefault(True)
                    ' Numbers entries from the 1-based counter, so a MaxValue of "30" yields
                    ' GroupAbbrNo "1" through "30".
                    groupAbbr.GroupAbbrNo = i.ToString()
                    m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection.Add(groupAbbr.Copy)
                Next
                ' add end #72

                For scanCnt = 1 To 5

                    ' mod start #72
                    Dim strDestinationMessage As String = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>None</SearchKey><WellUse>Off</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition></GroupAbbrListCondition></AppReqGetGroupAbbr>", _
                                                m_AuthKey, "Scan", _
                                                 (scanCnt - 1) * getNum + 1, getNum)
                    ' mod end #72

                    myLogger.XmlLog("GetGroupAbbr_Scan_In", strDestinationMessage)
                    ' Requests one page of the Scan group.
                    Dim strRet As String = m_Req.Request("AppReqGetGroupAbbr", errorCount, waitTime, strDestinationMessage)
                    myLogger.XmlLog("GetGroupAbbr_Scan_Out", strRet)
                    m_Response = strRet

                    ' Paging stops early when SetGroupAbbrList returns less than 20. For example,
                    ' a return of 20 on page 1 leads to a request at Start 21, and a return of 7
                    ' there ends the Scan loop. If every page returns 20, the loop still stops
                    ' after Start 81.
                    If CMessageUtility.IsAck(strRet, m_MessageNamespace) Then
                        ' mod start #72
                        maxValue = CMessageUtility.SetGroupAbbrList(strRet, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                        ' mod end #72
                        If maxValue < getNum Then Exit For ' add #72
                    Else
                        ' A Scan fault returns False before any Fax page is requested, leaving the
                        ' collection with defaults and whatever pages were already merged.
                        m_Fault = CMessageUtility.GetFault(strRet, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                Next

                ' add start #73
                Dim faxCnt As Integer
                ' Pages the Fax group the same way after Scan. Both groups are merged into the
                ' same GroupAbbrCollection.
                For faxCnt = 1 To 5
                    Dim strAbbrMessage As String = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>None</SearchKey><WellUse>Off</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition></GroupAbbrListCondition></AppReqGetGroupAbbr>", _
                                                m_AuthKey, "Fax", _
                                                 (faxCnt - 1) * getNum + 1, getNum)
                    myLogger.XmlLog("GetGroupAbbr_Fax_In", strAbbrMessage)
                    Dim strRet As String = m_Req.Request("AppReqGetGroupAbbr", errorCount, waitTime, strAbbrMessage)
                    myLogger.XmlLog("GetGroupAbbr_Fax_Out", strRet)
                    m_Response = strRet

                    If CMessageUtility.IsAck(strRet, m_MessageNamespace) Then
                        maxValue = CMessageUtility.SetGroupAbbrList(strRet, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                        ' Same early stop as the Scan loop: a return below 20 means no further Fax
                        ' page is requested.
                        If maxValue < getNum Then Exit For
                    Else
                        ' A Fax fault returns False after all Scan pages have already been merged.
                        m_Fault = CMessageUtility.GetFault(strRet, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                Next
                ' add end #73

            Catch ex As Exception
                ' Any exception, including a MaxValue parse failure, returns False.
                Return False
            End Try

            ' Reached only after both paging loops have finished or exited early without a fault.
            Return True

        End Function
        ' get Step6-4 End

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Get Group Abbr for Step Entry Confirm (Partial, for maintenance)
        ''' </summary>
        ''' <returns>
        ''' <para>true - OK</para>
        ''' <para>false - NG</para>
        ''' </returns>
        ''' <remarks>
        ''' <para>参照するCompositeメンバ変数</para>
        ''' <para>[対象デバイス]</para>
        ''' <para>m_targetDevice</para>
        ''' <para>[メッセージ(In/Out)]</para>
        ''' <para>m_Req, m_Response</para>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function GetGroupAbbrForEntryConfirm() As Boolean
            ' abbr
            If Me.isSupportGroupAbbr() = False Then Return True

            Dim result As Boolean
            Dim errorCount As Integer = 0
            Dim waitTime As Integer = 1000
            Dim strRet As String
            Dim strAbbrMessage As String
            Dim maxValue As Integer
            ' Sent as Length with Start 1, so only the first Scan group entry is requested, and no
            ' Fax request is made.
            Dim abbrNum As Integer = 1
            Dim strSendGroup As String

            Try
                'Get Abbr List
                ' mod start #118
                strSendGroup = "Scan"

                ' Uses the same request layout as GetGroupAbbr but with a single fixed range.
                strAbbrMessage = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>None</SearchKey><WellUse>Off</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition></GroupAbbrListCondition></AppReqGetGroupAbbr>", m_AuthKey, strSendGroup, 1, abbrNum)
                ' mod end #118

                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_In", strAbbrMessage)
                strRet = m_Req.Request("AppReqGetGroupAbbr", errorCount, waitTime, strAbbrMessage)
                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_Out", strRet)
                m_Response = strRet

                If CMessageUtility.IsAck(strRet, m_MessageNamespace) Then
                    ' Merges into the existing GroupAbbrCollection without rebuilding it, unlike
                    ' GetGroupAbbr.
                    maxValue = CMessageUtility.SetGroupAbbrList(strRet, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                Else
                    ' A fault reply records m_Fault, calls GetOpenApiError and returns False.
                    m_Fault = CMessageUtility.GetFault(strRet, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        ' get Step6-7 Start-079
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Get Program Key List
        ''' </summary>
        ''' <returns>
        ''' <para>true - OK</para>
        ''' <para>false - NG</para>
        ''' </returns>
        ''' <remarks>
        ''' <para>参照するCompositeメンバ変数</para>
        ''' <para>[対象デバイス]</para>
        ''' <para>m_targetDevice</para>
        ''' <para>[メッセージ(In/Out)]</para>
        ''' <para>m_Req, m_Response</para>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function GetProgramKey() As Boolean
            ' Returns True with no request when program keys are not supported.
            If Me.isSupportProgramKey = False Then Return True

            Dim i As Integer
            Dim errorCount As Integer = 0
            Dim waitTime As Integer = 1000
            Dim maxValue As Integer
            Dim actualNum As Integer
            ' Page size for program keys. Four pages start at 1, 101, 201 and 301, reaching at
            ' most 400 entries.
            Dim getNum As Integer = 100
            Dim programKey As CProgramKey

            Try
                m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = Nothing
                ' Replaces the collection with a new one, which also discards any S/MIME data that
                ' GetProgramKeySmime stored earlier.
                m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = New CProgramKeyCollection
                Try
                    ' A MaxValue that cannot be parsed sets actualNum to 0. No default keys are
                    ' built, but paging still runs, unlike GetGroupAbbr, which fails on the same
                    ' condition.
                    actualNum = Integer.Parse(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue)
                Catch ex As Exception
                    actualNum = 0
                End Try
                For i = 1 To actualNum
                    programKey = New CProgramKey
                    programKey.SetDefault(True)
                    ' On A4 devices, each default key also gets the A4 default original size
                    ' before it is added.
                    If m_targetDevice.IsA4Device Then
                        programKey.ScanConfiguration.OriginalSize.SetDefaultForA4()
                    End If
                    ' KeyNo is the 1-based counter as a string, matching the numbering the pages
                    ' are merged against.
                    programKey.KeyNo = i.ToString()
                    ' Mod-Start #93 Device – SDK: Group Program Key Setting
                    m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Add(programKey.Copy)
                    ' Mod-End #93
                Next

                ' Pages with SendGroup "Send", while GetProgramKeyForEntryConfirm asks for "Scan".
                For scanCnt As Integer = 1 To 4
                    '#82 add space in extract mode
                    Dim strTicketMessage As String = String.Format("<AppReqGetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ProgramKeyListCondition><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><SendGroup>{3}</SendGroup><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></ProgramKeyListCondition></AppReqGetProgramKey>", m_AuthKey, (scanCnt - 1) * getNum + 1, getNum, "Send")
                    myLogger.XmlLog("GetProgramKey_Send_In", strTicketMessage)
                    Dim strRet As String = m_Req.Request("AppReqGetProgramKey", errorCount, waitTime, strTicketMessage)
                    myLogger.XmlLog("GetProgramKey_Send_Out", strRet)
                    m_Response = strRet
                    ' SetProgramKeyList also receives the IsCompactXps and Hdd.IsInstalled values
                    ' read from DeviceDataB02.DeviceAdminSetting. Whatever those hold at call time
                    ' is what gets passed, so they should be loaded before this method runs.
                    If CMessageUtility.IsAck(strRet, m_MessageNamespace) Then
                        ' Mod-Start #93 Device – SDK: Group Program Key Setting
                        maxValue = CMessageUtility.SetProgramKeyList(strRet, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
                        ' Mod-End #93
                        If maxValue < getNum Then Exit For
                    Else
                        ' A fault on any page returns False, leaving defaults plus the pages
                        ' already merged.
                        m_Fault = CMessageUtility.GetFault(strRet, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                Next
                ' Reached after the paging loop ends or exits early without a fault.
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Get Program Key for Step Entry Confirm (for maintenance)
        ''' </summary>
        ''' <returns>
        ''' <para>true - OK</para>
        ''' <para>false - NG</para>
        ''' </returns>
        ''' <remarks>
        ''' <para>参照するCompositeメンバ変数</para>
        ''' <para>[対象デバイス]</para>
        ''' <para>m_targetDevice</para>
        ''' <para>[メッセージ(In/Out)]</para>
        ''' <para>m_Req, m_Response</para>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function GetProgramKeyForEntryConfirm() As Boolean
            If Me.isSupportProgramKey = False Then Return True

            Dim result As Boolean
            Dim errorCount As Integer = 0
            Dim waitTime As Integer = 1000
            Dim strRet As String
            Dim strProgramKeyMessage As String
            Dim maxValue As Integer
            ' Sent as Length with Start 1, so only the first program key of SendGroup Scan is
            ' requested.
            Dim abbrNum As Integer = 1

            Try
                'Get Program Key List
                strProgramKeyMessage = String.Format("<AppReqGetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ProgramKeyListCondition><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><SendGroup>Scan</SendGroup><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></ProgramKeyListCondition></AppReqGetProgramKey>", m_AuthKey, 1, abbrNum)

                myLogger.XmlLog("GetProgramKeyForEntryConfirm_In", strProgramKeyMessage)
                strRet = m_Req.Request("AppReqGetProgramKey", errorCount, waitTime, strProgramKeyMessage)
                myLogger.XmlLog("GetProgramKeyForEntryConfirm_Out", strRet)
                m_Response = strRet

                If CMessageUtility.IsAck(strRet, m_MessageNamespace) Then
                    ' Merges into the existing ProgramKeyCollection without rebuilding it, passing
                    ' the same device flags as GetProgramKey.
                    maxValue = CMessageUtility.SetProgramKeyList(strRet, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)   ' #104
                Else
                    ' A fault reply records m_Fault, calls GetOpenApiError and returns False.
                    m_Fault = CMessageUtility.GetFault(strRet, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        ' get Step6-7 End

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Get Device Permanent Settings Authentication (GetAuthPermanentSetting)
        ''' </summary>
        ''' <returns>
        ''' <para>true - OK</para>
        ''' <para>false - NG</para>
        ''' </returns>
        ''' <remarks>
        ''' <para>参照するCompositeメンバ変数</para>
        ''' <para>[対象デバイス]</para>
        ''' <para>m_targetDevice</para>
        ''' <para>[メッセージ(In/Out)]</para>
        ''' <para>m_Req, m_Response</para>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function GetDevicePermanentSetting_Authentication() As Boolean
            ' Create message GetAuthPermanentSetting
            Dim operatorinfo As String
            ' Builds the request before the Try block, and this method has no feature check, so
            ' the request is always sent.
            operatorinfo = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Authentication</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim errorCount As Integer = 0
            ' waitTime is 0 here, whereas the list requests above pass 1000.
            Dim waitTime As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Authentication_In", operatorinfo)
                Dim strRet As String = m_Req.Request("AppReqGetDevicePermanentSetting", errorCount, waitTime, operatorinfo)
                myLogger.XmlLog("GetDevicePermanentSetting_Authentication_Out", strRet)
                m_Response = strRet
                If CMessageUtility.IsAck(strRet, m_MessageNamespace) Then
                    log("GetAuthPermanentSetting", True)
                    ' If SetAuthentication returns False, the method returns False without setting
                    ' m_Fault, so m_Fault keeps whatever value it had before.
                    If (CMessageUtility.SetAuthentication(strRet, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = False) Then Return False
                    ' add #110 start
                Else
                    ' A fault reply records m_Fault, calls GetOpenApiError, logs the failure and
                    ' returns False.
                    m_Fault = CMessageUtility.GetFault(strRet, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuthPermanentSetting", False)
                    Return False
                    ' add #110 end
                End If

                Return True
            Catch ex As Exception

                ' Any exception from the request or parsing returns False.
                Return False
            End Try

        End Function

        ' get Step A04-4 Start-044
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Write Device Permanent Settings(Authentication) ( SetAuthPermanentSetting )
        ''' </summary>
        ''' <returns>
        ''' <para>true - OK</para>
        ''' <para>false - NG</para>
        ''' </returns>
        ''' <remarks>
        ''' <para>参照するCompositeメンバ変数</para>
        ''' <para>[対象デバイス]</para>
        ''' <para>m_targetDevice</para>
        ''' <para>[メッセージ(In/Out)]</para>
        ''' <para>m_Req, m_Response</para>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function WriteDevicePermanentSetting_Authentication() As Boolean
            Dim errorCount As Integer = 0
            Dim waitTime As Integer = 0
            Dim strCmd As String

            ' Builds the settings body from m_targetDevice.DeviceData, not the DeviceDataB02
            ' object the read methods fill. The IP filter permission flag is passed along, and the
            ' command carries m_LockKey as well as m_AuthKey.
            Try
                ' #1590 Mod Start
                Dim strAuthData As String = CMessageUtility.GetAuthSettingMessage(m_targetDevice.DeviceData.Authentication.AuthSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting)
                ' #1590 Mod End
                strCmd = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>Authentication</RequestItem>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, strAuthData)
                With m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
                    ' IndexOf returns -1 when the tag is absent, and the test requires a position
                    ' above 1. For example, a match at 250 makes delTag remove
                    ' ActiveDirectoryTicket from the full command, while a match at 0 or 1 does
                    ' not. The test reads the body, but the edit applies to strCmd.
                    If strAuthData.IndexOf("<ReusableTimeV2 />") > 1 Then
                        strCmd = delTag(strCmd, "<ActiveDirectoryTicket>")
                    End If
                End With

                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_In", strCmd)
                ' Sends the write request with the possibly edited command string.
                Dim strRet As String = m_Req.Request("AppReqSetDevicePermanentSetting", errorCount, waitTime, strCmd)
                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_Out", strRet)
                m_Response = strRet
                ' On Ack the method only logs success; nothing from the reply is stored apart from
                ' m_Response.
                If CMessageUtility.IsAck(strRet, m_MessageNamespace) Then
                    log("SetAuthPermanentSetting", True)
                Else
                    ' A fault reply records m_Fault, calls GetOpenApiError, logs the failure and
                    ' returns False.
                    m_Fault = CMessageUtility.GetFault(strRet, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
        ' get Step A04-4 End-044

        Public Function GetDevicePermanentSetting_AuthDevice() As Boolean
            ' add #105 start

            Dim operatorinfo As String
            ' Builds the request before the mode check, though it is sent only if that check
            ' passes.
            operatorinfo = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>AuthDevice</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim errorCount As Integer = 0
            Dim waitTime As Integer = 0
            ' cardType is filled only when isSupportAuthDeviceCard returns True; otherwise
            ' SetAuthDevice receives its initial value.
            Dim cardType As String = ""

            ' Reads SimpleAuthenticateMode from the AuthSetting object that
            ' GetDevicePermanentSetting_Authentication passes to SetAuthentication, so call that
            ' method first. In MiddleServer mode this returns True with no request, and m_Response
            ' is left unchanged.
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.MiddleServer Then
                ' not use card, do not set card type
                Return True
            End If

            If Me.isSupportAuthDeviceCard() Then
                ' use supported card type
                cardType = getCardType()
            End If
            ' add #105 end


            Try
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_In", operatorinfo)
                Dim strRet As String = m_Req.Request("AppReqGetDevicePermanentSetting", errorCount, waitTime, operatorinfo)
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_Out", strRet)
                m_Response = strRet
                If CMessageUtility.IsAck(strRet, m_MessageNamespace) Then
                    log("GetAuthDeviceSetting", True)
                    ' add #105 start
                    If (CMessageUtility.SetAuthDevice(strRet, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, cardType) = False) Then Return False
                    ' add #105 end
                Else
                    ' A fault reply is recorded in m_Fault and passed to GetOpenApiError, yet the
                    ' method returns True, so the caller sees success and can only find the fault
                    ' through m_Fault.
                    m_Fault = CMessageUtility.GetFault(strRet, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuthDeviceSetting", False)
                    ' case DSC media does not support auth_device, could return true later. and log more info.
                    Return True
                End If

                Return True
            Catch ex As Exception
                ' An exception from the request or parsing returns False.
                Return False
            End Try
        End Function
    End Class
End Namespace
