' Sends address-book changes to the device as XML requests and reports the outcome as a Boolean.
' One write path sends appended entries one at a time, and another sends a whole collection as a
' single CSV package file. The delete paths remove address, group, program-key and S/MIME entries
' either one by one or all at once. Every request carries m_AuthKey and m_LockKey, and its text is
' logged only after MaskAuthKey hides the key. Each method sends through m_Req.Request, keeps the
' raw reply in m_Response, and on a non-Ack reply parses m_Fault and calls GetOpenApiError before
' returning False. Several calls in a row share m_FileID, m_HashTableFileID, m_Response and
' m_Fault, so each call overwrites the last reply and fault.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.ExternalData
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.App
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Data

Namespace SdkLibV62.ComSequence
Partial Public MustInherit Class CSdkSequence

    '2014.05.30 No.268 Modified Start
    '2014.05.30 No.268 Modified End

    '2014.05.30 No.268 Modified Start
    '2014.05.30 No.268 Modified End

    'No.311_V4.0 Added Start
    'No.311_V4.0 Added End

    'No.40_V4.0 ログ出力を改善する対応 Added Start
    'No.40_V4.0 ログ出力を改善する対応 Added End

    ' 2012.05.09 #796 Added Start
    ' 2012.05.09 #796 Added End

    ' 2014.03.28 No.213 Added Start
    ' 2014.03.28 No.213 Added End

    '2014.06.04 No.321 Added Start
    '2014.06.04 No.321 Added End

    ' アドレス帳項目別アドレスNo.を格納

    '2014.04.30 No.256 Add Start
    '2014.04.30 No.256 Add End

    ''' <summary>
    ''' ログ出力用に認証キーを伏せる
    ''' </summary>
    Private Function MaskAuthKey(ByVal message As String) As String
        ' An empty message has nothing to mask. An empty key must be caught here because
        ' String.Replace throws ArgumentException when the search value is empty, and the logging
        ' call would then fail.
        If String.IsNullOrEmpty(message) OrElse String.IsNullOrEmpty(Me.m_AuthKey) Then
            ' A Nothing message comes back as Nothing, so the XmlLog callers get the same value
            ' they passed in.
            Return message
        End If
        ' Every occurrence of the key is replaced with a fixed run of eight asterisks, so the log
        ' does not show the key's length. For example, with key "abc", "<AuthKey>abc</AuthKey>"
        ' becomes "<AuthKey>********</AuthKey>".
        Return message.Replace(Me.m_AuthKey, "********")
    End Function

    'アドレス帳一括書き込み処理()
#Region "WriteAbbrForAppend"
    ''' <summary>
    ''' アドレス帳一括書き込み処理()
    ''' </summary>
    ''' <param name="abbrList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteAbbrForAppend(ByVal abbrList As CAbbrCollection) As Boolean
        '<--[v4.1:No.83]

        If Not Me.isSupportAbbr() Then
            ' If the device reports no address-book support, nothing is sent and the caller gets
            ' success, the same as if the whole list had been written.
            Return True
        End If

        '-->[v4.1:No.83]
        'OAPコマンド用変数定義
        Dim iHttpTimeout As Integer = 0

        ' The HTTP timeout of 0 and this callback expiry of 1000 go unchanged to every
        ' m_Req.Request call in this method.
        Dim iCallbackExpiredTime As Integer = 1000
        ' Auto true and OverWrite false fill the CreateCondition element. ToString gives "True" or
        ' "False", so ToLower is applied to produce the lower-case "true"/"false" text placed in
        ' the XML.
        Dim blnAuto As Boolean = True
        Dim blnOverWrite As Boolean = False

        ' The request and reply strings are rebuilt for each entry, and the last reply is also
        ' kept in m_Response.
        Dim sRequestMessage As String
        Dim sResponseMessage As String
        ' sAbbrMsg holds the per-entry XML fragment that is inserted as placeholder {4} of the
        ' AppReqSetAbbr body.
        Dim sAbbrMsg As String = ""

        ' Counts only entries that pass both the Appended check and the send-mode check. This
        ' count drives the pause below, so skipped entries do not move it forward.
        Dim iCount As Integer = 0 '処理した件数
        ' Incremented on each Ack, but not returned. The method's result depends only on whether
        ' any entry failed.
        Dim iExecutedCount As Integer = 0 '成功した件数

        ' A Nothing abbrList throws at the Count access inside this Try, so the method returns
        ' False instead of raising.
        Try

            ' Entries are sent in list order, and each one waits for its reply before the next is
            ' built.
            For i As Integer = 0 To abbrList.Count - 1
                ' abbrList(i) is passed both to the message builder and to the AbbrNo update after
                ' an Ack, so the caller's collection is changed in place.
                Dim abbr As CAbbr = abbrList(i)

                ' Only entries flagged Appended produce a request. All other flags go to the Else
                ' branch, which only writes a success log line.
                If abbr.EditFlag = CEnumDefine.EEditFlag.Appended Then

                    '送信可能なアドレスかのチェック
                    If Not Me.isSupportedSendMode(abbr) Then

                        ' An unsupported entry is logged with the success flag True and skipped
                        ' without a request. It does not change iCount or the return value.
                        log("RegistAbbr", True, abbr.Name)

                        ' Continue For skips the counter, the pause and the send for this entry
                        ' only, and the loop carries on.
                        Continue For

                    End If

                    ' iCount is increased before the pause check, so the first pause falls on the
                    ' 20th sent entry and not on the first.
                    iCount += 1

                    'No.41_V4.1 Edit Start
                    If iCount Mod 20 = 0 Then
                        ' The calling thread sleeps 700 ms before sending every 20th counted
                        ' entry. With 45 sendable entries, it pauses before entries 20 and 40,
                        ' which adds 1.4 s in total.
                        Threading.Thread.Sleep(700)
                    End If
                    'No.41_V4.1 Edit End

                    abbr.AbbrNo = "0" 'NoはMFPが決定する。

                    '2014.5.30 No.257 Modified Start
                    sAbbrMsg = CMessageUtility.GetAbbrMessageForMaintenanceAppend(abbr, Me.m_MessageNamespace)

                    '32131 Modified Start
                    sRequestMessage = String.Format("<AppReqSetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                                          "<CreateCondition><Auto>{1}</Auto>" & _
                                                                                            "<OverWrite>{2}</OverWrite></CreateCondition>" & _
                                                                          "<LockKey>{3}</LockKey>" & _
                                                                          "{4}</AppReqSetAbbr>", Me.m_AuthKey, blnAuto.ToString.ToLower, blnOverWrite.ToString.ToLower, Me.m_LockKey, sAbbrMsg)
                    '32131 Modified End
                    '2014.5.30 No.257 Modified End

                    'No.40_V4.0 Added Start
                    Me.myLogger.XmlLog("WriteAbbrForAppend_In", MaskAuthKey(sRequestMessage))
                    'No.40_V4.0 Added End

                    'OAPコマンド実行
                    sResponseMessage = m_Req.Request("AppReqSetAbbr", iHttpTimeout, iCallbackExpiredTime, sRequestMessage)

                    'No.40_V4.0 Added Start
                    Me.myLogger.XmlLog("WriteAbbrForAppend_Out", sResponseMessage)
                    'No.40_V4.0 Added End

                    'No.213 Added Start
                    m_Response = sResponseMessage
                    'No.213 Added End

                    If CMessageUtility.IsAck(sResponseMessage, Me.m_MessageNamespace) Then
                        ' Once the device Acks, the entry's AbbrNo, which was set to "0" before
                        ' sending, is replaced by the number read from the reply. Entries written
                        ' before a later failure therefore keep their device numbers.
                        iExecutedCount += 1
                        ' The log line uses the entry's Name, while the delete methods log by
                        ' number.
                        log("RegistAbbr", True, abbr.Name)

                        ' Faults発生時、追加したNoを保持する
                        abbr.AbbrNo = CMessageUtility.GetAbbrNo(sResponseMessage, Me.m_MessageNamespace)

                    Else
                        'No.311_V4.0 Edited Start
                        'Faults取得())でエラーをキャッチするために追加
                        Try
                            '2014.05.30 No.268 Modified Start
                            'WebAPI Fault取得処理()
                            m_Fault = CMessageUtility.GetFault(sResponseMessage, Me.m_MessageNamespace)
                            '2014.05.30 No.268 Modified End
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        ' sResult stays empty when fault parsing threw or found no fault, and is
                        ' read from the fault detail otherwise.
                        Dim sResult As String = ""
                        ' m_Fault can still hold a fault from an earlier call if GetFault threw
                        ' before assigning, so this check only guards against Nothing.
                        If m_Fault IsNot Nothing Then
                            ' If the fault has no detail or Result, this line throws outside the
                            ' inner Try. The outer Catch then returns False without writing the
                            ' RegistAbbr failure log.
                            sResult = m_Fault.detail.Result.ErrorDetails
                        End If
                        'No.311_V4.0 Edited End
                        log("RegistAbbr", False, abbr.Name)
                        ' The first rejected entry ends the whole run. Entries already Acked stay
                        ' on the device, and any later entries are not attempted.
                        Return False

                    End If
                Else


                    ' Entries that are not Appended are logged as successful without sending
                    ' anything, so the log shows a line for every list item.
                    log("RegistAbbr", True, abbr.Name)

                End If

            Next

            ' True means every Appended, supported entry was Acked, or that there were none to
            ' send.
            Return True
        Catch ex As Exception
            ' Any exception from message building, the request or reply parsing ends here with no
            ' log entry. m_Response keeps whatever reply was last stored.
            Return False
        Finally
        End Try

    End Function
#End Region

    'アドレス帳一括書き込み処理（データパッケージ）

#Region "WriteAbbrByPackage"
    ''' <summary>
    ''' アドレス帳一括書き込み処理（データパッケージ）()
    ''' </summary>
    ''' <param name="executedCount"></param>
    ''' <param name="abbrList"></param>
    ''' <returns>boolean</returns>
    ''' <remarks></remarks>
    Public Function WriteAbbrByPackage(ByRef executedCount As Integer, _
                                       ByVal abbrList As CAbbrCollection, _
                                       Optional ByVal dProgressValue As Double = 0) As Boolean

        ' With no address-book support, the method returns True and ByRef executedCount is left as
        ' the caller passed it, because the Try and Finally have not been reached.
        If Not Me.isSupportAbbr() Then
            ' This early return happens before any file name is chosen, so no package file is
            ' created.
            Return True
        End If

        ' Same timeout pair as the per-entry write. It is used once here because the whole list
        ' goes in one request.
        Dim iHttpTimeout As Integer = 0
        Dim iCallbackExpiredTime As Integer = 1000

        ' iCount is declared but never changed. Only iExecutedCount reaches the caller, through
        ' the Finally block.
        Dim iCount As Integer = 0 '処理した件数
        ' Stays 0 unless the package is Acked, and is copied to executedCount on every exit path.
        Dim iExecutedCount As Integer = 0 '成功した数
        ' blnAppend is passed to Request together with the package path, so the request goes out
        ' with the file attached.
        Dim blnAppend As Boolean = True
        ' The request is built as an object and serialized with CXmlSerializeUtility, not
        ' assembled with String.Format as in the other methods.
        Dim appReq As New CAppReqSetPackageData()
        ' Added 2012.05.03
        Dim sPkPath As String = Me.getAttachFileName("tmppkga0")

        ' 2012.05.09 #796 Added Start
        Dim hashAbbr As Hashtable = New Hashtable
        ' hashMsgAbbr wraps hashAbbr under the key "SetAbbrMsg" so the entries sent can be looked
        ' up later by file ID.
        Dim hashMsgAbbr As New Hashtable

        ' Everything from building the request to handling the reply is inside this Try, so the
        ' Finally cleanup runs whatever fails.
        Try
            '< --[v3.2:#67]
            appReq.OperatorInfo.AuthKey = Me.m_AuthKey
            ' The lock key and auth key go on the request object, the same pair the string-built
            ' requests use.
            appReq.LockKey = Me.m_LockKey
            ' RequestItem Abbr and Operation Add mark this package as address-book entries to add.
            appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
            ' Reporting is switched on, with m_MyAddress and m_CurrentCallbackPort given as the
            ' report destination.
            appReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
            appReq.ReportInfo.Address = m_MyAddress
            ' m_CurrentCallbackPort is read at send time, so the request uses the port current
            ' when this call is made.
            appReq.ReportInfo.PortNo = m_CurrentCallbackPort
            appReq.Operation = CAppReqSetPackageData.OperationEnum.Add
            ' FileFormat Csv matches the file that MakeAbbrPackageData writes to sPkPath.
            appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            ' StartFlag is set Off, with no further package call made in this method.
            appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

            ' m_FileID is advanced before use, so each package call gets a new ID. For example,
            ' m_FileID 4 becomes 5, the request carries FileID 5, and m_HashTableFileID(5)
            ' receives the record.
            m_FileID = m_FileID + 1
            ' The ID is copied before serialization so that it appears in the XML sent.
            appReq.FileID = m_FileID

            ' The XML is produced before the CSV is written, so its content does not depend on
            ' which entries end up in the package.
            Dim newRequest As String = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)
            ' add 2012.05.15 #813
            CMessageUtility.MakeAbbrPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, sPkPath, abbrList, hashAbbr)

            ' MakeAbbrPackageData writes the CSV to sPkPath and fills hashAbbr with the entries it
            ' packed. If none were packed, True is returned without a request, and m_FileID has
            ' already been advanced.
            If hashAbbr Is Nothing OrElse hashAbbr.Count = 0 Then
                ' The Finally still runs on this return. It sets executedCount to 0 and deletes
                ' the package file if one was written.
                Return True
            End If
            'No.40_V4.0 Added Start
            Me.myLogger.XmlLog("WriteAbbrByPackage_In", MaskAuthKey(newRequest))
            'No.40_V4.0 Added End

            Dim response As String = m_Req.Request("AppReqSetPackageData", iHttpTimeout, iCallbackExpiredTime, newRequest, sPkPath, blnAppend)
            'No.40_V4.0 Added Start
            Me.myLogger.XmlLog("WriteAbbrByPackage_Out", response)
            'No.40_V4.0 Added End
            m_Response = response

            ' 2012.05.09 #796 Added Start
            ' 記録用アドレス帳一括書き込み情報を登録する
            hashMsgAbbr.Add("SetAbbrMsg", hashAbbr)

            ' The Hashtable indexer adds the entry or replaces an existing one for the same ID,
            ' where Add would throw on a duplicate. The record is stored before the Ack check, so
            ' rejected packages are recorded too.
            m_HashTableFileID(m_FileID) = hashMsgAbbr
            ' 2012.05.09 #802 Added Start
            Me.myLogger.log(sPkPath, "WriteAbbrByPackage_AttachmentFile", "")
            ' 2012.05.09 #802 Added End
            ' 2012.05.09 #796 Added End

            If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                ' An accepted package counts every packed entry at once. For example, 35 entries
                ' in hashAbbr make executedCount 35.
                iExecutedCount = hashAbbr.Count
                ' Success and failure are logged under one resource label for the whole package,
                ' not per entry.
                log("SetPackageData", True, GetMessageResource("Abbr"))

            Else
                ' On rejection, the fault is parsed directly with no inner Try. A parse exception
                ' therefore goes to the outer Catch, which skips the failure log.
                m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)

                ' GetOpenApiError runs after m_Fault is set, using the fault just parsed from this
                ' reply.
                GetOpenApiError()

                ' The failure is logged before returning False, and executedCount stays 0 through
                ' the Finally.
                log("SetPackageData", False, GetMessageResource("Abbr"))
                ' None of the package counts as written, because the request was a single
                ' all-or-nothing call.
                Return False

            End If

            ' True only after an Ack, with iExecutedCount already set to the packed count.
            Return True

        Catch ex As Exception
            ' Exceptions return False, and the Finally still writes executedCount and removes the
            ' file.
            Return False
        Finally
            ' The ByRef result is assigned here so that every path after the Try, whether success,
            ' rejection, empty package or exception, reports a count.
            executedCount = iExecutedCount 'v3.2:#67
            '2014.07.11 No.857 Modified Start
            If File.Exists(sPkPath) Then
                ' A failed delete is ignored so that cleanup cannot replace the return value with
                ' an exception.
                Try
                    ' The file is deleted after Request has returned, so the attachment is no
                    ' longer needed at this point.
                    File.Delete(sPkPath)
                Catch ex As Exception
                End Try
            End If
            '2014.07.11 No.857 Modified End

        End Try

    End Function
