' Writes and deletes Track, Abbr and group Abbr entries on the device through request/response
' exchanges on the shared connection held by the class. Each public method first checks the
' matching support flag and returns True without contacting the device when the feature is
' unsupported. Bulk writes serialize a CAppReqSetPackageData request, attach a generated CSV
' package file and increment m_FileID, recording the package info in m_HashTableFileID under that
' ID. Per-item writes and deletes build XML strings, send one request per entry in collection
' order and stop at the first NACK. Every exchange uses m_AuthKey and m_LockKey, logs the XML in
' and out, leaves the raw reply in m_Response and, on NACK, stores the fault in m_Fault and calls
' GetOpenApiError before returning False.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports System.IO


Namespace SdkLibV41.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Member"

#End Region ' Member

#Region "WriteTrackByPackage"
        ''' <summary>
        ''' Uploads the whole collection as one package in a single AppReqSetPackageData request.
        ''' Returns True when tracks are unsupported, when there is nothing to send, or when the
        ''' reply is an ACK. Returns False on a NACK or an exception. executedCount is only assigned
        ''' in the Finally block, so the two early returns leave the caller's value unchanged.
        ''' </summary>
        Public Function WriteTrackByPackage(ByVal _TrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
                                            ByRef executedCount As Integer, _
                                            Optional ByVal dProgressValue As Double = 0) As Boolean

            ' An unsupported feature counts as success, so callers can run this unconditionally.
            If Not Me.isSupportTrack() Then
                Return True
            End If

            ' Both checks run before the attachment name is chosen and before m_FileID is
            ' incremented, so an empty call creates no file and uses no ID.
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                ' データがない場合は処理を行わない Phase3 #2194
                Return True
            End If

            '最大アップロード数見直し 2016/08
            Const MaxTrackUploadCount As Integer = 1000
            ' The value of i is copied into executedCount in the Finally block.
            Dim i As Integer = 0
            Dim total As Integer = 0
            Dim bTrackReqResult As Boolean = True
            Dim objAppReq As New CAppReqSetPackageData()
            '正常終了するとファイルが削除されるのでここでファイル名、IDをキャプチャしておく
            Dim sAttachFileName As String = getAttachFileName("tmppkgt0")
            ' ht is filled by MakeTrackPackageData and then nested in htInfoAppend under the key
            ' "SetTrackSettingAppendMsg".
            Dim htInfoAppend As New Hashtable
            Dim ht As New Hashtable
            Try

                ' 認証キー
                objAppReq.OperatorInfo.AuthKey = Me.m_AuthKey

                ' ロックキー Phase3 #2170
                objAppReq.LockKey = Me.m_LockKey

                ' 設定項目
                objAppReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track

                ' 動作指定
                objAppReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                ' Enables reporting and names this host's address and current callback port as the
                ' report destination.
                objAppReq.ReportInfo.Address = Me.m_MyAddress
                objAppReq.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                objAppReq.Operation = CAppReqSetPackageData.OperationEnum.Add
                objAppReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                objAppReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The ID is incremented before it is assigned, so each package request carries a
                ' new ID. For example, if m_FileID was 4, the request uses 5 and the append info
                ' is stored under 5.
                Me.m_FileID += 1
                objAppReq.FileID = Me.m_FileID

                '送信データ
                Dim reqData = CXmlSerializeUtility.GetSerializedXml(objAppReq, GetType(CAppReqSetPackageData), m_MessageNamespace)
                ' Writes the attachment file at sAttachFileName from the collection and fills ht.
                ' The OAP major and minor version numbers are passed as separate strings.
                CMessageUtility.MakeTrackPackageData(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, Me.m_ProductName, sAttachFileName, _TrackInfoCollection, ht)
                htInfoAppend.Add("SetTrackSettingAppendMsg", ht)
                ' Stored before the request is sent, so the entry exists under this file ID
                ' whether the reply is an ACK or a NACK. The Abbr package method instead stores it
                ' after the reply arrives.
                Me.m_HashTableFileID(Me.m_FileID) = htInfoAppend
                '通信
                Me.myLogger.XmlLog("WriteTrackByPackage_In", reqData)
                ' Sends the serialized XML together with the attachment path, passing 1000 as the
                ' upload limit argument.
                Dim resData As String = Me.m_Req.Request("AppReqSetPackageData", 0, MaxTrackUploadCount, reqData, sAttachFileName, bTrackReqResult)
                Me.myLogger.XmlLog("WriteTrackByPackage_Out", resData)
                ' Keeps the raw reply so callers can inspect the last response after the method
                ' returns.
                Me.m_Response = resData
                myLogger.log(sAttachFileName, "WriteTrackByPackage_AttachmentFile", "")
                ' The device reply decides the result. Only an ACK lets the method reach the final
                ' Return True.
                If CMessageUtility.IsAck(resData, Me.m_MessageNamespace) Then

                    ' 応答がACKか確認する
                    Me.log("SetPackageData", True, Me.GetMessageResource("TrackSetting"))

                Else

                    '応答がNACKの場合
                    '障害情報取得
                    Me.m_Fault = CMessageUtility.GetFault(resData, Me.m_MessageNamespace)

                    '障害情報にOpenApiError情報があれば取り出し
                    Me.GetOpenApiError()

                    '呼び出し元へエラーが出たことを返す
                    Me.log("SetPackageData", False, Me.GetMessageResource("TrackSetting"))
                    ' The Finally block still runs, so the attachment is deleted on a NACK too.
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions are not logged here and m_Fault is not set, so the caller sees only
                ' False.
                Return False
            Finally
                ' Runs on every exit from the Try, whatever the result.
                executedCount = i

                '作成した圧縮ファイルを削除
                If File.Exists(sAttachFileName) Then
                    ' This delete is not wrapped in its own Try, so a failure to delete the file
                    ' is raised from the Finally block. WriteAbbrByPackage ignores such a failure.
                    File.Delete(sAttachFileName)
                End If

            End Try

        End Function
