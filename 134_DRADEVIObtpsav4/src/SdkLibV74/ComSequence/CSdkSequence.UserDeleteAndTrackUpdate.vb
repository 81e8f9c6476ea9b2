' Sends user authentication data, S/MIME settings and track settings to a target device as XML
' requests, and deletes user authentication entries there. The three package methods build a
' CAppReqSetPackageData request, have CMessageUtility write a CSV attachment to a temporary file,
' send both through m_Req.Request, record the generated data under a freshly incremented m_FileID
' in m_HashTableFileID, and delete the file in Finally. The delete and track-write methods format
' one XML request per collection entry and stop at the first reply that is not an ACK. Each method
' stores the last reply in m_Response, fills m_Fault and calls GetOpenApiError on a rejection, and
' returns True without sending when the feature is unsupported or a passed collection is Nothing
' or empty. m_AuthKey, m_LockKey and m_targetDevice must be set before these calls.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Data


Namespace SdkLibV74.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "Protected Member"



        ''' <summary>
        ''' Uploads the authentication data of all given users in a single CSV package rather than
        ''' one request per user. The device is also told to send a report to this side's callback
        ''' address. Returns True without sending anything when user or auth-device support is
        ''' absent, when the collection is empty, or when the first auth data type is Multiple.
        ''' </summary>
        Public Function WriteUserAuthDataByPackage(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

            If Not isSupportUser() Then
                Return True
            End If

            If Not isSupportAuthDevice() Then
                Return True
            End If

            ' An empty or Nothing collection counts as success. Because this check comes before
            ' getAttachFileName, no file name is taken and m_FileID stays unchanged.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim xmlReq As String
            Dim xmlRes As String
            Dim AuthDataType As CAuthDeviceSetting.AuthDataTypeEnum
            Dim AuthDataType2 As CAuthDeviceSetting.AuthDataTypeEnum

            ' Both auth data types go to the CSV builder below; only the first one decides the
            ' request item.
            AuthDataType = Me.GetAuthDataType()
            AuthDataType2 = Me.GetAuthDataType2()

            ' These values are passed unchanged to m_Req.Request together with the attachment file
            ' name.
            Dim retryCount As Integer = 0
            Dim retryInterval As Integer = 1000
            Dim hasAttachment As Boolean = True
            Dim pkgRequest As New CAppReqSetPackageData
            'Attatchファイル名
            Dim attachFileName As String = getAttachFileName("tmppkgz0")

            'Hashtable作成
            Dim pkgHash As New Hashtable
            ' pkgHash is filled by the CSV builder. transcriptHash wraps it under a fixed key so
            ' it can be stored per FileID after the send.
            Dim transcriptHash As New Hashtable

            Try
                'パッケージアップロード前処理
                pkgRequest.OperatorInfo.AuthKey = Me.m_AuthKey
                pkgRequest.LockKey = Me.m_LockKey
                ' Biometric maps to BiometricAuthData and Multiple returns True before anything is
                ' built or sent, though the Finally block still runs. Every other type, for
                ' example card data, maps to CardAuthData.
                Select Case AuthDataType
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        pkgRequest.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                        Return True
                    Case Else
                        pkgRequest.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select

                ' CSV登録なのでReportは有効にした方がよし
                pkgRequest.ReportInfo.Enable = CReportInfo.EnableEnum.On
                ' The report is addressed to m_MyAddress on m_CurrentCallbackPort, so both must
                ' hold this side's current listener.
                pkgRequest.ReportInfo.Address = Me.m_MyAddress
                pkgRequest.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                '汎用登録
                pkgRequest.Operation = CAppReqSetPackageData.OperationEnum.Add
                pkgRequest.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                pkgRequest.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' The ID is incremented before use, so each package gets a new one. For example,
                ' if m_FileID was 4, this request carries 5 and its transcript is stored under key
                ' 5. The increment stays even if the send later fails.
                Me.m_FileID += 1

                pkgRequest.FileID = Me.m_FileID

                ' The request XML is serialized before the CSV is written. It holds only the file
                ' ID and flags, not the user data.
                xmlReq = CXmlSerializeUtility.GetSerializedXml(pkgRequest, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                ' This reads a deep chain from the target device's permanent settings. If any link
                ' is Nothing, the exception is caught below, a failure is logged and False is
                ' returned.
                Dim bioType As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
                ' Writes the CSV for all users to attachFileName and fills pkgHash with the data
                ' it produced.
                CMessageUtility.MakeAuthDataPackageData(Me.m_OapVersion.Major.ToString(), _
                                                        Me.m_OapVersion.Minor.ToString(), _
                                                        Me.m_ProductName, _
                                                        attachFileName, _
                                                        _UserInfoCollection, _
                                                        AuthDataType, _
                                                        AuthDataType2, _
                                                        bioType, _
                                                        pkgHash)

                '送信
                Me.myLogger.XmlLog("WriteUserAuthDataByPackage_In", xmlReq)

                ' hasAttachment True makes the request send the CSV file alongside the XML body.
                xmlRes = Me.m_Req.Request("AppReqSetPackageData", retryCount, retryInterval, xmlReq, attachFileName, hasAttachment)

                Me.myLogger.XmlLog("WriteUserAuthDataByPackage_Out", xmlRes)

                ' The raw reply is kept for callers whether or not it is an ACK.
                Me.m_Response = xmlRes

                ' The attachment file name is logged here, before the Finally block deletes the
                ' file.
                Me.myLogger.log(attachFileName, "WriteUserAuthDataByPackage_AttachmentFile", "")

                ' The transcript is stored before the ACK check, so a rejected package still
                ' leaves an entry under its FileID. The indexer overwrites any earlier entry with
                ' the same key.
                transcriptHash.Add("SetUserAuthDataMsg", pkgHash)

                Me.m_HashTableFileID(Me.m_FileID) = transcriptHash

                ' On an ACK only a success log is written. Otherwise the fault is parsed into
                ' m_Fault and expanded by GetOpenApiError before False is returned.
                If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("UserAuthData"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("UserAuthData"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Any exception during serialization, CSV creation or the request is logged as a
                ' failed SetPackageData. The temporary file is still removed in Finally.
                log("SetPackageData", False, GetMessageResource("UserAuthData"))

                Return False
            Finally
                'アップロードファイルの削除
                If File.Exists(attachFileName) Then
                    ' The existence check keeps Finally from throwing when the file was never
                    ' written, for example after the Multiple early return or an exception before
                    ' the CSV was built.
                    File.Delete(attachFileName)
                End If
            End Try

        End Function

        ''' <summary>
        ''' Uploads S/MIME settings for abbreviation entries as a CSV package. The builder receives
        ''' the device's current AbbrCollection along with SMimeList. bActiveJobChk chooses between
        ''' the current lock key and an active-job check.
        ''' </summary>
        Public Function WriteAbbrSmimeByPackage(ByVal SMimeList As CSMimeSettingList, ByVal bActiveJobChk As Boolean) As Boolean

            If Not isSupportAbbr() Then
                Return True
            End If

            ' Nothing or an empty list returns True before any file name or FileID is used.
            If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
                Return True
            End If

            Dim xmlReq As String
            Dim xmlRes As String

            Dim retryCount As Integer = 0
            Dim retryInterval As Integer = 1000
            Dim hasAttachment As Boolean = True
            Dim pkgRequest As New CAppReqSetPackageData
            'Attatchファイル名
            Dim attachFileName As String = getAttachFileName("tmppkgsa0")

            'Hashtable作成
            Dim pkgHash As New Hashtable
            Dim transcriptHash As New Hashtable

            Try

                'パッケージアップロード前処理
                pkgRequest.OperatorInfo.AuthKey = Me.m_AuthKey

                'Activ Joｂを確認する」の場合、Lock解除します。
                If bActiveJobChk Then
                    ' The two fields always change together: either no lock key with
                    ' ActiveJobCheck True, or m_LockKey with ActiveJobCheck False.
                    pkgRequest.LockKey = Nothing
                    pkgRequest.ActiveJobCheck = True
                Else
                    pkgRequest.LockKey = Me.m_LockKey
                    pkgRequest.ActiveJobCheck = False
                End If

                ' The request item is fixed, and unlike the user-auth upload it does not depend on
                ' any device setting.
                pkgRequest.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime

                ' CSV登録なのでReportは有効にした方がよし
                pkgRequest.ReportInfo.Enable = CReportInfo.EnableEnum.On
                pkgRequest.ReportInfo.Address = Me.m_MyAddress
                pkgRequest.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                '汎用登録
                pkgRequest.Operation = CAppReqSetPackageData.OperationEnum.Add
                pkgRequest.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                pkgRequest.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' As in the user-auth upload, the FileID is taken before the send and is not
                ' rolled back on failure.
                Me.m_FileID += 1

                pkgRequest.FileID = Me.m_FileID

                xmlReq = CXmlSerializeUtility.GetSerializedXml(pkgRequest, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                ' The CSV is built from SMimeList together with
                ' m_targetDevice.DeviceData.Address.AbbrCollection. A Nothing in that chain ends
                ' in the catch below with False.
                CMessageUtility.MakeAbbrSmimePackageData(Me.m_OapVersion.Major.ToString(), _
                                                        Me.m_OapVersion.Minor.ToString(), _
                                                        Me.m_ProductName, _
                                                        attachFileName, _
                                                        SMimeList, _
                                                        Me.m_targetDevice.DeviceData.Address.AbbrCollection, _
                                                        pkgHash)

                Me.myLogger.XmlLog("WriteAbbrSmimeByPackage_In", xmlReq)

                xmlRes = Me.m_Req.Request("AppReqSetPackageData", retryCount, retryInterval, xmlReq, attachFileName, hasAttachment)

                Me.myLogger.XmlLog("WriteAbbrSmimeByPackage_Out", xmlRes)

                Me.m_Response = xmlRes


                ' The key "SetSMimeMsg" is also used by the program-key upload. The two
                ' transcripts are told apart only by their FileID.
                transcriptHash.Add("SetSMimeMsg", pkgHash)

                Me.m_HashTableFileID(Me.m_FileID) = transcriptHash
                ' Here the attachment is logged after the transcript is stored, the reverse of the
                ' user-auth order, with no effect on the result.
                Me.myLogger.log(attachFileName, "WriteAbbrSmimeByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("AbbrSmime"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("AbbrSmime"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Unlike the user-auth upload, an exception here returns False without a log
                ' entry. The file is still deleted in Finally.
                Return False
            Finally
                'アップロードファイルの削除
                If File.Exists(attachFileName) Then
                    File.Delete(attachFileName)
                End If
            End Try

        End Function

        ''' <summary>
        ''' Does the same as the abbreviation S/MIME upload, but for program keys. It uses the
        ''' ProgramSmime request item, its own temporary-file prefix and the device's
        ''' ProgramKeyCollection.
        ''' </summary>
        Public Function WriteProgramKeySmimeByPackage(ByVal SMimeList As CSMimeSettingList, ByVal bActiveJobChk As Boolean) As Boolean

            If Not isSupportProgramKey() Then
                Return True
            End If

            If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
                Return True
            End If

            Dim xmlReq As String
            Dim xmlRes As String

            Dim retryCount As Integer = 0
            Dim retryInterval As Integer = 1000
            Dim hasAttachment As Boolean = True
            Dim pkgRequest As New CAppReqSetPackageData
            'Attatchファイル名
            Dim attachFileName As String = getAttachFileName("tmppkgsp0")

            'Hashtable作成
            Dim pkgHash As New Hashtable
            Dim transcriptHash As New Hashtable

            Try

                'パッケージアップロード前処理
                pkgRequest.OperatorInfo.AuthKey = Me.m_AuthKey

                'Activ Joｂを確認する」の場合、Lock解除します。
                If bActiveJobChk Then
                    ' As in the abbreviation upload, an active-job check sends no lock key, and
                    ' otherwise the current m_LockKey is sent.
                    pkgRequest.LockKey = Nothing
                    pkgRequest.ActiveJobCheck = True
                Else
                    pkgRequest.LockKey = Me.m_LockKey
                    pkgRequest.ActiveJobCheck = False
                End If

                ' ProgramSmime tells the device that the CSV rows refer to program keys rather
                ' than abbreviation entries.
                pkgRequest.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime

                ' CSV登録なのでReportは有効にした方がよし
                pkgRequest.ReportInfo.Enable = CReportInfo.EnableEnum.On
                pkgRequest.ReportInfo.Address = Me.m_MyAddress
                pkgRequest.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                '汎用登録
                pkgRequest.Operation = CAppReqSetPackageData.OperationEnum.Add
                pkgRequest.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                pkgRequest.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                Me.m_FileID += 1

                pkgRequest.FileID = Me.m_FileID

                xmlReq = CXmlSerializeUtility.GetSerializedXml(pkgRequest, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                ' The builder receives the device's ProgramKeyCollection, so
                ' m_targetDevice.DeviceData.Address must be loaded beforehand.
                CMessageUtility.MakeProgramKeySmimePackageData(Me.m_OapVersion.Major.ToString(), _
                                                        Me.m_OapVersion.Minor.ToString(), _
                                                        Me.m_ProductName, _
                                                        attachFileName, _
                                                        SMimeList, _
                                                        Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection, _
                                                        pkgHash)

                Me.myLogger.XmlLog("WriteProgramKeySmimeByPackage_In", xmlReq)

                xmlRes = Me.m_Req.Request("AppReqSetPackageData", retryCount, retryInterval, xmlReq, attachFileName, hasAttachment)

                Me.myLogger.XmlLog("WriteProgramKeySmimeByPackage_Out", xmlRes)

                Me.m_Response = xmlRes


                ' Stored under the same "SetSMimeMsg" key as the abbreviation upload, keyed in
                ' m_HashTableFileID by this call's FileID.
                transcriptHash.Add("SetSMimeMsg", pkgHash)

                Me.m_HashTableFileID(Me.m_FileID) = transcriptHash
                Me.myLogger.log(attachFileName, "WriteProgramKeySmimeByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' An exception returns False without a log entry, and the attachment is still
                ' removed in Finally.
                Return False
            Finally
                'アップロードファイルの削除
                If File.Exists(attachFileName) Then
                    File.Delete(attachFileName)
                End If
            End Try

        End Function

        ''' <summary>
        ''' Deletes users one request at a time, using each user's AuthNo and BoxOperation with
        ''' AllItem false. It stops and returns False at the first rejected request or exception.
        ''' Users deleted before that point stay deleted.
        ''' </summary>
        Public Function DeleteUserAuthSetting(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

            If Not isSupportUser() Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim xmlReq As String
            Dim xmlRes As String

            Dim retryCount As Integer = 0
            Dim retryInterval As Integer = 1000

            Dim _userInfo As CUserInfo

            Dim successCount As Integer = 0

            Dim pre As String = CResourceUtility.GetResourceMessage("DeleteUserAuthSettingMsg")
            ' The suffix is built once from the total count. The third of five users reports the
            ' message text followed by "3/5".
            Dim post As String = "/" & _UserInfoCollection.Count

            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    _userInfo = _UserInfoCollection.Item(i)
                    ' Progress is raised before the request is sent, so the count shows the user
                    ' being worked on, not the users already finished.
                    RaiseEvent NowExcutingStatus(pre & (i + 1) & post)

                    ' The request is assembled as literal text rather than through the serializer.
                    ' AuthNo and BoxOperation are inserted using their string forms.
                    xmlReq = String.Format("<AppReqDeleteUserAuthSetting>" & _
                                                "<OperatorInfo>" &
                                                    "<AuthKey>{0}</AuthKey>" & _
                                                "</OperatorInfo>" & _
                                                "<LockKey>{1}</LockKey>" & _
                                                "<AllItem>false</AllItem>" & _
                                                "<AuthNo>{2}</AuthNo>" & _
                                                "<BoxOperation>{3}</BoxOperation>" & _
                                             "</AppReqDeleteUserAuthSetting>",
                                             Me.m_AuthKey, _
                                             Me.m_LockKey, _
                                             _userInfo.AuthUserSetting.AuthNo, _
                                             _userInfo.AuthUserSetting.BoxOperation _
                                            )

                    Me.myLogger.XmlLog("DeleteUserAuthSetting_In", xmlReq)

                    ' This overload sends no attachment, only the XML body.
                    xmlRes = Me.m_Req.Request("AppReqDeleteUserAuthSetting", retryCount, retryInterval, xmlReq)

                    Me.myLogger.XmlLog("DeleteUserAuthSetting_Out", xmlRes)

                    Me.m_Response = xmlRes

                    If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
                        successCount += 1
                        log("DeleteUser", True, _userInfo.AuthUserSetting.UserName)
                    Else
                        Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
                        Me.GetOpenApiError()
                        log("DeleteUser", False, _userInfo.AuthUserSetting.UserName)
                        ' The loop ends at the first rejection. m_Response and m_Fault describe
                        ' that user's reply.
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Deletes all user authentication entries in one request with AllItem true. IsBoxDelete
        ''' only changes the BoxOperation value that is sent.
        ''' </summary>
        Public Function DeleteUserAll(Optional ByVal IsBoxDelete As Boolean = False) As Boolean

            If Not isSupportUser() Then
                Return True
            End If

            Dim xmlReq As String
            Dim xmlRes As String

            Dim retryCount As Integer = 0
            Dim retryInterval As Integer = 1000

            Try

                ' True sends "Delete" and False, the default, sends "Public". The rest of the
                ' request is identical in both branches.
                If IsBoxDelete Then
                    xmlReq = String.Format("<AppReqDeleteUserAuthSetting>" & _
                                       "<OperatorInfo>" &
                                           "<AuthKey>{0}</AuthKey>" & _
                                       "</OperatorInfo>" & _
                                       "<LockKey>{1}</LockKey>" & _
                                       "<AllItem>true</AllItem>" & _
                                       "<BoxOperation>{2}</BoxOperation>" & _
                                    "</AppReqDeleteUserAuthSetting>",
                                    Me.m_AuthKey, _
                                    Me.m_LockKey, _
                                    "Delete" _
                                   )
                Else
                    xmlReq = String.Format("<AppReqDeleteUserAuthSetting>" & _
                                                      "<OperatorInfo>" &
                                                          "<AuthKey>{0}</AuthKey>" & _
                                                      "</OperatorInfo>" & _
                                                      "<LockKey>{1}</LockKey>" & _
                                                      "<AllItem>true</AllItem>" & _
                                                      "<BoxOperation>{2}</BoxOperation>" & _
                                                   "</AppReqDeleteUserAuthSetting>",
                                                   Me.m_AuthKey, _
                                                   Me.m_LockKey, _
                                                   "Public" _
                                                  )
                End If

                Me.myLogger.XmlLog("DeleteUserAll_In", xmlReq)

                ' A single request covers all users, so there is no per-user progress event or
                ' per-user log.
                xmlRes = Me.m_Req.Request("AppReqDeleteUserAuthSetting", retryCount, retryInterval, xmlReq)

                Me.myLogger.XmlLog("DeleteUserAll_Out", xmlRes)

                Me.m_Response = xmlRes

                If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
                    log("DeleteUserAll", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    log("DeleteUserAll", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads private track entries in pages of 100, up to 10 requests and so at most 1000
        ''' offsets. Each ACK reply goes to SetTrackList together with the device's TrackCollection.
        ''' </summary>
        Public Function GetTrackSetting() As Boolean

            If Not Me.isSupportTrack Then
                Return True
            End If

            Dim xmlReq As String
            Dim xmlRes As String

            Dim retryCount As Integer = 0
            Dim retryInterval As Integer = 1000

            '一度に処理するキー数
            Dim iMaxTrackCount As Integer = 100
            Dim iTotalCount As Integer

            Try

                ' i is the 1-based page number. The start offset is (i - 1) * 100 + 1, so page 1
                ' starts at 1, page 2 at 101 and page 10 at 901.
                Dim i As Integer = 1
                Do

                    ' Each page request asks for the Private track type with backup output
                    ' enabled. Only the offset start changes between iterations.
                    xmlReq = String.Format("<AppReqGetTrackSetting>" & _
                                    "<OperatorInfo>" & _
                                        "<AuthKey>{0}</AuthKey>" & _
                                    "</OperatorInfo>" & _
                                    "<TrackListCondition>" & _
                                        "<TrackType>Private</TrackType>" & _
                                        "<ObtainCondition>" & _
                                            "<Type>OffsetList</Type>" & _
                                            "<OffsetRange>" & _
                                                "<Start>{1}</Start>" & _
                                                "<Length>{2}</Length>" & _
                                            "</OffsetRange>" & _
                                        "</ObtainCondition>" & _
                                        "<BackUp>true</BackUp>" & _
                                        "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" & _
                                    "</TrackListCondition>" & _
                                    "</AppReqGetTrackSetting>", _
                                    Me.m_AuthKey, (i - 1) * iMaxTrackCount + 1, iMaxTrackCount)

                    Me.myLogger.XmlLog("GetTrackSetting_In", xmlReq)

                    xmlRes = Me.m_Req.Request("AppReqGetTrackSetting", retryCount, retryInterval, xmlReq)

                    Me.myLogger.XmlLog("GetTrackSetting_Out", xmlRes)

                    Me.m_Response = xmlRes

                    If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
                        '応答メッセージから値を取得する
                        iTotalCount = CMessageUtility.SetTrackList(xmlRes, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection)
                        ' A value below 100 ends the paging. For example, a return of 37 on page 3
                        ' stops after three requests. A return of exactly 100 leads to one more
                        ' request.
                        If iTotalCount < iMaxTrackCount Then
                            Exit Do
                        End If
                    Else
                        Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
                        Me.GetOpenApiError()
                        ' A rejection on a later page returns False. Pages already received were
                        ' passed to SetTrackList before this point.
                        Return False
                    End If
                    i += 1
                Loop While i <= 10

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' アップデートのトラック情報設定
        ''' </summary>
        ''' <param name="_TrackInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteTrackSettingForUpdate(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            ' Returns True at once when tracks are unsupported or the collection is empty.
            If Not Me.isSupportTrack Then
                Return True
            End If

            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            ' Evaluated once before the loop. It decides whether the log names each entry by its
            ' TrackID or by its TrackName.
            Dim IsTrackTypePasswordOnly As Boolean = Me.isTrackTypePasswordOnly()

            Dim xmlReq As String
            Dim xmlRes As String

            Dim retryCount As Integer = 0
            Dim retryInterval As Integer = 1000

            ' Updates always send Auto false and OverWrite true, so each modified entry is written
            ' over the existing track with the same ID.
            Dim isAuto As Boolean = False
            Dim isOverWrite As Boolean = True

            Dim _trackInfo As CTrackInfo
            Dim trackSetting As String
            Dim successCount As Integer = 0

            Dim pre As String = CResourceUtility.GetResourceMessage("SetTrackSettingUpdateMsg")
            ' Progress uses the index within the whole collection, so skipped entries leave gaps.
            ' If only the second of three entries is modified, the only event reads "2/3".
            Dim post As String = "/" & _TrackInfoCollection.Count

            Try

                For i As Integer = 0 To _TrackInfoCollection.Count - 1

                    _trackInfo = _TrackInfoCollection.Item(i)

                    '更新のみ書き込み
                    If _trackInfo.EditFlag <> CEnumDefine.EEditFlag.Modified Then
                        Continue For
                    End If

                    RaiseEvent NowExcutingStatus(pre & (i + 1) & post)

                    ' The serialized track element is inserted as {4}, directly before the closing
                    ' request tag.
                    trackSetting = CMessageUtility.GetTrackSettingMessage(_trackInfo.TrackSetting, Me.m_MessageNamespace)

                    ' ToString().ToLower() turns the Booleans into "false" and "true" inside the
                    ' Auto and OverWrite elements.
                    xmlReq = String.Format("<AppReqSetTrackSetting>" & _
                                            "<OperatorInfo>" & _
                                                "<AuthKey>{0}</AuthKey>" & _
                                            "</OperatorInfo>" & _
                                            "<CreateCondition>" & _
                                                "<Auto>{1}</Auto>" & _
                                                "<OverWrite>{2}</OverWrite>" & _
                                            "</CreateCondition>" & _
                                            "<LockKey>{3}</LockKey>" & _
                                            "{4}</AppReqSetTrackSetting>",
                                            Me.m_AuthKey, isAuto.ToString().ToLower(), _
                                            isOverWrite.ToString().ToLower(), Me.m_LockKey, trackSetting)

                    Me.myLogger.XmlLog("WriteTrackSettingForUpdate_In", xmlReq)

                    xmlRes = Me.m_Req.Request("AppReqSetTrackSetting", retryCount, retryInterval, xmlReq)

                    Me.myLogger.XmlLog("WriteTrackSettingForUpdate_Out", xmlRes)

                    Me.m_Response = xmlRes

                    If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
                        successCount += 1
                        ' The log names the entry by its TrackID when the track type is
                        ' password-only, and by its name otherwise.
                        If IsTrackTypePasswordOnly Then
                            log("RegistTrackSetting", True, _trackInfo.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", True, _trackInfo.TrackSetting.TrackName)
                        End If
                    Else
                        ' The inner Try keeps a failure while parsing the fault from reaching the
                        ' outer handler. If GetFault throws, m_Fault keeps whatever it held before
                        ' this call.
                        Try
                            Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
                            Me.GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        Dim errMsg As String = ""
                        If Not (Me.m_Fault Is Nothing) Then
                            errMsg = Me.m_Fault.detail.Result.ErrorDetails
                        End If
                        If IsTrackTypePasswordOnly Then
                            log("RegistTrackSetting", False, _trackInfo.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", False, _trackInfo.TrackSetting.TrackName)
                        End If
                        ' The first rejected entry ends the loop. Entries written before it stay
                        ' on the device.
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 新規のトラック情報設定
        ''' </summary>
        ''' <param name="_TrackInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function RegistTrackSetting(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            If Not Me.isSupportTrack Then
                Return True
            End If

            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            Dim IsTrackTypePasswordOnly As Boolean = Me.isTrackTypePasswordOnly()

            Dim xmlReq As String
            Dim xmlRes As String

            Dim retryCount As Integer = 0
            Dim retryInterval As Integer = 1000

            Dim isAuto As Boolean = False
            ' These defaults are replaced for every entry inside the loop, so no value carries
            ' over from one entry to the next.
            Dim isOverWrite As Boolean = True

            Dim _trackInfo As CTrackInfo

            Dim trackSetting As String

            Dim successCount As Integer = 0

            Try

                For i As Integer = 0 To _TrackInfoCollection.Count - 1

                    _trackInfo = _TrackInfoCollection.Item(i)

                    ' トラックIDが指定されていない場合は、自動生成
                    If _trackInfo.TrackSetting.TrackID Is Nothing OrElse _trackInfo.TrackSetting.TrackID.Equals("0") OrElse _trackInfo.TrackSetting.TrackID.Equals("") Then
                        isAuto = True
                        isOverWrite = False

                        '自動生成の場合1固定(データオブジェクトが自動生成)
                        _trackInfo.TrackSetting.TrackID = "1"
                    Else
                        isAuto = False
                        isOverWrite = True
                    End If

                    ' The message is built after the TrackID is adjusted, so auto-created entries
                    ' serialize with ID "1".
                    trackSetting = CMessageUtility.GetTrackSettingMessage(_trackInfo.TrackSetting, Me.m_MessageNamespace)

                    xmlReq = String.Format("<AppReqSetTrackSetting>" & _
                                        "<OperatorInfo>" & _
                                            "<AuthKey>{0}</AuthKey>" & _
                                        "</OperatorInfo>" & _
                                        "<CreateCondition>" & _
                                            "<Auto>{1}</Auto>" & _
                                            "<OverWrite>{2}</OverWrite>" & _
                                        "</CreateCondition>" & _
                                        "<LockKey>{3}</LockKey>" & _
                                        "{4}</AppReqSetTrackSetting>",
                                        Me.m_AuthKey, isAuto.ToString().ToLower(), _
                                        isOverWrite.ToString().ToLower(), Me.m_LockKey, trackSetting)

                    Me.myLogger.XmlLog("RegistTrackSetting_In", xmlReq)

                    xmlRes = Me.m_Req.Request("AppReqSetTrackSetting", retryCount, retryInterval, xmlReq)

                    Me.myLogger.XmlLog("RegistTrackSetting_Out", xmlRes)

                    Me.m_Response = xmlRes
                    ' On success the log names the entry by TrackID or TrackName, following the
                    ' password-only check made before the loop.
                    If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
                        successCount += 1
                        If IsTrackTypePasswordOnly Then
                            log("RegistTrackSetting", True, _trackInfo.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", True, _trackInfo.TrackSetting.TrackName)
                        End If
                    Else
                        ' Fault parsing is guarded separately here as well, so a malformed reply
                        ' still reaches the failure log below.
                        Try
                            Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
                            Me.GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        Dim errMsg As String = ""
                        If Not (Me.m_Fault Is Nothing) Then
                            errMsg = Me.m_Fault.detail.Result.ErrorDetails
                        End If
                        If IsTrackTypePasswordOnly Then
                            log("RegistTrackSetting", False, _trackInfo.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", False, _trackInfo.TrackSetting.TrackName)
                        End If
                        ' Returns at the first rejection. Entries registered earlier remain on the
                        ' device, and auto-created ones keep the "1" written into the caller's
                        ' objects.
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                ' Exceptions are logged with the literal item text "Exception" rather than a track
                ' name or ID.
                log("RegistTrackSetting", False, "Exception")
                Return False
            End Try

        End Function
#End Region

    End Class

End Namespace