#End Region

    'アドレス帳削除

#Region "DeleteAbbr"
    ''' <summary>
    ''' アドレス帳削除()
    ''' </summary>
    ''' <param name="abbrList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteAbbr(ByVal abbrList As CAbbrCollection) As Boolean
        '<--[v4.1:No.83]

        If Not Me.isSupportAbbr() Then
            ' An unsupported device returns True without sending any delete.
            Return True
        End If

        '-->[v4.1:No.83]

        'OAPコマンド用変数定義
        Dim iHttpTimeout As Integer = 0

        ' Same timeout pair as the write methods, passed unchanged to each delete request.
        Dim iCallbackExpiredTime As Integer = 1000
        ' Neither flag is read by the request built below, which always has AllItem false.
        Dim blnEditFlag As Boolean = False
        Dim blnImmediateRegist As Boolean = True

        Dim sMessage As String

        ' Counts Acked deletes, but only the first failure affects the result.
        Dim iExecutedCount As Integer = 0 '成功した件数

        '2014.04.30 No.256 Add Start
        Dim strProcessName = CResourceUtility.GetResourceMessage("DeleteAbbrMsg")
        ' Built before the Try, so a Nothing abbrList throws NullReferenceException to the caller
        ' instead of returning False. With 3 entries the suffix is "/3".
        Dim strProcessAllCount = "/" & CStr(abbrList.Count)
        '2014.04.30 No.256 Add End


        Try

            ' < --[v4.0:#690]
            For i As Integer = 0 To abbrList.Count - 1
                '2014.04.30 No.256 Add Start
                RaiseEvent NowExcutingStatus(strProcessName & CStr(i + 1) & strProcessAllCount)

                ' The status event fires before each request with a 1-based position, for example
                ' "…1/3", "…2/3", "…3/3" for a three-item list.
                Dim abbr As CAbbr = abbrList(i)

                'OAPのリクエストメッセージ作成
                sMessage = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                                      "<LockKey>{1}</LockKey>" & _
                                                                      "<AllItem>false</AllItem>" & _
                                                                      "<AddressKind>Public</AddressKind>" & _
                                                                      "<AbbrNo>{2}</AbbrNo></AppReqDeleteAbbr>", _
                                                                        Me.m_AuthKey, Me.m_LockKey, abbr.AbbrNo)


                'No.40_V4.0 Added Start
                Me.myLogger.XmlLog("DeleteAbbr_In", MaskAuthKey(sMessage))
                'No.40_V4.0 Added End

                'OAPコマンド実行
                Dim response As String = m_Req.Request("AppReqDeleteAbbr", iHttpTimeout, iCallbackExpiredTime, sMessage)

                'No.40_V4.0 Added Start
                Me.myLogger.XmlLog("DeleteAbbr_Out", response)
                'No.40_V4.0 Added End

                'No.213 Added Start
                m_Response = response
                'No.213 Added End

                '2014.04.30 No.256 Add End

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    ' Each Ack counts one deleted entry, and the loop moves to the next AbbrNo.
                    iExecutedCount += 1
                    ' The log is keyed by AbbrNo, the device number, because that is the only
                    ' field the request sends.
                    log("DeleteAbbr", True, abbr.AbbrNo)
                Else
                    'No.311_V4.0 Edited Start
                    'Faults取得())でエラーをキャッチするために追加
                    m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    GetOpenApiError()
                    'No.311_V4.0 Edited End
                    log("DeleteAbbr", False, abbr.AbbrNo)
                    ' The first rejected delete ends the run. Earlier deletions stay in effect,
                    ' and later entries are left untouched.
                    Return False
                End If
            Next

            ' True means every entry's AbbrNo was Acked, or the list was empty.
            Return True

        Catch ex As Exception
            ' No log is written on an exception here, unlike DeleteGroupAbbr, which logs
            ' "Exception".
            Return False
        Finally
        End Try

    End Function