#End Region 'WriteTrackByPackage

#Region "DeleteTrack"
        ''' <summary>
        ''' Deletes tracks one at a time, sending an AppReqDeleteTrack with AllItem false and the
        ''' TrackID for each. Tracks already deleted stay deleted when a later one fails. The
        ''' collection is not checked for Nothing, and its Count is read before the Try, so a
        ''' Nothing argument raises to the caller instead of returning False.
        ''' </summary>
        Public Function DeleteTrack(ByVal _TrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection) As Boolean

            If Not Me.isSupportTrack() Then
                Return True
            End If

            '処理時に件数中 or ALL 中 を出力するか
            Dim IsOutputMessageIfProcessCountIsI As Boolean = False
            '最大削除件数
            Const MaxDeleteCount As Integer = 1000

            Const cCode As String = "DeleteTrack"

            Dim _ret As Boolean = True
            Dim _Track As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo

            Dim _DeleteTrackMsg As String = CResourceUtility.GetResourceMessage("DeleteTrackMsg")
            ' Holds the fixed "/total" suffix for the progress text. For example, with 10 tracks
            ' it is "/10".
            Dim _TrackCount As String = "/" & _TrackInfoCollection.Count

            Try
                ' リクエスト作成 (AppReqDeleteTrack)
                Dim reqData, resData As String

                For i As Integer = 0 To _TrackInfoCollection.Count - 1
                    ' & binds more loosely than +, so i + 1 is added first. For the third of 10
                    ' tracks (i = 2) the text is the resource message followed by "3/10".
                    RaiseEvent NowExcutingStatus(_DeleteTrackMsg & i + 1 & _TrackCount)

                    '動作指定
                    _Track = _TrackInfoCollection.Item(i)
                    ' Built as a plain string with no namespace, unlike the serialized package
                    ' requests. Only the TrackID identifies the track to delete.
                    reqData = String.Format("<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><TrackID>{2}</TrackID></AppReqDeleteTrack>", _
                              Me.m_AuthKey, Me.m_LockKey, _Track.TrackSetting.TrackID)

                    '通信
                    Me.myLogger.XmlLog("DeleteTrack_In", reqData)
                    ' Sends one request per track with 1000 as the limit argument. No attachment
                    ' is involved.
                    resData = Me.m_Req.Request("AppReqDeleteTrack", 0, MaxDeleteCount, reqData)
                    Me.myLogger.XmlLog("DeleteTrack_Out", resData)
                    Me.m_Response = resData

                    If CMessageUtility.IsAck(resData, Me.m_MessageNamespace) Then

                        ' 応答がACKか確認する
                        Me.log(cCode, True, _Track.TrackSetting.TrackName)

                    Else
                        '応答がNACKの場合
                        '障害情報取得
                        Me.m_Fault = CMessageUtility.GetFault(resData, Me.m_MessageNamespace)

                        '障害情報にOpenApiError情報があれば取り出し
                        Me.GetOpenApiError()

                        '呼び出し元へエラーが出たことを返す
                        Me.log(cCode, False, _Track.TrackSetting.TrackName)
                        ' Stops at the first NACK, so the remaining tracks are never sent and
                        ' m_Response holds the failing reply.
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                ' Any exception, including one raised while reading a track's settings, is logged
                ' under the generic text "Exception".
                Me.log(cCode, False, "Exception")
                Return False
            Finally

            End Try

        End Function
