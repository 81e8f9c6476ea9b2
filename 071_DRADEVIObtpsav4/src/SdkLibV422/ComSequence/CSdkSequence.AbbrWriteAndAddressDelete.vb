' Sends address book changes to a device and reports each result as a Boolean: one-by-one and
' packaged abbreviation writes, per-item deletes of abbreviations, groups, program keys and S/MIME
' settings, and delete-all requests. Each method first checks a support flag and returns True
' without sending anything when the feature is off. Every request carries the shared m_AuthKey and
' m_LockKey, goes through m_Req.Request, is logged before and after with XmlLog, and leaves its
' raw reply in m_Response. A reply that IsAck rejects is parsed into m_Fault, then GetOpenApiError
' is called and False is returned. Item loops stop at the first rejection, so the items before it
' stay applied on the device.
Imports System.IO
Imports System.Threading
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.Parameter

Namespace SdkLibV422.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "Declarations"

        'Start ADD 2014/06/26 KCloud Addressbook Revise
        'End ADD 2014/06/26 KCloud Addressbook Revise

        '--------------------------------------------------------------------------
        'Write Data

        '--------------------------------------------------------------------------
        'Backup


        '2012/08/21 ADD Write Address Book step 5

#End Region

#Region "ResgistAbbr"
        ''' <summary>
        ''' Sends each entry in list order as its own AppReqSetAbbr request with Auto false and
        ''' OverWrite true, raising NowExcutingStatus before each one. Returns True when every entry
        ''' is acknowledged, and also for an empty list, where the loop never runs and func_result
        ''' is set to True. Returns False at the first rejected entry or on any exception.
        ''' </summary>
        Public Function RegistAbbr(ByVal abbrList As CAbbrCollection) As Boolean
            ' An unsupported device counts as success and gets no request.
            If (Me.isSupportAbbr = False) Then
                Return True
            End If
            Dim iTimeOut As Integer = 0
            Dim iProgressBarMs As Integer = 1000
            Dim iExcutedCount As Integer = 0

            Dim bIsAuto As Boolean = False
            Dim bIsOverWrite As Boolean = True
            Dim iExecutingIndex As Integer = 0

            Dim strDisp As String = CResourceUtility.GetResourceMessage("SetAbbrMsg")
            ' Suffix for the status text. With three entries, the second one reports the
            ' SetAbbrMsg text followed by "2/3".
            Dim strExecutingIndex As String = "/" & CStr(abbrList.Count)
            Dim func_result As Boolean

            Try
                Dim nowIndex As Integer
                For nowIndex = 0 To abbrList.Count - 1
                    ' nowIndex + 1 turns the zero-based index into the one-based position shown to
                    ' the user.
                    RaiseEvent NowExcutingStatus(strDisp & (nowIndex + 1) & strExecutingIndex)
                    Dim abbr As CAbbr = abbrList.Item(nowIndex)
                    'Create message
                    iExecutingIndex += 1
                    ' The counter is raised before the test, so the 700 ms pause comes before the
                    ' 20th, 40th and later requests, never before the first.
                    If iExecutingIndex Mod 20 = 0 Then Thread.Sleep(700)
                    ' The entry's XML body is built here and placed after LockKey in the request
                    ' below. Boolean.ToString gives "True" or "False", and ToLower turns these
                    ' into the "true" or "false" text written into Auto and OverWrite.
                    Dim strAuthMessage As String = CMessageUtility.GetAbbrMessageForMaintenanceAppend(abbr, m_MessageNamespace)

                    'Execute
                    Dim strReq As String = String.Format("<AppReqSetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetAbbr>", Me.m_AuthKey, bIsAuto.ToString.ToLower, bIsOverWrite.ToString.ToLower, Me.m_LockKey, strAuthMessage)
                    ' The request is logged before it is sent, so it is on record even if Request
                    ' throws.
                    myLogger.XmlLog("RegistAbbr_In", strReq)

                    ' The reply is logged and also kept in m_Response, where other members can
                    ' read the last reply after this method returns.
                    Dim strRes As String = m_Req.Request("AppReqSetAbbr", iTimeOut, iProgressBarMs, strReq)
                    myLogger.XmlLog("RegistAbbr_Out", strRes)
                    m_Response = strRes

                    ' IsAck decides success. A rejected entry ends the whole call, and the entries
                    ' already sent are not undone.
                    If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                        iExcutedCount += 1
                        log("RegistAbbr", True, abbr.Name)
                    Else
                        ' Parsing the fault sits in its own Try that swallows errors, so a reply
                        ' that cannot be parsed still reaches the logged False return below rather
                        ' than the outer Catch.
                        Try
                            m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As System.Exception

                        End Try

                        Dim strErrInfo As String = ""
                        If (m_Fault IsNot Nothing) Then
                            strErrInfo = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("RegistAbbr", False, abbr.Name)
                        func_result = False
                        ' Leaves at once with False, so the final assignment to func_result after
                        ' the loop never runs.
                        Return False
                    End If
                Next

                func_result = True

            Catch ex As System.Exception
                ' Any exception, from building the message or from the request, is logged as
                ' "Exception" and turns into a False result.
                log("RegistAbbr", False, "Exception")
                func_result = False
            Finally
            End Try

            Return func_result
        End Function
