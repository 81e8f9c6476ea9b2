' Writes and deletes track settings and destination (Abbr) entries on a device by building XML
' requests and sending them through m_Req.Request, either one request per item or, in the two
' package methods, one AppReqSetPackageData request with a CSV file attached. Every method first
' checks isSupportTrack or isSupportAbbr and returns True without sending anything when that check
' fails. Each request carries m_AuthKey and m_LockKey and is logged through MaskAuthKeyForLog.
' Each reply is stored in m_Response and judged by CMessageUtility.IsAck. On a negative reply the
' fault goes into m_Fault, GetOpenApiError is called, and False is returned. The per-item loops
' stop at the first item that is not acknowledged, and the two package methods take their request
' numbers from the shared m_FileID counter.
Imports System.IO
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Utility
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports System.Threading

Namespace SdkLibV65.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "メンバ変数"


#End Region

#Region "メソッド"

#Region "シーケンス"

        ''' <summary>
        ''' 追加書き込みでトラック名を書き込む
        ''' </summary>
        ''' <param name="_TrackInfoCollection">トラック情報コレクション</param>
        ''' <returns>追加書き込み成功:true/失敗:false</returns>
        ''' <remarks>
        ''' [webServiceUrl]
        ''' AppReqSetTrackSetting
        ''' [parameter]
        ''' requestエレメント
        '''       messageName             AppReqSetTrackSetting
        ''' AppReqSetTrackSettingエレメント
        '''       OperatorInfo            認証キー
        '''       CreateCondition         作成条件
        '''       TrackSetting            トラック情報
        ''' </remarks>
        Public Function WriteTrackSettingForAppend(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            ' Sends one AppReqSetTrackSetting per item whose EditFlag is Appended and stops at the
            ' first item the device does not acknowledge. Items written before that stay written
            ' on the device.
            Dim sendAPI As String
            Dim xmlSend As String
            Dim xmlReceive As String
            ' This local stays 0 and is only handed to m_Req.Request. The request XML built here
            ' carries no file number of its own.
            Dim fileID As Integer = 0
            Dim passOnlyFlag As Boolean

            '機能サポートチェック
            If (isSupportTrack() = False) Then
                ' An unsupported feature is reported as True, so the return value alone does not
                ' tell a skipped write from a completed one.
                Return True
            End If

            'nullチェック
            If (_TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0) Then
                ' Nothing and an empty collection both return here, before any progress event is
                ' raised or any TrackID is changed.
                Return True
            End If

            Dim onlyFlag As Boolean
            Dim deleteFlag As Boolean

            ' Passed unchanged to every m_Req.Request call in this method. Its unit is whatever
            ' m_Req.Request expects.
            Const timeout As Integer = 1000

            '成功件数
            Dim successCount As Integer = 0

            '初期化
            passOnlyFlag = isTrackTypePasswordOnly()
            ' onlyFlag fills CreateCondition/Auto and deleteFlag fills OverWrite, so each append
            ' request goes out with Auto true and OverWrite false.
            onlyFlag = True
            deleteFlag = False

            Dim loopTrackInfo As CTrackInfo

            Dim strLabel As String = CResourceUtility.GetResourceMessage("SetTrackSettingAppendMsg")
            ' The total is the full collection count, but only Appended items raise progress. With
            ' 10 items where only items 2 and 7 are edited, the caller sees "…2/10" and then
            ' "…7/10".
            Dim strResource As String = "/" & CStr(_TrackInfoCollection.Count)

            Try

                For iLoop As Integer = 0 To _TrackInfoCollection.Count - 1

                    ''トラック情報を取得する
                    loopTrackInfo = _TrackInfoCollection.Item(iLoop)

                    ''編集したトラックのみ書き込む
                    If (loopTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended) Then

                        ' The number shown is the item's position in the whole collection plus
                        ' one, not a count of the items sent so far.
                        RaiseEvent NowExcutingStatus(strLabel & CStr(iLoop + 1) & strResource)

                        ' 新規書込だからトラックIDは必ず 0 とする
                        loopTrackInfo.TrackSetting.TrackID = "0"

                        ''マルチリクエストのメッセージ作成
                        sendAPI = CMessageUtility.GetTrackSettingMessage(loopTrackInfo.TrackSetting, m_MessageNamespace)

                        ''リクエストのXMLを作成
                        xmlSend = String.Format("<AppReqSetTrackSetting>" _
                                                  & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                  & "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" _
                                                  & "<LockKey>{3}</LockKey>" _
                                                  & "{4}" _
                                                  & "</AppReqSetTrackSetting>", m_AuthKey, onlyFlag.ToString.ToLower, deleteFlag.ToString.ToLower, m_LockKey, sendAPI)

                        ' Only the outgoing XML is masked. The reply logged just below is written
                        ' as received.
                        myLogger.XmlLog("WriteTrackSettingForAppend_In", MaskAuthKeyForLog(xmlSend))

                        ''リクエスト
                        xmlReceive = m_Req.Request("AppReqSetTrackSetting", fileID, timeout, xmlSend)

                        myLogger.XmlLog("WriteTrackSettingForAppend_Out", xmlReceive)

                        ' Overwritten on every pass. After the method returns it holds the reply
                        ' to the last request sent: either the failing one or the last Appended
                        ' item.
                        m_Response = xmlReceive

                        If CMessageUtility.IsAck(xmlReceive, m_MessageNamespace) Then
                            successCount = successCount + 1
                            ' The masking choice comes from passOnlyFlag, which is computed once
                            ' before the loop rather than per item.
                            If (passOnlyFlag) Then
                                log("RegistTrackSetting", True, "****")
                            Else
                                log("RegistTrackSetting", True, loopTrackInfo.TrackSetting.TrackName)
                            End If
                        Else

                            Dim errorDetail As String = ""

                            ' Any exception from GetFault or GetOpenApiError is swallowed, so the
                            ' failure is still logged and returned as False. If GetFault itself
                            ' throws, m_Fault keeps whatever value it held before this call.
                            Try
                                ''失敗した場合は,原因を取得
                                m_Fault = CMessageUtility.GetFault(xmlReceive, m_MessageNamespace)

                                GetOpenApiError()

                            Catch ex As Exception

                            End Try

                            If m_Fault IsNot Nothing Then
                                errorDetail = m_Fault.detail.Result.ErrorDetails
                            End If

                            If (passOnlyFlag) Then
                                log("RegistTrackSetting", False, "****")
                            Else
                                log("RegistTrackSetting", False, loopTrackInfo.TrackSetting.TrackName)
                            End If

                            ' Later Appended items are neither sent nor have their TrackID reset
                            ' to "0". Only the item that failed, plus those already sent, were
                            ' changed.
                            Return False
                        End If

                    End If

                Next

                ' Also True when no item had the Appended flag, because then nothing was sent.
                Return True

            Catch ex As Exception
                ' Any exception from building, sending or parsing lands here. It is logged with
                ' the literal name "Exception" instead of a track name.
                log("RegistTrackSetting", False, "Exception")
                Return False
            Finally
            End Try

        End Function


        ''' <summary>
        ''' パッケージでトラックの基本情報を登録する
        ''' </summary>
        ''' <param name="_TrackInfoCollection">トラック情報コレクション</param>
        ''' <param name="dProgressValue">実行件数</param>
        ''' <returns>登録成功:true/
        ''' 										登録失敗:false</returns>
        ''' <remarks>
        ''' [webServiceUrl]
        ''' AppReqSetPackageData
        ''' [parameter]
        ''' requestエレメント
        ''' 		  messageName                         	AppReqSetPackageData
        ''' AppReqSetPackageDataエレメント
        '''       OperatorInfo<                         	認証キー
        ''' 　　  LockKey							                      ロックキー
        '''       FileId                                  FileID
        ''' 　　  RequestItem                               Track(トラック)
        ''' 	    FileFormat							                    ファイル形式(csvファイル)
        ''' 	    ReportInfo							                  	結果情報(Enable:on,Address:,PortNo:)
        '''       StartFlag                               OFF(ジョブ開始しない)
        '''       Operation                               Add(既存の情報に追加)
        ''' </remarks>
        Public Function WriteTrackByPackage(ByVal _TrackInfoCollection As CTrackInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

            Dim xmlSend As String
            Dim xmlReceive As String
            Dim appReq As CAppReqSetPackageData
            Dim fileID As Integer = 0
            '初期化
            Dim overwrite As Boolean = True

            Dim successCount As Integer = 0
            Const timeout As Integer = 1000

            '機能サポートチェック
            If (isSupportTrack() = False) Then
                ' Both early returns come before Try, so the Finally block does not run. The
                ' caller's executedCount keeps the value it had, and no attachment file name has
                ' been created yet.
                Return True
            End If

            'nullチェック
            If (_TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0) Then
                Return True
            End If

            Dim totalCount As Integer = 0

            appReq = New CAppReqSetPackageData

            ' The attachment path built from the prefix "tmppkgt0". MakeTrackPackageData writes
            ' the CSV to this path, and the Finally block deletes it.
            Dim fname As String = getAttachFileName("tmppkgt0")
            ' MakeTrackPackageData fills mpkgSendAPI. mpkgCodebook wraps it under the key
            ' "SetTrackSettingAppendMsg" before it is filed under the request's FileID.
            Dim mpkgSendAPI As Hashtable = New Hashtable
            Dim mpkgCodebook As Hashtable = New Hashtable

            Try
                ' Set Application Infomation
                appReq.OperatorInfo.AuthKey = m_AuthKey
                appReq.LockKey = m_LockKey
                appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                ' ReportInfo tells the device this host's m_MyAddress and m_CurrentCallbackPort,
                ' with reporting switched on.
                appReq.ReportInfo.Address = m_MyAddress
                appReq.ReportInfo.PortNo = m_CurrentCallbackPort
                appReq.Operation = CAppReqSetPackageData.OperationEnum.Add
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' Send Request
                m_FileID += 1
                ' m_FileID is advanced before use, so each package request gets a new number from
                ' the counter shared with WriteAbbrByPackage. For example, if m_FileID is 4, this
                ' request is sent with FileID 5 and the codebook is stored at key 5.
                appReq.FileID = m_FileID

                ' The request XML is serialized before the CSV file is written. Both must exist
                ' before the single Request call that sends them together.
                xmlSend = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)

                'ファイル作成
                CMessageUtility.MakeTrackPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, fname, _TrackInfoCollection, mpkgSendAPI)

                ' Here the codebook is filed before the request is sent, so the entry exists even
                ' if the request fails or throws. Nothing in this method removes it.
                mpkgCodebook.Add("SetTrackSettingAppendMsg", mpkgSendAPI)
                ' Assignment through the indexer replaces any entry already stored under this
                ' FileID.
                m_HashTableFileID(m_FileID) = mpkgCodebook

                myLogger.XmlLog("WriteTrackByPackage_In", MaskAuthKeyForLog(xmlSend))

                ' fname attaches the CSV built above. The reply only says whether the device
                ' accepted the package request.
                xmlReceive = m_Req.Request("AppReqSetPackageData", fileID, timeout, xmlSend, fname, overwrite)

                myLogger.XmlLog("WriteTrackByPackage_Out", xmlReceive)

                m_Response = xmlReceive

                ' Records the attachment path while the file still exists. It is deleted in
                ' Finally.
                myLogger.log(fname, "WriteTrackByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(xmlReceive, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("TrackSetting"))
                Else

                    ' Unlike the per-item methods, GetFault and GetOpenApiError are not wrapped
                    ' here. An exception from them goes to the Catch, which returns False without
                    ' logging.
                    m_Fault = CMessageUtility.GetFault(xmlReceive, m_MessageNamespace)

                    GetOpenApiError()

                    log("SetPackageData", False, GetMessageResource("TrackSetting"))
                    Return False

                End If

                Return True

            Catch ex As Exception
                ' Returns False without writing any log entry.
                Return False
            Finally
                ' Runs on every exit from Try, including the False returns.
                executedCount = successCount

                ' The file is deleted whatever the outcome. Unlike WriteAbbrByPackage, Delete is
                ' not wrapped here, so an exception from it leaves the method instead of producing
                ' a return value.
                If System.IO.File.Exists(fname) Then
                    '成功・失敗に関わらず添付ファイルを削除
                    System.IO.File.Delete(fname)
                End If

            End Try

        End Function

        ''' <summary>
        ''' トラックの基本情報を削除する
        ''' </summary>
        ''' <param name="_TrackInfoCollection">トラック情報コレクション</param>
        ''' <returns>削除成功:true/失敗:false</returns>
        ''' <remarks>
        ''' [webServiceUrl]
        ''' AppReqDeleteTrack
        ''' [parameter]
        ''' requestエレメント
        '''       messageName           AppReqDeleteTrack
        ''' AppReqDeleteTrackエレメント
        '''       OperatorInfo          認証キー
        '''       AllItem               すべて消すフラグ:false固定
        ''' 　　  LockKey               ロックキー
        '''       TrackID               トラックID
        ''' </remarks>
        Public Function DeleteTrack(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
            ''機能のサポートチェック
            If (isSupportTrack() = False) Then
                ' Same convention as the other methods: an unsupported feature counts as success.
                Return True
            End If

            Dim xmlSend As String
            Dim xmlReceive As String
            Dim fileID As Integer = 0
            Dim allDeleteFlag As Boolean
            Dim overwrite As Boolean
            ' Passed unchanged to every m_Req.Request call in this method.
            Const timeout As Integer = 1000


            '初期化
            allDeleteFlag = False
            overwrite = True

            Dim myInfo As CTrackInfo
            Dim strLabel As String = CResourceUtility.GetResourceMessage("DeleteTrackMsg")
            ' Unlike the append methods, there is no Nothing or empty check before Count is read
            ' here.
            Dim strResource As String = "/" & CStr(_TrackInfoCollection.Count)

            Try

                ' Every item is sent, whatever its EditFlag. Each item is identified by its
                ' TrackSetting.TrackID, and its TrackSetting.BoxOperation is copied into the
                ' request.
                For iLoop As Integer = 0 To _TrackInfoCollection.Count - 1

                    ' Raised before the request for each item, so a failing item has already been
                    ' announced as in progress.
                    RaiseEvent NowExcutingStatus(strLabel & CStr(iLoop + 1) & strResource)

                    ''情報を設定する
                    myInfo = _TrackInfoCollection.Item(iLoop)

                    '----------------------------------
                    ' Create message for send
                    '----------------------------------
                    xmlSend = String.Format("<AppReqDeleteTrack>" _
                                              & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                              & "<LockKey>{1}</LockKey>" _
                                              & "<AllItem>false</AllItem>" _
                                              & "<TrackID>{2}</TrackID>" _
                                              & "<BoxOperation>{3}</BoxOperation>" _
                                              & "</AppReqDeleteTrack>", m_AuthKey, m_LockKey, myInfo.TrackSetting.TrackID, myInfo.TrackSetting.BoxOperation)

                    '----------------------------------
                    ' Send Request
                    '----------------------------------
                    myLogger.XmlLog("DeleteTrack_In", MaskAuthKeyForLog(xmlSend))

                    xmlReceive = m_Req.Request("AppReqDeleteTrack", fileID, timeout, xmlSend)

                    myLogger.XmlLog("DeleteTrack_Out", xmlReceive)

                    ' Holds the reply to the last delete sent, which is the failing one when the
                    ' loop stops early.
                    m_Response = xmlReceive

                    If CMessageUtility.IsAck(xmlReceive, m_MessageNamespace) Then
                        log("DeleteTrack", True, myInfo.TrackSetting.TrackName)
                    Else
                        m_Fault = CMessageUtility.GetFault(xmlReceive, m_MessageNamespace)

                        GetOpenApiError()

                        log("DeleteTrack", False, myInfo.TrackSetting.TrackName)
                        ' Tracks deleted before this one stay deleted, and the rest of the
                        ' collection is not tried.
                        Return False
                    End If
                Next

                ' Also reached for an empty collection, because then the loop body never runs.
                Return True

            Catch ex As Exception
                ' The exception is logged under the literal name "Exception" and reported as
                ' False.
                log("DeleteTrack", False, "Exception")
                Return False
            Finally
            End Try

        End Function

        ''' <summary>
        ''' トラック情報を全て削除する
        ''' </summary>
        ''' <returns>削除成功:true/失敗:false</returns>
        ''' <remarks>
        ''' [webServiceUrl]
        ''' AppReqDeleteTrack
        ''' [parameter]
        ''' requestエレメント
        '''       messageName                     AppReqDeleteTrack
        ''' AppReqDeleteTrackエレメント
        '''       OperatorInfo                    認証キー
        '''       AllItem                         全消去フラグ:true固定
        ''' 　　  LockKey                         ロックキー
        ''' </remarks>
        Public Function DeleteTrackAll(Optional ByVal IsDeleteBox As Boolean = False) As Boolean
            '機能のサポートチェック
            If (isSupportTrack() = False) Then
                ' Returns before any XML is built, so m_Response and m_Fault keep their previous
                ' values.
                Return True
            End If

            Dim xmlSend As String
            Dim xmlReceive As String
            Dim fileID As Integer = 0

            Const timeout As Integer = 1000

            Try
                ' Send Request
                If IsDeleteBox Then
                    ' Both branches send AllItem true and no TrackID. They differ only in
                    ' BoxOperation, which is "Delete" when IsDeleteBox is True and "Public"
                    ' otherwise.
                    xmlSend = String.Format("<AppReqDeleteTrack>" _
                                            & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                            & "<LockKey>{1}</LockKey>" _
                                            & "<AllItem>true</AllItem>" _
                                            & "<BoxOperation>{2}</BoxOperation>" _
                                            & "</AppReqDeleteTrack>",
                                            m_AuthKey, m_LockKey, "Delete")
                Else
                    xmlSend = String.Format("<AppReqDeleteTrack>" _
                                            & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                            & "<LockKey>{1}</LockKey>" _
                                            & "<AllItem>true</AllItem>" _
                                            & "<BoxOperation>{2}</BoxOperation>" _
                                            & "</AppReqDeleteTrack>",
                                            m_AuthKey, m_LockKey, "Public")
                End If

                myLogger.XmlLog("DeleteTrackAll_In", MaskAuthKeyForLog(xmlSend))

                ' Send Request
                xmlReceive = m_Req.Request("AppReqDeleteTrack", fileID, timeout, xmlSend)

                myLogger.XmlLog("DeleteTrackAll_Out", xmlReceive)

                m_Response = xmlReceive

                If CMessageUtility.IsAck(xmlReceive, m_MessageNamespace) Then
                    ' No name is logged, because the request does not target any single track.
                    log("DeleteTrackAll", True)
                Else

                    m_Fault = CMessageUtility.GetFault(xmlReceive, m_MessageNamespace)

                    GetOpenApiError()

                    log("DeleteTrackAll", False)

                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions and negative replies produce the same log entry, so the log does not
                ' tell them apart.
                log("DeleteTrackAll", False)
                Return False
            Finally
            End Try

        End Function

        ''' <summary>
        ''' 宛先を登録する
        ''' </summary>
        ''' <param name="abbrList">宛先コレクション</param>
        ''' <returns>登録成功:true/失敗:false</returns>
        ''' <remarks>
        ''' [webServiceUrl]
        ''' AppReqSetAbbr
        ''' [parameter]
        ''' requestエレメント
        '''       messageName             AppReqSetAbbr
        ''' AppReqSetAbbrエレメント
        '''       OperatorInfo            認証キー
        '''       CreateCondition         作成条件
        '''       Abbr                    宛先情報
        ''' </remarks>
        Public Function RegistAbbr(ByVal abbrList As CAbbrCollection) As Boolean
            ''機能のサポートチェック
            If (isSupportAbbr() = False) Then
                ' Returns True without raising any progress event when the feature is unsupported.
                Return True
            End If

            Dim xmlSend As String
            Dim xmlReceive As String
            Dim fileID As Integer = 0
            Dim overwrite As Boolean
            Dim onlyFlag As Boolean
            Const timeout As Integer = 1000

            '初期化
            overwrite = False
            ' In the Format call below, {1} (Auto) receives overwrite and {2} (OverWrite) receives
            ' onlyFlag. Requests here therefore go out with Auto false and OverWrite true, the
            ' reverse of WriteAbbrForAppend.
            onlyFlag = True
            Dim successCount As Integer = 0
            ' Counts every item reached, and is used only to pace the requests.
            Dim allCount As Integer = 0

            Dim myInfo As CAbbr
            Dim errorDetail As String
            Dim strLabel As String = CResourceUtility.GetResourceMessage("SetAbbrMsg")
            Dim strResource As String = "/" & CStr(abbrList.Count)

            Try

                ' Every item is sent, whatever its EditFlag. Unlike WriteAbbrForAppend, AbbrNo is
                ' neither reset nor read back from the reply.
                For iLoop As Integer = 0 To abbrList.Count - 1

                    RaiseEvent NowExcutingStatus(strLabel & CStr(iLoop + 1) & strResource)

                    myInfo = abbrList.Item(iLoop)
                    allCount = allCount + 1

                    ' データ件数が20件を超える場合、0.7秒Sleepを挟む
                    If allCount Mod 20 = 0 Then
                        ' allCount is incremented before this test, so the pause happens before
                        ' the 20th, 40th, 60th request, and so on. With 45 items the loop sleeps
                        ' twice, 700 ms each, before items 20 and 40.
                        Thread.Sleep(700)
                    End If

                    ' Builds the Abbr element from myInfo as it stands, including its current
                    ' AbbrNo.
                    Dim workSendAPI As String = CMessageUtility.GetAbbrMessageForMaintenanceAppend(myInfo, m_MessageNamespace)

                    ''リクエストのXMLを作成
                    xmlSend = String.Format("<AppReqSetAbbr>" _
                                              & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                              & "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" _
                                              & "<LockKey>{3}</LockKey>" _
                                              & "{4}" _
                                              & "</AppReqSetAbbr>", m_AuthKey, overwrite.ToString.ToLower, onlyFlag.ToString.ToLower, m_LockKey, workSendAPI)

                    myLogger.XmlLog("RegistAbbr_In", MaskAuthKeyForLog(xmlSend))

                    ''リクエスト
                    xmlReceive = m_Req.Request("AppReqSetAbbr", fileID, timeout, xmlSend)

                    myLogger.XmlLog("RegistAbbr_Out", xmlReceive)

                    ' Overwritten on every pass, so after the loop it holds the reply to the last
                    ' item sent.
                    m_Response = xmlReceive

                    If CMessageUtility.IsAck(xmlReceive, m_MessageNamespace) Then
                        successCount = successCount + 1
                        log("RegistAbbr", True, myInfo.Name)
                    Else

                        ' Exceptions from fault parsing are swallowed so the failure path still
                        ' logs and returns False. m_Fault may keep an earlier value if GetFault
                        ' throws.
                        Try
                            ''失敗した場合は,原因を取得
                            m_Fault = CMessageUtility.GetFault(xmlReceive, m_MessageNamespace)

                            GetOpenApiError()

                        Catch ex As Exception

                        End Try

                        errorDetail = ""
                        If m_Fault IsNot Nothing Then
                            errorDetail = m_Fault.detail.Result.ErrorDetails
                        End If


                        log("RegistAbbr", False, myInfo.Name)

                        ' Entries registered before this one stay on the device, and later items
                        ' are not sent.
                        Return False
                    End If

                Next

                Return True

            Catch ex As Exception
                ' Exceptions are logged under the literal name "Exception" and reported as False.
                log("RegistAbbr", False, "Exception")
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' 追加書き込みで宛先を書き込む
        ''' </summary>
        ''' <param name="abbrList">宛先コレクション</param>
        ''' <returns>追加書き込み成功:true/失敗:false</returns>
        ''' <remarks>
        ''' [webServiceUrl]
        ''' AppReqSetAbbr
        ''' [parameter]
        ''' requestエレメント
        '''       messageName             AppReqSetAbbr
        ''' AppReqSetAbbrエレメント
        '''       OperatorInfo            認証キー
        '''       CreateCondition         作成条件
        '''       Abbr                    宛先情報
        ''' </remarks>
        Public Function WriteAbbrForAppend(ByVal abbrList As CAbbrCollection) As Boolean

            Dim sendAPI As String
            Dim xmlSend As String
            Dim xmlReceive As String
            Dim fileID As Integer = 0

            '機能サポートチェック
            If (isSupportAbbr() = False) Then
                ' There is no Nothing check on abbrList, unlike WriteTrackSettingForAppend.
                Return True
            End If

            Dim onlyFlag As Boolean
            Dim deleteFlag As Boolean
            Dim myInfo As CAbbr
            Const timeout As Integer = 1000

            Dim successCount As Integer = 0
            Dim allCount As Integer = 0

            '初期化
            onlyFlag = True
            ' onlyFlag fills Auto and deleteFlag fills OverWrite, so append requests go out with
            ' Auto true and OverWrite false.
            deleteFlag = False

            Try

                ' No progress event is raised in this loop, unlike the other per-item methods.
                For i As Integer = 0 To abbrList.Count - 1
                    myInfo = abbrList(i)
                    ' Only entries marked Modified are written here. The track counterpart selects
                    ' Appended instead.
                    If (myInfo.EditFlag = CEnumDefine.EEditFlag.Modified) Then
                    Else
                        Continue For
                    End If

                    ' isSupportedSendMode decides whether the entry is sent at all. Rejected
                    ' entries go to the Else branch at the end of the loop.
                    If isSupportedSendMode(myInfo) Then

                        ' Counts only entries that pass both filters, so the 700 ms pause falls
                        ' before the 20th, 40th, and later entries actually sent, not the 20th
                        ' list position.
                        allCount = allCount + 1

                        ' データ件数が20件を超える場合、0.7秒Sleepを挟む
                        If allCount Mod 20 = 0 Then
                            Thread.Sleep(700)
                        End If

                        ' 新規書込だから番号は必ず 0 とする
                        myInfo.AbbrNo = "0"

                        ''マルチリクエストのメッセージ作成
                        sendAPI = CMessageUtility.GetAbbrMessageForMaintenanceAppend(myInfo, m_MessageNamespace)

                        ''リクエストのXMLを作成
                        xmlSend = String.Format("<AppReqSetAbbr>" _
                                                  & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                  & "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" _
                                                  & "<LockKey>{3}</LockKey>" _
                                                  & "{4}" _
                                                  & "</AppReqSetAbbr>", m_AuthKey, onlyFlag.ToString.ToLower, deleteFlag.ToString.ToLower, m_LockKey, sendAPI)

                        ' Only the outgoing XML is masked. The reply logged below is written as
                        ' received.
                        myLogger.XmlLog("WriteAbbrForAppend_In", MaskAuthKeyForLog(xmlSend))

                        ''リクエスト
                        xmlReceive = m_Req.Request("AppReqSetAbbr", fileID, timeout, xmlSend)

                        myLogger.XmlLog("WriteAbbrForAppend_Out", xmlReceive)

                        m_Response = xmlReceive


                        If CMessageUtility.IsAck(xmlReceive, m_MessageNamespace) Then
                            ' After the success log, AbbrNo is replaced by the number GetAbbrNo
                            ' reads from the reply, so the caller's objects hold the device's
                            ' numbers afterwards.
                            successCount = successCount + 1
                            log("RegistAbbr", True, myInfo.Name)

                            '番号を保持
                            myInfo.AbbrNo = CMessageUtility.GetAbbrNo(xmlReceive, m_MessageNamespace)

                        Else

                            Dim errorDetail As String
                            Try
                                ''失敗した場合は,原因を取得
                                m_Fault = CMessageUtility.GetFault(xmlReceive, m_MessageNamespace)

                                ' Any exception from GetFault or GetOpenApiError is swallowed, so
                                ' the failure is still logged and returned as False.
                                GetOpenApiError()

                            Catch ex As Exception

                            End Try

                            errorDetail = ""
                            If m_Fault IsNot Nothing Then
                                errorDetail = m_Fault.detail.Result.ErrorDetails
                            End If


                            log("RegistAbbr", False, myInfo.Name)

                            ' The failing entry's AbbrNo stays "0". Later Modified entries are
                            ' neither sent nor changed.
                            Return False
                        End If

                    Else
                        ' Entries rejected by isSupportedSendMode are logged as successful
                        ' although no request was sent, and their AbbrNo is left as it was.
                        log("RegistAbbr", True, myInfo.Name)
                    End If
                Next

                Return True

            Catch ex As Exception
                ' Returns False without any log entry, unlike RegistAbbr.
                Return False
            Finally
            End Try

        End Function


        ''' <summary>
        '''パッケージで宛先情報を書き込む
        ''' </summary>
        ''' <param name="dProgressValue">実行件数</param>
        ''' <param name="abbrList">宛先情報コレクション</param>
        ''' <returns>書き込み成功:true/失敗:false</returns>
        ''' <remarks>
        ''' [webServiceUrl]
        ''' AppReqSetPackageData
        ''' [parameter]
        ''' requestエレメント
        ''' 		  messageName                         	AppReqSetPackageData
        ''' AppReqSetPackageDataエレメント
        '''       OperatorInfo<                         	認証キー
        ''' 　　  LockKey							                      ロックキー
        '''       FileId                                  FileID
        ''' 　　  RequestItem                               Abbr(宛先)
        ''' 	    FileFormat							                    ファイル形式(csvファイル)
        ''' 	    ReportInfo							                  	結果情報(Enable:on,Address:,PortNo:)
        '''       StartFlag                               OFF(ジョブ開始しない)
        '''       Operation                               Add(既存の情報に追加)
        ''' </remarks>
        Public Function WriteAbbrByPackage(ByRef executedCount As Integer, abbrList As CAbbrCollection, Optional ByVal dProgressValue As Double = 0) As Boolean

            Dim xmlSend As String
            Dim xmlReceive As String
            Dim appReq As CAppReqSetPackageData
            Dim fileID As Integer = 0

            '初期化
            Dim overwrite As Boolean = True

            Dim successCount As Integer = 0

            Dim totalCount As Integer = 0

            Const timeout As Integer = 1000

            '機能サポートチェック
            If (isSupportAbbr() = False) Then
                ' This early return comes before Try, so the caller's executedCount is left
                ' unchanged and no attachment file name is created.
                Return True
            End If

            appReq = New CAppReqSetPackageData

            ' The attachment path built from the prefix "tmppkga0". The Finally block deletes it
            ' after every exit from Try.
            Dim fname As String = getAttachFileName("tmppkga0")
            Dim mpkgSendAPI As Hashtable = New Hashtable
            Dim mpkgCodebook As Hashtable = New Hashtable

            Try

                ' Set Application Infomation
                appReq.OperatorInfo.AuthKey = m_AuthKey
                appReq.LockKey = m_LockKey
                appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReq.ReportInfo.Address = m_MyAddress
                ' As in WriteTrackByPackage, the device is given this host's address and callback
                ' port, with reporting switched on.
                appReq.ReportInfo.PortNo = m_CurrentCallbackPort
                appReq.Operation = CAppReqSetPackageData.OperationEnum.Add
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' Send Request
                m_FileID += 1
                ' The counter is advanced even when the early return below sends nothing, so that
                ' number goes unused. For example, if m_FileID is 7, it becomes 8; if mpkgSendAPI
                ' is empty, 8 is never sent and the next package request uses 9.
                appReq.FileID = m_FileID
                xmlSend = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)

                'ファイル作成
                CMessageUtility.MakeAbbrPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, fname, abbrList, mpkgSendAPI)
                ' MakeAbbrPackageData fills mpkgSendAPI. When it stays empty, True is returned
                ' without sending. Because this return is inside Try, the Finally block still sets
                ' executedCount and deletes any file written.
                If mpkgSendAPI Is Nothing OrElse mpkgSendAPI.Count = 0 Then
                    '書き込むユーザがいない場合
                    Return True
                End If

                myLogger.XmlLog("WriteAbbrByPackage_In", MaskAuthKeyForLog(xmlSend))

                ' Sends the serialized request together with the CSV at fname.
                xmlReceive = m_Req.Request("AppReqSetPackageData", fileID, timeout, xmlSend, fname, overwrite)

                myLogger.XmlLog("WriteAbbrByPackage_Out", xmlReceive)

                m_Response = xmlReceive

                ' Here the codebook is filed only after Request returns, so a Request that throws
                ' leaves no entry under this FileID. The track package method files it before
                ' sending.
                mpkgCodebook.Add("SetAbbrMsg", mpkgSendAPI)
                m_HashTableFileID(m_FileID) = mpkgCodebook

                ' Records the attachment path before the Finally block deletes the file.
                myLogger.log(fname, "WriteAbbrByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(xmlReceive, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("Abbr"))
                Else

                    ' Fault parsing is not wrapped here. An exception from it goes to the Catch
                    ' and returns False without a log entry.
                    m_Fault = CMessageUtility.GetFault(xmlReceive, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("Abbr"))
                    Return False


                End If

                Return True

            Catch ex As Exception
                ' Returns False without writing any log entry.
                Return False
            Finally

                ' Return executedCount
                executedCount = successCount

                ' Delete is wrapped so that failing to remove the file cannot replace the return
                ' value with an exception.
                If System.IO.File.Exists(fname) Then
                    Try
                        ' Retained な添付ファイルであることを考慮して除去しておく
                        System.IO.File.Delete(fname)
                    Catch ex As Exception
                    End Try
                End If

            End Try

        End Function

        ''' <summary>
        ''' 宛先情報を削除する
        ''' </summary>
        ''' <param name="abbrList">宛先コレクション</param>
        ''' <returns>削除成功:true/失敗:false</returns>
        ''' <remarks>
        ''' [webServiceUrl]
        ''' AppReqDeleteAbbr
        ''' [parameter]
        ''' requestエレメント
        '''       messageName           AppReqDeleteAbbr
        ''' AppReqDeleteAbbrエレメント
        '''       OperatorInfo          認証キー
        '''       AllItem               すべて消すフラグ:false固定
        '''       AddressKind           住所種別
        ''' 　　  LockKey               ロックキー
        '''       AbbrNo                番号
        ''' </remarks>
        Public Function DeleteAbbr(ByVal abbrList As CAbbrCollection) As Boolean
            ''機能のサポートチェック
            If (isSupportAbbr() = False) Then
                Return True
            End If

            Dim xmlSend As String
            Dim xmlReceive As String
            Dim fileID As Integer = 0
            Dim allDeleteFlag As Boolean
            Dim overwrite As Boolean
            Const timeout As Integer = 1000

            ' Counts acknowledged deletions within the loop.
            Dim successCount As Integer

            '初期化
            allDeleteFlag = False
            overwrite = True
            successCount = 0

            Dim myInfo As CAbbr
            Dim strLabel As String = CResourceUtility.GetResourceMessage("DeleteAbbrMsg")
            Dim strResource As String = "/" & CStr(abbrList.Count)

            Try

                ' Every entry is sent, whatever its EditFlag. AddressKind is fixed to Public, and
                ' only AbbrNo identifies the entry.
                For iLoop As Integer = 0 To abbrList.Count - 1

                    RaiseEvent NowExcutingStatus(strLabel & CStr(iLoop + 1) & strResource)

                    ' The progress event above has already counted this entry, even if its delete
                    ' then fails.
                    myInfo = abbrList.Item(iLoop)

                    '----------------------------------
                    ' Create message for send
                    '----------------------------------
                    xmlSend = String.Format("<AppReqDeleteAbbr>" _
                                              & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                              & "<LockKey>{1}</LockKey>" _
                                              & "<AllItem>false</AllItem>" _
                                              & "<AddressKind>Public</AddressKind>" _
                                              & "<AbbrNo>{2}</AbbrNo>" _
                                              & "</AppReqDeleteAbbr>", m_AuthKey, m_LockKey, myInfo.AbbrNo)

                    '----------------------------------
                    ' Send Request
                    '----------------------------------
                    myLogger.XmlLog("DeleteAbbr_In", MaskAuthKeyForLog(xmlSend))

                    xmlReceive = m_Req.Request("AppReqDeleteAbbr", fileID, timeout, xmlSend)

                    myLogger.XmlLog("DeleteAbbr_Out", xmlReceive)

                    ' Holds the reply to the last delete sent, which is the failing one when the
                    ' loop stops early.
                    m_Response = xmlReceive

                    If CMessageUtility.IsAck(xmlReceive, m_MessageNamespace) Then
                        successCount = successCount + 1
                        ' Logs the AbbrNo rather than the entry's Name, unlike the write methods.
                        log("DeleteAbbr", True, myInfo.AbbrNo)
                    Else
                        m_Fault = CMessageUtility.GetFault(xmlReceive, m_MessageNamespace)

                        GetOpenApiError()
                        log("DeleteAbbr", False, myInfo.AbbrNo)
                        ' Entries deleted before this one stay deleted, and the rest of the list
                        ' is not tried.
                        Return False
                    End If
                Next

                ' Also reached for an empty list, because then no request is sent.
                Return True

            Catch ex As Exception

                ' Returns False without any log entry, unlike DeleteTrack.
                Return False
            Finally
            End Try

        End Function

#End Region

#End Region

    End Class

End Namespace