#End Region ' DeleteTrack

#Region "DeleteTrackAll"
        ''' <summary>
        ''' Deletes every track with a single AppReqDeleteTrack whose AllItem is true. No loop and
        ''' no progress event are involved.
        ''' </summary>
        Public Function DeleteTrackAll() As Boolean

            If Not Me.isSupportTrack() Then
                Return True
            End If

            '最大削除件数
            Const MaxDeleteCount As Integer = 1000

            Try
                ' リクエスト作成 (AppReqDeleteTrack)
                Dim reqData As String
                ' No TrackID element is sent, because AllItem true covers all entries.
                reqData = String.Format("<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteTrack>", Me.m_AuthKey, Me.m_LockKey)

                '通信

                Me.myLogger.XmlLog("DeleteTrackAll_In", reqData)
                ' The single reply alone determines the result.
                Dim resData As String = Me.m_Req.Request("AppReqDeleteTrack", 0, MaxDeleteCount, reqData)
                Me.myLogger.XmlLog("DeleteTrackAll_Out", resData)
                Me.m_Response = resData
                If CMessageUtility.IsAck(resData, Me.m_MessageNamespace) Then

                    ' 応答がACKか確認する
                    Me.log("DeleteTrackAll", True)
                    ' On an ACK the method returns at once. The Finally block is empty.
                    Return True

                Else
                    '応答がNACKの場合
                    '障害情報取得
                    Me.m_Fault = CMessageUtility.GetFault(resData, Me.m_MessageNamespace)

                    '障害情報にOpenApiError情報があれば取り出し
                    Me.GetOpenApiError()

                    '呼び出し元へエラーが出たことを返す
                    Me.log("DeleteTrackAll", False)
                    Return False
                End If

            Catch ex As Exception
                ' An exception is logged the same way as a NACK, with no detail text, and m_Fault
                ' is left untouched.
                Me.log("DeleteTrackAll", False)
                Return False
            Finally

            End Try

        End Function
#End Region ' DeleteTrackAll