#End Region

    'グループ宛先削除

#Region "DeleteGroupAbbr"
    ''' <summary>
    ''' グループ宛先削除()
    ''' </summary>
    ''' <param name="grpList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteGroupAbbr(ByVal grpList As CGroupAbbrCollection) As Boolean
        '<--[v4.1:No.83]

        If Not Me.isSupportAbbr() Then
            ' Gated on address-book support via isSupportAbbr, while DeleteGroupAbbrAll uses
            ' isSupportGroupAbbr.
            Return True
        End If

        '-->[v4.1:No.83]

        'OAPコマンド用変数定義
        Dim iHttpTimeout As Integer = 0

        ' Same timeout pair, used for every group delete.
        Dim iCallbackExpiredTime As Integer = 1000
        Dim blnEditFlag As Boolean = False
        Dim blnImmediateRegist As Boolean = True

        Dim sMessage As String

        ' Counted on each Ack but not returned.
        Dim iExecutedCount As Integer = 0 '成功した件数

        '2014.04.30 No.256 Add Start
        Dim strProcessName = CResourceUtility.GetResourceMessage("DeleteGroupAbbrMsg")
        ' Built outside the Try, so a Nothing grpList throws to the caller rather than returning
        ' False.
        Dim strProcessAllCount = "/" & CStr(grpList.Count)

        '2014.04.30 No.256 Add End

        Try

            ' Groups are deleted one request at a time, in list order.
            For i As Integer = 0 To grpList.Count - 1
                '2014.04.30 No.256 Add Start
                RaiseEvent NowExcutingStatus(strProcessName & CStr(i + 1) & strProcessAllCount)

                ' Only GroupAbbrNo from each group is sent. AllItem false and AddressKind Public
                ' limit the delete to that one number.
                Dim grp As CGroupAbbr = grpList(i)

                'OAPのリクエストメッセージ作成
                sMessage = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                                           "<LockKey>{1}</LockKey>" & _
                                                                           "<AllItem>false</AllItem>" & _
                                                                           "<AddressKind>Public</AddressKind>" & _
                                                                           "<GroupAbbrNo>{2}</GroupAbbrNo></AppReqDeleteGroupAbbr>", _
                                                                          Me.m_AuthKey, Me.m_LockKey, grp.GroupAbbrNo)

                'No.40_V4.0 Added Start
                Me.myLogger.XmlLog("DeleteGroupAbbr_In", MaskAuthKey(sMessage))
                'No.40_V4.0 Added End

                'OAPコマンド実行
                Dim response As String = m_Req.Request("AppReqDeleteGroupAbbr", iHttpTimeout, iCallbackExpiredTime, sMessage)

                'No.40_V4.0 Added Start
                Me.myLogger.XmlLog("DeleteGroupAbbr_Out", response)
                'No.40_V4.0 Added End
                'No.213 Added Start
                m_Response = response
                'No.213 Added End

                '2014.04.30 No.256 Add End

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    ' Each Ack counts one deleted group, and the loop continues.
                    iExecutedCount += 1
                    ' Logged by group number, matching what the request sent.
                    log("DeleteGroupAbbr", True, grp.GroupAbbrNo)
                Else
                    'No.311_V4.0 Edited Start
                    'Faults取得())でエラーをキャッチするために追加
                    m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    ' The fault from this reply is parsed without an inner Try, so a parse
                    ' exception goes to the Catch below.
                    GetOpenApiError()
                    'No.311_V4.0 Edited End
                    log("DeleteGroupAbbr", False, grp.GroupAbbrNo)
                    ' Stops at the first rejected group. Groups deleted earlier are not restored.
                    Return False
                End If

            Next

            ' True means every group number was Acked, or the list was empty.
            Return True

        Catch ex As Exception
            ' An exception is logged with the literal text "Exception" in place of a group number.
            log("DeleteGroupAbbr", False, "Exception")
            Return False
        Finally
        End Try

    End Function
