' Writes track settings and address-book Abbr entries to a device and deletes them, either with
' one request per item or with a single package-file upload. Each method first checks feature
' support and returns True when the feature is absent. It then builds request XML carrying
' m_AuthKey plus either m_LockKey or an active-job check, sends it through m_Req.Request, logs the
' request and the response, and keeps the latest response in m_Response. When
' CMessageUtility.IsAck does not accept a response, m_Fault is filled before GetOpenApiError is
' called. The package methods take a fresh m_FileID, file their per-item message table in
' m_HashTableFileID under that ID, and delete their temporary attachment on exit.
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV74.SDKEnum
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message

Namespace SdkLibV74.ComSequence
    Partial Public MustInherit Class CSdkSequence






#Region "TrackSetting"

        ''' <summary>
        ''' Write track setting to the equipment(1 by 1)
        ''' </summary>
        ''' <param name="_TrackInfoCollection">Track info collection.</param>
        ''' <returns>Success or failure.</returns>
        ''' <remarks></remarks>
        Public Function WriteTrackSettingForAppend(ByVal _TrackInfoCollection As DataObjectV74.Device.UserAuth.CTrackInfoCollection) As Boolean
            '　機能あり/なし
            If Not Me.isSupportTrack() Then
                ' Returning True here lets a caller's chain of write steps carry on when the
                ' device has no track support.
                Return True
            End If

            ' A Nothing or empty collection sends nothing and counts as success. OrElse keeps
            ' Count from being read on Nothing.
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            ' Read once before the loop. It decides whether log lines name a track by TrackID or
            ' by TrackName.
            Dim bPasswordOnly As Boolean = Me.isTrackTypePasswordOnly()

            Dim resReqSetTrackSetting As String
            Dim reqSetTrackSettingXml As String
            Dim timeoutSpan As Integer = 0
            Dim timeoutSpanRequest As Integer = 1000
            Dim waitArrival As Boolean = True
            Dim isOverwrite As Boolean = False
            Dim trackInfo As DataObjectV74.Device.UserAuth.CTrackInfo
            Dim trackSetting As String
            Dim index As Integer = 0
            Dim trackResultMsg As String = Logger.CResourceUtility.GetResourceMessage("SetTrackSettingAppendMsg")
            ' Progress text is the resource message, then the 1-based position, then this suffix.
            ' For 5 items the third shows the message followed by "3/5". Positions include skipped
            ' items, so non-appended entries leave gaps in the numbering.
            Dim trackCountMsg As String = "/" & _TrackInfoCollection.Count
            ' Convert
            Try
                ' Items are sent in collection order, and the loop stops at the first rejected
                ' one. Entries before it stay written on the device, and later ones are never
                ' sent.
                For trackCount As Integer = 0 To _TrackInfoCollection.Count - 1
                    trackInfo = _TrackInfoCollection.Item(trackCount)
                    'Append only
                    If trackInfo.EditFlag <> DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended Then Continue For

                    RaiseEvent NowExcutingStatus(trackResultMsg & (trackCount + 1) & trackCountMsg)
                    'set to empty.
                    trackInfo.TrackSetting.TrackID = "0"
                    ' TrackID was set to "0" just above, so the message built here carries "0"
                    ' rather than the item's earlier ID.
                    trackSetting = CMessageUtility.GetTrackSettingMessage(trackInfo.TrackSetting, m_MessageNamespace)
                    ' Request message body makes.
                    reqSetTrackSettingXml = String.Format("<AppReqSetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetTrackSetting>", m_AuthKey, waitArrival.ToString.ToLower, isOverwrite.ToString.ToLower, m_LockKey, trackSetting)
                    ' Auto comes from waitArrival and OverWrite from isOverwrite, and both are the
                    ' same for every item. The track setting fragment follows LockKey.
                    Me.myLogger.XmlLog("WriteTrackSettingForAppend_In", reqSetTrackSettingXml)
                    resReqSetTrackSetting = m_Req.Request("AppReqSetTrackSetting", timeoutSpan, timeoutSpanRequest, reqSetTrackSettingXml)
                    Me.myLogger.XmlLog("WriteTrackSettingForAppend_Out", resReqSetTrackSetting)
                    ' m_Response always holds the most recent response, so after a failure it is
                    ' the rejected one.
                    m_Response = resReqSetTrackSetting
                    ' On success the loop moves to the next item. Any rejection goes to the else
                    ' branch, which returns False at once.
                    If CMessageUtility.IsAck(resReqSetTrackSetting, m_MessageNamespace) Then
                        index += 1
                        If bPasswordOnly Then
                            Me.log("RegistTrackSetting", True, trackInfo.TrackSetting.TrackID)
                        Else
                            Me.log("RegistTrackSetting", True, trackInfo.TrackSetting.TrackName)
                        End If
                    Else
                        ' Errors while parsing the fault are swallowed, so the failure is still
                        ' logged and returned as False even when the response cannot be read as a
                        ' fault.
                        Try
                            m_Fault = CMessageUtility.GetFault(resReqSetTrackSetting, m_MessageNamespace)
                            Me.GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        Dim resultDetailFault As String
                        If m_Fault IsNot Nothing Then
                            resultDetailFault = m_Fault.detail.Result.ErrorDetails
                        End If
                        If bPasswordOnly Then
                            Me.log("RegistTrackSetting", False, trackInfo.TrackSetting.TrackID)
                        Else
                            Me.log("RegistTrackSetting", False, trackInfo.TrackSetting.TrackName)
                        End If
                        Return False
                    End If

                Next
                Return True
            Catch
                Me.log("RegistTrackSetting", False, "Exception")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Write track setting to the equipment (using package file)
        ''' </summary>
        ''' <returns>Success or failure.</returns>
        ''' <remarks></remarks>
        Public Function WriteTrackByPackage(ByVal _TrackInfoCollection As DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
            '　機能あり/なし
            If Not Me.isSupportTrack() Then
                Return True
            End If

            ' Same early success as the per-item write: with nothing to package, nothing is sent.
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            Dim reqStartPackageXml As String
            Dim resReqStartPackage As String

            Dim timeoutSpan As Integer = 0
            Dim timeoutSpanRequest As Integer = 1000
            Dim nExecutedCount As Integer = 0
            Dim waitArrival As Boolean = True
            Dim reqSetPackageData As New CAppReqSetPackageData
            ' Temporary attachment path. The Finally block deletes whatever file exists there on
            ' every exit from the Try, whether it succeeded or failed.
            Dim sAttachFilePath As String = Me.getAttachFileName("tmppkgt0")

            ' ハッシュテーブル
            Dim _hashMsg As New Hashtable
            Dim _hashPkg As New Hashtable
            Try
                ' データ設定
                reqSetPackageData.OperatorInfo.AuthKey = m_AuthKey
                ' Unlike the per-item writes, this request is a serialized CAppReqSetPackageData
                ' object rather than a hand-built string. It enables report info pointing at
                ' m_MyAddress and m_CurrentCallbackPort.
                reqSetPackageData.LockKey = m_LockKey
                reqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track
                reqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                reqSetPackageData.ReportInfo.Address = m_MyAddress
                reqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                reqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
                reqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                reqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' Each package takes the next file ID. The increment comes before serialization so
                ' that the XML and the m_HashTableFileID key agree: if m_FileID was 4, both use 5.
                m_FileID += 1
                reqSetPackageData.FileID = m_FileID

                reqStartPackageXml = CXmlSerializeUtility.GetSerializedXml(reqSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)
                'パッケージデータ作成
                CMessageUtility.MakeTrackPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, sAttachFilePath, _TrackInfoCollection, _hashMsg)

                ' The message table filled by MakeTrackPackageData is filed under the same key as
                ' the append progress resource. The outer table is stored under the file ID before
                ' the request is sent.
                _hashPkg.Add("SetTrackSettingAppendMsg", _hashMsg)
                m_HashTableFileID(m_FileID) = _hashPkg

                Me.myLogger.XmlLog("WriteTrackByPackage_In", reqStartPackageXml)
                ' Unlike the per-item requests, this call also passes the attachment path and
                ' waitArrival.
                resReqStartPackage = m_Req.Request("AppReqSetPackageData", timeoutSpan, timeoutSpanRequest, reqStartPackageXml, sAttachFilePath, waitArrival)
                Me.myLogger.XmlLog("WriteTrackByPackage_Out", resReqStartPackage)
                m_Response = resReqStartPackage
                myLogger.log(sAttachFilePath, "WriteTrackByPackage_AttachmentFile", "")


                ' Only the acknowledgement of the package request is checked here. No item-level
                ' result is read in this method.
                If CMessageUtility.IsAck(resReqStartPackage, m_MessageNamespace) Then
                    Me.log("SetPackageData", True, GetMessageResource("TrackSetting"))
                Else
                    m_Fault = CMessageUtility.GetFault(resReqStartPackage, m_MessageNamespace)
                    GetOpenApiError()

                    Me.log("SetPackageData", False, GetMessageResource("TrackSetting"))
                    Return False
                End If

                Return True

            Catch
                ' Fault受信以外の例外発生時の処理
                Return False

            Finally
                ' Runs on every exit from the Try block, so executedCount is assigned even after
                ' an exception. The early returns above the Try leave it untouched.
                executedCount = nExecutedCount

                ' パッケージファイル削除
                If System.IO.File.Exists(sAttachFilePath) Then
                    ' This delete has no Try of its own, so an error while removing the file
                    ' leaves the Finally as an exception.
                    System.IO.File.Delete(sAttachFilePath)
                End If
            End Try
        End Function


        ''' <summary>
        ''' Delete track from the equipment.
        ''' </summary>
        ''' <param name="_TrackInfoCollection">Track collection.</param>
        ''' <returns>Success or failure</returns>
        ''' <remarks></remarks>
        Public Function DeleteTrack(ByVal _TrackInfoCollection As DataObjectV74.Device.UserAuth.CTrackInfoCollection) As Boolean
            '　機能あり/なし
            If Not Me.isSupportTrack() Then
                Return True
            End If

            Dim resReqDeleteTrack As String
            Dim reqDeleteTrackXml As String
            Dim timeoutSpan As Integer = 0
            Dim timeoutSpanRequest As Integer = 1000
            Dim trackInfo As DataObjectV74.Device.UserAuth.CTrackInfo

            Dim trackResultMsg As String = Logger.CResourceUtility.GetResourceMessage("DeleteTrackMsg")
            Dim trackCountMsg As String = "/" & _TrackInfoCollection.Count
            Try

                ' Every item is deleted in order, whatever its EditFlag. The first rejection
                ' returns False and leaves the earlier deletions in place.
                For trackCount As Integer = 0 To _TrackInfoCollection.Count - 1
                    RaiseEvent NowExcutingStatus(trackResultMsg & (trackCount + 1) & trackCountMsg)
                    trackInfo = _TrackInfoCollection.Item(trackCount)
                    ' Request message body makes.
                    reqDeleteTrackXml = String.Format("<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><TrackID>{2}</TrackID><BoxOperation>{3}</BoxOperation></AppReqDeleteTrack>", m_AuthKey, m_LockKey, trackInfo.TrackSetting.TrackID, trackInfo.TrackSetting.BoxOperation)
                    ' Each request targets one TrackID with AllItem false and passes the item's
                    ' own BoxOperation value.
                    Me.myLogger.XmlLog("DeleteTrack_In", reqDeleteTrackXml)
                    resReqDeleteTrack = m_Req.Request("AppReqDeleteTrack", timeoutSpan, timeoutSpanRequest, reqDeleteTrackXml)
                    Me.myLogger.XmlLog("DeleteTrack_Out", resReqDeleteTrack)
                    m_Response = resReqDeleteTrack

                    If CMessageUtility.IsAck(resReqDeleteTrack, m_MessageNamespace) Then
                        ' Logs use TrackName whatever the track type, unlike the append method.
                        Me.log("DeleteTrack", True, trackInfo.TrackSetting.TrackName)
                    Else
                        m_Fault = CMessageUtility.GetFault(resReqDeleteTrack, m_MessageNamespace)
                        GetOpenApiError()
                        Me.log("DeleteTrack", False, trackInfo.TrackSetting.TrackName)
                        Return False
                    End If
                Next
                Return True
            Catch
                ' Exceptions log "Exception" in place of a track name and return False.
                Me.log("DeleteTrack", False, "Exception")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' DeleteTrackAll
        ''' </summary>
        ''' <param name="IsDeleteBox">default is false,delete public box</param>
        ''' <returns>Success or failure</returns>
        ''' <remarks></remarks>
        Public Function DeleteTrackAll(Optional ByVal IsDeleteBox As Boolean = False) As Boolean
            '　機能あり/なし
            If Not Me.isSupportTrack() Then
                Return True
            End If

            Dim resReqDeleteTrack As String
            Dim reqDeleteTrackXml As String
            Dim timeoutSpan As Integer = 0
            Dim timeoutSpanRequest As Integer = 1000
            Try
                ' IsDeleteBox chooses the BoxOperation text: True sends "Delete" and False sends
                ' "Public". Both requests set AllItem true and name no TrackID.
                If IsDeleteBox = True Then
                    reqDeleteTrackXml = String.Format("<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteTrack>", m_AuthKey, m_LockKey, "Delete")
                Else
                    reqDeleteTrackXml = String.Format("<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteTrack>", m_AuthKey, m_LockKey, "Public")
                End If

                Me.myLogger.XmlLog("DeleteTrackAll_In", reqDeleteTrackXml)
                ' A single request covers all tracks, so there is no loop and no progress event
                ' here.
                resReqDeleteTrack = m_Req.Request("AppReqDeleteTrack", timeoutSpan, timeoutSpanRequest, reqDeleteTrackXml)
                Me.myLogger.XmlLog("DeleteTrackAll_Out", resReqDeleteTrack)
                m_Response = resReqDeleteTrack
                If CMessageUtility.IsAck(resReqDeleteTrack, m_MessageNamespace) Then
                    Me.log("DeleteTrackAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(resReqDeleteTrack, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("DeleteTrackAll", False)
                    Return False
                End If
                Return True
            Catch
                ' An exception gets the same failure log entry as a rejected response.
                Me.log("DeleteTrackAll", False)
                Return False
            End Try
        End Function

#End Region

#Region "アドレス帳"
        ''' <summary>
        ''' Set list item. (1 by 1)
        ''' </summary>
        ''' <param name="abbrList">abbr list. </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function RegistAbbr(ByVal abbrList As DataObjectV74.Device.Address.CAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean
            '　機能あり/なし
            If Not Me.isSupportAbbr() Then
                Return True
            End If

            '結果
            Dim resRegistAbbr As String
            'リクエスト
            Dim reqRegistAbbr As String
            Dim [to] As Integer = 0
            Dim toReq As Integer = 1000
            Dim isOverWrite As Boolean = False
            Dim bWaitArrival As Boolean = True
            Dim executedCount As Integer = 0

            Dim abbr As DataObjectV74.Device.Address.CAbbr
            Dim sAbbr As String
            Dim successCount As Integer = 0
            executedCount = 0
            Dim resUIMsg As String = Logger.CResourceUtility.GetResourceMessage("SetAbbrMsg")
            ' There is no empty check here. An empty list runs no iterations and returns True.
            Dim strCountMsg As String = "/" & abbrList.Count
            ' Add abbr one by one
            Try
                For abbrCount As Integer = 0 To abbrList.Count - 1
                    RaiseEvent NowExcutingStatus(resUIMsg & (abbrCount + 1) & strCountMsg)

                    abbr = abbrList.Item(abbrCount)
                    ' Counted before the skip check below, so entries skipped for a job-time write
                    ' failure still advance the pacing count.
                    executedCount += 1

                    ' A linear search of the device's collection by AbbrNo copies that entry's
                    ' write-failure flag onto the item. With no match, the item keeps its own
                    ' flag. With n items and m device entries this costs up to n×m comparisons.
                    For nIndex As Integer = 0 To m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1
                        If m_targetDevice.DeviceData.Address.AbbrCollection.Item(nIndex).AbbrNo = abbr.AbbrNo Then
                            abbr.IsWriteFailDuringJobExecution = m_targetDevice.DeviceData.Address.AbbrCollection.Item(nIndex).IsWriteFailDuringJobExecution
                            Exit For
                        End If
                    Next

                    ' Entries flagged as failing during job execution are not sent and do not
                    ' change the result.
                    If abbr.IsWriteFailDuringJobExecution = True Then
                        Continue For
                    End If

                    'アドレス帳が2000件を越える為、0.7秒停止
                    If executedCount Mod 20 = 0 Then
                        ' Pauses 700 ms on every 20th counted entry. With 45 entries it sleeps
                        ' before the 20th and the 40th, 1.4 s in total.
                        Call System.Threading.Thread.Sleep(700)
                    End If
                    ' Each request carries a single entry, hence ArraySize 1 in both templates
                    ' below.
                    sAbbr = CMessageUtility.GetAbbrMessageForMaintenanceAppend(abbr, m_MessageNamespace)

                    '同じAbbrNoならFAULT発生不具合対応
                    If bActiveJobChk = True Then
                        ' With bActiveJobChk True the request sends ActiveJobCheck true in place
                        ' of LockKey. Otherwise it sends m_LockKey. The flag is ByRef but is not
                        ' changed in this method.
                        reqRegistAbbr = String.Format("<AppReqSetAbbrList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck><AbbrList><ArraySize>{4}</ArraySize>{5}</AbbrList></AppReqSetAbbrList>", m_AuthKey, isOverWrite.ToString.ToLower, bWaitArrival.ToString.ToLower, "true", 1, sAbbr)
                    Else
                        reqRegistAbbr = String.Format("<AppReqSetAbbrList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey><AbbrList><ArraySize>{4}</ArraySize>{5}</AbbrList></AppReqSetAbbrList>", m_AuthKey, isOverWrite.ToString.ToLower, bWaitArrival.ToString.ToLower, m_LockKey, 1, sAbbr)
                    End If

                    Me.myLogger.XmlLog("RegistAbbr_In", reqRegistAbbr)
                    resRegistAbbr = m_Req.Request("AppReqSetAbbrList", [to], toReq, reqRegistAbbr)
                    Me.myLogger.XmlLog("RegistAbbr_Out", resRegistAbbr)
                    m_Response = resRegistAbbr
                    If CMessageUtility.IsAck(resRegistAbbr, m_MessageNamespace) Then
                        successCount += 1
                        ' After logging, the response is also passed to GetFailedAbbrForAll along
                        ' with the device's AbbrCollection, not abbrList.
                        Me.log("RegistAbbr", True, abbr.Name)
                        'Abbr使用不可情報取得
                        'RegistAbbr時はそれぞれのリストは1アイテムのみであり、Set時は成功のため「SetFailedAbbr」を取得してはいけない
                        CMessageUtility.GetFailedAbbrForAll(resRegistAbbr, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection)
                    Else
                        'Fault
                        Try
                            ' Fault parsing errors are swallowed so the entry is still logged as
                            ' failed and False is returned.
                            m_Fault = CMessageUtility.GetFault(resRegistAbbr, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        Dim resultDetailFault As String
                        If m_Fault IsNot Nothing Then
                            resultDetailFault = m_Fault.detail.Result.ErrorDetails
                        End If
                        Me.log("RegistAbbr", False, abbr.Name)
                        Return False
                    End If
                Next
                Return True
            Catch
                ' Exceptions end the run with False and an "Exception" log entry, which does not
                ' name the entry being processed.
                Me.log("RegistAbbr", False, "Exception")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Set list item for append mode.
        ''' </summary>
        ''' <param name="abbrList">abbr list. </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteAbbrForAppend(ByVal abbrList As DataObjectV74.Device.Address.CAbbrCollection) As Boolean
            '　機能あり/なし
            If Not Me.isSupportAbbr() Then
                Return True
            End If

            '結果
            Dim resRegistAbbr As String
            'リクエスト
            Dim reqRegistAbbr As String
            Dim [to] As Integer = 0
            Dim toReq As Integer = 1000
            Dim waitArrival As Boolean = True
            Dim overWrite As Boolean = False

            Dim abbr As DataObjectV74.Device.Address.CAbbr
            Dim sAbbr As String
            Dim successCount As Integer = 0
            Dim executedCount As Integer = 0
            ' Add the new item
            Try
                For abbrCount As Integer = 0 To abbrList.Count - 1
                    abbr = abbrList.Item(abbrCount)


                    ' Only Appended entries are considered. Others are skipped without a log
                    ' entry.
                    If abbr.EditFlag <> DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended Then
                        Continue For
                    End If
                    ' Entries rejected by isSupportedSendMode are not sent, yet they are still
                    ' logged as successes. They do not advance the pacing count.
                    If (isSupportedSendMode(abbr)) Then
                        executedCount += 1
                        'アドレス帳が2000件を越える為、0.7秒停止
                        If executedCount Mod 20 = 0 Then
                            ' Only sent entries count here, so a 700 ms pause comes before the
                            ' 20th, 40th and later multiples of 20 sent entries.
                            Call System.Threading.Thread.Sleep(700)
                        End If

                        ' Set new Abbr.
                        abbr.AbbrNo = "0"
                        ' AbbrNo is set to "0" just above before the message is built. On success,
                        ' the number GetAbbrNo reads from the response is written back to AbbrNo.
                        sAbbr = CMessageUtility.GetAbbrMessageForMaintenanceAppend(abbr, m_MessageNamespace)
                        ' Request message body makes.
                        reqRegistAbbr = String.Format("<AppReqSetAbbrList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck><AbbrList><ArraySize>{4}</ArraySize>{5}</AbbrList></AppReqSetAbbrList>", m_AuthKey, waitArrival.ToString.ToLower, overWrite.ToString.ToLower, "true", 1, sAbbr)

                        ' This request always sends ActiveJobCheck true and no LockKey, unlike
                        ' RegistAbbr, where the caller chooses.
                        Me.myLogger.XmlLog("WriteAbbrForAppend_In", reqRegistAbbr)
                        resRegistAbbr = m_Req.Request("AppReqSetAbbrList", [to], toReq, reqRegistAbbr)
                        Me.myLogger.XmlLog("WriteAbbrForAppend_Out", resRegistAbbr)
                        m_Response = resRegistAbbr
                        If CMessageUtility.IsAck(resRegistAbbr, m_MessageNamespace) Then
                            successCount += 1
                            Me.log("RegistAbbr", True, abbr.Name)

                            abbr.AbbrNo = CMessageUtility.GetAbbrNo(resRegistAbbr, m_MessageNamespace)
                            'Abbr使用不可情報取得
                            'RegistAbbr時はそれぞれのリストは1アイテムのみであり、Set時は成功のため「SetFailedAbbr」を取得してはいけない
                            CMessageUtility.GetFailedAbbrForAll(resRegistAbbr, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection)

                            Continue For
                        Else
                            Try
                                m_Fault = CMessageUtility.GetFault(resRegistAbbr, m_MessageNamespace)
                                Me.GetOpenApiError()
                            Catch ex As Exception

                            End Try
                            Dim resultDetailFault As String
                            If m_Fault IsNot Nothing Then
                                resultDetailFault = m_Fault.detail.Result.ErrorDetails
                            End If
                            ' As in RegistAbbr, one rejected entry ends the run, and the entries
                            ' sent before it stay registered.
                            Me.log("RegistAbbr", False, abbr.Name)
                            Return False
                        End If
                    Else
                        Me.log("RegistAbbr", True, abbr.Name)
                    End If

                Next

                Return True
            Catch
                ' Exceptions return False without any log entry, unlike RegistAbbr.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Set list item. (using package file)
        ''' </summary>
        ''' <param name="abbrList">abbr list. </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteAbbrByPackage(ByRef executedCount As Integer, ByVal abbrList As DataObjectV74.Device.Address.CAbbrCollection, ByVal bActiveJobChk As Boolean) As Boolean
            '　機能あり/なし
            If Not Me.isSupportAbbr() Then
                Return True
            End If

            Dim reqStartPackageXml As String
            Dim resReqStartPackage As String

            Dim timeoutSpan As Integer = 0
            Dim timeoutSpanRequest As Integer = 1000
            Dim nExecutedCount As Integer = 0
            Dim waitArrival As Boolean = True
            Dim reqSetPackageData As New CAppReqSetPackageData
            Dim sAttachFilePath As String = Me.getAttachFileName("tmppkga0")

            ' ハッシュテーブル
            Dim _hashMsg As New Hashtable
            Dim _hashPkg As New Hashtable
            Try
                ' データ設定
                reqSetPackageData.OperatorInfo.AuthKey = m_AuthKey
                ' An active-job check replaces the lock: LockKey is set to Nothing and
                ' ActiveJobCheck to True. Without it, m_LockKey is sent and ActiveJobCheck is
                ' False.
                If bActiveJobChk = True Then
                    reqSetPackageData.LockKey = Nothing
                    reqSetPackageData.ActiveJobCheck = True
                Else
                    reqSetPackageData.LockKey = m_LockKey
                    reqSetPackageData.ActiveJobCheck = False
                End If

                reqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
                reqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                reqSetPackageData.ReportInfo.Address = m_MyAddress
                reqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                reqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
                reqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                reqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' A fresh file ID is taken before serialization, so the request XML and the
                ' m_HashTableFileID key carry the same value.
                m_FileID += 1
                reqSetPackageData.FileID = m_FileID

                ' The request XML is serialized before the package file is built. An empty package
                ' can still return early below without using it.
                reqStartPackageXml = CXmlSerializeUtility.GetSerializedXml(reqSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)
                'パッケージデータ作成
                CMessageUtility.MakeAbbrPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, sAttachFilePath, abbrList, _hashMsg)

                '機能なしの場合、パッケージの書き込みテストを行わないため設定項目なし
                If _hashMsg Is Nothing OrElse _hashMsg.Count = 0 Then Return True

                'パッケージ送信
                Me.myLogger.XmlLog("WriteAbbrByPackage_In", reqStartPackageXml)
                ' When the package build leaves the message table Nothing or empty, the method has
                ' already returned True without sending. The Finally block still deletes the
                ' attachment and sets executedCount.
                resReqStartPackage = m_Req.Request("AppReqSetPackageData", timeoutSpan, timeoutSpanRequest, reqStartPackageXml, sAttachFilePath, waitArrival)
                Me.myLogger.XmlLog("WriteAbbrByPackage_Out", resReqStartPackage)
                m_Response = resReqStartPackage
                ' Here the message table is registered under the file ID only after the response
                ' arrives, the reverse of the order in the track package method.
                _hashPkg.Add("SetAbbrMsg", _hashMsg)
                m_HashTableFileID(m_FileID) = _hashPkg

                myLogger.log(sAttachFilePath, "WriteAbbrByPackage_AttachmentFile", "")
                If CMessageUtility.IsAck(resReqStartPackage, m_MessageNamespace) Then
                    Me.log("SetPackageData", True, GetMessageResource("Abbr"))
                Else
                    'if NG set failed status of failed item.
                    If CMessageUtility.SetWriteFailedStatusForAbbrForPackage(resReqStartPackage, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection) = False Then
                        ' Reached only when SetWriteFailedStatusForAbbrForPackage returns False.
                        ' When it returns True, a rejected package still ends in Return True,
                        ' after the response and the device's AbbrCollection have gone to that
                        ' helper.
                        m_Fault = CMessageUtility.GetFault(resReqStartPackage, m_MessageNamespace)
                        GetOpenApiError()

                        Me.log("SetPackageData", False, GetMessageResource("Abbr"))
                        Return False
                    End If
                End If

                Return True

            Catch
                ' Fault受信以外の例外発生時の処理
                Return False

            Finally
                ' Assigned on every exit from the Try, including the early Return True for an
                ' empty package and any exception.
                executedCount = nExecutedCount

                ' パッケージファイル削除
                If System.IO.File.Exists(sAttachFilePath) Then
                    Try
                        ' Deletion errors are swallowed so a file-system error here cannot replace
                        ' the method's result with an exception.
                        System.IO.File.Delete(sAttachFilePath)
                    Catch
                    End Try
                End If
            End Try
        End Function


        ''' <summary>Delete abbr.</summary>
        ''' <returns>Success or failure.</returns>
        ''' <remarks></remarks>
        Public Function DeleteAbbr(ByVal abbrList As DataObjectV74.Device.Address.CAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean
            '　機能あり/なし
            If Not Me.isSupportAbbr() Then
                Return True
            End If

            '結果 
            Dim resRegistAbbr As String
            'リクエスト 
            Dim reqRegistAbbr As String
            Dim [to] As Integer = 0
            Dim toReq As Integer = 1000

            Dim abbr As DataObjectV74.Device.Address.CAbbr
            Dim successCount As Integer = 0

            Dim resUIMsg As String = Logger.CResourceUtility.GetResourceMessage("DeleteAbbrMsg")
            Dim strCountMsg As String = "/" & abbrList.Count
            ' Delete abbr one by one
            Try
                ' Deletes in list order and stops at the first failure that
                ' SetWriteFailedStatusForAbbr does not absorb. Entries deleted before it stay
                ' deleted.
                For abbrCount As Integer = 0 To abbrList.Count - 1
                    RaiseEvent NowExcutingStatus(resUIMsg & (abbrCount + 1) & strCountMsg)

                    abbr = abbrList.Item(abbrCount)
                    ' Request message body makes.
                    If bActiveJobChk = True Then
                        ' Both templates delete one Public-kind entry by its AbbrNo with AllItem
                        ' false. bActiveJobChk picks ActiveJobCheck true or m_LockKey, as in
                        ' RegistAbbr.
                        reqRegistAbbr = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ActiveJobCheck>{1}</ActiveJobCheck><AllItem>false</AllItem><AddressKind>Public</AddressKind><AbbrNo>{2}</AbbrNo></AppReqDeleteAbbr>", m_AuthKey, "true", abbr.AbbrNo)
                    Else
                        reqRegistAbbr = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AddressKind>Public</AddressKind><AbbrNo>{2}</AbbrNo></AppReqDeleteAbbr>", m_AuthKey, m_LockKey, abbr.AbbrNo)
                    End If

                    Me.myLogger.XmlLog("DeleteAbbr_In", reqRegistAbbr)
                    resRegistAbbr = m_Req.Request("AppReqDeleteAbbr", [to], toReq, reqRegistAbbr)
                    Me.myLogger.XmlLog("DeleteAbbr_Out", resRegistAbbr)
                    m_Response = resRegistAbbr
                    If CMessageUtility.IsAck(resRegistAbbr, m_MessageNamespace) Then
                        successCount += 1
                        ' Log lines name the entry by AbbrNo, not by Name as the register methods
                        ' do.
                        Me.log("DeleteAbbr", True, abbr.AbbrNo)
                        'Abbr使用不可情報取得
                        'RegistAbbr時はそれぞれのリストは1アイテムのみであり、Set時は成功のため「SetFailedAbbr」を取得してはいけない
                        CMessageUtility.GetFailedAbbrForAll(resRegistAbbr, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection)
                    Else
                        ' A rejected delete counts as handled when SetWriteFailedStatusForAbbr
                        ' returns True, and the loop moves on. Only a False result reads the fault
                        ' and ends the run with False.
                        If CMessageUtility.SetWriteFailedStatusForAbbr(resRegistAbbr, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection, abbr) = False Then
                            m_Fault = CMessageUtility.GetFault(resRegistAbbr, m_MessageNamespace)
                            GetOpenApiError()
                            Me.log("DeleteAbbr", False, abbr.AbbrNo)
                            Return False
                        End If
                    End If
                Next
                Return True
            Catch
                ' Exceptions return False without a log entry.
                Return False
            End Try
        End Function

#End Region


    End Class
End Namespace
