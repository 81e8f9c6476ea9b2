' Sends track settings, track deletions and address-list entries to the device through m_Req and
' reports success as a Boolean. Each method builds an XML request, or in WriteTrackByPackage a
' serialized request plus a CSV attachment. It logs the request and the response, stores the raw
' response in m_Response and, on a non-ack, parses it into m_Fault and calls GetOpenApiError.
' Per-item methods send one request per element and stop at the first item that is not
' acknowledged, so items before it have already been sent. All methods embed m_AuthKey, m_LockKey
' and m_MessageNamespace as they stand when called, so those members need their values before any
' of these methods run.
Imports System.IO
Imports System.Threading

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Namespace SdkLibV67.ComSequence

    Partial Public MustInherit Class CSdkSequence

        '***********************************************
        '   機能説明：トラック情報を設定する(更新用)
        '   引数    ：CTrackInfoCollection _TrackInfoCollection:　トラック情報コレクション(全てのトラック情報を保持)
        '   戻り値  ：True:成功　False:失敗
        '***********************************************
        Public Function WriteTrackSettingForUpdate(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            'トラック機能チェック
            If isSupportTrack() = False Then Return True

            ' A Nothing or empty collection counts as success, and nothing is sent to the device.
            If _TrackInfoCollection Is Nothing Then Return True
            If _TrackInfoCollection.Count = 0 Then Return True

            '変数宣言
            Dim myTrackInfo As CTrackInfo
            Dim msgBody As String
            Dim request As String
            Dim response As String

            Dim _createCondition_Auto As Boolean
            Dim _createCondition_OverWrite As Boolean
            Dim retryCount As Integer

            'パスワードオンリー設定かどうか
            Dim _TrackTypePasswordOnly = isTrackTypePasswordOnly()

            'Partial Override制御のHPでは  AppReqのタイムアウト設定を強制変更
            Dim app_timeout As Integer
            ' This fixed value is passed as the timeout argument of every m_Req.Request call in
            ' this method; its unit is whatever m_Req interprets.
            app_timeout = 1000

            ' Auto=false with OverWrite=true is the CreateCondition for every request here: the
            ' update path. WriteTrackSettingForAppend sends the opposite pair.
            _createCondition_Auto = False
            _createCondition_OverWrite = True

            ' Passed unchanged to m_Req.Request on each call; its retry meaning belongs to m_Req.
            retryCount = 0

            Dim successCount As Integer

            successCount = 0

            Dim msg As String = CResourceUtility.GetResourceMessage("SetTrackSettingUpdateMsg")

            Dim ofCnt As String

            ' The progress text is msg & (index+1) & "/" & total. For the third of five items it
            ' ends in "3/5". The index counts every item, including the ones skipped below.
            ofCnt = "/" & _TrackInfoCollection.Count

            Try

                ' Every item is visited, but only items whose EditFlag is Modified are sent and
                ' raise a progress event; the others are passed over silently.
                For i As Int32 = 0 To _TrackInfoCollection.Count - 1 Step 1

                    myTrackInfo = _TrackInfoCollection.Item(i)

                    If CType(myTrackInfo.EditFlag, EEditFlag) = EEditFlag.Modified Then

                        RaiseEvent NowExcutingStatus(msg + CStr(i + 1) + ofCnt)

                        'AppReq 送信メッセージのセット
                        msgBody = _
                             CMessageUtility.GetTrackSettingMessage( _
                                                    DirectCast(myTrackInfo.TrackSetting, DataObjectV67.Device.UserAuth.Parameter.CTrackSetting), _
                                                    m_MessageNamespace)

                        ' The booleans become "false"/"true" through ToString.ToLower to form XML
                        ' literals. String.Format inserts m_AuthKey, m_LockKey and msgBody without
                        ' escaping, so msgBody must already be a well-formed XML fragment.
                        request = String.Format( _
                            "<AppReqSetTrackSetting>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" & _
                            "<LockKey>{3}</LockKey>{4}" & _
                            "</AppReqSetTrackSetting>", _
                    m_AuthKey, _createCondition_Auto.ToString.ToLower, _createCondition_OverWrite.ToString.ToLower, _
                    m_LockKey, _
                    msgBody)

                        '生成メッセージのログ
                        myLogger.XmlLog("WriteTrackSettingForUpdate_In", request)

                        'Express送信
                        response = m_Req.Request("AppReqSetTrackSetting", retryCount, app_timeout, request)

                        'レスポンスのログ
                        myLogger.XmlLog("WriteTrackSettingForUpdate_Out", response)

                        'レスポンスの解析
                        m_Response = response

                        ' Only IsAck decides success. The name logged is masked with asterisks
                        ' when the track type is password-only, so the track name never reaches
                        ' the log in that mode.
                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            successCount = successCount + 1
                            If _TrackTypePasswordOnly Then
                                log("RegistTrackSetting", True, "********")
                            Else
                                log("RegistTrackSetting", True, myTrackInfo.TrackSetting.TrackName)
                            End If
                        Else
                            ' Fault parsing has its own Try so that an unparsable response still
                            ' reaches the failure log and the Return False below. If GetFault
                            ' throws, m_Fault is not reassigned in this call.
                            Try
                                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try

                            Dim ErrorDetails = ""
                            If Not m_Fault Is Nothing Then
                                ErrorDetails = m_Fault.detail.Result.ErrorDetails
                            End If

                            If _TrackTypePasswordOnly Then
                                log("RegistTrackSetting", False, "********")
                            Else
                                log("RegistTrackSetting", False, myTrackInfo.TrackSetting.TrackName)
                            End If

                            ' The first unacknowledged item ends the whole method. Later Modified
                            ' items are not sent, and items already acknowledged are not undone
                            ' here.
                            Return False

                        End If

                    End If
                Next

            Catch ex As Exception
                ' An exception from message building, sending or logging returns False without
                ' writing a failure log entry, unlike RegistTrackSetting and
                ' WriteTrackSettingForAppend.
                Return False
            End Try

            ' Reached only when every Modified item was acknowledged, or when no item was
            ' Modified.
            Return True

        End Function


        ' Added for MTKM-821 Start

        ''' <summary>
        ''' RegistTrackSetting handles only one track, since OApi TrackId limitation=1.  
        ''' Has been changed to maintain method interface
        ''' Will call the single track method and communicate success
        ''' </summary>
        ''' <param name="_TrackInfoCollection">List of tracks with info</param>
        ''' <returns>overall success</returns>
        Public Function RegistTrackSetting(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            'トラック機能チェック
            If isSupportTrack() = False Then Return True

            ' A Nothing or empty collection is treated as success without contacting the device.
            If _TrackInfoCollection Is Nothing Then Return True
            If _TrackInfoCollection.Count = 0 Then Return True

            Dim myTrackInfo As CTrackInfo
            Dim msgBody As String
            Dim request As String
            Dim response As String
            Dim _createCondition_Auto As Boolean
            Dim _createCondition_OverWrite As Boolean
            Dim retryCount As Integer

            'パスワードオンリー設定かどうか
            Dim _TrackTypePasswordOnly = isTrackTypePasswordOnly()

            ' This timeout is used for every request in the loop.
            Dim timeout As Integer = 1000

            _createCondition_Auto = False
            _createCondition_OverWrite = True

            retryCount = 0

            Dim successCount As Integer
            successCount = 0

            Try
                ' Unlike the EditFlag-based methods, every item is sent whatever its EditFlag, and
                ' no progress event is raised.
                For i As Int32 = 0 To _TrackInfoCollection.Count - 1 Step 1
                    myTrackInfo = _TrackInfoCollection.Item(i)

                    ' A TrackID of Nothing, "" or "0" marks a new track. For such a track the
                    ' request switches to Auto=true and OverWrite=false, and the ID is replaced by
                    ' "1" before the message is built. For example, TrackID Nothing is sent with
                    ' Auto true and TrackID "1", while TrackID "5" is sent with Auto false,
                    ' OverWrite true and its ID unchanged.
                    If (myTrackInfo.TrackSetting.TrackID IsNot Nothing AndAlso myTrackInfo.TrackSetting.TrackID.Equals("0")) _
                            OrElse (myTrackInfo.TrackSetting.TrackID IsNot Nothing AndAlso myTrackInfo.TrackSetting.TrackID.Equals("")) _
                            OrElse (myTrackInfo.TrackSetting.TrackID Is Nothing) Then
                        _createCondition_Auto = True
                        _createCondition_OverWrite = False
                        ' This writes into the caller's CTrackInfo, so after the call the
                        ' collection itself shows TrackID "1" for such items.
                        myTrackInfo.TrackSetting.TrackID = "1"  ' Force this tracks ID to 1
                    Else
                        ' Both flags are reset for every item because the variables are shared
                        ' across iterations. Without this branch, an existing track that followed
                        ' a new one would still be sent with Auto=true.
                        _createCondition_Auto = False
                        _createCondition_OverWrite = True
                    End If
                    'AppReq 送信メッセージのセット
                    msgBody =
                         CMessageUtility.GetTrackSettingMessage(
                                                DirectCast(myTrackInfo.TrackSetting, DataObjectV67.Device.UserAuth.Parameter.CTrackSetting),
                                                m_MessageNamespace)

                    ' This uses the same request layout as the update path; only the
                    ' CreateCondition flags and the TrackID carried in msgBody differ per item.
                    request = String.Format(
                        "<AppReqSetTrackSetting>" &
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                        "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" &
                        "<LockKey>{3}</LockKey>{4}" &
                        "</AppReqSetTrackSetting>",
                m_AuthKey, _createCondition_Auto.ToString.ToLower, _createCondition_OverWrite.ToString.ToLower,
                m_LockKey,
                msgBody)

                    '生成メッセージのログ
                    myLogger.XmlLog("RegistTrackSetting_In", request)

                    'Express送信
                    response = m_Req.Request("AppReqSetTrackSetting", retryCount, timeout, request)

                    ' The response is logged before it is analysed, so a failing response is still
                    ' recorded by the logger.
                    myLogger.XmlLog("RegistTrackSetting_Out", response)
                    m_Response = response

                    ' On ack, the log masks the track name with asterisks in password-only mode,
                    ' the same as the other write methods.
                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        successCount = successCount + 1
                        If _TrackTypePasswordOnly Then
                            log("RegistTrackSetting", True, "********")
                        Else
                            log("RegistTrackSetting", True, myTrackInfo.TrackSetting.TrackName)
                        End If
                    Else
                        ' If GetFault throws, m_Fault is not reassigned; the exception is
                        ' swallowed so the failure is still logged and reported as False.
                        Try
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        Dim errorDetails = ""
                        If m_Fault IsNot Nothing Then errorDetails = m_Fault.detail.Result.ErrorDetails

                        If _TrackTypePasswordOnly Then
                            log("RegistTrackSetting", False, "********")
                        Else
                            log("RegistTrackSetting", False, myTrackInfo.TrackSetting.TrackName)
                        End If
                        ' This stops at the first failure; the remaining tracks in the collection
                        ' are not sent.
                        Return False
                    End If
                Next

            Catch ex As Exception
                ' Exceptions are logged with the literal text "Exception" in place of a track
                ' name.
                log("RegistTrackSetting", False, "Exception")
                Return False
            End Try

            ' True means every item in the collection was acknowledged.
            Return True

        End Function
        ' Added for MTKM-821 End

        '***********************************************
        '   機能説明：トラック情報を設定する（追加用：旧・全体上書き用）
        '   引数    ：CTrackInfoCollection _TrackInfoCollection:　トラック情報コレクション(全てのトラック情報を保持)
        '   戻り値  ：True:成功　False:失敗
        '***********************************************
        Public Function WriteTrackSettingForAppend(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            'トラック機能チェック
            If isSupportTrack() = False Then Return True

            ' A Nothing or empty collection returns success with no request sent.
            If _TrackInfoCollection Is Nothing Then Return True
            If _TrackInfoCollection.Count = 0 Then Return True

            Dim myTrackInfo As CTrackInfo
            Dim msgBody As String
            Dim request As String
            Dim response As String
            Dim _createCondition_Auto As Boolean
            Dim _createCondition_OverWrite As Boolean
            Dim retryCount As Integer

            'パスワードオンリー設定かどうか
            Dim _TrackTypePasswordOnly = isTrackTypePasswordOnly()

            'Partial Override制御のHPでは  AppReqのタイムアウト設定を強制変更
            Dim app_timeout As Integer
            ' This fixed timeout goes to each AppReqSetTrackSetting call below.
            app_timeout = 1000

            ' Auto=true with OverWrite=false is the create path, the reverse of
            ' WriteTrackSettingForUpdate.
            _createCondition_Auto = True
            _createCondition_OverWrite = False

            retryCount = 0

            Dim successCount As Integer

            successCount = 0

            ' This uses the append progress message; the counter text is built the same way as in
            ' the update method, e.g. "2/4".
            Dim msg As String = CResourceUtility.GetResourceMessage("SetTrackSettingAppendMsg")

            Dim ofCnt As String

            ofCnt = "/" & _TrackInfoCollection.Count

            Try
                For i As Int32 = 0 To _TrackInfoCollection.Count - 1 Step 1

                    myTrackInfo = _TrackInfoCollection.Item(i)


                    ' Only items flagged Appended are sent; every other item is skipped without a
                    ' progress event.
                    If CType(myTrackInfo.EditFlag, EEditFlag) = EEditFlag.Appended Then

                        RaiseEvent NowExcutingStatus(msg + CStr(i + 1) + ofCnt)

                        ' TrackID is set to "0" on the caller's object before the message is
                        ' built. RegistTrackSetting instead maps "0" to "1".
                        myTrackInfo.TrackSetting.TrackID = "0"

                        'AppReq 送信メッセージのセット
                        msgBody = CMessageUtility.GetTrackSettingMessage(DirectCast(myTrackInfo.TrackSetting, DataObjectV67.Device.UserAuth.Parameter.CTrackSetting), m_MessageNamespace)

                        ' The XML layout is identical to the other track-setting requests; values
                        ' are inserted unescaped.
                        request = String.Format( _
                            "<AppReqSetTrackSetting>" & _
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                            "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" & _
                            "<LockKey>{3}</LockKey>{4}" & _
                            "</AppReqSetTrackSetting>", _
              m_AuthKey, _createCondition_Auto.ToString.ToLower, _createCondition_OverWrite.ToString.ToLower, _
              m_LockKey, _
              msgBody)

                        '生成メッセージのログ
                        myLogger.XmlLog("WriteTrackSettingForAppend_In", request)

                        'Express送信
                        response = m_Req.Request("AppReqSetTrackSetting", retryCount, app_timeout, request)

                        'レスポンスのログ
                        myLogger.XmlLog("WriteTrackSettingForAppend_Out", response)

                        'レスポンスの解析
                        m_Response = response

                        ' Success and failure are logged under the name "RegistTrackSetting", as
                        ' in the other write methods.
                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            successCount = successCount + 1
                            If _TrackTypePasswordOnly Then
                                log("RegistTrackSetting", True, "********")
                            Else
                                log("RegistTrackSetting", True, myTrackInfo.TrackSetting.TrackName)
                            End If
                        Else
                            ' Fault parsing is isolated so that a parse error does not skip the
                            ' failure log below.
                            Try
                                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try

                            Dim ErrorDetails = ""
                            If Not m_Fault Is Nothing Then
                                ErrorDetails = m_Fault.detail.Result.ErrorDetails
                            End If

                            If _TrackTypePasswordOnly Then
                                log("RegistTrackSetting", False, "********")
                            Else
                                log("RegistTrackSetting", False, myTrackInfo.TrackSetting.TrackName)
                            End If

                            ' The first rejected append aborts the loop, and the remaining
                            ' Appended items are not sent.
                            Return False

                        End If
                    End If
                Next

            Catch ex As Exception
                ' Any exception is logged with the text "Exception" and reported as False.
                log("RegistTrackSetting", False, "Exception")

                Return False
            End Try

            ' True once every Appended item was acknowledged, or when none were flagged.
            Return True

        End Function

        ''' <summary>
        ''' 詳細：トラック情報をパッケージで一括設定する
        ''' </summary>
        ''' <param name="_TrackInfoCollection">トラック情報コレクション</param>
        ''' <param name="executedCount">実行回数</param>
        ''' <returns>True:成功　False:失敗</returns>
        Public Function WriteTrackByPackage(ByVal _TrackInfoCollection As CTrackInfoCollection _
                                            , ByRef executedCount As Integer _
                                            , Optional ByVal dProgressValue As Double = 0.0) As Boolean
            'トラック機能チェック
            If isSupportTrack() = False Then Return True

            ' A Nothing or empty collection is success, with no file written and no request sent.
            If _TrackInfoCollection Is Nothing Then Return True
            If _TrackInfoCollection.Count = 0 Then Return True

            Dim request As CAppReqSetPackageData
            Dim filename As String
            Dim response As String

            Dim retryCount As Int32
            Dim timeOut As Int32
            retryCount = 0
            ' Retry count 0 and timeout 1000 are passed to the attachment overload of
            ' m_Req.Request.
            timeOut = 1000

            Dim _TrackSettingCnt As Integer
            Dim _successCount As Integer
            Dim _Timming As Boolean

            _TrackSettingCnt = 0
            _successCount = 0
            ' This is passed as the last argument of the attachment request; its effect is defined
            ' by m_Req.
            _Timming = True

            request = New CAppReqSetPackageData()

            ' The attachment path comes from getAttachFileName with the prefix "tmppkgt0". The
            ' Finally block deletes the file on every exit path.
            filename = getAttachFileName("tmppkgt0")

            Dim hash As Hashtable
            Dim hashFileID As Hashtable

            hash = New Hashtable
            hashFileID = New Hashtable

            Try
                ' The package request carries the credentials, marks the item type as Track with
                ' operation Add in CSV format, and sets StartFlag Off. It also points report
                ' callbacks at m_MyAddress and m_CurrentCallbackPort.
                request.OperatorInfo.AuthKey = Me.m_AuthKey
                request.LockKey = Me.m_LockKey
                request.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track
                request.ReportInfo.Enable = CReportInfo.EnableEnum.On
                request.ReportInfo.Address = Me.m_MyAddress
                request.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                request.Operation = CAppReqSetPackageData.OperationEnum.Add
                request.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                request.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' m_FileID is a counter shared by all calls and advances once per package. For
                ' example, if it was 4, this request is sent with FileID 5, and the bookkeeping
                ' below is stored under 5.
                m_FileID = m_FileID + 1
                request.FileID = m_FileID

                ' Only the request metadata is serialized to XML; the track data itself travels in
                ' the attachment file built next.
                Dim reqXml As String = CXmlSerializeUtility.GetSerializedXml(request, GetType(CAppReqSetPackageData), m_MessageNamespace)
                Dim major As String = m_OapVersion.Major.ToString
                Dim minor As String = m_OapVersion.Minor.ToString
                ' MakeTrackPackageData writes the collection to the file, using the OAP
                ' major/minor version and m_ProductName, and fills hash as it does so.
                CMessageUtility.MakeTrackPackageData(major, minor, m_ProductName, filename, _TrackInfoCollection, hash)
                hashFileID.Add("SetTrackSettingAppendMsg", hash)
                ' The indexer assignment replaces any earlier entry under the same FileID. This
                ' links the package to the data recorded in hash for later lookup by FileID.
                m_HashTableFileID(m_FileID) = hashFileID

                Dim request_xml As String
                Dim response_xml As String

                request_xml = reqXml

                myLogger.XmlLog("WriteTrackByPackage_In", request_xml)
                ' The serialized XML and the attachment file name are sent together as one
                ' AppReqSetPackageData call.
                response_xml = m_Req.Request("AppReqSetPackageData", retryCount, timeOut, request_xml, filename, _Timming)
                myLogger.XmlLog("WriteTrackByPackage_Out", response_xml)
                m_Response = response_xml

                ' The attachment file name is logged before the file is deleted in Finally.
                myLogger.log(filename, "WriteTrackByPackage_AttachmentFile", "")

                ' A single ack or fault covers the whole package; there is no per-track result at
                ' this point.
                If CMessageUtility.IsAck(response_xml, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("TrackSetting"))
                Else
                    ' GetFault is not wrapped here, so if it throws, control goes to the Catch,
                    ' and False is returned without the failure log.
                    m_Fault = CMessageUtility.GetFault(response_xml, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("TrackSetting"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' An exception returns False; the Finally block still runs afterwards.
                Return False
            Finally
                ' Finally runs on success, on failure and on exception, so executedCount is always
                ' assigned and the temporary file is always removed when it exists.
                executedCount = _TrackSettingCnt

                If File.Exists(filename) Then
                    File.Delete(filename)
                End If
            End Try
        End Function

#Region "[機能]トラック設定を削除する"
        '-----------------------------------------------------------------------
        '[機能]     :トラック設定を削除する
        '[引数]     :CTrackInfoCollection _TrackInfoCollection : 削除するトラック情報
        '[戻り値]   :True:成功 / False:失敗
        '-----------------------------------------------------------------------
        Public Function DeleteTrack(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            'トラック機能チェック
            If isSupportTrack() = False Then Return True

            Dim _createCondition_Auto As Boolean
            Dim _createCondition_OverWrite As Boolean
            Dim request As String
            Dim response As String
            Dim retryCount As Int32
            Dim timeOut As Int32

            ' There is no Nothing or empty check before Count is read. A Nothing collection throws
            ' to the caller before the Try, while an empty one skips the loop and returns True.
            Dim myTrackInfo As CTrackInfo

            retryCount = 0
            timeOut = 1000

            _createCondition_Auto = False
            _createCondition_OverWrite = True

            ' The progress message is raised for every item, since deletion sends all items
            ' without an EditFlag filter.
            Dim msg As String = CResourceUtility.GetResourceMessage("DeleteTrackMsg")

            Dim ofCnt As String

            ofCnt = "/" & _TrackInfoCollection.Count

            Try
                Dim i As Int32
                For i = 0 To _TrackInfoCollection.Count - 1 Step 1
                    RaiseEvent NowExcutingStatus(msg + CStr(i + 1) + ofCnt)

                    myTrackInfo = _TrackInfoCollection.Item(i)

                    'AppReq 送信メッセージのセット
                    request = String.Format("<AppReqDeleteTrack>" & _
                                                    "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                    "</OperatorInfo>" & _
                                                    "<LockKey>{1}</LockKey>" & _
                                                    "<AllItem>false</AllItem>" & _
                                                    "<TrackID>{2}</TrackID>" & _
                                                    "<BoxOperation>{3}</BoxOperation>" & _
                                                    "</AppReqDeleteTrack>", m_AuthKey, m_LockKey, myTrackInfo.TrackSetting.TrackID, myTrackInfo.TrackSetting.BoxOperation)

                    '生成メッセージのログ
                    myLogger.XmlLog("DeleteTrack_In", request)

                    'Express送信
                    response = m_Req.Request("AppReqDeleteTrack", retryCount, timeOut, request)

                    'レスポンスのログ
                    myLogger.XmlLog("DeleteTrack_Out", response)

                    'レスポンスの解析
                    m_Response = response

                    ' On ack, the unmasked track name is logged, even in password-only mode.
                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        log("DeleteTrack", True, myTrackInfo.TrackSetting.TrackName)
                    Else
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteTrack", False, myTrackInfo.TrackSetting.TrackName)
                        ' The first rejected deletion stops the loop, and later tracks are left in
                        ' place.
                        Return False
                    End If

                Next

            Catch ex As Exception
                ' Exceptions, including ones from GetFault above, are logged as "Exception" and
                ' return False.
                log("DeleteTrack", False, "Exception")
                Return False
            End Try

            Return True

        End Function
#End Region

#Region "[機能]全てのトラック設定を削除する"
        '-----------------------------------------------------------------------
        '[機能]     :全てのトラック設定を削除する
        '[引数]     :Boolean IsDeleteBox : ボックスも削除するかどうか
        '[戻り値]   :True:成功 / False:失敗
        '-----------------------------------------------------------------------
        Public Function DeleteTrackAll(Optional ByVal IsDeleteBox As Boolean = False) As Boolean

            'トラック機能チェック
            If isSupportTrack() = False Then Return True

            Dim request As String
            Dim response As String

            Dim retryCount As Int32
            retryCount = 0

            Dim timeOut As Int32
            timeOut = 1000

            Try

                ' A single request with AllItem true covers every track. IsDeleteBox only chooses
                ' BoxOperation: "Delete" when True, "Public" when False. The default call
                ' DeleteTrackAll() therefore sends "Public".
                If IsDeleteBox Then
                    request = String.Format("<AppReqDeleteTrack>" & _
                                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                            "<LockKey>{1}</LockKey>" & _
                                            "<AllItem>true</AllItem>" & _
                                            "<BoxOperation>{2}</BoxOperation>" & _
                                            "</AppReqDeleteTrack>", m_AuthKey, m_LockKey, "Delete")
                Else
                    request = String.Format("<AppReqDeleteTrack>" & _
                                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                            "<LockKey>{1}</LockKey>" & _
                                            "<AllItem>true</AllItem>" & _
                                            "<BoxOperation>{2}</BoxOperation>" & _
                                            "</AppReqDeleteTrack>", m_AuthKey, m_LockKey, "Public")
                End If

                '生成メッセージのログ
                myLogger.XmlLog("DeleteTrackAll_In", request)

                'Express送信
                response = m_Req.Request("AppReqDeleteTrack", retryCount, timeOut, request)

                'レスポンスのログ
                myLogger.XmlLog("DeleteTrackAll_Out", response)

                'レスポンスの解析
                m_Response = response

                ' One ack or fault decides the whole bulk deletion.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("DeleteTrackAll", True)
                Else
                    ' This is unguarded, so a fault that cannot be parsed raises into the Catch
                    ' below, which logs the failure and returns False.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteTrackAll", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' The same failure log entry is written whether the device rejected the request or
                ' an exception occurred.
                log("DeleteTrackAll", False)
                Return False
            End Try
        End Function
#End Region




#Region "[機能]アドレスリストを設定する"
        '-----------------------------------------------------------------------
        '[機能]     :アドレスリストを設定する
        '[引数]     :CAbbrCollection abbrList : アドレス情報
        '[戻り値]   :True:成功 / False:失敗
        '-----------------------------------------------------------------------
        Public Function RegistAbbr(ByVal abbrList As CAbbrCollection) As Boolean

            ' アドレス機能チェック
            If isSupportAbbr() = False Then Return True

            ' Address entries are sent with Auto=false and OverWrite=true, the same
            ' CreateCondition as track updates.
            Dim _createCondition_OverWrite As Boolean
            Dim _createCondition_Auto As Boolean
            Dim retryCount As Int32
            Dim app_timeout As Int32

            Dim successCount As Int32
            Dim _Count As Int32

            _createCondition_Auto = False
            _createCondition_OverWrite = True

            retryCount = 0
            successCount = 0
            _Count = 0
            app_timeout = 1000

            Dim wk As CAbbr
            Dim msgBody As String

            Dim request As String
            Dim response As String

            Dim msg As String = CResourceUtility.GetResourceMessage("SetAbbrMsg")

            Dim ofCnt As String

            ' abbrList.Count is read before the Try, so a Nothing list throws to the caller. An
            ' empty list skips the loop and returns True.
            ofCnt = "/" & abbrList.Count

            Try
                '全てのアドレスをセット
                Dim i As Int32
                ' Each address entry goes out as its own request, with its own progress event and
                ' ack check.
                For i = 0 To abbrList.Count - 1 Step 1
                    RaiseEvent NowExcutingStatus(msg + CStr(i + 1) + ofCnt)
                    ' DirectCast throws if an element is not a CAbbr; the outer Catch then logs
                    ' "Exception" and returns False.
                    wk = DirectCast(abbrList.Item(i), CAbbr)
                    _Count = _Count + 1
                    ' _Count reaches 20, 40, 60 … on the 20th, 40th, 60th entry, and each of those
                    ' entries waits 700 ms before it is sent. For example, 45 entries cause two
                    ' pauses, 1.4 seconds in total.
                    If _Count Mod 20 = 0 Then
                        'Override制御ではCGI待ち時間追加
                        Thread.Sleep(700)
                    End If

                    'AppReq 送信メッセージのセット
                    msgBody = CMessageUtility.GetAbbrMessageForMaintenanceAppend(wk, m_MessageNamespace)

                    ' ArraySize is fixed at 1 because msgBody holds exactly one entry built from
                    ' wk.
                    request = String.Format("<AppReqSetAbbrList>" & _
                                            "<OperatorInfo>" & _
                                                "<AuthKey>{0}</AuthKey>" & _
                                            "</OperatorInfo>" & _
                                            "<CreateCondition>" & _
                                                "<Auto>{1}</Auto>" & _
                                                "<OverWrite>{2}</OverWrite>" & _
                                            "</CreateCondition>" & _
                                            "<LockKey>{3}</LockKey>" & _
                                            "<AbbrList>" & _
                                            "<ArraySize>{4}</ArraySize>" & _
                                            "{5}" & _
                                            "</AbbrList>" & _
                                            "</AppReqSetAbbrList>", _
                     m_AuthKey, _createCondition_Auto.ToString.ToLower, _createCondition_OverWrite.ToString.ToLower, _
                     m_LockKey, _
                     1, _
                     msgBody)
                    '生成メッセージのログ
                    myLogger.XmlLog("RegistAbbr_In", request)

                    'Express送信
                    response = m_Req.Request("AppReqSetAbbrList", retryCount, app_timeout, request)

                    'レスポンスのログ
                    myLogger.XmlLog("RegistAbbr_Out", response)

                    'レスポンスの解析
                    m_Response = response

                    ' On ack, the entry's Name is logged; address entries have no masking mode.
                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        successCount = successCount + 1
                        log("RegistAbbr", True, wk.Name)
                    Else
                        ' Fault parsing is guarded so that an unreadable response still leads to
                        ' the failure log and Return False.
                        Try
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        Dim ErrorDetails = ""
                        If Not m_Fault Is Nothing Then
                            ErrorDetails = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("RegistAbbr", False, wk.Name)
                        ' The first rejected entry stops the run, and the remaining entries are
                        ' not sent.
                        Return False
                    End If

                Next
                ' True means every entry in abbrList was acknowledged.
                Return True
            Catch ex As Exception
                ' Exceptions from the cast, message building or sending are logged as "Exception"
                ' and reported as False.
                log("RegistAbbr", False, "Exception")
                Return False
            End Try
        End Function
#End Region

    End Class
End Namespace