#End Region

    'プログラムキー削除

#Region "DeleteProgramKey"
    ''' <summary>
    ''' プログラムキー削除()
    ''' </summary>
    ''' <param name="pgList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteProgramKey(ByVal pgList As CProgramKeyCollection) As Boolean

        '<--[v4.1:No.83]

        If Not Me.isSupportProgramKey() Then
            ' Gated on program-key support, so with no support the caller gets True and nothing is
            ' sent.
            Return True
        End If

        '-->[v4.1:No.83]

        'OAPコマンド用変数定義
        Dim iHttpTimeout As Integer = 0

        ' Same timeout pair as the other deletes.
        Dim iCallbackExpiredTime As Integer = 1000
        Dim blnEditFlag As Boolean = False
        Dim blnImmediateRegist As Boolean = True

        Dim sMessage As String

        ' Counted on each Ack but not part of the result.
        Dim iExecutedCount As Integer = 0 '成功した件数

        ' Resource text for the progress message. It is fetched once, before the loop.
        Dim strProcessName = CResourceUtility.GetResourceMessage("DeleteProgramKeyMsg")
        ' Evaluated before the Try, so a Nothing pgList throws to the caller.
        Dim strProcessAllCount = "/" & CStr(pgList.Count)

        ' Exceptions from the requests or reply checks inside this Try return False after a log
        ' line.
        Try

            ' One AppReqDeleteProgramKey per key, in list order. Each request carries a
            ' RequestItem of ProgramKey and a single KeyNo.
            For i As Integer = 0 To pgList.Count - 1
                '2014.04.24 No.256 Modified Start
                RaiseEvent NowExcutingStatus(strProcessName & CStr(i + 1) & strProcessAllCount)

                ' Only KeyNo from each program key goes into the request.
                Dim pg As CProgramKey = pgList(i)

                '32131 Modified Start
                'OAPのリクエストメッセージ作成
                sMessage = String.Format("<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                           "<LockKey>{1}</LockKey>" & _
                                                           "<AllItem>false</AllItem>" & _
                                                           "<KeyNo>{2}</KeyNo></AppReqDeleteProgramKey>", _
                                                          Me.m_AuthKey, Me.m_LockKey, pg.KeyNo)
                '32131 Modified End

                'No.40_V4.0 Added Start
                Me.myLogger.XmlLog("DeleteProgramKey_In", MaskAuthKey(sMessage))
                'No.40_V4.0 Added End

                'OAPコマンド実行
                Dim response As String = m_Req.Request("AppReqDeleteProgramKey", iHttpTimeout, iCallbackExpiredTime, sMessage)

                'No.40_V4.0 Added Start
                Me.myLogger.XmlLog("DeleteProgramKey_Out", response)
                'No.40_V4.0 Added End

                'No.213 Added Start
                m_Response = response
                'No.213 Added End

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    ' Each Ack counts one deleted key before the next request.
                    iExecutedCount += 1
                    ' Logged by KeyNo.
                    log("DeleteProgramKey", True, pg.KeyNo)
                Else
                    'No.311_V4.0 Edited Start
                    'Faults取得())でエラーをキャッチするために追加
                    m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    ' GetOpenApiError uses the m_Fault just parsed from this reply.
                    GetOpenApiError()
                    'No.311_V4.0 Edited End
                    log("DeleteProgramKey", False, pg.KeyNo)
                    ' The first rejection stops the loop, and earlier deletions remain.
                    Return False
                End If

                'No.256 Add End
            Next

            ' True only after every key was Acked, or for an empty list.
            Return True

        Catch ex As Exception
            ' Exceptions are logged with the text "Exception" in place of a key number.
            log("DeleteProgramKey", False, "Exception")
            ' Returns False for any exception inside the Try, including one from fault parsing.
            Return False
        Finally
        End Try


    End Function
