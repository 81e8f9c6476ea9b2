' Pushes address book entries (CAbbr items) to a device through the shared request channel m_Req
' and reports the outcome as a Boolean. RegistAbbr and WriteAbbrForAppend send one AppReqSetAbbr
' XML request per entry. WriteAbbrByPackage instead serializes a CAppReqSetPackageData header and
' ships the whole list as one CSV attachment file, and DeleteAbbr removes entries one request at a
' time by AbbrNo. Each method returns True at once when isSupportAbbr is false and keeps the last
' raw reply in m_Response. On a non-ACK reply it fills m_Fault, calls GetOpenApiError, logs and
' returns False. Request XML is passed through MaskXmlForLog before logging, and the package path
' advances the shared m_FileID and records its attachment table in m_HashTableFileID under that
' ID.
Imports System.IO

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message


Namespace SdkLibV55.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "アドレス帳登録（メンテナンス用・全上書き）"
    ''' <summary>
    ''' Sends every entry in abbrList, whatever its EditFlag, with Auto=false and OverWrite=true,
    ''' and leaves each entry's AbbrNo as it is, unlike WriteAbbrForAppend. abbrList must not be
    ''' Nothing, because its Count is read before the Try block. Entries written before a rejected
    ''' one stay on the device, since nothing here undoes them.
    ''' </summary>
    Public Function RegistAbbr(ByVal abbrList As DataObjectV55.Device.Address.CAbbrCollection) As Boolean
        ' A device without address book support is treated as success, not as an error, and
        ' nothing is sent.
        If Not Me.isSupportAbbr() Then
            Return True
        End If
        Dim xmlStr As String
        Dim lstrResponse As String
        Dim bResult As Boolean
        '追加　2012/03/26
        Dim currentAbbr As Integer = 0
        Dim sleepCount As Integer = 0
        Dim timeout As Integer = 0
        ' Timeout 0 and port 1000 go straight to m_Req.Request, which decides what they mean.
        Dim Port As Integer = 1000
        Dim auto As Boolean = False
        Dim overWrite As Boolean = True
        Dim objCAbbr As CAbbr
        Dim message As String
        Dim lstrNowExecutingStstusMessage As String = CResourceUtility.GetResourceMessage("SetAbbrMsg")
        Dim lstrCount As String
        ' The progress text is the resource message followed by the 1-based index and this suffix,
        ' e.g. entry 3 of 10 shows "3/10".
        lstrCount = "/" & abbrList.Count

        Try
            For lnLoop As Integer = 0 To abbrList.Count - 1
                RaiseEvent NowExcutingStatus(lstrNowExecutingStstusMessage & CStr(lnLoop + 1) & lstrCount)
                objCAbbr = abbrList.Item(lnLoop)
                ' Throttle: sleepCount is incremented before the check, so with 45 entries a 700
                ' ms pause comes just before the 20th and the 40th request.
                sleepCount = sleepCount + 1
                If sleepCount Mod 20 = 0 Then
                    System.Threading.Thread.Sleep(700)
                End If
                message = CMessageUtility.GetAbbrMessageForMaintenanceAppend(objCAbbr, m_MessageNamespace)

                ' Boolean.ToString gives "False"/"True", so ToLower yields the "false"/"true" text
                ' the XML expects.
                xmlStr = String.Format("<AppReqSetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetAbbr>", _
                                    Me.m_AuthKey, _
                                    auto.ToString.ToLower, _
                                    overWrite.ToString.ToLower, _
                                    Me.m_LockKey, _
                                    message)

                ' Only the masked copy is logged, with the contents of AuthKey, LockKey and
                ' password elements shown as ****.
                myLogger.XmlLog("RegistAbbr_In", MaskXmlForLog(xmlStr))
                lstrResponse = m_Req.Request("AppReqSetAbbr", timeout, Port, xmlStr)
                myLogger.XmlLog("RegistAbbr_Out", lstrResponse)

                ' m_Response keeps only the latest reply, so after a failure it holds the
                ' rejecting response for the caller to inspect.
                m_Response = lstrResponse

                bResult = CMessageUtility.IsAck(lstrResponse, Me.m_MessageNamespace)
                If bResult Then
                    '2013/03/29　追加
                    currentAbbr = currentAbbr + 1
                    Me.log("RegistAbbr", True, objCAbbr.Name)
                Else ' fault
                    ' Exceptions from GetFault or GetOpenApiError are swallowed so the failure is
                    ' still logged and False returned. If GetFault throws, m_Fault keeps its
                    ' previous value.
                    Try
                        m_Fault = CMessageUtility.GetFault(lstrResponse, Me.m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    Dim ErrorMessage As String = ""
                    If m_Fault IsNot Nothing Then
                        ErrorMessage = m_Fault.detail.Result.ErrorDetails
                    End If
                    Me.log("RegistAbbr", False, objCAbbr.Name)
                    ' Stops at the first rejected entry; later entries are not sent.
                    Return False
                End If
            Next lnLoop
            Return True
        Catch ex As Exception
            Me.log("RegistAbbr", False, "Exception")
            Return False
        Finally
        End Try
    End Function
#End Region

#Region "アドレス帳登録（配信機能用）"
    ''' <summary>
    ''' Sends only entries whose EditFlag is Appended, with Auto=true and OverWrite=false, and
    ''' raises no progress event. Each sent entry's AbbrNo is reset to "0" before its message is
    ''' built, then replaced by the number read from the ACK reply. The caller's CAbbr objects
    ''' therefore come back holding device-assigned numbers.
    ''' </summary>
    Public Function WriteAbbrForAppend(ByVal abbrList As DataObjectV55.Device.Address.CAbbrCollection) As Boolean
        If Not Me.isSupportAbbr() Then
            Return True
        End If

        Dim xmlStr As String
        Dim lstrResponse As String
        Dim bResult As Boolean
        Dim auto As Boolean = True
        Dim overWrite As Boolean = False
        Dim currentAbbr As Integer = 0
        Dim timeout As Integer = 0
        Dim port As Integer = 1000
        Dim message As String
        Dim sleepCount As Integer = 0
        Dim objCAbbr As CAbbr

        Try
            For i As Integer = 0 To abbrList.Count - 1
                objCAbbr = abbrList.Item(i)
                If objCAbbr.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    ' Entries that isSupportedSendMode rejects are not sent but are still logged
                    ' as successful, so they never make the result False.
                    If Me.isSupportedSendMode(objCAbbr) Then
                        ' Only entries actually sent count toward the 20-request throttle.
                        sleepCount = sleepCount + 1
                        If sleepCount Mod 20 = 0 Then
                            System.Threading.Thread.Sleep(700)
                        End If
                        ' This changes the caller's object; if the request then fails or throws,
                        ' the entry is left with "0".
                        objCAbbr.AbbrNo = "0"
                        message = CMessageUtility.GetAbbrMessageForMaintenanceAppend(objCAbbr, m_MessageNamespace)
                        xmlStr = String.Format("<AppReqSetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetAbbr>", _
                                            Me.m_AuthKey, _
                                            auto.ToString.ToLower, _
                                            overWrite.ToString.ToLower, _
                                            Me.m_LockKey, _
                                            message)
                        myLogger.XmlLog("WriteAbbrForAppend_In", MaskXmlForLog(xmlStr))
                        lstrResponse = m_Req.Request("AppReqSetAbbr", timeout, port, xmlStr)
                        myLogger.XmlLog("WriteAbbrForAppend_Out", lstrResponse)


                        m_Response = lstrResponse
                        ' response ack/fault
                        bResult = CMessageUtility.IsAck(lstrResponse, Me.m_MessageNamespace)
                        If bResult Then
                            currentAbbr = currentAbbr + 1

                            Me.log("RegistAbbr", True, objCAbbr.Name)

                            ' The number from the ACK reply overwrites the "0" set before sending.
                            objCAbbr.AbbrNo = CMessageUtility.GetAbbrNo(lstrResponse, Me.m_MessageNamespace)
                        Else ' fault
                            Try
                                m_Fault = CMessageUtility.GetFault(lstrResponse, Me.m_MessageNamespace)
                                Me.GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            Dim ErrorMessage As String = ""
                            If m_Fault IsNot Nothing Then
                                ErrorMessage = m_Fault.detail.Result.ErrorDetails
                            End If
                            Me.log("RegistAbbr", False, objCAbbr.Name)
                            Return False
                        End If
                    Else
                        Me.log("RegistAbbr", True, objCAbbr.Name)
                    End If
                End If
            Next i
            Return True
        Catch ex As Exception
            ' Exceptions return False without a log line, unlike RegistAbbr.
            Return False
        Finally

        End Try
    End Function
#End Region

#Region "アドレス帳登録（パッケージ）"
    ''' <summary>
    ''' Sends the whole list as one package request: a header XML serialized from
    ''' CAppReqSetPackageData plus a temporary CSV file written by MakeAbbrPackageData. The header
    ''' asks for an Add in CSV format and a report callback to m_MyAddress on m_CurrentCallbackPort.
    ''' executedCount is assigned from lnExecutedCount in the Finally block on every exit path.
    ''' </summary>
    Public Function WriteAbbrByPackage(ByRef executedCount As Integer _
                                , ByVal abbrList As DataObjectV55.Device.Address.CAbbrCollection _
                                , Optional ByVal dProgressValue As Double = 0) As Boolean
        '係 KVSP用　変更　20130820
        If Not Me.isSupportAbbr() Then
            Return True
        End If

        Dim message As CAppReqSetPackageData
        Dim fileName As String

        Dim bResult As Boolean
        Dim timeout As Integer = 0
        Dim port As Integer = 1000
        Dim lstrTargetResponse As String
        Dim lstrResponse As String
        Dim lnExecutedCount As Integer = 0
        Dim lnProgressTotal As Integer = 0
        ''KVSP マルチFolderAttachmentの追加
        Dim supportInlineAttachment As Boolean = True
        Dim attachHashTable As Hashtable 'Fileごとのtable
        Dim resourseHashTable As Hashtable '全体のtable

        message = New CAppReqSetPackageData

        ' The Finally block deletes this temp file on every exit, including the early return when
        ' there is nothing to attach.
        fileName = Me.getAttachFileName("tmppkga0")
        attachHashTable = New Hashtable()
        ''KVSP マルチFolderAttachmentの追加20160202
        resourseHashTable = New Hashtable

        Dim ResourceMessageKey As String = "Abbr"
        Try
            ''CAppReqSetPackageData.FileFormatをcsvにして　Packageを設定    
            message.OperatorInfo.AuthKey = Me.m_AuthKey
            message.LockKey = Me.m_LockKey
            message.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
            message.ReportInfo.Enable = CReportInfo.EnableEnum.On
            message.ReportInfo.Address = Me.m_MyAddress
            message.ReportInfo.PortNo = Me.m_CurrentCallbackPort
            message.Operation = CAppReqSetPackageData.OperationEnum.Add
            message.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            message.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off


            ''管理すべきインクリメンタルFileID
            Me.m_FileID += 1
            ' m_FileID is shared by all package calls and is incremented before use, so successive
            ' requests get e.g. 4 then 5. The same ID later keys the attachment table in
            ' m_HashTableFileID.
            message.FileID = Me.m_FileID

            ''相手先で入力形式が変わるので、データ形式をセットしなおし
            lstrTargetResponse = CXmlSerializeUtility.GetSerializedXml( _
                                    message, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

            ' 7:create package data(all)    
            CMessageUtility.MakeAbbrPackageData(m_OapVersion.Major.ToString, _
                                m_OapVersion.Minor.ToString, _
                                Me.m_ProductName, _
                                fileName, _
                                abbrList, _
                                attachHashTable)

            'Attachmentをがないならスキップ
            If attachHashTable Is Nothing OrElse attachHashTable.Count = 0 Then
                ' MakeAbbrPackageData fills attachHashTable. An empty table sends no request and
                ' reports success, although m_FileID has already been advanced.
                Return True
            End If

            myLogger.XmlLog("WriteAbbrByPackage_In", MaskXmlForLog(lstrTargetResponse))

            '2015.3.30 change
            ''Paackageのリクエスト model添付をと添付ファイルをlstrResponseに入れる
            lstrResponse = m_Req.Request("AppReqSetPackageData", timeout, port, lstrTargetResponse, fileName, supportInlineAttachment)

            myLogger.XmlLog("WriteAbbrByPackage_Out", lstrResponse)

            m_Response = lstrResponse

            'FileIDも含めて、Resourceを持つ。CSVスプレットシートであることを示すファイル名　と　メッセージのキー名（アドレス帳登録は　"SetAbbrMsg"）を含めて　resourseHashTable:FileID <- HashTabale{"SetAbbrMsg",attachHashTable}を持つ
            resourseHashTable.Add("SetAbbrMsg", attachHashTable)
            ' The table is stored only after Request returns, even when the reply is a fault. If
            ' Request throws, nothing is kept for this FileID.
            Me.m_HashTableFileID(Me.m_FileID) = resourseHashTable

            myLogger.log(fileName, "WriteAbbrByPackage_AttachmentFile", "")


            ' An ACK here only means the package request was accepted; no per-entry result is
            ' examined in this method.
            bResult = CMessageUtility.IsAck(lstrResponse, Me.m_MessageNamespace)

            If bResult Then
                Me.log("SetPackageData", True, Me.GetMessageResource(ResourceMessageKey))
            Else

                ' Unlike the per-entry methods, GetFault and GetOpenApiError are not wrapped here.
                ' A throw from either goes to the Catch and returns False without a log line.
                Me.m_Fault = CMessageUtility.GetFault(lstrResponse, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                Me.log("SetPackageData", False, Me.GetMessageResource(ResourceMessageKey))
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False

        Finally
            '戻りとして実行件数を渡す
            executedCount = lnExecutedCount
            'パッケージファイル・添付ファイルを削除
            If System.IO.File.Exists(fileName) Then
                ' Delete failures are ignored so the Finally block cannot raise over the method's
                ' result.
                Try
                    System.IO.File.Delete(fileName)
                Catch ex As Exception

                End Try

            End If
        End Try

    End Function
#End Region

#Region "アドレス帳の全データを削除"
    ''' <summary>
    ''' Deletes each listed entry from the Public address kind, one AppReqDeleteAbbr per entry with
    ''' AllItem=false, keyed by the entry's AbbrNo and with no throttle pause. abbrList must not be
    ''' Nothing, because Count is read before the Try block.
    ''' </summary>
    Public Function DeleteAbbr(ByVal abbrList As DataObjectV55.Device.Address.CAbbrCollection) As Boolean
        ' サポートしていない
        If Not Me.isSupportAbbr() Then
            Return True
        End If

        Dim xmlStr As String
        Dim lstrResponse As String
        Dim bResult As Boolean
        Dim timeout As Integer = 0
        Dim port As Integer = 1000
        Dim auto As Boolean = False
        Dim overWrite As Boolean = True
        Dim currentAbbr As Integer = 0
        Dim objCAbbr As CAbbr
        Dim lstrNowExecutingStstusMessage As String = CResourceUtility.GetResourceMessage("DeleteAbbrMsg")
        Dim lstrCount As String
        lstrCount = "/" & abbrList.Count

        Try
            For lnLoop As Integer = 0 To abbrList.Count - 1
                RaiseEvent NowExcutingStatus(lstrNowExecutingStstusMessage & CStr(lnLoop + 1) & lstrCount)
                objCAbbr = abbrList.Item(lnLoop)

                ' Values are formatted in without XML escaping, so AuthKey, LockKey and AbbrNo
                ' must not contain markup characters.
                xmlStr = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AddressKind>Public</AddressKind><AbbrNo>{2}</AbbrNo></AppReqDeleteAbbr>", _
                                    Me.m_AuthKey, _
                                    Me.m_LockKey, _
                                    objCAbbr.AbbrNo)

                myLogger.XmlLog("DeleteAbbr_In", MaskXmlForLog(xmlStr))
                lstrResponse = m_Req.Request("AppReqDeleteAbbr", timeout, port, xmlStr)
                myLogger.XmlLog("DeleteAbbr_Out", lstrResponse)

                m_Response = lstrResponse

                ' response ack/fault
                bResult = CMessageUtility.IsAck(lstrResponse, Me.m_MessageNamespace)
                If bResult Then
                    '2013/03/29　追加
                    currentAbbr = currentAbbr + 1
                    Me.log("DeleteAbbr", True, objCAbbr.AbbrNo)
                Else ' fault
                    ' GetFault is not wrapped in its own Try here. If it throws, the outer Catch
                    ' returns False without the per-entry log line.
                    m_Fault = CMessageUtility.GetFault(lstrResponse, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("DeleteAbbr", False, objCAbbr.AbbrNo)
                    Return False
                End If

            Next lnLoop

            Return True
        Catch ex As Exception
            Return False

        Finally

        End Try

    End Function
#End Region

End Class
End Namespace
