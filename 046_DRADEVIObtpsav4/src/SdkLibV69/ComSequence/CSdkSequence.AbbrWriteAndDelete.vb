' Sends abbreviated-address and program-key changes to the target device as XML requests through
' m_Req. Most methods send one item per request in a loop; WriteAbbrByPackage instead uploads a
' whole collection as a CSV attachment in one package request. Each method first checks a support
' flag and returns True without sending anything when the feature is unsupported. Each request
' carries the AuthKey plus either ActiveJobCheck=true or the session's m_LockKey, is logged with
' the key masked by MaskAuthKeyForLog, and leaves the raw reply in m_Response. A non-ack reply
' that no helper accepts as a per-item write failure loads m_Fault, runs GetOpenApiError and makes
' the method return False, so later items are not sent.
Imports System.IO
Imports System.Threading
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message

Namespace SdkLibV69.ComSequence

    Partial Public MustInherit Class CSdkSequence
#Region "Member"

#Region "OAP共通"

#End Region

#End Region

#Region "動作状況通知"
#End Region

#Region "RegistAbbr"

        ''' <summary>
        ''' Writes each abbr in abbrList with its own AppReqSetAbbrList request, in list order. It
        ''' returns True when every item was acked or skipped, and False at the first rejected item
        ''' or on any exception. When bActiveJobChk is True, the request asks the device to check
        ''' active jobs; otherwise it sends m_LockKey. An empty list sends nothing and returns True.
        ''' </summary>
        Public Function RegistAbbr(ByVal abbrList As Device.Address.CAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean
            ' When abbrs are unsupported the method reports success, so callers cannot tell a
            ' skipped write from a completed one by the return value.
            If isSupportAbbr() = False Then
                Return True
            End If

            Dim commandCount As Integer
            Dim executedCount As Integer

            Dim writeCount As Integer

            Dim MSG_TIMEOUT As Integer
            MSG_TIMEOUT = 0
            Dim MAXAPPSENDCOUNT As Integer
            MAXAPPSENDCOUNT = 1000

            Dim flagOverWrite As Boolean
            Dim flagAuto As Boolean

            Dim ProgressTitleAbbr As String
            Dim ProgressCountAbbr As String

            flagOverWrite = False
            flagAuto = True

            executedCount = 0
            writeCount = 0

            Dim abbr As Device.Address.CAbbr

            ProgressTitleAbbr = CResourceUtility.GetResourceMessage("SetAbbrMsg")
            ' Built once from the total count so each progress message reads as n/total; for a
            ' 3-item list this part is "/3".
            ProgressCountAbbr = "/" & abbrList.Count

            Try

                'SetAbbrMsgは（n/全件数）の進捗表示をキーに変更
                For commandCount = 0 To abbrList.Count - 1
                    ' Because & binds more loosely than +, commandCount + 1 is computed first, so
                    ' the second of 3 items shows the resource text followed by "2/3". The event
                    ' fires before the skip check, so skipped items still advance the display.
                    RaiseEvent NowExcutingStatus(ProgressTitleAbbr & commandCount + 1 & ProgressCountAbbr)
                    abbr = abbrList(commandCount)

                    ' Counted before the skip check, so items skipped below still count toward the
                    ' pause every 20 writes.
                    writeCount = writeCount + 1

                    ' Looks up the device's own copy of this entry by AbbrNo and copies its
                    ' IsWriteFailDuringJobExecution flag onto the item being sent. If no entry
                    ' matches, the item keeps whatever flag it already had. Only the first match
                    ' is used.
                    For Count2 As Integer = 0 To m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1
                        If m_targetDevice.DeviceData.Address.AbbrCollection(Count2).AbbrNo = abbr.AbbrNo Then
                            abbr.IsWriteFailDuringJobExecution = m_targetDevice.DeviceData.Address.AbbrCollection( _
                                Count2).IsWriteFailDuringJobExecution
                            Exit For
                        End If
                    Next

                    ' Items already marked as failed during job execution are not resent, and they
                    ' do not count as failures for the return value.
                    If abbr.IsWriteFailDuringJobExecution Then
                        Continue For
                    End If

                    ' With writeCount counting every visited item, the 20th, 40th, 60th and later
                    ' items each wait 0.7 s before their request is built.
                    If writeCount Mod 20 = 0 Then
                        '実行中のActiveJob数の負荷を下げるため、書込件数が20回数に達する毎に
                        'ちょっと休憩する。
                        Thread.Sleep(700)
                    End If

                    ' The message is built by the same helper WriteAbbrForAppend uses, and
                    ' ArraySize is fixed at 1 below because each request carries exactly this one
                    ' abbr.
                    Dim strAbbrMessage As String = CMessageUtility.GetAbbrMessageForMaintenanceAppend(abbr, m_MessageNamespace)

                    Dim strAppReqSetAbbrListRequest As String
                    Dim strAppReqSetAbbrListRespose As String

                    ' The two request shapes differ only in the fourth element: ActiveJobCheck
                    ' with a literal "true", or LockKey with m_LockKey.
                    If bActiveJobChk Then
                        strAppReqSetAbbrListRequest = String.Format("<AppReqSetAbbrList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                               "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck>" & _
                                               "<AbbrList><ArraySize>{4}</ArraySize>{5}</AbbrList></AppReqSetAbbrList>", _
                                               m_AuthKey, flagOverWrite.ToString.ToLower, flagAuto.ToString.ToLower, "true", 1, strAbbrMessage)
                    Else
                        strAppReqSetAbbrListRequest = String.Format("<AppReqSetAbbrList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                               "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>" & _
                                               "<AbbrList><ArraySize>{4}</ArraySize>{5}</AbbrList></AppReqSetAbbrList>", _
                                               m_AuthKey, flagOverWrite.ToString.ToLower, flagAuto.ToString.ToLower, m_LockKey, 1, strAbbrMessage)
                    End If

                    ' Only the logged copy is masked; the unmasked request is what goes to the
                    ' device.
                    myLogger.XmlLog("RegistAbbr_In", MaskAuthKeyForLog(strAppReqSetAbbrListRequest))
                    strAppReqSetAbbrListRespose = m_Req.Request("AppReqSetAbbrList", MSG_TIMEOUT, MAXAPPSENDCOUNT, strAppReqSetAbbrListRequest)
                    myLogger.XmlLog("RegistAbbr_Out", strAppReqSetAbbrListRespose)

                    ' m_Response is overwritten on every iteration, so after a False return it
                    ' holds the reply that caused the failure.
                    m_Response = strAppReqSetAbbrListRespose

                    If CMessageUtility.IsAck(strAppReqSetAbbrListRespose, m_MessageNamespace) Then
                        '成功
                        ' 2014.06.18 コマ数が一致しないデバイスへのリグレッションテストのため、modify from here
                        executedCount = executedCount + 1
                        ' 2014.06.18 コマ数が一致しないデバイスへのリグレッションテストのため、modify until here
                        ' 失敗した 定型番号リストを取得。書込み失敗の処理も行う
                        log("RegistAbbr", True, abbr.Name)
                        ' Receives the device's abbr collection, the same one the flag lookup
                        ' above reads. Whatever this call records there can therefore cause later
                        ' items in this loop to be skipped.
                        CMessageUtility.GetFailedAbbrForAll(strAppReqSetAbbrListRespose, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection)

                    Else
                        ' エラーレスポンスの場合
                        ' エラーコードによる処理期はGetOpenApiError()の中で実施される
                        Try
                            ' The inner Try keeps a reply that cannot be parsed as a fault, or an
                            ' exception in GetOpenApiError, from reaching the outer Catch. The
                            ' item is still logged as failed, and the method still returns False.
                            m_Fault = CMessageUtility.GetFault(strAppReqSetAbbrListRespose, m_MessageNamespace)
                            'エラーコードによる処理を実施
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        Dim strErrorDetails As String = ""
                        If Not Me.m_Fault Is Nothing Then
                            strErrorDetails = m_Fault.detail.Result.ErrorDetails
                        End If

                        ' Logs the abbr name, so the log identifies the first rejected item; items
                        ' after it are never attempted.
                        log("RegistAbbr", False, abbr.Name)
                        Return False
                    End If

                Next

                Return True

            Catch ex As Exception
                ' Any exception, including one from the request itself, ends the whole batch with
                ' a generic "Exception" entry instead of an item name.
                log("RegistAbbr", False, "Exception")

                Return False
            Finally
            End Try
        End Function

#End Region

#Region "WriteAbbrForAppend"
        ''' <summary>
        ''' Appends each modified, sendable abbr to the device as a new entry, one AppReqSetAbbrList
        ''' request per item, always with the active-job check. The method changes the caller's
        ''' CAbbr objects: each sent item's AbbrNo is replaced with the number the device returns.
        ''' It returns False at the first rejected item or on any exception, and True otherwise. No
        ''' progress events are raised.
        ''' </summary>
        Public Function WriteAbbrForAppend(ByVal abbrList As Device.Address.CAbbrCollection) As Boolean

            If isSupportAbbr() = False Then
                Return True
            End If

            Dim commandCount As Integer
            Dim executedCount As Integer

            Dim writeCount As Integer

            Dim MSG_TIMEOUT As Integer
            MSG_TIMEOUT = 0
            Dim MAXAPPSENDCOUNT As Integer
            MAXAPPSENDCOUNT = 1000

            Dim flagOverWrite As Boolean
            Dim flagAuto As Boolean

            Dim strAbbrMessage As String

            Dim strAppReqSetAbbrListRequest As String
            Dim strAppReqSetAbbrListRespose As String


            flagOverWrite = False

            flagAuto = True

            executedCount = 0
            writeCount = 0
            Dim abbr As Device.Address.CAbbr

            Try
                ' For commandCount は、For i と同じ。（何件インスタンス作成されているか？と気にせず、For 文の中での処理を行うことができる）
                For commandCount = 0 To abbrList.Count - 1
                    abbr = abbrList(commandCount)

                    '編集されていた場合、書込対象
                    If abbr.EditFlag = CEnumDefine.EEditFlag.Modified Then

                        '書込可能な宛先なら、アプリケーション送信を行う
                        If isSupportedSendMode(abbr) Then
                            ' Only items that are actually sent are counted here, so the pause
                            ' every 20 requests applies to the 20th, 40th and later sent items,
                            ' not to list positions.
                            writeCount = writeCount + 1
                            '書込件数が20の倍数になったとき、0.7秒休憩
                            If writeCount Mod 20 = 0 Then
                                '実行中のActiveJob数の負荷を下げるため、書込件数が20回数に達する毎に
                                'ちょっと休憩する。
                                Thread.Sleep(700)
                            End If


                            ' Clear old Addressbook No for appending new No - AbbrNo want UI update following Device Sending Result
                            abbr.AbbrNo = "0"
                            ' The message is built after AbbrNo is set to "0", so the device
                            ' receives 0 as the number for the new entry rather than the item's
                            ' previous number.
                            strAbbrMessage = CMessageUtility.GetAbbrMessageForMaintenanceAppend(abbr, m_MessageNamespace)


                            ' Unlike RegistAbbr, there is no LockKey branch: ActiveJobCheck is
                            ' always sent as true, and the method takes no bActiveJobChk argument.
                            strAppReqSetAbbrListRequest = String.Format("<AppReqSetAbbrList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                       "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck>" & _
                                                       "<AbbrList><ArraySize>{4}</ArraySize>{5}</AbbrList></AppReqSetAbbrList>", _
                                                       m_AuthKey, flagAuto.ToString.ToLower, flagOverWrite.ToString.ToLower, "true", 1, strAbbrMessage)

                            myLogger.XmlLog("WriteAbbrForAppend_In", MaskAuthKeyForLog(strAppReqSetAbbrListRequest))
                            strAppReqSetAbbrListRespose = m_Req.Request("AppReqSetAbbrList", MSG_TIMEOUT, MAXAPPSENDCOUNT, strAppReqSetAbbrListRequest)
                            myLogger.XmlLog("WriteAbbrForAppend_Out", strAppReqSetAbbrListRespose)

                            m_Response = strAppReqSetAbbrListRespose

                            If CMessageUtility.IsAck(strAppReqSetAbbrListRespose, m_MessageNamespace) Then
                                '成功
                                executedCount = executedCount + 1
                                ' The log uses the "RegistAbbr" key, so log entries from appends
                                ' are indistinguishable from RegistAbbr entries.
                                log("RegistAbbr", True, abbr.Name)
                                ' Abbr No want UI update following Device Sending Result
                                abbr.AbbrNo = CMessageUtility.GetAbbrNo(strAppReqSetAbbrListRespose, m_MessageNamespace)
                                ' Runs after AbbrNo has been updated from the reply. The device's
                                ' own collection is passed in, not abbrList, so failure
                                ' information recorded by the helper lands there.
                                CMessageUtility.GetFailedAbbrForAll(strAppReqSetAbbrListRespose, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection)

                            Else
                                ' エラーレスポンスの場合
                                Try
                                    ' As in RegistAbbr, failures while reading the fault are
                                    ' swallowed. The item is still logged as failed and the method
                                    ' returns False, leaving this item's AbbrNo at "0".
                                    m_Fault = CMessageUtility.GetFault(strAppReqSetAbbrListRespose, m_MessageNamespace)
                                    'エラーコードによる処理を実施
                                    GetOpenApiError()
                                Catch ex As Exception
                                End Try

                                Dim strErrorDetails As String = ""
                                If Not Me.m_Fault Is Nothing Then
                                    strErrorDetails = m_Fault.detail.Result.ErrorDetails
                                End If

                                log("RegistAbbr", False, abbr.Name)
                                Return False
                            End If
                        Else
                            ' アプリケーション送信を行わない場合
                            log("RegistAbbr", True, abbr.Name)
                        End If
                    End If


                Next

                Return True

            Catch ex As Exception
                ' Exceptions return False without a log entry. Items sent before the exception
                ' keep their new AbbrNo values, and the item in progress may be left at "0".
                Return False
            Finally
            End Try
        End Function
#End Region

#Region "WriteAbbrByPackage"
        ''' <summary>
        ''' Sends the whole abbrList in a single AppReqSetPackageData request with a CSV attachment,
        ''' instead of one request per item. The attachment's contents and the file-ID bookkeeping
        ''' in m_HashTableFileID are tied together through m_FileID. The temporary attachment is
        ''' deleted on every exit path. Returns True on ack, on an empty package, or when the error
        ''' reply is accepted as per-item write failures.
        ''' </summary>
        Public Function WriteAbbrByPackage(ByRef executedCount As Integer, ByVal abbrList As Device.Address.CAbbrCollection, ByVal bActiveJobChk As Boolean) As Boolean
            If isSupportAbbr() = False Then
                Return True
            End If

            Dim executedCountInWriteFunc As Integer

            Dim MSG_TIMEOUT As Integer
            MSG_TIMEOUT = 0
            Dim MAXAPPSENDCOUNT As Integer
            MAXAPPSENDCOUNT = 1000

            Dim commandCount As Integer

            Dim appReqSetPackageData As New CAppReqSetPackageData
            ' getAttachFileName supplies the path of the temporary CSV file; the Finally block
            ' deletes whatever exists at this path.
            Dim strPackageDataFile As String = getAttachFileName("tmppkga0") '添付ファイル
            Dim strAppReqSetPackageData As String
            Dim strAppReqSetPackageDataRespose As String
            Dim hashtableData As New Hashtable
            Dim hashtableFileIDData As New Hashtable

            Dim flagAppendTail As Boolean

            executedCountInWriteFunc = 0
            commandCount = 0

            flagAppendTail = True

            Try
                ' Request
                appReqSetPackageData.OperatorInfo.AuthKey = Me.m_AuthKey
                ' The ActiveJobCheck and LockKey pair is set together, so exactly one way of
                ' guarding against running jobs is active in the serialized request.
                If (bActiveJobChk) Then
                    ' ActiveJobチェックする場合
                    appReqSetPackageData.LockKey = Nothing
                    appReqSetPackageData.ActiveJobCheck = True
                Else
                    ' ActiveJobチェックしない場合
                    appReqSetPackageData.LockKey = Me.m_LockKey
                    appReqSetPackageData.ActiveJobCheck = False
                End If
                appReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
                ' Reporting is switched on with this client's address and callback port, and
                ' StartFlag is Off, which the request object's fields express for the device.
                appReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReqSetPackageData.ReportInfo.Address = Me.m_MyAddress
                appReqSetPackageData.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                appReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
                appReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' m_FileID is incremented before the package is built, so each call uses a new ID
                ' even when it later returns early with nothing to send. That ID is the key under
                ' which this call's data is stored below.
                m_FileID = m_FileID + 1
                appReqSetPackageData.FileID = m_FileID
                ' The request XML is serialized before the attachment is made, so it does not
                ' depend on the package contents.
                strAppReqSetPackageData = CXmlSerializeUtility.GetSerializedXml(appReqSetPackageData, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                '添付ファイル作成
                CMessageUtility.MakeAbbrPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, strPackageDataFile, abbrList, hashtableData)
                ' MakeAbbrPackageData fills hashtableData while writing the file. An empty or
                ' missing table means no rows were produced, so no request is sent and the method
                ' reports success; the Finally block still removes any file that was created.
                If hashtableData Is Nothing OrElse hashtableData.Count = 0 Then
                    Return True
                End If

                '要求を行う
                myLogger.XmlLog("WriteAbbrByPackage_In", MaskAuthKeyForLog(strAppReqSetPackageData))
                ' Unlike the single-item methods, the attachment path and flagAppendTail (True)
                ' are passed, so the CSV file travels with the request.
                strAppReqSetPackageDataRespose = m_Req.Request("AppReqSetPackageData", MSG_TIMEOUT, MAXAPPSENDCOUNT, _
                                                             strAppReqSetPackageData, strPackageDataFile, flagAppendTail)
                myLogger.XmlLog("WriteAbbrByPackage_Out", strAppReqSetPackageDataRespose)


                m_Response = strAppReqSetPackageDataRespose
                ' The package's data is recorded under m_FileID before the reply is checked, so
                ' the entry exists whether the device acks or rejects the package.
                hashtableFileIDData.Add("SetAbbrMsg", hashtableData)
                ' Assigning by index adds the ID or replaces an existing entry with the same ID
                ' rather than throwing on a duplicate key.
                m_HashTableFileID(m_FileID) = hashtableFileIDData
                myLogger.log(strPackageDataFile, "WriteAbbrByPackage_AttachmentFile", "")

                ' Result
                If CMessageUtility.IsAck(strAppReqSetPackageDataRespose, Me.m_MessageNamespace) Then
                    ' 成功の場合
                    log("SetPackageData", True, Me.GetMessageResource("Abbr"))

                Else
                    ' エラーレスポンスの場合
                    If CMessageUtility.SetWriteFailedStatusForAbbrForPackage(strAppReqSetPackageDataRespose, Me.m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection) = False Then
                        m_Fault = CMessageUtility.GetFault(strAppReqSetPackageDataRespose, Me.m_MessageNamespace)
                        GetOpenApiError()

                        log("SetPackageData", False, Me.GetMessageResource("Abbr"))
                        Return False
                    End If
                End If

                Return True

            Catch ex As Exception
                ' Exceptions return False without a log entry; the Finally block below still runs.
                Return False

            Finally
                ' Written in Finally so the caller's ByRef count is set on every exit path,
                ' including the early returns and exceptions.
                executedCount = executedCountInWriteFunc '実行件数

                If System.IO.File.Exists(strPackageDataFile) Then
                    ' A failed delete is ignored so that cleanup can never change the method's
                    ' result or raise out of Finally.
                    Try
                        System.IO.File.Delete(strPackageDataFile)
                    Catch ex As Exception
                        'no operation
                    End Try
                End If
            End Try
        End Function

#End Region

#Region "DeleteAbbr"

        ''' <summary>
        ''' 定型宛先の削除を行います。
        ''' </summary>
        ''' <param name="abbrList"></param>
        ''' <param name="bActiveJobChk"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteAbbr(ByVal abbrList As Device.Address.CAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean
            ' Deletes each entry in abbrList by AbbrNo with its own AppReqDeleteAbbr request,
            ' limited to public addresses and with AllItem false. It stops at the first reply that
            ' is neither acked nor accepted as a write failure.
            If isSupportAbbr() = False Then
                Return True
            End If
            Dim commandCount As Integer
            Dim executedCount As Integer

            Dim MSG_TIMEOUT As Integer
            MSG_TIMEOUT = 0
            Dim MAXAPPSENDCOUNT As Integer
            MAXAPPSENDCOUNT = 1000

            Dim flagOverWrite As Boolean
            Dim flagAuto As Boolean

            Dim ProgressTitleAbbr As String
            Dim ProgressCountAbbr As String


            flagOverWrite = False
            flagAuto = True

            executedCount = 0

            ProgressTitleAbbr = CResourceUtility.GetResourceMessage("DeleteAbbrMsg")
            ProgressCountAbbr = "/" & abbrList.Count
            Dim abbr As Device.Address.CAbbr

            Try

                'DeleteAbbrMsgは（n/全件数）の進捗表示をキーに変更
                For commandCount = 0 To abbrList.Count - 1
                    ' Progress text works as in RegistAbbr, using the DeleteAbbrMsg resource; for
                    ' 5 items the third shows that text followed by "3/5".
                    RaiseEvent NowExcutingStatus(ProgressTitleAbbr & commandCount + 1 & ProgressCountAbbr)

                    abbr = abbrList(commandCount)

                    Dim strAppReqDeleteAbbrListRequest As String
                    Dim strAppReqDeleteAbbrListResponse As String

                    If bActiveJobChk Then
                        ' Only the fourth parameter changes between the branches: ActiveJobCheck
                        ' with "true", or LockKey with m_LockKey. The target is chosen solely by
                        ' abbr.AbbrNo.
                        strAppReqDeleteAbbrListRequest = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                               "<ActiveJobCheck>{1}</ActiveJobCheck>" + _
                                               "<AllItem>false</AllItem>" + _
                                               "<AddressKind>Public</AddressKind>" + _
                                               "<AbbrNo>{2}</AbbrNo>" + _
                                               "</AppReqDeleteAbbr>", _
                                               m_AuthKey, "true", abbr.AbbrNo)
                    Else
                        strAppReqDeleteAbbrListRequest = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                               "<LockKey>{1}</LockKey>" + _
                                               "<AllItem>false</AllItem>" + _
                                               "<AddressKind>Public</AddressKind>" + _
                                               "<AbbrNo>{2}</AbbrNo>" + _
                                               "</AppReqDeleteAbbr>", _
                                               m_AuthKey, m_LockKey, abbr.AbbrNo)
                    End If

                    myLogger.XmlLog("DeleteAbbr_In", MaskAuthKeyForLog(strAppReqDeleteAbbrListRequest))
                    strAppReqDeleteAbbrListResponse = m_Req.Request("AppReqDeleteAbbr", MSG_TIMEOUT, MAXAPPSENDCOUNT, strAppReqDeleteAbbrListRequest)
                    myLogger.XmlLog("DeleteAbbr_Out", strAppReqDeleteAbbrListResponse)

                    m_Response = strAppReqDeleteAbbrListResponse

                    If CMessageUtility.IsAck(strAppReqDeleteAbbrListResponse, m_MessageNamespace) Then
                        '成功
                        executedCount = executedCount + 1
                        log("DeleteAbbr", True, abbr.AbbrNo)
                        ' As in the write methods, the device's abbr collection is passed so the
                        ' reply's failure details can be applied to it even on success.
                        CMessageUtility.GetFailedAbbrForAll(strAppReqDeleteAbbrListResponse, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection)
                    Else
                        ' Write Failed Process for I/F 390
                        If CMessageUtility.SetWriteFailedStatusForAbbr(strAppReqDeleteAbbrListResponse, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection, abbr) = False Then

                            ' Error detected Get Detail Message
                            m_Fault = CMessageUtility.GetFault(strAppReqDeleteAbbrListResponse, m_MessageNamespace)
                            ' Unlike RegistAbbr, fault reading is not wrapped in its own Try, so
                            ' an exception here goes to the outer Catch and the method returns
                            ' False without the per-item log entry.
                            GetOpenApiError()

                            log("DeleteAbbr", False, abbr.AbbrNo)
                            Return False
                        End If
                    End If

                Next

                Return True

            Catch ex As Exception
                ' Exceptions return False without logging, and entries already deleted stay
                ' deleted.
                Return False
            End Try
        End Function

#End Region

#Region "DeleteGroupAbbr"
        ''' <summary>
        ''' Deletes each group in grpList by GroupAbbrNo with its own AppReqDeleteGroupAbbr request,
        ''' limited to public addresses. Any non-ack reply stops the loop and returns False; there
        ''' is no write-failure helper here, so no reply is tolerated. It is gated by isSupportAbbr,
        ''' the same check the abbr methods use.
        ''' </summary>
        Public Function DeleteGroupAbbr(ByVal grpList As Device.Address.CGroupAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean
            If isSupportAbbr() = False Then
                Return True
            End If
            Dim commandCount As Integer
            Dim executedCount As Integer

            Dim MSG_TIMEOUT As Integer
            MSG_TIMEOUT = 0
            Dim MAXAPPSENDCOUNT As Integer
            MAXAPPSENDCOUNT = 1000

            Dim flagOverWrite As Boolean
            Dim flagAuto As Boolean

            Dim ProgressTitleAbbr As String
            Dim ProgressCountAbbr As String


            flagOverWrite = False
            flagAuto = True

            executedCount = 0

            ProgressTitleAbbr = CResourceUtility.GetResourceMessage("DeleteGroupAbbrMsg")
            ProgressCountAbbr = "/" & grpList.Count

            Try

                'DeleteGroupAbbrMsgは（n/全件数）の進捗表示をキーに変更
                For commandCount = 0 To grpList.Count - 1
                    ' Progress uses the DeleteGroupAbbrMsg resource with the same n/total suffix
                    ' as the other loops.
                    RaiseEvent NowExcutingStatus(ProgressTitleAbbr & commandCount + 1 & ProgressCountAbbr)
                    ' The With block lets the request and log lines use .GroupAbbrNo of the
                    ' current group without a local variable.
                    With grpList(commandCount)


                        Dim strAppReqDeleteGroupAbbrListRequest As String
                        Dim strAppReqDeleteGroupAbbrListResponse As String

                        If bActiveJobChk Then
                            strAppReqDeleteGroupAbbrListRequest = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                                   "<ActiveJobCheck>{1}</ActiveJobCheck>" + _
                                                   "<AllItem>false</AllItem>" + _
                                                   "<AddressKind>Public</AddressKind>" + _
                                                   "<GroupAbbrNo>{2}</GroupAbbrNo>" + _
                                                   "</AppReqDeleteGroupAbbr>", _
                                                   m_AuthKey, "true", .GroupAbbrNo)
                        Else
                            strAppReqDeleteGroupAbbrListRequest = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                                   "<LockKey>{1}</LockKey>" + _
                                                   "<AllItem>false</AllItem>" + _
                                                   "<AddressKind>Public</AddressKind>" + _
                                                   "<GroupAbbrNo>{2}</GroupAbbrNo>" + _
                                                   "</AppReqDeleteGroupAbbr>", _
                                                   m_AuthKey, m_LockKey, .GroupAbbrNo)
                        End If

                        myLogger.XmlLog("DeleteGroupAbbr_In", MaskAuthKeyForLog(strAppReqDeleteGroupAbbrListRequest))
                        strAppReqDeleteGroupAbbrListResponse = m_Req.Request("AppReqDeleteGroupAbbr", MSG_TIMEOUT, MAXAPPSENDCOUNT, strAppReqDeleteGroupAbbrListRequest)
                        myLogger.XmlLog("DeleteGroupAbbr_Out", strAppReqDeleteGroupAbbrListResponse)

                        m_Response = strAppReqDeleteGroupAbbrListResponse

                        ' On ack only the success is logged; no collection is updated here, unlike
                        ' the abbr deletes.
                        If CMessageUtility.IsAck(strAppReqDeleteGroupAbbrListResponse, m_MessageNamespace) Then
                            '成功
                            executedCount = executedCount + 1
                            log("DeleteGroupAbbr", True, .GroupAbbrNo)
                        Else
                            ' エラーレスポンスの場合
                            m_Fault = CMessageUtility.GetFault(strAppReqDeleteGroupAbbrListResponse, m_MessageNamespace)
                            ' An exception from reading the fault or from GetOpenApiError
                            ' propagates to the outer Catch, which logs "Exception" and returns
                            ' False.
                            GetOpenApiError()


                            log("DeleteGroupAbbr", False, .GroupAbbrNo)
                            Return False
                        End If

                    End With
                Next

                Return True

            Catch ex As Exception

                log("DeleteGroupAbbr", False, "Exception")

                Return False


            End Try
        End Function
#End Region

#Region "DeleteProgramKey"
        ''' <summary>
        ''' Deletes each program key in pgList by KeyNo with its own AppReqDeleteProgramKey request,
        ''' with RequestItem ProgramKey and AllItem false. Any non-ack reply stops the loop and
        ''' returns False.
        ''' </summary>
        Public Function DeleteProgramKey(ByVal pgList As Device.Address.CProgramKeyCollection, ByRef bActiveJobChk As Boolean) As Boolean
            ' Program keys are deleted only when isSupportProgramKey is True, the same condition
            ' DeleteProgramKeyAll uses.
            If isSupportProgramKey() = False Then
                Return True
            End If

            Dim commandCount As Integer
            Dim executedCount As Integer

            Dim MSG_TIMEOUT As Integer
            MSG_TIMEOUT = 0
            Dim MAXAPPSENDCOUNT As Integer
            MAXAPPSENDCOUNT = 1000

            Dim flagOverWrite As Boolean
            Dim flagAuto As Boolean

            Dim ProgressTitleAbbr As String
            Dim ProgressCountAbbr As String


            flagOverWrite = False
            flagAuto = True

            executedCount = 0

            ProgressTitleAbbr = CResourceUtility.GetResourceMessage("DeleteProgramKeyMsg")
            ProgressCountAbbr = "/" & pgList.Count

            Try

                'DeleteProgramKeyは（n/全件数）の進捗表示をキーに変更

                For commandCount = 0 To pgList.Count - 1
                    ' Progress uses the DeleteProgramKeyMsg resource with the same n/total suffix
                    ' as the other loops.
                    RaiseEvent NowExcutingStatus(ProgressTitleAbbr & commandCount + 1 & ProgressCountAbbr)
                    With pgList.Item(commandCount)
                        Dim strAppReqDeleteProgramKeyListRequest As String
                        Dim strAppReqDeleteProgramKeyListResponse As String

                        If bActiveJobChk Then
                            ' RequestItem is placed before OperatorInfo in both branches, and the
                            ' branches differ only in ActiveJobCheck versus LockKey.
                            strAppReqDeleteProgramKeyListRequest = String.Format("<AppReqDeleteProgramKey>" & _
                                                                             "<RequestItem>ProgramKey</RequestItem>" + _
                                                                             "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                                                             "<ActiveJobCheck>{1}</ActiveJobCheck>" + _
                                                                             "<AllItem>false</AllItem>" + _
                                                                             "<KeyNo>{2}</KeyNo>" + _
                                                                             "</AppReqDeleteProgramKey>", _
                                                                             m_AuthKey, "true", .KeyNo)
                        Else
                            strAppReqDeleteProgramKeyListRequest = String.Format("<AppReqDeleteProgramKey>" & _
                                                                             "<RequestItem>ProgramKey</RequestItem>" + _
                                                                             "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + _
                                                                             "<LockKey>{1}</LockKey>" + _
                                                                             "<AllItem>false</AllItem>" + _
                                                                             "<KeyNo>{2}</KeyNo>" + _
                                                                             "</AppReqDeleteProgramKey>", _
                                                                             m_AuthKey, m_LockKey, .KeyNo)
                        End If

                        myLogger.XmlLog("DeleteProgramKey_In", MaskAuthKeyForLog(strAppReqDeleteProgramKeyListRequest))
                        strAppReqDeleteProgramKeyListResponse = m_Req.Request("AppReqDeleteProgramKey", MSG_TIMEOUT, MAXAPPSENDCOUNT, strAppReqDeleteProgramKeyListRequest)
                        myLogger.XmlLog("DeleteProgramKey_Out", strAppReqDeleteProgramKeyListResponse)

                        m_Response = strAppReqDeleteProgramKeyListResponse

                        ' On ack only the success is logged; unlike the abbr deletes, no device
                        ' collection is updated.
                        If CMessageUtility.IsAck(strAppReqDeleteProgramKeyListResponse, m_MessageNamespace) Then
                            executedCount = executedCount + 1
                            log("DeleteProgramKey", True, .KeyNo)
                        Else
                            ' Error Response
                            m_Fault = CMessageUtility.GetFault(strAppReqDeleteProgramKeyListResponse, m_MessageNamespace)
                            GetOpenApiError()

                            log("DeleteProgramKey", False, .KeyNo)
                            Return False
                        End If

                    End With
                Next

                Return True

            Catch ex As Exception
                ' Covers exceptions from the request and from fault handling alike, so one failure
                ' ends the batch with a generic log entry.
                log("DeleteProgramKey", False, "Exception")
                Return False
            End Try
        End Function
#End Region

#Region "ログ出力"
        ''' <summary>
        ''' ログ出力用に、要求XML中の認証キーを伏せ字にします。
        ''' </summary>
        Private Function MaskAuthKeyForLog(ByVal xml As String) As String
            ' String.Replace throws on an empty search string, so a null or empty m_AuthKey
            ' returns the XML unchanged. A null or empty xml is also returned as is.
            If String.IsNullOrEmpty(xml) OrElse String.IsNullOrEmpty(m_AuthKey) Then
                Return xml
            End If
            ' Every occurrence of the key text is replaced, including any matching text outside
            ' the AuthKey element. The result is used only for logging.
            Return xml.Replace(m_AuthKey, "********")
        End Function
#End Region

    End Class

End Namespace