#End Region

#Region "WriteAbbrForAppend"
        ''' <summary>
        ''' Sends only the entries whose EditFlag is Appended, each as its own AppReqSetAbbr with
        ''' Auto true and OverWrite false. It changes the caller's CAbbr objects: each sent entry's
        ''' AbbrNo is replaced by the number taken from the reply. Entries that isSupportedSendMode
        ''' rejects are logged as successes and get no request. Returns False at the first rejected
        ''' entry or on any exception, and True otherwise.
        ''' </summary>
        Public Function WriteAbbrForAppend(ByVal abbrList As CAbbrCollection) As Boolean
            If (Me.isSupportAbbr = False) Then
                Return True
            End If
            Dim iTimeOut As Integer = 0
            Dim iProgressBarMs As Integer = 1000
            Dim iExcutedCount As Integer = 0

            Dim bIsAuto As Boolean = True
            Dim bIsOverWrite As Boolean = False
            Dim iExecutingIndex As Integer = 0

            Try
                Dim i As Integer
                For i = 0 To abbrList.Count - 1
                    Dim abbr As CAbbr = abbrList.Item(i)
                    ' Entries with any other EditFlag are skipped with no log line.
                    If abbr.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        If Me.isSupportedSendMode(abbr) = True Then
                            'Create message
                            iExecutingIndex += 1
                            ' Only entries that pass both checks raise the counter. If the first
                            ' 25 entries are Appended and supported, the pause comes before the
                            ' 20th of them.
                            If iExecutingIndex Mod 20 = 0 Then Thread.Sleep(700)

                            ' Set before the message is built, so the number sent is always "0",
                            ' whatever the entry held before.
                            abbr.AbbrNo = "0"

                            Dim strAuthMessage As String = CMessageUtility.GetAbbrMessageForMaintenanceAppend(abbr, m_MessageNamespace)

                            'Execute
                            Dim strReq As String = String.Format("<AppReqSetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetAbbr>", Me.m_AuthKey, bIsAuto.ToString.ToLower, bIsOverWrite.ToString.ToLower, Me.m_LockKey, strAuthMessage)
                            myLogger.XmlLog("WriteAbbrForAppend_In", strReq)

                            Dim strRes As String = m_Req.Request("AppReqSetAbbr", iTimeOut, iProgressBarMs, strReq)
                            myLogger.XmlLog("WriteAbbrForAppend_Out", strRes)
                            m_Response = strRes

                            If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                                iExcutedCount += 1
                                log("RegistAbbr", True, abbr.Name)

                                ' On an ack the device's reply supplies the entry's AbbrNo. A
                                ' rejected entry keeps "0", and the entries after it keep their
                                ' old numbers.
                                abbr.AbbrNo = CMessageUtility.GetAbbrNo(strRes, m_MessageNamespace)
                            Else
                                Try
                                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As System.Exception

                                End Try

                                Dim strErrInfo As String = ""
                                If (m_Fault IsNot Nothing) Then
                                    strErrInfo = m_Fault.detail.Result.ErrorDetails
                                End If

                                log("RegistAbbr", False, abbr.Name)
                                Return False
                            End If
                        Else
                            ' No request is sent for this entry, yet it is logged as a success and
                            ' the loop goes on.
                            log("RegistAbbr", True, abbr.Name)
                        End If
                    End If
                Next

                Return True

            Catch ex As System.Exception
                ' Unlike RegistAbbr, an exception here returns False without a log line.
                Return False
            Finally
            End Try
        End Function
#End Region

#Region "WriteAbbrByPackage"
        ''' <summary>
        ''' Writes the whole list in one AppReqSetPackageData request with Operation Add, FileFormat
        ''' Csv and StartFlag Off. The data itself goes in a temporary attachment file built by
        ''' MakeAbbrPackageData. Report info is switched on with m_MyAddress and
        ''' m_CurrentCallbackPort. The table MakeAbbrPackageData fills is saved in m_HashTableFileID
        ''' under this call's file id. The Finally block assigns executedCount on every exit path
        ''' and deletes the temporary file.
        ''' </summary>
        Public Function WriteAbbrByPackage(ByRef executedCount As Integer, ByVal abbrList As CAbbrCollection, Optional ByVal dProgressValue As Double = 0) As Boolean
            If (Me.isSupportAbbr = False) Then
                Return True
            End If
            Dim iTimeOut As Integer = 0
            Dim iProgressBarMs As Integer = 1000
            Dim iExecutedCount As Integer = 0

            Dim bIsOverWrite As Boolean = True
            Dim iExecutingIndex As Integer = 0

            Dim oData As New CAppReqSetPackageData

            ' The attachment path comes from getAttachFileName. Whatever exit is taken, including
            ' the early True return, the Finally below deletes the file if it exists.
            Dim strAbbrFile As String = Me.getAttachFileName("tmppkga0")
            Dim ht As New Hashtable
            Dim ahashForPackageData As New Hashtable

            Try
                oData.OperatorInfo.AuthKey = Me.m_AuthKey
                oData.LockKey = Me.m_LockKey
                oData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr

                oData.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                oData.ReportInfo.Address = Me.m_MyAddress
                'Start Edit 2014/06/26 KCloud Addressbook Revise
                oData.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                'End Edit 2014/06/26 KCloud Addressbook Revise
                oData.Operation = CAppReqSetPackageData.OperationEnum.Add

                '2014/08/08 ADD Writeパッケージ方式削除対応
                oData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                '2014/08/08 ADD Writeパッケージ方式削除対応

                oData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' The id is raised before serialization, so the request and the m_HashTableFileID
                ' entry share it. If m_FileID is 4, both use 5. It is raised even when nothing is
                ' sent later.
                Me.m_FileID = Me.m_FileID + 1
                oData.FileID = Me.m_FileID

                ' シリアライズ
                Dim strRequest As String = CXmlSerializeUtility.GetSerializedXml(oData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' Serialization is already done, so only the attachment content depends on this
                ' call. It writes the package file for the given version, product and list, and
                ' fills ht.
                CMessageUtility.MakeAbbrPackageData(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, m_ProductName, strAbbrFile, abbrList, ht)
                ' An empty or missing table means there is nothing to package. The method returns
                ' True without sending and without recording a file id.
                If (ht Is Nothing OrElse ht.Count = 0) Then
                    Return True
                End If

                'Execute
                myLogger.XmlLog("WriteAbbrByPackage_In", strRequest)

                ' This overload sends the serialized XML together with the attachment file at
                ' strAbbrFile and passes bIsOverWrite as True.
                Dim strResult As String = m_Req.Request("AppReqSetPackageData", iTimeOut, iProgressBarMs, strRequest, strAbbrFile, bIsOverWrite)
                myLogger.XmlLog("WriteAbbrByPackage_Out", strResult)
                m_Response = strResult
                ' Stored before the reply is checked, so a rejected request also leaves an entry.
                ' Setting Hashtable.Item adds the key, or replaces the entry if that file id is
                ' already there.
                ahashForPackageData.Add("SetAbbrMsg", ht)
                m_HashTableFileID.Item(m_FileID) = ahashForPackageData

                myLogger.log(strAbbrFile, "WriteAbbrByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(strResult, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("Abbr"))
                Else
                    ' Unlike the per-item writes, fault parsing is not wrapped here, so an error
                    ' while parsing goes to the outer Catch and still returns False.
                    m_Fault = CMessageUtility.GetFault(strResult, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("Abbr"))
                    Return False
                End If

                Return True


            Catch ex As System.Exception
                Return False
            Finally
                executedCount = iExecutedCount
                ' Delete errors are swallowed, so a locked or missing file cannot change the
                ' result.
                If File.Exists(strAbbrFile) Then
                    Try
                        File.Delete(strAbbrFile)
                    Catch ex As System.Exception

                    End Try
                End If
            End Try
        End Function
#End Region

#Region "DeleteAbbr"
        ''' <summary>
        ''' Sends one AppReqDeleteAbbr per entry, keyed by its AbbrNo, with AllItem false and
        ''' AddressKind Public. An empty list sends nothing and returns True. Returns False at the
        ''' first rejection or on any exception.
        ''' </summary>
        Public Function DeleteAbbr(ByVal abbrList As CAbbrCollection) As Boolean
            If (Me.isSupportAbbr = False) Then
                Return True
            End If
            Dim iTimeOut As Integer = 0
            Dim iProgressBarMs As Integer = 1000
            Dim iExecutedCount As Integer = 0

            Dim bIsAuto As Boolean = False
            Dim bIsOverWrite As Boolean = True
            Dim abbr As CAbbr

            Dim strDisp As String = CResourceUtility.GetResourceMessage("DeleteAbbrMsg")
            Dim strExecutingIndex As String = "/" & CType(abbrList.Count, String)

            Try
                For i As Integer = 0 To abbrList.Count - 1
                    RaiseEvent NowExcutingStatus(strDisp & CStr(i + 1) & strExecutingIndex)
                    'Create message
                    abbr = abbrList.Item(i)

                    'Execute
                    Dim strReq As String = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & "<LockKey>{1}</LockKey><AllItem>false</AllItem>" & "<AddressKind>Public</AddressKind>" & "<AbbrNo>{2}</AbbrNo></AppReqDeleteAbbr>", Me.m_AuthKey, m_LockKey, abbr.AbbrNo)

                    ' AbbrNo goes into the XML exactly as held, with no escaping. The entry is
                    ' logged by its AbbrNo, not its name.
                    myLogger.XmlLog("DeleteAbbr_In", strReq)

                    Dim strRes As String = m_Req.Request("AppReqDeleteAbbr", iTimeOut, iProgressBarMs, strReq)
                    myLogger.XmlLog("DeleteAbbr_Out", strRes)
                    m_Response = strRes

                    If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                        iExecutedCount += 1
                        log("DeleteAbbr", True, abbr.AbbrNo)
                    Else
                        m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteAbbr", False, abbr.AbbrNo)
                        ' Entries after the rejected one are not tried, and the earlier deletions
                        ' stay in effect.
                        Return False
                    End If
                Next

                Return True

            Catch ex As System.Exception
                ' An exception here returns False without a log line.
                Return False
            Finally
            End Try
        End Function