#End Region


    'アドレス帳(S/MIME)削除
#Region "DeleteAbbrSmime"
    ''' <summary>
    ''' アドレス帳(S/MIME)削除()
    ''' </summary>
    ''' <param name="smimeDataList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteAbbrSmime(ByVal smimeDataList As CSMimeSettingList) As Boolean
        '<--[v4.1:No.83]

        If Not Me.isSupportAbbr() Then
            ' Needs both address-book support and S/MIME-delete support. If either is missing,
            ' True is returned with no request.
            Return True
        End If

        ' Checked after the address-book gate, so both must pass before the list is examined.
        If Not Me.isSupportDeleteSmime Then
            Return True
        End If

        ' Unlike the other list deletes, a Nothing list is handled here and returns True before
        ' any Count access.
        If smimeDataList Is Nothing Then
            Return True
        End If
        ' An empty list also returns True, so no progress events are raised for it.
        If smimeDataList.Count = 0 Then
            Return True
        End If

        '-->[v4.1:No.83]

        'OAPコマンド用変数定義
        Dim iHttpTimeout As Integer = 0

        ' Same timeout pair, passed to each S/MIME delete.
        Dim iCallbackExpiredTime As Integer = 1000
        Dim blnEditFlag As Boolean = False
        Dim blnImmediateRegist As Boolean = True

        Dim sMessage As String

        ' Counted on each Ack but not returned.
        Dim iExecutedCount As Integer = 0 '成功した件数

        ' Resource text for the per-item status message.
        Dim strProcessName = CResourceUtility.GetResourceMessage("DeleteSMimeMsg")
        ' Safe from Nothing here, because the checks above have already returned for a missing
        ' list.
        Dim strProcessAllCount = "/" & CStr(smimeDataList.Count)

        ' Declared outside the Try so that the Finally can clear it.
        Dim setting As CSMimeSetting

        ' Exceptions inside the loop return False without a log line.
        Try
            '2014.07.17 No.887 Modified Start

            For i As Integer = 0 To smimeDataList.Count - 1
                ' Status text uses a 1-based index. For two settings it reads "…1/2" and then
                ' "…2/2".
                RaiseEvent NowExcutingStatus(strProcessName & CStr(i + 1) & strProcessAllCount)

                ' Each setting supplies AddressType and AddressNo for the request.
                setting = smimeDataList(i)

                ' The current m_ProgressValue is raised before each request. This method does not
                ' change the value.
                Me.RaiseProgressEvent(Me.m_ProgressValue)

                'OAPのリクエストメッセージ作成
                sMessage = String.Format("<AppReqDeleteSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                                      "<LockKey>{1}</LockKey>" &
                                                                      "<AddressType>{2}</AddressType>" &
                                                                      "<AddressNo>{3}</AddressNo></AppReqDeleteSMime>",
                                                                      Me.m_AuthKey, Me.m_LockKey, setting.AddressType, setting.AddressNo)

                ' The request is logged with the auth key masked, as in the other methods.
                Me.myLogger.XmlLog("DeleteAbbrSmime_In", MaskAuthKey(sMessage))
                'OAPコマンド実行
                Dim response As String = m_Req.Request("AppReqDeleteSMime", iHttpTimeout, iCallbackExpiredTime, sMessage)

                ' The reply is logged unmasked and stored in m_Response.
                Me.myLogger.XmlLog("DeleteAbbrSmime_Out", response)
                ' m_Response ends up holding the reply to the last request sent, whether Ack or
                ' fault.
                m_Response = response

                ' An Ack counts one S/MIME deletion before the loop continues.
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    iExecutedCount += 1
                    ' Logged by AddressNo under the label Delete_SMIME.
                    log("Delete_SMIME", True, setting.AddressNo)
                Else
                    ' The fault is parsed without an inner Try, so a parse exception returns False
                    ' through the outer Catch.
                    m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    ' GetOpenApiError reads the fault just stored in m_Fault.
                    GetOpenApiError()
                    ' The failure is logged with the AddressNo of the setting that was rejected.
                    log("Delete_SMIME", False, setting.AddressNo)
                    ' Stops at the first rejection, and earlier deletions stay in effect.
                    Return False
                End If
            Next

            ' True after every setting was Acked.
            Return True

        Catch ex As Exception
            ' No log entry is written for an exception here.
            Return False
        Finally
            ' The local reference is cleared on every exit path. The caller's list is not changed.
            setting = Nothing
            '2014.07.17 No.887 Modified End
        End Try

    End Function
