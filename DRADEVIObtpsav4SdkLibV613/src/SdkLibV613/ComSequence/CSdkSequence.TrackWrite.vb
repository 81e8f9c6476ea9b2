' Reads, writes and deletes device track settings through the request object m_Req, as members of
' the partial class CSdkSequence. Each method builds an XML request with the shared m_AuthKey
' (writes and deletes also send m_LockKey), logs it, sends it, keeps the raw reply in m_Response
' and checks it with CMessageUtility.IsAck. On a NACK it fills m_Fault, calls GetOpenApiError and
' returns False. Every method first returns True when isSupportTrack() is False, so a device
' without track support counts as success. Reads page through the private track list, writes go
' one request per track or as one CSV package, and deletes go per track or all at once.
Imports System.IO
Imports System.Xml.Serialization
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger

Namespace SdkLibV613.ComSequence
Partial Public MustInherit Class CSdkSequence


    '//-------------------------------------------------
    '////[Ver.] 2.0
    '/// 説明    ： Track設定取得
    '///　          デバイスからTrack設定を取得する
    '/// </summary>　　　　　　　　　　　　　　　　　　　　　
    '///<returns>
    '///成否（True：成功、False：失敗）
    '/// </returns>
    '///　────────────────────────────────────
    '///　[Ver.] 2.0
    '///　 2011.10.06
    '///　 <Ver.2.0の内容(2011.10.06)>
    '///　・新規作成
    '/// 　 
    '/// <comment>Ver.2.0 2011.10.06 新規作成</comment>
    public Function GetTrackSetting() As Boolean

        '1. リクエスト文字列を生成

        '2. リクエストメッセージに必要な情報を設定する

        '3. リクエスト送信

        '4. レスポンスがACKの場合 

        '5. レスポンスがNACKの場合

        ' Trackに未対応なデバイス
        If isSupportTrack() = False Then
            ' Returning True rather than False lets a caller run a whole sequence against a device
            ' without track support and treat this step as done.
            Return True
        End If

        GetTrackSetting = False

        ' Zero is passed as the duplicate-check mode argument of m_Req.Request, the same value
        ' every request in this file uses.
        Dim uCheckDuplicateWhenObtainAllFunc_Mode As Integer = 0
        Dim obtainedCount As Int32 = 0
        ' Timeout argument handed to m_Req.Request; every request in this file passes the same
        ' 1000.
        Dim uTimeout As Integer = 1000
        ' Page size: each request asks for this many entries, and a page returning fewer than this
        ' is taken as the last one.
        Dim iTrackNums As Int32 = 100
        Try

            ' At most ten pages are requested, so at most 10 * 100 = 1000 entries are read; if all
            ' ten pages come back full, the loop simply ends and the method still returns True.
            For i = 1 To 10
                ' Start is 1-based and moves one page per pass: i = 1 gives Start 1, i = 2 gives
                ' 101, i = 10 gives 901, each with Length 100.
                Dim sInputMsg As String = String.Format( _
                    "<AppReqGetTrackSetting>" + _
                    "<OperatorInfo>" + _
                    "<AuthKey>{0}</AuthKey>" + _
                    "</OperatorInfo>" + _
                    "<TrackListCondition>" + _
                    "<TrackType>Private</TrackType>" + _
                    "<ObtainCondition>" + _
                    "<Type>OffsetList</Type>" + _
                    "<OffsetRange>" + _
                    "<Start>{1}</Start>" + _
                    "<Length>{2}</Length>" + _
                    "</OffsetRange>" + _
                    "</ObtainCondition>" + _
                    "<BackUp>true</BackUp>" + _
                    "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" + _
                    "</TrackListCondition>" + _
                    "</AppReqGetTrackSetting>" _
                    , m_AuthKey _
                    , ((i - 1) * iTrackNums) + 1 _
                    , iTrackNums _
                )
                myLogger.XmlLog("GetTrackSetting_In", sInputMsg)

                ' m_Response is overwritten on every page, so after the loop it holds only the
                ' last reply.
                Dim sResponse As String = m_Req.Request("AppReqGetTrackSetting", uCheckDuplicateWhenObtainAllFunc_Mode, uTimeout, sInputMsg)
                myLogger.XmlLog("GetTrackSetting_Out", sResponse)
                m_Response = sResponse

                If CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    ' The device's TrackCollection is handed to SetTrackList, and its return value
                    ' is taken as the number of entries this page yielded.
                    obtainedCount = CMessageUtility.SetTrackList(sResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection)
                    ' For 250 tracks the pages yield 100, 100 and 50, so the loop leaves after the
                    ' third request. With exactly 200 tracks, both full pages force a third
                    ' request before a short page can end the loop.
                    If obtainedCount < iTrackNums Then
                        '全件取得済み
                        Exit For
                    End If
                Else
                    ' The fault is parsed before GetOpenApiError is called, so m_Fault already
                    ' describes this NACK when that call runs.
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    '失敗
                    Call GetOpenApiError()

                    ' Returning here skips any remaining pages; nothing in this method removes
                    ' entries that earlier pages passed to SetTrackList.
                    Return False
                End If
            Next


            Return True
        Catch ex As System.Exception

            ' This catch neither logs nor sets m_Fault, so a caller sees only False.
            Return False
        End Try

    End Function

    '-----------------------------------------------------------------------------------
    ' 機能	:	Track設定書込処理
    '-----------------------------------------------------------------------------------
    ' 引数	:   _TrackInfoCollection 
    ' 戻り値:	True：成功／False：失敗
    '-----------------------------------------------------------------------------------
    ' 機能説明	:	
    ' 備考	:	
    '-----------------------------------------------------------------------------------
    ' 変更履歴
    ' 2018.08.31	新規作成 
    '-----------------------------------------------------------------------------------
    Public Function WriteTrackSettingForUpdate(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
        ' Trackに未対応なデバイス
        If isSupportTrack() = False Then
            Return True
        End If

        ' NullもしくはTrack情報未設定時
        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            ' A missing or empty collection sends nothing and counts as success.
            Return True
        End If

        '変数定義
        Dim isPasswordOnly As Boolean = isTrackTypePasswordOnly() '3.4.0対応（Track設定をID/パスで設定する）

        Dim uCheckDuplicateWhenObtainAllFunc_Mode As Integer = 0
        Dim uTimeout As Integer = 1000

        ' Auto=false and OverWrite=true are fixed for every item here, unlike RegistTrackSetting,
        ' which chooses them per item from the TrackID.
        Dim isAuto As Boolean = False
        Dim isOverWrite As Boolean = True

        Const WRITE_COUNT_ZERO As Integer = 0
        Dim iWriteCountOk As Integer = WRITE_COUNT_ZERO
        Dim targetTrack As CTrackInfo

        Dim sProgressMsg As String = CResourceUtility.GetResourceMessage("SetTrackSettingUpdateMsg")
        ' With five items, the progress text for the third reads as the resource message followed
        ' by "3/5".
        Dim sPostMsg As String = "/" & _TrackInfoCollection.Count
        Try
            '全てのTrack設定情報の登録
            For ii As Integer = 0 To _TrackInfoCollection.Count - 1

                targetTrack = _TrackInfoCollection.Item(ii)

                ' Only items flagged Modified are sent; all other items are passed over without a
                ' request or progress event.
                If targetTrack.EditFlag = CEnumDefine.EEditFlag.Modified Then  'Track設定を送信する

                    ' The counter is the item's position in the whole collection, skipped items
                    ' included, so the numbers shown can jump, for example from 1/5 to 4/5.
                    RaiseEvent NowExcutingStatus(sProgressMsg + CStr(ii + 1) + sPostMsg)

                    ' The serialized TrackSetting fragment is inserted unescaped as the {4} body
                    ' of the request below.
                    Dim sTrackSetting As String = CMessageUtility.GetTrackSettingMessage(targetTrack.TrackSetting, m_MessageNamespace)

                    ' Boolean.ToString gives "True"/"False"; ToLower turns these into the
                    ' "true"/"false" the XML elements carry.
                    Dim sInputMsg As String = String.Format( _
                        "<AppReqSetTrackSetting>" + _
                        "<OperatorInfo>" + _
                        "<AuthKey>{0}</AuthKey>" + _
                        "</OperatorInfo>" + _
                        "<CreateCondition>" + _
                        "<Auto>{1}</Auto>" + _
                        "<OverWrite>{2}</OverWrite>" + _
                        "</CreateCondition>" + _
                        "<LockKey>{3}</LockKey>" + _
                        "{4}" + _
                        "</AppReqSetTrackSetting>" _
                        , m_AuthKey, isAuto.ToString().ToLower, isOverWrite.ToString().ToLower, m_LockKey, sTrackSetting _
                    )
                    myLogger.XmlLog("WriteTrackSettingForUpdate_In", sInputMsg)

                    Dim sResponse As String = m_Req.Request("AppReqSetTrackSetting", uCheckDuplicateWhenObtainAllFunc_Mode, uTimeout, sInputMsg)
                    myLogger.XmlLog("WriteTrackSettingForUpdate_Out", sResponse)
                    m_Response = sResponse

                    '結果確認
                    If (CMessageUtility.IsAck(sResponse, m_MessageNamespace)) Then

                        iWriteCountOk += 1

                        ' When tracks are set by ID and password, the log names the track by
                        ' TrackID; otherwise it uses TrackName.
                        If isPasswordOnly = True Then                               ' Track設定をID/パスで設定する場合
                            log("RegistTrackSetting", True, targetTrack.TrackSetting.TrackID)   'NV_S_TRACK_SET_SUCCESS
                        Else
                            log("RegistTrackSetting", True, targetTrack.TrackSetting.TrackName)   'NV_S_TRACK_SET_SUCCESS
                        End If

                    Else
                        'NACK

                        Dim errorDetail As String = ""
                        ' The inner Try lets a failure while parsing the fault pass silently, so
                        ' the failure log below is still written and False still returned.
                        Try
                            m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                            '失敗
                            Call GetOpenApiError()
                            If Not m_Fault Is Nothing Then
                                errorDetail = m_Fault.detail.Result.ErrorDetails
                            End If
                        Catch ex As Exception
                        End Try

                        If isPasswordOnly = True Then                               ' Track設定をID/パスで設定する場合
                            log("RegistTrackSetting", False, targetTrack.TrackSetting.TrackID)  'NV_S_TRACK_SET_FAIL
                        Else
                            log("RegistTrackSetting", False, targetTrack.TrackSetting.TrackName)  'NV_S_TRACK_SET_FAIL
                        End If

                        ' The first NACK stops the loop; tracks acknowledged earlier in this call
                        ' stay written on the device and are not rolled back.
                        Return False

                    End If
                Else
                    'Skipped
                    '更新対象外のTrack情報はスキップされる
                End If
            Next

            Return True
        Catch ex As Exception

            ' Unlike RegistTrackSetting and WriteTrackSettingForAppend, this catch returns False
            ' without writing a log entry.
            Return False

        End Try

    End Function

    ''//-------------------------------------------------
    '// Update : NOCHANGE by 2009.08.20
    '////[Ver.] 1.0
    '/// 説明    ： Track設定書き込み
    '/// </summary>
    '///<param name="_TrackCollection">
    '/// TrackInfoCollection
    '/// </param>
    '///　          　　　　　　　　　　　　　　　　　　　　　
    '///<returns>
    '///成否（True：成功、False：失敗）
    '/// </returns>
    '///　────────────────────────────────────
    '///　[Ver.] 1.0
    '///　 2009.10.01
    '///　 <Ver.1.0の内容(2009.02.04)>
    '///　・新規作成
    '/// 　 
    Public Function RegistTrackSetting(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

        ' Trackに未対応なデバイス
        If isSupportTrack() = False Then
            Return True
        End If

        ' NullもしくはTrack情報未設定時
        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        Dim sTrackSetting As String

        Dim isPasswordOnly As Boolean = isTrackTypePasswordOnly() '3.4.0対応（Track設定をID/パスで設定する）

        Dim uCheckDuplicateWhenObtainAllFunc_Mode As Integer = 0
        Dim uTimeout As Integer = 1000

        Dim isAuto As Boolean = False
        Dim isOverWrite As Boolean = True

        Const WRITE_COUNT_ZERO As Integer = 0
        Dim iWriteCountOk As Integer = WRITE_COUNT_ZERO

        Dim targetTrack As CTrackInfo
        Try
            '全てのTrack設定情報の登録
            For ii As Integer = 0 To _TrackInfoCollection.Count - 1

                ' Every item is sent here whatever its EditFlag, in collection order.
                targetTrack = _TrackInfoCollection.Item(ii)

                ' Nothing is tested first, so OrElse never calls Equals on a missing ID. A TrackID
                ' of Nothing, "0" or "" asks the device to create the track (Auto=true,
                ' OverWrite=false); any other value, for example "12", is sent with Auto=false and
                ' OverWrite=true.
                If targetTrack.TrackSetting.TrackID Is Nothing OrElse targetTrack.TrackSetting.TrackID.Equals("0") OrElse targetTrack.TrackSetting.TrackID.Equals("") Then
                    isAuto = True
                    isOverWrite = False
                    ' The "1" is written into the item's own TrackSetting before serializing, so
                    ' the request carries it and the item reads "1" after the call.
                    targetTrack.TrackSetting.TrackID = "1"         ' OverWrite=falseの場合、TrackID を"1"にする
                Else
                    ' Both flags are set again on every pass, so an auto-created item does not
                    ' leave its flags on the next one.
                    isAuto = False
                    isOverWrite = True
                End If

                ' The fragment is built after the TrackID may have been replaced above, so the
                ' substituted "1" is what gets sent.
                sTrackSetting = CMessageUtility.GetTrackSettingMessage(targetTrack.TrackSetting, m_MessageNamespace)

                Dim sInputMsg As String = String.Format( _
                    "<AppReqSetTrackSetting>" + _
                    "<OperatorInfo>" + _
                    "<AuthKey>{0}</AuthKey>" + _
                    "</OperatorInfo>" + _
                    "<CreateCondition>" + _
                    "<Auto>{1}</Auto>" + _
                    "<OverWrite>{2}</OverWrite>" + _
                    "</CreateCondition>" + _
                    "<LockKey>{3}</LockKey>" + _
                    "{4}" + _
                    "</AppReqSetTrackSetting>" _
                    , m_AuthKey, isAuto.ToString().ToLower, isOverWrite.ToString().ToLower, m_LockKey, sTrackSetting _
                )
                myLogger.XmlLog("RegistTrackSetting_In", sInputMsg)

                Dim sResponse As String = m_Req.Request("AppReqSetTrackSetting", uCheckDuplicateWhenObtainAllFunc_Mode, uTimeout, sInputMsg)
                myLogger.XmlLog("RegistTrackSetting_Out", sResponse)
                m_Response = sResponse

                '結果確認
                If (CMessageUtility.IsAck(sResponse, m_MessageNamespace)) Then

                    iWriteCountOk += 1

                    If isPasswordOnly = True Then                               ' Track設定をID/パスで設定する場合
                        log("RegistTrackSetting", True, targetTrack.TrackSetting.TrackID)   'NV_S_TRACK_SET_SUCCESS
                    Else
                        log("RegistTrackSetting", True, targetTrack.TrackSetting.TrackName)   'NV_S_TRACK_SET_SUCCESS
                    End If

                Else
                    'NACK

                    Dim errorDetail As String = ""
                    Try
                        m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                        '失敗
                        Call GetOpenApiError()
                        If Not m_Fault Is Nothing Then
                            errorDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                    Catch ex As Exception
                    End Try

                    If isPasswordOnly = True Then                               ' Track設定をID/パスで設定する場合
                        log("RegistTrackSetting", False, targetTrack.TrackSetting.TrackID)  'NV_S_TRACK_SET_FAIL
                    Else
                        log("RegistTrackSetting", False, targetTrack.TrackSetting.TrackName)  'NV_S_TRACK_SET_FAIL
                    End If


                    ' A NACK ends the run at this item; items before it were already acknowledged
                    ' and stay written.
                    Return False

                End If

            Next

            Return True
        Catch ex As Exception
            ' The exception is logged under the same key as a NACK, with the text "Exception" in
            ' place of a track name or ID.
            log("RegistTrackSetting", False, "Exception")

            Return False
        End Try

    End Function

    '-----------------------------------------------------------------------------------
    ' 機能	:	Track設定書込処理
    '-----------------------------------------------------------------------------------
    ' 引数	:   _TrackInfoCollection 
    ' 戻り値:	True：成功／False：失敗
    '-----------------------------------------------------------------------------------
    ' 機能説明	:	
    ' 備考	:	
    '-----------------------------------------------------------------------------------
    ' 変更履歴
    ' 2018.08.31	新規作成 
    '-----------------------------------------------------------------------------------
    Public Function WriteTrackSettingForAppend(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

        ' Trackに未対応なデバイス
        If isSupportTrack() = False Then
            Return True
        End If

        ' NullもしくはTrack情報未設定時
        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        '変数定義
        Dim isPasswordOnly As Boolean = isTrackTypePasswordOnly() '3.4.0対応（Track設定をID/パスで設定する）

        Dim uCheckDuplicateWhenObtainAllFunc_Mode As Integer = 0
        Dim uTimeout As Integer = 1000

        ' Append always asks for automatic creation without overwrite; these flags never change
        ' inside the loop.
        Dim isAuto As Boolean = True
        Dim isOverWrite As Boolean = False

        Const WRITE_COUNT_ZERO As Integer = 0
        Dim iWriteCountOk As Integer = WRITE_COUNT_ZERO
        Dim targetTrack As CTrackInfo

        Dim sProgressMsg As String = CResourceUtility.GetResourceMessage("SetTrackSettingAppendMsg")
        Dim sPostMsg As String = "/" & _TrackInfoCollection.Count
        Try
            '全てのTrack設定情報の登録
            For ii As Integer = 0 To _TrackInfoCollection.Count - 1

                targetTrack = _TrackInfoCollection.Item(ii)

                ' Only items flagged Appended are sent; Modified and other items are left for
                ' other methods.
                If targetTrack.EditFlag = CEnumDefine.EEditFlag.Appended Then  'Track設定を送信する

                    RaiseEvent NowExcutingStatus(sProgressMsg + CStr(ii + 1) + sPostMsg)
                    ' The TrackID is forced to "0" on the item before serializing, whatever it
                    ' held, so every appended track goes out with ID "0".
                    targetTrack.TrackSetting.TrackID = "0"

                    Dim sTrackSetting As String = CMessageUtility.GetTrackSettingMessage(targetTrack.TrackSetting, m_MessageNamespace)

                    Dim sInputMsg As String = String.Format( _
                        "<AppReqSetTrackSetting>" + _
                        "<OperatorInfo>" + _
                        "<AuthKey>{0}</AuthKey>" + _
                        "</OperatorInfo>" + _
                        "<CreateCondition>" + _
                        "<Auto>{1}</Auto>" + _
                        "<OverWrite>{2}</OverWrite>" + _
                        "</CreateCondition>" + _
                        "<LockKey>{3}</LockKey>" + _
                        "{4}" + _
                        "</AppReqSetTrackSetting>" _
                        , m_AuthKey, isAuto.ToString().ToLower, isOverWrite.ToString().ToLower, m_LockKey, sTrackSetting _
                    )
                    myLogger.XmlLog("WriteTrackSettingForAppend_In", sInputMsg)

                    Dim sResponse As String = m_Req.Request("AppReqSetTrackSetting", uCheckDuplicateWhenObtainAllFunc_Mode, uTimeout, sInputMsg)
                    myLogger.XmlLog("WriteTrackSettingForAppend_Out", sResponse)
                    m_Response = sResponse

                    '結果確認
                    If (CMessageUtility.IsAck(sResponse, m_MessageNamespace)) Then

                        iWriteCountOk += 1

                        If isPasswordOnly = True Then                               ' Track設定をID/パスで設定する場合
                            ' Success and failure are logged under the "RegistTrackSetting" key,
                            ' as in the other per-track write methods, so the log does not tell
                            ' append and update apart.
                            log("RegistTrackSetting", True, targetTrack.TrackSetting.TrackID)   'NV_S_TRACK_SET_SUCCESS
                        Else
                            log("RegistTrackSetting", True, targetTrack.TrackSetting.TrackName)   'NV_S_TRACK_SET_SUCCESS
                        End If

                    Else
                        'NACK

                        Dim errorDetail As String = ""
                        Try
                            m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                            '失敗
                            Call GetOpenApiError()
                            If Not m_Fault Is Nothing Then
                                errorDetail = m_Fault.detail.Result.ErrorDetails
                            End If
                        Catch ex As Exception
                        End Try

                        If isPasswordOnly = True Then                               ' Track設定をID/パスで設定する場合
                            log("RegistTrackSetting", False, targetTrack.TrackSetting.TrackID)  'NV_S_TRACK_SET_FAIL
                        Else
                            log("RegistTrackSetting", False, targetTrack.TrackSetting.TrackName)  'NV_S_TRACK_SET_FAIL
                        End If

                        ' Returning at the first NACK leaves later Appended items unsent, while
                        ' earlier ones are already on the device.
                        Return False

                    End If
                Else
                    'Skipped
                    '直接書込対象外のTrack情報はスキップされる
                End If
            Next

            Return True
        Catch ex As Exception
            ' Any exception in the loop ends the append with False after a log entry.
            log("RegistTrackSetting", False, "Exception")

            Return False
        End Try

    End Function

    '-----------------------------------------------------------------------------------
    ' Track設定書込処理
    '-----------------------------------------------------------------------------------
    ' 機能	:	
    '-----------------------------------------------------------------------------------
    ' 引数	:   _TrackInfoCollection : Track情報コレクション
    '           executedCount : 書込実行件数(out)
    '           dProgressValue : プログレス（0-100）
    ' 戻り値:	成功(True)／失敗(False)
    '-----------------------------------------------------------------------------------
    ' 機能説明	:	
    ' 備考	:	
    '-----------------------------------------------------------------------------------
    '変更履歴
    '2018.11.16	新規作成 (dProgressValueの追加)
    '-----------------------------------------------------------------------------------
    Public Function WriteTrackByPackage(ByVal _TrackInfoCollection As CTrackInfoCollection, ByRef executedCount As Integer, _
                                     Optional ByVal dProgressValue As Double = 0) As Boolean    '2018.11.16


        '処理テスト_WAPM_パッケージAPI化対応_　非対応デバイス、対応デバイスの確認

        ' Trackに未対応なデバイス
        If isSupportTrack() = False Then
            Return True
        End If

        ' NullもしくはTrack情報未設定時
        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            ' Neither a null nor an empty collection builds a package or sends a request.
            Return True
        End If

        Dim uTimeout As Integer = 1000

        Dim sProtocolFilePath As String
        ' Passed to Request together with the data file path; the Finally block below also deletes
        ' the file.
        Dim hasDeleteAttachFile As Boolean = True

        Dim setPackageData As CAppReqSetPackageData

        Dim uCheckDuplicateWhenObtainAllFunc_Mode As Integer = 0
        Dim iExecutedCount As Integer = 0           ' 書込実行件数

        setPackageData = New CAppReqSetPackageData

        ' Path of the temporary data file that MakeTrackPackageData writes and Request sends as an
        ' attachment.
        Dim sDataFilePath As String = getAttachFileName("tmppkgt0") '一時ファイルパス

        Dim tmpHashtable As Hashtable '一時テーブル
        Dim targetHashtable As Hashtable

        tmpHashtable = New Hashtable()
        targetHashtable = New Hashtable

        Try

            ' The same auth and lock keys as the per-track requests go into the package header
            ' instead of a hand-built XML string.
            setPackageData.OperatorInfo.AuthKey = m_AuthKey
            setPackageData.LockKey = m_LockKey

            '項目の設定
            setPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track

            ' Reporting is switched on and pointed at this side's own address and callback port.
            setPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
            setPackageData.ReportInfo.Address = m_MyAddress
            setPackageData.ReportInfo.PortNo = m_CurrentCallbackPort

            ' The package adds entries from a CSV data file, and StartFlag is sent as Off.
            setPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
            setPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            setPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

            ' m_FileID is incremented before use, so each package request carries a new FileID,
            ' and that same value keys m_HashTableFileID below.
            m_FileID = m_FileID + 1
            setPackageData.FileID = m_FileID

            ' Holds the serialized package request XML, which is sent as the request message.
            sProtocolFilePath = CXmlSerializeUtility.GetSerializedXml(setPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

            'Data.csvを作成する

            '3.4.0 
            CMessageUtility.MakeTrackPackageData(m_OapVersion.Major.ToString,
                                                m_OapVersion.Minor.ToString,
                                                m_ProductName,
                                                sDataFilePath,
                                                _TrackInfoCollection, tmpHashtable)


            ' tmpHashtable, passed to MakeTrackPackageData above, is nested under the key
            ' "SetTrackSettingAppendMsg".
            targetHashtable.Add("SetTrackSettingAppendMsg", tmpHashtable) '一時テーブルをkeyを付けてテーブルに追加する

            ' The table is stored under this FileID before the request is sent and is not removed
            ' by this method, not even on NACK or exception.
            m_HashTableFileID(m_FileID) = targetHashtable


            myLogger.XmlLog("WriteTrackByPackage_In", sProtocolFilePath)
            '3. アプリ要求を送信する
            Dim sResponse As String = m_Req.Request("AppReqSetPackageData", uCheckDuplicateWhenObtainAllFunc_Mode,
                                                    uTimeout,
                                                    sProtocolFilePath,
                                                    sDataFilePath,
                                                    hasDeleteAttachFile)
            myLogger.XmlLog("WriteTrackByPackage_Out", sResponse)
            m_Response = sResponse
            ' Logs the attachment path under its own key next to the request and reply XML.
            myLogger.log(sDataFilePath, "WriteTrackByPackage_AttachmentFile", "")

            '結果確認
            If (CMessageUtility.IsAck(sResponse, m_MessageNamespace)) Then
                '４．レスポンスがACKの場合
                log("SetPackageData", True, GetMessageResource("TrackSetting"))
            Else
                'NACK
                m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                GetOpenApiError()

                log("SetPackageData", False, GetMessageResource("TrackSetting"))
                ' On NACK the fault is parsed and logged, but the Finally block still sets
                ' executedCount and deletes the data file.
                Return False
            End If

            Return True

        Catch ex As Exception

            Return False

        Finally
            ' Assigning in Finally means executedCount is set on every exit path, exceptions
            ' included.
            executedCount = iExecutedCount

            ' The temporary data file is deleted whether the request was acknowledged, rejected or
            ' interrupted by an exception.
            If File.Exists(sDataFilePath) Then '一時ファイルを削除する
                File.Delete(sDataFilePath)
            End If

        End Try

    End Function


    '-----------------------------------------------------------------------------------
    ' Track設定削除処理
    '-----------------------------------------------------------------------------------
    ' 機能	:	
    '-----------------------------------------------------------------------------------
    ' 引数	:   _TrackInfoCollection : Track情報コレクション
    ' 戻り値:	成功(True)／失敗(False)
    '-----------------------------------------------------------------------------------
    ' 機能説明	:	
    ' 備考	:	
    '-----------------------------------------------------------------------------------
    '変更履歴
    '2019.02.27	新規作成 
    '2019.04.26	会員ビューのルール回帰
    '-----------------------------------------------------------------------------------
    Public Function DeleteTrack(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

        ' Trackに未対応なデバイス
        If isSupportTrack() = False Then
            Return True
        End If

        Dim uCheckDuplicateWhenObtainAllFunc_Mode As Integer = 0
        Dim uTimeout As Integer = 1000

        Dim isAuto As Boolean = False
        Dim isOverWrite As Boolean = True

        Dim targetTrack As CTrackInfo

        Dim sProgressMsg As String = CResourceUtility.GetResourceMessage("DeleteTrackMsg")
        Dim sPostMsg As String = "/" & _TrackInfoCollection.Count
        Try

            ' Every item is deleted whatever its EditFlag; an empty collection sends no request
            ' and returns True.
            For ii As Integer = 0 To _TrackInfoCollection.Count - 1

                RaiseEvent NowExcutingStatus(sProgressMsg + CStr(ii + 1) + sPostMsg)

                '1. リクエスト文字列を生成
                targetTrack = _TrackInfoCollection.Item(ii)

                ' AllItem=false limits the delete to the one TrackID; the item's BoxOperation
                ' value is inserted as it stands.
                Dim sInputMsg As String = String.Format(
                    "<AppReqDeleteTrack>" +
                    "<OperatorInfo>" +
                    "<AuthKey>{0}</AuthKey>" +
                    "</OperatorInfo>" +
                    "<LockKey>{1}</LockKey>" +
                    "<AllItem>false</AllItem>" +
                    "<TrackID>{2}</TrackID>" +
                    "<BoxOperation>{3}</BoxOperation>" +
                    "</AppReqDeleteTrack>" _
                    , m_AuthKey, m_LockKey, targetTrack.TrackSetting.TrackID, targetTrack.TrackSetting.BoxOperation _
                )
                myLogger.XmlLog("DeleteTrack_In", sInputMsg)

                'アプリ要求実行
                Dim sResponse As String = m_Req.Request("AppReqDeleteTrack", uCheckDuplicateWhenObtainAllFunc_Mode, uTimeout, sInputMsg)
                myLogger.XmlLog("DeleteTrack_Out", sResponse)
                m_Response = sResponse

                'レスポンス結果確認
                If (CMessageUtility.IsAck(sResponse, m_MessageNamespace)) Then

                    ' Success and failure are logged with TrackName, even where the write methods
                    ' would log the TrackID.
                    log("DeleteTrack", True, targetTrack.TrackSetting.TrackName)   'MSG014_Message2

                Else
                    'NACK
                    m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    GetOpenApiError()

                    log("DeleteTrack", False, targetTrack.TrackSetting.TrackName) 'MSG013_Message2

                    ' The first NACK stops further deletes; tracks deleted before it stay deleted.
                    Return False
                End If

            Next

            Return True

        Catch ex As Exception
            ' Any exception, including one while reading an item, is logged under "DeleteTrack"
            ' and ends the run with False.
            log("DeleteTrack", False, "Exception")
            Return False

        Finally

        End Try

    End Function

    '/// </summary>
    ''' <param name="IsDeleteBox">
    ''' BOXオペレーション(True:Public&Private, False:Public)
    ''' </param>
    ''' <returns>成否（True:成功、False:失敗)</returns>
    ''' <remarks></remarks>
    '''<history>
    ''' V4.0.1.0  2013.04.09
    ''' #1639 Version4.0.1.0 PSAデバイス設定項目対応　Openするtrack type の追加
    ''' </history>
    Public Function DeleteTrackAll(Optional IsDeleteBox As Boolean = False) As Boolean

        ' Trackに未対応なデバイス
        If isSupportTrack() = False Then
            Return True
        End If

        Dim uCheckDuplicateWhenObtainAllFunc_Mode As Integer = 0
        Dim uTimeout As Integer = 1000

        Try

            Dim boxOperation As String

            ' IsDeleteBox = True sends BoxOperation "Delete"; the default False sends "Public".
            If IsDeleteBox Then
                boxOperation = "Delete"
            Else
                boxOperation = "Public"
            End If

            ' AllItem=true with no TrackID asks the device to delete every track in one request.
            Dim sInputMsg As String = String.Format(
                "<AppReqDeleteTrack>" +
                "<OperatorInfo>" +
                "<AuthKey>{0}</AuthKey>" +
                "</OperatorInfo>" +
                "<LockKey>{1}</LockKey>" +
                "<AllItem>true</AllItem>" +
                "<BoxOperation>{2}</BoxOperation>" +
                "</AppReqDeleteTrack>" _
                , m_AuthKey, m_LockKey, boxOperation _
            )
            myLogger.XmlLog("DeleteTrackAll_In", sInputMsg)

            'アプリ要求実行
            Dim sResponse As String = m_Req.Request("AppReqDeleteTrack", uCheckDuplicateWhenObtainAllFunc_Mode, uTimeout, sInputMsg)
            myLogger.XmlLog("DeleteTrackAll_Out", sResponse)
            m_Response = sResponse

            'レスポンス結果確認
            If (CMessageUtility.IsAck(sResponse, m_MessageNamespace)) Then
                ' This log call gives no track name, since the request covers all tracks.
                log("DeleteTrackAll", True)
            Else
                'NACK
                m_Fault = CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                GetOpenApiError()

                log("DeleteTrackAll", False)
                Return False
            End If

            Return True

        Catch ex As Exception
            ' An exception is logged under the same key and result as a NACK, so the log alone
            ' does not tell them apart.
            log("DeleteTrackAll", False)

            Return False

        Finally

        End Try

    End Function

End Class
End Namespace