#End Region

#Region "DeleteGroupAbbr"
        '2013/07/17 ADD Delete Group Step17
        Public Function DeleteGroupAbbr(ByVal grpList As CGroupAbbrCollection) As Boolean
            ' Checks isSupportAbbr, whereas DeleteGroupAbbrAll checks isSupportGroupAbbr. Each
            ' group is deleted by its GroupAbbrNo with AllItem false and AddressKind Public, and
            ' the loop stops at the first rejection.
            If (Me.isSupportAbbr = False) Then
                Return True
            End If
            Dim iTimeOut As Integer = 0
            Dim iProgressBarMs As Integer = 1000
            Dim iExecutedCount As Integer = 0

            Dim bIsAuto As Boolean = False
            Dim bIsOverWrite As Boolean = True
            Dim grpAbbr As CGroupAbbr

            Dim strDisp As String = CResourceUtility.GetResourceMessage("DeleteGroupAbbrMsg")
            Dim strExecutingIndex As String = "/" & CType(grpList.Count, String)

            Try
                For i As Integer = 0 To grpList.Count - 1
                    RaiseEvent NowExcutingStatus(strDisp & CStr(i + 1) & strExecutingIndex)
                    'Create message
                    grpAbbr = grpList.Item(i)

                    'Execute
                    Dim strReq As String = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & "<LockKey>{1}</LockKey><AllItem>false</AllItem>" & "<AddressKind>Public</AddressKind>" & "<GroupAbbrNo>{2}</GroupAbbrNo></AppReqDeleteGroupAbbr>", Me.m_AuthKey, m_LockKey, grpAbbr.GroupAbbrNo)

                    ' GroupAbbrNo is inserted as held, and the same value names the entry in the
                    ' result log.
                    myLogger.XmlLog("DeleteGroupAbbr_In", strReq)

                    Dim strRes As String = m_Req.Request("AppReqDeleteGroupAbbr", iTimeOut, iProgressBarMs, strReq)
                    myLogger.XmlLog("DeleteGroupAbbr_Out", strRes)
                    m_Response = strRes

                    If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                        iExecutedCount += 1
                        log("DeleteGroupAbbr", True, grpAbbr.GroupAbbrNo)
                    Else
                        m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteGroupAbbr", False, grpAbbr.GroupAbbrNo)
                        ' Leaves at the first rejected group, so the groups after it are not
                        ' tried.
                        Return False
                    End If
                Next

                Return True

            Catch ex As System.Exception
                ' Unlike DeleteAbbr, an exception is logged as "Exception" before False is
                ' returned.
                log("DeleteGroupAbbr", False, "Exception")
                Return False
            Finally
            End Try

        End Function
