' Sends address-book changes to a device as XML request strings: it appends abbreviations one at a
' time, uploads them in bulk as a CSV package, updates group entries, and deletes abbreviations,
' groups, program keys and S/MIME settings, either one by one or all at once. Every method first
' checks a device-support flag and returns True without sending anything when the feature is
' unsupported. Each request embeds the shared m_AuthKey and m_LockKey and goes through
' m_Req.Request with the same two integer arguments, 0 and 1000. Each reply overwrites m_Response.
' A non-Ack reply fills m_Fault and calls GetOpenApiError before the failure is logged. The
' per-item methods stop and return False at the first rejected item, except
' WriteGroupAbbrForUpdate, which logs the rejection and carries on.
Option Strict On

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataConvertV67.Fcode
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ExtractConfig
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence.Registration.License
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Scan
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Security
Namespace SdkLibV67.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region " Attributes "



#End Region

#Region " Methods "
        ''' <summary>
        ''' Device.Address.Abbr . 汎用 . 追加 
        ''' </summary>
        ''' <param name="abbrList"></param>
        ''' <returns>処理結果</returns>
        Public Function WriteAbbrForAppend(ByVal abbrList As CAbbrCollection) As Boolean
            ' With no abbreviation support on the device, True is returned so the caller treats
            ' the call as having nothing to do rather than as a failure.
            If (Not isSupportAbbr()) Then
                Return True
            End If

            ' Throttle settings: each time the count of sent items reaches a multiple of 20, the
            ' thread pauses 700 ms before sending. For example, 45 sent items give pauses before
            ' the 20th and the 40th, so two pauses in total.
            Const SLEEP_TIME As Integer = 700
            Const REPEAT_NUM As Integer = 20


            ' These two values are passed unchanged as the second and third arguments of every
            ' Request call in this method.
            Dim startNo As Integer = 0
            Dim endNo As Integer = 1000
            ' Auto=true and OverWrite=false go into CreateCondition. Boolean.ToString yields
            ' "True"/"False", so ToLower is needed to get the lowercase "true"/"false" the XML
            ' carries.
            Dim nAuto As Boolean = True
            Dim nOverWrite As Boolean = False

            Dim registCount As Integer = 0
            Dim nLoopCount As Integer = 0


            Try
                ' An empty collection skips the loop and returns True. A Nothing abbrList throws
                ' on Count, which the outer Catch turns into False.
                For index As Integer = 0 To abbrList.Count - 1
                    'Abbr情報を取得
                    Dim abbrData As CAbbr = abbrList.Item(index)
                    '登録・更新するもの
                    If abbrData.EditFlag = CEnumDefine.EEditFlag.Appended Then

                        'SendmodeがSupportされているかチェック。Supportしてない場合は登録対象外
                        If Me.isSupportedSendMode(abbrData) Then
                            ' The counter only advances for items that are actually sent (Appended
                            ' and with a supported send mode), so skipped items never trigger the
                            ' pause.
                            nLoopCount += 1
                            If nLoopCount Mod REPEAT_NUM = 0 Then
                                System.Threading.Thread.Sleep(SLEEP_TIME)
                            End If
                            ' AbbrNo is reset to "0" before the message is built. On an Ack it is
                            ' replaced by the number parsed from the reply; on a rejection it
                            ' stays "0".
                            abbrData.AbbrNo = "0"

                            'SetAbbrを送る
                            Dim setAbbrMessage As String = CMessageUtility.GetAbbrMessageForMaintenanceAppend(abbrData, m_MessageNamespace)

                            ' ArraySize is always 1 because each request carries exactly one
                            ' entry, built just above by GetAbbrMessageForMaintenanceAppend.
                            Dim sendMessage As String = String.Format("<AppReqSetAbbrList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey><AbbrList><ArraySize>{4}</ArraySize>{5}</AbbrList></AppReqSetAbbrList>", m_AuthKey, nAuto.ToString.ToLower, nOverWrite.ToString.ToLower, m_LockKey, 1, setAbbrMessage)

                            myLogger.XmlLog("WriteAbbrForAppend_In", sendMessage)
                            Dim retMessage As String = m_Req.Request("AppReqSetAbbrList", startNo, endNo, sendMessage)

                            myLogger.XmlLog("WriteAbbrForAppend_Out", retMessage)
                            ' m_Response is overwritten per item, so after the loop it holds only
                            ' the reply to the last sent entry.
                            Me.m_Response = retMessage

                            ' On an Ack the device-assigned number is written back into the
                            ' caller's CAbbr object. DeleteAbbr later relies on AbbrNo to address
                            ' the entry.
                            If (CMessageUtility.IsAck(retMessage, m_MessageNamespace)) Then
                                registCount += 1
                                Me.log("RegistAbbr", True, abbrData.Name)
                                abbrData.AbbrNo = CMessageUtility.GetAbbrNo(retMessage, m_MessageNamespace)
                            Else
                                ' Fault extraction is wrapped in its own Try, so a reply that
                                ' cannot be parsed as a fault still reaches the failure log and
                                ' Return False instead of escaping to the outer Catch.
                                Try
                                    m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                                    Me.GetOpenApiError()
                                Catch Ex As Exception

                                End Try

                                Dim worker As String = ""
                                If m_Fault IsNot Nothing Then
                                    worker = m_Fault.detail.Result.ErrorDetails
                                End If
                                Me.log("RegistAbbr", False, abbrData.Name)

                                ' The first rejection stops the loop. Entries sent before it
                                ' remain registered on the device and keep their new AbbrNo; later
                                ' entries are never sent.
                                Return False
                            End If
                        Else
                            ' An Appended entry whose send mode is unsupported is not sent, yet it
                            ' is logged as a success, so the caller sees no error for it.
                            Me.log("RegistAbbr", True, abbrData.Name)
                        End If

                    End If
                Next
                Return True
            Catch ex As Exception
                ' Any exception, including one from a Nothing list or from logging, ends the whole
                ' batch with False and nothing is logged.
                Return False
            Finally
            End Try
        End Function


#Region "Device.Authentication"


#End Region


#Region "Device.Address"

#Region "Abbr"

        ''' <summary>
        ''' Device.Address.Abbr . 汎用 . 一括設定 . パッケージデータ 
        ''' </summary>
        ''' <param name="executedCount"></param>
        ''' <param name="abbrList"></param>
        ''' <returns></returns>
        Public Function WriteAbbrByPackage(ByRef executedCount As Integer, ByVal abbrList As CAbbrCollection, Optional ByVal dProgressValue As Double = 0) As Boolean
            ' Same support gate as the other abbreviation methods: an unsupported device yields
            ' True with no request and no temporary file.
            If (Not isSupportAbbr()) Then
                Return True
            End If

            Dim packageParameter As CAppReqSetPackageData
            Dim startNo As Integer = 0
            Dim endNo As Integer = 1000
            Dim abbrRegisterCount As Integer = 0
            Dim executeCount As Integer = 0
            ' This flag is passed as the last argument of the package Request call, together with
            ' the CSV file name.
            Dim bIsReplaceAll As Boolean = True
            packageParameter = New CAppReqSetPackageData()
            ' Temporary CSV path for the package attachment. The Finally block deletes it on every
            ' exit path, including the early return when there is no data.
            Dim csvFileName As String = getAttachFileName("tmppkga0")
            Dim hasTableAbbr As Hashtable = New Hashtable
            Dim FileHashTable As Hashtable = New Hashtable

            Try
                'OerationInfo
                packageParameter.OperatorInfo.AuthKey = m_AuthKey

                packageParameter.LockKey = m_LockKey
                ' The package is declared as abbreviation data to be added (Operation Add) in CSV
                ' format. These three settings together describe the attached file.
                packageParameter.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr

                'ReportInfo
                packageParameter.ReportInfo.Enable = CReportInfo.EnableEnum.On
                ' ReportInfo carries this host's address and callback port with reporting switched
                ' on.
                packageParameter.ReportInfo.Address = m_MyAddress
                packageParameter.ReportInfo.PortNo = m_CurrentCallbackPort

                'Operation
                packageParameter.Operation = CAppReqSetPackageData.OperationEnum.Add

                'Input FileFormat
                packageParameter.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv

                ' StartFlag is Off.
                packageParameter.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' m_FileID is incremented before serialization so the FileID in the XML matches
                ' the key later used in m_HashTableFileID. Two calls in a row therefore use
                ' consecutive IDs, e.g. 5 then 6.
                m_FileID += 1
                packageParameter.FileID = m_FileID

                ' The XML is serialized before the CSV is written; its content depends only on
                ' packageParameter, not on the CSV.
                Dim sendMessage As String = CXmlSerializeUtility.GetSerializedXml(packageParameter, GetType(CAppReqSetPackageData), m_MessageNamespace)

                'SetAbbr(CSVデータ)を設定
                CMessageUtility.MakeAbbrPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, Me.m_ProductName, csvFileName, abbrList, hasTableAbbr)
                ' MakeAbbrPackageData fills hasTableAbbr while writing the CSV. If it is left
                ' Nothing or empty, no request is sent and True is returned. The incremented
                ' m_FileID is then not registered in m_HashTableFileID.
                If hasTableAbbr Is Nothing OrElse hasTableAbbr.Count = 0 Then
                    Return True
                End If

                'Log Output
                myLogger.XmlLog("WriteAbbrByPackage_In", sendMessage)

                ' The request carries both the serialized XML and the CSV file named by
                ' csvFileName.
                Dim retMessage As String = m_Req.Request("AppReqSetPackageData", startNo, endNo, sendMessage, csvFileName, bIsReplaceAll)

                'Log Output
                myLogger.XmlLog("WriteAbbrByPackage_Out", retMessage)

                '成功判定
                Me.m_Response = retMessage
                ' The table built while writing the CSV is stored under "SetAbbrMsg" and
                ' registered under the current file ID before the Ack check, so it is recorded
                ' even when the device rejects the package.
                FileHashTable.Add("SetAbbrMsg", hasTableAbbr)
                m_HashTableFileID(m_FileID) = FileHashTable
                myLogger.log(csvFileName, "WriteAbbrByPackage_AttachmentFile", "")

                ' Only the Ack/non-Ack outcome of the upload request decides the return value
                ' here.
                If (CMessageUtility.IsAck(retMessage, m_MessageNamespace)) Then
                    Me.log("SetPackageData", True, Me.GetMessageResource("Abbr"))
                Else
                    ' Unlike WriteAbbrForAppend, fault parsing is not guarded here. An exception
                    ' at this point falls through to the outer Catch and returns False without the
                    ' failure log.
                    m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("SetPackageData", False, Me.GetMessageResource("Abbr"))
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' Exceptions from serialization, CSV creation or the request all end as False. The
                ' Finally block still runs.
                Return False
            Finally
                ' executedCount is a ByRef parameter and is always written back from executeCount
                ' here, whatever the outcome.
                executedCount = executeCount

                ' The temporary CSV is removed on every path. A failed delete is swallowed so it
                ' cannot change the method's result.
                If System.IO.File.Exists(csvFileName) Then
                    Try
                        System.IO.File.Delete(csvFileName)
                    Catch exdel As Exception
                    End Try
                End If
            End Try
        End Function

        ''' <summary>
        ''' Device.Address.Abbr . 汎用   . 削除
        ''' </summary>
        ''' <param name="abbrList"></param>
        Public Function DeleteAbbr(ByVal abbrList As CAbbrCollection) As Boolean
            ' Unsupported abbreviation feature: nothing is deleted and True is returned.
            If (Not isSupportAbbr()) Then
                Return True
            End If

            Const STARTNO As Integer = 0
            Const ENDNO As Integer = 1000
            ' AllItem=false with AddressKind "Public" makes each request target only the single
            ' public entry named by AbbrNo.
            Dim nAllItem As Boolean = False
            Dim addressKind As String = "Public"


            Dim abbr As CAbbr
            Dim deleteCount As Integer = 0
            ' The status text is the resource message followed by "position/total". For example,
            ' the third of 10 entries gives the message followed by "3/10".
            Dim deleteMessage As String = CResourceUtility.GetResourceMessage("DeleteAbbrMsg")
            Dim deleteTargetText As String = "/" + CStr(abbrList.Count)
            Try
                For index As Integer = 0 To abbrList.Count - 1
                    ' The progress event fires before each request, so on a failure the last
                    ' status shown names the entry that failed.
                    RaiseEvent NowExcutingStatus(deleteMessage + CStr((index + 1)) + deleteTargetText)

                    ' AbbrNo is taken from the entry as given. It is the number assigned by the
                    ' device, e.g. the one written back by WriteAbbrForAppend.
                    abbr = CType(abbrList.Item(index), CAbbr)

                    Dim sendMessage As String = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>{2}</AllItem><AddressKind>{3}</AddressKind><AbbrNo>{4}</AbbrNo></AppReqDeleteAbbr>", m_AuthKey, m_LockKey, nAllItem.ToString.ToLower, addressKind, abbr.AbbrNo)

                    myLogger.XmlLog("DeleteAbbr_In", sendMessage)
                    Dim retMessage As String = m_Req.Request("AppReqDeleteAbbr", STARTNO, ENDNO, sendMessage)
                    myLogger.XmlLog("DeleteAbbr_Out", retMessage)

                    Me.m_Response = retMessage

                    If (CMessageUtility.IsAck(retMessage, m_MessageNamespace)) Then
                        deleteCount += 1
                        Me.log("DeleteAbbr", True, abbr.AbbrNo)
                    Else
                        m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                        Me.GetOpenApiError()
                        Me.log("DeleteAbbr", False, abbr.AbbrNo)
                        ' The first rejection stops the loop and returns False. Entries already
                        ' deleted stay deleted and later ones are not attempted.
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                ' An exception, e.g. from a Nothing list, returns False without logging.
                Return False
            Finally
            End Try
        End Function


        ''' <summary>
        ''' Device.Address.GroupAbbr . 汎用 . 削除 
        ''' </summary>
        ''' <param name="grpList"></param>
        ''' <returns>処理結果</returns>
        Public Function DeleteGroupAbbr(ByVal grpList As CGroupAbbrCollection) As Boolean
            ' This method checks isSupportAbbr, whereas DeleteGroupAbbrAll and
            ' WriteGroupAbbrForUpdate check isSupportGroupAbbr.
            If (Not isSupportAbbr()) Then
                Return True
            End If
            Const STARTNO As Integer = 0
            Const ENDNO As Integer = 1000
            Dim nAllItem As Boolean = False
            Dim grpData As CGroupAbbr
            Dim deleteCount As Integer = 0
            Dim deleteMessage As String = CResourceUtility.GetResourceMessage("DeleteGroupAbbrMsg")
            Dim deleteTargetText As String = "/" + CStr(grpList.Count)
            Try
                For index As Integer = 0 To grpList.Count - 1
                    RaiseEvent NowExcutingStatus(deleteMessage & CStr(index + 1) & deleteTargetText)
                    grpData = grpList(index)

                    ' AllItem=false and AddressKind=Public are written literally into the
                    ' template. Only the group number varies per request.
                    Dim sendMessage As String = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AddressKind>Public</AddressKind><GroupAbbrNo>{2}</GroupAbbrNo></AppReqDeleteGroupAbbr>", m_AuthKey, m_LockKey, grpData.GroupAbbrNo)
                    myLogger.XmlLog("DeleteGroupAbbr_In", sendMessage)
                    Dim retMessage As String = m_Req.Request("AppReqDeleteGroupAbbr", STARTNO, ENDNO, sendMessage)
                    myLogger.XmlLog("DeleteGroupAbbr_Out", retMessage)
                    Me.m_Response = retMessage
                    If (CMessageUtility.IsAck(retMessage, m_MessageNamespace)) Then
                        deleteCount += 1
                        Me.log("DeleteGroupAbbr", True, grpData.GroupAbbrNo)
                    Else
                        Me.m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                        Me.GetOpenApiError()
                        Me.log("DeleteGroupAbbr", False, grpData.GroupAbbrNo)
                        ' Stops at the first rejected group, leaving earlier deletions in place.
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                ' Exceptions are logged as a failure with "Exception" as the detail before
                ' returning False.
                Me.log("DeleteGroupAbbr", False, "Exception")
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Device.Address.ProgramKey . 通常 . 削除
        ''' </summary>
        ''' <param name="pgList"></param>
        Public Function DeleteProgramKey(ByVal pgList As CProgramKeyCollection) As Boolean
            ' This method is gated on program key support.
            If (Not isSupportProgramKey()) Then
                ' Without program-key support the method reports success and sends nothing.
                Return True
            End If
            Const STARTNO As Integer = 0
            Const ENDNO As Integer = 1000
            Dim nAllItem As Boolean = False

            Dim pgData As CProgramKey

            Dim deleteCount As Integer = 0
            Dim deleteMessage As String = CResourceUtility.GetResourceMessage("DeleteProgramKeyMsg")
            Dim deleteTargetText As String = "/" + CStr(pgList.Count)
            Try
                For index As Integer = 0 To pgList.Count - 1
                    RaiseEvent NowExcutingStatus(deleteMessage & CStr(index + 1) & deleteTargetText)
                    pgData = pgList.Item(index)

                    ' RequestItem=ProgramKey and AllItem=false, so each request deletes only the
                    ' key identified by KeyNo.
                    Dim sendMessage As String = String.Format("<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>{2}</AllItem><KeyNo>{3}</KeyNo></AppReqDeleteProgramKey>", m_AuthKey, m_LockKey, nAllItem.ToString.ToLower, pgData.KeyNo)
                    myLogger.XmlLog("DeleteProgramKey_In", sendMessage)
                    Dim retMessage As String = m_Req.Request("AppReqDeleteProgramKey", STARTNO, ENDNO, sendMessage)
                    myLogger.XmlLog("DeleteProgramKey_Out", retMessage)
                    Me.m_Response = retMessage
                    If (CMessageUtility.IsAck(retMessage, m_MessageNamespace)) Then
                        deleteCount += 1
                        Me.log("DeleteProgramKey", True, pgData.KeyNo)
                    Else
                        Me.m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                        Me.GetOpenApiError()
                        Me.log("DeleteProgramKey", False, pgData.KeyNo)
                        ' As in the other per-item deletes, the first rejection aborts the rest of
                        ' the list.
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                Me.log("DeleteProgramKey", False, "Exception")
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Device.Address.AbbrSMime . 通常    .  削除 
        ''' </summary>
        ''' <param name="smimeDataList"></param>
        ''' <returns>処理結果</returns>
        Public Function DeleteAbbrSmime(ByVal smimeDataList As CSMimeSettingList) As Boolean
            ' Four early exits all return True: no abbreviation support, no S/MIME delete support,
            ' a Nothing list, or an empty list. So only a non-empty list on a supporting device
            ' sends requests.
            If (Not isSupportAbbr()) Then
                Return True
            End If
            If (Not isSupportDeleteSmime()) Then
                Return True
            End If
            If smimeDataList Is Nothing Then Return True

            If (smimeDataList.Count = 0) Then
                Return True
            End If

            Const STARTNO As Integer = 0
            Const ENDNO As Integer = 1000
            Dim nAllItem As Boolean = False

            Dim smimeData As CSMimeSetting
            Dim deleteCount As Integer = 0
            Dim deleteMessage As String = CResourceUtility.GetResourceMessage("DeleteSMimeMsg")
            Dim deleteTargetText As String = "/" + CStr(smimeDataList.Count)
            Try
                For index As Integer = 0 To smimeDataList.Count - 1
                    RaiseEvent NowExcutingStatus(deleteMessage & CStr(index + 1) & deleteTargetText)
                    smimeData = smimeDataList(index)
                    ' The progress event is raised with the current m_ProgressValue. This method
                    ' does not change that value, so every item reports the same figure.
                    RaiseProgressEvent(m_ProgressValue)
                    ' Each S/MIME entry is addressed by the pair AddressType and AddressNo. There
                    ' is no AllItem element in this request.
                    Dim sendMessage As String = String.Format("<AppReqDeleteSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo></AppReqDeleteSMime>", m_AuthKey, m_LockKey, smimeData.AddressType, smimeData.AddressNo)
                    myLogger.XmlLog("DeleteAbbrSmime_In", sendMessage)
                    Dim retMessage As String = m_Req.Request("AppReqDeleteSMime", STARTNO, ENDNO, sendMessage)
                    myLogger.XmlLog("DeleteAbbrSmime_Out", retMessage)
                    Me.m_Response = retMessage
                    If (CMessageUtility.IsAck(retMessage, m_MessageNamespace)) Then
                        deleteCount += 1
                        Me.log("Delete_SMIME", True, smimeData.AddressNo)
                    Else
                        Me.m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                        Me.GetOpenApiError()
                        Me.log("Delete_SMIME", False, smimeData.AddressNo)
                        ' The first rejected entry stops the loop with False.
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' The loop variable is cleared on every exit path.
                smimeData = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Device.Address.Abbr . 汎用    . 削除 
        ''' </summary>
        ''' <returns>処理結果</returns>
        Public Function DeleteAbbrAll() As Boolean
            If (Not isSupportAbbr()) Then
                Return True
            End If

            Const STARTNO As Integer = 0
            Const ENDNO As Integer = 1000

            Try
                ' AllItem=true without an AbbrNo asks the device to remove every abbreviation in
                ' one request, instead of the per-entry loop used by DeleteAbbr.
                Dim sendMessage As String = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteAbbr>", m_AuthKey, m_LockKey)
                myLogger.XmlLog("DeleteAbbrAll_In", sendMessage)
                Dim retMessage As String = m_Req.Request("AppReqDeleteAbbr", STARTNO, ENDNO, sendMessage)
                myLogger.XmlLog("DeleteAbbrAll_Out", retMessage)
                Me.m_Response = retMessage
                ' A single Ack or non-Ack decides the whole result. There is no partial outcome to
                ' report.
                If (CMessageUtility.IsAck(retMessage, m_MessageNamespace)) Then
                    Me.log("DeleteAbbrAll", True)
                    Return True
                Else
                    m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("DeleteAbbrAll", False)
                    Return False
                End If
            Catch ex As Exception
                ' Unlike the per-item DeleteAbbr, an exception here is logged as a failed
                ' DeleteAbbrAll before returning False.
                Me.log("DeleteAbbrAll", False)
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Device.Address.GroupAbbr . 汎用 . 削除 
        ''' </summary>
        ''' <returns></returns>
        Public Function DeleteGroupAbbrAll() As Boolean
            ' This one is gated on group-abbreviation support rather than plain abbreviation
            ' support.
            If (Not isSupportGroupAbbr()) Then
                Return True
            End If
            Const STARTNO As Integer = 0
            Const ENDNO As Integer = 1000
            Try
                ' One AllItem=true request removes all group entries at once.
                Dim sendMessage As String = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteGroupAbbr>", m_AuthKey, m_LockKey)
                myLogger.XmlLog("DeleteGroupAbbrAll_In", sendMessage)
                Dim retMessage As String = m_Req.Request("AppReqDeleteGroupAbbr", STARTNO, ENDNO, sendMessage)
                myLogger.XmlLog("DeleteGroupAbbrAll_Out", retMessage)
                Me.m_Response = retMessage
                If (CMessageUtility.IsAck(retMessage, m_MessageNamespace)) Then
                    Me.log("DeleteGroupAbbrAll", True)
                    Return True
                Else
                    m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("DeleteGroupAbbrAll", False)
                    Return False
                End If
            Catch ex As Exception
                Me.log("DeleteGroupAbbrAll", False)
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Device.Address.ProgramKey . 通常 . 削除
        ''' </summary>
        ''' <returns></returns>
        Public Function DeleteProgramKeyAll() As Boolean
            ' Without program-key support there is nothing to delete and True is returned.
            If (Not isSupportProgramKey()) Then
                Return True
            End If
            Const STARTNO As Integer = 0
            Const ENDNO As Integer = 1000
            Try
                ' RequestItem=ProgramKey with AllItem=true and no KeyNo clears all program keys in
                ' one call.
                Dim sendMessage As String = String.Format("<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteProgramKey>", m_AuthKey, m_LockKey)
                myLogger.XmlLog("DeleteProgramKeyAll_In", sendMessage)
                Dim retMessage As String = m_Req.Request("AppReqDeleteProgramKey", STARTNO, ENDNO, sendMessage)
                myLogger.XmlLog("DeleteProgramKeyAll_Out", retMessage)
                Me.m_Response = retMessage
                If (CMessageUtility.IsAck(retMessage, m_MessageNamespace)) Then
                    Me.log("DeleteProgramKeyAll", True)
                    Return True
                Else
                    m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("DeleteProgramKeyAll", False)
                    Return False
                End If
            Catch ex As Exception
                Me.log("DeleteProgramKeyAll", False)
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Device.Address.GroupAbbr . 汎用 . 更新 . 通常 
        ''' </summary>
        ''' <param name="grpList"></param>
        ''' <returns>処理結果</returns>
        Public Function WriteGroupAbbrForUpdate(ByVal grpList As CGroupAbbrCollection) As Boolean
            ' Gated on group-abbreviation support; an unsupported device yields True with nothing
            ' sent.
            If (Not isSupportGroupAbbr()) Then
                Return True
            End If
            ' This value goes in the same Request argument position as the 1000 used by the other
            ' methods in this file.
            Const TIME_OUT As Integer = 1000
            ' Auto=false with OverWrite=true, the reverse of WriteAbbrForAppend, so the existing
            ' group entry is written over rather than created.
            Dim nAuto As Boolean = False
            Dim nOverWrite As Boolean = True
            Dim grpData As CGroupAbbr
            Dim message As String = ""
            Dim registCount As Integer = 0
            Dim updateCount As Integer = 0

            Try
                For index As Integer = 0 To grpList.Count - 1
                    grpData = grpList.Item(index)
                    ' Only groups flagged Modified are sent; all other edit states are skipped
                    ' without logging.
                    If grpData.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        updateCount += 1
                        message = message.Replace("<SendGroup />", "")
                        ' message is rebuilt from scratch for each group, so the Replace on the
                        ' line before acts on the previous group's text, which is then discarded.
                        message = CMessageUtility.GetGroupAbbrMessage(grpData, m_MessageNamespace)
                        ' The group payload is inserted directly at {4}, with no ArraySize
                        ' wrapper, so each request carries one group.
                        Dim headerMessage As String = "<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetGroupAbbr>"
                        Dim sendMessage As String = String.Format(headerMessage, m_AuthKey, nAuto.ToString.ToLower, nOverWrite.ToString.ToLower, m_LockKey, message)
                        myLogger.XmlLog("WriteGroupAbbrForUpdate_In", sendMessage)
                        Dim retMessage As String = m_Req.Request("AppReqSetGroupAbbr", 0, TIME_OUT, sendMessage)
                        myLogger.XmlLog("WriteGroupAbbrForUpdate_Out", retMessage)
                        Me.m_Response = retMessage
                        If (CMessageUtility.IsAck(retMessage, m_MessageNamespace)) Then
                            registCount += 1
                            Me.log("RegistGroupAbbr", True, grpData.Name)
                        Else
                            ' Fault parsing is guarded, so an unparseable reply still reaches the
                            ' failure log below.
                            Try
                                m_Fault = CMessageUtility.GetFault(retMessage, m_MessageNamespace)
                                Me.GetOpenApiError()
                            Catch Ex As Exception

                            End Try

                            Dim worker As String = ""
                            If m_Fault IsNot Nothing Then
                                worker = m_Fault.detail.Result.ErrorDetails
                            End If
                            ' A rejected group is logged but does not stop the loop. The remaining
                            ' modified groups are still sent.
                            Me.log("RegistGroupAbbr", False, grpData.Name)
                        End If
                    End If
                Next
                ' True is returned even if some groups were rejected. Only an exception yields
                ' False, and callers must read the log to find individual failures.
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' The loop variable is cleared on every exit path.
                grpData = Nothing
            End Try
        End Function


#End Region

#End Region

#End Region
    End Class
End Namespace
