' Sends device-configuration requests and records each outcome in the shared fields m_Response and
' m_Fault. Requests are built from a serialized request object with a CSV attachment, or from
' hand-built XML strings, and each carries m_AuthKey; every request except the Track read also
' carries m_LockKey. The tasks covered are uploading program-key S/MIME settings as a package,
' deleting user authentication entries one at a time or all at once, reading Track settings page
' by page, and writing Track settings in update, register or append mode. Each public method first
' checks a support flag, then logs the request, sends it through m_Req.Request, logs the response
' and tests it with IsAck. On a rejection it stores the parsed fault, calls GetOpenApiError and
' returns False, so loops stop at the first rejected item and keep the items already applied.
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Scan
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Fax
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.ComSequence
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address

Namespace SdkLibV515s.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "電子証明書関連"

        ''' <summary>
        ''' Returns True without doing anything when program keys are unsupported or the list is
        ''' empty. Otherwise it sends one SetPackageData request with the settings attached as a
        ''' temporary file. It returns True only on an ack; a rejection or any exception gives
        ''' False, and the temporary file is removed in every case.
        ''' </summary>
        Public Function WriteProgramKeySmimeByPackage(ByVal SMimeList As CSMimeSettingList) As Boolean
            If Not Me.isSupportProgramKey() Then
                Return True
            End If

            ' The empty check comes before m_FileID is incremented, so an empty call uses no file
            ' ID and leaves m_HashTableFileID unchanged.
            If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
                Return True
            End If

            Dim cnt As Integer = 0
            Dim fileid As Integer                                                                           '電子証明書一括登録のファイルID
            ' The same constant is passed straight to m_Req.Request as its timeout argument; cnt,
            ' still 0, is passed as its retry argument.
            Const timeout As Integer = 1000
            Dim req As CAppReqSetPackageData                                                                'リクエスト
            Dim retrycount As Integer = 0                                                                   'リトライ回数
            ' Passed to Request together with attachFilename, so this request goes out with the
            ' package file attached, unlike the plain-XML requests below.
            Dim HasAttachFile As Boolean = True
            Dim attachFilename As String = ""
            Dim AttachHashTable As Hashtable = Nothing                                                      '送信した添付ファイル情報
            Dim SetSMimeMsgHashTable As Hashtable = Nothing
            Dim session As String
            Dim Response As String

            req = New CAppReqSetPackageData()
            ' The temporary name is made from the "tmppkgsp0" prefix. The Finally block deletes
            ' the file whether the request succeeds, is rejected or throws.
            attachFilename = Me.getAttachFileName("tmppkgsp0")

            AttachHashTable = New Hashtable
            SetSMimeMsgHashTable = New Hashtable

            Try
                req.OperatorInfo.AuthKey = Me.m_AuthKey
                req.LockKey = Me.m_LockKey
                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                ' Reporting is switched on and pointed at this host's address and the current
                ' callback port, so any report for this package comes back to m_MyAddress on
                ' m_CurrentCallbackPort.
                req.ReportInfo.Enable = CReportInfo.EnableEnum.On
                req.ReportInfo.Address = Me.m_MyAddress
                req.ReportInfo.PortNo = m_CurrentCallbackPort
                req.Operation = CAppReqSetPackageData.OperationEnum.Add
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The shared counter is advanced before use, so each package request gets a new
                ' ID. For example, if m_FileID is 4, this request carries FileID 5 and its
                ' attachment table is stored under key 5.
                Me.m_FileID = Me.m_FileID + 1
                req.FileID = Me.m_FileID

                ' The request XML is serialized before the package file is written; the file's
                ' contents are not part of this string and travel as the attachment instead.
                session = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)
                'ProgramKeySmime情報をCSV形式にして圧縮ファイルへ
                Dim StrVersion As String = Me.m_OapVersion.Major.ToString
                ' Major and minor parts of m_OapVersion are passed as separate strings, together
                ' with the product name and the device's existing ProgramKeyCollection, to the
                ' routine that writes the CSV package to attachFilename.
                Dim StrMinor As String = Me.m_OapVersion.Minor.ToString
                CMessageUtility.MakeProgramKeySmimePackageData(StrVersion, StrMinor, Me.m_ProductName, attachFilename, SMimeList, Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection, SetSMimeMsgHashTable)
                'ログに出力
                Me.myLogger.XmlLog("WriteProgramKeySmimeByPackage_In", session)

                ' The XML body and the file path go out in one call. The response string is kept
                ' in m_Response whatever its content.
                Response = Me.m_Req.Request("AppReqSetPackageData", cnt, timeout, session, attachFilename, HasAttachFile)

                'ログに出力
                Me.myLogger.XmlLog("WriteProgramKeySmimeByPackage_Out", Response)
                Me.m_Response = Response

                ' The table handed to the package builder is nested under the key "SetSMimeMsg".
                ' This is stored before the ack test, so the entry for this file ID exists even
                ' when the device rejects the request.
                AttachHashTable.Add("SetSMimeMsg", SetSMimeMsgHashTable)

                'SetPackageSettingで利用したFileID,AttachHashTableをHashTableに追加
                Me.m_HashTableFileID(Me.m_FileID) = AttachHashTable

                ' The attachment path is logged here because the file itself is gone once the
                ' Finally block runs.
                Me.myLogger.log(attachFilename, "WriteProgramKeySmimeByPackage_AttachmentFile", "")

                ' A non-ack response is parsed into m_Fault and translated by GetOpenApiError
                ' before the failure is logged under the "ProgramKeySmime" resource text.
                If CMessageUtility.IsAck(Response, Me.m_MessageNamespace) Then
                    Me.log("SetPackageData", True, Me.GetMessageResource("ProgramKeySmime"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(Response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("SetPackageData", False, Me.GetMessageResource("ProgramKeySmime"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' The existence check covers the case where the exception happened before the
                ' package file was written.
                If System.IO.File.Exists(attachFilename) Then
                    System.IO.File.Delete(attachFilename)
                End If
            End Try
        End Function

#End Region

#Region "ユーザ認証設定関連"
        ''' <summary>
        ''' Deletes users one at a time by AuthNo, with AllItem false and each user's own
        ''' BoxOperation value. It returns True when users are unsupported, the collection is empty
        ''' or every request is acked. The first rejection returns False, and users already deleted
        ''' stay deleted.
        ''' </summary>
        Public Function DeleteUserAuthSetting(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            If Not Me.isSupportUser() Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            ' Every request in this method is sent with a retry count of 0 and the same timeout
            ' constant.
            Const retryCount As Integer = 0
            Dim retryFlg As Boolean = False                                                         'リトライフラグ
            Const timeOut As Integer = 1000                                                         'タイムアウト値
            Dim RequestContent As String                                                            'リクエスト電文
            Dim ResponseContent As String                                                           '応答電文
            Dim IsTurnPage As Boolean
            Dim LoopIndex As Integer
            Dim myUserData As CUserInfo
            Dim result_TotalCounts As String
            Dim CurrentCount As Integer

            IsTurnPage = True
            '一括実行エントリ実行ループ
            Dim ProgressMessage As String = CResourceUtility.GetResourceMessage("DeleteUserAuthSettingMsg")
            ' The total is built once. For example, with 3 users each progress message ends in
            ' "1/3", "2/3" and "3/3" after the resource text.
            result_TotalCounts = "/" & CStr(_UserInfoCollection.Count)

            Try
                CurrentCount = 0
                For LoopIndex = 0 To _UserInfoCollection.Count - 1
                    myUserData = _UserInfoCollection.Item(LoopIndex)
                    ' The event is raised before the request, so the status shows the user being
                    ' attempted rather than the one completed.
                    RaiseEvent NowExcutingStatus(ProgressMessage & CStr(LoopIndex + 1) & result_TotalCounts)

                    '■■■ユーザ認証設定削除（リクエスト開始）■■■
                    RequestContent = String.Format("<AppReqDeleteUserAuthSetting>" &
                                                   "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                   "<LockKey>{1}</LockKey>" &
                                                   "<AllItem>false</AllItem>" &
                                                   "<AuthNo>{2}</AuthNo>" &
                                                   "<BoxOperation>{3}</BoxOperation>" &
                                                   "</AppReqDeleteUserAuthSetting>", Me.m_AuthKey, Me.m_LockKey, myUserData.AuthUserSetting.AuthNo, myUserData.AuthUserSetting.BoxOperation)

                    'ログに出力
                    Me.myLogger.XmlLog("DeleteUserAuthSetting_In", RequestContent)

                    ' AuthNo and BoxOperation were inserted into the XML by String.Format as
                    ' given, so the device receives exactly the values held in AuthUserSetting.
                    ResponseContent = Me.m_Req.Request("AppReqDeleteUserAuthSetting", retryCount, timeOut, RequestContent)

                    'ログに出力
                    Me.myLogger.XmlLog("DeleteUserAuthSetting_Out", ResponseContent)
                    Me.m_Response = ResponseContent

                    If CMessageUtility.IsAck(ResponseContent, Me.m_MessageNamespace) Then
                        ' CurrentCount counts acked deletions but is not returned, so callers see
                        ' only the overall Boolean.
                        CurrentCount += 1
                        Me.log("DeleteUser", True, myUserData.AuthUserSetting.UserName)
                    Else
                        ' The user name is logged with the failure so the entry shows which user
                        ' stopped the loop.
                        Me.m_Fault = CMessageUtility.GetFault(ResponseContent, Me.m_MessageNamespace)
                        Me.GetOpenApiError()
                        Me.log("DeleteUser", False, myUserData.AuthUserSetting.UserName)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                ' An exception, for example from a user whose AuthUserSetting is Nothing, ends the
                ' loop with False; m_Fault is not set on this path.
                Return False
            Finally
            End Try

        End Function

        ''' <summary>
        ''' Removes every user in one request with AllItem true and no AuthNo. IsBoxDelete only
        ''' chooses the BoxOperation value, "Delete" when True and "Public" otherwise. There is no
        ''' input to check, so the only early return is the support test.
        ''' </summary>
        Public Function DeleteUserAll(Optional ByVal IsBoxDelete As Boolean = False) As Boolean
            If Not Me.isSupportUser() Then
                Return True
            End If

            Const retryCount As Integer = 0
            Const timeOut As Integer = 1000                                                                    'タイムアウト値
            Dim RequestContent As String                                                                       'リクエスト電文
            Dim ResponseContent As String                                                                      '応答電文

            Try
                'リクエスト作成
                If IsBoxDelete = True Then
                    ' The two branches differ only in the BoxOperation string passed as argument
                    ' {2}.
                    RequestContent = String.Format("<AppReqDeleteUserAuthSetting>" &
                                                   "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                   "<LockKey>{1}</LockKey>" &
                                                   "<AllItem>true</AllItem>" &
                                                   "<BoxOperation>{2}</BoxOperation>" &
                                                   "</AppReqDeleteUserAuthSetting>", Me.m_AuthKey, Me.m_LockKey, "Delete")

                Else
                    RequestContent = String.Format("<AppReqDeleteUserAuthSetting>" &
                                                 "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                 "<LockKey>{1}</LockKey>" &
                                                 "<AllItem>true</AllItem>" &
                                                 "<BoxOperation>{2}</BoxOperation>" &
                                                 "</AppReqDeleteUserAuthSetting>", Me.m_AuthKey, Me.m_LockKey, "Public")
                End If
                'ログに出力
                Me.myLogger.XmlLog("DeleteUserAll_In", RequestContent)

                ' A single request covers all users, so there is no progress event and no per-user
                ' log entry.
                ResponseContent = Me.m_Req.Request("AppReqDeleteUserAuthSetting", retryCount, timeOut, RequestContent)

                'ログに出力
                Me.myLogger.XmlLog("DeleteUserAll_Out", ResponseContent)
                Me.m_Response = ResponseContent

                ' Success and failure are logged without a user name because the request names no
                ' individual user.
                If CMessageUtility.IsAck(ResponseContent, Me.m_MessageNamespace) Then
                    Me.log("DeleteUserAll", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(ResponseContent, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("DeleteUserAll", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
            End Try
        End Function

#End Region

#Region "Track設定関連"

        '/ <summary>
        '/ Track設定一覧取得
        '/ </summary>
        '/ <returns>処理の成否</returns>
        Public Function GetTrackSetting() As Boolean
            ' Reads Private Track settings in pages of MyMaxTracks entries and hands each acked
            ' page to SetTrackList with the device's TrackCollection. It returns False on the
            ' first rejected page, though earlier pages have already been handed over, and True
            ' otherwise.
            If Not Me.isSupportTrack() Then
                Return True
            End If

            Const retryCount As Integer = 0
            Const timeOut As Integer = 1000                                                         'タイムアウト値
            Dim RequestContent As String                                                            'リクエスト電文
            Dim ResponseContent As String                                                           '応答電文
            Dim iTrackLen As Integer
            ' The page size is also sent as Length, and it is the threshold that decides whether
            ' another page is requested.
            Dim MyMaxTracks As Integer = 100        '取得するTrack数単位
            Dim iStart As Integer

            Try
                ' At most 10 pages are requested, so with a page size of 100 no more than 1000
                ' entries are read. If the tenth page also returns 100, the loop ends and the
                ' method returns True.
                For i As Integer = 1 To 10
                    ' Start is 1-based: i = 1 gives 1, i = 2 gives 101 and i = 10 gives 901.
                    iStart = ((i - 1) * MyMaxTracks) + 1
                    '■■■取得(送信)■■■
                    RequestContent = String.Format("<AppReqGetTrackSetting>" &
                                                   "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                   "<TrackListCondition>" &
                                                   "<TrackType>Private</TrackType>" &
                                                   "<ObtainCondition>" &
                                                   "<Type>OffsetList</Type>" &
                                                   "<OffsetRange>" &
                                                   "<Start>{1}</Start>" &
                                                   "<Length>{2}</Length>" &
                                                   "</OffsetRange>" &
                                                   "</ObtainCondition>" &
                                                   "<BackUp>true</BackUp>" &
                                                   "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" &
                                                   "</TrackListCondition>" &
                                                   "</AppReqGetTrackSetting>", Me.m_AuthKey, iStart, MyMaxTracks)

                    'ログに出力
                    Me.myLogger.XmlLog("GetTrackSetting_In", RequestContent)

                    ' Unlike the write requests, this read sends no LockKey; only AuthKey
                    ' identifies the operator.
                    ResponseContent = Me.m_Req.Request("AppReqGetTrackSetting", retryCount, timeOut, RequestContent)

                    'ログに出力
                    Me.myLogger.XmlLog("GetTrackSetting_Out", ResponseContent)
                    Me.m_Response = ResponseContent

                    If CMessageUtility.IsAck(ResponseContent, Me.m_MessageNamespace) Then

                        'HashTableFileIDとResponseContent、Namespaceをそれぞれパラメータに設定して呼び出す
                        iTrackLen = CMessageUtility.SetTrackList(ResponseContent, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection)
                        ' A full page means more entries may follow. For 250 tracks the pages
                        ' return 100, 100 and 50, and the loop exits after the third. For exactly
                        ' 100 tracks a second request is still sent and returns fewer than 100.
                        If iTrackLen >= MyMaxTracks Then
                            '読み込んだトラック数が、取得しようとしたトラック数と同じならまだ存在するかもしれない
                            '次のトラックを取得しに行く
                        Else
                            'それ以外のケース（もう存在しないと思われる）ならループを抜ける
                            Exit For
                        End If
                    Else
                        ' A rejected page is not logged through Me.log here; only m_Fault and
                        ' GetOpenApiError record it.
                        Me.m_Fault = CMessageUtility.GetFault(ResponseContent, Me.m_MessageNamespace)
                        Me.GetOpenApiError()
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends AppReqSetTrackSetting only for entries whose EditFlag is Modified, always with
        ''' Auto false and OverWrite true. It returns True when Track is unsupported, the collection
        ''' is empty or every modified entry is acked. The first rejection returns False, and
        ''' entries already written stay written.
        ''' </summary>
        Public Function WriteTrackSettingForUpdate(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
            If Not Me.isSupportTrack() Then
                Return True
            End If

            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If
            Dim myTrackInfo As CTrackInfo
            Dim ProgressMessage As String
            Dim result_TotalCounts As String
            Dim CurrentCount As Integer

            ' Read once before the loop. When True, each log entry shows asterisks instead of the
            ' track name.
            Dim IsPasswordOnly As Boolean = Me.isTrackTypePasswordOnly()
            Const retryCount As Integer = 0
            Dim RequestContent As String                                                                   'リクエスト電文
            Dim ResponseContent As String                                                                  '応答電文
            Dim result As Boolean                                                                          'OpenAPI実行結果
            Const timeOut As Integer = 1000                                                                'タイムアウト値
            Dim SettingMessage As String
            Dim bAuto As Boolean = False
            ' Both flags stay fixed for every entry. Their lowercase text, "false" and "true", is
            ' what goes into the XML.
            Dim bOverWrite As Boolean = True
            ProgressMessage = CResourceUtility.GetResourceMessage("SetTrackSettingUpdateMsg")
            result_TotalCounts = "/" & CStr(_TrackInfoCollection.Count)

            Try
                CurrentCount = 0
                For intIndex As Integer = 0 To _TrackInfoCollection.Count - 1
                    myTrackInfo = _TrackInfoCollection.Item(intIndex)
                    ' Entries with any other flag are skipped without a progress event. Progress
                    ' numbers use the position in the whole collection, so with 5 entries of which
                    ' only the 2nd and 5th are modified, the messages read "2/5" and "5/5".
                    If myTrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        RaiseEvent NowExcutingStatus(ProgressMessage & CStr(intIndex + 1) & result_TotalCounts)

                        ' The Track body comes from GetTrackSettingMessage and is inserted as raw
                        ' XML at {4}, inside the envelope built here.
                        SettingMessage = CMessageUtility.GetTrackSettingMessage(myTrackInfo.TrackSetting, Me.m_MessageNamespace)
                        RequestContent = String.Format("<AppReqSetTrackSetting>" &
                                                       "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                       "<CreateCondition>" &
                                                       "<Auto>{1}</Auto>" &
                                                       "<OverWrite>{2}</OverWrite>" &
                                                       "</CreateCondition>" &
                                                       "<LockKey>{3}</LockKey>" &
                                                       "{4}" &
                                                       "</AppReqSetTrackSetting>", Me.m_AuthKey, bAuto.ToString.ToLower, bOverWrite.ToString.ToLower, Me.m_LockKey, SettingMessage)
                        Me.myLogger.XmlLog("WriteTrackSettingForUpdate_In", RequestContent)

                        ResponseContent = Me.m_Req.Request("AppReqSetTrackSetting", retryCount, timeOut, RequestContent)

                        Me.myLogger.XmlLog("WriteTrackSettingForUpdate_Out", ResponseContent)
                        Me.m_Response = ResponseContent

                        ' On an ack only a log entry is written; the entry's EditFlag is left
                        ' unchanged.
                        If CMessageUtility.IsAck(ResponseContent, Me.m_MessageNamespace) = True Then
                            '成功ログを出力
                            CurrentCount += 1 'if you need update complete count, you can use it
                            If IsPasswordOnly Then
                                Me.log("RegistTrackSetting", True, "********")
                            Else
                                Me.log("RegistTrackSetting", True, myTrackInfo.TrackSetting.TrackName)
                            End If
                        Else
                            Dim errorDetail As String = ""
                            ' m_Fault is cleared first, so if GetFault throws it is left as
                            ' Nothing rather than a fault from an earlier call, and the null check
                            ' below skips reading details.
                            Me.m_Fault = Nothing
                            ' Errors from parsing the fault or from GetOpenApiError are swallowed
                            ' here so the failure is still logged and False is returned.
                            Try
                                Me.m_Fault = CMessageUtility.GetFault(ResponseContent, Me.m_MessageNamespace)                     '共通実装基盤にてNamespace取得では不具合なためセット
                                Me.GetOpenApiError()
                            Catch ex As Exception
                            End Try

                            If Me.m_Fault IsNot Nothing Then
                                ' m_Fault.detail.Result is read without further null checks, so
                                ' this line assumes a parsed fault always carries a detail and a
                                ' Result.
                                errorDetail = Me.m_Fault.detail.Result.ErrorDetails
                            End If


                            If IsPasswordOnly Then
                                Me.log("RegistTrackSetting", False, "********")
                            Else
                                Me.log("RegistTrackSetting", False, myTrackInfo.TrackSetting.TrackName)
                            End If
                            Return False
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                ' An exception from anywhere else in the loop ends the method with False and
                ' writes no log entry.
                Return False

            Finally
            End Try
        End Function

        ''' <summary>
        ''' Writes every entry in the collection, with no EditFlag filter and no progress event, and
        ''' chooses create or overwrite mode per entry from its TrackID. It returns True only when
        ''' every request is acked. The first rejection returns False, and an exception is also
        ''' logged under "Exception".
        ''' </summary>
        Public Function RegistTrackSetting(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
            If Not Me.isSupportTrack() Then
                Return True
            End If

            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            ' The same masking rule as the update method applies to both the success and the
            ' failure log entries.
            Dim IsPasswordOnly As Boolean = Me.isTrackTypePasswordOnly()
            Const retryCount As Integer = 0
            Dim bAuto As Boolean = False
            Dim bOverWrite As Boolean = True
            Dim RequestContent As String                      'リクエスト電文
            Dim ResponseContent As String                     '応答電文
            Dim result As Boolean                             'OpenAPI実行結果
            Const timeOut As Integer = 1000                   'タイムアウト値
            Dim myTrackInfo As CTrackInfo
            Dim SettingMessage As String
            Dim CurrentCount As Integer
            Try
                For intIndex As Integer = 0 To _TrackInfoCollection.Count - 1
                    myTrackInfo = _TrackInfoCollection.Item(intIndex)
                    '新規登録
                    '新規登録時には上書き登録はFalse
                    If myTrackInfo.TrackSetting.TrackID Is Nothing OrElse myTrackInfo.TrackSetting.TrackID.Equals("0") OrElse myTrackInfo.TrackSetting.TrackID.Equals("") Then
                        ' A new entry is sent with Auto true and OverWrite false. Its TrackID is
                        ' changed to "1" on the caller's own object before the XML is built, so
                        ' the caller sees "1" after the call.
                        bAuto = True
                        bOverWrite = False
                        myTrackInfo.TrackSetting.TrackID = "1"
                    Else
                        ' Any other ID is sent with Auto false and OverWrite true. The flags are
                        ' reassigned for every entry, so one entry's mode never carries over to
                        ' the next.
                        bAuto = False
                        bOverWrite = True
                    End If
                    ' The message is built after the TrackID change, so new entries go out with ID
                    ' "1".
                    SettingMessage = CMessageUtility.GetTrackSettingMessage(myTrackInfo.TrackSetting, Me.m_MessageNamespace)
                    RequestContent = String.Format("<AppReqSetTrackSetting>" &
                                                   "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                   "<CreateCondition>" &
                                                   "<Auto>{1}</Auto>" &
                                                   "<OverWrite>{2}</OverWrite>" &
                                                   "</CreateCondition>" &
                                                   "<LockKey>{3}</LockKey>" &
                                                   "{4}" &
                                                   "</AppReqSetTrackSetting>", Me.m_AuthKey, bAuto.ToString.ToLower, bOverWrite.ToString.ToLower, Me.m_LockKey, SettingMessage)
                    Me.myLogger.XmlLog("RegistTrackSetting_In", RequestContent)

                    ResponseContent = Me.m_Req.Request("AppReqSetTrackSetting", retryCount, timeOut, RequestContent)


                    Me.myLogger.XmlLog("RegistTrackSetting_Out", ResponseContent)
                    Me.m_Response = ResponseContent

                    ' A rejection returns at once. Entries after it are not sent, and IDs already
                    ' changed to "1" stay changed on the caller's objects.
                    If CMessageUtility.IsAck(ResponseContent, Me.m_MessageNamespace) = True Then
                        '成功ログを出力
                        CurrentCount += 1 'if you need update complete count, you can use it
                        If IsPasswordOnly Then
                            Me.log("RegistTrackSetting", True, "********")
                        Else
                            Me.log("RegistTrackSetting", True, myTrackInfo.TrackSetting.TrackName)
                        End If
                    Else
                        Dim errorDetail As String = ""
                        Try
                            ' Errors from parsing the fault or from GetOpenApiError are swallowed
                            ' so the failure is still logged under the track name or asterisks.
                            Me.m_Fault = CMessageUtility.GetFault(ResponseContent, Me.m_MessageNamespace)                     '共通実装基盤にてNamespace取得では不具合なためセット
                            Me.GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        If Me.m_Fault IsNot Nothing Then
                            errorDetail = Me.m_Fault.detail.Result.ErrorDetails
                        End If


                        If IsPasswordOnly Then
                            Me.log("RegistTrackSetting", False, "********")
                        Else
                            Me.log("RegistTrackSetting", False, myTrackInfo.TrackSetting.TrackName)
                        End If
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                ' Unlike the update method, an exception here also writes a failure log entry with
                ' the text "Exception".
                Me.log("RegistTrackSetting", False, "Exception")
                Return False
            Finally
            End Try
        End Function

        '/ <summary>
        '/ Track追加登録
        '/ </summary>
        '/ <param name="_TrackInfoCollection">Track設定Collection</param>
        '/ <returns>処理の成否</returns>
        Public Function WriteTrackSettingForAppend(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
            ' Sends AppReqSetTrackSetting only for entries whose EditFlag is Appended, always with
            ' Auto true and OverWrite false. It returns True when Track is unsupported, the
            ' collection is empty or every appended entry is acked. The first rejection returns
            ' False.
            If Not Me.isSupportTrack() Then
                Return True
            End If

            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            Dim IsPasswordOnly As Boolean = Me.isTrackTypePasswordOnly()
            Const retryCount As Integer = 0
            ' These fixed flags are the reverse of the update method's. Every appended entry is
            ' sent in the same mode, whatever its current TrackID.
            Dim bAuto As Boolean = True
            Dim bOverWrite As Boolean = False
            Dim RequestContent As String                      'リクエスト電文
            Dim ResponseContent As String                     '応答電文
            Dim result As Boolean                             'OpenAPI実行結果
            Const timeOut As Integer = 1000                   'タイムアウト値

            Dim myTrackInfo As CTrackInfo
            Dim SettingMessage As String

            Dim ProgressMessage As String
            Dim result_TotalCounts As String
            Dim CurrentCount As Integer

            ' Uses its own progress resource, but its log entries share the "RegistTrackSetting"
            ' key with the other two write methods.
            ProgressMessage = CResourceUtility.GetResourceMessage("SetTrackSettingAppendMsg")
            result_TotalCounts = "/" & CStr(_TrackInfoCollection.Count)

            Try
                CurrentCount = 0
                For intIndex As Integer = 0 To _TrackInfoCollection.Count - 1
                    myTrackInfo = _TrackInfoCollection.Item(intIndex)
                    ' Entries with any other flag are skipped without a progress event. As in the
                    ' update method, progress numbers use the position in the whole collection.
                    If myTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        RaiseEvent NowExcutingStatus(ProgressMessage & CStr(intIndex + 1) & result_TotalCounts)
                        ' TrackID is set to "0" on the caller's object before the message is
                        ' built, so every appended entry goes out with ID "0", and the object
                        ' keeps that value after the call.
                        myTrackInfo.TrackSetting.TrackID = "0"
                        SettingMessage = CMessageUtility.GetTrackSettingMessage(myTrackInfo.TrackSetting, Me.m_MessageNamespace)
                        RequestContent = String.Format("<AppReqSetTrackSetting>" &
                                                       "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                       "<CreateCondition>" &
                                                       "<Auto>{1}</Auto>" &
                                                       "<OverWrite>{2}</OverWrite>" &
                                                       "</CreateCondition>" &
                                                       "<LockKey>{3}</LockKey>" &
                                                       "{4}" &
                                                       "</AppReqSetTrackSetting>", Me.m_AuthKey, bAuto.ToString.ToLower, bOverWrite.ToString.ToLower, Me.m_LockKey, SettingMessage)

                        Me.myLogger.XmlLog("WriteTrackSettingForAppend_In", RequestContent)

                        ResponseContent = Me.m_Req.Request("AppReqSetTrackSetting", retryCount, timeOut, RequestContent)

                        Me.myLogger.XmlLog("WriteTrackSettingForAppend_Out", ResponseContent)
                        Me.m_Response = ResponseContent

                        ' On an ack only a log entry is written; the EditFlag and the "0" ID are
                        ' left as they are.
                        If CMessageUtility.IsAck(ResponseContent, Me.m_MessageNamespace) = True Then
                            '成功ログを出力
                            CurrentCount += 1 'if you need update complete count, you can use it
                            If IsPasswordOnly Then
                                Me.log("RegistTrackSetting", True, "********")
                            Else
                                Me.log("RegistTrackSetting", True, myTrackInfo.TrackSetting.TrackName)
                            End If
                        Else

                            Dim errorDetail As String = ""
                            Try
                                ' m_Fault is not cleared before this call, so if GetFault throws,
                                ' the null check below may read a fault left by an earlier call.
                                Me.m_Fault = CMessageUtility.GetFault(ResponseContent, Me.m_MessageNamespace)                     '共通実装基盤にてNamespace取得では不具合なためセット
                                Me.GetOpenApiError()
                            Catch ex As Exception
                            End Try

                            If Me.m_Fault IsNot Nothing Then
                                errorDetail = Me.m_Fault.detail.Result.ErrorDetails
                            End If


                            If IsPasswordOnly Then
                                Me.log("RegistTrackSetting", False, "********")
                            Else
                                Me.log("RegistTrackSetting", False, myTrackInfo.TrackSetting.TrackName)
                            End If
                            Return False
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                ' An exception writes a failure log entry with the text "Exception" and returns
                ' False; entries already sent stay applied.
                Me.log("RegistTrackSetting", False, "Exception")
                Return False
            Finally
            End Try
        End Function

#End Region

    End Class

End Namespace