#End Region

#Region "DeleteProgramKey"
        '2013/07/17 ADD Delete Program Step10
        Public Function DeleteProgramKey(ByVal pgList As CProgramKeyCollection) As Boolean
            ' Gated by isSupportProgramKey, as DeleteProgramKeyAll is.
            ' Deletes keys one at a time by KeyNo and stops at the first rejection.
            If (Me.isSupportProgramKey = False) Then
                Return True
            End If
            Dim iTimeOut As Integer = 0
            Dim iProgressBarMs As Integer = 1000
            Dim iExecutedCount As Integer = 0

            Dim bIsAuto As Boolean = False
            Dim bIsOverWrite As Boolean = True
            Dim pgKey As CProgramKey

            Dim strDisp As String = CResourceUtility.GetResourceMessage("DeleteProgramKeyMsg")
            Dim strExecutingIndex As String = "/" & CType(pgList.Count, String)

            Try
                For i As Integer = 0 To pgList.Count - 1
                    RaiseEvent NowExcutingStatus(strDisp & CStr(i + 1) & strExecutingIndex)
                    'Create message
                    pgKey = pgList.Item(i)

                    'Execute
                    Dim strReq As String = String.Format("<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & "<LockKey>{1}</LockKey><AllItem>false</AllItem><KeyNo>{2}</KeyNo></AppReqDeleteProgramKey>", Me.m_AuthKey, m_LockKey, pgKey.KeyNo)

                    ' Unlike the address deletes, this request carries RequestItem ProgramKey and
                    ' no AddressKind, and names the key only by KeyNo.
                    myLogger.XmlLog("DeleteProgramKey_In", strReq)

                    Dim strRes As String = m_Req.Request("AppReqDeleteProgramKey", iTimeOut, iProgressBarMs, strReq)
                    myLogger.XmlLog("DeleteProgramKey_Out", strRes)
                    m_Response = strRes

                    If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                        iExecutedCount += 1
                        log("DeleteProgramKey", True, pgKey.KeyNo)
                    Else
                        m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteProgramKey", False, pgKey.KeyNo)
                        Return False
                    End If

                Next

                Return True
            Catch ex As System.Exception
                ' An exception is logged as "Exception" and returns False.
                log("DeleteProgramKey", False, "Exception")
                Return False
            Finally
            End Try

        End Function
#End Region

#Region "DeleteAbbrSmime"
        ''' <summary>
        ''' Deletes S/MIME settings one at a time, each picked by AddressType and AddressNo. It
        ''' sends nothing and returns True if either support flag is off or the list is Nothing or
        ''' empty. Returns False at the first rejection or on any exception.
        ''' </summary>
        Public Function DeleteAbbrSmime(ByVal smimeDataList As CSMimeSettingList) As Boolean
            If (Me.isSupportAbbr = False) Then
                Return True
            End If
            If (Me.isSupportDeleteSmime = False) Then '2013/12/20 ADD DeleteSMime対応
                Return True
            End If
            ' The Nothing test must come before the Count test, because reading Count on Nothing
            ' would throw outside the Try.
            If smimeDataList Is Nothing Then Return True '2013/08/27 ADD Fix_CR#13423
            If smimeDataList.Count = 0 Then Return True '2013/08/27 ADD Fix_CR#13423
            Dim iTimeOut As Integer = 0
            Dim iProgressBarMs As Integer = 1000
            Dim iExecutedCount As Integer = 0

            Dim bIsAuto As Boolean = False
            Dim bIsOverWrite As Boolean = True
            Dim sModeDi As CSMimeSetting

            Dim strDisp As String = CResourceUtility.GetResourceMessage("DeleteSMimeMsg")
            Dim strExecutingIndex As String = "/" & CType(smimeDataList.Count, String)

            Try
                For i As Integer = 0 To smimeDataList.Count - 1
                    RaiseEvent NowExcutingStatus(strDisp & CStr(i + 1) & strExecutingIndex)
                    'Create message
                    sModeDi = smimeDataList.Item(i)

                    ' Uses the current m_ProgressValue, which this method never changes, so every
                    ' item reports the same progress value.
                    RaiseProgressEvent(m_ProgressValue)

                    'Execute
                    Dim strReq As String = String.Format("<AppReqDeleteSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & "<LockKey>{1}</LockKey><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo></AppReqDeleteSMime>", Me.m_AuthKey, m_LockKey, sModeDi.AddressType, sModeDi.AddressNo)

                    myLogger.XmlLog("DeleteAbbrSmime_In", strReq)

                    Dim strRes As String = m_Req.Request("AppReqDeleteSMime", iTimeOut, iProgressBarMs, strReq)
                    myLogger.XmlLog("DeleteAbbrSmime_Out", strRes)
                    m_Response = strRes

                    If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                        iExecutedCount += 1
                        log("Delete_SMIME", True, sModeDi.AddressNo)
                    Else
                        m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                        GetOpenApiError()
                        log("Delete_SMIME", False, sModeDi.AddressNo)
                        ' Stops at the first rejected setting. The settings already deleted are
                        ' not restored.
                        Return False
                    End If
                Next

                Return True
            Catch ex As System.Exception
                Return False
            Finally
                ' Runs on every exit path. It only clears the local reference.
                sModeDi = Nothing
            End Try

        End Function
#End Region

#Region "DeleteAbbrAll"
        ''' <summary>
        ''' Removes every abbreviation with one AppReqDeleteAbbr request that has AllItem true and
        ''' no AbbrNo or AddressKind. Returns True on an ack, and False, logged, on a rejection or
        ''' any exception.
        ''' </summary>
        Public Function DeleteAbbrAll() As Boolean
            If (Me.isSupportAbbr = False) Then
                Return True
            End If
            Dim iTimeOut As Integer = 0
            Dim iProgressBarMs As Integer = 1000

            Try
                'Execute
                Dim strReq As String = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & "<LockKey>{1}</LockKey><AllItem>true</AllItem>" & "</AppReqDeleteAbbr>", Me.m_AuthKey, m_LockKey)
                myLogger.XmlLog("DeleteAbbrAll_In", strReq)

                Dim strRes As String = m_Req.Request("AppReqDeleteAbbr", iTimeOut, iProgressBarMs, strReq)
                myLogger.XmlLog("DeleteAbbrAll_Out", strRes)
                m_Response = strRes

                ' The log call passes only the operation name, since no single item is involved.
                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    log("DeleteAbbrAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteAbbrAll", False)
                    Return False
                End If
                Return True

            Catch ex As System.Exception
                log("DeleteAbbrAll", False)
                Return False
            Finally

            End Try
        End Function

