' Writes network address book groups and program keys to the device over OpenAPI, reads the user
' box list, and creates public user boxes for address entries that send to a box. Entries are sent
' either one request per entry or as a single AppReqSetPackageData upload, whose CSV attachment is
' a temporary file deleted in Finally. Data packages go out with StartFlag Off and a freshly
' incremented m_FileID, and each records what it sent in m_HashTableFileID under that ID;
' WriteStartByPackage sends StartFlag On with FILEID_LAST and an empty attachment. All methods
' share m_AuthKey and m_Req and leave the last raw reply in m_Response; on a rejection they parse
' it into m_Fault and call GetOpenApiError before returning False. Every method except
' WriteStartByPackage returns True without sending anything when the device lacks the feature.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.ServiceLayer
Imports DRADEVIO.OpenAPISDK.ServiceLayer.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Common.CEnumDefine
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.CertificateAndEncryption.Certificate
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Log
Imports DRADEVIO.bt.psa.v4.DataObjectV62.tmpUserInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Packages
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Function
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Function.AuthenticationPolicy
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.LocalUserList
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Certificate
Imports System.Threading
Imports System.ComponentModel
Imports System.Management
Imports System.Net.NetworkInformation
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Utility

Namespace SdkLibV62.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "テンポラリファイル"
    ''' <summary>
    ''' 3M対応 登録-ネットワークアドレス帳
    ''' </summary>
    Public Function RegistGroupAbbr(ByVal grpList As CGroupAbbrCollection) As Boolean
        ' An unsupported device counts as success, so the caller's sequence goes on without any
        ' request being sent.
        If isSupportGroupAbbr() = False Then Return True

        Dim nReqType As Integer = 0
        Dim executedCount As Integer                                    ' コマンド実行した（してきた）件数
        Dim fileCount As Integer = 0                                    ' いままで実行してきた件数
        Dim progressMax As Integer = 1000                               ' SetProgressValueのMaxの値
        ' These are Booleans and are written as "false" and "true" through ToString.ToLower,
        ' because Boolean.ToString gives "False" and "True" and the request uses lower case.
        Dim sAuto = False
        Dim sOverWrite = True

        executedCount = 0
        fileCount = 0

        Dim grp As CGroupAbbr
        Dim progressTitle As String = CResourceUtility.GetResourceMessage("SetGroupAbbrMsg")
        ' The "/N" suffix is built once, so the status for the third of five groups reads as the
        ' title followed by "3/5".
        Dim attachFileCount = "/" & grpList.Count
        Try
            For i As Integer = 0 To grpList.Count - 1
                RaiseEvent NowExcutingStatus(progressTitle & CStr(i + 1) & attachFileCount)

                grp = grpList.Item(i)
                fileCount += 1
                ' The group's element XML comes from CMessageUtility and is inserted as-is at {4},
                ' after the lock key and inside the AppReqSetGroupAbbr element.
                Dim strProgramKey As String = CMessageUtility.GetGroupAbbrMessage(grp, m_MessageNamespace)

                Dim strRequest As String
                strRequest = String.Format("<AppReqSetGroupAbbr>" &
                                                      "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                      "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" &
                                                      "<LockKey>{3}</LockKey>" &
                                                      "{4}</AppReqSetGroupAbbr>", m_AuthKey, sAuto.ToString.ToLower, sOverWrite.ToString.ToLower, m_LockKey, strProgramKey)
                myLogger.XmlLog("RegistGroupAbbr_In", strRequest)

                Dim strResponse As String
                ' The call waits for the reply, and nReqType 0 and progressMax 1000 are handed on
                ' to m_Req unchanged.
                strResponse = m_Req.Request("AppReqSetGroupAbbr", nReqType, progressMax, strRequest)
                myLogger.XmlLog("RegistGroupAbbr_Out", strResponse)
                ' m_Response keeps this reply after the method returns, so callers can inspect the
                ' last response whatever the outcome.
                m_Response = strResponse

                ' The loop stops at the first entry that is not acknowledged, and groups sent
                ' before it stay registered on the device because nothing is undone.
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                    executedCount += 1
                    log("RegistGroupAbbr", True, grp.Name)
                Else
                    ' Fault parsing has its own Try, so a reply that cannot be parsed still
                    ' reaches the log and the False return; if GetFault throws, m_Fault is left
                    ' unchanged.
                    Try
                        m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    Dim strErrorDetails As String = ""
                    If m_Fault IsNot Nothing Then
                        strErrorDetails = m_Fault.detail.Result.ErrorDetails
                    End If

                    log("RegistGroupAbbr", False, grp.Name)
                    Return False
                End If
            Next
            ' An empty list never enters the loop and also returns True.
            Return True
        Catch ex As Exception
            ' An exception, for example from the request itself, returns False without writing a
            ' log entry.
            Return False
        Finally
            grp = Nothing
        End Try
    End Function

    ''' <summary>
    ''' パッケージ書込み-ネットワークアドレス帳
    ''' </summary>
    Public Function WriteGroupAbbrByPackage() As Boolean
        If isSupportGroupAbbr() = False Then Return True

        Dim nReqType As Integer = 0
        Dim executedCount As Integer                                    ' コマンド実行した（してきた）件数
        Dim fileCount As Integer = 0                                    ' いままで実行してきた件数
        Dim progressMax As Integer = 1000                               ' SetProgressValueのMaxの値

        executedCount = 0
        fileCount = 0
        Dim executedWithNoError As Boolean = True   ' エラーが発生せず実行されていること：チェックフラグ

        ' Only the message header is serialized from appmsg, and the group data itself travels in
        ' the attachment file.
        Dim appmsg As New CAppReqSetPackageData()
        ' The temporary attachment path is derived from the "tmppkgg0" prefix, and the Finally
        ' block deletes the file on every exit, including the early return for no data.
        Dim atachFile As String = getAttachFileName("tmppkgg0")
        Dim pkgHash As Hashtable = New Hashtable    '送信データ全件用
        Dim allHash As Hashtable = New Hashtable    '送信データ全件用（最上位）

        Try
            appmsg.OperatorInfo.AuthKey = m_AuthKey
            appmsg.LockKey = m_LockKey
            ' This is an Add of CSV data with StartFlag Off, so the upload only sends data, and
            ' completion reports are addressed to m_MyAddress on m_CurrentCallbackPort.
            appmsg.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
            appmsg.ReportInfo.Enable = CReportInfo.EnableEnum.On
            appmsg.ReportInfo.Address = m_MyAddress
            appmsg.ReportInfo.PortNo = m_CurrentCallbackPort
            appmsg.Operation = CAppReqSetPackageData.OperationEnum.Add
            appmsg.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            appmsg.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            ' m_FileID is incremented before use, so each package gets a new ID; with m_FileID at
            ' 2 this package is sent as 3 and its data is recorded under key 3.
            m_FileID += 1
            appmsg.FileID = m_FileID

            Dim xml As String = CXmlSerializeUtility.GetSerializedXml(appmsg, GetType(CAppReqSetPackageData), m_MessageNamespace)

            ' 内容は一旦全文連結してから最後に添付ファイル用メッセージを作るので、添付ファイル作成前には不要な些細な加工だけここですます
            ' ネットワークアドレス帳情報をxml添付ファイルに書き込んでいく
            CMessageUtility.MakeGroupAbbrPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, atachFile, m_targetDevice.DeviceData.Address.GroupAbbrCollection, pkgHash)
            ' The data comes from the device's own GroupAbbrCollection rather than from a
            ' parameter; when nothing is produced, the method returns True without a request, but
            ' m_FileID has already advanced.
            If pkgHash Is Nothing OrElse pkgHash.Count = 0 Then
                Return True
            End If

            '全てのネットワークアドレス帳情報のxml添付ファイルを作成したあとで、最終的なswxメイン部分のxml本文を作りあげる
            myLogger.XmlLog("WriteGroupAbbrByPackage_In", xml)
            Dim strResponse As String
            ' This overload also sends the attachment file, and executedWithNoError is handed to
            ' m_Req together with it.
            strResponse = m_Req.Request("AppReqSetPackageData", nReqType, progressMax, xml, atachFile, executedWithNoError)
            myLogger.XmlLog("WriteGroupAbbrByPackage_Out", strResponse)
            m_Response = strResponse

            ' AppReqSetPackageDataで送信した場合の添付ファイル情報を保持しておく
            myLogger.log(atachFile, "WriteGroupAbbrByPackage_AttachmentFile", "")
            ' The sent entries are filed under the resource key "SetGroupAbbrMsg" and stored
            ' against this FileID before the reply is checked, so the entry exists whether or not
            ' the device accepted it.
            allHash.Add("SetGroupAbbrMsg", pkgHash)
            m_HashTableFileID.Item(m_FileID) = allHash

            ' エラー発生していた場合はifを抜けてエラーメッセージ表示
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                log("SetPackageData", True, GetMessageResource("GroupAbbr"))
            Else
                ' SetPackagedataの結果がNGの場合処理中断
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                ' Unlike the per-entry methods, fault parsing here has no inner Try, so a parse
                ' exception falls to the outer Catch and returns False without a log entry.
                GetOpenApiError()

                log("SetPackageData", False, GetMessageResource("GroupAbbr"))
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Temporaryファイルの削除
            If File.Exists(atachFile) Then
                ' Deleting the file here covers the early return above as well as the success,
                ' rejection and exception paths.
                File.Delete(atachFile)
            End If
        End Try
    End Function

    ''' <summary>
    ''' パッケージ書込み-書込み開始
    ''' </summary>
    Public Function WriteStartByPackage() As Boolean

        ' There is no feature check in this method, so the start request is always sent.
        Dim nReqType As Integer = 0
        Dim executedCount As Integer                                    ' コマンド実行した（してきた）件数
        Dim fileCount As Integer = 0                                    ' いままで実行してきた件数
        Dim progressMax As Integer = 1000                               ' SetProgressValueのMaxの値

        executedCount = 0
        fileCount = 0
        Dim executedWithNoError As Boolean = True   ' エラーが発生せず実行されていること：チェックフラグ

        Dim appmsg As New CAppReqSetPackageData()
        Dim atachFile As String = getAttachFileName("tmppkgs0")
        Dim progressTitle As String = CResourceUtility.GetResourceMessage("SetPackageDataStartWrite")

        Dim pkgHash As Hashtable = Nothing

        Try

            appmsg.OperatorInfo.AuthKey = m_AuthKey
            appmsg.LockKey = m_LockKey
            appmsg.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
            appmsg.ReportInfo.Enable = CReportInfo.EnableEnum.On
            appmsg.ReportInfo.Address = m_MyAddress
            appmsg.ReportInfo.PortNo = m_CurrentCallbackPort
            appmsg.Operation = CAppReqSetPackageData.OperationEnum.Add
            appmsg.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            ' StartFlag On with the FILEID_LAST ID sets this request apart from the data packages,
            ' which use Off and a fresh m_FileID; m_FileID and m_HashTableFileID are not touched
            ' here.
            appmsg.StartFlag = CAppReqSetPackageData.StartFlagEnum.On
            appmsg.FileID = FILEID_LAST

            Dim xml As String = CXmlSerializeUtility.GetSerializedXml(appmsg, GetType(CAppReqSetPackageData), m_MessageNamespace)

            ' An empty collection still produces an attachment file, so the start request is sent
            ' in the same form as a data package, and pkgHash is not checked here.
            CMessageUtility.MakeGroupAbbrPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, atachFile, New CGroupAbbrCollection, pkgHash)

            ' Only one status message is raised, because there is a single request and no entry
            ' count.
            RaiseEvent NowExcutingStatus(progressTitle)

            myLogger.XmlLog("WriteStartByPackage_In", xml)
            Dim strResponse As String
            strResponse = m_Req.Request("AppReqSetPackageData", nReqType, progressMax, xml, atachFile, executedWithNoError)
            myLogger.XmlLog("WriteStartByPackage_Out", strResponse)
            m_Response = strResponse

            myLogger.log(atachFile, "WriteStartByPackage_AttachmentFile", "")

            ' On a rejection the parsed fault is kept in m_Fault and the failure is logged before
            ' returning False.
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                log("SetPackageDataStartWrite", True)
            Else
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageDataStartWrite", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            If File.Exists(atachFile) Then
                File.Delete(atachFile)
            End If
        End Try
    End Function

    ''' <summary>
    ''' 3M対応 - プログラムキー登録
    ''' </summary>
    ''' <param name="pgList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RegistProgramKey(ByVal pgList As CProgramKeyCollection) As Boolean
        If isSupportProgramKey() = False Then Return True
        ' The address flag is computed once and passed to every program key message builder
        ' instead of being queried for each entry.
        Dim isMact As Boolean = isMactAddress()
        Dim nReqType As Integer = 0
        Dim executedCount As Integer                                    ' コマンド実行した（してきた）件数
        Dim fileCount As Integer = 0                                    ' いままで実行してきた件数
        Dim progressMax As Integer = 1000                               ' SetProgressValueのMaxの値
        Dim sAuto = False
        Dim sOverWrite = True

        executedCount = 0
        fileCount = 0

        Dim pg As CProgramKey
        Dim progressTitle As String = CResourceUtility.GetResourceMessage("SetProgramKeyMsg")
        Dim attachFileCount = "/" & pgList.Count
        Try
            For i As Integer = 0 To pgList.Count - 1
                RaiseEvent NowExcutingStatus(progressTitle & CStr(i + 1) & attachFileCount)

                pg = pgList.Item(i)
                fileCount += 1
                Dim strProgramKey As String = CMessageUtility.GetProgramKeyMessage(pg, m_MessageNamespace, isMact)

                Dim strRequest As String
                ' The envelope matches the group request except for the extra RequestItem
                ' ProgramKey element at its start.
                strRequest = String.Format("<AppReqSetProgramKey>" &
                                                      "<RequestItem>ProgramKey</RequestItem>" &
                                                      "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                      "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" &
                                                      "<LockKey>{3}</LockKey>" &
                                                      "{4}</AppReqSetProgramKey>", m_AuthKey, sAuto.ToString.ToLower, sOverWrite.ToString.ToLower, m_LockKey, strProgramKey)
                myLogger.XmlLog("RegistProgramKey_In", strRequest)

                Dim strResponse As String
                strResponse = m_Req.Request("AppReqSetProgramKey", nReqType, progressMax, strRequest)
                myLogger.XmlLog("RegistProgramKey_Out", strResponse)
                m_Response = strResponse
                ' As with groups, the first rejection ends the loop, and keys registered before it
                ' are not undone.
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                    executedCount += 1
                    log("RegistProgramKey", True, pg.Name)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    Dim strErrorDetails As String = ""
                    If m_Fault IsNot Nothing Then
                        strErrorDetails = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("RegistProgramKey", False, pg.Name)
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            ' Unlike RegistGroupAbbr, an exception is logged, using "Exception" as the item name.
            log("RegistProgramKey", False, "Exception")
            Return False
        Finally
            pg = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Only entries flagged Modified are sent, one AppReqSetProgramKey request each; the status
    ''' event is not raised, and a rejection does not stop the loop.
    ''' </summary>
    Public Function WriteProgramKeyForUpdate(ByVal pgList As CProgramKeyCollection) As Boolean
        If isSupportProgramKey() = False Then Return True
        Dim nReqType As Integer = 0
        Dim executedCount As Integer                                    ' コマンド実行した（してきた）件数
        Dim fileCount As Integer = 0                                    ' いままで実行してきた件数
        Dim progressMax As Integer = 1000                               ' SetProgressValueのMaxの値
        Dim sAuto = False
        Dim sOverWrite = True

        executedCount = 0
        fileCount = 0

        Dim pg As CProgramKey
        Try
            Dim isMact As Boolean = isMactAddress()
            For i As Integer = 0 To pgList.Count - 1
                pg = pgList.Item(i)
                ' Entries with any other edit flag, Appended included, are skipped and do not
                ' count in fileCount.
                If pg.EditFlag = EEditFlag.Modified Then
                    fileCount += 1
                    Dim strProgramKey As String = CMessageUtility.GetProgramKeyMessage(pg, m_MessageNamespace, isMact)

                    Dim strRequest As String
                    strRequest = String.Format("<AppReqSetProgramKey>" &
                                                          "<RequestItem>ProgramKey</RequestItem>" &
                                                          "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                          "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" &
                                                          "<LockKey>{3}</LockKey>" &
                                                          "{4}</AppReqSetProgramKey>", m_AuthKey, sAuto.ToString.ToLower, sOverWrite.ToString.ToLower, m_LockKey, strProgramKey)
                    myLogger.XmlLog("WriteProgramKeyForUpdate_In", strRequest)

                    Dim strResponse As String
                    strResponse = m_Req.Request("AppReqSetProgramKey", nReqType, progressMax, strRequest)
                    myLogger.XmlLog("WriteProgramKeyForUpdate_Out", strResponse)
                    m_Response = strResponse
                    If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                        executedCount += 1
                        log("RegistProgramKey", True, pg.Name)
                    Else
                        Try
                            m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        Dim strErrorDetails As String = ""
                        If m_Fault IsNot Nothing Then
                            strErrorDetails = m_Fault.detail.Result.ErrorDetails
                        End If
                        ' Unlike RegistProgramKey, a rejected entry is only logged and the loop
                        ' goes on. This method returns False if any device rejection occurred or
                        ' an exception was raised.
                        log("RegistProgramKey", False, pg.Name)
                    End If
                End If
            Next
            ' The modified entries sent are compared with those acknowledged: 5 sent and 4
            ' acknowledged gives False, and a list with no modified entries gives 0 = 0, which is
            ' True.
            Return executedCount = fileCount
        Catch ex As Exception
            Return False
        Finally
            pg = Nothing
        End Try
    End Function

    ''' <summary>
    ''' The package form of the program key write takes its entries from pgList, while the group
    ''' package form reads the device's collection.
    ''' </summary>
    Public Function WriteProgramKeyByPackage(ByVal pgList As CProgramKeyCollection) As Boolean
        If isSupportProgramKey() = False Then Return True

        Dim nReqType As Integer = 0
        Dim executedCount As Integer                                    ' コマンド実行した（してきた）件数
        Dim fileCount As Integer = 0                                    ' いままで実行してきた件数
        Dim progressMax As Integer = 1000                               ' SetProgressValueのMaxの値

        executedCount = 0
        fileCount = 0
        Dim executedWithNoError As Boolean = True   ' エラーが発生せず実行されていること：チェックフラグ

        Dim appmsg As New CAppReqSetPackageData()
        Dim atachFile As String = getAttachFileName("tmppkgp0")
        Dim pkgHash As Hashtable = New Hashtable    '送信データ全件用
        Dim allHash As Hashtable = New Hashtable    '送信データ全件用（最上位）

        Try
            appmsg.OperatorInfo.AuthKey = m_AuthKey
            appmsg.LockKey = m_LockKey
            appmsg.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey
            appmsg.ReportInfo.Enable = CReportInfo.EnableEnum.On
            appmsg.ReportInfo.Address = m_MyAddress
            appmsg.ReportInfo.PortNo = m_CurrentCallbackPort
            appmsg.Operation = CAppReqSetPackageData.OperationEnum.Add
            appmsg.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            appmsg.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            ' Each program key package also takes a new m_FileID, which keys its sent data in
            ' m_HashTableFileID.
            m_FileID += 1
            appmsg.FileID = m_FileID

            Dim xml As String = CXmlSerializeUtility.GetSerializedXml(appmsg, GetType(CAppReqSetPackageData), m_MessageNamespace)

            ' 内容は一旦全文連結してから最後に添付ファイル用メッセージを作るので、添付ファイル作成前には不要な些細な加工だけここですます
            ' プログラムキー情報をxml添付ファイルに書き込んでいく
            CMessageUtility.MakeProgramPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, atachFile, pgList, pkgHash)
            ' When MakeProgramPackageData produces nothing, True is returned without a request,
            ' and the temporary file is still removed in Finally.
            If pkgHash Is Nothing OrElse pkgHash.Count = 0 Then
                Return True
            End If

            '全てのプログラムキー情報のxml添付ファイルを作成したあとで、最終的なswxメイン部分のxml本文を作りあげる
            myLogger.XmlLog("WriteProgramKeyByPackage_In", xml)
            Dim strResponse As String
            strResponse = m_Req.Request("AppReqSetPackageData", nReqType, progressMax, xml, atachFile, executedWithNoError)
            myLogger.XmlLog("WriteProgramKeyByPackage_Out", strResponse)
            m_Response = strResponse

            ' AppReqSetPackageDataで送信した場合の添付ファイル情報を保持しておく
            myLogger.log(atachFile, "WriteProgramKeyByPackage_AttachmentFile", "")
            ' The sent program keys are filed under "SetProgramKeyMsg" for this FileID before the
            ' reply is checked.
            allHash.Add("SetProgramKeyMsg", pkgHash)
            m_HashTableFileID.Item(m_FileID) = allHash

            ' エラー発生していた場合はifを抜けてエラーメッセージ表示
            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                log("SetPackageData", True, GetMessageResource("ProgramKey"))
            Else
                ' SetPackagedataの結果がNGの場合処理中断
                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()

                log("SetPackageData", False, GetMessageResource("ProgramKey"))
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Temporaryファイルの削除
            If File.Exists(atachFile) Then
                File.Delete(atachFile)
            End If
        End Try
    End Function

    ''' <summary>
    ''' GetUserBoxListコマンドにて現在のデバイスデータを取得し設定します。
    ''' </summary>
    Public Function GetUserBoxList() As Boolean
        If isSupportBox() = False Then Return True

        ' Boxes are fetched in pages of 100 for at most 10 requests, so no more than 1000 boxes
        ' are read.
        Dim COUNT_PER_COMMAND = 100
        Const GET_BOX_LOOP_COUNT As Integer = 10

        Try
            ' The list is cleared first so the result replaces the earlier one; after a failed
            ' page it holds only the pages read so far.
            m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Clear()
            Dim fin As Integer
            For cnt As Integer = 1 To GET_BOX_LOOP_COUNT
                ' Offsets are 1-based: the first request starts at 1 and the third at (3 - 1) *
                ' 100 + 1 = 201.
                Dim request As String = String.Format("<AppReqGetUserBoxList>" &
                                                      "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                                      "<BoxListCondition>" &
                                                      "<SearchKey>None</SearchKey>" &
                                                      "<WellUse>false</WellUse>" &
                                                      "<BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>AllAttribute</Attribute></BoxAttribute>" &
                                                      "<ObtainCondition>" &
                                                      "<Type>OffsetList</Type>" &
                                                      "<OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange>" &
                                                      "</ObtainCondition>" &
                                                      "</BoxListCondition>" &
                                                      "</AppReqGetUserBoxList>", m_AuthKey, (cnt - 1) * COUNT_PER_COMMAND + 1, COUNT_PER_COMMAND)
                myLogger.XmlLog("GetUserBoxList_In", request)
                Dim strResponse As String
                strResponse = m_Req.Request("AppReqGetUserBoxList", 0, 1000, request)
                myLogger.XmlLog("GetUserBoxList_Out", strResponse)
                m_Response = strResponse
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                    ' SetBoxList appends the boxes from this reply to the device's UserBoxList and
                    ' returns how many the page held.
                    fin = CMessageUtility.SetBoxList(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)

                    ' A page with fewer than 100 boxes ends the loop; with exactly 200 boxes, a
                    ' third request returns 0 and ends it.
                    If fin < COUNT_PER_COMMAND Then
                        Exit For
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetUserBoxList", False)
                    Return False
                End If
            Next
            ' Success is logged both when a short page ends the loop and when all 10 pages came
            ' back full.
            log("GetUserBoxList", True)
            Return True
        Catch ex As Exception
            log("GetUserBoxList", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' アドレス帳登録単独の場合のユーザーボックス作成処理
    ''' 宛先="BOX"のUserBoxを作成
    ''' </summary>
    Public Function CreatePublicBoxForAbbr(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
        ' Both address book and box support are required; these early returns come before
        ' executedCount is reset, so the caller's variable keeps its earlier value.
        If isSupportAbbr() = False Then Return True
        If isSupportBox() = False Then Return True

        Dim autoCreate = True
        Dim overWrite = False

        executedCount = 0
        Dim nReqType As Integer = 0
        Dim progressMax As Integer = 1000       ' SetProgressValueのMaxの値
        Dim ab As CAbbr
        Dim retbody As String

        Try
            ' The loop walks the device's address entries and acts only on newly Appended ones
            ' whose send mode is a box.
            For cnt As Integer = 0 To m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1

                ab = m_targetDevice.DeviceData.Address.AbbrCollection.Item(cnt)

                If ab.EditFlag = EEditFlag.Appended AndAlso ab.IsSendModeTypeBox() = True Then
                    ' m_ProgressValue grows by dProgressValue for each box handled; with the
                    ' default of 0 the event still fires, but the value does not move.
                    m_ProgressValue += dProgressValue
                    RaiseProgressEvent(m_ProgressValue)

                    ' AppReqCreateUserBoxでUserBoxを作成
                    Dim request As String
                    ' The box is created as Public with Auto true and OverWrite false, and only
                    ' the box name is passed through ToSafeHtml; GenFormatAutoCnv fills slot {4}.
                    request = String.Format("<AppReqCreateUserBox>" &
                                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                            "<LockKey>{1}</LockKey>" &
                                            "<OwnerInfo><UserType>Public</UserType></OwnerInfo>" &
                                            "<CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition>" &
                                            "<BoxInfo>" &
                                            "<BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute>" &
                                            "<Name>{2}</Name>" &
                                            "<GenFormatAutoCnv>{4}</GenFormatAutoCnv>" &
                                            "</BoxInfo>" &
                                            "</AppReqCreateUserBox>", m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(ab.SendConfiguration.AddressInfo.BoxMode.Name), "", ab.SendConfiguration.AddressInfo.BoxMode.GenFormatAutoCnv)

                    myLogger.XmlLog("CreatePublicBoxForAbbr_In", request)
                    Dim strResponse As String
                    strResponse = m_Req.Request("AppReqCreateUserBox", nReqType, progressMax, request)
                    myLogger.XmlLog("CreatePublicBoxForAbbr_Out", strResponse)
                    m_Response = strResponse
                    If CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                        executedCount += 1
                        ' The box ID from the reply is written back into the address entry's
                        ' BoxMode in m_targetDevice, and that ID is then logged.
                        retbody = CMessageUtility.ExtractBoxID(strResponse, m_MessageNamespace)
                        ab.SendConfiguration.AddressInfo.BoxMode.BoxID = retbody
                        log("CreatePublicBox", True, ab.SendConfiguration.AddressInfo.BoxMode.BoxID)
                    Else
                        Try
                            m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        Dim strErrorDetails As String = ""
                        If m_Fault IsNot Nothing Then
                            strErrorDetails = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("CreatePublicBox", False, ab.SendConfiguration.AddressInfo.BoxMode.Name)
                        ' Returning at the first rejection leaves executedCount, which is ByRef,
                        ' at the number of boxes created so far.
                        Return False
                    End If

                    ' cnt is the index in the whole address collection, not a count of boxes
                    ' created, so the 500 ms pause happens only after box entries at index 0, 20,
                    ' 40 and so on.
                    If (cnt Mod 20) = 0 Then
                        Thread.Sleep(500)
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            ' An exception is logged with "Exception" as the item, and executedCount still holds
            ' the boxes created before it.
            log("CreatePublicBox", False, "Exception")
            Return False
        Finally
            executedCount = executedCount
        End Try
    End Function
#End Region
End Class
End Namespace