#Region "RegistAbbr"
        ''' <summary>
        ''' Registers each Abbr entry with its own AppReqSetAbbr, sending Auto false and OverWrite
        ''' true in CreateCondition. WriteAbbrForAppend sends the opposite pair and resets AbbrNo
        ''' first. Progress events are raised per entry, and the first NACK ends the run with False.
        ''' The list is not checked for Nothing, and its Count is read before the Try.
        ''' </summary>
        Public Function RegistAbbr(ByVal abbrList As CAbbrCollection) As Boolean

            If Not Me.isSupportAbbr() Then
                Return True
            End If

            Dim errorDetails As String

            '最大登録件数
            Const MaxRegistCount As Integer = 1000

            Dim abbr As Integer
            Dim dummy As Integer = 0
            Dim _SetCount As Integer = 0
            Dim wait_count As Integer = 0

            Dim _Autonumber As Boolean = False ' false
            Dim _Overwrite As Boolean = True

            Dim _RegistAbbrMsg As String = CResourceUtility.GetResourceMessage("SetAbbrMsg")
            ' Holds the fixed "/total" suffix for the progress text. For example, with 45 entries
            ' it is "/45".
            Dim _AbbrCount As String = "/" & CStr(abbrList.Count)


            Try
                ' リクエスト作成 (AppReqSetAbbr)

                '送信データ
                Dim reqData, resData, strAbbr As String
                For abbr = 0 To abbrList.Count - 1
                    RaiseEvent NowExcutingStatus(_RegistAbbrMsg & abbr + 1 & _AbbrCount)

                    Dim item As CAbbr = abbrList.Item(abbr)

                    ' Counts every entry before it is sent. A multiple of 20 pauses the thread for
                    ' 700 ms before that send. With 45 entries, pauses come before the 20th and
                    ' the 40th, adding 1.4 seconds in total.
                    wait_count = wait_count + 1
                    If wait_count Mod 20 = 0 Then
                        '負荷軽減のため、700ms 停止します。
                        System.Threading.Thread.Sleep(700)
                    End If


                    ' Builds the XML fragment for this entry. It is inserted as placeholder {4}
                    ' after the LockKey element.
                    strAbbr = CMessageUtility.GetAbbrMessageForMaintenanceAppend(item, Me.m_MessageNamespace)

                    ' Boolean.ToString gives "False" or "True". ToLower turns these into the
                    ' lowercase "false" and "true" used as XML boolean text.
                    reqData = String.Format("<AppReqSetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                            "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" & _
                                            "<LockKey>{3}</LockKey>" & _
                                            "{4}" & _
                                            "</AppReqSetAbbr>", _
                                            Me.m_AuthKey, _Autonumber.ToString.ToLower, _Overwrite.ToString.ToLower, Me.m_LockKey, strAbbr)

                    '通信
                    Me.myLogger.XmlLog("RegistAbbr_In", reqData)
                    ' dummy is always 0 here and is passed where the other requests pass a literal
                    ' 0.
                    resData = Me.m_Req.Request("AppReqSetAbbr", dummy, MaxRegistCount, reqData)
                    Me.myLogger.XmlLog("RegistAbbr_Out", resData)
                    Me.m_Response = resData
                    If CMessageUtility.IsAck(resData, Me.m_MessageNamespace) Then

                        ' 応答がACKか確認する
                        _SetCount = _SetCount + 1
                        Me.log("RegistAbbr", True, item.Name)

                    Else
                        '応答がNACKの場合
                        '障害情報取得
                        Try
                            ' Fault extraction is wrapped in its own Try so that a reply which
                            ' cannot be parsed still leads to the NACK log and the False result,
                            ' not to the outer Catch.
                            Me.m_Fault = CMessageUtility.GetFault(resData, Me.m_MessageNamespace)
                            '障害情報にOpenApiError情報があれば取り出し
                            Me.GetOpenApiError()
                        Catch ex As Exception
                            'ignor
                        End Try

                        '呼び出し元へエラーが出たことを返す
                        errorDetails = ""
                        ' m_Fault.detail.Result is read outside the inner Try. An exception there
                        ' goes to the outer Catch, which also returns False but logs "Exception"
                        ' instead of the entry name.
                        If Not m_Fault Is Nothing Then
                            errorDetails = m_Fault.detail.Result.ErrorDetails
                        End If
                        Me.log("RegistAbbr", False, item.Name)
                        ' Entries registered before this one remain on the device, and the later
                        ' entries are not sent.
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                ' The log names no entry, only the generic "Exception".
                Me.log("RegistAbbr", False, "Exception")
                Return False
            Finally

            End Try

        End Function