#End Region

    'アドレス帳すべて削除()

#Region "DeleteAbbrAll"
    ''' <summary>
    ''' アドレス帳すべて削除()
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteAbbrAll() As Boolean

        '<--[v4.1:No.83]

        If Not Me.isSupportAbbr() Then
            ' With no address-book support, returns True without sending the delete-all request.
            Return True
        End If

        '-->[v4.1:No.83]

        'OAPコマンド用変数定義
        Dim iHttpTimeout As Integer = 0

        ' Same timeout pair, used for one request.
        Dim iCallbackExpiredTime As Integer = 1000
        Try
            ' AllItem true with no AbbrNo or AddressKind asks for every entry in one request, in
            ' contrast to DeleteAbbr, which names one Public AbbrNo at a time.
            Dim sMessage = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                                  "<LockKey>{1}</LockKey>" & _
                                                                  "<AllItem>true</AllItem></AppReqDeleteAbbr>", _
                                                                 Me.m_AuthKey, Me.m_LockKey)

            'No.40_V4.0 Added Start
            Me.myLogger.XmlLog("DeleteAbbrAll_In", MaskAuthKey(sMessage))
            'No.40_V4.0 Added End

            Dim response = m_Req.Request("AppReqDeleteAbbr", iHttpTimeout, iCallbackExpiredTime, sMessage)

            'No.40_V4.0 Added Start
            Me.myLogger.XmlLog("DeleteAbbrAll_Out", response)
            'No.40_V4.0 Added End

            'No.213 Added Start
            m_Response = response
            'No.213 Added End


            If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                ' Only one log line is written, with no item detail, because there is only one
                ' request.
                log("DeleteAbbrAll", True)

            Else
                'No.311_V4.0 Edited Start
                'Faults取得())でエラーをキャッチするために追加
                m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                ' On rejection, GetOpenApiError runs with the fault parsed from this single reply.
                GetOpenApiError()
                'No.311_V4.0 Edited End
                log("DeleteAbbrAll", False)
                ' Whether any entries were removed is decided by the device. This method only
                ' reports a non-Ack as False.
                Return False
            End If

            ' True only after the single request was Acked.
            Return True

        Catch ex As Exception
            ' An exception is logged as a failure with no detail before returning False.
            log("DeleteAbbrAll", False)
            Return False
        End Try
    End Function
