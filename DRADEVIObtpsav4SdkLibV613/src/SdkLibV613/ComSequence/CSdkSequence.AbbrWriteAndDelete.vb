' Adds and deletes address book entries, group address book entries and program keys on the target
' device. Every method except the package upload sends one XML request per item through
' m_Req.Request and stops at the first rejected item. The package upload instead serializes a
' CAppReqSetPackageData header and sends all entries as one attachment file. Each method returns
' True without sending anything when the matching support check fails. Each request carries
' m_AuthKey and either an ActiveJobCheck element or m_LockKey. The last raw response is left in
' m_Response, and on failure the parsed fault is left in m_Fault. Entries in
' m_targetDevice.DeviceData.Address.AbbrCollection are read for write-fail flags and handed to the
' CMessageUtility helpers together with each response.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Threading
Imports DRADEVIO.BaseLayer.Common.Object
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV613
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility.Message.Job
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Job
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Pluginfo
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Finishing
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Administrator
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.DeviceOption
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Job
Imports DRADEVIO.bt.psa.v4.Utility.Message.User
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
Namespace SdkLibV613.ComSequence
    Partial Public MustInherit Class CSdkSequence


        ' イベント通知用のデリゲート
#Region "アドレス帳メイン処理"
        ''' <summary>
        ''' アドレス帳登録処理
        ''' </summary>
        ''' <param name="abbrList"></param>
        ''' <returns>Boolean:True 成功、False 失敗</returns>
        ''' <remarks></remarks>
        Public Function RegistAbbr(ByVal abbrList As CAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean
            ' When entries are not supported this returns True without sending anything, so a
            ' caller sees the same result as a full successful write.
            If (Not isSupportAbbr()) Then Return True

            Dim strReq As String
            Dim strRes As String
            Dim idmVal As Integer = 0
            ' With Auto false and OverWrite true, each entry is sent under its own AbbrNo and may
            ' replace an entry already there; WriteAbbrForAppend uses the opposite pair.
            Dim overWrite As Boolean = True
            Dim autoIdx As Boolean = False

            Dim successCount As Integer = 0
            ' Counts every entry reached, including the ones skipped below, and is used only for
            ' the throttling pause.
            Dim requestCount As Integer = 0

            ' 処理中データのNo
            Dim currentObjCount As Integer = 0
            Const TIMEOUT_SHORT As Integer = 1000

            Dim resultStr As String
            Dim message1 As String = CResourceUtility.GetResourceMessage("SetAbbrMsg")
            ' Builds the status text suffix; for a list of 5 entries the third notification reads
            ' message1 + "3" + "/5".
            Dim message2 As String = "/" + abbrList.Count.ToString()
            Try

                currentObjCount = 0

                ' The index is advanced by hand, so every path that leaves an iteration early has
                ' to increment currentObjCount first, or the loop never ends.
                Do While currentObjCount < abbrList.Count

                    ' 通知
                    RaiseEvent NowExcutingStatus(message1 + (currentObjCount + 1).ToString() + message2)

                    Dim abbr As CAbbr = abbrList.Item(currentObjCount)
                    ' This is incremented before the skip check, so skipped entries still move the
                    ' throttle count forward.
                    requestCount = requestCount + 1

                    ' Copies the write-fail flag from the first device entry with the same AbbrNo;
                    ' if no device entry matches, the flag already on abbr is kept.
                    For deviceIdx As Integer = 0 To m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1
                        If (m_targetDevice.DeviceData.Address.AbbrCollection.Item(deviceIdx).AbbrNo = abbr.AbbrNo) Then
                            abbr.IsWriteFailDuringJobExecution = m_targetDevice.DeviceData.Address.AbbrCollection.Item(deviceIdx).IsWriteFailDuringJobExecution
                            Exit For
                        End If
                    Next

                    ' Entries flagged as failed during job execution are passed over without a
                    ' request; the counter is bumped before Continue Do to keep the loop moving.
                    If abbr.IsWriteFailDuringJobExecution Then
                        currentObjCount = currentObjCount + 1
                        Continue Do
                    End If

                    ' Pauses 700 ms before the 20th, 40th, and so on, counted entry; if entry 20
                    ' was skipped above, no pause happens until entry 40.
                    If (requestCount Mod 20 = 0) Then
                        System.Threading.Thread.Sleep(700)
                    End If

                    ' The fragment holds one entry, matching ArraySize 1 in the request below.
                    Dim abbrdata As String = CMessageUtility.GetAbbrMessageForMaintenanceAppend(abbr, m_MessageNamespace)


                    ' Exactly one of ActiveJobCheck or LockKey goes into the request, chosen by
                    ' the caller's flag; the flag is passed ByRef but not changed here.
                    If bActiveJobChk Then
                        ' Boolean.ToString gives "True"/"False", so ToLower produces the
                        ' "true"/"false" text used in the XML.
                        strReq = String.Format("<AppReqSetAbbrList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck><AbbrList><ArraySize>{4}</ArraySize>{5}</AbbrList></AppReqSetAbbrList>", m_AuthKey, autoIdx.ToString().ToLower(), overWrite.ToString.ToLower(), "true", 1, abbrdata)
                    Else
                        strReq = String.Format("<AppReqSetAbbrList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey><AbbrList><ArraySize>{4}</ArraySize>{5}</AbbrList></AppReqSetAbbrList>", m_AuthKey, autoIdx.ToString().ToLower(), overWrite.ToString.ToLower(), m_LockKey, 1, abbrdata)
                    End If
                    myLogger.XmlLog("RegistAbbr_In", strReq)
                    ' m_Response always holds the latest reply, so after a False return it holds
                    ' the reply that caused the failure.
                    strRes = m_Req.Request("AppReqSetAbbrList", idmVal, TIMEOUT_SHORT, strReq)
                    myLogger.XmlLog("RegistAbbr_Out", strRes)
                    m_Response = strRes
                    If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                        successCount = successCount + 1
                        log("RegistAbbr", True, New String() {abbr.Name})
                        ' On success the reply and the device collection go to
                        ' GetFailedAbbrForAll; this is the same collection the flag lookup above
                        ' reads on later iterations.
                        CMessageUtility.GetFailedAbbrForAll(strRes, m_MessageNamespace, _
                                                            m_targetDevice.DeviceData.Address.AbbrCollection)
                    Else

                        ' Reading the fault may throw. In that case m_Fault is cleared so that no
                        ' earlier value is reported, and the failure is logged.
                        Try
                            m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                            m_Fault = Nothing
                            log("RegistAbbr", False, New String() {"Exception"})
                        End Try

                        resultStr = ""
                        If (Not m_Fault Is Nothing) Then
                            resultStr = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("RegistAbbr", False, New String() {abbr.Name})
                        ' The first rejected entry ends the run: entries before it stay written
                        ' and entries after it are never sent.
                        Return False
                    End If
                    currentObjCount = currentObjCount + 1
                Loop

                Return True
            Catch ex As Exception
                ' Any exception, including one raised from a NowExcutingStatus handler, ends the
                ' run with False and is logged as "Exception" rather than by entry name.
                log("RegistAbbr", False, New String() {"Exception"})
                Return False
            Finally

            End Try


        End Function

        ''' <summary>
        ''' 指定されたアドレス帳を追加登録する
        ''' </summary>
        ''' <param name="abbrList"></param>
        ''' <returns>Boolean:True 成功、False 失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteAbbrForAppend(ByVal abbrList As CAbbrCollection) As Boolean
            ' Returns True without sending anything when entries are not supported, as in
            ' RegistAbbr.
            If (Not isSupportAbbr()) Then Return True

            Dim strReq As String
            Dim strRes As String
            Dim idmVal As Integer = 0
            Dim overWrite As Boolean = False
            ' Auto true with OverWrite false has the device pick the number, which is why AbbrNo
            ' is reset to "0" before each send.
            Dim autoIdx As Boolean = True

            Dim successCount As Integer = 0
            Dim requestCount As Integer = 0

            ' 処理中データのNo
            Dim currentObjCount As Integer = 0
            Const TIMEOUT_SHORT As Integer = 1000

            Dim resultStr As String

            Try

                currentObjCount = 0


                ' Only entries whose EditFlag is Appended are considered; all others are passed
                ' over without a log line.
                For currentObjCount = 0 To abbrList.Count - 1
                    Dim abbr As CAbbr = abbrList.Item(currentObjCount)
                    If (abbr.EditFlag = CEnumDefine.EEditFlag.Appended) Then


                        ' 挿入の場合
                        If Me.isSupportedSendMode(abbr) Then

                            ' Unlike RegistAbbr, only entries actually sent are counted, so the
                            ' 700 ms pause comes before the 20th, 40th, and so on, real request.
                            requestCount = requestCount + 1
                            If (requestCount Mod 20 = 0) Then
                                System.Threading.Thread.Sleep(700)
                            End If

                            ' This changes the caller's object; on success the number returned by
                            ' the device replaces it, and on failure it stays "0".
                            abbr.AbbrNo = "0"
                            Dim abbrdata As String = CMessageUtility.GetAbbrMessageForMaintenanceAppend(abbr, m_MessageNamespace)

                            ' This path always sends ActiveJobCheck true and never a LockKey.
                            strReq = String.Format("<AppReqSetAbbrList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck><AbbrList><ArraySize>{4}</ArraySize>{5}</AbbrList></AppReqSetAbbrList>", m_AuthKey, autoIdx.ToString().ToLower(), overWrite.ToString.ToLower(), "true", 1, abbrdata)

                            myLogger.XmlLog("WriteAbbrForAppend_In", strReq)
                            strRes = m_Req.Request("AppReqSetAbbrList", idmVal, TIMEOUT_SHORT, strReq)
                            myLogger.XmlLog("WriteAbbrForAppend_Out", strRes)
                            m_Response = strRes
                            If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                                successCount = successCount + 1
                                log("RegistAbbr", True, New String() {abbr.Name})
                                ' Writes the number the device assigned back into the entry, so
                                ' the caller's list reflects the device after the call.
                                abbr.AbbrNo = CMessageUtility.GetAbbrNo(strRes, m_MessageNamespace)
                                CMessageUtility.GetFailedAbbrForAll(strRes, m_MessageNamespace, _
                                                                    m_targetDevice.DeviceData.Address.AbbrCollection)

                            Else

                                ' If reading the fault throws, the exception is discarded and
                                ' m_Fault is left as the failing call left it.
                                Try
                                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception

                                End Try


                                resultStr = ""
                                If (Not m_Fault Is Nothing) Then
                                    resultStr = m_Fault.detail.Result.ErrorDetails
                                End If

                                log("RegistAbbr", False, New String() {abbr.Name})
                                ' Stops at the first rejection; entries sent before it already
                                ' carry their new numbers.
                                Return False
                            End If

                        Else
                            ' 更新の場合
                            ' サポートしていない場合はSKIPする
                            log("RegistAbbr", True, New String() {abbr.Name})

                            Continue For
                        End If

                    End If
                Next
                Return True

            Catch ex As Exception
                ' Exceptions end the run with False and, unlike RegistAbbr, nothing is logged.
                Return False
            Finally

            End Try


        End Function

        ''' <summary>
        ''' 指定されたアドレス帳 (登録/更新)をパッケージデータのアドレス帳データエリアに作成する
        ''' </summary>
        ''' <returns>Boolean:True 成功、False 失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteAbbrByPackage(ByRef executedCount As Integer, ByVal abbrList As CAbbrCollection, ByVal bActiveJobChk As Boolean) As Boolean
            ' This return comes before the Try, so the Finally block does not run and
            ' executedCount keeps the caller's value.
            If (Not isSupportAbbr()) Then Return True

            Dim idmVal As Integer = 0
            ' 処理中データのNo、登録件数
            Dim currentObjCount As Integer = 0
            Dim successCount As Integer = 0

            Const TIMEOUT_SHORT As Integer = 1000
            Dim strReq As String
            Dim strRes As String

            Dim pkgData As CAppReqSetPackageData

            Dim AttachFileName As String
            Dim readyFile As Boolean

            Dim AttachDataTable As Hashtable
            Dim retFileIdHashTable As Hashtable

            currentObjCount = 0
            successCount = 0

            pkgData = New CAppReqSetPackageData
            ' The attachment file is deleted in the Finally block on every path that enters the
            ' Try.
            AttachFileName = Me.getAttachFileName("tmppkga0")
            readyFile = True
            AttachDataTable = New Hashtable
            retFileIdHashTable = New Hashtable

            Try
                'SetPackageData要求メッセージ作成
                pkgData.OperatorInfo.AuthKey = m_AuthKey
                ' ActiveJobCheck(大本が判断していること)
                If (bActiveJobChk) Then
                    pkgData.LockKey = Nothing
                    pkgData.ActiveJobCheck = True
                Else
                    pkgData.LockKey = m_LockKey
                    pkgData.ActiveJobCheck = False
                End If
                pkgData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
                pkgData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                ' Turns on reporting to this host's address and callback port.
                pkgData.ReportInfo.Address = m_MyAddress
                pkgData.ReportInfo.PortNo = m_CurrentCallbackPort
                pkgData.Operation = CAppReqSetPackageData.OperationEnum.Add
                pkgData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                pkgData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' Each package gets a new id, and the entry table is stored under that same id
                ' below.
                m_FileID = m_FileID + 1
                pkgData.FileID = m_FileID

                ' The header is serialized before the data part is built, so nothing
                ' MakeAbbrPackageData does affects strReq.
                strReq = CXmlSerializeUtility.GetSerializedXml(pkgData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                'データ部作成
                CMessageUtility.MakeAbbrPackageData(m_OapVersion.Major.ToString, _
                                                    m_OapVersion.Minor.ToString, _
                                                    m_ProductName, _
                                                    AttachFileName, _
                                                    abbrList, _
                                                    AttachDataTable)

                ' If no entries ended up in the package, this returns True without a request; the
                ' Finally block still cleans up the file.
                If (AttachDataTable Is Nothing OrElse _
                    AttachDataTable.Count = 0) Then
                    Return True
                End If


                myLogger.XmlLog("WriteAbbrByPackage_In", strReq)
                ' readyFile is always True here and goes with the attachment file name to the
                ' request.
                strRes = m_Req.Request("AppReqSetPackageData", idmVal, TIMEOUT_SHORT, strReq, AttachFileName, readyFile)
                myLogger.XmlLog("WriteAbbrByPackage_Out", strRes)
                m_Response = strRes

                ' The entry table is registered under m_FileID before the reply is checked, so it
                ' is kept even when the device rejects the package.
                retFileIdHashTable.Add("SetAbbrMsg", AttachDataTable)
                m_HashTableFileID.Item(m_FileID) = retFileIdHashTable
                myLogger.log(AttachFileName, "WriteAbbrByPackage_AttachmentFile", "")

                If (CMessageUtility.IsAck(strRes, m_MessageNamespace)) Then
                    log("SetPackageData", True, New String() {GetMessageResource("Abbr")})
                Else
                    ' A rejected package still counts as success when
                    ' SetWriteFailedStatusForAbbrForPackage returns True; only a False result
                    ' there reads the fault and returns False.
                    If (Not CMessageUtility.SetWriteFailedStatusForAbbrForPackage(strRes, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection)) Then
                        m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                        GetOpenApiError()
                        log("SetPackageData", False, New String() {GetMessageResource("Abbr")})
                        Return False
                    End If
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' currentObjCount is set to 0 and not changed anywhere in this method, so
                ' executedCount is 0 on every path through the Try.
                executedCount = currentObjCount

                ' Deletion errors are swallowed so that cleanup cannot change the method's result.
                If File.Exists(AttachFileName) Then
                    Try
                        File.Delete(AttachFileName)
                    Catch ex As Exception
                    End Try
                End If
            End Try

        End Function

        ''' <summary>
        ''' アドレス帳削除処理
        ''' </summary>
        ''' <param name="abbrList"></param>
        ''' <returns>Boolean:True 成功、False 失敗</returns>
        ''' <remarks></remarks>
        Public Function DeleteAbbr(ByVal abbrList As CAbbrCollection, _
                                   ByRef bActiveJobChk As Boolean) As Boolean
            ' Returns True without deleting anything when entries are not supported.
            If (Not isSupportAbbr()) Then Return True

            Dim strReq As String
            Dim strRes As String
            Dim idmVal As Integer = 0
            Dim SendActivejobCheck As Boolean = True
            Dim successCount As Integer = 0

            ' 処理中データのNo
            Dim currentObjCount As Integer = 0
            Const TIMEOUT_SHORT As Integer = 1000

            Dim message1 As String = CResourceUtility.GetResourceMessage("DeleteAbbrMsg")
            Dim message2 As String = "/" + abbrList.Count.ToString
            Try

                currentObjCount = 0

                ' Deletes go one entry per request, and unlike the write loops there is no
                ' throttling pause.
                Do While currentObjCount < abbrList.Count

                    ' 通知
                    RaiseEvent NowExcutingStatus(message1 + (currentObjCount + 1).ToString() + message2)
                    Dim abbr As CAbbr = abbrList.Item(currentObjCount)


                    If bActiveJobChk Then
                        ' AllItem false with a single AbbrNo deletes only that public entry.
                        strReq = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ActiveJobCheck>{1}</ActiveJobCheck><AllItem>{2}</AllItem><AddressKind>Public</AddressKind><AbbrNo>{3}</AbbrNo></AppReqDeleteAbbr>", m_AuthKey, "true", "false", abbr.AbbrNo)
                    Else
                        strReq = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>{2}</AllItem><AddressKind>Public</AddressKind><AbbrNo>{3}</AbbrNo></AppReqDeleteAbbr>", m_AuthKey, m_LockKey, "false", abbr.AbbrNo)

                    End If
                    myLogger.XmlLog("DeleteAbbr_In", strReq)
                    strRes = m_Req.Request("AppReqDeleteAbbr", idmVal, TIMEOUT_SHORT, strReq)
                    myLogger.XmlLog("DeleteAbbr_Out", strRes)
                    m_Response = strRes
                    If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                        successCount = successCount + 1

                        log("DeleteAbbr", True, New String() {abbr.AbbrNo})
                        ' On success the reply and the device collection go to
                        ' GetFailedAbbrForAll, as after a write.
                        CMessageUtility.GetFailedAbbrForAll(strRes, m_MessageNamespace, _
                                                            m_targetDevice.DeviceData.Address.AbbrCollection)

                    Else
                        ' A rejection that SetWriteFailedStatusForAbbr accepts for this entry does
                        ' not stop the run, and the loop moves on to the next entry; otherwise the
                        ' fault is read and the run ends.
                        If (Not CMessageUtility.SetWriteFailedStatusForAbbr(strRes, m_MessageNamespace, _
                                                                            m_targetDevice.DeviceData.Address.AbbrCollection, abbr)) Then

                            m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                            GetOpenApiError()

                            log("DeleteAbbr", False, New String() {abbr.AbbrNo})

                            Return False
                        End If
                    End If


                    currentObjCount = currentObjCount + 1
                Loop

                Return True
            Catch ex As Exception
                ' Exceptions end the run with False without a log line.
                Return False
            Finally

            End Try


        End Function

        ''' <summary>
        ''' グループアドレス帳削除処理
        ''' </summary>
        ''' <param name="grpList"></param>
        ''' <returns>Boolean:True 成功、False 失敗</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''  DUT13にて追加
        ''' </history>
        Public Function DeleteGroupAbbr(ByVal grpList As CGroupAbbrCollection, _
                                        ByRef bActiveJobChk As Boolean) As Boolean
            ' Group deletion uses the same address book support check as single entries.
            If (Not isSupportAbbr()) Then Return True

            Dim strReq As String
            Dim strRes As String
            Dim idmVal As Integer = 0
            Dim SendActivejobCheck As Boolean = True
            Dim successCount As Integer = 0

            ' 処理中データのNo
            Dim currentObjCount As Integer = 0
            Const TIMEOUT_SHORT As Integer = 1000

            Dim message1 As String = CResourceUtility.GetResourceMessage("DeleteGroupAbbrMsg")
            Dim message2 As String = "/" + grpList.Count.ToString()
            Try

                currentObjCount = 0

                Do While currentObjCount < grpList.Count

                    ' 通知
                    RaiseEvent NowExcutingStatus(message1 + (currentObjCount + 1).ToString() + message2)
                    Dim grp As CGroupAbbr = grpList.Item(currentObjCount)

                    If bActiveJobChk Then
                        ' AllItem false with one GroupAbbrNo deletes only that public group.
                        strReq = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ActiveJobCheck>{1}</ActiveJobCheck><AllItem>{2}</AllItem><AddressKind>Public</AddressKind><GroupAbbrNo>{3}</GroupAbbrNo></AppReqDeleteGroupAbbr>", m_AuthKey, "true", "false", grp.GroupAbbrNo)
                    Else
                        strReq = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>{2}</AllItem><AddressKind>Public</AddressKind><GroupAbbrNo>{3}</GroupAbbrNo></AppReqDeleteGroupAbbr>", m_AuthKey, m_LockKey, "false", grp.GroupAbbrNo)
                    End If
                    myLogger.XmlLog("DeleteGroupAbbr_In", strReq)
                    strRes = m_Req.Request("AppReqDeleteGroupAbbr", idmVal, TIMEOUT_SHORT, strReq)
                    myLogger.XmlLog("DeleteGroupAbbr_Out", strRes)
                    m_Response = strRes
                    If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                        successCount = successCount + 1

                        log("DeleteGroupAbbr", True, New String() {grp.GroupAbbrNo})
                    Else
                        ' Unlike DeleteAbbr there is no write-fail handling here, so any rejection
                        ' ends the run at that group.
                        m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                        GetOpenApiError()

                        log("DeleteGroupAbbr", False, New String() {grp.GroupAbbrNo})
                        Return False
                    End If

                    currentObjCount = currentObjCount + 1
                Loop

                Return True
            Catch ex As Exception
                ' Exceptions are logged as "Exception" rather than by group number, and the run
                ' ends with False.
                log("DeleteGroupAbbr", False, New String() {"Exception"})
                Return False
            Finally

            End Try

        End Function

        ''' <summary>
        ''' プログラムキー削除処理
        ''' </summary>
        ''' <param name="pgList"></param>
        ''' <returns>Boolean:True 成功、False 失敗</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''  DUT13にて追加
        ''' </history>
        Public Function DeleteProgramKey(ByVal pgList As CProgramKeyCollection, _
                                         ByRef bActiveJobChk As Boolean) As Boolean
            ' Program key deletion is gated on program key support. If that support is
            ' missing, nothing is deleted and the call reports success.
            If (Not isSupportProgramKey()) Then Return True

            Dim strReq As String
            Dim strRes As String
            Dim idmVal As Integer = 0
            Dim SendActivejobCheck As Boolean = True
            Dim successCount As Integer = 0

            ' 処理中データのNo
            Dim currentObjCount As Integer = 0
            Const TIMEOUT_SHORT As Integer = 1000

            Dim message1 As String = CResourceUtility.GetResourceMessage("DeleteProgramKeyMsg")
            Dim message2 As String = "/" + pgList.Count.ToString()
            Try

                currentObjCount = 0

                Do While currentObjCount < pgList.Count

                    ' 通知
                    RaiseEvent NowExcutingStatus(message1 + (currentObjCount + 1).ToString() + message2)
                    Dim pg As CProgramKey = pgList.Item(currentObjCount)

                    If bActiveJobChk Then
                        ' Each request names ProgramKey as the item type and deletes only the
                        ' single KeyNo given, since AllItem is false.
                        strReq = String.Format("<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ActiveJobCheck>{1}</ActiveJobCheck><AllItem>{2}</AllItem><KeyNo>{3}</KeyNo></AppReqDeleteProgramKey>", m_AuthKey, "true", "false", pg.KeyNo)
                    Else
                        strReq = String.Format("<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>{2}</AllItem><KeyNo>{3}</KeyNo></AppReqDeleteProgramKey>", m_AuthKey, m_LockKey, "false", pg.KeyNo)
                    End If
                    myLogger.XmlLog("DeleteProgramKey_In", strReq)
                    strRes = m_Req.Request("AppReqDeleteProgramKey", idmVal, TIMEOUT_SHORT, strReq)
                    myLogger.XmlLog("DeleteProgramKey_Out", strRes)
                    m_Response = strRes
                    If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                        successCount = successCount + 1

                        log("DeleteProgramKey", True, New String() {pg.KeyNo})
                    Else
                        ' Any rejection reads the fault and ends the run; keys before it are
                        ' already deleted.
                        m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                        GetOpenApiError()

                        log("DeleteProgramKey", False, New String() {pg.KeyNo})
                        Return False
                    End If

                    currentObjCount = currentObjCount + 1
                Loop

                Return True
            Catch ex As Exception
                ' Exceptions are logged as "Exception" and end the run with False.
                log("DeleteProgramKey", False, New String() {"Exception"})
                Return False
            Finally

            End Try

        End Function

#End Region


    End Class

End Namespace
