' Deletes and registers address book data on a device through XML requests: group entries, program
' keys, S/MIME settings and the whole address book, plus group uploads as a CSV package. Each
' method first checks a device capability flag and returns True without sending anything when the
' feature is unsupported. It then builds request XML from the shared m_AuthKey and m_LockKey, logs
' it with the keys masked, and sends it through m_Req.Request. The raw reply is stored in
' m_Response. A reply that is not an acknowledgement is parsed into m_Fault before GetOpenApiError
' is called. The package methods also share m_FileID and m_HashTableFileID, so that later callback
' reports can be tied back to the CSV rows that were sent.
Imports System.IO
Imports System.Security.Cryptography
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Job.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Scan.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.System.Parameter
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.NotifyEvent
Imports DRADEVIO.OpenAPISDK.BaseLayer.ResponseData
Imports DRADEVIO.Resources
Imports Utility = DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataConvertV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address

Namespace SdkLibV65.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Protected Variables"

#Region "Logger"
#End Region

#End Region

#Region "Public　Method"
    ''' <summary>
    ''' Deletes the given group entries one request at a time, addressed by GroupAbbrNo, and stops
    ''' at the first rejected request. An empty collection sends nothing and returns True. grpList
    ''' must not be Nothing, because its Count is read before the Try block.
    ''' </summary>
    Public Function DeleteGroupAbbr(ByVal grpList As CGroupAbbrCollection) As Boolean

        ' An unsupported feature is reported as success, so the caller cannot tell a skipped
        ' deletion from a completed one.
        If Not isSupportAbbr() Then
            Return True
        End If

        Dim I As Integer

        'リクエスト用
        Dim reqContents As String
        Dim resContent As String

        ' retryInterval 0 and waitTime 1000 are passed unchanged to m_Req.Request. retryCount and
        ' the result flags below are declared but never read in this method.
        Dim retryInterval As Integer = 0
        Dim retryCount As Integer
        Dim waitTime As Integer = 1000

        Dim isOkResult As Boolean = False
        Dim isNgResult As Boolean = True
        Dim successCount As Integer = 0
        Dim grpObj As CGroupAbbr
        Dim progressStr As String
        Dim progressStrDetail As String

        ' The status text is the resource message followed by the 1-based position and the total.
        ' For example, with 5 groups the third pass raises the message followed by "3/5".
        progressStr = CResourceUtility.GetResourceMessage("DeleteGroupAbbrMsg")
        progressStrDetail = "/" & grpList.Count

        Try
            For I = 0 To grpList.Count - 1
                RaiseEvent NowExcutingStatus(progressStr & (I + 1) & progressStrDetail)
                grpObj = grpList.Item(I)
                ' AllItem is false and AddressKind is Public, so each request removes only the one
                ' public group whose number is in GroupAbbrNo.
                reqContents = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AddressKind>Public</AddressKind><GroupAbbrNo>{2}</GroupAbbrNo></AppReqDeleteGroupAbbr>", m_AuthKey, m_LockKey, grpObj.GroupAbbrNo)

                ' The request carries the operator and lock keys, so it is passed through
                ' MaskKeysForLog before logging; the response is logged unmasked.
                myLogger.XmlLog("DeleteGroupAbbr_In", MaskKeysForLog(reqContents))
                resContent = m_Req.Request("AppReqDeleteGroupAbbr", retryInterval, waitTime, reqContents)
                myLogger.XmlLog("DeleteGroupAbbr_Out", resContent)

                ' m_Response always holds the raw reply to the most recent request, so after a
                ' failure it is the reply that failed.
                m_Response = resContent

                ' IsAck decides success from the response alone, using the message namespace in
                ' m_MessageNamespace.
                If Utility.CMessageUtility.IsAck(resContent, m_MessageNamespace) Then
                    successCount = successCount + 1
                    'ok
                    log("DeleteGroupAbbr", True, grpObj.GroupAbbrNo)
                Else
                    ' m_Fault must be filled before GetOpenApiError is called, because that call
                    ' works from the fault just stored.
                    m_Fault = Utility.CMessageUtility.GetFault(resContent, m_MessageNamespace)
                    GetOpenApiError()

                    log("DeleteGroupAbbr", False, grpObj.GroupAbbrNo)
                    ' Returning here leaves the remaining groups untouched, while groups already
                    ' deleted earlier in the loop stay deleted.
                    Return False
                End If

            Next
            Return True
        Catch ex As Exception
            ' Any exception, whether from the request or from building the message, becomes False
            ' and is logged with "Exception" instead of a group number.
            log("DeleteGroupAbbr", False, "Exception")
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' 複数のプログラムキーを削除します。
    ''' </summary>
    ''' <param name="pgList">設定する複数のプログラムキー情報</param>
    ''' <returns>成功(True)／失敗(False)</returns>
    Public Function DeleteProgramKey(ByVal pgList As CProgramKeyCollection) As Boolean

        ' Follows the same loop as DeleteGroupAbbr but is gated by the program key capability. A
        ' null list throws at the Count read below, which sits outside the Try.
        If Not isSupportProgramKey() Then
            Return True
        End If

        Dim I As Integer

        'リクエスト用
        Dim reqContents As String
        Dim resContent As String

        Dim retryInterval As Integer = 0
        Dim retryCount As Integer
        Dim waitTime As Integer = 1000

        Dim isOkResult As Boolean = False
        Dim isNgResult As Boolean = True
        Dim successCount As Integer = 0
        Dim pgObject As CProgramKey
        Dim progressStr As String
        Dim progressStrDetail As String

        progressStr = CResourceUtility.GetResourceMessage("DeleteProgramKeyMsg")
        progressStrDetail = "/" & pgList.Count

        Try
            For I = 0 To pgList.Count - 1
                RaiseEvent NowExcutingStatus(progressStr & (I + 1) & progressStrDetail)
                pgObject = pgList.Item(I)
                ' RequestItem ProgramKey with AllItem false targets the single key whose number is
                ' in KeyNo.
                reqContents = String.Format("<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><KeyNo>{2}</KeyNo></AppReqDeleteProgramKey>", m_AuthKey, m_LockKey, pgObject.KeyNo)

                myLogger.XmlLog("DeleteProgramKey_In", MaskKeysForLog(reqContents))
                resContent = m_Req.Request("AppReqDeleteProgramKey", retryInterval, waitTime, reqContents)
                myLogger.XmlLog("DeleteProgramKey_Out", resContent)

                m_Response = resContent

                If Utility.CMessageUtility.IsAck(resContent, m_MessageNamespace) Then
                    successCount = successCount + 1
                    'ok
                    log("DeleteProgramKey", True, pgObject.KeyNo)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(resContent, m_MessageNamespace)
                    GetOpenApiError()

                    log("DeleteProgramKey", False, pgObject.KeyNo)
                    ' The first rejection ends the loop; keys deleted before it are not restored.
                    Return False
                End If

            Next

            Return True
        Catch ex As Exception
            log("DeleteProgramKey", False, "Exception")
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' 複数のSMIME送信設定を削除します。
    ''' </summary>
    ''' <param name="smimeDataList">設定する複数のSMIME情報</param>
    ''' <returns>成功(True)／失敗(False)</returns>
    Public Function DeleteAbbrSmime(ByVal smimeDataList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting)) As Boolean
        ' Two capability checks apply here: the address book and the S/MIME deletion support.
        ' Failing either one returns True without a request.
        If Not isSupportAbbr() Then
            Return True
        End If
        If Not isSupportDeleteSmime() Then
            Return True
        End If

        ' Unlike the other per-item deletes, a Nothing or empty list is handled here and returns
        ' True before any status event is raised.
        If smimeDataList Is Nothing Then
            Return True
        End If
        If smimeDataList.Count = 0 Then
            Return True
        End If

        Dim I As Integer
        Dim reqContents As String
        Dim resContent As String
        Dim retryInterval As Integer = 0
        Dim retryCount As Integer
        Dim waitTime As Integer = 1000
        Dim isOkResult As Boolean = False
        Dim isNgResult As Boolean = True
        Dim successCount As Integer = 0
        Dim smime As CSMimeSetting
        Dim progressStr As String
        Dim progressStrDetail As String

        progressStr = CResourceUtility.GetResourceMessage("DeleteSMimeMsg")
        progressStrDetail = "/" & smimeDataList.Count
        Try
            For I = 0 To smimeDataList.Count - 1
                RaiseEvent NowExcutingStatus(progressStr & (I + 1) & progressStrDetail)
                smime = smimeDataList.Item(I)
                ' The progress event reuses the current m_ProgressValue unchanged; this method
                ' never advances it.
                RaiseProgressEvent(m_ProgressValue)
                ' An S/MIME entry is identified by the pair AddressType and AddressNo rather than
                ' by a single number.
                reqContents = String.Format("<AppReqDeleteSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo></AppReqDeleteSMime>", m_AuthKey, m_LockKey, smime.AddressType, smime.AddressNo)
                myLogger.XmlLog("DeleteAbbrSmime_In", MaskKeysForLog(reqContents))
                resContent = m_Req.Request("AppReqDeleteSMime", retryInterval, waitTime, reqContents)
                myLogger.XmlLog("DeleteAbbrSmime_Out", resContent)
                m_Response = resContent
                If Utility.CMessageUtility.IsAck(resContent, m_MessageNamespace) Then
                    successCount = successCount + 1
                    'ok
                    log("Delete_SMIME", True, smime.AddressNo)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(resContent, m_MessageNamespace)
                    GetOpenApiError()

                    log("Delete_SMIME", False, smime.AddressNo)
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            ' This catch returns False without writing a log entry, unlike the other delete
            ' methods.
            Return False
        Finally
            ' Runs on every exit path, including the early Return False inside the loop.
            smime = Nothing
        End Try

    End Function

    ''' <summary>
    ''' アドレス帳を全削除
    ''' </summary>
    ''' <returns>True:成功,False:失敗</returns>
    Public Function DeleteAbbrAll() As Boolean

        ' Removes every address book entry with one request.
        If Not isSupportAbbr() Then
            Return True
        End If

        Dim reqContents As String
        Dim resContent As String
        Dim retryInterval As Integer = 0
        Dim waitTime As Integer = 1000

        Try
            ' AllItem true and no item number in the message tell the device to clear all entries
            ' at once.
            reqContents = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteAbbr>", m_AuthKey, m_LockKey)

            myLogger.XmlLog("DeleteAbbrAll_In", MaskKeysForLog(reqContents))
            resContent = m_Req.Request("AppReqDeleteAbbr", retryInterval, waitTime, reqContents)
            myLogger.XmlLog("DeleteAbbrAll_Out", resContent)

            m_Response = resContent

            ' There is no per-item loop, so the result reflects only this single acknowledgement.
            If Utility.CMessageUtility.IsAck(resContent, m_MessageNamespace) Then
                log("DeleteAbbrAll", True)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(resContent, m_MessageNamespace)
                GetOpenApiError()
                log("DeleteAbbrAll", False)
                Return False
            End If

            Return True
        Catch ex As Exception
            log("DeleteAbbrAll", False)
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' グループ宛先を全削除 (Security_Notification_Ver1.9.0)
    ''' </summary>
    ''' <returns>True:成功,False:失敗</returns>
    Public Function DeleteGroupAbbrAll() As Boolean

        ' This bulk group delete checks isSupportGroupAbbr, whereas the per-item DeleteGroupAbbr
        ' checks isSupportAbbr.
        If Not isSupportGroupAbbr() Then
            Return True
        End If

        Dim reqContents As String
        Dim resContent As String
        Dim retryInterval As Integer = 0
        Dim waitTime As Integer = 1000

        Try
            reqContents = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteGroupAbbr>", m_AuthKey, m_LockKey)

            myLogger.XmlLog("DeleteGroupAbbrAll_In", MaskKeysForLog(reqContents))
            resContent = m_Req.Request("AppReqDeleteGroupAbbr", retryInterval, waitTime, reqContents)
            myLogger.XmlLog("DeleteGroupAbbrAll_Out", resContent)

            m_Response = resContent

            If Utility.CMessageUtility.IsAck(resContent, m_MessageNamespace) Then
                log("DeleteGroupAbbrAll", True)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(resContent, m_MessageNamespace)
                GetOpenApiError()
                log("DeleteGroupAbbrAll", False)
                Return False
            End If

            Return True
        Catch ex As Exception
            log("DeleteGroupAbbrAll", False)
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' プログラムキーを全削除 (Security_Notification_Ver1.9.0)
    ''' </summary>
    ''' <returns>True:成功,False:失敗</returns>
    Public Function DeleteProgramKeyAll() As Boolean

        ' Bulk counterpart of DeleteProgramKey; it sends one request with AllItem true under the
        ' same capability check.
        If Not isSupportProgramKey() Then
            Return True
        End If

        Dim reqContents As String
        Dim resContent As String
        Dim retryInterval As Integer = 0
        Dim waitTime As Integer = 1000

        Try
            ' RequestItem ProgramKey is still sent, with AllItem true and no KeyNo element.
            reqContents = String.Format("<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteProgramKey>", m_AuthKey, m_LockKey)

            myLogger.XmlLog("DeleteProgramKeyAll_In", MaskKeysForLog(reqContents))
            resContent = m_Req.Request("AppReqDeleteProgramKey", retryInterval, waitTime, reqContents)
            myLogger.XmlLog("DeleteProgramKeyAll_Out", resContent)

            m_Response = resContent

            If Utility.CMessageUtility.IsAck(resContent, m_MessageNamespace) Then
                log("DeleteProgramKeyAll", True)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(resContent, m_MessageNamespace)
                GetOpenApiError()
                log("DeleteProgramKeyAll", False)
                Return False
            End If

            Return True
        Catch ex As Exception
            log("DeleteProgramKeyAll", False)
            Return False
        Finally
        End Try
    End Function


    ''' <summary>
    ''' 複数のグループアドレス帳を登録する
    ''' </summary>
    ''' <param name="grpList">設定する複数のグループ情報</param>
    ''' <returns>成功(True)／失敗(False)</returns>
    Public Function WriteGroupAbbrForUpdate(ByVal grpList As CGroupAbbrCollection) As Boolean

        ' Registers only the groups marked Appended and keeps going after a rejection. A device
        ' refusal is therefore only logged and does not make the result False.
        If Not isSupportGroupAbbr() Then
            Return True
        End If

        Dim I As Integer

        'リクエスト用
        Dim reqContents As String
        Dim resContent As String

        Dim retryInterval As Integer = 0
        Dim retryCount As Integer
        Dim waitTime As Integer = 1000

        Dim isOkResult As Boolean = False
        Dim isNgResult As Boolean = True
        Dim successCount As Integer = 0
        Dim grpObj As CGroupAbbr


        Dim add As String = ""
        Dim disp As String = ""

        Dim errorCode As String = ""

        Dim msgDetail As String = ""

        ' isUpdate fills OverWrite with "true", and isOkResult (False) fills Auto with "false",
        ' both lowercased to match the XML boolean format.
        Dim isUpdate As Boolean = True

        Dim errCode As String = ""
        Dim errDetail As String = ""


        Dim Skip As Integer = 0
        Dim doingNo As Integer = 0

        Try
            ' No status events are raised here, unlike RegistGroupAbbr, so the caller sees no
            ' per-item progress.
            For I = 0 To grpList.Count - 1
                grpObj = grpList.Item(I)

                ' Entries with any other EditFlag are skipped silently and still counted only by
                ' the loop index, not by doingNo.
                If grpObj.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    doingNo = doingNo + 1

                    msgDetail = msgDetail.Replace("<SendGroup />", "")
                    ' GetGroupAbbrMessage serializes the whole group into the XML fragment that is
                    ' inserted as the {4} placeholder of the request.
                    msgDetail = Utility.CMessageUtility.GetGroupAbbrMessage(grpObj, m_MessageNamespace)

                    'グループ（新規登録）
                    reqContents = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetGroupAbbr>", m_AuthKey, isOkResult.ToString.ToLower, isUpdate.ToString.ToLower, m_LockKey, msgDetail)


                    myLogger.XmlLog("WriteGroupAbbrForUpdate_In", MaskKeysForLog(reqContents))
                    resContent = m_Req.Request("AppReqSetGroupAbbr", retryInterval, waitTime, reqContents)
                    myLogger.XmlLog("WriteGroupAbbrForUpdate_Out", resContent)

                    m_Response = resContent

                    If Utility.CMessageUtility.IsAck(resContent, m_MessageNamespace) Then
                        successCount = successCount + 1
                        'ok
                        log("RegistGroupAbbr", True, grpObj.Name)

                    Else
                        ' The fault parsing is wrapped in its own Try so that a malformed error
                        ' reply cannot escape to the outer catch and abort the remaining groups.
                        Try
                            m_Fault = Utility.CMessageUtility.GetFault(resContent, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        errDetail = ""

                        ' If parsing failed before m_Fault was assigned, m_Fault may still hold a
                        ' value from an earlier call, so errDetail can describe an older error.
                        If Not m_Fault Is Nothing Then
                            errDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        ' After logging, the loop moves to the next group. For example, with three
                        ' appended groups where the second is refused, all three requests are
                        ' still sent and the method returns True.
                        log("RegistGroupAbbr", False, grpObj.Name)

                    End If

                End If

            Next

            ' Only an exception outside the inner Try produces False; rejected items do not.
            Return True
        Catch ex As Exception
            Return False
        Finally
            grpObj = Nothing
        End Try
    End Function

    ''' <summary>
    ''' 複数のグループアドレス帳を登録する
    ''' </summary>
    ''' <param name="grpList">設定する複数のグループ情報</param>
    ''' <returns>成功(True)／失敗(False)</returns>
    Public Function RegistGroupAbbr(ByVal grpList As CGroupAbbrCollection) As Boolean

        ' Registers every group in the list, whatever its EditFlag, and stops at the first
        ' rejection. Progress is reported as position out of total.
        If Not isSupportGroupAbbr() Then
            Return True
        End If

        Dim I As Integer

        'リクエスト用
        Dim reqContents As String
        Dim resContent As String

        Dim retryInterval As Integer = 0
        Dim retryCount As Integer
        Dim waitTime As Integer = 1000

        Dim isOkResult As Boolean = False
        Dim isNgResult As Boolean = True
        Dim successCount As Integer = 0
        Dim doingNo As Integer = 0
        Dim grpObject As CGroupAbbr
        Dim progressStr As String
        Dim progressStrDetail As String
        Dim msgDetail As String

        Dim isUpdate As Boolean = True

        Dim errCode As String = ""
        Dim errDetail As String = ""

        progressStr = CResourceUtility.GetResourceMessage("SetGroupAbbrMsg")
        progressStrDetail = "/" & grpList.Count

        Try
            For I = 0 To grpList.Count - 1
                RaiseEvent NowExcutingStatus(progressStr & (I + 1) & progressStrDetail)
                grpObject = grpList.Item(I)
                ' doingNo ends equal to the number of requests sent, but it is not read
                ' afterwards.
                doingNo = doingNo + 1
                'メッセージ作成
                msgDetail = Utility.CMessageUtility.GetGroupAbbrMessage(grpObject, m_MessageNamespace)
                ' The same CreateCondition is used as in WriteGroupAbbrForUpdate: Auto false and
                ' OverWrite true, so an existing group with the same identity is overwritten.
                reqContents = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetGroupAbbr>", m_AuthKey, isOkResult.ToString.ToLower, isUpdate.ToString.ToLower, m_LockKey, msgDetail)
                myLogger.XmlLog("RegistGroupAbbr_In", MaskKeysForLog(reqContents))
                resContent = m_Req.Request("AppReqSetGroupAbbr", retryInterval, waitTime, reqContents)
                myLogger.XmlLog("RegistGroupAbbr_Out", resContent)
                m_Response = resContent
                If Utility.CMessageUtility.IsAck(resContent, m_MessageNamespace) Then
                    successCount = successCount + 1
                    'ok
                    log("RegistGroupAbbr", True, grpObject.Name)

                Else
                    ' Errors while reading the fault are swallowed here so that the rejection is
                    ' still logged and returned as False.
                    Try
                        m_Fault = Utility.CMessageUtility.GetFault(resContent, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    errDetail = ""

                    If Not m_Fault Is Nothing Then
                        errDetail = m_Fault.detail.Result.ErrorDetails
                    End If

                    log("RegistGroupAbbr", False, grpObject.Name)
                    ' Groups registered before this one remain on the device when the method
                    ' returns False.
                    Return False

                End If
            Next

            Return True

        Catch ex As Exception
            Return False
        Finally
            grpObject = Nothing
        End Try

    End Function

    ''' <summary>
    '''　CSVデータを使用し機器のグループアドレス帳を登録する
    ''' </summary>
    ''' <returns>成功(True)／失敗(False)</returns>
    Public Function WriteGroupAbbrByPackage() As Boolean

        ' Uploads the groups held in m_targetDevice.DeviceData.Address.GroupAbbrCollection as one
        ' CSV attachment of a SetPackageData request. Results arrive later through the callback
        ' address and port given in ReportInfo.
        If Not isSupportGroupAbbr() Then
            Return True
        End If

        'SetPackageDataのインスタンス化
        Dim setPkgData As New Utility.Message.CAppReqSetPackageData
        Dim retryInterval As Integer = 0
        Dim waitTime As Integer = 1000
        Dim retryCount As Integer = 0
        Dim skip As Integer = 0
        Dim isUpdate As Boolean = True
        Dim isFinalData As Boolean = True

        'データファイル
        Dim dataFilePath As String

        'ハッシュテーブル
        Dim CsvHashTable As Hashtable
        Dim FileIDHashTable As Hashtable

        'リクエスト用
        Dim requestMessage As String
        Dim responseMessage As String

        ' The CSV is written to a temporary attachment file that the Finally block removes on
        ' every exit path.
        dataFilePath = getAttachFileName("tmppkgg0")
        CsvHashTable = New Hashtable
        FileIDHashTable = New Hashtable
        Try
            ' ReportInfo is switched on with m_MyAddress and m_CurrentCallbackPort, which tells
            ' the device where to send its processing reports for this package.
            With setPkgData
                .OperatorInfo.AuthKey = m_AuthKey
                .LockKey = m_LockKey
                .RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                .ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
                .ReportInfo.Address = m_MyAddress
                .ReportInfo.PortNo = m_CurrentCallbackPort
                .Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
                .FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                ' StartFlag Off marks this as a data package. WriteStartByPackage sends the same
                ' request with StartFlag On and FILEID_LAST instead.
                .StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
                ' m_FileID is advanced before anything is sent, so each package call gets a new
                ' ID. The ID is also used below as the key into m_HashTableFileID.
                m_FileID = m_FileID + 1
                .FileID = m_FileID
            End With

            '送信するメッセージ生成
            requestMessage = Utility.CXmlSerializeUtility.GetSerializedXml(setPkgData, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

            'アドバンスモード対応 20130218 start
            'CSV作成 
            Utility.CMessageUtility.MakeGroupAbbrPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, dataFilePath, Me.m_targetDevice.DeviceData.Address.GroupAbbrCollection, CsvHashTable)
            'アドバンスモード対応 20130218 end
            '20120529_データ0件のときは処理を行わない
            If CsvHashTable Is Nothing OrElse CsvHashTable.Count = 0 Then
                ' When the CSV builder produced no rows, nothing is sent and True is returned;
                ' m_FileID has still been incremented, so that ID is simply never used.
                Return True
            End If

            'SetPackageData送信
            myLogger.XmlLog("WriteGroupAbbrByPackage_In", MaskKeysForLog(requestMessage))
            ' The request is sent with the CSV file as attachment, and isFinalData is True, so the
            ' whole group set travels in this single transfer.
            responseMessage = m_Req.Request("AppReqSetPackageData", retryInterval, waitTime, requestMessage, dataFilePath, isFinalData)
            myLogger.XmlLog("WriteGroupAbbrByPackage_Out", responseMessage)
            m_Response = responseMessage
            myLogger.log(dataFilePath, "WriteGroupAbbrByPackage_AttachmentFile", "")

            'メッセージ紐付け用ハッシュテーブル作成
            FileIDHashTable.Add("SetGroupAbbrMsg", CsvHashTable)
            'FileIDを元に成功・失敗のキーとなるファイルID毎のハッシュテーブルを格納する。
            m_HashTableFileID(m_FileID) = FileIDHashTable
            ' The row mapping is registered under the file ID before the acknowledgement is
            ' checked, so an entry exists in m_HashTableFileID even when the device rejects the
            ' package.
            If Utility.CMessageUtility.IsAck(responseMessage, m_MessageNamespace) Then
                log("SetPackageData", True, GetMessageResource("GroupAbbr"))
            Else
                m_Fault = Utility.CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("GroupAbbr"))
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        Finally
            ' The temporary CSV is deleted whether the method succeeded, returned early on empty
            ' data or threw.
            If File.Exists(dataFilePath) = True Then
                File.Delete(dataFilePath)
            End If
        End Try

    End Function

    ''' <summary>
    '''　アドレス帳の登録開始要求を発行し、機器のアドレス帳の書き込みを可能にする
    ''' </summary>
    ''' <returns>成功(True)／失敗(False)</returns>
    Public Function WriteStartByPackage() As Boolean

        'SetPackageDataのインスタンス化
        Dim setPkgData As New Utility.Message.CAppReqSetPackageData
        ' Sends the start request of the package sequence. This method performs no capability
        ' check, so it always contacts the device.
        Dim retryInterval As Integer = 0
        Dim waitTime As Integer = 1000
        Dim retryCount As Integer = 0
        Dim skip As Integer = 0
        Dim isUpdate As Boolean = True
        Dim isFinalData As Boolean = True
        'タイトルファイル
        Dim dataFilePath As String

        Dim CsvHashTable As Hashtable

        'リクエスト用
        Dim requestMessage As String
        Dim responseMessage As String

        Dim errCode As String = ""
        Dim errDetail As String = ""

        dataFilePath = getAttachFileName("tmppkgs0")

        Dim msg As String

        msg = CResourceUtility.GetResourceMessage("SetPackageDataStartWrite")

        ' CsvHashTable stays Nothing and is handed to MakeGroupAbbrPackageData, which receives an
        ' empty group collection, so the attachment carries no group rows from the device data.
        CsvHashTable = Nothing

        Try
            With setPkgData
                .OperatorInfo.AuthKey = m_AuthKey
                .LockKey = m_LockKey
                .RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                .ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
                .ReportInfo.Address = m_MyAddress
                .ReportInfo.PortNo = m_CurrentCallbackPort
                .Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
                .FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                .StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.On
                ' FILEID_LAST is used instead of a new m_FileID, and no mapping is stored in
                ' m_HashTableFileID for this request.
                .FileID = FILEID_LAST
            End With

            '送信するメッセージ生成
            requestMessage = Utility.CXmlSerializeUtility.GetSerializedXml(setPkgData, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

            'アドバンスモード対応 20130218 start
            'CSV作成               
            Utility.CMessageUtility.MakeGroupAbbrPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, dataFilePath, New CGroupAbbrCollection, CsvHashTable)
            'アドバンスモード対応 20130218 end
            RaiseEvent NowExcutingStatus(msg)
            'SetPackageData送信
            myLogger.XmlLog("WriteStartByPackage_In", MaskKeysForLog(requestMessage))
            ' The status message is raised just before this call, so the user sees the start
            ' notice before the device answers.
            responseMessage = m_Req.Request("AppReqSetPackageData", retryInterval, waitTime, requestMessage, dataFilePath, isFinalData)
            myLogger.XmlLog("WriteStartByPackage_Out", responseMessage)
            m_Response = responseMessage
            myLogger.log(dataFilePath, "WriteStartByPackage_AttachmentFile", "")

            ' Acknowledgement here means only that the device accepted the start request; any
            ' later results come through the callback reports.
            If Utility.CMessageUtility.IsAck(responseMessage, m_MessageNamespace) Then
                'Button_79 <Msg id="SetPackageDataStartWrite">アドレス帳の書き込みを開始します....</Msg>
                log("SetPackageDataStartWrite", True)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageDataStartWrite", False)
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        Finally
            ' The attachment is removed even when the request failed or threw.
            If File.Exists(dataFilePath) Then
                File.Delete(dataFilePath)
            End If
        End Try

    End Function


#End Region


End Class
End Namespace