#End Region

    'グループアドレスすべて削除()
#Region "DeleteGroupAbbrAll"
    ''' <summary>
    ''' グループアドレスすべて削除()
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteGroupAbbrAll() As Boolean
        '<--[v4.1:No.83]

        If Not Me.isSupportGroupAbbr() Then
            ' Gated on group-address support, unlike DeleteGroupAbbr, which checks isSupportAbbr.
            Return True
        End If

        '-->[v4.1:No.83]

        'OAPコマンド用変数定義
        Dim iHttpTimeout As Integer = 0

        ' Same timeout pair, for one request.
        Dim iCallbackExpiredTime As Integer = 1000
        Try
            ' AllItem true with no group number or AddressKind asks for every group in one
            ' request.
            Dim sMessage = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                                     "<LockKey>{1}</LockKey>" & _
                                                                     "<AllItem>true</AllItem></AppReqDeleteGroupAbbr>", _
                                                                    Me.m_AuthKey, Me.m_LockKey)

            'No.40_V4.0 Added Start
            Me.myLogger.XmlLog("DeleteGroupAbbrAll_In", MaskAuthKey(sMessage))
            'No.40_V4.0 Added End

            Dim response = m_Req.Request("AppReqDeleteGroupAbbr", iHttpTimeout, iCallbackExpiredTime, sMessage)

            'No.40_V4.0 Added Start
            Me.myLogger.XmlLog("DeleteGroupAbbrAll_Out", response)
            'No.40_V4.0 Added End

            'No.213 Added Start
            m_Response = response
            'No.213 Added End

            If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                ' A single success log line, with no item detail.
                log("DeleteGroupAbbrAll", True)

            Else
                'No.311_V4.0 Edited Start
                'Faults取得())でエラーをキャッチするために追加
                m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                ' GetOpenApiError runs after m_Fault holds this reply's fault.
                GetOpenApiError()
                'No.311_V4.0 Edited End
                log("DeleteGroupAbbrAll", False)
                ' A rejected request returns False, with the fault left in m_Fault.
                Return False
            End If

            ' True after the single request was Acked.
            Return True

        Catch ex As Exception
            ' Exceptions are logged as a failure, then False is returned.
            log("DeleteGroupAbbrAll", False)
            Return False
        End Try
    End Function
#End Region

    'プログラムキーすべて削除()
#Region "DeleteProgramKeyAll"
    ''' <summary>
    ''' プログラムキーすべて削除()
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteProgramKeyAll() As Boolean


        '<--[v4.1:No.83]

        If Not Me.isSupportProgramKey() Then
            ' Gated on program-key support, the same check as DeleteProgramKey.
            Return True
        End If

        '-->[v4.1:No.83]

        'OAPコマンド用変数定義
        Dim iHttpTimeout As Integer = 0

        ' Same timeout pair, for one request.
        Dim iCallbackExpiredTime As Integer = 1000
        ' A single request with RequestItem ProgramKey and AllItem true, and no KeyNo.
        Try
            '32131 Modified Start
            Dim sMessage = String.Format("<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                                     "<LockKey>{1}</LockKey>" & _
                                                                     "<AllItem>true</AllItem></AppReqDeleteProgramKey>", _
                                                                    Me.m_AuthKey, Me.m_LockKey)
            '32131 Modified End

            'No.40_V4.0 Added Start
            Me.myLogger.XmlLog("DeleteProgramKeyAll_In", MaskAuthKey(sMessage))
            'No.40_V4.0 Added End

            Dim response = m_Req.Request("AppReqDeleteProgramKey", iHttpTimeout, iCallbackExpiredTime, sMessage)

            'No.40_V4.0 Added Start
            Me.myLogger.XmlLog("DeleteProgramKeyAll_Out", response)
            'No.40_V4.0 Added End

            'No.213 Added Start
            m_Response = response
            'No.213 Added End

            If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                ' One success log line for the whole delete.
                log("DeleteProgramKeyAll", True)

            Else
                'No.311_V4.0 Edited Start
                'Faults取得())でエラーをキャッチするために追加
                m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                ' GetOpenApiError reads the fault parsed just above.
                GetOpenApiError()
                'No.311_V4.0 Edited End
                log("DeleteProgramKeyAll", False)
                ' A rejected request leaves its fault in m_Fault and returns False.
                Return False
            End If

            ' True after the single request was Acked.
            Return True

        Catch ex As Exception
            ' Exceptions are logged as a failure before returning False.
            log("DeleteProgramKeyAll", False)
            Return False
        End Try
    End Function
