' Sends S/MIME address package uploads, user-authentication deletions, and track setting reads and
' writes to the target device through m_Req. Each public method first checks a device capability
' (isSupportAbbr, isSupportProgramKey, isSupportUser or isSupportTrack). When that capability is
' absent, or the input collection is Nothing or empty, it returns True without sending anything.
' Otherwise it builds a request body, either by serializing CAppReqSetPackageData or by formatting
' an XML string with m_AuthKey and, for writes, m_LockKey. It then logs the body, sends it, logs
' the reply and stores that reply in m_Response. An ACK reply counts as success; any other reply
' fills m_Fault, calls GetOpenApiError and makes the method return False, and thrown exceptions
' also end in False.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Analyze
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Network.Common

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger

Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message

Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports System.IO
Imports System.Windows.Forms
Imports System.Runtime.Serialization.Formatters.Binary


Namespace SdkLibV41.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "System Setting"

    ''' <summary>
    ''' Write Abbreviated S/MIME by Package function
    ''' </summary>
    ''' <param name="SMimeList"></param>
    ''' <returns></returns>
    ''' <remarks>0000847</remarks>
    Public Function WriteAbbrSmimeByPackage(ByVal SMimeList As CSMimeSettingList) As Boolean
        ' Returns True without building a package when the device lacks abbreviated-address
        ' support, so a caller cannot tell "skipped" from "written" by the result.
        If Not isSupportAbbr() Then
            Return True
        End If

        ' A Nothing or empty list also returns True, and it does so before the request object,
        ' hashtables or attachment name exist.
        If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
            Return True
        End If

        'Variable for Result
        Dim _Result As Boolean

        'Variable for AppRequest Method Arguments
        Dim _MaxResultNum As Integer = 0
        Dim _StartOffset As Integer
        ' The 0 and 1000 values are passed unchanged as the second and third arguments of
        ' m_Req.Request, the same pair every method here uses.
        Dim _MaxItems As Integer = 1000
        Dim _JobFlow As Integer = 0
        Dim _CurnectLocation As Integer = 0

        'Variable for AppReqSetPackageData
        Dim myAppReqSetPackageData As CAppReqSetPackageData

        'Variable for Create Message Body
        Dim _MessageBody As String

        'Variable for AppRequest Request Response
        Dim _RequestResponse As String

        'Variable for AppRequest Request Method AttachmentFile Argument
        Dim _AttachmentFile As String
        ' Passed to m_Req.Request together with the attachment path; the Finally block still
        ' checks for the file, so it is removed whether or not the request deleted it.
        Dim _DeleteFileAfterRequest As Boolean = True

        ' _HashTableCSV is handed to the package builder as its output argument and later stored
        ' under "SetSMimeMsg" in _HashTableFileContent, which is then filed under the current file
        ' ID.
        Dim _HashTableCSV As Hashtable
        Dim _HashTableFileContent As Hashtable
        Const DefaultPngFlag As Boolean = True


        'Create New Object
        myAppReqSetPackageData = New CAppReqSetPackageData()

        'Create Attach File Name
        _AttachmentFile = getAttachFileName("tmppkgsa0")

        'Create Hashtable
        _HashTableCSV = New Hashtable
        _HashTableFileContent = New Hashtable()


        ' Any exception raised from here on, from serialization, package building or the request,
        ' is caught below and yields False without setting m_Fault; the Finally block still runs.
        Try
            'Operator Info
            myAppReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey
            ' The lock key is sent with the auth key; the delete and track-write requests below
            ' also send it, while GetTrackSetting sends only the auth key.
            myAppReqSetPackageData.LockKey = m_LockKey

            ' Selects abbreviated S/MIME as the package content, added as CSV with StartFlag Off.
            myAppReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime
            myAppReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            ' ReportInfo is enabled and carries this host's address and callback port.
            myAppReqSetPackageData.ReportInfo.Address = m_MyAddress
            myAppReqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
            myAppReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
            myAppReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            myAppReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

            'Serialize and Create Msg
            m_FileID += 1
            ' m_FileID is incremented before use, so each package gets a new ID. If m_FileID was
            ' 4, the message carries FileID 5 and the content table is later stored as
            ' m_HashTableFileID(5).
            myAppReqSetPackageData.FileID = m_FileID
            ' The body is serialized after FileID is set, so the XML carries the new ID; the
            ' attachment is built separately on the next line.
            _MessageBody = CXmlSerializeUtility.GetSerializedXml(myAppReqSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)
            ' Builds the package content for _AttachmentFile from the OAP major and minor version,
            ' product name, the S/MIME list and the device's AbbrCollection, and fills
            ' _HashTableCSV.
            CMessageUtility.MakeAbbrSmimePackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, _AttachmentFile, SMimeList, m_targetDevice.DeviceData.Address.AbbrCollection, _HashTableCSV)

            'Logging - Always On
            myLogger.XmlLog("WriteAbbrSmimeByPackage_In", _MessageBody)

            'Send Request
            _RequestResponse = m_Req.Request("AppReqSetPackageData", _MaxResultNum, _MaxItems, _MessageBody, _AttachmentFile, _DeleteFileAfterRequest)
            ' The reply is logged before its result is checked, so failed replies are recorded
            ' too.
            myLogger.XmlLog("WriteAbbrSmimeByPackage_Out", _RequestResponse)

            'Edit CR #113
            m_Response = _RequestResponse

            'HashTable CR1638
            _HashTableFileContent.Add("SetSMimeMsg", _HashTableCSV)

            ' Indexer assignment replaces any existing entry for this ID instead of throwing as
            ' Hashtable.Add would. It runs before the ACK check, so the entry is kept even when
            ' the device rejects the package.
            m_HashTableFileID(m_FileID) = _HashTableFileContent

            ' Records the attachment path in the log.
            myLogger.log(_AttachmentFile, "WriteAbbrSmimeByPackage_AttachmentFile", "")

            'Get Result
            If (CMessageUtility.IsAck(_RequestResponse, m_MessageNamespace)) Then
                ' An ACK logs success with the localized "AbbrSmime" resource text as detail.
                log("SetPackageData", True, GetMessageResource("AbbrSmime"))
            Else
                ' The fault is parsed from the same reply and stored in m_Fault before
                ' GetOpenApiError runs.
                m_Fault = CMessageUtility.GetFault(_RequestResponse, m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("AbbrSmime"))
                ' A rejected package returns False; the Finally block still deletes the
                ' attachment.
                Return False
            End If

            'Result = SET MESSAGE
            Return True

        Catch ex As Exception
            ' Exceptions are swallowed, and m_Fault and m_Response may still hold values from an
            ' earlier call.
            Return False
        Finally
            ' The existence check is needed because the request was told to delete the file after
            ' sending, so it may already be gone; deleting only if present keeps File.Delete from
            ' running on a missing path.
            If File.Exists(_AttachmentFile) Then File.Delete(_AttachmentFile)

        End Try
    End Function


    ''' <summary>
    ''' Write ProgramKeySmimeByPackage
    ''' </summary>
    ''' <param name="SMimeList"></param>
    ''' <returns></returns>
    ''' <remarks>0000847</remarks>
    Public Function WriteProgramKeySmimeByPackage(ByVal SMimeList As CSMimeSettingList) As Boolean
        ' Same pattern as the abbreviated variant, gated on program-key support, which returns
        ' True when unsupported.
        If Not isSupportProgramKey() Then
            Return True
        End If

        ' A Nothing or empty list returns True before any file or request object is created.
        If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
            Return True
        End If

        'Variable for Result
        Dim _Result As Boolean

        'Variable for AppRequest Method Arguments
        Dim _MaxResultNum As Integer = 0
        Dim _StartOffset As Integer
        Dim _MaxItems As Integer = 1000
        Dim _JobFlow As Integer = 0
        Dim _CurnectLocation As Integer = 0

        'Variable for AppReqSetPackageData
        Dim myAppReqSetPackageData As CAppReqSetPackageData

        'Variable for Create Message Body
        Dim _MessageBody As String

        'Variable for AppRequest Request Response
        Dim _RequestResponse As String

        'Variable for AppRequest Request Method AttachmentFile Argument
        Dim _AttachmentFile As String
        Dim _DeleteFileAfterRequest As Boolean = True

        Dim _HashTableCSV As Hashtable
        Dim _HashTableFileContent As Hashtable
        Const DefaultPngFlag As Boolean = True


        'Create New Object
        myAppReqSetPackageData = New CAppReqSetPackageData()

        'Create Attach File Name
        _AttachmentFile = getAttachFileName("tmppkgsp0")

        'Create Hashtable
        _HashTableCSV = New Hashtable
        _HashTableFileContent = New Hashtable()


        Try
            'Operator Info
            myAppReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey
            myAppReqSetPackageData.LockKey = m_LockKey
            ' RequestItem ProgramSmime is the only request field that differs from the abbreviated
            ' method; operation, format, start flag and report info are the same.
            myAppReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime

            myAppReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            myAppReqSetPackageData.ReportInfo.Address = m_MyAddress
            myAppReqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort

            myAppReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
            myAppReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            myAppReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

            'Serialize and Create Msg
            m_FileID += 1
            ' m_FileID is shared with the abbreviated method, so calling both in turn uses
            ' consecutive IDs, for example 5 then 6.
            myAppReqSetPackageData.FileID = m_FileID
            _MessageBody = CXmlSerializeUtility.GetSerializedXml(myAppReqSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)
            ' The package is built against the device's ProgramKeyCollection instead of
            ' AbbrCollection.
            CMessageUtility.MakeProgramKeySmimePackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, _AttachmentFile, SMimeList, m_targetDevice.DeviceData.Address.ProgramKeyCollection, _HashTableCSV)


            'Logging - Always On
            myLogger.XmlLog("WriteProgramKeySmimeByPackage_In", _MessageBody)

            'Send Request
            _RequestResponse = m_Req.Request("AppReqSetPackageData", _MaxResultNum, _MaxItems, _MessageBody, _AttachmentFile, _DeleteFileAfterRequest)
            myLogger.XmlLog("WriteProgramKeySmimeByPackage_Out", _RequestResponse)

            'Edit CR #113
            m_Response = _RequestResponse

            'HashTable CR1638
            _HashTableFileContent.Add("SetSMimeMsg", _HashTableCSV)

            ' Files the CSV table under the new file ID before the ACK check, replacing any
            ' earlier entry with that key.
            m_HashTableFileID(m_FileID) = _HashTableFileContent

            myLogger.log(_AttachmentFile, "WriteProgramKeySmimeByPackage_AttachmentFile", "")

            'Get Result
            If (CMessageUtility.IsAck(_RequestResponse, m_MessageNamespace)) Then
                ' Success and failure log entries use the "ProgramKeySmime" resource text.
                log("SetPackageData", True, GetMessageResource("ProgramKeySmime"))
            Else
                m_Fault = CMessageUtility.GetFault(_RequestResponse, m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("ProgramKeySmime"))
                Return False
            End If

            'Result = SET MESSAGE
            Return True

        Catch ex As Exception
            ' Exceptions yield False; the Finally block still removes the attachment.
            Return False
        Finally
            ' The file may already have been removed by the request, so it is deleted only if it
            ' still exists.
            If File.Exists(_AttachmentFile) Then File.Delete(_AttachmentFile)

        End Try
    End Function