#End Region ' RegistAbbr

#Region "WriteAbbrForAppend"
        ''' <summary>
        ''' Sends only the entries whose EditFlag is Modified, one AppReqSetAbbr each, with Auto
        ''' true and OverWrite false. Entries that isSupportedSendMode rejects are logged as
        ''' successes without a request. On an ACK, the number returned by the device is written
        ''' back into the caller's item. This method raises no progress events, and exceptions
        ''' return False without a log entry.
        ''' </summary>
        Public Function WriteAbbrForAppend(ByVal abbrList As CAbbrCollection) As Boolean

            If Not Me.isSupportAbbr() Then
                Return True
            End If

            '最大登録件数
            Const MaxRegistCount As Integer = 1000

            Dim dummy As Integer = 0
            Dim _SetCount As Integer = 0
            Dim wait_count As Integer = 0

            Dim _Autonumber As Boolean = True
            Dim _Overwrite As Boolean = False

            Try
                'リクエスト作成 (AppReqSetAbbr)

                '送信データ
                Dim reqData, resData, strAbbr As String
                Dim errorDetails As String
                For abbr As Integer = 0 To abbrList.Count - 1
                    Dim item As CAbbr = abbrList.Item(abbr)

                    ' Entries with any other EditFlag are skipped silently, with no log entry and
                    ' no request.
                    If item.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified Then

                        If isSupportedSendMode(item) Then

                            ' Only entries that are actually sent are counted, so the 700 ms pause
                            ' comes before every 20th sent entry, not every 20th entry in the
                            ' list.
                            wait_count = wait_count + 1
                            If wait_count Mod 20 = 0 Then
                                '負荷軽減のため、700ms 停止します。
                                System.Threading.Thread.Sleep(700)
                            End If

                            ' Changes the caller's item before its message is built. If the
                            ' request then fails, the item keeps "0" as its AbbrNo.
                            item.AbbrNo = "0"
                            strAbbr = CMessageUtility.GetAbbrMessageForMaintenanceAppend(item, Me.m_MessageNamespace)

                            reqData = String.Format("<AppReqSetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                    "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" & _
                                                    "<LockKey>{3}</LockKey>" & _
                                                    "{4}" & _
                                                    "</AppReqSetAbbr>", _
                                                    Me.m_AuthKey, _Autonumber.ToString.ToLower, _Overwrite.ToString.ToLower, Me.m_LockKey, strAbbr)

                            '通信
                            Me.myLogger.XmlLog("WriteAbbrForAppend_In", reqData)
                            resData = Me.m_Req.Request("AppReqSetAbbr", dummy, MaxRegistCount, reqData)
                            Me.myLogger.XmlLog("WriteAbbrForAppend_Out", resData)
                            Me.m_Response = resData
                            If CMessageUtility.IsAck(resData, Me.m_MessageNamespace) Then

                                ' 応答がACKか確認する
                                _SetCount = _SetCount + 1
                                Me.log("RegistAbbr", True, item.Name)

                                ' 登録に成功した場合は呼び出し元に設定した短縮番号を返す Phase3 #2286
                                item.AbbrNo = CMessageUtility.GetAbbrNo(resData, Me.m_MessageNamespace)

                            Else
                                '応答がNACKの場合
                                '障害情報取得
                                Try
                                    Me.m_Fault = CMessageUtility.GetFault(resData, Me.m_MessageNamespace)

                                    '障害情報にOpenApiError情報があれば取り出し
                                    Me.GetOpenApiError()
                                Catch ex As Exception
                                    'ignor
                                End Try

                                '呼び出し元へエラーが出たことを返す
                                errorDetails = ""
                                If Not m_Fault Is Nothing Then
                                    errorDetails = m_Fault.detail.Result.ErrorDetails
                                End If
                                Me.log("RegistAbbr", False, item.Name)
                                ' Returns at the first NACK. Earlier items keep their new AbbrNo
                                ' values, and later Modified items are left untouched.
                                Return False
                            End If

                        Else
                            ' Logged as a success even though nothing was sent for this item, and
                            ' its AbbrNo is left unchanged.
                            Me.log("RegistAbbr", True, item.Name)
                        End If
                    End If

                Next
                Return True
            Catch ex As Exception
                ' Returns False without logging or setting m_Fault, and items already processed
                ' keep their changed AbbrNo values.
                Return False
            Finally

            End Try

        End Function
#End Region ' WriteAbbrForAppend

#Region "WriteAbbrByPackage"
        ''' <summary>
        ''' Uploads the Abbr list as one package in the same way as WriteTrackByPackage, with two
        ''' differences. It checks whether the generated package info is empty, and it records the
        ''' package info only after the reply arrives. Its parameters put executedCount first.
        ''' Deleting the attachment is wrapped in its own Try, so a failed delete never changes the
        ''' result.
        ''' </summary>
        Public Function WriteAbbrByPackage(ByRef executedCount As Integer, _
                                           ByVal abbrList As CAbbrCollection, _
                                           Optional ByVal dProgressValue As Double = 0) As Boolean
            '共通処理
            If Not Me.isSupportAbbr() Then
                ' As with tracks, an unsupported feature counts as success and executedCount is
                ' left unchanged.
                Return True
            End If
            '最大アップロード数見直し 2016/08
            Const MaxAbbrUploadCount As Integer = 1000

            Dim i As Integer = 0
            Dim total As Integer = 0
            Dim bAbbrReqResult As Boolean = True
            Dim objAppReq As New CAppReqSetPackageData()
            '正常終了するとファイルが削除されるのでここでファイル名、IDをキャプチャしておく
            Dim sAttachFileName As String = getAttachFileName("tmppkga0")
            Dim htInfoAppend As New Hashtable
            Dim ht As New Hashtable
            Try
                ' 認証キー
                objAppReq.OperatorInfo.AuthKey = Me.m_AuthKey

                ' ロックキー Phase3 #2170
                objAppReq.LockKey = Me.m_LockKey

                ' 設定項目
                objAppReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr

                ' 動作指定
                objAppReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                objAppReq.ReportInfo.Address = Me.m_MyAddress
                objAppReq.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                objAppReq.Operation = CAppReqSetPackageData.OperationEnum.Add
                objAppReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                objAppReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' Incremented before the emptiness check below. For example, if m_FileID was 7 and
                ' the package is empty, 8 is used up without a request and the next upload gets 9.
                Me.m_FileID += 1
                objAppReq.FileID = Me.m_FileID


                '送信データ
                Dim reqData = CXmlSerializeUtility.GetSerializedXml(objAppReq, GetType(CAppReqSetPackageData), m_MessageNamespace)
                ' Unlike the track version, the list is not checked first. This method builds the
                ' attachment and fills ht, and the result is judged from ht instead.
                CMessageUtility.MakeAbbrPackageData(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, Me.m_ProductName, sAttachFileName, abbrList, ht)
                'もし対象がなかったら終了
                If ht Is Nothing OrElse ht.Count = 0 Then
                    Return True
                End If
                '通信
                Me.myLogger.XmlLog("WriteAbbrByPackage_In", reqData)
                ' Sends the serialized XML with the attachment, passing 1000 as the upload limit
                ' argument.
                Dim resData As String = Me.m_Req.Request("AppReqSetPackageData", 0, MaxAbbrUploadCount, reqData, sAttachFileName, bAbbrReqResult)
                Me.myLogger.XmlLog("WriteAbbrByPackage_Out", resData)
                Me.m_Response = resData
                ' Stored after the reply but before the ACK check, so the entry is recorded under
                ' this file ID on a NACK as well. An exception from the request skips it.
                htInfoAppend.Add("SetAbbrMsg", ht)
                Me.m_HashTableFileID(Me.m_FileID) = htInfoAppend
                myLogger.log(sAttachFileName, "WriteAbbrByPackage_AttachmentFile", "")
                ' Only an ACK leads to the final Return True.
                If CMessageUtility.IsAck(resData, Me.m_MessageNamespace) Then

                    ' 応答がACKか確認する
                    Me.log("SetPackageData", True, Me.GetMessageResource("Abbr"))

                Else

                    '応答がNACKの場合
                    '障害情報取得
                    Me.m_Fault = CMessageUtility.GetFault(resData, Me.m_MessageNamespace)

                    '障害情報にOpenApiError情報があれば取り出し
                    Me.GetOpenApiError()

                    '呼び出し元へエラーが出たことを返す
                    Me.log("SetPackageData", False, Me.GetMessageResource("Abbr"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                'データドライバに通知したいINDEXをセットする
                executedCount = i

                '作成した圧縮ファイルを削除
                If File.Exists(sAttachFileName) Then
                    ' Any failure to delete the temporary file is ignored, so it cannot replace
                    ' the Boolean result.
                    Try
                        File.Delete(sAttachFileName)
                    Catch ex As Exception

                    End Try
                End If
            End Try

        End Function
#End Region 'WriteAbbrByPackage


#Region "DeleteAbbr"
        ''' <summary>
        ''' Deletes Abbr entries one by one by AbbrNo, sending AllItem false and AddressKind Public
        ''' for each. Progress events are raised per entry, and the first NACK ends the run with
        ''' False. The list is not checked for Nothing, and its Count is read before the Try.
        ''' </summary>
        Public Function DeleteAbbr(ByVal abbrList As CAbbrCollection) As Boolean

            If Not Me.isSupportAbbr() Then
                Return True
            End If

            '処理時に件数中 or ALL 中 を出力するか
            Dim IsOutputMessageIfProcessCountIsI As Boolean = False
            '最大削除件数
            Const MaxDeleteCount As Integer = 1000

            Const cCode As String = "DeleteAbbr"

            Dim _ret As Boolean = True

            Dim _DeleteCount As Integer = 0
            Dim _DeleteAbbrMsg As String = CResourceUtility.GetResourceMessage("DeleteAbbrMsg")
            ' Holds the "/total" suffix for the progress text. For example, with 5 entries the
            ' third event ends in "3/5".
            Dim _AbbrCount As String = "/" & CStr(abbrList.Count)

            Try
                ' リクエスト作成 (AppReqDeleteAbbr)

                '送信データ
                Dim reqData, resData As String


                For abbr As Integer = 0 To abbrList.Count - 1
                    RaiseEvent NowExcutingStatus(_DeleteAbbrMsg & abbr + 1 & _AbbrCount)

                    Dim item As CAbbr = abbrList.Item(abbr)

                    ' AddressKind is always Public, and the entry is identified only by its
                    ' AbbrNo, so that value must match the device's numbering.
                    reqData = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AddressKind>Public</AddressKind><AbbrNo>{2}</AbbrNo></AppReqDeleteAbbr>", Me.m_AuthKey, Me.m_LockKey, item.AbbrNo)

                    '通信
                    Me.myLogger.XmlLog("DeleteAbbr_In", reqData)
                    resData = Me.m_Req.Request("AppReqDeleteAbbr", 0, MaxDeleteCount, reqData)
                    Me.myLogger.XmlLog("DeleteAbbr_Out", resData)
                    Me.m_Response = resData

                    If CMessageUtility.IsAck(resData, Me.m_MessageNamespace) Then

                        ' 応答がACKか確認する
                        _DeleteCount = _DeleteCount + 1
                        ' Logs the AbbrNo, not the name, as the detail.
                        Me.log(cCode, True, item.AbbrNo)

                    Else
                        '応答がNACKの場合
                        '障害情報取得
                        Me.m_Fault = CMessageUtility.GetFault(resData, Me.m_MessageNamespace)

                        '障害情報にOpenApiError情報があれば取り出し
                        Me.GetOpenApiError()

                        '呼び出し元へエラーが出たことを返す
                        Me.log(cCode, False, item.AbbrNo)

                        ' Entries deleted before the failing one stay deleted, and later ones are
                        ' not attempted.
                        Return False
                    End If

                Next

                Return True
            Catch ex As Exception
                ' Unlike DeleteTrack and DeleteGroupAbbr, an exception here returns False without
                ' a log entry.
                Return False
            Finally

            End Try

        End Function
#End Region ' DeleteAbbr

#Region "DeleteGroupAbbr"
        ''' <summary>
        ''' Deletes group Abbr entries one by one by GroupAbbrNo, sending AllItem false and
        ''' AddressKind Public for each. Progress events are raised per group, and the first NACK
        ''' ends the run with False. The list is not checked for Nothing, and its Count is read
        ''' before the Try.
        ''' </summary>
        Public Function DeleteGroupAbbr(ByVal grpList As CGroupAbbrCollection) As Boolean

            If Not Me.isSupportAbbr() Then
                Return True
            End If

            '処理時に件数中 or ALL 中 を出力するか
            Dim IsOutputMessageIfProcessCountIsI As Boolean = False
            '最大削除件数
            Const MaxDeleteCount As Integer = 1000

            Const cCode As String = "DeleteGroupAbbr"

            Dim _ret As Boolean = True

            Dim _DeleteCount As Integer = 0
            Dim _DeleteGroupAbbr As String = CResourceUtility.GetResourceMessage("DeleteGroupAbbrMsg")
            ' Holds the "/total" suffix for the progress text. For example, with 4 groups the
            ' first event ends in "1/4".
            Dim _GroupCount As String = "/" & grpList.Count

            Try


                ' リクエスト作成 (AppReqDeleteGroupAbbr)

                '動作指定
                Dim reqData, resData As String

                For idx As Integer = 0 To grpList.Count - 1
                    RaiseEvent NowExcutingStatus(_DeleteGroupAbbr & idx + 1 & _GroupCount)

                    Dim item As CGroupAbbr = grpList.Item(idx)

                    ' Each group is identified only by its GroupAbbrNo, with AddressKind fixed to
                    ' Public.
                    reqData = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AddressKind>Public</AddressKind><GroupAbbrNo>{2}</GroupAbbrNo></AppReqDeleteGroupAbbr>", Me.m_AuthKey, Me.m_LockKey, item.GroupAbbrNo)

                    '通信
                    Me.myLogger.XmlLog("DeleteGroupAbbr_In", reqData)
                    resData = Me.m_Req.Request("AppReqDeleteGroupAbbr", 0, MaxDeleteCount, reqData)
                    Me.myLogger.XmlLog("DeleteGroupAbbr_Out", resData)
                    Me.m_Response = resData

                    If CMessageUtility.IsAck(resData, Me.m_MessageNamespace) Then

                        ' 応答がACKか確認する
                        _DeleteCount = _DeleteCount + 1
                        ' Logs the GroupAbbrNo as the detail.
                        Me.log(cCode, True, item.GroupAbbrNo)

                    Else
                        '応答がNACKの場合
                        '障害情報取得
                        Me.m_Fault = CMessageUtility.GetFault(resData, Me.m_MessageNamespace)

                        '障害情報にOpenApiError情報があれば取り出し
                        Me.GetOpenApiError()

                        '呼び出し元へエラーが出たことを返す
                        Me.log(cCode, False, item.GroupAbbrNo)

                        ' Stops at the first NACK, and groups already deleted are not restored.
                        Return False
                    End If
                Next



                Return True
            Catch ex As Exception
                ' Exceptions are logged with the generic "Exception" detail and m_Fault is not
                ' updated.
                Me.log(cCode, False, "Exception")
                Return False
            Finally

            End Try

        End Function
#End Region ' DeleteGroupAbbr

    End Class
End Namespace
