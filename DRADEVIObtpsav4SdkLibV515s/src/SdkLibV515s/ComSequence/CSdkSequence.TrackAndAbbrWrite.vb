' Sends track settings and abbreviation entries to the device as request XML through
' m_Req.Request, either as one package request with a temporary CSV attachment or as one request
' per item. Each public method first checks isSupportTrack or isSupportAbbr and returns True when
' the feature is unsupported, so True means nothing failed, not that something was written. A
' response is judged by CMessageUtility.IsAck; on a non-ack the fault goes to m_Fault,
' GetOpenApiError runs, the step is logged, and the method returns False at the first failed item,
' leaving earlier items applied. Every request carries m_AuthKey and m_LockKey, every method
' stores the last response in m_Response, and the package methods advance m_FileID and register
' their package table in m_HashTableFileID under that id.
Option Strict Off

Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Render
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.DeviceConstRelation
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message

Imports System.IO
Imports System.Threading

Namespace SdkLibV515s.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region " Members "
#End Region

#Region " Track "
        ''' <summary>
        ''' Uploads the whole track collection in one AppReqSetPackageData call. It sets up the
        ''' request, has MakeTrackPackageData write the attachment file, registers the package
        ''' table, sends the request with the file attached and checks the ack. executedCount is
        ''' assigned from the local executed in Finally, so the caller gets it on every exit path,
        ''' including exceptions.
        ''' </summary>
        Public Function WriteTrackByPackage(ByVal _TrackInfoCollection As CTrackInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
            If Not isSupportTrack() Then
                Return True
            End If
            ' A Nothing or empty collection returns True before m_FileID is advanced or any temp
            ' file name is reserved, so no request is sent.
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            Dim req As CAppReqSetPackageData
            Dim isAttach As Boolean
            Dim packageData As Hashtable
            Dim fileIDTable As Hashtable
            Dim retry As Integer = 0
            Dim executed As Integer
            Dim errCount As Integer
            Dim interval As Integer = 1000

            executed = 0
            errCount = 0
            isAttach = True
            req = New CAppReqSetPackageData
            ' The temporary attachment path used for the CSV; the Finally block deletes it
            ' whatever the outcome.
            Dim attachFile As String = getAttachFileName("tmppkgt0")
            packageData = New Hashtable
            fileIDTable = New Hashtable

            Dim requestXml As String
            Dim responseXml As String

            Try
                req.OperatorInfo.AuthKey = m_AuthKey
                req.LockKey = m_LockKey
                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track
                req.ReportInfo.Enable = CReportInfo.EnableEnum.On
                ' Reporting is switched on and pointed at this instance's own address and current
                ' callback port.
                req.ReportInfo.Address = m_MyAddress
                req.ReportInfo.PortNo = m_CurrentCallbackPort
                req.Operation = CAppReqSetPackageData.OperationEnum.Add
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' m_FileID is advanced before it is copied into the request, so the request's
                ' FileID and the m_HashTableFileID key are the same number. For example, if
                ' m_FileID was 4, the request carries 5 and the table is stored under key 5. The
                ' counter stays advanced even if a later step fails.
                m_FileID += 1
                req.FileID = m_FileID

                ' The request is serialized here, so every req field must be set above this line;
                ' later changes to req would not reach requestXml.
                requestXml = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' Builds the package from the OAP major and minor version strings, the product
                ' name and the track collection, writing it to attachFile, which must exist before
                ' the Request call below sends it.
                CMessageUtility.MakeTrackPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachFile, _TrackInfoCollection, packageData)
                ' The table is stored under the file id before the request is sent, so the entry
                ' remains even when the request fails or throws. WriteAbbrByPackage stores its
                ' table only after Request returns.
                fileIDTable.Add("SetTrackSettingAppendMsg", packageData)
                m_HashTableFileID(m_FileID) = fileIDTable

                myLogger.XmlLog("WriteTrackByPackage_In", requestXml)
                responseXml = m_Req.Request("AppReqSetPackageData", retry, interval, requestXml, attachFile, isAttach)
                myLogger.XmlLog("WriteTrackByPackage_Out", responseXml)
                m_Response = responseXml
                ' The attachment is logged here, before Finally deletes the file.
                myLogger.log(attachFile, "WriteTrackByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("TrackSetting"))
                Else
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("TrackSetting"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' An exception returns False without logging and without touching m_Fault, so
                ' m_Fault may still hold a fault from an earlier call.
                Return False
            Finally
                executedCount = executed
                ' The delete here is not wrapped, so an IO error while deleting escapes the method
                ' from Finally, unlike the guarded delete in WriteAbbrByPackage.
                If File.Exists(attachFile) Then
                    File.Delete(attachFile)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Deletes the given tracks one at a time with AppReqDeleteTrack, using each track's
        ''' TrackID and BoxOperation and AllItem false. Tracks before the first failed one stay
        ''' deleted. A Nothing collection throws at the Count call below, which sits outside the
        ''' Try, so the exception reaches the caller.
        ''' </summary>
        Public Function DeleteTrack(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
            If Not isSupportTrack() Then
                Return True
            End If

            Dim isAuto As Boolean
            Dim isOverWrite As Boolean
            Dim retry As Integer = 0
            Dim interval As Integer = 1000

            isAuto = False
            isOverWrite = True

            Dim track As CTrackInfo
            Dim total As String
            Dim statusMsg As String = SdkLibV515s.Logger.CResourceUtility.GetResourceMessage("DeleteTrackMsg")
            ' Suffix for the progress text; with five tracks the third status reads statusMsg &
            ' "3/5".
            total = "/" & _TrackInfoCollection.Count

            Try
                Dim requestXml As String
                Dim responseXml As String

                For index As Integer = 0 To _TrackInfoCollection.Count - 1
                    ' The status event fires before the request, so listeners see the item number
                    ' even when that item then fails.
                    RaiseEvent NowExcutingStatus(statusMsg & (index + 1) & total)

                    track = _TrackInfoCollection.Item(index)

                    ' The request is built by String.Format with the values inserted as text, not
                    ' by the XML serializer used for package requests.
                    requestXml = String.Format("<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><TrackID>{2}</TrackID><BoxOperation>{3}</BoxOperation></AppReqDeleteTrack>", m_AuthKey, m_LockKey, track.TrackSetting.TrackID, track.TrackSetting.BoxOperation)
                    myLogger.XmlLog("DeleteTrack_In", requestXml)
                    responseXml = m_Req.Request("AppReqDeleteTrack", retry, interval, requestXml)
                    myLogger.XmlLog("DeleteTrack_Out", responseXml)
                    m_Response = responseXml

                    If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                        log("DeleteTrack", True, track.TrackSetting.TrackName)
                    Else
                        m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteTrack", False, track.TrackSetting.TrackName)
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                log("DeleteTrack", False, "Exception")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Deletes every track in one AppReqDeleteTrack with AllItem true. IsDeleteBox picks
        ''' BoxOperation "Delete" when True and "Public" when False; no TrackID is sent.
        ''' </summary>
        Public Function DeleteTrackAll(Optional ByVal IsDeleteBox As Boolean = False) As Boolean
            If Not isSupportTrack() Then
                Return True
            End If

            Dim retry As Integer = 0
            Dim interval As Integer = 1000

            Try
                Dim requestXml As String
                If IsDeleteBox Then
                    requestXml = String.Format("<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteTrack>", m_AuthKey, m_LockKey, "Delete")
                Else
                    requestXml = String.Format("<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteTrack>", m_AuthKey, m_LockKey, "Public")
                End If
                myLogger.XmlLog("DeleteTrackAll_In", requestXml)
                Dim responseXml As String = m_Req.Request("AppReqDeleteTrack", retry, interval, requestXml)
                myLogger.XmlLog("DeleteTrackAll_Out", responseXml)
                m_Response = responseXml

                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    log("DeleteTrackAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteTrackAll", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions are logged as a failed DeleteTrackAll and reported as False; m_Fault
                ' is left unchanged.
                log("DeleteTrackAll", False)
                Return False
            End Try
        End Function
#End Region

#Region " Abbr "
        ''' <summary>
        ''' Sends each abbreviation in its own AppReqSetAbbr with Auto false and OverWrite true, so
        ''' every entry goes out with the number it already holds. Progress events fire per item,
        ''' and the first non-ack stops the loop with False.
        ''' </summary>
        Public Function RegistAbbr(ByVal abbrList As CAbbrCollection) As Boolean
            If Not isSupportAbbr() Then
                Return True
            End If

            Dim isAuto As Boolean
            Dim isOverWrite As Boolean
            Dim retry As Integer = 0
            Dim successCount As Integer
            Dim requestCount As Integer
            Dim interval As Integer = 1000

            isAuto = False
            isOverWrite = True
            successCount = 0
            requestCount = 0

            Dim abbr As CAbbr
            Dim abbrXml As String
            Dim total As String
            Dim statusMsg As String = SdkLibV515s.Logger.CResourceUtility.GetResourceMessage("SetAbbrMsg")
            total = "/" & abbrList.Count

            Try
                Dim requestXml As String
                Dim responseXml As String
                Dim errorDetail As String

                For index As Integer = 0 To abbrList.Count - 1
                    RaiseEvent NowExcutingStatus(statusMsg & (index + 1) & total)

                    abbr = abbrList.Item(index)

                    ' Throttling: the counter counts every request in this call, and each 20th one
                    ' waits 700 ms before it is sent. With 45 entries, requests 20 and 40 are
                    ' delayed.
                    requestCount += 1
                    If requestCount Mod 20 = 0 Then
                        Thread.Sleep(700)
                    End If

                    abbrXml = CMessageUtility.GetAbbrMessageForMaintenanceAppend(abbr, m_MessageNamespace)
                    ' Boolean.ToString gives "False" or "True", so ToLower turns them into the
                    ' lowercase "false" and "true" placed in the XML.
                    requestXml = String.Format("<AppReqSetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetAbbr>", m_AuthKey, isAuto.ToString().ToLower(), isOverWrite.ToString().ToLower(), m_LockKey, abbrXml)
                    myLogger.XmlLog("RegistAbbr_In", requestXml)
                    responseXml = m_Req.Request("AppReqSetAbbr", retry, interval, requestXml)
                    myLogger.XmlLog("RegistAbbr_Out", responseXml)
                    m_Response = responseXml

                    If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                        successCount += 1
                        log("RegistAbbr", True, abbr.Name)
                    Else
                        ' Reading the fault is guarded, so a response that cannot be parsed as a
                        ' fault still reaches the log call and the False return.
                        Try
                            m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex2 As Exception
                        End Try

                        errorDetail = ""
                        If m_Fault IsNot Nothing Then
                            errorDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("RegistAbbr", False, abbr.Name)
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                log("RegistAbbr", False, "Exception")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends only entries whose EditFlag is Appended, each in its own AppReqSetAbbr with Auto
        ''' true and OverWrite false. No progress events are raised here. Entries that
        ''' isSupportedSendMode rejects are logged as successful without any request, and a non-ack
        ''' stops the loop with False.
        ''' </summary>
        Public Function WriteAbbrForAppend(ByVal abbrList As CAbbrCollection) As Boolean
            If Not isSupportAbbr() Then
                Return True
            End If

            Dim isAuto As Boolean
            Dim isOverWrite As Boolean
            Dim retry As Integer = 0
            Dim successCount As Integer
            Dim requestCount As Integer
            Dim interval As Integer = 1000

            isAuto = True
            isOverWrite = False
            successCount = 0
            requestCount = 0

            Dim abbr As CAbbr
            Dim abbrXml As String
            Dim requestXml As String
            Dim responseXml As String

            Try
                Dim errorDetail As String

                For index As Integer = 0 To abbrList.Count - 1
                    abbr = abbrList.Item(index)

                    If abbr.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        If isSupportedSendMode(abbr) Then
                            ' Only sent entries count toward throttling, so the 700 ms pause comes
                            ' before every 20th request actually sent, not every 20th Appended
                            ' entry.
                            requestCount += 1
                            If requestCount Mod 20 = 0 Then
                                Thread.Sleep(700)
                            End If

                            ' AbbrNo is set to "0" before the message is built, and on an ack it
                            ' is replaced below by the number read from the response.
                            abbr.AbbrNo = "0"
                            abbrXml = CMessageUtility.GetAbbrMessageForMaintenanceAppend(abbr, m_MessageNamespace)
                            requestXml = String.Format("<AppReqSetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetAbbr>", m_AuthKey, isAuto.ToString().ToLower(), isOverWrite.ToString().ToLower(), m_LockKey, abbrXml)
                            myLogger.XmlLog("WriteAbbrForAppend_In", requestXml)
                            responseXml = m_Req.Request("AppReqSetAbbr", retry, interval, requestXml)
                            myLogger.XmlLog("WriteAbbrForAppend_Out", responseXml)
                            m_Response = responseXml

                            If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                                successCount += 1
                                log("RegistAbbr", True, abbr.Name)
                                abbr.AbbrNo = CMessageUtility.GetAbbrNo(responseXml, m_MessageNamespace)
                            Else
                                Try
                                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex2 As Exception
                                End Try

                                errorDetail = ""
                                If m_Fault IsNot Nothing Then
                                    errorDetail = m_Fault.detail.Result.ErrorDetails
                                End If
                                log("RegistAbbr", False, abbr.Name)
                                Return False
                            End If
                        Else
                            log("RegistAbbr", True, abbr.Name)
                        End If
                    End If
                Next

                Return True
            Catch ex As Exception
                ' An exception returns False without logging; entries sent before it keep the
                ' AbbrNo values taken from their acks.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Package upload for abbreviations, matching WriteTrackByPackage except for the parameter
        ''' order, the "tmppkga0" temp name and the "SetAbbrMsg" key. It returns True without
        ''' sending when MakeAbbrPackageData produces no package data.
        ''' </summary>
        Public Function WriteAbbrByPackage(ByRef executedCount As Integer, ByVal abbrList As CAbbrCollection, Optional ByVal dProgressValue As Double = 0) As Boolean
            If Not isSupportAbbr() Then
                Return True
            End If

            Dim req As CAppReqSetPackageData
            Dim isAttach As Boolean
            Dim packageData As Hashtable
            Dim fileIDTable As Hashtable
            Dim retry As Integer = 0
            Dim executed As Integer
            Dim errCount As Integer
            Dim interval As Integer = 1000

            executed = 0
            errCount = 0
            isAttach = True
            req = New CAppReqSetPackageData
            Dim attachFile As String = getAttachFileName("tmppkga0")
            packageData = New Hashtable
            fileIDTable = New Hashtable

            Dim requestXml As String
            Dim responseXml As String

            Try
                req.OperatorInfo.AuthKey = m_AuthKey
                req.LockKey = m_LockKey
                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
                req.ReportInfo.Enable = CReportInfo.EnableEnum.On
                req.ReportInfo.Address = m_MyAddress
                req.ReportInfo.PortNo = m_CurrentCallbackPort
                req.Operation = CAppReqSetPackageData.OperationEnum.Add
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' m_FileID is advanced before the empty-package check below, so an empty list
                ' still consumes a file id even though no request is sent.
                m_FileID += 1
                req.FileID = m_FileID

                requestXml = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)

                CMessageUtility.MakeAbbrPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachFile, abbrList, packageData)
                ' An empty or Nothing package ends the call as success before any request is sent
                ' or any table is registered; Finally still deletes any file that was created.
                If packageData Is Nothing OrElse packageData.Count = 0 Then
                    Return True
                End If

                myLogger.XmlLog("WriteAbbrByPackage_In", requestXml)
                responseXml = m_Req.Request("AppReqSetPackageData", retry, interval, requestXml, attachFile, isAttach)
                myLogger.XmlLog("WriteAbbrByPackage_Out", responseXml)
                m_Response = responseXml

                ' The table is stored only after Request returns, so an exception from Request
                ' leaves no entry for this file id. On a non-ack the entry is still stored.
                fileIDTable.Add("SetAbbrMsg", packageData)
                m_HashTableFileID(m_FileID) = fileIDTable
                myLogger.log(attachFile, "WriteAbbrByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("Abbr"))
                Else
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("Abbr"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                executedCount = executed
                If File.Exists(attachFile) Then
                    ' Deletion is guarded here, so a file that cannot be removed does not turn a
                    ' result into an exception.
                    Try
                        File.Delete(attachFile)
                    Catch ex2 As Exception
                    End Try
                End If
            End Try
        End Function

        ''' <summary>
        ''' Deletes the given public abbreviations one at a time by AbbrNo, with AllItem false. The
        ''' loop stops at the first non-ack, and earlier deletions stay applied. A Nothing list
        ''' throws at Count, outside the Try.
        ''' </summary>
        Public Function DeleteAbbr(ByVal abbrList As CAbbrCollection) As Boolean
            If Not isSupportAbbr() Then
                Return True
            End If

            Dim isAuto As Boolean
            Dim isOverWrite As Boolean
            Dim retry As Integer = 0
            Dim successCount As Integer
            Dim interval As Integer = 1000

            isAuto = False
            isOverWrite = True
            successCount = 0

            Dim abbr As CAbbr
            Dim total As String
            Dim statusMsg As String = SdkLibV515s.Logger.CResourceUtility.GetResourceMessage("DeleteAbbrMsg")
            total = "/" & abbrList.Count

            Try
                Dim requestXml As String
                Dim responseXml As String

                For index As Integer = 0 To abbrList.Count - 1
                    RaiseEvent NowExcutingStatus(statusMsg & (index + 1) & total)

                    abbr = abbrList.Item(index)

                    ' AbbrNo is inserted as text, so entries must already carry device numbers,
                    ' such as those set by WriteAbbrForAppend from its acks.
                    requestXml = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AddressKind>Public</AddressKind><AbbrNo>{2}</AbbrNo></AppReqDeleteAbbr>", m_AuthKey, m_LockKey, abbr.AbbrNo)
                    myLogger.XmlLog("DeleteAbbr_In", requestXml)
                    responseXml = m_Req.Request("AppReqDeleteAbbr", retry, interval, requestXml)
                    myLogger.XmlLog("DeleteAbbr_Out", responseXml)
                    m_Response = responseXml

                    If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                        successCount += 1
                        log("DeleteAbbr", True, abbr.AbbrNo)
                    Else
                        m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteAbbr", False, abbr.AbbrNo)
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Deletes the given public group abbreviations one at a time by GroupAbbrNo with
        ''' AppReqDeleteGroupAbbr and AllItem false, raising a progress event per group. The loop
        ''' stops at the first non-ack. Unlike DeleteAbbr, an exception here is logged before False
        ''' is returned.
        ''' </summary>
        Public Function DeleteGroupAbbr(ByVal grpList As CGroupAbbrCollection) As Boolean
            If Not isSupportAbbr() Then
                Return True
            End If

            Dim isAuto As Boolean
            Dim isOverWrite As Boolean
            Dim retry As Integer = 0
            Dim successCount As Integer
            Dim interval As Integer = 1000

            isAuto = False
            isOverWrite = True
            successCount = 0

            Dim grp As CGroupAbbr
            Dim total As String
            Dim statusMsg As String = SdkLibV515s.Logger.CResourceUtility.GetResourceMessage("DeleteGroupAbbrMsg")
            total = "/" & grpList.Count

            Try
                Dim requestXml As String
                Dim responseXml As String

                For index As Integer = 0 To grpList.Count - 1
                    RaiseEvent NowExcutingStatus(statusMsg & (index + 1) & total)

                    ' The collection's default indexer is used here, where the other loops call
                    ' Item.
                    grp = grpList(index)

                    requestXml = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AddressKind>Public</AddressKind><GroupAbbrNo>{2}</GroupAbbrNo></AppReqDeleteGroupAbbr>", m_AuthKey, m_LockKey, grp.GroupAbbrNo)
                    myLogger.XmlLog("DeleteGroupAbbr_In", requestXml)
                    responseXml = m_Req.Request("AppReqDeleteGroupAbbr", retry, interval, requestXml)
                    myLogger.XmlLog("DeleteGroupAbbr_Out", responseXml)
                    m_Response = responseXml

                    If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                        successCount += 1
                        log("DeleteGroupAbbr", True, grp.GroupAbbrNo)
                    Else
                        m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteGroupAbbr", False, grp.GroupAbbrNo)
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                log("DeleteGroupAbbr", False, "Exception")
                Return False
            End Try
        End Function
#End Region

    End Class

End Namespace
