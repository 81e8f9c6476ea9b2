' Sends group abbreviations and program keys to the device, and reads and creates user boxes,
' using XML requests issued through m_Req; each method returns True on success and False on a
' rejected response or an exception. Group abbreviations and program keys go either one request
' per item (RegistGroupAbbr, RegistProgramKey, WriteProgramKeyForUpdate) or as a CSV package
' attached to an AppReqSetPackageData request. Each package call sends StartFlag Off, takes the
' next m_FileID, and records its attachment list under that ID in m_HashTableFileID;
' WriteStartByPackage then sends StartFlag On with FILEID_LAST. Every request stores its raw
' response in m_Response, and a rejected one fills m_Fault before GetOpenApiError is called.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Config
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.DataConvertV67

Namespace SdkLibV67.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "instance variable"

#Region "Progress関連"

#End Region 'Progress関連

#End Region

#Region "管理台帳系 書き込み処理"

#Region "アドレス帳系書き込み処理"

#Region "グループ短縮"

    ''' <summary>
    ''' グループ短縮登録(1件ずつ)
    ''' </summary>
    ''' <param name="grpList">グループ短縮登録リスト</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function RegistGroupAbbr(ByVal grpList As CGroupAbbrCollection) As Boolean
        '>>>>>>V65仕様対応 2014/06/10 [AcceptOnly23]
        If (isSupportGroupAbbr() = False) Then
            ' When the device lacks group abbreviation support, nothing is sent and True is
            ' returned, so a caller running several write steps carries on as if this one
            ' succeeded.
            Return True
        End If
        '<<<<<<V65仕様対応

        Dim reqRetryCnt As Integer = 0        'リトライ回数
        ' Both values are passed unchanged to m_Req.Request for every item; a retry count of 0 is
        ' sent for each request.
        Dim reqTimeOut As Integer = 1000    'タイムアウト秒数
        Dim bAuto As Boolean = False
        Dim bOverWrite As Boolean = True
        Dim cntAll As Integer = 0
        Dim cntSuccess As Integer = 0
        Dim grpAbbr As CGroupAbbr

        ' Holds the group abbreviation XML fragment built for the current item; it is placed
        ' verbatim as {4} inside the request body.
        Dim grpAbbrData As String   'ボディ部：グループ短縮データ
        Dim reqBodyStr As String    'XML本文
        Dim reqResponse As String   'リクエスト結果
        Dim allCount As String

        Dim msgSetGroupAbbr As String
        msgSetGroupAbbr = CResourceUtility.GetResourceMessage("SetGroupAbbrMsg")

        ' The total is built once as a "/N" suffix for the status text, so with 3 items the
        ' NowExcutingStatus events read the message followed by "1/3", "2/3" and "3/3".
        allCount = "/" & grpList.Count

        Try
            ' An empty list skips the loop and returns True without any request.
            For i As Integer = 0 To grpList.Count - 1

                RaiseEvent NowExcutingStatus(msgSetGroupAbbr & (i + 1) & allCount)

                ' The item is kept in grpAbbr so its Name can be written to the success or failure
                ' log after the response arrives.
                grpAbbr = grpList.Item(i)
                cntAll += 1

                ' The item's data is serialized against m_MessageNamespace, the same namespace
                ' later used to test the response for an Ack.
                grpAbbrData = CMessageUtility.GetGroupAbbrMessage(grpAbbr, m_MessageNamespace)

                ' Auto is always false and OverWrite always true for these requests;
                ' Boolean.ToString gives "True"/"False", so ToLower turns them into the lower-case
                ' XML boolean form.
                reqBodyStr = String.Format( _
                "<AppReqSetGroupAbbr>" & _
                    "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                    "</OperatorInfo>" & _
                    "<CreateCondition>" & _
                        "<Auto>{1}</Auto>" & _
                        "<OverWrite>{2}</OverWrite>" & _
                    "</CreateCondition>" & _
                    "<LockKey>{3}</LockKey>" & _
                    "{4}" & _
                "</AppReqSetGroupAbbr>", _
                    m_AuthKey, _
                    bAuto.ToString.ToLower, _
                    bOverWrite.ToString.ToLower, _
                    m_LockKey, _
                    grpAbbrData _
                )

                ' Only the request is passed through MaskAuthKey before logging, because the body
                ' carries m_AuthKey; the response is logged as received.
                myLogger.XmlLog("RegistGroupAbbr_In", MaskAuthKey(reqBodyStr))

                reqResponse = m_Req.Request("AppReqSetGroupAbbr", _
                                            reqRetryCnt, _
                                            reqTimeOut, _
                                            reqBodyStr)

                myLogger.XmlLog("RegistGroupAbbr_Out", reqResponse)
                ' m_Response keeps the last response, so after a False return it holds the reply
                ' that caused the stop.
                m_Response = reqResponse

                ' Items are sent in list order and the loop stops at the first item that is not
                ' acknowledged; items sent before it stay on the device, since nothing is rolled
                ' back.
                If (CMessageUtility.IsAck(reqResponse, m_MessageNamespace)) Then
                    cntSuccess += 1
                    log("RegistGroupAbbr", True, grpAbbr.Name)
                Else
                    ' Fault parsing is guarded so that a response that cannot be parsed still
                    ' reaches the log call and the False return; if GetFault throws, m_Fault keeps
                    ' whatever value it held before.
                    Try
                        m_Fault = CMessageUtility.GetFault(reqResponse, m_MessageNamespace)
                        ''' 例外handleがない場合エラー追加
                        Call GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    ' tmpMessage takes the fault's ErrorDetails only when m_Fault is set, so a
                    ' missing fault leaves it empty.
                    Dim tmpMessage As String = ""
                    If m_Fault IsNot Nothing Then
                        tmpMessage = m_Fault.detail.Result.ErrorDetails
                    End If

                    log("RegistGroupAbbr", False, grpAbbr.Name)
                    Return False
                End If
            Next

            ' Reached only when every item in the list was acknowledged.
            Return True

        Catch ex As Exception
            ' Any exception, for example from building a message or from m_Req.Request, ends the
            ' whole run with False and no log entry in this method.
            Return False

        Finally
            'メモリceara？
            grpAbbr = Nothing

        End Try

    End Function

    ''' <summary>
    ''' グループ短縮をパッケージで書き込む
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteGroupAbbrByPackage() As Boolean
        '>>>>>>V65仕様対応 2014/06/10 [AcceptOnly23]
        If (isSupportGroupAbbr() = False) Then
            ' Returns True without building a package when group abbreviations are not supported.
            Return True
        End If
        '<<<<<<V65仕様対応

        Dim reqRetryCnt As Integer = 0        'リトライ回数
        Dim reqTimeOut As Integer = 1000    'タイムアウト秒数
        Dim cntAll As Integer = 0
        Dim cntSuccess As Integer = 0

        Dim reqBodyStr As String    'XML本文
        Dim reqResponse As String   'リクエスト結果

        Dim attachFileName As String '添付ファイル
        Dim attachFileList As Hashtable    '添付ファイル(データコレクション)
        Dim attachFileListForSend As Hashtable    '添付ファイル(データコレクション)
        Dim serializeData As CAppReqSetPackageData

        Dim contentType As Boolean
        'パッケージで送信
        contentType = True
        serializeData = New CAppReqSetPackageData
        ' Each package method uses its own file name prefix ("tmppkgg0" here, "tmppkgs0" for the
        ' start request, "tmppkgp0" for program keys) for the temporary attachment, which is
        ' deleted in Finally.
        attachFileName = getAttachFileName("tmppkgg0")
        attachFileList = New Hashtable

        ' attachFileListForSend wraps attachFileList under a message key before it is stored in
        ' m_HashTableFileID.
        attachFileListForSend = New Hashtable

        Try

            'パッケージデータに格納する項目
            serializeData.OperatorInfo.AuthKey = m_AuthKey
            serializeData.LockKey = m_LockKey
            ' RequestItem marks the package content as group abbreviations; Operation Add with
            ' FileFormat Csv matches the CSV attachment built below.
            serializeData.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
            ' Reporting is switched on with this client's address and callback port, so the device
            ' is given a place to send its report for this package.
            serializeData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            serializeData.ReportInfo.Address = m_MyAddress
            serializeData.ReportInfo.PortNo = m_CurrentCallbackPort
            '書込み
            serializeData.Operation = CAppReqSetPackageData.OperationEnum.Add
            serializeData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv

            ' StartFlag Off marks this request as one data file in the sequence;
            ' WriteStartByPackage later sends the On request.
            serializeData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            ' The counter is advanced before the request, so every package request carries a new
            ' ID; with m_FileID at 4, this request uses FileID 5 and its attachment list is stored
            ' under key 5. The increment also happens when the early return below sends nothing,
            ' so IDs can skip.
            m_FileID = m_FileID + 1
            serializeData.FileID = m_FileID
            ' The body is serialized here, before the attachment exists, so it does not depend on
            ' how MakeGroupAbbrPackageData turns out.
            reqBodyStr = CXmlSerializeUtility.GetSerializedXml(serializeData, GetType(CAppReqSetPackageData), m_MessageNamespace)

            '添付ファイル作成
            CMessageUtility.MakeGroupAbbrPackageData( _
                m_OapVersion.Major.ToString, _
                m_OapVersion.Minor.ToString, _
                m_ProductName, _
                attachFileName, _
                m_targetDevice.DeviceData.Address.GroupAbbrCollection, _
                attachFileList _
                )

            'データがない場合何もせず終了
            If attachFileList Is Nothing OrElse attachFileList.Count = 0 Then
                ' With no entries, no request is sent and True is returned; Finally still removes
                ' any temporary file that was created.
                Return True
            End If

            ' The log records the masked body; the attachment is recorded separately by name after
            ' sending.
            myLogger.XmlLog("WriteGroupAbbrByPackage_In", MaskAuthKey(reqBodyStr))

            'パッケージ書き込み
            reqResponse = m_Req.Request("AppReqSetPackageData", _
                                        reqRetryCnt, _
                                        reqTimeOut, _
                                        reqBodyStr, _
                                        attachFileName, _
                                        contentType)

            ' The response is logged before being stored in m_Response and tested for an Ack.
            myLogger.XmlLog("WriteGroupAbbrByPackage_Out", reqResponse)
            m_Response = reqResponse

            '添付ファイル
            myLogger.log(attachFileName, "WriteGroupAbbrByPackage_AttachmentFile", "")

            ' The entry is stored under the current m_FileID before the Ack check, so a rejected
            ' package still leaves its attachment list registered under that ID.
            attachFileListForSend.Add("SetGroupAbbrMsg", attachFileList)
            m_HashTableFileID(m_FileID) = attachFileListForSend

            If (CMessageUtility.IsAck(reqResponse, m_MessageNamespace)) Then
                log("SetPackageData", True, GetMessageResource("GroupAbbr"))
            Else
                ' Unlike the per-item methods, GetFault is not guarded here; if it throws, the
                ' outer Catch returns False and the failure log line is not written.
                m_Fault = CMessageUtility.GetFault(reqResponse, m_MessageNamespace)
                Call GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("GroupAbbr"))
                Return False
            End If

            ' True means the package request was acknowledged, not that the device has finished
            ' processing the CSV.
            Return True

        Catch ex As Exception
            Return False

        Finally
            'ceara メモリcleara
            If System.IO.File.Exists(attachFileName) Then
                ' The temporary file is removed on every exit path, including the early return and
                ' exceptions, after the request has already used it.
                System.IO.File.Delete(attachFileName)
            End If
        End Try

    End Function

    ''' <summary>
    ''' パッケージデータ書き込み開始の意思表示を行なう
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteStartByPackage() As Boolean

        ' This method has no support check, so it sends its request whatever the device supports.
        Dim reqRetryCnt As Integer = 0        'リトライ回数
        Dim reqTimeOut As Integer = 1000    'タイムアウト秒数
        Dim cntAll As Integer = 0
        Dim cntSuccess As Integer = 0

        Dim reqBodyStr As String    'XML本文
        Dim reqResponse As String   'リクエスト結果

        Dim attachFileName As String  '添付
        ' The start request goes through the same AppReqSetPackageData message as the data
        ' packages, differing only in StartFlag, FileID and the empty attachment.
        Dim serializeData As CAppReqSetPackageData
        Dim contentType As Boolean
        Dim attachFileListForSend As Hashtable    '添付ファイル(データコレクション)
        'パッケージで送信
        contentType = True
        serializeData = New CAppReqSetPackageData
        attachFileName = getAttachFileName("tmppkgs0")
        ' No list is kept for this request: attachFileListForSend starts as Nothing, is handed to
        ' the attachment builder, and is not read or stored afterward.
        attachFileListForSend = Nothing

        Dim startWrite As String

        ' The status text is loaded before the Try and raised just before the request is sent.
        startWrite = CResourceUtility.GetResourceMessage("SetPackageDataStartWrite")

        Try

            'パッケージデータに格納する項目
            serializeData.OperatorInfo.AuthKey = m_AuthKey
            serializeData.LockKey = m_LockKey
            ' The request is labelled with the group abbreviation item, with the same reporting
            ' and format settings as the data packages.
            serializeData.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
            serializeData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            serializeData.ReportInfo.Address = m_MyAddress
            serializeData.ReportInfo.PortNo = m_CurrentCallbackPort
            '書込み
            serializeData.Operation = CAppReqSetPackageData.OperationEnum.Add
            serializeData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv

            ' StartFlag On with the FILEID_LAST ID marks this as the request that follows the
            ' StartFlag Off data packages sent earlier with their own m_FileID values.
            serializeData.StartFlag = CAppReqSetPackageData.StartFlagEnum.On
            ' m_FileID is not incremented here, and nothing is added to m_HashTableFileID for this
            ' request.
            serializeData.FileID = FILEID_LAST
            reqBodyStr = CXmlSerializeUtility.GetSerializedXml(serializeData, GetType(CAppReqSetPackageData), m_MessageNamespace)

            '添付ファイル作成(データファイルなしなので添付ファイルなし)
            CMessageUtility.MakeGroupAbbrPackageData( _
                m_OapVersion.Major.ToString, _
                m_OapVersion.Minor.ToString, _
                m_ProductName, _
                attachFileName, _
                New CGroupAbbrCollection, _
                attachFileListForSend _
            )

            ' The status event fires before the request, so listeners see the start message even
            ' when the request then fails.
            RaiseEvent NowExcutingStatus(startWrite)

            'パッケージ書き込み
            myLogger.XmlLog("WriteStartByPackage_In", MaskAuthKey(reqBodyStr))
            ' An attachment is sent even though it is built from an empty collection, since this
            ' request uses the same multipart form as the data packages.
            reqResponse = m_Req.Request("AppReqSetPackageData", reqRetryCnt, reqTimeOut, reqBodyStr, attachFileName, contentType)
            myLogger.XmlLog("WriteStartByPackage_Out", reqResponse)
            m_Response = reqResponse

            '添付ファイル
            myLogger.log(attachFileName, "WriteStartByPackage_AttachmentFile", "")

            ' Only the Ack decides the result; on rejection the fault is stored and
            ' GetOpenApiError is called before returning False.
            If (CMessageUtility.IsAck(reqResponse, m_MessageNamespace)) Then
                log("SetPackageDataStartWrite", True)
            Else
                m_Fault = CMessageUtility.GetFault(reqResponse, m_MessageNamespace)
                Call GetOpenApiError()
                log("SetPackageDataStartWrite", False)
                Return False
            End If

            Return True

        Catch ex As Exception
            ' Any exception, including one from GetFault, gives False; Finally still removes the
            ' temporary file.
            Return False

        Finally
            'ceara メモリcleara
            If System.IO.File.Exists(attachFileName) Then
                ' The same cleanup as the data packages: the attachment file exists only for the
                ' length of this call.
                System.IO.File.Delete(attachFileName)
            End If
        End Try
    End Function

#End Region 'グループ短縮

#Region "プログラム登録"

    ''' <summary>
    ''' プログラム登録(1件ずつ登録) 
    ''' </summary>
    ''' <param name="pgList">プログラム登録リスト</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Function RegistProgramKey(ByVal pgList As CProgramKeyCollection) As Boolean
        '>>>>>>V65仕様対応 2014/06/10 [AcceptOnly23]
        If (isSupportProgramKey() = False) Then
            ' Returns True without sending when program keys are not supported.
            Return True
        End If
        '<<<<<<V65仕様対応

        Dim bMacFlg As Boolean
        ' The flag is read once before the loop and passed to GetProgramKeyMessage for every item,
        ' so all items in one call are built the same way.
        bMacFlg = Me.isMactAddress()

        Dim reqRetryCnt As Integer = 0        'リトライ回数
        Dim reqTimeOut As Integer = 1000    'タイムアウト秒数
        Dim bAuto As Boolean = False
        Dim bOverWrite As Boolean = True
        Dim cntAll As Integer = 0
        Dim cntSuccess As Integer = 0
        Dim progKey As CProgramKey

        Dim progKeyData As String   'ボディ部：プログラム登録データ
        Dim reqBodyStr As String    'XML本文
        Dim reqResponse As String   'リクエスト結果
        Dim allCount As String
        Dim msgSetProgramKey As String

        msgSetProgramKey = CResourceUtility.GetResourceMessage("SetProgramKeyMsg")

        ' The "/N" suffix is built once; with 5 keys the status text ends in "1/5" through "5/5".
        allCount = String.Concat("/", pgList.Count)

        Try
            ' Keys are sent one request each in list order; an empty list returns True with no
            ' request.
            For i As Integer = 0 To pgList.Count - 1

                RaiseEvent NowExcutingStatus(String.Concat(msgSetProgramKey, (i + 1), allCount))

                progKey = pgList.Item(i)
                cntAll += 1

                ' The per-key XML fragment is built with the MAC flag and inserted as {4} below.
                progKeyData = CMessageUtility.GetProgramKeyMessage(progKey, m_MessageNamespace, bMacFlg)

                ' Unlike the group abbreviation body, this one carries a RequestItem element of
                ' ProgramKey; Auto is false and OverWrite is true.
                reqBodyStr = String.Format( _
                "<AppReqSetProgramKey>" & _
                    "<RequestItem>ProgramKey</RequestItem>" & _
                    "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                    "</OperatorInfo>" & _
                    "<CreateCondition>" & _
                        "<Auto>{1}</Auto>" & _
                        "<OverWrite>{2}</OverWrite>" & _
                    "</CreateCondition>" & _
                    "<LockKey>{3}</LockKey>" & _
                    "{4}" & _
                "</AppReqSetProgramKey>", _
                    m_AuthKey, _
                    bAuto.ToString.ToLower, _
                    bOverWrite.ToString.ToLower, _
                    m_LockKey, _
                    progKeyData _
                )

                myLogger.XmlLog("RegistProgramKey_In", MaskAuthKey(reqBodyStr))

                ' The request name matches the root element of the body built above.
                reqResponse = m_Req.Request("AppReqSetProgramKey", reqRetryCnt, reqTimeOut, reqBodyStr)

                myLogger.XmlLog("RegistProgramKey_Out", reqResponse)
                m_Response = reqResponse

                ' The first key that is not acknowledged stops the loop with False; keys already
                ' sent are not undone.
                If (CMessageUtility.IsAck(reqResponse, m_MessageNamespace)) Then
                    cntSuccess += 1
                    log("RegistProgramKey", True, progKey.Name)
                Else
                    ' Fault parsing is guarded so a parse failure still leads to the log line and
                    ' the False return.
                    Try
                        m_Fault = CMessageUtility.GetFault(reqResponse, m_MessageNamespace)
                        ''' 例外handleがない場合エラー追加
                        Call GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    Dim tmpMessage As String = ""
                    If m_Fault IsNot Nothing Then
                        tmpMessage = m_Fault.detail.Result.ErrorDetails
                    End If

                    log("RegistProgramKey", False, progKey.Name)
                    Return False
                End If
            Next

            Return True

        Catch ex As Exception
            ' Unlike RegistGroupAbbr, an exception here is logged with "Exception" in place of a
            ' key name before returning False.
            log("RegistProgramKey", False, "Exception")
            Return False

        Finally
            'メモリceara？
            progKey = Nothing

        End Try

    End Function

    ''' <summary>
    ''' プログラム登録（プログラム更新用）
    ''' </summary>
    ''' <param name="pgList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteProgramKeyForUpdate(ByVal pgList As CProgramKeyCollection) As Boolean
        '>>>>>>V65仕様対応 2014/06/10 [AcceptOnly23]
        If (isSupportProgramKey() = False) Then
            ' Returns True without sending when program keys are not supported.
            Return True
        End If
        '<<<<<<V65仕様対応

        Dim reqRetryCnt As Integer = 0        'リトライ回数
        Dim reqTimeOut As Integer = 1000    'タイムアウト秒数
        Dim bAuto As Boolean = False
        Dim bOverWrite As Boolean = True
        Dim cntAll As Integer = 0
        Dim cntSuccess As Integer = 0
        Dim progKey As CProgramKey

        Dim progKeyData As String   'ボディ部：プログラム登録データ
        Dim reqBodyStr As String    'XML本文
        Dim reqResponse As String   'リクエスト結果

        Try

            ' The MAC flag is read inside the Try, so an exception while reading it is caught and
            ' gives False.
            Dim bMac As Boolean = isMactAddress()

            For i As Integer = 0 To pgList.Count - 1

                ' Every key is read, but only those whose EditFlag is Appended are sent; all
                ' others are passed over without a request or a log line.
                progKey = pgList.Item(i)

                '>>>>>V55対応 REDMINE-739 ADD START 2014/11/12
                ' 新規の場合、設定なしの場合は前のプログラムを上書きするため（編集）
                If (progKey.EditFlag <> CEnumDefine.EEditFlag.Appended) Then
                    ' Continue For skips the count and the send for keys that are not newly
                    ' appended.
                    Continue For
                End If
                '<<<<<V55対応 REDMINE-739 ADD END 2014/11/12

                cntAll += 1

                ' Each appended key is converted with the same MAC flag for the whole call.
                progKeyData = CMessageUtility.GetProgramKeyMessage(progKey, m_MessageNamespace, bMac)

                reqBodyStr = String.Format( _
                "<AppReqSetProgramKey>" & _
                    "<RequestItem>ProgramKey</RequestItem>" & _
                    "<OperatorInfo>" & _
                        "<AuthKey>{0}</AuthKey>" & _
                    "</OperatorInfo>" & _
                    "<CreateCondition>" & _
                        "<Auto>{1}</Auto>" & _
                        "<OverWrite>{2}</OverWrite>" & _
                    "</CreateCondition>" & _
                    "<LockKey>{3}</LockKey>" & _
                    "{4}" & _
                "</AppReqSetProgramKey>", _
                    m_AuthKey, _
                    bAuto.ToString.ToLower, _
                    bOverWrite.ToString.ToLower, _
                    m_LockKey, _
                    progKeyData _
                )

                ' The log tags differ from RegistProgramKey, but the success and failure log calls
                ' below use the same "RegistProgramKey" name.
                myLogger.XmlLog("WriteProgramKeyForUpdate_In", MaskAuthKey(reqBodyStr))

                reqResponse = m_Req.Request("AppReqSetProgramKey", reqRetryCnt, reqTimeOut, reqBodyStr)

                myLogger.XmlLog("WriteProgramKeyForUpdate_Out", reqResponse)
                m_Response = reqResponse

                ' Success increments cntSuccess and logs the key name; the loop goes on either
                ' way.
                If (CMessageUtility.IsAck(reqResponse, m_MessageNamespace)) Then
                    cntSuccess += 1
                    log("RegistProgramKey", True, progKey.Name)
                Else
                    ' A rejected key records its fault and is logged, but the loop does not stop.
                    Try
                        m_Fault = CMessageUtility.GetFault(reqResponse, m_MessageNamespace)
                        ''' 例外handleがない場合エラー追加
                        Call GetOpenApiError()
                    Catch ex As Exception

                    End Try

                    Dim tmpMessage As String = ""
                    If m_Fault IsNot Nothing Then
                        tmpMessage = m_Fault.detail.Result.ErrorDetails
                    End If

                    ' Because there is no Return here, the method still returns True after
                    ' rejected keys; only an exception gives False.
                    log("RegistProgramKey", False, progKey.Name)
                End If
            Next

            ' Reached after every appended key has been tried, whether or not each was
            ' acknowledged.
            Return True

        Catch ex As Exception
            Return False

        Finally
            'メモリceara？
            progKey = Nothing

        End Try

    End Function

    ''' <summary>
    ''' すべてのプログラム登録をパッケージで書き込み
    ''' </summary>
    ''' <param name="pgList">プログラム登録一覧</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteProgramKeyByPackage(ByVal pgList As CProgramKeyCollection) As Boolean
        '>>>>>>V65仕様対応 2014/06/10 [AcceptOnly23]
        If (isSupportProgramKey() = False) Then
            ' Returns True without building a package when program keys are not supported.
            Return True
        End If
        '<<<<<<V65仕様対応

        Dim reqRetryCnt As Integer = 0        'リトライ回数
        Dim reqTimeOut As Integer = 1000    'タイムアウト秒数
        Dim cntAll As Integer = 0
        Dim cntSuccess As Integer = 0

        Dim reqBodyStr As String    'XML本文
        Dim reqResponse As String   'リクエスト結果
        Dim attachFileName As String '添付ファイル
        Dim attachFileList As Hashtable    '添付ファイル(データコレクション)
        Dim attachFileListForSend As Hashtable    '添付ファイル(データコレクション)
        Dim serializeData As CAppReqSetPackageData
        Dim contentType As Boolean
        'パッケージで送信
        contentType = True
        serializeData = New CAppReqSetPackageData
        ' The "tmppkgp0" prefix keeps this attachment apart from the group abbreviation and start
        ' request files.
        attachFileName = getAttachFileName("tmppkgp0")
        attachFileList = New Hashtable

        attachFileListForSend = New Hashtable


        Try
            'パッケージデータに格納する項目
            serializeData.OperatorInfo.AuthKey = m_AuthKey
            serializeData.LockKey = m_LockKey
            ' RequestItem ProgramKey labels the package content; the other fields match the group
            ' abbreviation package.
            serializeData.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey
            serializeData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            serializeData.ReportInfo.Address = m_MyAddress
            serializeData.ReportInfo.PortNo = m_CurrentCallbackPort
            '書込み
            serializeData.Operation = CAppReqSetPackageData.OperationEnum.Add
            serializeData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            serializeData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            ' The same shared counter as WriteGroupAbbrByPackage, so program key and group
            ' abbreviation packages sent in one sequence get separate consecutive IDs.
            m_FileID = m_FileID + 1
            serializeData.FileID = m_FileID
            ' The body is serialized before the attachment is created.
            reqBodyStr = CXmlSerializeUtility.GetSerializedXml(serializeData, GetType(CAppReqSetPackageData), m_MessageNamespace)
            '添付ファイル作成
            CMessageUtility.MakeProgramPackageData( _
                m_OapVersion.Major.ToString, _
                m_OapVersion.Minor.ToString, _
                m_ProductName, _
                attachFileName, _
                pgList, _
                attachFileList _
            )

            'データがない場合何もせず終了
            If attachFileList Is Nothing OrElse attachFileList.Count = 0 Then
                ' An empty package sends nothing and counts as success, though m_FileID has
                ' already been advanced.
                Return True
            End If

            myLogger.XmlLog("WriteProgramKeyByPackage_In", MaskAuthKey(reqBodyStr))

            'パッケージ書き込み
            reqResponse = m_Req.Request("AppReqSetPackageData", reqRetryCnt, reqTimeOut, reqBodyStr, attachFileName, contentType)

            myLogger.XmlLog("WriteProgramKeyByPackage_Out", reqResponse)
            m_Response = reqResponse

            '添付ファイル
            myLogger.log(attachFileName, "WriteProgramKeyByPackage_AttachmentFile", "")
            '添付ファイル登録
            attachFileListForSend.Add("SetProgramKeyMsg", attachFileList)
            ' The attachment list is kept under this ID whatever the response turns out to be.
            m_HashTableFileID(m_FileID) = attachFileListForSend

            If (CMessageUtility.IsAck(reqResponse, m_MessageNamespace)) Then
                log("SetPackageData", True, GetMessageResource("ProgramKey"))
            Else
                ' GetFault is unguarded, so an exception from it returns False through the Catch
                ' without the failure log line.
                m_Fault = CMessageUtility.GetFault(reqResponse, m_MessageNamespace)
                Call GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("ProgramKey"))
                Return False
            End If

            Return True

        Catch ex As Exception

            Return False
        Finally
            'ceara メモリcleara
            If System.IO.File.Exists(attachFileName) Then
                ' The temporary attachment is removed on every path once the request has been
                ' made.
                System.IO.File.Delete(attachFileName)
            End If
        End Try

    End Function
#End Region 'プログラム登録

#Region "ユーザー定義ボックス作成"
    ''' <summary>ユーザー定義ボックス取得</summary>
    Public Function GetUserBoxList() As Boolean
        '>>>>>>V65仕様対応 2014/06/10 [AcceptOnly23]
        If (isSupportBox() = False) Then
            ' With no box support the list is left untouched and True is returned.
            Return True
        End If
        '<<<<<<V65仕様対応

        Dim reqRetryCnt As Integer = 0      'リトライ回数
        Dim reqTimeOut As Integer = 1000    'タイムアウト秒数
        ' Boxes are fetched in pages of reqCnt; with at most 10 pages, a single call reads at most
        ' 1000 boxes.
        Dim reqCnt As Integer = 100         '1回のリクエスト件数
        Dim getCnt As Integer

        Dim reqBodyStr As String    'XML本文
        Dim reqResponse As String   'リクエスト結果

        Try
            ' The list is cleared first so it holds only this call's results; if a later page
            ' fails, the boxes from earlier pages stay in it.
            m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Clear() 'ユーザリストクリア

            ' The page number sets the 1-based offset: page 1 starts at 1, page 2 at 101 and page
            ' 10 at 901, each asking for 100 boxes.
            For ii As Integer = 1 To 10  'あず１０回
                reqBodyStr = String.Format( _
                    "<AppReqGetUserBoxList>" & _
                        "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                        "</OperatorInfo>" & _
                        "<BoxListCondition>" & _
                            "<SearchKey>None</SearchKey>" & _
                            "<WellUse>false</WellUse>" & _
                            "<BoxAttribute>" & _
                                "<Category>Functional</Category>" & _
                                "<Type>User</Type>" & _
                                "<Attribute>AllAttribute</Attribute>" & _
                            "</BoxAttribute>" & _
                            "<ObtainCondition>" & _
                                "<Type>OffsetList</Type>" & _
                                "<OffsetRange>" & _
                                    "<Start>{1}</Start>" & _
                                    "<Length>{2}</Length>" & _
                                "</OffsetRange>" & _
                            "</ObtainCondition>" & _
                        "</BoxListCondition>" & _
                    "</AppReqGetUserBoxList>", _
                    m_AuthKey, _
                    ((ii - 1) * reqCnt) + 1, _
                    reqCnt _
                )

                myLogger.XmlLog("GetUserBoxList_In", MaskAuthKey(reqBodyStr))

                reqResponse = m_Req.Request("AppReqGetUserBoxList", reqRetryCnt, reqTimeOut, reqBodyStr)

                myLogger.XmlLog("GetUserBoxList_Out", reqResponse)
                m_Response = reqResponse

                If (CMessageUtility.IsAck(reqResponse, m_MessageNamespace)) Then  'OK
                    ' getCnt is taken as the number of boxes parsed from this page, which is
                    ' compared with the page size to detect the last page.
                    getCnt = CMessageUtility.SetBoxList(reqResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList) 'レスポンスをパース
                    ' A page shorter than 100, for example 37 boxes on page 3, ends the loop; a
                    ' full page leads to the next request until the tenth.
                    If getCnt < reqCnt Then
                        Exit For
                    End If
                Else

                    ''''<<<V40 ADD-S 2013.10.29
                    m_Fault = CMessageUtility.GetFault(reqResponse, m_MessageNamespace)
                    ' The fault is stored and GetOpenApiError called before the failure is logged
                    ' and False returned.
                    Call GetOpenApiError()
                    ''''<<<V40 ADD-E 2013.10.29

                    log("GetUserBoxList", False)

                    ' A rejected page ends the call immediately, leaving the list partly filled.
                    Return False '異常終了
                End If
            Next


            ' Success is logged once, after the last page or after 10 full pages.
            log("GetUserBoxList", True)

            Return True  '正常終了

        Catch ex As Exception
            ' Any exception is logged as a GetUserBoxList failure and gives False.
            log("GetUserBoxList", False)
            Return False '異常終了
        End Try
    End Function

    ''' <summary>アドレス帳のボックス帳に必要なボックスを作る</summary>
    Public Function CreatePublicBoxForAbbr(ByRef executedCount As Integer, _
                                           Optional ByVal dProgressValue As Double = 0) As Boolean
        '>>>>>>V65仕様対応 2014/06/10 [AcceptOnly23]
        If (isSupportAbbr() = False) Then
            ' Both address book and box support are required; if either is missing, True is
            ' returned and executedCount is left unchanged, since these returns come before the
            ' Try.
            Return True
        End If

        If (isSupportBox() = False) Then
            Return True
        End If
        '<<<<<<V65仕様対応

        Dim reqRetryCnt As Integer = 0 'リトライ回数
        Dim reqTimeOut As Integer = 1000 'タイムアウト秒数
        Dim bTmpStat As Boolean = True 'リクエスト実行ステータス
        Dim reqBodyStr As String 'XML本文
        Dim reqResponse As String 'リクエスト結果
        Dim boxID As String 'ボックスID
        Dim bErrorFlg As Boolean = False
        ' cntSuccess counts acknowledged box creations and is copied to executedCount in Finally.
        Dim cntSuccess As Integer = 0

        Try
            ' アドレス帳の全件が対象
            For ii As Integer = 0 To m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1

                'インクリメントは必ずすべての個数をカウント
                Dim objAbbr As CAbbr = m_targetDevice.DeviceData.Address.AbbrCollection.Item(ii)

                ' Only address book entries that are newly appended and use box send mode get a
                ' box; every other entry is skipped without a request or a progress step.
                If ((objAbbr.EditFlag = CEnumDefine.EEditFlag.Appended) AndAlso _
                    (objAbbr.IsSendModeTypeBox() = True)) Then

                    ' Progress moves by dProgressValue only for entries that get a box request;
                    ' with the default of 0, the event fires with an unchanged value.
                    m_ProgressValue = m_ProgressValue + dProgressValue
                    RaiseProgressEvent(m_ProgressValue)
                    ' 実行対象データの場合

                    ' ＢＯＸを作成する
                    ' ＢＯＸ作成リクエスト定義
                    reqBodyStr = String.Format( _
                    "<AppReqCreateUserBox>" & _
                    "<OperatorInfo>" & _
                    "<AuthKey>{0}</AuthKey>" & _
                    "</OperatorInfo>" & _
                    "<LockKey>{1}</LockKey>" & _
                    "<OwnerInfo>" & _
                        "<UserType>Public</UserType>" & _
                    "</OwnerInfo>" & _
                    "<CreateCondition>" & _
                    "<Auto>true</Auto>" & _
                    "<OverWrite>false</OverWrite>" & _
                    "</CreateCondition>" & _
                    "<BoxInfo>" & _
                    "<BoxAttribute>" & _
                    "<Category>Functional</Category>" & _
                    "<Type>User</Type>" & _
                    "<Attribute>Public</Attribute>" & _
                    "</BoxAttribute>" & _
                    "<Name>{2}</Name>" & _
                    "<GenFormatAutoCnv>{3}</GenFormatAutoCnv>" & _
                    "</BoxInfo>" & _
                    "</AppReqCreateUserBox>", _
                    m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(objAbbr.SendConfiguration.AddressInfo.BoxMode.Name), _
                    objAbbr.SendConfiguration.AddressInfo.BoxMode.GenFormatAutoCnv)

                    'ログ
                    myLogger.XmlLog("CreatePublicBoxForAbbr_In", MaskAuthKey(reqBodyStr))
                    'リクエスト発行
                    reqResponse = m_Req.Request("AppReqCreateUserBox", reqRetryCnt, reqTimeOut, reqBodyStr)
                    'ログ
                    myLogger.XmlLog("CreatePublicBoxForAbbr_Out", reqResponse)
                    ' The box name is passed through ToSafeHtml before insertion, while
                    ' GenFormatAutoCnv is inserted as is; each box is public, with Auto true and
                    ' OverWrite false.
                    m_Response = reqResponse
                    '有効なレスポンスを受信
                    If (CMessageUtility.IsAck(reqResponse, m_MessageNamespace)) Then
                        'OK
                        cntSuccess += 1
                        ' The new box's ID is read from the acknowledged response.
                        boxID = CMessageUtility.ExtractBoxID(reqResponse, m_MessageNamespace)

                        '>>>>V45対応 Redmine-1247 ADD START 2015/02/06
                        ' アドレス帳はボックスIDを変換していないので退避データから取得したボックスIDを設定
                        objAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID = boxID
                        '<<<<V45対応 Redmine-1247 ADD END 2015/02/06
                        '正常終了
                        log("CreatePublicBox", True, objAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID)

                    Else
                        ' 異常な応答データを受信した場合
                        Try
                            ' A rejected creation records its fault inside a guard, so a parse
                            ' failure still reaches the log call and the False return.
                            m_Fault = CMessageUtility.GetFault(reqResponse, m_MessageNamespace)
                            ''' 例外handleがない場合エラー追加
                            Call GetOpenApiError()
                        Catch ex As Exception

                        End Try

                        Dim tmpMessage As String = ""
                        If m_Fault IsNot Nothing Then
                            tmpMessage = m_Fault.detail.Result.ErrorDetails
                        End If

                        ' The failure log carries the requested box name, because no box ID exists
                        ' for a failed creation.
                        log("CreatePublicBox", False, objAbbr.SendConfiguration.AddressInfo.BoxMode.Name)
                        ' The first rejected box stops the loop; boxes already created remain, and
                        ' executedCount still reports them through Finally.
                        Return False
                    End If
                    ' The pause depends on the index across the whole address book, not on the
                    ' number of boxes created: a 500 ms sleep follows each box whose entry sits at
                    ' index 0, 20, 40 and so on.
                    If (ii Mod 20) = 0 Then
                        System.Threading.Thread.Sleep(500)
                    End If
                End If
            Next

            ' Reached after every qualifying entry has had its box created.
            Return True
        Catch ex As Exception
            ' Any exception is logged as a CreatePublicBox failure with the text "Exception" and
            ' gives False.
            log("CreatePublicBox", False, "Exception")
            Return False

        Finally
            'ceara メモリcleara
            executedCount = cntSuccess
        End Try

    End Function

#End Region 'ユーザー定義ボックス作成

#End Region 'アドレス帳系書き込み処理

#End Region '管理台帳系 書き込み処理

End Class
End Namespace