#End Region

#Region "DeleteGroupAbbrAll"
        '2013/07/17 ADD Delete Group Step17
        Public Function DeleteGroupAbbrAll() As Boolean
            ' Same single-request pattern as DeleteAbbrAll but for groups, and gated by
            ' isSupportGroupAbbr rather than isSupportAbbr.
            If (Me.isSupportGroupAbbr = False) Then
                Return True
            End If
            Dim iTimeOut As Integer = 0
            Dim iProgressBarMs As Integer = 1000

            Try
                'Execute
                Dim strReq As String = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & "<LockKey>{1}</LockKey><AllItem>true</AllItem>" & "</AppReqDeleteGroupAbbr>", Me.m_AuthKey, m_LockKey)
                myLogger.XmlLog("DeleteGroupAbbrAll_In", strReq)

                Dim strRes As String = m_Req.Request("AppReqDeleteGroupAbbr", iTimeOut, iProgressBarMs, strReq)
                myLogger.XmlLog("DeleteGroupAbbrAll_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    log("DeleteGroupAbbrAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteGroupAbbrAll", False)
                    Return False
                End If
                Return True

            Catch ex As System.Exception
                ' Exceptions are logged under the same name as a rejected reply, so the log alone
                ' does not tell the two apart.
                log("DeleteGroupAbbrAll", False)
                Return False
            Finally
            End Try
        End Function
#End Region

#Region "DeleteProgramKeyAll"
        '2013/07/17 ADD Delete Program Step10
        Public Function DeleteProgramKeyAll() As Boolean
            ' Deletes all program keys with one request that has AllItem true. Like the per-key
            ' delete, it is gated by isSupportProgramKey.
            If Not (Me.isSupportProgramKey) Then
                Return True
            End If
            Dim iTimeOut As Integer = 0
            Dim iProgressBarMs As Integer = 1000

            Try
                'Execute
                Dim strReq As String = String.Format("<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & "<LockKey>{1}</LockKey><AllItem>true</AllItem>" & "</AppReqDeleteProgramKey>", Me.m_AuthKey, m_LockKey)
                myLogger.XmlLog("DeleteProgramKeyAll_In", strReq)

                Dim strRes As String = m_Req.Request("AppReqDeleteProgramKey", iTimeOut, iProgressBarMs, strReq)
                myLogger.XmlLog("DeleteProgramKeyAll_Out", strRes)
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    log("DeleteProgramKeyAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteProgramKeyAll", False)
                    Return False
                End If
                Return True

            Catch ex As System.Exception
                ' Any exception is logged as a failure and returns False.
                log("DeleteProgramKeyAll", False)
                Return False
            Finally
            End Try
        End Function
#End Region

    End Class
End Namespace
