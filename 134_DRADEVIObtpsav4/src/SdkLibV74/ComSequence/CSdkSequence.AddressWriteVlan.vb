' Reads and writes the device's VLAN-side address data (program keys, abbr entries, group abbr
' entries and S/MIME certificates) by building XML request strings and sending them through
' m_Req.Request. Every method first checks a capability predicate and returns True without any
' request when it fails, so unsupported devices never break the caller's sequence. Each exchange
' is logged in and out, the raw reply is kept in m_Response, and CMessageUtility.IsAck decides the
' outcome; a rejected reply fills m_Fault, calls GetOpenApiError and returns False. The read
' methods fill collections on m_targetDevice, and GetProgramKeySmimeVLAN walks the program-key
' collection that GetProgramKeyVLAN rebuilds. The write methods send one item per request, raise
' NowExcutingStatus progress text, and use either an ActiveJobCheck element or m_LockKey depending
' on bActiveJobChk.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.OpenAPISDK.BaseLayer

Namespace SdkLibV74.ComSequence
    '''<summary>
    ''' SDK Š‹—£ŒÄ‚Ño‚µ—p‚ÌClass‚Ì\‘¢‚««‚Ü‚¹‚ñB
    ''' </summary>
    Partial Public MustInherit Class CSdkSequence


#Region "GetAddressBook Function"

        ''' <summary>
        ''' VLANƒWƒƒ[ƒviƒL[îƒy‹à‚é‚«‚ì
        ''' </summary>
        ''' <returns>Sequence Žæ“¾‚É¬Œ÷‚µ‚Ä‚¢‚é‚©‚ðŽ¦‚· Boolean</returns>
        ''' <remarks> </remarks>
        Public Function GetProgramKeyVLAN() As Boolean
            ' An unsupported device counts as success, so the collection on DeviceDataB02VLAN is
            ' left untouched and the caller carries on.
            If (isSupportProgramKeyVLAN() = False) Then
                Return True
            End If
            ' VLAN‚Ì‚Ý
            Dim sReqParam As String ' Request’l
            Dim sReqResponse As String '‰ž“šŒ‹‰Ê
            Dim iTestMode As Integer = 0 ' ‰ðÁƒTƒuƒVƒXƒeƒ€‚É“n‚·Test Mode

            Dim iTimeout As Integer = 1000
            Dim iStep As Integer = 100

            Try
                ' ‰‰”‚Ì—Ìˆæ‚ðNULL‚É
                m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection = Nothing
                ' The collection is replaced by a new empty one before reading, so keys from an
                ' earlier read cannot remain once this method has run.
                m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection = New CProgramKeyCollection

                ' “o˜^‰Â”\”‚¾‚¯ƒTƒCƒY•ªLoopŽÀs
                Dim i As Integer
                Dim iProgramKeyCount As Integer
                Try
                    ' MaxValue is parsed from a string; any failure, including a null or
                    ' non-numeric value, falls into the Catch and gives 0, so no placeholder keys
                    ' are made and the loop below does not run.
                    iProgramKeyCount = Integer.Parse(m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyConfiguration.MaxValue)
                Catch ex As Exception
                    iProgramKeyCount = 0
                End Try

                ' One placeholder is created per allowed key, numbered from 401 upward; with
                ' MaxValue "3" the keys are "401", "402" and "403". Each starts from
                ' SetDefault(True), then the A4 and Sparrow original-size defaults are applied in
                ' that order when the matching device flags are set.
                For i = 1 To iProgramKeyCount
                    ' New ProgramKey ì¬
                    Dim programkey As New CProgramKey
                    ' ÅÛÚ‚É‚ÍV‹K‚Ípo‚ª‚¢‚é‚Í‚¸
                    programkey.SetDefault(True)
                    If m_targetDevice.IsA4Device Then
                        programkey.ScanConfiguration.OriginalSize.SetDefaultForA4()
                    End If
                    If m_targetDevice.IsSparrowDevice Then
                        programkey.ScanConfiguration.OriginalSize.SetDefaultForSparrow()
                    End If
                    ' ‚±‚±‚Ænoì¬‚·‚é
                    programkey.KeyNo = (i + 400).ToString()

                    ' The placeholders added here are held in the same collection that
                    ' SetProgramKeyList receives for every page below.
                    m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection.Add(programkey.Copy)
                Next


                Dim iRetryCount As Integer

                ' Program keys are fetched in up to four pages of iStep (100) entries: Start is
                ' (iRetryCount - 1) * 100 + 1, giving 1, 101, 201 and 301, so at most 400 entries
                ' are asked for. If all four pages come back full, the loop simply ends and True
                ' is returned.
                For iRetryCount = 1 To 4

                    ' XMLì¬
                    sReqParam = String.Format("<AppReqGetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ProgramKeyListCondition><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><SendGroup>{3}</SendGroup><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></ProgramKeyListCondition><NetworkType>{4}</NetworkType></AppReqGetProgramKey>", m_AuthKey, (iRetryCount - 1) * iStep + 1, iStep, "Send", "NW2")

                    ' Áoˆ—ŠJŽn
                    myLogger.XmlLog("GetProgramKey_SendVLAN_In", sReqParam)
                    ' Áoˆ—ŽÀs
                    sReqResponse = m_Req.Request("AppReqGetProgramKey", iTestMode, iTimeout, sReqParam)
                    ' Áoˆ—I—¹
                    myLogger.XmlLog("GetProgramKey_SendVLAN_Out", sReqResponse)

                    ' m_Response holds only the latest reply, so after return it shows either the
                    ' last page read or the rejected reply.
                    m_Response = sReqResponse

                    If CMessageUtility.IsAck(sReqResponse, m_MessageNamespace) = True Then
                        ' The count returned by SetProgramKeyList is compared with iStep; fewer
                        ' than 100 entries in a page is taken as the last page and ends paging
                        ' early. The compact-XPS and HDD flags come from DeviceDataB02, not from
                        ' the VLAN data.
                        If CMessageUtility.SetProgramKeyList(sReqResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled) < iStep Then
                            Exit For
                        End If
                    Else
                        ' On a rejected page, entries merged from earlier pages stay in the
                        ' collection while the method reports False.
                        m_Fault = Utility.CMessageUtility.GetFault(sReqResponse, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                Next

                Return True

            Catch ex As Exception
                ' An exception from parsing, the request or the response handling returns False
                ' without setting m_Fault here.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' VLANƒAƒhƒŒƒXƒ‚ `‚üÉÅÉÒÉ‚éÉ[‚îó‹àé•ü‚éÉÂÉa‚à‚ðŽæ“¾
        ''' </summary>
        ''' <returns>Sequence Žæ“¾‚É¬Œ÷‚µ‚Ä‚¢‚é‚©‚ðŽ¦‚· Boolean</returns>
        ''' <remarks> </remarks>
        Public Function GetAbbrSmimeVLAN() As Boolean
            ' Both this check and the S/MIME check below must pass; either failing returns True
            ' with no requests.
            If (isSupportAbbrVLAN() = False) Then
                Return True
            End If
            If (isSupportGetSmime() = False) Then
                Return True
            End If
            ' VLAN‚Ì‚Ý
            Dim sReqParam As String ' Request’l
            Dim sReqResponse As String '‰ž“šŒ‹‰Ê
            Dim iTestMode As Integer = 0 ' ‰ðÁƒTƒuƒVƒXƒeƒ€‚É“n‚·Test Mode

            Dim iTimeout As Integer = 1000

            Dim abbr As CAbbr
            Dim bForceDst As Boolean = False

            Dim strFileName As String = ""

            Try
                ' CreationDateƒzƒ‹ƒ_[‚Ì¬Œ`
                Dim indexImg As Integer = 0 ' abbr‚Ì‚±‚Ì•Ó”Ô–Ú‚Ìimage‚ðˆ—ÎÛ‚É‚·‚é‚©‚ðŽ¦‚µ‚ÄŠy‚·‚é‚½‚ß‚ÌMarkŠi”[ˆÊ’u‚Ì–Ú˜Rß
                ' Only abbr entries already held in DeviceDataB02VLAN are visited, so this reads
                ' nothing unless that collection was filled first; an empty collection skips
                ' straight to the success log.
                For indexImg = 0 To m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection.Count - 1
                    abbr = m_targetDevice.DeviceDataB02VLAN.Address.AbbrCollection(indexImg)

                    ' GETƒy—00ƒL•Ô Ss‚ª0ˆÈŠO
                    If (abbr.SendConfiguration.AddressInfo.IsSmimeExist()) Then
                        ' Only entries whose address info reports S/MIME get a request. The inner
                        ' Try swallows any exception for that entry so the loop moves on, while
                        ' the outer Finally removes the temporary file in every case.
                        Try
                            Try
                                ' The file name joins m_DataFolder, the AbbrNo and m_rnd.Next(),
                                ' for example abbrsmimetemp_<AbbrNo>_<random>.bin, so each request
                                ' gets its own file path.
                                strFileName = Me.m_DataFolder + "\" + "abbrsmimetemp_" + abbr.AbbrNo + "_" + m_rnd.Next().ToString() + ".bin"

                                ' ‰¼ƒtƒ@ƒCƒ‹‚ðíœ‚·‚é
                                If File.Exists(strFileName) Then
                                    ' A leftover file with the same name is removed first, so the
                                    ' reply's attachment is not mixed with old content.
                                    File.Delete(strFileName)
                                End If

                                ' XMLì¬
                                sReqParam = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressType>{1}</AddressType><AddressNo>{2}</AddressNo><NetworkType>{3}</NetworkType></AppReqGetSMime>", m_AuthKey, "Abbr", abbr.AbbrNo, "NW2")

                                ' Áoˆ—ŠJŽn
                                myLogger.XmlLog("GetAbbrSmimeVLAN_In", sReqParam)
                                ' Áoˆ—ŽÀs
                                sReqResponse = m_Req.Request("AppReqGetSMime", iTestMode, iTimeout, sReqParam, strFileName, bForceDst)
                                ' Áoˆ—I—¹
                                myLogger.XmlLog("GetAbbrSmimeVLAN_Out", sReqResponse)

                                ' m_Response is overwritten per entry, so after the loop it holds
                                ' the reply for the last S/MIME entry visited.
                                m_Response = sReqResponse

                                ' The attachment path is logged after every request, whether or
                                ' not it was acknowledged.
                                myLogger.log(strFileName, "GetAbbrSmime_AttachmentFile", "")

                                ' On an ack, SetAbbrSmime receives the reply, the attachment path
                                ' and the abbr item taken from the collection.
                                If CMessageUtility.IsAck(sReqResponse, m_MessageNamespace) = True Then
                                    ' V‹K‚ÌƒZƒbƒgŠÖ”³‚µƒo[ƒWƒ‡ƒ“
                                    CMessageUtility.SetAbbrSmime(sReqResponse, m_MessageNamespace, strFileName, abbr) '' Add VLAN AC
                                Else
                                    log("Get_SMIME", False)
                                    m_Fault = Utility.CMessageUtility.GetFault(sReqResponse, m_MessageNamespace)
                                    GetOpenApiError()
                                    ' Returning here still runs the Finally below, so the
                                    ' temporary file is deleted before the False reaches the
                                    ' caller.
                                    Return False
                                End If

                            Catch ex As Exception

                            End Try
                        Finally
                            ' Runs after success, after the fault return and after a swallowed
                            ' exception. An exception thrown by File.Delete itself reaches the
                            ' outer Catch and makes the method return False.
                            If File.Exists(strFileName) Then
                                File.Delete(strFileName)
                            End If
                        End Try
                    End If
                Next

                ' Success is logged once for the whole pass, not per entry.
                log("Get_SMIME", True)
                abbr = Nothing
                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' VLANƒvƒƒOƒ‰ƒ€ƒL[S-MIME‚ðŽæ“¾
        ''' </summary>
        ''' <returns>Sequence Žæ“¾‚É¬Œ÷‚µ‚Ä‚¢‚é‚©‚ðŽ¦‚· Boolean</returns>
        ''' <remarks> </remarks>
        Public Function GetProgramKeySmimeVLAN() As Boolean
            ' Same gate as the abbr read, followed by the program-key S/MIME capability check;
            ' either failing returns True.
            If (isSupportAbbrVLAN() = False) Then
                Return True
            End If
            If (isSupportGetSmimeForProramKey() = False) Then
                Return True
            End If

            ' VLAN‚Ì‚Ý
            Dim sReqParam As String ' Request’l
            Dim sReqResponse As String '‰ž“šŒ‹‰Ê
            Dim iTestMode As Integer = 0 ' ‰ðÁƒTƒuƒVƒXƒeƒ€‚É“n‚·Test Mode

            Dim iTimeout As Integer = 1000

            Dim programkey As CProgramKey
            Dim bForceDst As Boolean = False

            Dim strFileName As String = ""

            Try
                Dim i As Integer = 0 ' abbr‚Ì‚±‚Ì•Ó”Ô–Ú‚Ìimage‚ðˆ—ÎÛ‚É‚·‚é‚©‚ðŽ¦‚µ‚ÄŠy‚·‚é‚½‚ß‚ÌMarkŠi”[ˆÊ’u‚Ì–Ú˜Rß
                ' Walks the program-key collection on DeviceDataB02VLAN, which GetProgramKeyVLAN
                ' rebuilds with keys numbered from 401.
                For i = 0 To m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection.Count - 1
                    programkey = m_targetDevice.DeviceDataB02VLAN.Address.ProgramKeyCollection(i)

                    ' GETƒy—00ƒL•Ô Ss‚ª0ˆÈŠO
                    If (programkey.SendConfiguration.AddressInfo.IsSmimeExist()) Then
                        Try
                            Try
                                ' The "progsmimetemp_" prefix keeps these names apart from the
                                ' abbr temporary files that share m_DataFolder.
                                strFileName = Me.m_DataFolder + "\" + "progsmimetemp_" + programkey.KeyNo + "_" + m_rnd.Next().ToString() + ".bin"

                                ' ‰¼ƒtƒ@ƒCƒ‹‚ðíœ‚·‚é
                                If File.Exists(strFileName) Then
                                    File.Delete(strFileName)
                                End If

                                ' XMLì¬
                                sReqParam = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressType>ProgramKey</AddressType><AddressNo>{1}</AddressNo><NetworkType>{2}</NetworkType></AppReqGetSMime>", m_AuthKey, programkey.KeyNo, "NW2")

                                ' Áoˆ—ŠJŽn
                                myLogger.XmlLog("GetProgramKeySmimeVLAN_In", sReqParam)
                                ' Áoˆ—ŽÀs
                                sReqResponse = m_Req.Request("AppReqGetSMime", iTestMode, iTimeout, sReqParam, strFileName, bForceDst)
                                ' Áoˆ—I—¹
                                myLogger.XmlLog("GetProgramKeySmimeVLAN_Out", sReqResponse)

                                m_Response = sReqResponse

                                myLogger.log(strFileName, "GetProgramKeySmime_AttachmentFile", "")

                                If CMessageUtility.IsAck(sReqResponse, m_MessageNamespace) = True Then
                                    ' Success is logged before SetProgramKeySmime runs, so the log
                                    ' shows success even when that call then throws into the
                                    ' swallowing inner Catch.
                                    log("GetProgramKeySmime", True, programkey.KeyNo)
                                    ' V‹K‚ÌƒZƒbƒgŠÖ”After
                                    CMessageUtility.SetProgramKeySmime(sReqResponse, m_MessageNamespace, strFileName, programkey)
                                Else
                                    log("GetProgramKeySmime", False, programkey.KeyNo)
                                    m_Fault = Utility.CMessageUtility.GetFault(sReqResponse, m_MessageNamespace)
                                    GetOpenApiError()
                                    ' The Finally below still deletes this entry's temporary file
                                    ' before False is returned.
                                    Return False
                                End If

                            Catch ex As Exception

                            End Try
                        Finally
                            ' Cleanup for every visited key, whatever the outcome of its request.
                            If File.Exists(strFileName) Then
                                File.Delete(strFileName)
                            End If
                        End Try
                    End If
                Next

                ' Reached when every S/MIME key was handled or the inner Catch absorbed its
                ' failure, and also when no key reports S/MIME.
                Return True


            Catch ex As Exception
                Return False
            End Try
        End Function


#End Region

#Region "ConfigAddress Function"

        ''' <summary>
        ''' VLAN‚ ‚­‚ÆÛ‚¯‚ñ‚Ì”
        ''' </summary>
        ''' <returns>Sequence Žæ“¾‚É¬Œ÷‚µ‚Ä‚¢‚é‚©‚ðŽ¦‚· Boolean</returns>
        ''' <remarks> </remarks>
        Public Function RegistAbbrVLAN(ByVal abbrList As CAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean
            ' With no VLAN abbr support nothing is sent and the list counts as written.
            If (isSupportAbbrVLAN() = False) Then
                Return True
            End If

            ' VLAN‚Ì‚Ý
            Dim sReqParam As String ' Request’l
            Dim sReqResponse As String '‰ž“šŒ‹‰Ê
            Dim iTestMode As Integer = 0 ' ‰ðÁƒTƒuƒVƒXƒeƒ€‚É“n‚·Test Mode

            Dim bBackup As Boolean = False ' BackupŽw’è
            Dim bOverWrite As Boolean = True ' BackupŽw’è

            Dim iTimeout As Integer = 1000

            Dim abbr As CAbbr

            '' Add VLAN AC
            Dim tempAbbrMsg As String
            ' cntSuccess is raised once per acknowledged entry.
            Dim cntSuccess = 0
            '' Add VLAN AC

            ' Add VLAN AC ‰ºÚ‚Ì‚È‚É‚©
            Dim cntRegist As Integer = 0

            ' The progress text is the resource message followed by "position/total"; for the 3rd
            ' of 10 entries it ends in "3/10".
            Dim sNowExcutingMessage As String = CResourceUtility.GetResourceMessage("SetAbbrMsg")
            Dim sNowExcutingTotal As String = CStr("/" & abbrList.Count)

            Try

                ' ‚Æ‚è‚ ‚¦‚¸’x‚ç‚¹‚é
                For index = 0 To abbrList.Count - 1

                    ' Progress is raised for every entry, including ones skipped below.
                    RaiseEvent NowExcutingStatus(sNowExcutingMessage & CStr(index + 1) & sNowExcutingTotal)

                    abbr = abbrList(index)

                    ' cntRegist counts every entry, skipped or not. The 700 ms pause only fires
                    ' when the 20th, 40th and later entries are actually sent, so if entry 20 is
                    ' skipped there is no pause for that block.
                    cntRegist = cntRegist + 1

                    ' Add VLAN AC ‚½‚¾‚µ¸”s‚µ‚½•ª‚Ì‚Ý
                    For cnt = 0 To m_targetDevice.DeviceDataVLAN.Address.AbbrCollection.Count - 1
                        ' The write-failure flag is copied from the first entry in DeviceDataVLAN
                        ' with the same AbbrNo onto the item from abbrList. With no match, the
                        ' item keeps its own flag.
                        If (m_targetDevice.DeviceDataVLAN.Address.AbbrCollection(cnt).AbbrNo = abbr.AbbrNo) Then
                            abbr.IsWriteFailDuringJobExecution = m_targetDevice.DeviceDataVLAN.Address.AbbrCollection(cnt).IsWriteFailDuringJobExecution
                            Exit For
                        End If
                    Next

                    ' Flagged entries are skipped entirely: no request, no log and no change to
                    ' cntSuccess.
                    If (abbr.IsWriteFailDuringJobExecution = False) Then
                        ' Add VLAN AC
                        If (cntRegist Mod 20) = 0 Then
                            System.Threading.Thread.Sleep(700)
                        End If
                        ' Exactly one entry is sent per request, which is why ArraySize is always
                        ' 1 in both templates.
                        tempAbbrMsg = CMessageUtility.GetAbbrMessageForMaintenanceAppend(abbr, m_MessageNamespace)

                        ' When bActiveJobChk is True the request carries ActiveJobCheck "true",
                        ' otherwise m_LockKey. bBackup and bOverWrite become "false" and "true"
                        ' through ToString().ToLower().
                        If (bActiveJobChk = True) Then
                            sReqParam = String.Format("<AppReqSetAbbrList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck><AbbrList><ArraySize>{4}</ArraySize>{5}</AbbrList><NetworkType>{6}</NetworkType></AppReqSetAbbrList>", m_AuthKey, bBackup.ToString().ToLower(), bOverWrite.ToString().ToLower(), "true", 1, tempAbbrMsg, "NW2")
                        Else
                            sReqParam = String.Format("<AppReqSetAbbrList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey><AbbrList><ArraySize>{4}</ArraySize>{5}</AbbrList><NetworkType>{6}</NetworkType></AppReqSetAbbrList>", m_AuthKey, bBackup.ToString().ToLower(), bOverWrite.ToString().ToLower(), m_LockKey, 1, tempAbbrMsg, "NW2")
                        End If

                        ' Áoˆ—ŠJŽn
                        myLogger.XmlLog("RegistAbbrVLAN_In", sReqParam)
                        ' Áoˆ—ŽÀs
                        sReqResponse = m_Req.Request("AppReqSetAbbrList", iTestMode, iTimeout, sReqParam)
                        ' Áoˆ—I—¹
                        myLogger.XmlLog("RegistAbbrVLAN_Out", sReqResponse)

                        m_Response = sReqResponse

                        ' Every ack raises the success count and writes one log line with the
                        ' entry's Name.
                        If CMessageUtility.IsAck(sReqResponse, m_MessageNamespace) = True Then
                            cntSuccess = cntSuccess + 1 '' Add VLAN AC

                            log("RegistAbbr", True, abbr.Name)

                            ' Add VLAN AC BCC¸”sˆ—
                            CMessageUtility.GetFailedAbbrForAll(sReqResponse, m_MessageNamespace, m_targetDevice.DeviceDataVLAN.Address.AbbrCollection)
                        Else
                            Try
                                ' Errors while reading the fault are swallowed so that the failure
                                ' log and the False return still happen.
                                m_Fault = Utility.CMessageUtility.GetFault(sReqResponse, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                                ' Nothing
                            End Try
                            If m_Fault IsNot Nothing Then
                                Dim ErrorDetail = m_Fault.detail.Result.ErrorDetails
                            End If
                            log("RegistAbbr", False, abbr.Name)
                            ' The first rejected entry stops the run; entries sent before it
                            ' remain written on the device.
                            Return False
                        End If
                    End If '' Add VLAN AC
                Next

                Return True

            Catch ex As Exception
                ' An exception is logged with "Exception" in place of an entry name.
                log("RegistAbbr", False, "Exception")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' VLANƒOƒ‹[ƒvƒAƒhƒŒƒX ‚ÌÝ’è
        ''' </summary>
        ''' <returns>Sequence Žæ“¾‚É¬Œ÷‚µ‚Ä‚¢‚é‚©‚ðŽ¦‚· Boolean</returns>
        ''' <remarks> </remarks>
        Public Function RegistGroupAbbrVLAN(ByVal grpList As CGroupAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean
            ' Without group support the list counts as written and nothing is sent.
            If (Me.isSupportGroupAbbrVLAN() = False) Then
                Return True
            End If
            Dim sReqParam As String ' Request’l
            Dim sReqResponse As String '‰ž“šŒ‹‰Ê
            Dim iTestMode As Integer = 0 ' ‰ðÁƒTƒuƒVƒXƒeƒ€‚É“n‚·Test Mode

            Dim bBackup As Boolean = False
            Dim bOverWrite As Boolean = True

            Dim iTimeout As Integer = 1000

            Dim grp As CGroupAbbr


            '' Add VLAN AC
            Dim tempAbbrMsg As String
            Dim cntSuccess = 0
            '' Add VLAN AC

            Dim cntRegist As Integer = 0

            Dim sNowExcutingMessage As String = CResourceUtility.GetResourceMessage("SetGroupAbbrMsg")
            ' The progress text is built as in RegistAbbrVLAN: message, then position, then "/"
            ' and the list count.
            Dim sNowExcutingTotal As String = "/" & CStr(grpList.Count)

            Try
                ' ‚Æ‚è‚ ‚¦‚¸’x‚ç‚¹‚é
                For index = 0 To grpList.Count - 1
                    ' Unlike RegistAbbrVLAN, every group is sent with no write-failure check and
                    ' no periodic pause.
                    RaiseEvent NowExcutingStatus(sNowExcutingMessage & CStr(index + 1) & sNowExcutingTotal)

                    grp = grpList.Item(index)

                    '' Add VLAN AC
                    cntRegist = cntRegist + 1
                    ' The group message is inserted directly between the ActiveJobCheck or LockKey
                    ' element and NetworkType, with no AbbrList wrapper or ArraySize.
                    tempAbbrMsg = CMessageUtility.GetGroupAbbrMessage(grp, m_MessageNamespace)

                    If (bActiveJobChk = True) Then
                        sReqParam = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck>{4}<NetworkType>{5}</NetworkType></AppReqSetGroupAbbr>", m_AuthKey, bBackup.ToString().ToLower(), bOverWrite.ToString().ToLower(), "true", tempAbbrMsg, "NW2")
                    Else
                        sReqParam = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}<NetworkType>{5}</NetworkType></AppReqSetGroupAbbr>", m_AuthKey, bBackup.ToString().ToLower(), bOverWrite.ToString().ToLower(), m_LockKey, tempAbbrMsg, "NW2")
                    End If

                    ' Áoˆ—ŠJŽn
                    myLogger.XmlLog("RegistGroupAbbrVLAN_In", sReqParam)
                    ' Áoˆ—ŽÀs
                    sReqResponse = m_Req.Request("AppReqSetGroupAbbr", iTestMode, iTimeout, sReqParam)
                    ' Áoˆ—I—¹
                    myLogger.XmlLog("RegistGroupAbbrVLAN_Out", sReqResponse)


                    m_Response = sReqResponse

                    ' An ack counts the group and logs its Name; any other reply leads to the
                    ' fault handling below.
                    If CMessageUtility.IsAck(sReqResponse, m_MessageNamespace) = True Then
                        cntSuccess = cntSuccess + 1 '' Add VLAN AC
                        log("RegistGroupAbbr", True, grp.Name)
                    Else
                        Try
                            ' A failure while reading the fault is swallowed, so the group's
                            ' failure log and the False return still happen.
                            m_Fault = Utility.CMessageUtility.GetFault(sReqResponse, m_MessageNamespace)
                            GetOpenApiError()

                        Catch ex As Exception
                            ' Nothing
                        End Try
                        If m_Fault IsNot Nothing Then
                            Dim ErrorDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("RegistGroupAbbr", False, grp.Name)
                        ' The Finally still clears grp before False reaches the caller.
                        Return False
                    End If
                Next
            Catch ex As Exception
                Return False
            Finally
                grp = Nothing
            End Try


            ' Reached after every group was acknowledged, and also for an empty list.
            Return True
        End Function

        ''' <summary>
        ''' VLANƒvƒƒOƒ‰ƒ€ƒL[ ‚ÌÝ’è
        ''' </summary>
        ''' <returns>Sequence Žæ“¾‚É¬Œ÷‚µ‚Ä‚¢‚é‚©‚ðŽ¦‚· Boolean</returns>
        ''' <remarks> </remarks>
        Public Function RegistProgramKeyVLAN(ByVal pgList As CProgramKeyCollection, ByRef bActiveJobChk As Boolean) As Boolean
            If (isSupportProgramKeyVLAN() = False) Then
                Return True
            End If
            ' The MACT option is read once before the loop and the same value is passed to every
            ' GetProgramKeyMessage call.
            Dim bMactOptionFlg As Boolean = (isMactAddress())

            Dim sReqParam As String ' Request’l
            Dim sReqResponse As String '‰ž“šŒ‹‰Ê
            Dim iTestMode As Integer = 0 ' ‰ðÁƒTƒuƒVƒXƒeƒ€‚É“n‚·Test Mode

            Dim bBackup As Boolean = False
            Dim bOverWrite As Boolean = True

            Dim iTimeout As Integer = 1000
            Dim objProgramkey As CProgramKey

            Dim AddressList As String
            Dim cntRegist As Integer = 0

            ' ³í‚ÉØè‚ÉŽÀs‚À‚ê‚½Œã‚È‚Ì‚Å‚à‚¤
            Dim cntSuccess = 0

            Dim sNowExcutingMessage As String = CResourceUtility.GetResourceMessage("SetProgramKeyMsg")
            Dim sNowExcutingTotal As String = CStr("/" & pgList.Count)
            Try
                ' ‰¼
                For index = 0 To pgList.Count - 1
                    ' Progress uses the "SetProgramKeyMsg" resource with the same "position/total"
                    ' suffix as the other write methods.
                    RaiseEvent NowExcutingStatus(sNowExcutingMessage & CStr(index + 1) & sNowExcutingTotal)
                    objProgramkey = pgList.Item(index)

                    '' Add VLAN AC
                    cntRegist = cntRegist + 1
                    ' Each program key is turned into its own XML fragment and sent in a request
                    ' of its own.
                    AddressList = CMessageUtility.GetProgramKeyMessage(objProgramkey, m_MessageNamespace, bMactOptionFlg)

                    If (bActiveJobChk = True) Then
                        ' Both templates add RequestItem ProgramKey ahead of OperatorInfo,
                        ' matching the program-key read request.
                        sReqParam = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck>{4}<NetworkType>{5}</NetworkType></AppReqSetProgramKey>", m_AuthKey, bBackup.ToString().ToLower(), bOverWrite.ToString().ToLower(), "true", AddressList, "NW2")
                    Else
                        sReqParam = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}<NetworkType>{5}</NetworkType></AppReqSetProgramKey>", m_AuthKey, bBackup.ToString().ToLower(), bOverWrite.ToString().ToLower(), m_LockKey, AddressList, "NW2")
                    End If

                    ' Áoˆ—ŠJŽn
                    myLogger.XmlLog("RegistProgramKeyVLAN_In", sReqParam)
                    ' Áoˆ—ŽÀs
                    sReqResponse = m_Req.Request("AppReqSetProgramKey", iTestMode, iTimeout, sReqParam)
                    ' Áoˆ—I—¹
                    myLogger.XmlLog("RegistProgramKeyVLAN_Out", sReqResponse)


                    m_Response = sReqResponse

                    ' An ack counts the key and logs its Name; any other reply leads to the fault
                    ' handling below.
                    If CMessageUtility.IsAck(sReqResponse, m_MessageNamespace) = True Then
                        cntSuccess = cntSuccess + 1 '' Add VLAN AC
                        log("RegistProgramKey", True, objProgramkey.Name)

                    Else
                        Try
                            ' A failure while reading the fault is swallowed, so the failure log
                            ' and the False return still happen.
                            m_Fault = Utility.CMessageUtility.GetFault(sReqResponse, m_MessageNamespace)
                            GetOpenApiError()

                        Catch ex As Exception
                            ' Nothing
                        End Try
                        If m_Fault IsNot Nothing Then
                            Dim ErrorDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("RegistProgramKey", False, objProgramkey.Name)
                        ' The first rejected key stops the run; keys sent before it remain
                        ' written.
                        Return False
                    End If
                Next
            Catch ex As Exception
                ' An exception is logged with "Exception" in place of a key name.
                log("RegistProgramKey", False, "Exception")
                Return False
            Finally
                objProgramkey = Nothing ' Add VLAN AC
            End Try

            Return True

        End Function

        ''' <summary>
        ''' VLANƒAƒhƒŒƒX‚ S-MIME‚Ìƒ‰ƒCƒgÝ’è
        ''' </summary>
        ''' <returns>Sequence Žæ“¾‚É¬Œ÷‚µ‚Ä‚¢‚é‚©‚ðŽ¦‚· Boolean</returns>
        ''' <remarks> </remarks>
        Public Function WriteAbbrSmimeVLAN(ByVal SMimeList As CSMimeSettingList, ByRef bActiveJobChk As Boolean) As Boolean
            ' Both the VLAN abbr check and the S/MIME write check must pass; either failing
            ' returns True.
            If (isSupportAbbrVLAN() = False) Then
                Return True
            End If
            If (isSupportSetSmime() = False) Then
                Return True
            End If
            ' ƒŠƒXƒg‚ª”ò‚ñ‚Å‚­‚é‰Â”\«‚ª‚ ‚é
            If SMimeList Is Nothing Then
                ' A missing or empty list is a no-op success, and checking it here keeps
                ' SMimeList.Count below from running on Nothing.
                Return True
            Else
                If SMimeList.Count = 0 Then
                    Return True
                End If
            End If

            ' VLAN‚Ì‚Ý
            Dim sReqParam As String ' Request’l
            Dim sReqResponse As String '‰ž“šŒ‹‰Ê
            Dim iTestMode As Integer = 0 ' ‰ðÁƒTƒuƒVƒXƒeƒ€‚É“n‚·Test Mode

            Dim iTimeout As Integer = 1000

            Dim SMime As CSMimeSetting
            Dim strAttachCertFile As String = ""
            Dim iSize_AttachFile As Integer

            Dim bForceSrc As Boolean = False

            '' Add VLAN AC
            Dim cntSuccess = 0

            Dim sNowExcutingMessage As String = CResourceUtility.GetResourceMessage("SetSMimeMsg")
            ' The total for the progress text is read once, after the list has been checked above.
            Dim sNowExcutingTotal As String = "/" & CStr(SMimeList.Count)

            Try

                ' ‚Æ‚è‚ ‚¦‚¸’x‚ç‚¹‚é
                For index = 0 To SMimeList.Count - 1
                    RaiseEvent NowExcutingStatus(sNowExcutingMessage & CStr(index + 1) & sNowExcutingTotal)
                    SMime = SMimeList.Item(index)

                    ' AddressNo and the random number are joined with no separator, so AddressNo 5
                    ' with random 123 gives abbrcerttemp_5123.bin. MakeAttachDataFile writes
                    ' CertData to that file and returns its size in iSize_AttachFile, which
                    ' becomes CertSize in the request.
                    strAttachCertFile = String.Format(m_DataFolder & "\abbrcerttemp_{0}{1}.bin", SMime.AddressNo, Me.m_rnd.Next())

                    'ƒtƒ@ƒCƒ‹Í¬
                    CMessageUtility.MakeAttachDataFile(strAttachCertFile, SMime.CertData, iSize_AttachFile)

                    ' True sends ActiveJobCheck "true"; False sends m_LockKey. Each setting
                    ' carries its own AddressType and AddressNo.
                    If (bActiveJobChk = True) Then
                        sReqParam = String.Format("<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ActiveJobCheck>{1}</ActiveJobCheck><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo><CertSize>{4}</CertSize><NetworkType>{5}</NetworkType></AppReqSetSMime>", m_AuthKey, "true", SMime.AddressType, SMime.AddressNo, iSize_AttachFile, "NW2")
                    Else
                        sReqParam = String.Format("<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo><CertSize>{4}</CertSize><NetworkType>{5}</NetworkType></AppReqSetSMime>", m_AuthKey, m_LockKey, SMime.AddressType, SMime.AddressNo, iSize_AttachFile, "NW2")
                    End If

                    ' Áoˆ—ŠJŽn
                    myLogger.XmlLog("WriteAbbrSmimeVLAN_In", sReqParam)

                    ' For this upload the certificate file goes to Request with bForceSrc set to
                    ' True, while both S/MIME reads pass False.
                    bForceSrc = True
                    ' Áoˆ—ŽÀs
                    sReqResponse = m_Req.Request("AppReqSetSMime", iTestMode, iTimeout, sReqParam, strAttachCertFile, bForceSrc)
                    ' Áoˆ—I—¹
                    myLogger.XmlLog("WriteAbbrSmimeVLAN_Out", sReqResponse)

                    ' m_Response is overwritten per setting, so after return it holds the reply
                    ' for the last setting sent.
                    m_Response = sReqResponse

                    myLogger.log(strAttachCertFile, "WriteAbbrSmime_AttachmentFile", "")
                    ' ‰ð•ú
                    Try
                        ' The certificate file is removed right after the request and before the
                        ' ack check, so it does not outlive a rejected entry; delete errors are
                        ' ignored.
                        If File.Exists(strAttachCertFile) Then
                            File.Delete(strAttachCertFile)
                        End If
                    Catch ex As Exception
                    End Try
                    ' An ack logs the AddressNo and counts the setting; any other reply leads to
                    ' the fault handling below.
                    If CMessageUtility.IsAck(sReqResponse, m_MessageNamespace) = True Then
                        log("Regist_SMIME", True, SMime.AddressNo)
                        '' Add VLAN AC
                        cntSuccess = cntSuccess + 1
                    Else
                        Try
                            ' A failure while reading the fault is swallowed, so the failure log
                            ' and the False return still happen.
                            m_Fault = Utility.CMessageUtility.GetFault(sReqResponse, m_MessageNamespace)
                            GetOpenApiError()

                        Catch ex As Exception
                            ' Nothing
                        End Try

                        If m_Fault IsNot Nothing Then
                            Dim ErrorDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("Regist_SMIME", False, SMime.AddressNo)
                        ' The first rejected setting stops the run; settings sent before it remain
                        ' on the device.
                        Return False
                    End If
                Next


                Return True

            Catch ex As Exception
                Dim text As String = ex.Message
                ' An exception is logged with "Exception" in place of an address number.
                log("WriteAbbrSmime", False, "Exception")
                Return False
            Finally
                SMime = Nothing
                Try
                    ' Only the last file path is known here; files from earlier iterations were
                    ' already removed after their requests, so this covers an exception thrown
                    ' before that step.
                    If File.Exists(strAttachCertFile) Then
                        File.Delete(strAttachCertFile)
                    End If
                Catch ex As Exception
                End Try
            End Try
        End Function

#End Region

    End Class
End Namespace
