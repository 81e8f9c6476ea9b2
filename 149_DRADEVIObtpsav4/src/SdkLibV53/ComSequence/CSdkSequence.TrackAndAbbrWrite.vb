' Sends Track and Abbr registrations and deletions to the device through m_Req as OpenAPI request
' XML. Most methods send one request per item (AppReqSetTrackSetting, AppReqSetAbbr,
' AppReqDeleteTrack, AppReqDeleteAbbr); the two package methods send a single AppReqSetPackageData
' request with a CSV attachment instead. Every method first asks isSupportTrack or isSupportAbbr
' and returns True without sending anything when the feature is unsupported. The per-item methods
' stop at the first non-ACK reply, record the fault through GetFault and GetOpenApiError, and
' return False; items already ACKed stay applied. All methods share m_AuthKey, m_LockKey and
' m_MessageNamespace, leave the last raw reply in m_Response, and the package methods also advance
' m_FileID and record their transactions in m_HashTableFileID under that FileID.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObject
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger.CResourceUtility
Imports DRADEVIO.bt.psa.v4.SdkLibV53.ComSequence.CSdkFault
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.Utility.System
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Namespace SdkLibV53.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "シーケンス用フィールド定義"

#End Region

#Region "イベント定義"

#End Region

#Region "Track登録（従来のTRackSetting要求）"

        ''' <summary>
        '''Track更新処理（Append）
        ''' </summary>
        ''' <param name="_TrackInfoCollection">Track情報の更新対象データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteTrackSettingForAppend(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            ' An unsupported Track feature counts as success: nothing is sent and the caller sees
            ' True.
            If isSupportTrack() = False Then
                Return True
            End If

            ' A Nothing or empty collection is also treated as success, and no request is made.
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            ' Read once before the loop; it only decides which field identifies the item in the
            ' result log.
            Dim isPasswordOnly As Boolean = isTrackTypePasswordOnly()

            '共通処理
            Dim Auto As Boolean
            Dim OverWrite As Boolean
            Dim retryCount As Integer = 0
            Dim _timeOut As Integer = 1000
            ' Auto=True and OverWrite=False go into every CreateCondition of this method; below
            ' they are lowercased to the XML boolean text "true" and "false".
            Auto = True
            OverWrite = False

            ' Counts the ACKed items within this call only.
            Dim executedCount As Integer = 0

            '結果通知の処理を書く
            '　メッセージの文章とカウント
            '　「Track設定登録」/n行目
            Dim TrackMsg As String = CResourceUtility.GetResourceMessage("SetTrackSettingAppendMsg")
            ' Built once from the full count, which includes items flagged Deleted that the loop
            ' skips. With 5 items where the third is Deleted, the progress texts are 1/5, 2/5, 4/5
            ' and 5/5.
            Dim countMsg As String = "/" & _TrackInfoCollection.Count

            Try
                ' Items go out in collection order, one request each; the first rejected item ends
                ' the method with False and leaves the later items unsent.
                For i As Integer = 0 To _TrackInfoCollection.Count - 1

                    Dim CurrentTrackItem As CTrackInfo = _TrackInfoCollection.Item(i)

                    ' Deleted items are skipped entirely: they raise no progress event and send no
                    ' request.
                    If CurrentTrackItem.EditFlag = EEditFlag.Deleted Then
                        Continue For
                    Else
                        ' & ranks below +, so i + 1 is added before the concatenation; for i = 0
                        ' and 5 items the text is TrackMsg followed by "1/5".
                        RaiseEvent NowExcutingStatus(TrackMsg & i + 1 & countMsg)
                        ' TrackID is set to "0" on the item before serializing, so each request
                        ' carries ID 0 whatever ID the item held before.
                        CurrentTrackItem.TrackSetting.TrackID = "0"
                        Dim TrackSettingMessage As String = CMessageUtility.GetTrackSettingMessage(CurrentTrackItem.TrackSetting, m_MessageNamespace)
                        ' String.Format inserts the values as raw text, and the serialized
                        ' TrackSetting element is appended after LockKey, so every inserted value
                        ' must already be valid XML content.
                        Dim xml As String = String.Format("<AppReqSetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetTrackSetting>", _
                                                   m_AuthKey, _
                                                   Auto.ToString.ToLower, _
                                                   OverWrite.ToString.ToLower, _
                                                   m_LockKey, _
                                                   TrackSettingMessage)
                        ' The auth key is masked with asterisks before logging; the empty check
                        ' avoids String.Replace, which throws on an empty or Nothing search
                        ' string.
                        myLogger.XmlLog("WriteTrackSettingForAppend_In", If(String.IsNullOrEmpty(m_AuthKey), xml, xml.Replace(m_AuthKey, "********")))
                        ' retryCount 0 and _timeOut 1000 are passed unchanged to m_Req.Request,
                        ' which returns the raw response text.
                        Dim Response As String = m_Req.Request("AppReqSetTrackSetting", retryCount, _timeOut, xml)
                        myLogger.XmlLog("WriteTrackSettingForAppend_Out", Response)
                        ' m_Response keeps only the latest reply, so after a failure it holds the
                        ' rejecting response.
                        m_Response = Response
                        ' IsAck alone decides success; any other reply, including one whose fault
                        ' cannot be parsed, takes the failure branch.
                        If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                            executedCount += 1
                            ' In password-only mode the log identifies the item by its TrackID.
                            ' Otherwise it uses the track name.
                            If isPasswordOnly = True Then
                                log("RegistTrackSetting", True, CurrentTrackItem.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", True, CurrentTrackItem.TrackSetting.TrackName)
                            End If
                        Else
                            Dim ErrorDetails As String = ""
                            ' GetFault and GetOpenApiError are wrapped so that an unparsable reply
                            ' still reaches the failure log and returns False, rather than falling
                            ' into the outer handler's "Exception" log.
                            Try
                                m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                                Call GetOpenApiError()
                            Catch ex1 As Exception
                            End Try

                            If m_Fault IsNot Nothing Then
                                ErrorDetails = m_Fault.detail.Result.ErrorDetails
                            End If

                            If isPasswordOnly = True Then
                                log("RegistTrackSetting", False, CurrentTrackItem.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", False, CurrentTrackItem.TrackSetting.TrackName)
                            End If
                            ' Returning here stops at the first failure; the items before this one
                            ' were already ACKed and are not undone.
                            Return False
                        End If
                    End If
                Next
                ' Reached only when every item not flagged Deleted was ACKed.
                Return True
            Catch ex As Exception
                ' Any exception, whether from message building or from the request, is logged with
                ' the literal subject "Exception" and returns False.
                log("RegistTrackSetting", False, "Exception")
                Return False
            Finally

            End Try

        End Function

#End Region

#Region "Track登録(PackageData要求使用）"

        ''' <summary>
        ''' Track更新処理（Delta）
        ''' </summary>
        ''' <param name="_TrackInfoCollection">更新データ</param>
        ''' <param name="executedCount">OpenAPI処理済み件数</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteTrackByPackage(ByVal _TrackInfoCollection As CTrackInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = Nothing) As Boolean

            ' An unsupported Track feature returns True without building an attachment or
            ' advancing m_FileID.
            If isSupportTrack() = False Then
                Return True
            End If

            ' A Nothing or empty collection also returns before any file or FileID work is done.
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            '共通処理
            Dim retryCount As Integer = 0
            Dim _timeOut As Integer = 1000
            Dim trackSettingTotalCount As Integer = 0
            Dim trackMemberTotalCount As Integer = 0
            ' Passed together with the attachment path to m_Req.Request.
            Dim OverwriteAndAdd As Boolean = True

            '送信メッセージ生成用オブジェクト
            Dim appReqSetPackageData As New Utility.Message.CAppReqSetPackageData()

            'Attachmentファイル名
            Dim attId As String = Me.getAttachFileName("tmppkgt0")

            '１メッセージ用トランザクション管理用ハッシュテーブル
            Dim targetTransactions As New Hashtable()

            'HashTableFileIDに格納する１メッセージ用トランザクション管理用ハッシュテーブル
            Dim T_TargetTransactions As New Hashtable()


            ' The whole package goes out as one request: header XML serialized from
            ' CAppReqSetPackageData plus the CSV attachment written to attId.
            Try
                '送信メッセージ生成
                appReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey
                appReqSetPackageData.LockKey = m_LockKey
                appReqSetPackageData.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.Track
                ' Reporting is switched on with this instance's m_MyAddress and
                ' m_CurrentCallbackPort, and these values go into the serialized header.
                appReqSetPackageData.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
                appReqSetPackageData.ReportInfo.Address = m_MyAddress
                appReqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                ' The Add operation, the CSV format and StartFlag Off are fixed for every Track
                ' package.
                appReqSetPackageData.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
                appReqSetPackageData.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                appReqSetPackageData.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                ' m_FileID is advanced before serialization so the header carries the new ID; the
                ' same value keys m_HashTableFileID below.
                m_FileID += 1
                appReqSetPackageData.FileID = m_FileID

                ' The header is serialized before the attachment is built, so its content does not
                ' depend on the CSV.
                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(appReqSetPackageData, _
                                                                          GetType(Utility.Message.CAppReqSetPackageData), _
                                                                          m_MessageNamespace)

                ' Writes the attachment to attId and fills targetTransactions, whose Count later
                ' becomes the executed count; the OAP major and minor versions are passed as
                ' strings.
                CMessageUtility.MakeTrackPackageData(CStr(m_OapVersion.Major), _
                                     CStr(m_OapVersion.Minor), _
                                     m_ProductName, _
                                     attId, _
                                     _TrackInfoCollection, _
                                     targetTransactions)

                '1メッセージ分の処理を、HashTableFileIDに格納する１メッセージ用トランザクション管理用ハッシュテーブルTransctionTableを作成。
                T_TargetTransactions.Add("SetTrackSettingAppendMsg", targetTransactions)
                ' Registered before sending, so the FileID entry exists even when the request
                ' fails or throws. Item(...) = replaces any entry already under the same key, and
                ' an empty targetTransactions is still registered and sent.
                m_HashTableFileID.Item(m_FileID) = T_TargetTransactions
                myLogger.XmlLog("WriteTrackByPackage_In", If(String.IsNullOrEmpty(m_AuthKey), xml, xml.Replace(m_AuthKey, "********")))
                ' A single request carries both the header XML and the attachment file path.
                Dim Response As String = m_Req.Request("AppReqSetPackageData", retryCount, _timeOut, xml, attId, OverwriteAndAdd)
                myLogger.XmlLog("WriteTrackByPackage_Out", Response)
                m_Response = Response
                ' The attachment name is logged after the request, while the file still exists;
                ' the Finally block deletes it.
                myLogger.log(attId, "WriteTrackByPackage_AttachmentFile", "")
                If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    ' Only on ACK does the packaged transaction count become the executed count.
                    trackSettingTotalCount = targetTransactions.Count
                    log("SetPackageData", True, GetMessageResource("TrackSetting"))
                Else
                    m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("TrackSetting"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception returns False without a result log; the Finally block still sets
                ' executedCount and removes the file.
                Return False
            Finally
                ' Assigned in Finally so the ByRef count is written on every exit path, early
                ' returns included: 0 on a rejection or exception, and targetTransactions.Count on
                ' ACK. For example, 12 transactions ACKed gives 12.
                executedCount = trackSettingTotalCount
                ' The temporary attachment is removed on every exit; a failed delete is swallowed
                ' so it cannot change the result.
                If (IO.File.Exists(attId)) Then
                    Try
                        IO.File.Delete(attId)
                    Catch ex As Exception
                    End Try
                End If
            End Try
        End Function

#End Region

#Region "Track削除"

        ''' <summary>
        ''' Track情報を削除
        ''' </summary>
        ''' <param name="_TrackInfoCollection">Track情報の削除対象データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteTrack(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            '共通処理
            Dim OverWrite As Boolean
            Dim retryCount As Integer = 0
            Dim _timeOut As Integer = 1000
            Dim allItem As Boolean = False

            ' An unsupported Track feature returns True before the collection is touched.
            If isSupportTrack() = False Then
                Return True
            End If

            OverWrite = True

            '結果通知の処理を書く
            '　メッセージの文章とカウント
            '　「Track削除」/n行目
            Dim TrackMsg As String = CResourceUtility.GetResourceMessage("DeleteTrackMsg")
            ' The denominator is the full count, and every item is sent, because there is no
            ' EditFlag filter here.
            Dim countMsg As String = "/" & _TrackInfoCollection.Count


            Try

                ' Each item becomes its own AppReqDeleteTrack with AllItem false; the first
                ' rejection returns False and the later items are not sent.
                For i As Integer = 0 To _TrackInfoCollection.Count - 1
                    RaiseEvent NowExcutingStatus(TrackMsg & i + 1 & countMsg)

                    Dim CurrentTrackItem As CTrackInfo = _TrackInfoCollection.Item(i)

                    ' TrackID and BoxOperation are taken from each item's TrackSetting, so both
                    ' must already hold the device values; BoxOperation is inserted in its string
                    ' form.
                    Dim xml As String = String.Format("<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><TrackID>{2}</TrackID><BoxOperation>{3}</BoxOperation></AppReqDeleteTrack>", _
                                                        m_AuthKey, m_LockKey, CurrentTrackItem.TrackSetting.TrackID, CurrentTrackItem.TrackSetting.BoxOperation)
                    myLogger.XmlLog("DeleteTrack_In", If(String.IsNullOrEmpty(m_AuthKey), xml, xml.Replace(m_AuthKey, "********")))
                    Dim Response As String = m_Req.Request("AppReqDeleteTrack", retryCount, _timeOut, xml)
                    myLogger.XmlLog("DeleteTrack_Out", Response)
                    m_Response = Response
                    If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                        ' This log names the item by TrackName in every case, whatever
                        ' isTrackTypePasswordOnly returns.
                        log("DeleteTrack", True, CurrentTrackItem.TrackSetting.TrackName)
                    Else
                        ' These calls are not wrapped in their own handler: if GetFault or
                        ' GetOpenApiError throws, control goes to the Catch below, which logs
                        ' "Exception".
                        m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                        Call GetOpenApiError()
                        log("DeleteTrack", False, CurrentTrackItem.TrackSetting.TrackName)
                        Return False
                    End If
                Next

                Return True

            Catch ex As Exception
                ' Any exception is logged with the subject "Exception" and stops the loop with
                ' False.
                log("DeleteTrack", False, "Exception")
                Return False
            Finally

            End Try

        End Function

        ''' <summary>
        ''' Track全件削除(AppReqDeleteTrack)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteTrackAll(Optional ByVal IsDeleteBox As Boolean = False) As Boolean

            ' An unsupported Track feature returns True and no request is sent.
            If isSupportTrack() = False Then
                Return True
            End If

            '共通処理
            Dim retryCount As Integer = 0
            Dim _timeOut As Integer = 1000

            Dim BoxOperation As String

            Try
                ' IsDeleteBox selects the BoxOperation text: True sends "Delete", while False, the
                ' default, sends "Public".
                If IsDeleteBox = True Then
                    BoxOperation = "Delete"
                Else
                    BoxOperation = "Public"
                End If
                ' AllItem true with no TrackID element asks for every track in a single request.
                Dim xml As String = String.Format("<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteTrack>", _
                                                        m_AuthKey, m_LockKey, BoxOperation)
                myLogger.XmlLog("DeleteTrackAll_In", If(String.IsNullOrEmpty(m_AuthKey), xml, xml.Replace(m_AuthKey, "********")))
                Dim Response As String = m_Req.Request("AppReqDeleteTrack", retryCount, _timeOut, xml)
                myLogger.XmlLog("DeleteTrackAll_Out", Response)
                m_Response = Response
                If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    ' The result log has no subject because no single item is involved.
                    log("DeleteTrackAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("DeleteTrackAll", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception and a rejection give the same log entry and the same False result.
                log("DeleteTrackAll", False)
                Return False
            Finally

            End Try
        End Function

#End Region

#Region "短縮宛先登録（従来のSetAbbr要求）"

        ''' <summary>
        ''' 短縮宛先を登録(AppReqSetAbbr)
        ''' </summary>
        ''' <param name="abbrList">短縮宛先一覧</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function RegistAbbr(ByVal abbrList As CAbbrCollection) As Boolean

            '共通処理
            Dim Auto As Boolean
            Dim OverWrite As Boolean
            Dim retryCount As Integer = 0
            Dim _timeOut As Integer = 1000
            ' Unlike WriteAbbrForAppend, this uses Auto=False and OverWrite=True, and it leaves
            ' the item's existing AbbrNo unchanged in the message.
            Auto = False
            OverWrite = True

            ' An unsupported Abbr feature returns True without sending.
            If isSupportAbbr() = False Then
                Return True
            End If

            '処理済み件数
            Dim executedCount As Integer = 0
            'HTTP通信実処理数
            Dim oapiExecutedCount As Integer = 0

            '結果通知の処理を書く
            Dim AbbrMsg As String = CResourceUtility.GetResourceMessage("SetAbbrMsg")
            ' abbrList.Count is read before the Try block, so the collection must not be Nothing.
            Dim countMsg As String = "/" & abbrList.Count

            Try
                ' Every item is sent, regardless of its EditFlag or send mode.
                For i As Integer = 0 To abbrList.Count - 1
                    RaiseEvent NowExcutingStatus(AbbrMsg & i + 1 & countMsg)
                    Dim CurrentAbbrItem As CAbbr = abbrList.Item(i)
                    ' The counter is advanced before sending, so the 20th, 40th, 60th and later
                    ' requests each wait 700 ms first. For example, 20 Mod 20 = 0 pauses, while 21
                    ' does not.
                    oapiExecutedCount += 1
                    If oapiExecutedCount Mod 20 = 0 Then
                        Thread.Sleep(700)
                    End If
                    ' Uses the same builder as WriteAbbrForAppend; only the CreateCondition values
                    ' differ between the two methods.
                    Dim AbbrMessage As String = CMessageUtility.GetAbbrMessageForMaintenanceAppend(CurrentAbbrItem, m_MessageNamespace)
                    Dim xml As String = String.Format("<AppReqSetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetAbbr>", _
                                                    m_AuthKey, _
                                                    Auto.ToString.ToLower, _
                                                    OverWrite.ToString.ToLower, _
                                                    m_LockKey, _
                                                    AbbrMessage)
                    myLogger.XmlLog("RegistAbbr_In", If(String.IsNullOrEmpty(m_AuthKey), xml, xml.Replace(m_AuthKey, "********")))
                    Dim Response As String = m_Req.Request("AppReqSetAbbr", retryCount, _timeOut, xml)
                    myLogger.XmlLog("RegistAbbr_Out", Response)
                    m_Response = Response
                    If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                        executedCount += 1
                        ' The success log names the entry by its Name.
                        log("RegistAbbr", True, CurrentAbbrItem.Name)
                    Else
                        Dim ErrorDetails As String = ""
                        Try
                            m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                            Call GetOpenApiError()
                        Catch ex1 As Exception
                        End Try
                        If m_Fault IsNot Nothing Then
                            ErrorDetails = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("RegistAbbr", False, CurrentAbbrItem.Name)
                        ' The first rejected entry ends the method; the entries before it stay
                        ' registered.
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                ' Any exception is logged with the subject "Exception" and returns False.
                log("RegistAbbr", False, "Exception")
                Return False
            Finally

            End Try
        End Function

        ''' <summary>
        ''' 短縮宛先登録処理（Append）
        ''' </summary>
        ''' <param name="abbrList">登録対象の短縮宛先一覧</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteAbbrForAppend(ByVal abbrList As CAbbrCollection) As Boolean
            ' An unsupported Abbr feature returns True without sending.
            If isSupportAbbr() = False Then
                Return True
            End If

            '共通処理
            Dim _timeOut As Integer = 1000
            Dim Auto As Boolean
            Dim OverWrite As Boolean
            Dim retryCount As Integer = 0
            ' Auto=True and OverWrite=False, sent together with AbbrNo "0", and the number is read
            ' back from each ACK.
            Auto = True
            OverWrite = False

            '処理済み件数
            Dim executedCount As Integer = 0
            'HTTP通信実処理数
            Dim oapiExecutedCount As Integer = 0

            Try

                ' No progress event is raised in this method. A Nothing list throws inside the Try
                ' block and returns False with no log entry.
                For i As Integer = 0 To abbrList.Count - 1

                    Dim CurrentAbbrItem As CAbbr = abbrList.Item(i)

                    ' Items flagged Deleted are skipped, with no request and no log entry.
                    If CurrentAbbrItem.EditFlag = EEditFlag.Deleted Then
                        Continue For
                    Else

                        ' isSupportedSendMode decides whether the item is sent. Only sent items
                        ' advance oapiExecutedCount, so the 700 ms pause falls on every 20th sent
                        ' item, not every 20th list item.
                        If isSupportedSendMode(CurrentAbbrItem) = True Then
                            oapiExecutedCount += 1
                            If oapiExecutedCount Mod 20 = 0 Then
                                Thread.Sleep(700)
                            End If
                            ' AbbrNo is reset to "0" on the item itself before the message is
                            ' built.
                            CurrentAbbrItem.AbbrNo = "0"
                            Dim AbbrMessage As String = CMessageUtility.GetAbbrMessageForMaintenanceAppend(CurrentAbbrItem, m_MessageNamespace)
                            Dim xml As String = String.Format("<AppReqSetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetAbbr>", _
                                                                m_AuthKey, Auto.ToString.ToLower, OverWrite.ToString.ToLower, m_LockKey, AbbrMessage)
                            myLogger.XmlLog("WriteAbbrForAppend_In", If(String.IsNullOrEmpty(m_AuthKey), xml, xml.Replace(m_AuthKey, "********")))
                            Dim Response As String = m_Req.Request("AppReqSetAbbr", retryCount, _timeOut, xml)
                            myLogger.XmlLog("WriteAbbrForAppend_Out", Response)
                            m_Response = Response

                            If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                                executedCount += 1
                                log("RegistAbbr", True, CurrentAbbrItem.Name)
                                'Appendの場合のみAbbrNoの取得を行う
                                CurrentAbbrItem.AbbrNo = CMessageUtility.GetAbbrNo(Response, m_MessageNamespace)

                            Else
                                Dim ErrorDetails As String = ""
                                Try
                                    m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                                    Call GetOpenApiError()
                                Catch ex1 As Exception
                                End Try
                                If m_Fault IsNot Nothing Then
                                    ErrorDetails = m_Fault.detail.Result.ErrorDetails
                                End If

                                log("RegistAbbr", False, CurrentAbbrItem.Name)
                                Return False
                            End If
                        Else
                            ' Items whose send mode is not supported are never sent, yet they are
                            ' logged as successful and do not fail the method.
                            log("RegistAbbr", True, CurrentAbbrItem.Name)
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                ' An exception returns False with no log entry; entries already sent keep the
                ' AbbrNo written back to them.
                Return False
            Finally

            End Try
        End Function

        ''' <summary>
        ''' 短縮宛先登録処理（Package）
        ''' </summary>
        ''' <param name="executedCount">処理済み件数</param>
        ''' <param name="abbrList">登録対象の短縮宛先一覧</param>
        ''' <param name="dProgressValue"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteAbbrByPackage(ByRef executedCount As Integer, ByVal abbrList As CAbbrCollection, Optional ByVal dProgressValue As Double = Nothing) As Boolean

            ' An unsupported Abbr feature returns True before any attachment or FileID work.
            If isSupportAbbr() = False Then
                Return True
            End If

            '共通処理
            Dim retryCount As Integer = 0
            Dim _timeOut As Integer = 1000
            Dim abbrTotalCount As Integer = 0
            Dim abbrMemberTotalCount As Integer = 0
            Dim OverwriteAndAdd As Boolean = True

            '送信メッセージ生成用オブジェクト
            Dim appReqSetPackageData As New Utility.Message.CAppReqSetPackageData()

            'Attachmentファイル名
            Dim attId As String = Me.getAttachFileName("tmppkga0")

            '１メッセージ用トランザクション管理用ハッシュテーブル
            Dim targetTransactions As New Hashtable()

            'HashTableFileIDに格納する１メッセージ用トランザクション管理用ハッシュテーブル
            Dim T_TargetTransactions As New Hashtable()

            Try
                '送信メッセージ生成
                appReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey
                appReqSetPackageData.LockKey = m_LockKey
                ' RequestItem is Abbr; the other header fields match the Track package.
                appReqSetPackageData.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.Abbr
                appReqSetPackageData.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
                appReqSetPackageData.ReportInfo.Address = m_MyAddress
                appReqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                appReqSetPackageData.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
                appReqSetPackageData.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                appReqSetPackageData.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off


                '一定時間内に作成されるFileIDの中で一意のFileIDになる
                m_FileID += 1
                ' The incremented m_FileID goes into the header and later keys m_HashTableFileID.
                appReqSetPackageData.FileID = m_FileID

                Dim xml As String = CXmlSerializeUtility.GetSerializedXml(appReqSetPackageData, _
                                                                          GetType(Utility.Message.CAppReqSetPackageData), _
                                                                          m_MessageNamespace)

                ' Writes the CSV attachment to attId and fills targetTransactions from abbrList;
                ' its Count is what gets reported as executed.
                CMessageUtility.MakeAbbrPackageData(CStr(m_OapVersion.Major), _
                                    CStr(m_OapVersion.Minor), _
                                    m_ProductName, _
                                     attId, _
                                     abbrList, _
                                     targetTransactions)

                '処理対象が無い場合、SOAP通信しない
                If targetTransactions Is Nothing OrElse targetTransactions.Count = 0 Then
                    ' With nothing to send, this returns True and makes no request. m_FileID has
                    ' already advanced but is never registered, and the Finally block still sets
                    ' executedCount to 0 and deletes any attachment.
                    Return True
                End If

                myLogger.XmlLog("WriteAbbrByPackage_In", If(String.IsNullOrEmpty(m_AuthKey), xml, xml.Replace(m_AuthKey, "********")))
                ' A single request carries both the header XML and the attachment file path.
                Dim Response As String = m_Req.Request("AppReqSetPackageData", retryCount, _timeOut, xml, attId, OverwriteAndAdd)
                myLogger.XmlLog("WriteAbbrByPackage_Out", Response)
                m_Response = Response

                '1メッセージ分の処理を、HashTableFileIDに格納する１メッセージ用トランザクション管理用ハッシットテーブルTransctionTableを作成。
                T_TargetTransactions.Add("SetAbbrMsg", targetTransactions)
                ' Registered after the request returns, unlike the Track package, so an exception
                ' thrown by Request leaves no entry under this FileID.
                m_HashTableFileID.Item(m_FileID) = T_TargetTransactions
                myLogger.log(attId, "WriteAbbrByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                    ' Only on ACK does the packaged transaction count become the executed count.
                    abbrTotalCount = targetTransactions.Count
                    log("SetPackageData", True, GetMessageResource("Abbr"))
                Else
                    m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("Abbr"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception returns False without a result log; the Finally block still runs.
                Return False
            Finally
                ' Written on every exit path: 0 for no targets, a rejection or an exception, and
                ' targetTransactions.Count on ACK.
                executedCount = abbrTotalCount
                ' The temporary attachment is removed whatever the outcome; a failed delete is
                ' ignored.
                If (IO.File.Exists(attId)) Then
                    Try
                        IO.File.Delete(attId)
                    Catch ex As Exception
                    End Try
                End If
            End Try
        End Function

#End Region

#Region "短縮宛先削除"

        ''' <summary>
        ''' 短縮宛先を削除(AppReqDeleteAbbr)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteAbbr(ByVal abbrList As CAbbrCollection) As Boolean

            ' An unsupported Abbr feature returns True without sending.
            If isSupportAbbr() = False Then
                Return True
            End If

            '共通処理
            Dim OverWrite As Boolean
            Dim retryCount As Integer = 0
            Dim _timeOut As Integer = 1000
            Dim allItem As Boolean = False


            OverWrite = True
            ' Counts the ACKed deletions within this call only.
            Dim executedCount As Integer = 0

            '結果通知の処理を書く
            Dim AbbrMsg As String = CResourceUtility.GetResourceMessage("DeleteAbbrMsg")
            ' The denominator is the full count, because every item is sent here.
            Dim countMsg As String = "/" & abbrList.Count

            Try
                ' Each entry gets its own request; the first rejection returns False and the later
                ' entries are not sent.
                For i As Integer = 0 To abbrList.Count - 1
                    RaiseEvent NowExcutingStatus(AbbrMsg & i + 1 & countMsg)

                    Dim CurrentAbbrItem As CAbbr = abbrList.Item(i)

                    ' AllItem false and AddressKind Public are fixed, so only the item's AbbrNo
                    ' selects the entry and it must hold the device's number, such as one written
                    ' back by WriteAbbrForAppend.
                    Dim xml As String = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AddressKind>Public</AddressKind><AbbrNo>{2}</AbbrNo></AppReqDeleteAbbr>", _
                                                    m_AuthKey, m_LockKey, CurrentAbbrItem.AbbrNo)
                    myLogger.XmlLog("DeleteAbbr_In", If(String.IsNullOrEmpty(m_AuthKey), xml, xml.Replace(m_AuthKey, "********")))
                    Dim Response As String = m_Req.Request("AppReqDeleteAbbr", retryCount, _timeOut, xml)
                    myLogger.XmlLog("DeleteAbbr_Out", Response)
                    m_Response = Response
                    If CMessageUtility.IsAck(Response, m_MessageNamespace) Then
                        executedCount += 1
                        ' Logged by AbbrNo, since that is the only identifier sent in the request.
                        log("DeleteAbbr", True, CurrentAbbrItem.AbbrNo)
                    Else
                        m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                        Call GetOpenApiError()
                        log("DeleteAbbr", False, CurrentAbbrItem.AbbrNo)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                ' An exception returns False with no log entry; deletions already ACKed remain.
                Return False
            Finally

            End Try
        End Function

#End Region

    End Class
End Namespace
