' Sends track and user-authentication settings to a device as XML requests built by string
' formatting and passed to m_Req.Request, then judges each reply with CMessageUtility.IsAck. Each
' method first checks a support flag and returns True when the feature is unsupported, so callers
' treat "unsupported" as success. When a reply is not an ack, the code stores the fault in
' m_Fault, calls GetOpenApiError, logs the failure and returns False. m_Response is set to each
' raw reply. Reads page through private tracks into the target device's TrackCollection. Writes
' either send one request per track (update, append, register) or upload one package with an
' attached CSV file. Deletes remove either the listed tracks or all tracks at once. Every request
' carries m_AuthKey, and write and delete requests also carry m_LockKey, so both must be set
' before these methods are called.
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Imports DRADEVIO.OpenAPISDK
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message

Namespace SdkLibV422.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Common Member Variables"

    'ログファイル


#End Region


#Region "Implements"

#End Region

#Region "implement Track  Sequence Logic"
    ''' <summary>
    ''' DeleteUserAll 
    ''' </summary>
    Public Function DeleteUserAll() As Boolean
        ' When user settings are not supported, no request is sent and True is returned, so the
        ' caller sees success.
        If isSupportUser() = False Then
            'U01未対応
            Return True
        End If

        ' offset and limit are passed to Request unchanged; the body has AllItem true, so all user
        ' authentication settings are deleted in this single request.
        Dim offset As Integer = 0
        Dim limit As Integer = 1000
        Try
            Dim _xml As String
            _xml = String.Format("<AppReqDeleteUserAuthSetting>" + _
                                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                "<LockKey>{1}</LockKey>" + _
                                "<AllItem>true</AllItem>" + _
                                "</AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey)

            ' The request and the reply are logged under names ending in _In and _Out, so each
            ' pair can be matched in the log.
            myLogger.XmlLog("DeleteUserAll_In", _xml)
            Dim ReqResult_xml1 As String = m_Req.Request("AppReqDeleteUserAuthSetting", offset, limit, _xml)

            myLogger.XmlLog("DeleteUserAll_Out", ReqResult_xml1)

            ' m_Response keeps the raw reply whether or not it is an ack, so callers can inspect
            ' it after the call.
            m_Response = ReqResult_xml1

            If CMessageUtility.IsAck(ReqResult_xml1, m_MessageNamespace) Then
                log("DeleteUserAll", True)
            Else
                ' m_Fault is filled from the reply before GetOpenApiError is called.
                m_Fault = CMessageUtility.GetFault(ReqResult_xml1, m_MessageNamespace)

                GetOpenApiError()

                log("DeleteUserAll", False)

                Return False
            End If


            Return True
        Catch ex As Exception
            ' Any exception, including one from Request or from fault parsing, becomes False with
            ' no log entry, unlike the non-ack path.
            Return False
        Finally

        End Try

    End Function

    Public Function GetTrackSetting() As Boolean
        If isSupportTrack() = False Then
            Return True
        End If

        ' offset and limit go to Request unchanged; the paging itself is done by OffsetRange
        ' inside the XML.
        Dim offset As Integer = 0 '総数取得
        Dim readCount As Integer '個別取得上限数
        Dim limit As Integer = 1000
        Dim readLimit As Integer = 100

        Try
            Dim United As Integer
            ' Reads at most 10 pages of readLimit (100), so up to 1000 tracks. Start is 1-based
            ' and page i begins at (i-1)*100+1; for example, i=3 asks for Start 201 with Length
            ' 100.
            For i As Integer = 1 To 10
                '全件取得を試行10回まで行う
                Dim GetuserAuth As String = String.Format("<AppReqGetTrackSetting>" +
                                                           "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" +
                                                           "<TrackListCondition>" +
                                                           "<TrackType>Private</TrackType>" +
                                                           "<ObtainCondition>" +
                                                           "<Type>OffsetList</Type>" +
                                                           "<OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange>" +
                                                           "</ObtainCondition>" +
                                                           "<BackUp>true</BackUp>" +
                                                           "<BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword>" +
                                                           "</TrackListCondition>" +
                                                           "</AppReqGetTrackSetting>", m_AuthKey, ((i - 1) * readLimit) + 1, readLimit)

                myLogger.XmlLog("GetTrackSetting_In", GetuserAuth)
                Dim ReqResult_xml1 As String = m_Req.Request("AppReqGetTrackSetting", offset, limit, GetuserAuth)

                myLogger.XmlLog("GetTrackSetting_Out", ReqResult_xml1)
                m_Response = ReqResult_xml1
                ' A single non-ack page aborts the whole read and returns False.
                If CMessageUtility.IsAck(ReqResult_xml1, m_MessageNamespace) = False Then
                    m_Fault = CMessageUtility.GetFault(ReqResult_xml1, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If


                ' SetTrackList receives the reply together with the device's TrackCollection, and
                ' its return value is used as the size of this page. A result below readLimit
                ' marks the last page; for example, 37 ends the loop, while 100 requests the next
                ' page.
                United = CMessageUtility.SetTrackList(ReqResult_xml1, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection)
                If United < readLimit Then
                    Exit For
                End If

            Next

            ' Also reached after ten full pages, in which case True is returned without asking for
            ' further pages.
            Return True

        Catch ex As Exception
            ' An exception returns False without setting m_Fault or writing a log entry.
            Return False
        End Try
    End Function

    Public Function WriteTrackSettingForUpdate(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
        If isSupportTrack() = False Then
            Return True
        End If
        ' A null or empty collection counts as success and sends nothing.
        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        Dim _Auto As Boolean = False
        Dim isPasswordType As Boolean
        ' Decides whether log entries name each track by TrackID or by TrackName.
        isPasswordType = isTrackTypePasswordOnly()

        Dim _OverWrite As Boolean = True
        Dim offset As Integer = 0
        Dim limit As Integer = 1000
        Dim SuccessInsert As Integer = 0
        Dim _trackinfo As CTrackInfo
        ' Progress text is this message followed by the position and "/total"; for the third of 12
        ' items it ends in "3/12". The position counts every item, not only the modified ones.
        Dim _msgProgramName As String = CResourceUtility.GetResourceMessage("SetTrackSettingUpdateMsg")
        Dim TrackinfoCount As String = "/" & _TrackInfoCollection.Count
        Try
            For i = 0 To _TrackInfoCollection.Count - 1
                _trackinfo = _TrackInfoCollection.Item(i)

                ' Only items flagged Modified are sent, each with Auto false and OverWrite true;
                ' other items are skipped silently.
                If _trackinfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    RaiseEvent NowExcutingStatus(_msgProgramName + CStr(i + 1) + TrackinfoCount)
                    ' GetTrackSettingMessage serializes the TrackSetting into the XML fragment
                    ' inserted as {4} after LockKey.
                    Dim TrackSettingXml As String = CMessageUtility.GetTrackSettingMessage(_trackinfo.TrackSetting, m_MessageNamespace)

                    Dim _xml As String
                    ' Boolean.ToString gives "True" or "False", so ToLower is needed to produce
                    ' "true" or "false" in the XML.
                    _xml = String.Format("<AppReqSetTrackSetting>" +
                                      "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" +
                                      "<CreateCondition>" +
                                      "<Auto>{1}</Auto>" +
                                      "<OverWrite>{2}</OverWrite>" +
                                      "</CreateCondition>" +
                                      "<LockKey>{3}</LockKey>" +
                                      "{4}</AppReqSetTrackSetting>", m_AuthKey, _Auto.ToString.ToLower, _OverWrite.ToString.ToLower, m_LockKey, TrackSettingXml)

                    myLogger.XmlLog("WriteTrackSettingForUpdate_In", _xml)
                    Dim ReqResult_xml1 As String = m_Req.Request("AppReqSetTrackSetting", offset, limit, _xml)
                    myLogger.XmlLog("WriteTrackSettingForUpdate_Out", ReqResult_xml1)
                    m_Response = ReqResult_xml1
                    ' Success is logged under RegistTrackSetting, the same name used by the
                    ' register and append methods.
                    If CMessageUtility.IsAck(ReqResult_xml1, m_MessageNamespace) Then
                        SuccessInsert = SuccessInsert + 1
                        If isPasswordType Then
                            log("RegistTrackSetting", True, _trackinfo.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", True, _trackinfo.TrackSetting.TrackName)
                        End If
                    Else
                        Dim ErrorString As String = ""
                        ' Fault parsing and GetOpenApiError are wrapped in their own Try, so an
                        ' exception there still reaches the log entry and the False return below.
                        Try
                            m_Fault = CMessageUtility.GetFault(ReqResult_xml1, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        If m_Fault IsNot Nothing Then
                            ErrorString = m_Fault.detail.Result.ErrorDetails

                        End If
                        If isPasswordType Then
                            log("RegistTrackSetting", False, _trackinfo.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", False, _trackinfo.TrackSetting.TrackName)
                        End If
                        ' The first failure stops the loop. Items after it are not sent, and items
                        ' already sent are not undone.
                        Return False
                    End If
                End If
            Next

            Return True
        Catch ex As Exception
            ' An exception returns False without a log entry.
            Return False
        End Try
    End Function

    Public Function RegistTrackSetting(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
        If isSupportTrack() = False Then
            Return True
        End If
        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        Dim _Auto As Boolean = False
        Dim isPasswordType As Boolean
        isPasswordType = isTrackTypePasswordOnly()
        Dim _OverWrite As Boolean = True
        Dim offset As Integer = 0
        Dim limit As Integer = 1000
        Dim SuccessInsert As Integer = 0
        Dim _trackinfo As CTrackInfo
        Try

            ' Unlike the update and append methods, every item is sent regardless of EditFlag, and
            ' create versus overwrite is decided per item.
            For i As Integer = 0 To _TrackInfoCollection.Count - 1
                _trackinfo = _TrackInfoCollection.Item(i)
                ' A TrackID of Nothing, "0" or "" marks a new track. OrElse checks Nothing first,
                ' so Equals is never called on a null ID. A new track is sent with Auto true and
                ' OverWrite false, and its TrackID is set to "1" on the caller's object before
                ' serialization, so the XML carries "1".
                If _trackinfo.TrackSetting.TrackID Is Nothing OrElse _
                   _trackinfo.TrackSetting.TrackID.Equals("0") OrElse _
                  _trackinfo.TrackSetting.TrackID.Equals("") Then
                    '新規登録時
                    _Auto = True
                    _OverWrite = False
                    _trackinfo.TrackSetting.TrackID = "1"
                Else
                    ' An existing TrackID is sent as an overwrite of that ID, with Auto false and
                    ' OverWrite true.
                    _Auto = False
                    _OverWrite = True
                End If


                Dim TrackSettingXml As String = CMessageUtility.GetTrackSettingMessage(_trackinfo.TrackSetting, m_MessageNamespace)

                Dim _xml As String
                _xml = String.Format("<AppReqSetTrackSetting>" +
                                      "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" +
                                      "<CreateCondition>" +
                                      "<Auto>{1}</Auto>" +
                                      "<OverWrite>{2}</OverWrite>" +
                                      "</CreateCondition>" +
                                      "<LockKey>{3}</LockKey>" +
                                      "{4}</AppReqSetTrackSetting>", m_AuthKey, _Auto.ToString.ToLower, _OverWrite.ToString.ToLower, m_LockKey, TrackSettingXml)

                myLogger.XmlLog("RegistTrackSetting_In", _xml)
                Dim ReqResult_xml1 As String = m_Req.Request("AppReqSetTrackSetting", offset, limit, _xml)
                myLogger.XmlLog("RegistTrackSetting_Out", ReqResult_xml1)
                m_Response = ReqResult_xml1
                If CMessageUtility.IsAck(ReqResult_xml1, m_MessageNamespace) Then
                    SuccessInsert = SuccessInsert + 1
                    If isPasswordType Then
                        log("RegistTrackSetting", True, _trackinfo.TrackSetting.TrackID)
                    Else
                        log("RegistTrackSetting", True, _trackinfo.TrackSetting.TrackName)
                    End If
                Else
                    Dim ErrorString As String = ""
                    Try
                        m_Fault = CMessageUtility.GetFault(ReqResult_xml1, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    If m_Fault IsNot Nothing Then
                        ErrorString = m_Fault.detail.Result.ErrorDetails

                    End If
                    If isPasswordType Then
                        log("RegistTrackSetting", False, _trackinfo.TrackSetting.TrackID)
                    Else
                        log("RegistTrackSetting", False, _trackinfo.TrackSetting.TrackName)
                    End If
                    ' Returns on the first rejected item, leaving the items before it already
                    ' written.
                    Return False
                End If
            Next

            Return True
        Catch ex As Exception
            ' An exception is logged with "Exception" in place of a track name, then False is
            ' returned.
            log("RegistTrackSetting", False, "Exception")
            Return False
        End Try
    End Function

    Public Function WriteTrackSettingForAppend(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
        If isSupportTrack() = False Then
            Return True
        End If
        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If
        ' Append requests always use Auto true and OverWrite false.
        Dim _Auto As Boolean = True
        Dim isPasswordType As Boolean
        isPasswordType = isTrackTypePasswordOnly()
        Dim _OverWrite As Boolean = False
        Dim offset As Integer = 0
        Dim limit As Integer = 1000
        Dim SuccessInsert As Integer = 0
        Dim _trackinfo As CTrackInfo
        ' Progress text uses the same position "/total" form as the update method and counts every
        ' item.
        Dim _msgProgramName As String = CResourceUtility.GetResourceMessage("SetTrackSettingAppendMsg")
        Dim TrackinfoCount As String = "/" & _TrackInfoCollection.Count
        Try

            For i As Integer = 0 To _TrackInfoCollection.Count - 1
                _trackinfo = _TrackInfoCollection.Item(i)
                ' Only items flagged Appended are sent.
                If _trackinfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    RaiseEvent NowExcutingStatus(_msgProgramName + CStr(i + 1) + TrackinfoCount)
                    ' TrackID is reset to "0" on the caller's object before serialization, so the
                    ' request never carries an earlier ID.
                    _trackinfo.TrackSetting.TrackID = "0"
                    Dim TrackSettingXml As String = CMessageUtility.GetTrackSettingMessage(_trackinfo.TrackSetting, m_MessageNamespace)

                    Dim _xml As String
                    _xml = String.Format("<AppReqSetTrackSetting>" +
                                          "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" +
                                          "<CreateCondition>" +
                                          "<Auto>{1}</Auto>" +
                                          "<OverWrite>{2}</OverWrite>" +
                                          "</CreateCondition>" +
                                          "<LockKey>{3}</LockKey>" +
                                          "{4}</AppReqSetTrackSetting>", m_AuthKey, _Auto.ToString.ToLower, _OverWrite.ToString.ToLower, m_LockKey, TrackSettingXml)

                    myLogger.XmlLog("WriteTrackSettingForAppend_In", _xml)
                    Dim ReqResult_xml1 As String = m_Req.Request("AppReqSetTrackSetting", offset, limit, _xml)
                    myLogger.XmlLog("WriteTrackSettingForAppend_Out", ReqResult_xml1)
                    m_Response = ReqResult_xml1
                    If CMessageUtility.IsAck(ReqResult_xml1, m_MessageNamespace) Then
                        SuccessInsert = SuccessInsert + 1
                        If isPasswordType Then
                            log("RegistTrackSetting", True, _trackinfo.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", True, _trackinfo.TrackSetting.TrackName)
                        End If
                    Else
                        Dim ErrorString As String = ""
                        Try
                            m_Fault = CMessageUtility.GetFault(ReqResult_xml1, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        If m_Fault IsNot Nothing Then
                            ErrorString = m_Fault.detail.Result.ErrorDetails

                        End If
                        If isPasswordType Then
                            log("RegistTrackSetting", False, _trackinfo.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", False, _trackinfo.TrackSetting.TrackName)
                        End If
                        ' Stops at the first rejected item; earlier appended tracks remain on the
                        ' device.
                        Return False
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            log("RegistTrackSetting", False, "Exception")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Track_PackageURL
    ''' </summary>
    Public Function WriteTrackByPackage(ByVal _TrackInfoCollection As CTrackInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = Nothing) As Boolean
        If isSupportTrack() = False Then
            Return True
        End If
        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        ' Sends all tracks in one AppReqSetPackageData request with a CSV attachment, instead of
        ' one request per track.
        Dim offset As Integer = 0
        Dim limit As Integer = 1000
        Dim index As Integer = 0
        Dim SuccessInsert As Integer = 0
        Dim _PackageData As New CAppReqSetPackageData

        ' This temporary path is where MakeTrackPackageData writes the attachment, and the Finally
        ' block deletes it.
        Dim AttachmentFileName As String = getAttachFileName("tmppkgt0")

        Dim _SettingHashtable As New Hashtable
        Dim _MsgHashTable As New Hashtable
        Dim isFile As Boolean = True

        Try
            _PackageData.OperatorInfo.AuthKey = m_AuthKey
            _PackageData.LockKey = m_LockKey

            _PackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track
            ' The report goes to m_MyAddress on m_CurrentCallbackPort.
            _PackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            _PackageData.ReportInfo.Address = m_MyAddress
            _PackageData.ReportInfo.PortNo = m_CurrentCallbackPort
            _PackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
            _PackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            _PackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            ' m_FileID is incremented before use, so each package gets a new ID; for example, from
            ' 4 the request carries 5, and the message table is stored at key 5 of
            ' m_HashTableFileID.
            m_FileID = m_FileID + 1
            _PackageData.FileID = m_FileID


            ' The request XML is serialized from _PackageData alone, so it holds no track data;
            ' the tracks travel only in the attachment.
            Dim _xml As String = CXmlSerializeUtility.GetSerializedXml(_PackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

            ' Builds the attachment from the collection, using the OAP version's major and minor
            ' numbers and the product name, and fills _SettingHashtable.
            CMessageUtility.MakeTrackPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, AttachmentFileName, _TrackInfoCollection, _SettingHashtable)

            ' The per-file table holds _SettingHashtable under the key SetTrackSettingAppendMsg
            ' and is stored against this FileID.
            _MsgHashTable.Add("SetTrackSettingAppendMsg", _SettingHashtable)
            m_HashTableFileID(m_FileID) = _MsgHashTable

            myLogger.XmlLog("WriteTrackByPackage_In", _xml)
            ' Passes the attachment path with isFile set to True alongside the serialized XML.
            Dim ReqResult_xml1 As String =
                m_Req.Request("AppReqSetPackageData", offset, limit, _xml,
                              AttachmentFileName,
                              isFile)

            myLogger.XmlLog("WriteTrackByPackage_Out", ReqResult_xml1)
            m_Response = ReqResult_xml1

            myLogger.log(AttachmentFileName, "WriteTrackByPackage_AttachmentFile", "")

            ' Success is judged on this one reply, and the log entry names the setting type from
            ' the TrackSetting resource rather than any single track.
            If CMessageUtility.IsAck(ReqResult_xml1, m_MessageNamespace) Then
                log("SetPackageData", True, GetMessageResource("TrackSetting"))
            Else
                m_Fault = CMessageUtility.GetFault(ReqResult_xml1, m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("TrackSetting"))
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Runs on every path, including exceptions. executedCount receives index, which stays
            ' 0 in this method, and the temporary attachment is deleted if it exists.
            executedCount = index
            If IO.File.Exists(AttachmentFileName) Then
                IO.File.Delete(AttachmentFileName)
            End If
        End Try
    End Function

    ''' <summary>
    ''' DeleteTrack 
    ''' </summary>
    Public Function DeleteTrack(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
        If isSupportTrack() = False Then
            'U01未対応
            Return True
        End If
        Dim offset As Integer = 0
        Dim limit As Integer = 1000
        Dim _Auto As Boolean = False
        Dim _OverWrite As Boolean = True
        Dim _trackinfo As CTrackInfo
        Dim _msgProgramName As String = CResourceUtility.GetResourceMessage("DeleteTrackMsg")
        ' The progress denominator is the full collection count.
        Dim TrackinfoCount As String = "/" & _TrackInfoCollection.Count

        Try
            Dim _xml As String
            Dim ReqResult_xml1 As String
            ' Sends one AppReqDeleteTrack per item with AllItem false and that item's TrackID;
            ' every item is deleted regardless of EditFlag, and the log names it by TrackName.
            For i As Integer = 0 To _TrackInfoCollection.Count - 1
                RaiseEvent NowExcutingStatus(_msgProgramName + CStr(i + 1) + TrackinfoCount)
                _trackinfo = _TrackInfoCollection.Item(i)

                _xml = String.Format("<AppReqDeleteTrack>" +
                                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" +
                                "<LockKey>{1}</LockKey>" +
                                "<AllItem>false</AllItem>" +
                                "<TrackID>{2}</TrackID>" +
                                "</AppReqDeleteTrack>", m_AuthKey, m_LockKey, _trackinfo.TrackSetting.TrackID)

                myLogger.XmlLog("DeleteTrack_In", _xml)
                ReqResult_xml1 = m_Req.Request("AppReqDeleteTrack", offset, limit, _xml)

                myLogger.XmlLog("DeleteTrack_Out", ReqResult_xml1)
                m_Response = ReqResult_xml1

                If CMessageUtility.IsAck(ReqResult_xml1, m_MessageNamespace) Then
                    log("DeleteTrack", True, _trackinfo.TrackSetting.TrackName)
                Else
                    m_Fault = CMessageUtility.GetFault(ReqResult_xml1, m_MessageNamespace)

                    GetOpenApiError()

                    log("DeleteTrack", False, _trackinfo.TrackSetting.TrackName)

                    ' The first rejected delete stops the loop; tracks deleted before it stay
                    ' deleted.
                    Return False
                End If
            Next

            Return True
        Catch ex As Exception
            ' An exception is logged with "Exception" in place of a track name.
            log("DeleteTrack", False, "Exception")
            Return False
        Finally

        End Try

    End Function

    ''' <summary>
    ''' DeleteTrackAll 
    ''' </summary>
    Public Function DeleteTrackAll() As Boolean
        If isSupportTrack() = False Then
            'U01未対応
            Return True
        End If

        Dim offset As Integer = 0
        Dim limit As Integer = 1000
        Try
            Dim _xml As String
            ' AllItem true with no TrackID removes every track in a single request.
            _xml = String.Format("<AppReqDeleteTrack>" +
                                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" +
                                "<LockKey>{1}</LockKey>" +
                                "<AllItem>true</AllItem>" +
                                "</AppReqDeleteTrack>", m_AuthKey, m_LockKey)

            myLogger.XmlLog("DeleteTrackAll_In", _xml)
            Dim ReqResult_xml1 As String = m_Req.Request("AppReqDeleteTrack", offset, limit, _xml)

            myLogger.XmlLog("DeleteTrackAll_Out", ReqResult_xml1)
            m_Response = ReqResult_xml1

            If CMessageUtility.IsAck(ReqResult_xml1, m_MessageNamespace) Then
                log("DeleteTrackAll", True)
            Else
                m_Fault = CMessageUtility.GetFault(ReqResult_xml1, m_MessageNamespace)

                GetOpenApiError()

                log("DeleteTrackAll", False)

                Return False
            End If


            Return True
        Catch ex As Exception
            ' Unlike the user-delete method, an exception here is logged as a failure before False
            ' is returned.
            log("DeleteTrackAll", False)
            Return False
        Finally

        End Try

    End Function

#End Region



End Class
End Namespace