#End Region

#Region "Delete User"

    ''' <summary>
    ''' DeleteUserAuthSetting
    ''' </summary>
    ''' <param name="_UserInfoCollection"></param>
    ''' <returns></returns>
    ''' <remarks>0000847</remarks>
    Public Function DeleteUserAuthSetting(_UserInfoCollection As CUserInfoCollection) As Boolean

        ' Without user-auth support the call returns True and no delete request is sent.
        If Not Me.isSupportUser() Then
            Return True
        End If

        ' A Nothing or empty collection returns True before any progress event is raised.
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        'Variable for Result
        Dim _Result As Boolean

        'Variable for AppRequest Method Arguments
        Dim _MaxResultNum As Integer = 0
        Dim _StartOffset As Integer
        Dim _MaxItems As Integer = 1000
        Dim _JobFlow As Integer = 0
        Dim _CurnectLocation As Integer = 0

        'loop
        Dim cnt As Integer

        'Variable for Create Message Body
        Dim _MessageBody As String

        'Variable for AppRequest Request Response
        Dim _RequestResponse As String


        'Variable for Result Flag
        Dim _ResultFlag As Boolean = False
        Dim _AllResultFlag As Boolean = True

        Dim _Total As Integer = 0

        Dim _Item As CUserInfo

        Dim _NowExcutingStatus As String
        Dim _NowExcutingStatusTotal As String

        'event Now Excuting
        _NowExcutingStatus = DRADEVIO.bt.psa.v4.SdkLibV41.Logger.CResourceUtility.GetResourceMessage("DeleteUserAuthSettingMsg")
        ' The suffix holds the total count, for example "/3" for three users, and is appended to
        ' every progress message.
        _NowExcutingStatusTotal = "/" & _UserInfoCollection.Count

        Try
            ' Sends one delete request per user in collection order, stopping at the first
            ' failure.
            For cnt = 0 To _UserInfoCollection.Count - 1
                _Item = _UserInfoCollection(cnt)
                ' Progress uses a 1-based position; the second of three users raises the resource
                ' text followed by "2/3".
                RaiseEvent NowExcutingStatus(_NowExcutingStatus & (cnt + 1).ToString & _NowExcutingStatusTotal)

                ' AllItem false with AuthNo deletes only the entry whose AuthNo comes from this
                ' item's AuthUserSetting.
                _MessageBody = String.Format("<AppReqDeleteUserAuthSetting>" _
                                                    & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                    & "<LockKey>{1}</LockKey>" _
                                                    & "<AllItem>false</AllItem>" _
                                                    & "<AuthNo>{2}</AuthNo>" _
                                                    & "</AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, _Item.AuthUserSetting.AuthNo _
                                       )

                'Logging - Always On
                myLogger.XmlLog("DeleteUserAuthSetting_In", _MessageBody)

                'Send Request
                _RequestResponse = m_Req.Request("AppReqDeleteUserAuthSetting", _MaxResultNum, _MaxItems, _MessageBody)
                ' Each reply is logged and replaces m_Response, so after the loop m_Response holds
                ' the last reply received.
                myLogger.XmlLog("DeleteUserAuthSetting_Out", _RequestResponse)

                'Edit #113
                m_Response = _RequestResponse

                'Get Result
                If (CMessageUtility.IsAck(_RequestResponse, m_MessageNamespace)) Then
                    _Total = _Total + 1
                    ' Success is logged with the user name, not the AuthNo that was sent.
                    log("DeleteUser", True, _Item.AuthUserSetting.UserName)
                Else
                    m_Fault = CMessageUtility.GetFault(_RequestResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteUser", False, _Item.AuthUserSetting.UserName)
                    ' The first rejected delete ends the loop with False; deletions already
                    ' acknowledged for earlier users are not undone.
                    Return False
                End If
            Next cnt

            'Result = SET MESSAGE
            Return True

        Catch ex As Exception
            ' An exception, for example from a Nothing AuthUserSetting, also ends the loop with
            ' False.
            Return False
        Finally

        End Try

    End Function


    ''' <summary>
    ''' DeleteUserAll
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>0000847</remarks>
    Public Function DeleteUserAll() As Boolean

        ' The same user-support gate as DeleteUserAuthSetting, which returns True when
        ' unsupported.
        If Not Me.isSupportUser() Then
            Return True
        End If

        'Variable for Result
        Dim _Result As Boolean

        'Variable for AppRequest Method Arguments
        Dim _MaxResultNum As Integer = 0
        Dim _StartOffset As Integer
        Dim _MaxItems As Integer = 1000

        'Variable for Create Message Body
        Dim _MessageBody As String

        'Variable for AppRequest Request Response
        Dim _RequestResponse As String


        Try
            ' AllItem true with no AuthNo asks the device to remove every user-auth entry in one
            ' request, unlike the per-user loop above.
            _MessageBody = String.Format("<AppReqDeleteUserAuthSetting>" _
                                                & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                & "<LockKey>{1}</LockKey>" _
                                                & "<AllItem>true</AllItem>" _
                                                & "</AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey _
                                   )

            'Logging - Always On
            myLogger.XmlLog("DeleteUserAll_In", _MessageBody)

            'Send Request
            _RequestResponse = m_Req.Request("AppReqDeleteUserAuthSetting", _MaxResultNum, _MaxItems, _MessageBody)
            myLogger.XmlLog("DeleteUserAll_Out", _RequestResponse)

            'Edit #113
            m_Response = _RequestResponse

            'Get Result
            If (CMessageUtility.IsAck(_RequestResponse, m_MessageNamespace)) Then
                ' The log call carries no detail argument because no single user is involved.
                Me.log("DeleteUserAll", True)
            Else
                m_Fault = CMessageUtility.GetFault(_RequestResponse, m_MessageNamespace)
                Me.GetOpenApiError()
                Me.log("DeleteUserAll", False)
                ' On rejection m_Fault and the OpenAPI error are set before returning False.
                Return False
            End If

            'Result = SET MESSAGE
            Return True

        Catch ex As Exception
            ' Exceptions yield False without setting m_Fault.
            Return False
        Finally

        End Try

    End Function


#End Region

#Region "Track Setting"

    ''' <summary>
    ''' Get Track Setting
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>0001776</remarks>
    Public Function GetTrackSetting() As Boolean

        ' Without track support the call returns True, and the device's track collection is not
        ' touched.
        If Not isSupportTrack() Then
            Return True
        End If


        'Variable for Result
        Dim _Result As Boolean

        'Variable for AppRequest Method Arguments
        Dim _MaxResultNum As Integer = 0
        Dim _MaxItems As Integer = 1000

        'Variable for Create Message Body
        Dim _MessageBody As String

        'Variable for AppRequest Request Response
        Dim _RequestResponse As String

        'Variable for CopyNum
        Dim _GetCopy As Integer = 100

        Dim _GetNums As Integer
        Dim _CopyCnt As Integer

        Try

            ' Pages are counted from 1 so that the first offset works out to 1.
            _CopyCnt = 1

            Do
                ' Start is 1-based: page n starts at (n-1)*100+1, so page 1 asks for 1–100 and
                ' page 2 for 101–200. TrackType Private and BackUp true are fixed in every page
                ' request.
                _MessageBody = String.Format("<AppReqGetTrackSetting>" _
                                                    & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                    & "<TrackListCondition>" _
                                                    & "<TrackType>Private</TrackType>" _
                                                    & "<ObtainCondition>" _
                                                    & "<Type>OffsetList</Type>" _
                                                    & "<OffsetRange>" _
                                                    & "<Start>{1}</Start>" _
                                                    & "<Length>{2}</Length></OffsetRange></ObtainCondition>" _
                                                    & "<BackUp>true</BackUp>" _
                                                    & "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" _
                                                    & "</TrackListCondition>" _
                                                    & "</AppReqGetTrackSetting>", m_AuthKey, (_CopyCnt - 1) * _GetCopy + 1, _GetCopy)

                'Logging - Always On
                myLogger.XmlLog("GetTrackSetting_In", _MessageBody)

                'Send Request
                _RequestResponse = m_Req.Request("AppReqGetTrackSetting", _MaxResultNum, _MaxItems, _MessageBody)
                myLogger.XmlLog("GetTrackSetting_Out", _RequestResponse)

                'For CR #238
                m_Response = _RequestResponse


                'Get Result
                If (CMessageUtility.IsAck(_RequestResponse, m_MessageNamespace)) Then

                    ' Parses the acknowledged page into the device's TrackCollection; the returned
                    ' count is compared with the page length to decide whether to continue.
                    _GetNums = CMessageUtility.SetTrackList(_RequestResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection)

                    ' A short page ends the loop. With 250 entries the pages return 100, 100 and
                    ' 50, and the third ends it. With exactly 200 entries a third request is still
                    ' sent, returns 0 and ends the loop.
                    If _GetNums < _GetCopy Then
                        Exit Do
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(_RequestResponse, m_MessageNamespace)
                    GetOpenApiError()
                    ' A rejected page returns False with no log entry, and entries parsed from
                    ' earlier pages stay in the collection.
                    Return False
                End If

                '保険
                _CopyCnt += 1 '2016/10/8 TRACK 取得区分変更
                ' Caps the loop at 10 pages, or 1000 entries at 100 per page. Reaching the cap
                ' exits and returns True even if the device holds more entries.
                If _CopyCnt > 10 Then
                    Exit Do
                End If
            Loop

            ' Reached only by a short page or the page cap.
            Return True

        Catch ex As Exception
            ' Exceptions, including from parsing, yield False.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Track Register Update
    ''' </summary>
    ''' <param name="_TrackInfoCollection"></param>
    ''' <returns></returns>
    ''' <remarks>0000847</remarks>
    Public Function WriteTrackSettingForUpdate(_TrackInfoCollection As CTrackInfoCollection) As Boolean

        ' Without track support the call returns True without sending any update.
        If Not Me.isSupportTrack() Then
            Return True
        End If

        ' A Nothing or empty collection returns True before the progress text is built.
        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        ' Read once before the loop; it decides whether log entries identify each track by its ID
        ' or by its name.
        Dim _TrackTypePasswordOnly As Boolean = Me.isTrackTypePasswordOnly()

        'Variable for Result
        Dim _Result As Boolean

        'Variable for AppRequest Method Arguments
        Dim _MaxResultNum As Integer = 0
        Dim _StartOffset As Integer
        Dim _MaxItems As Integer = 1000
        Dim _JobFlow As Integer = 0
        Dim _CurnectLocation As Integer = 0

        'loop
        Dim cnt As Integer

        'Auto Boolean
        Dim _AutoFlag As Boolean = False

        'OverWrite Boolean
        Dim _OverWriteFlag As Boolean = True

        'Variable for Create Message Body
        Dim _MessageBody As String
        Dim _MessageBodyTrackSetting As String

        'Variable for AppRequest Request Response
        Dim _RequestResponse As String


        'Variable for Result Flag
        Dim _ResultFlag As Boolean = False
        Dim _AllResultFlag As Boolean = True

        Dim _Total As Integer = 0

        Dim _Item As CTrackInfo

        Dim _NowExcutingStatus As String
        Dim _NowExcutingStatusTotal As String

        Dim _ErrorDetail As String

        'event Now Excuting
        _NowExcutingStatus = DRADEVIO.bt.psa.v4.SdkLibV41.Logger.CResourceUtility.GetResourceMessage("SetTrackSettingUpdateMsg")
        _NowExcutingStatusTotal = "/" & _TrackInfoCollection.Count

        Try

            For cnt = 0 To _TrackInfoCollection.Count - 1
                _Item = _TrackInfoCollection(cnt)
                ' Only items flagged Modified are sent; other items raise no progress event and no
                ' request.
                If _Item.EditFlag = CEnumDefine.EEditFlag.Modified Then

                    ' The progress number is the item's position in the whole collection, so if
                    ' only items 1 and 3 of 3 are modified, the messages end in "1/3" and "3/3".
                    RaiseEvent NowExcutingStatus(_NowExcutingStatus & (cnt + 1).ToString & _NowExcutingStatusTotal)

                    ' The track setting is turned into an XML fragment that is placed as {4} after
                    ' LockKey in the request.
                    _MessageBodyTrackSetting = CMessageUtility.GetTrackSettingMessage(_Item.TrackSetting, m_MessageNamespace)

                    _MessageBody = String.Format("<AppReqSetTrackSetting>" _
                                                        & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                        & "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" _
                                                        & "<LockKey>{3}</LockKey>" _
                                                        & "{4}" _
                                                        & "</AppReqSetTrackSetting>", m_AuthKey, _AutoFlag.ToString.ToLower, _OverWriteFlag.ToString.ToLower, m_LockKey, _MessageBodyTrackSetting)

                    'Logging - Always On
                    myLogger.XmlLog("WriteTrackSettingForUpdate_In", _MessageBody)

                    'Send Request
                    _RequestResponse = m_Req.Request("AppReqSetTrackSetting", _MaxResultNum, _MaxItems, _MessageBody)
                    myLogger.XmlLog("WriteTrackSettingForUpdate_Out", _RequestResponse)

                    'Edit #113
                    m_Response = _RequestResponse

                    'Get Result


                    If (CMessageUtility.IsAck(_RequestResponse, m_MessageNamespace)) Then
                        _Total = _Total + 1
                        If _TrackTypePasswordOnly Then
                            log("RegistTrackSetting", True, _Item.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", True, _Item.TrackSetting.TrackName)
                        End If

                    Else

                        ' Errors while reading the fault are ignored so that the failure is still
                        ' logged and False returned. If GetFault throws, m_Fault keeps its
                        ' previous value.
                        Try
                            m_Fault = CMessageUtility.GetFault(_RequestResponse, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        _ErrorDetail = ""
                        If Not m_Fault Is Nothing Then
                            _ErrorDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        ' The failure log uses the same ID-or-name choice as the success path.
                        If _TrackTypePasswordOnly Then
                            log("RegistTrackSetting", False, _Item.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", False, _Item.TrackSetting.TrackName)
                        End If
                        ' The first rejected update ends the loop; updates already acknowledged
                        ' stay on the device.
                        Return False
                    End If

                End If
            Next cnt

            'Result = SET MESSAGE
            Return True

        Catch ex As Exception
            ' Exceptions yield False with no log entry, unlike the create and append methods.
            Return False
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Track Register Create
    ''' </summary>
    ''' <param name="_TrackInfoCollection"></param>
    ''' <returns></returns>
    ''' <remarks>0000847</remarks>
    Public Function RegistTrackSetting(_TrackInfoCollection As CTrackInfoCollection) As Boolean

        ' Without track support the call returns True and no track is created.
        If Not Me.isSupportTrack() Then
            Return True
        End If

        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        'Variable for Result
        Dim _Result As Boolean

        ' Read once before the loop to choose ID or name for the log entries.
        Dim _TrackTypePasswordOnly As Boolean = Me.isTrackTypePasswordOnly()

        'Variable for AppRequest Method Arguments
        Dim _MaxResultNum As Integer = 0
        Dim _StartOffset As Integer
        Dim _MaxItems As Integer = 1000
        Dim _JobFlow As Integer = 0
        Dim _CurnectLocation As Integer = 0

        'loop
        Dim cnt As Integer

        'Auto Boolean
        Dim _AutoFlag As Boolean = False

        'OverWrite Boolean
        Dim _OverWriteFlag As Boolean = True

        'Variable for Create Message Body
        Dim _MessageBody As String
        Dim _MessageBodyTrackSetting As String

        'Variable for AppRequest Request Response
        Dim _RequestResponse As String


        'Variable for Result Flag
        Dim _ResultFlag As Boolean = False
        Dim _AllResultFlag As Boolean = False

        Dim _Total As Integer = 0

        Dim _Item As CTrackInfo

        Dim _ErrorDetail As String

        Try

            ' Every item is sent regardless of EditFlag, and no progress events are raised here.
            For cnt = 0 To _TrackInfoCollection.Count - 1
                _Item = _TrackInfoCollection(cnt)

                'BUG_NO. 1291
                If (_Item.TrackSetting.TrackID Is Nothing) OrElse _Item.TrackSetting.TrackID.Equals("0") OrElse _Item.TrackSetting.TrackID.Equals([String].Empty) Then
                    _AutoFlag = True
                    _OverWriteFlag = False
                    ' This writes into the caller's CTrackInfo, so an item sent with ID "0" comes
                    ' back with ID "1".
                    _Item.TrackSetting.TrackID = "1"
                Else
                    _AutoFlag = False
                    ' Both flags are set again on every pass, so one auto item does not affect the
                    ' items after it.
                    _OverWriteFlag = True
                End If
                'END: BUG_NO. 1291

                _MessageBodyTrackSetting = CMessageUtility.GetTrackSettingMessage(_Item.TrackSetting, m_MessageNamespace)

                _MessageBody = String.Format("<AppReqSetTrackSetting>" _
                                                    & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                    & "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" _
                                                    & "<LockKey>{3}</LockKey>" _
                                                    & "{4}" _
                                                    & "</AppReqSetTrackSetting>", m_AuthKey, _AutoFlag.ToString.ToLower, _OverWriteFlag.ToString.ToLower, m_LockKey, _MessageBodyTrackSetting)

                'Logging - Always On
                myLogger.XmlLog("RegistTrackSetting_In", _MessageBody)

                'Send Request
                _RequestResponse = m_Req.Request("AppReqSetTrackSetting", _MaxResultNum, _MaxItems, _MessageBody)
                myLogger.XmlLog("RegistTrackSetting_Out", _RequestResponse)

                'Edit #113
                m_Response = _RequestResponse

                'Get Result
                If (CMessageUtility.IsAck(_RequestResponse, m_MessageNamespace)) Then
                    _Total = _Total + 1
                    If _TrackTypePasswordOnly Then
                        log("RegistTrackSetting", True, _Item.TrackSetting.TrackID)
                    Else
                        log("RegistTrackSetting", True, _Item.TrackSetting.TrackName)
                    End If
                Else

                    ' Fault parsing errors are swallowed so the failure log and the False result
                    ' still happen.
                    Try
                        m_Fault = CMessageUtility.GetFault(_RequestResponse, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    _ErrorDetail = ""
                    If Not m_Fault Is Nothing Then
                        _ErrorDetail = m_Fault.detail.Result.ErrorDetails
                    End If

                    If _TrackTypePasswordOnly Then
                        log("RegistTrackSetting", False, _Item.TrackSetting.TrackID)
                    Else
                        log("RegistTrackSetting", False, _Item.TrackSetting.TrackName)
                    End If
                    ' Stops at the first rejected item; items acknowledged earlier are not rolled
                    ' back.
                    Return False
                End If

            Next cnt

            'Result = SET MESSAGE
            Return True

        Catch ex As Exception

            ' Unlike the update method, an exception is logged as a failed registration with the
            ' detail "Exception" before returning False.
            log("RegistTrackSetting", False, "Exception")
            Return False
        Finally

        End Try

    End Function

    ''' <summary>
    ''' Track Register Append
    ''' </summary>
    ''' <param name="_TrackInfoCollection"></param>
    ''' <returns></returns>
    ''' <remarks>0000847</remarks>
    Public Function WriteTrackSettingForAppend(_TrackInfoCollection As CTrackInfoCollection) As Boolean

        ' Without track support the call returns True and no track is appended.
        If Not Me.isSupportTrack() Then
            Return True
        End If

        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        ' Read once before the loop to choose ID or name for the log entries.
        Dim _TrackTypePasswordOnly As Boolean = Me.isTrackTypePasswordOnly()

        'Variable for Result
        Dim _Result As Boolean

        'Variable for AppRequest Method Arguments
        Dim _MaxResultNum As Integer = 0
        Dim _StartOffset As Integer
        Dim _MaxItems As Integer = 1000
        Dim _JobFlow As Integer = 0
        Dim _CurnectLocation As Integer = 0

        'loop
        Dim cnt As Integer

        'Auto Boolean
        Dim _AutoFlag As Boolean = True

        'OverWrite Boolean
        Dim _OverWriteFlag As Boolean = False

        'Variable for Create Message Body
        Dim _MessageBody As String
        Dim _MessageBodyTrackSetting As String

        'Variable for AppRequest Request Response
        Dim _RequestResponse As String


        'Variable for Result Flag
        Dim _ResultFlag As Boolean = False
        Dim _AllResultFlag As Boolean = True

        Dim _Total As Integer = 0

        Dim _Item As CTrackInfo

        Dim _NowExcutingStatus As String
        Dim _NowExcutingStatusTotal As String

        Dim _ErrorDetail As String

        'event Now Excuting
        _NowExcutingStatus = DRADEVIO.bt.psa.v4.SdkLibV41.Logger.CResourceUtility.GetResourceMessage("SetTrackSettingAppendMsg")
        _NowExcutingStatusTotal = "/" & _TrackInfoCollection.Count

        Try

            For cnt = 0 To _TrackInfoCollection.Count - 1
                _Item = _TrackInfoCollection(cnt)
                ' Only items flagged Appended are sent, and progress numbering uses the item's
                ' position in the full collection.
                If _Item.EditFlag = CEnumDefine.EEditFlag.Appended Then

                    RaiseEvent NowExcutingStatus(_NowExcutingStatus & (cnt + 1).ToString & _NowExcutingStatusTotal)
                    ' Forces the caller's TrackID to "0" before building the fragment, so any ID
                    ' the item held before is overwritten on the caller's object.
                    _Item.TrackSetting.TrackID = "0"

                    ' The fragment is built after the ID reset, so the request always carries "0".
                    _MessageBodyTrackSetting = CMessageUtility.GetTrackSettingMessage(_Item.TrackSetting, m_MessageNamespace)

                    _MessageBody = String.Format("<AppReqSetTrackSetting>" _
                    & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                    & "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" _
                    & "<LockKey>{3}</LockKey>" _
                    & "{4}" _
                    & "</AppReqSetTrackSetting>", m_AuthKey, _AutoFlag.ToString.ToLower, _OverWriteFlag.ToString.ToLower, m_LockKey, _MessageBodyTrackSetting)

                    'Logging - Always On
                    myLogger.XmlLog("WriteTrackSettingForAppend_In", _MessageBody)

                    'Send Request
                    _RequestResponse = m_Req.Request("AppReqSetTrackSetting", _MaxResultNum, _MaxItems, _MessageBody)
                    myLogger.XmlLog("WriteTrackSettingForAppend_Out", _RequestResponse)

                    'Edit #113
                    m_Response = _RequestResponse

                    'Get Result
                    If (CMessageUtility.IsAck(_RequestResponse, m_MessageNamespace)) Then
                        _Total = _Total + 1
                        If _TrackTypePasswordOnly Then
                            log("RegistTrackSetting", True, _Item.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", True, _Item.TrackSetting.TrackName)
                        End If
                    Else

                        ' Fault extraction errors are ignored so the failure path still completes.
                        Try
                            m_Fault = CMessageUtility.GetFault(_RequestResponse, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        _ErrorDetail = ""
                        If Not m_Fault Is Nothing Then
                            _ErrorDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        ' Log entries reuse the "RegistTrackSetting" key, so appended tracks are
                        ' logged the same way as created ones.
                        If _TrackTypePasswordOnly Then
                            log("RegistTrackSetting", False, _Item.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", False, _Item.TrackSetting.TrackName)
                        End If

                        ' The first rejected append ends the loop; earlier appended tracks remain
                        ' on the device.
                        Return False
                    End If

                End If
            Next cnt

            'Result = SET MESSAGE
            Return True

        Catch ex As Exception

            ' Exceptions are logged with the detail "Exception" before returning False.
            log("RegistTrackSetting", False, "Exception")
            Return False
        Finally

        End Try

    End Function


#End Region


End Class
End Namespace