#End Region

    'グループアドレス一括書き込み処理()
#Region "WriteGroupAbbrForUpdate"
    ''' <summary>
    ''' グループアドレス一括書き込み処理()
    ''' </summary>
    ''' <param name="grpList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteGroupAbbrForUpdate(ByVal grpList As CGroupAbbrCollection) As Boolean
        '<--[v4.1:No.83]

        If Not Me.isSupportGroupAbbr() Then
            ' Gated on group-address support, and returns True when there is none.
            Return True
        End If

        '-->[v4.1:No.83]

        'OAPコマンド用変数定義
        Dim iHttpTimeout As Integer = 0

        ' Same timeout pair, used for each group request.
        Dim iCallbackExpiredTime As Integer = 1000
        ' Auto false and OverWrite true, the reverse of the append write, go into CreateCondition
        ' as lower-case "false"/"true".
        Dim blnAuto As Boolean = False
        Dim blnOverWrite As Boolean = True

        ' Declared outside the Try so that the Finally can clear it.
        Dim grp As CGroupAbbr
        ' Starts empty and is rebuilt by GetGroupAbbrMessage for each modified group.
        Dim sGrpMsg As String = ""

        ' Compared with iCount after the loop to decide the result.
        Dim iExecutedCount As Integer = 0 '成功した件数
        ' Counts only groups flagged Modified. For example, 5 modified groups with 4 Acked gives 4
        ' = 5, which is False.
        Dim iCount As Integer = 0 '処理した件数

        ' The request is rebuilt for each group, with the group fragment in placeholder {4}.
        Dim sRequestMessage As String
        Dim sResponseMessage As String

        ' Exceptions outside the inner fault Try end the whole call with False.
        Try

            ' Every group in the list is checked, in order.
            For i As Integer = 0 To grpList.Count - 1
                ' grpList(i) supplies the fragment built by GetGroupAbbrMessage and the Name used
                ' in the logs.
                grp = grpList(i)

                ' Only Modified groups are sent. Every other flag is skipped without a log line,
                ' unlike the append write, which logs them.
                If grp.EditFlag = CEnumDefine.EEditFlag.Modified Then

                    ' Counted before sending, so a rejected group still counts toward iCount.
                    iCount += 1

                    '2014.5.30 No.257 Modified Start
                    '2014.03.13 No.155 Modified Start
                    sGrpMsg = sGrpMsg.Replace("<SendGroup />", "")
                    '2014.03.13 No.155 Modified End

                    '32127_V4.1 Modified Start
                    sGrpMsg = CMessageUtility.GetGroupAbbrMessage(grp, m_MessageNamespace)
                    '32127_V4.1 Modified End
                    sRequestMessage = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                                    "<CreateCondition><Auto>{1}</Auto>" & _
                                                                                      "<OverWrite>{2}</OverWrite></CreateCondition>" & _
                                                                    "<LockKey>{3}</LockKey>" & _
                                                                    "{4}</AppReqSetGroupAbbr>", Me.m_AuthKey, blnAuto.ToString.ToLower, blnOverWrite.ToString.ToLower, Me.m_LockKey, sGrpMsg)
                    '2014.5.30 No.257 Modified End

                    'No.40_V4.0 Added Start
                    '32127_V4.1 ログ出力　正常化　add start
                    Me.myLogger.XmlLog("WriteGroupAbbrForUpdate_In", MaskAuthKey(sRequestMessage))
                    '32127_V4.1 ログ出力　正常化　add  end

                    'No.40_V4.0 Added End

                    'OAPコマンド実行
                    sResponseMessage = m_Req.Request("AppReqSetGroupAbbr", iHttpTimeout, iCallbackExpiredTime, sRequestMessage)

                    'No.40_V4.0 Added Start
                    Me.myLogger.XmlLog("WriteGroupAbbrForUpdate_Out", sResponseMessage)
                    'No.40_V4.0 Added End

                    'No.213 Added Start
                    m_Response = sResponseMessage
                    'No.213 Added End

                    If CMessageUtility.IsAck(sResponseMessage, Me.m_MessageNamespace) Then
                        ' Each Ack raises the success count that is compared with iCount at the
                        ' end.
                        iExecutedCount += 1
                        ' Logged by the group's Name.
                        log("RegistGroupAbbr", True, grp.Name)
                    Else
                        'No.311_V4.0 Edited Start
                        'Faults取得())でエラーをキャッチするために追加
                        '32127_V4.1 ログ出力　正常化　add start
                        Try
                            '2014.05.30 No.268 Modified Start
                            'WebAPI Fault取得処理()
                            m_Fault = CMessageUtility.GetFault(sResponseMessage, Me.m_MessageNamespace)
                            '2014.05.30 No.268 Modified End
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        '32127_V4.1 ログ出力　正常化　add end
                        Dim sResult As String = ""
                        ' The inner Try keeps a fault-parsing exception from leaving the loop. A
                        ' rejected group is logged and the loop goes on, so the method returns
                        ' False after the loop when some groups fail, and m_Fault holds the last fault.
                        If m_Fault IsNot Nothing Then
                            sResult = m_Fault.detail.Result.ErrorDetails
                        End If
                        'No.311_V4.0 Edited End
                        log("RegistGroupAbbr", False, grp.Name)
                    End If


                End If
            Next

            '< --[v4.0:#699]
            Return (iExecutedCount = iCount)

        Catch ex As Exception
            ' An exception outside the inner Try also returns False from this method.
            Return False
        Finally
            ' The local reference is cleared on every exit. The caller's collection is left as it
            ' is.
            grp = Nothing
        End Try

    End Function
#End Region

End Class
End Namespace
