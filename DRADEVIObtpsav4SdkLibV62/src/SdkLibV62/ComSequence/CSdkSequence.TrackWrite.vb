' Sends track settings, track deletions and abbreviation entries to a device through
' m_Req.Request, either as one XML request per item or as a single package request with a CSV
' attachment. Each method wraps item XML from CMessageUtility in an envelope that carries
' m_AuthKey and m_LockKey. It logs the request and the reply through myLogger and stores the reply
' in m_Response. On a non-ack reply it fills m_Fault, calls GetOpenApiError and returns False, so
' loops stop at the first rejected item and items sent before it stay applied. When isSupportTrack
' or isSupportAbbr reports the feature as unsupported, a method returns True without sending
' anything. Progress is reported through the NowExcutingStatus event as the resource message
' followed by "n/total".
Imports System.IO
Imports System.Threading
Imports System.Collections

Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Dispatcher
Imports DRADEVIO.bt.psa.v4.DataConvertV62.Device.SdkUI
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.PkiAddress
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.SsoService
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.SdkUI
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence.CEnumDef
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger

Namespace SdkLibV62.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Protected Member"

        'NowExcutingStatusEvent

#End Region


        ''' <summary>
        ''' Sends each track whose EditFlag is Modified as its own AppReqSetTrackSetting request and
        ''' returns True only if every request it sends is acked. Items with any other flag are
        ''' skipped, so a collection with no modified items returns True and sends no request.
        ''' </summary>
        Public Function WriteTrackSettingForUpdate(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            'サポートしていない機能なら処理を飛ばす
            If Not isSupportTrack() Then Return True

            'nullもしくは中身がない場合は処理を飛ばす
            If (_TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0) Then Return True
            'パスワードのみの設定か判定する。パスワードのみの設定の場合パスワードをキーに判定を行う。
            Dim onlyPasswordAuto As Boolean = isTrackTypePasswordOnly()
            '移動順
            Dim nShowPriority As Integer = 0
            '最大待機秒数
            Dim waitSecForWriteTrackSet As Integer = 1000
            '行番号の為の変数
            Dim faStrNo As String
            '上書き
            Dim overwrite As Boolean = False
            '追加
            Dim append As Boolean = True
            'ACK件数
            Dim nAckCount As Integer = 0

            Dim currentTrackInfo As CTrackInfo
            Dim strNowExcutingStatus As String
            Dim xmldata As String
            Dim response As String
            Dim XMLOutFormat As String

            ' The status text is read from resources once, before the loop, and reused with each
            ' item's counter.
            strNowExcutingStatus = CResourceUtility.GetResourceMessage("SetTrackSettingUpdateMsg")
            ' Suffix for the progress text. With 5 items it is "/5", so the third item reports the
            ' resource message followed by "3/5".
            faStrNo = "/" + CStr(_TrackInfoCollection.Count)

            Try
                For index As Integer = 0 To _TrackInfoCollection.Count - 1
                    currentTrackInfo = _TrackInfoCollection.Item(index)

                    '編集されたもののみが対象になる
                    If currentTrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then

                        ' The counter uses the item's position in the whole collection, not its
                        ' position among modified items. When items are skipped, the reported
                        ' numbers jump, for example 2/5 and then 4/5.
                        RaiseEvent NowExcutingStatus(strNowExcutingStatus + CStr(index + 1) + faStrNo)

                        '追加メッセージ部分作成
                        '更新時は追加処理
                        XMLOutFormat = CMessageUtility.GetTrackSettingMessage(currentTrackInfo.TrackSetting, m_MessageNamespace)
                        ' Boolean.ToString gives "True" or "False", which ToLower turns into the
                        ' XML literals "true" and "false". Placeholder {1} takes overwrite and {2}
                        ' takes append, so this request carries Auto false and OverWrite true. The
                        ' track XML from GetTrackSettingMessage is placed at {4}, after LockKey.
                        xmldata = String.Format("<AppReqSetTrackSetting>" + _
                                                  "<OperatorInfo>" + _
                                                      "<AuthKey>{0}</AuthKey>" + _
                                                  "</OperatorInfo>" + _
                                                  "<CreateCondition>" + _
                                                  "<Auto>{1}</Auto>" + _
                                                  "<OverWrite>{2}</OverWrite>" + _
                                                  "</CreateCondition>" + _
                                                  "<LockKey>{3}</LockKey>" + _
                                                  "{4}" + _
                                                  "</AppReqSetTrackSetting>", m_AuthKey, overwrite.ToString.ToLower, append.ToString.ToLower, m_LockKey, XMLOutFormat)
                        myLogger.XmlLog("WriteTrackSettingForUpdate_In", xmldata)

                        ' nShowPriority and waitSecForWriteTrackSet are passed unchanged for every
                        ' item. The reply is the raw response text that IsAck and GetFault parse
                        ' below.
                        response = m_Req.Request("AppReqSetTrackSetting", nShowPriority, waitSecForWriteTrackSet, xmldata)
                        myLogger.XmlLog("WriteTrackSettingForUpdate_Out", response)
                        ' m_Response keeps only the latest reply, so after a rejection it holds
                        ' the reply that caused the method to return False.
                        m_Response = response

                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            nAckCount = nAckCount + 1
                            ' In password-only mode the TrackID identifies the entry, so it is
                            ' written to the log in place of TrackName.
                            If onlyPasswordAuto Then
                                log("RegistTrackSetting", True, currentTrackInfo.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", True, currentTrackInfo.TrackSetting.TrackName)
                            End If
                        Else
                            Dim FaultError As String = ""
                            ' Fault parsing and GetOpenApiError are guarded so that a reply that
                            ' cannot be parsed still reaches the failure log and Return False
                            ' below. If GetFault throws, m_Fault keeps whatever value it held
                            ' before this call.
                            Try
                                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try

                            If Not m_Fault Is Nothing Then
                                FaultError = m_Fault.detail.Result.ErrorDetails
                            End If

                            If onlyPasswordAuto Then
                                log("RegistTrackSetting", False, currentTrackInfo.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", False, currentTrackInfo.TrackSetting.TrackName)
                            End If

                            ' Stops at the first rejected item. Tracks acked earlier in the loop
                            ' are not undone, and later items are never sent.
                            Return False
                        End If

                    End If
                Next
                Return True
            Catch ex As Exception
                ' Any exception from building, sending or logging ends the method with False.
                ' Unlike the other track methods here, this path writes no log entry.
                Return False
            Finally

            End Try

        End Function
        ''' <summary>
        ''' Sends every item in the collection regardless of EditFlag, and chooses the flags per
        ''' item. An empty, "0" or Nothing TrackID selects overwrite True and append False and is
        ''' rewritten to "1". Any other ID selects overwrite False and append True and keeps its
        ''' value. The method returns True only if every request is acked.
        ''' </summary>
        Public Function RegistTrackSetting(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            'サポートしていない機能なら処理を飛ばす
            If Not isSupportTrack() Then Return True

            'nullもしくは中身がない場合は処理を飛ばす
            If (_TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0) Then Return True

            'パスワードのみの設定か判定する。パスワードのみの設定の場合パスワードをキーに判定を行う。
            Dim onlyPasswordAuto As Boolean = isTrackTypePasswordOnly()

            '移動順
            Dim nShowPriority As Integer = 0
            '最大待機秒数
            Dim waitSecForWriteTrackSet As Integer = 1000
            '上書き
            Dim overwrite As Boolean = False
            '追加
            Dim append As Boolean = True
            'ACK件数
            Dim nAckCount As Integer = 0

            Dim currentTrackInfo As CTrackInfo
            Dim strParameter As String
            Dim xmldata As String
            Dim response As String

            Try
                For index As Integer = 0 To _TrackInfoCollection.Count - 1
                    currentTrackInfo = _TrackInfoCollection.Item(index)

                    ' The Nothing test comes first because calling Equals on a Nothing TrackID
                    ' would throw. The Nothing branch and the "0"/"" branch produce the same flags
                    ' and ID.
                    If (Not currentTrackInfo.TrackSetting.TrackID Is Nothing) Then
                        If (currentTrackInfo.TrackSetting.TrackID.Equals("0") OrElse currentTrackInfo.TrackSetting.TrackID.Equals("")) Then
                            ' Both flags are set in every branch, so a value chosen for one item
                            ' never carries over to the next. For example, IDs "" and then "7"
                            ' produce Auto true, OverWrite false and TrackID "1", then Auto false,
                            ' OverWrite true and TrackID "7".
                            overwrite = True
                            append = False
                            ' The ID is changed before serialization, so "1" is what
                            ' GetTrackSettingMessage writes and what the success log shows in
                            ' password-only mode.
                            currentTrackInfo.TrackSetting.TrackID = "1"
                        Else
                            overwrite = False
                            append = True
                        End If
                    Else
                        overwrite = True
                        append = False
                        currentTrackInfo.TrackSetting.TrackID = "1"
                    End If

                    strParameter = CMessageUtility.GetTrackSettingMessage(currentTrackInfo.TrackSetting, m_MessageNamespace)

                    ' Uses the same envelope as the update path. Here {1} and {2} carry the
                    ' per-item flags chosen above instead of fixed values.
                    xmldata = String.Format("<AppReqSetTrackSetting>" + _
                                                 "<OperatorInfo>" + _
                                                     "<AuthKey>{0}</AuthKey>" + _
                                                 "</OperatorInfo>" + _
                                                 "<CreateCondition>" + _
                                                 "<Auto>{1}</Auto>" + _
                                                 "<OverWrite>{2}</OverWrite>" + _
                                                 "</CreateCondition>" + _
                                                 "<LockKey>{3}</LockKey>" + _
                                                 "{4}" + _
                                                 "</AppReqSetTrackSetting>", m_AuthKey, overwrite.ToString.ToLower, append.ToString.ToLower, m_LockKey, strParameter)
                    myLogger.XmlLog("RegistTrackSetting_In", xmldata)

                    response = m_Req.Request("AppReqSetTrackSetting", nShowPriority, waitSecForWriteTrackSet, xmldata)
                    myLogger.XmlLog("RegistTrackSetting_Out", response)
                    m_Response = response

                    ' Results are logged under "RegistTrackSetting". In password-only mode the log
                    ' shows TrackID, otherwise TrackName, matching the other setting methods.
                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        nAckCount = nAckCount + 1
                        If onlyPasswordAuto Then
                            log("RegistTrackSetting", True, currentTrackInfo.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", True, currentTrackInfo.TrackSetting.TrackName)
                        End If
                    Else
                        Dim FaultError As String = ""
                        Try
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        If Not m_Fault Is Nothing Then
                            FaultError = m_Fault.detail.Result.ErrorDetails
                        End If

                        If onlyPasswordAuto Then
                            log("RegistTrackSetting", False, currentTrackInfo.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", False, currentTrackInfo.TrackSetting.TrackName)
                        End If

                        ' A non-ack ends the loop. Items before it remain sent, and items after it
                        ' are never sent.
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                ' An exception is logged with the literal "Exception" in place of a track name.
                log("RegistTrackSetting", False, "Exception")
                Return False
            Finally

            End Try

        End Function

        ''' <summary>
        ''' Sends only items whose EditFlag is Appended, each as its own AppReqSetTrackSetting
        ''' request with TrackID forced to "0". Returns True when every sent item is acked or when
        ''' no item qualifies.
        ''' </summary>
        Public Function WriteTrackSettingForAppend(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            'サポートしていない機能なら処理を飛ばす
            If Not isSupportTrack() Then Return True

            'nullもしくは中身がない場合は処理を飛ばす
            If (_TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0) Then Return True
            'パスワードのみの設定か判定する。パスワードのみの設定の場合パスワードをキーに判定を行う。
            Dim onlyPasswordAuto As Boolean = isTrackTypePasswordOnly()
            '移動順
            Dim nShowPriority As Integer = 0
            '最大待機秒数
            Dim waitSecForWriteTrackSet As Integer = 1000
            '行番号の為の変数
            Dim faStrNo As String
            '上書き
            Dim overwrite As Boolean = True
            '追加
            Dim append As Boolean = False
            'ACK件数
            Dim nAckCount As Integer = 0

            Dim currentTrackInfo As CTrackInfo
            Dim strNowExcutingStatus As String
            Dim xmldata As String
            Dim response As String
            Dim XMLOutFormat As String

            ' Same progress scheme as the update path, with its own resource message. The
            ' numbering follows the item's position in the whole collection, so skipped items
            ' leave gaps.
            strNowExcutingStatus = CResourceUtility.GetResourceMessage("SetTrackSettingAppendMsg")
            faStrNo = "/" + CStr(_TrackInfoCollection.Count)

            Try
                For index As Integer = 0 To _TrackInfoCollection.Count - 1
                    currentTrackInfo = _TrackInfoCollection.Item(index)

                    ' 追加されたもののみが対象になる
                    If currentTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then

                        RaiseEvent NowExcutingStatus(strNowExcutingStatus + CStr(index + 1) + faStrNo)

                        '追加メッセージ部分作成
                        currentTrackInfo.TrackSetting.TrackID = "0" '新規追加
                        ' TrackID was set to "0" on the item just before this call, so the
                        ' serialized setting carries "0" whatever ID the item had. With overwrite
                        ' True and append False, the envelope carries Auto true and OverWrite
                        ' false.
                        XMLOutFormat = CMessageUtility.GetTrackSettingMessage(currentTrackInfo.TrackSetting, m_MessageNamespace)
                        xmldata = String.Format("<AppReqSetTrackSetting>" + _
                                                  "<OperatorInfo>" + _
                                                      "<AuthKey>{0}</AuthKey>" + _
                                                  "</OperatorInfo>" + _
                                                  "<CreateCondition>" + _
                                                  "<Auto>{1}</Auto>" + _
                                                  "<OverWrite>{2}</OverWrite>" + _
                                                  "</CreateCondition>" + _
                                                  "<LockKey>{3}</LockKey>" + _
                                                  "{4}" + _
                                                  "</AppReqSetTrackSetting>", m_AuthKey, overwrite.ToString.ToLower, append.ToString.ToLower, m_LockKey, XMLOutFormat)
                        myLogger.XmlLog("WriteTrackSettingForAppend_In", xmldata)

                        'SET_TRACK形式
                        response = m_Req.Request("AppReqSetTrackSetting", nShowPriority, waitSecForWriteTrackSet, xmldata)
                        myLogger.XmlLog("WriteTrackSettingForAppend_Out", response)
                        m_Response = response

                        ' Success and failure are logged under "RegistTrackSetting", the same key
                        ' RegistTrackSetting uses, so these log entries do not show which of the
                        ' two methods sent the request.
                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            nAckCount = nAckCount + 1
                            If onlyPasswordAuto Then
                                log("RegistTrackSetting", True, currentTrackInfo.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", True, currentTrackInfo.TrackSetting.TrackName)
                            End If
                        Else
                            Dim FaultError As String = ""
                            Try
                                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try

                            If Not m_Fault Is Nothing Then
                                FaultError = m_Fault.detail.Result.ErrorDetails
                            End If

                            If onlyPasswordAuto Then
                                log("RegistTrackSetting", False, currentTrackInfo.TrackSetting.TrackID)
                            Else

                                log("RegistTrackSetting", False, currentTrackInfo.TrackSetting.TrackName)
                            End If

                            ' Returns at the first rejected item, leaving earlier appended tracks
                            ' in place.
                            Return False
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                ' An exception ends the method with False and is logged with the literal
                ' "Exception".
                log("RegistTrackSetting", False, "Exception")
                Return False
            Finally
            End Try

        End Function


        ''' <summary>
        ''' Sends the whole collection in one AppReqSetPackageData request. The request XML
        ''' describes the package, and the tracks go into a CSV file written to a temporary
        ''' attachment. The whole collection is passed to MakeTrackPackageData without checking any
        ''' EditFlag.
        ''' </summary>
        Public Function WriteTrackByPackage(ByVal _TrackInfoCollection As CTrackInfoCollection,
                                            ByRef executedCount As Integer,
                                            Optional ByVal dProgressValue As Double = 0) As Boolean

            'サポートしていない機能なら処理を飛ばす
            If Not isSupportTrack() Then Return True

            'nullもしくは中身がない場合は処理を飛ばす
            If (_TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0) Then Return True

            '最大待機秒数
            Dim waitSecPack As Integer = 1000
            '実行数
            Dim _executedCount As Integer = 0
            '現在完成数
            Dim executedHasCount As Integer = 0
            '開始フラグ
            Dim oneShotflg As Boolean = True

            Dim xmldata As String = ""
            Dim response As String

            Dim setPackageData As CAppReqSetPackageData = New CAppReqSetPackageData
            ' attachfile is a path obtained from getAttachFileName for "tmppkgt0". Finally removes
            ' it only if File.Exists finds it, so a failure before the file is written does not
            ' cause a delete error.
            Dim attachfile As String = getAttachFileName("tmppkgt0")

            ' MakeTrackPackageData fills cHashTable, which is then nested in cHashTable2 under the
            ' key "SetTrackSettingAppendMsg". The map stored per file ID is therefore keyed first
            ' by that message name.
            Dim cHashTable As New Hashtable
            Dim cHashTable2 As New Hashtable
            Try
                '各パラメータの設定
                'ConfigData
                setPackageData.OperatorInfo.AuthKey = m_AuthKey
                setPackageData.LockKey = m_LockKey
                setPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track
                ' With Enable set to On, the package carries m_MyAddress and m_CurrentCallbackPort
                ' as its report destination.
                setPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                setPackageData.ReportInfo.Address = m_MyAddress
                setPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                setPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
                setPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                setPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' m_FileID is incremented before the request is sent, so every call consumes a new
                ' ID whether it succeeds or fails, and the same value tags the request and the
                ' m_HashTableFileID entry.
                m_FileID += 1
                setPackageData.FileID = m_FileID

                ' The package description is serialized from the object into XML in
                ' m_MessageNamespace. The track data itself travels only in the attachment.
                xmldata = CXmlSerializeUtility.GetSerializedXml(setPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                CMessageUtility.MakeTrackPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachfile, _TrackInfoCollection, cHashTable)
                cHashTable2.Add("SetTrackSettingAppendMsg", cHashTable)
                ' Assigning through the indexer adds the entry for this file ID or replaces it.
                ' The entry is stored before the request is sent and is not removed here when the
                ' request fails.
                Me.m_HashTableFileID(m_FileID) = cHashTable2

                'ログへ出力
                myLogger.XmlLog("WriteTrackByPackage_In", xmldata)

                '要求
                response = m_Req.Request("AppReqSetPackageData", _executedCount, waitSecPack, xmldata, attachfile, oneShotflg)

                'ログへ出力
                myLogger.XmlLog("WriteTrackByPackage_Out", response)
                m_Response = response

                '添付ファイル部分
                myLogger.log(attachfile, "WriteTrackByPackage_AttachmentFile", "")

                'ack/fault部分
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' The log names the package content with the "TrackSetting" resource text,
                    ' because no single track applies.
                    log("SetPackageData", True, GetMessageResource("TrackSetting"))
                Else
                    ' Unlike the per-item methods, GetFault and GetOpenApiError are not guarded
                    ' here. An exception from them goes to the outer Catch, which returns False
                    ' without a failure log.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()

                    log("SetPackageData", False, GetMessageResource("TrackSetting"))

                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' Finally runs on every exit, including the early returns above. The ByRef
                ' executedCount is therefore always written, and the temporary attachment is
                ' removed even after a fault or an exception.
                executedCount = executedHasCount
                If File.Exists(attachfile) Then
                    File.Delete(attachfile)
                End If
            End Try

        End Function

        ''' <summary>
        ''' Sends one AppReqDeleteTrack per item with AllItem false, identifying the track by
        ''' TrackID and passing the item's BoxOperation. Every item is sent regardless of EditFlag,
        ''' and the method stops at the first non-ack.
        ''' </summary>
        Public Function DeleteTrack(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
            Dim xmldata As String       'sendデータ
            Dim response As String      'Receiveデータ

            '該当のFWに未対応の場合、true返す
            If Not isSupportTrack() Then Return True

            Dim nShowPriority As Integer = 0
            Dim waitSec As Integer = 1000
            Dim allItem As Boolean = False
            Dim overwrite As Boolean = True

            Dim strNowExcutingStatus As String
            Dim faStrNo As String

            Dim index As Integer

            Dim currentTrackInfo As CTrackInfo
            strNowExcutingStatus = CResourceUtility.GetResourceMessage("DeleteTrackMsg")
            faStrNo = "/" + CStr(_TrackInfoCollection.Count)

            Try
                For index = 0 To _TrackInfoCollection.Count - 1
                    ' The event is raised before the item is fetched, so every item is numbered in
                    ' order, for example 1/3, 2/3, 3/3.
                    RaiseEvent NowExcutingStatus(strNowExcutingStatus + CStr(index + 1) + faStrNo)

                    currentTrackInfo = _TrackInfoCollection.Item(index)

                    '要求送信
                    xmldata = String.Format("<AppReqDeleteTrack>" + _
                                                      "<OperatorInfo>" + _
                                                          "<AuthKey>{0}</AuthKey>" + _
                                                      "</OperatorInfo>" + _
                                                      "<LockKey>{1}</LockKey>" + _
                                                      "<AllItem>false</AllItem>" + _
                                                      "<TrackID>{2}</TrackID>" + _
                                                      "<BoxOperation>{3}</BoxOperation>" + _
                                                      "</AppReqDeleteTrack>", m_AuthKey, m_LockKey, currentTrackInfo.TrackSetting.TrackID, currentTrackInfo.TrackSetting.BoxOperation)
                    'ログへ出力
                    myLogger.XmlLog("DeleteTrack_In", xmldata)

                    '要求
                    response = m_Req.Request("AppReqDeleteTrack", nShowPriority, waitSec, xmldata)

                    'ログへ出力
                    myLogger.XmlLog("DeleteTrack_Out", response)
                    m_Response = response

                    '結果の解析
                    If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                        ' Deletion results are logged by TrackName, even in password-only mode.
                        log("DeleteTrack", True, currentTrackInfo.TrackSetting.TrackName)
                    Else
                        ' GetFault is not guarded here. If it throws, the Catch below logs
                        ' "Exception" and returns False.
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteTrack", False, currentTrackInfo.TrackSetting.TrackName)
                        Return False
                    End If
                Next
            Catch ex As Exception
                log("DeleteTrack", False, "Exception")
                Return False
            Finally
            End Try
            ' Reached when the loop finishes with every item acked, and also for an empty
            ' collection, where the loop body never runs.
            Return True
        End Function

        ''' <summary>
        ''' Deletes all tracks with one AppReqDeleteTrack that uses AllItem true and no TrackID.
        ''' IsDeleteBox picks the BoxOperation value: "Delete" when True, "Public" otherwise. That
        ''' value is the only difference between the two messages.
        ''' </summary>
        Public Function DeleteTrackAll(Optional ByVal IsDeleteBox As Boolean = False) As Boolean
            Dim xmldata As String       'sendデータ
            Dim response As String      'Receiveデータ

            '該当のFWに未対応の場合、true返す
            If Not isSupportTrack() Then Return True

            Dim nShowPriority As Integer = 0
            Dim waitSec As Integer = 1000

            Try
                If IsDeleteBox Then
                    xmldata = String.Format("<AppReqDeleteTrack>" + _
                                                  "<OperatorInfo>" + _
                                                      "<AuthKey>{0}</AuthKey>" + _
                                                  "</OperatorInfo>" + _
                                                  "<LockKey>{1}</LockKey>" + _
                                                  "<AllItem>true</AllItem>" + _
                                                  "<BoxOperation>{2}</BoxOperation>" + _
                                                  "</AppReqDeleteTrack>", m_AuthKey, m_LockKey, "Delete")
                Else
                    xmldata = String.Format("<AppReqDeleteTrack>" + _
                                                  "<OperatorInfo>" + _
                                                      "<AuthKey>{0}</AuthKey>" + _
                                                  "</OperatorInfo>" + _
                                                  "<LockKey>{1}</LockKey>" + _
                                                  "<AllItem>true</AllItem>" + _
                                                  "<BoxOperation>{2}</BoxOperation>" + _
                                                  "</AppReqDeleteTrack>", m_AuthKey, m_LockKey, "Public")
                End If

                'ログへ出力
                myLogger.XmlLog("DeleteTrackAll_In", xmldata)

                '要求
                response = m_Req.Request("AppReqDeleteTrack", nShowPriority, waitSec, xmldata)

                'ログへ出力
                myLogger.XmlLog("DeleteTrackAll_Out", response)
                m_Response = response

                '結果の解析
                If (CMessageUtility.IsAck(response, m_MessageNamespace)) Then
                    ' Logged without a name argument, because the request covers every track.
                    log("DeleteTrackAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteTrackAll", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception is logged as a failure under the same key as a rejected request.
                log("DeleteTrackAll", False)
                Return False
            Finally
            End Try
        End Function


        ''' <summary>
        ''' Sends each abbreviation as its own AppReqSetAbbr request, pausing at intervals, and
        ''' returns True only if every request is acked. An empty list sends nothing and returns
        ''' True.
        ''' </summary>
        Public Function RegistAbbr(ByVal abbrList As CAbbrCollection) As Boolean
            'サポートしていない機能なら処理を飛ばす
            If Not isSupportAbbr() Then Return True

            ' overwrite False and append True fill {1} and {2} below, so every abbreviation
            ' request carries Auto false and OverWrite true.
            Dim overwrite As Boolean = False
            Dim append As Boolean = True
            Dim ackCount As Integer = 0
            Dim delayCount As Integer = 0
            Dim xmldata As String
            Dim response As String

            Dim nShowPriority As Integer = 0
            Dim waitSec As Integer = 1000
            Dim abbr As CAbbr
            Dim strNowExcutingStatus As String
            Dim faStrNo As String

            strNowExcutingStatus = CResourceUtility.GetResourceMessage("SetAbbrMsg")
            ' The progress suffix uses the list size, so the fifth of 30 entries reports the
            ' message followed by "5/30".
            faStrNo = "/" + CStr(abbrList.Count)

            Try
                For index As Integer = 0 To abbrList.Count - 1
                    RaiseEvent NowExcutingStatus(strNowExcutingStatus + CStr(index + 1) + faStrNo)
                    abbr = abbrList.Item(index)

                    ' delayCount is incremented before the check, so the pause comes before
                    ' sending the 20th, 40th, 60th item and so on. A list of 19 or fewer items
                    ' never pauses. Each Thread.Sleep(700) blocks the calling thread for 700 ms.
                    delayCount += 1
                    If (delayCount Mod 20) = 0 Then
                        Thread.Sleep(700)
                    End If

                    ' xmldata first holds the abbreviation element from
                    ' GetAbbrMessageForMaintenanceAppend. It is then reused for the whole
                    ' envelope, with that element placed at {4}.
                    xmldata = CMessageUtility.GetAbbrMessageForMaintenanceAppend(abbr, m_MessageNamespace)
                    xmldata = String.Format("<AppReqSetAbbr>" + _
                                              "<OperatorInfo>" + _
                                                  "<AuthKey>{0}</AuthKey>" + _
                                              "</OperatorInfo>" + _
                                              "<CreateCondition>" + _
                                                  "<Auto>{1}</Auto>" + _
                                                  "<OverWrite>{2}</OverWrite>" + _
                                              "</CreateCondition>" + _
                                              "<LockKey>{3}</LockKey>" + _
                                              "{4}" + _
                                            "</AppReqSetAbbr>", m_AuthKey, overwrite.ToString.ToLower, append.ToString.ToLower, m_LockKey, xmldata)
                    'ログへ出力
                    myLogger.XmlLog("RegistAbbr_In", xmldata)

                    '要求
                    response = m_Req.Request("AppReqSetAbbr", nShowPriority, waitSec, xmldata)
                    'ログへ出力
                    myLogger.XmlLog("RegistAbbr_Out", response)
                    m_Response = response

                    '結果の解析
                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        ackCount += 1
                        log("RegistAbbr", True, abbr.Name)
                    Else
                        Dim FaultError As String = ""
                        Try
                            ' Guarded like the track setting methods, so a reply that cannot be
                            ' parsed still leads to the failure log and Return False.
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        If Not m_Fault Is Nothing Then
                            FaultError = m_Fault.detail.Result.ErrorDetails
                        End If

                        ' Success and failure are both logged with abbr.Name.
                        log("RegistAbbr", False, abbr.Name)

                        ' Returns at the first rejected abbreviation. Earlier entries remain sent,
                        ' and later ones are never sent.
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                ' An exception ends the loop with False and is logged with the literal "Exception"
                ' in place of a name.
                log("RegistAbbr", False, "Exception")
                Return False
            Finally
            End Try
        End Function

    End Class

End Namespace
