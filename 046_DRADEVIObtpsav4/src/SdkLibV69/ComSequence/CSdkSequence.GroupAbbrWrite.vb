' Sends address-book maintenance requests to the device through m_Req.Request. It deletes S/MIME
' settings one by one, bulk-deletes abbreviated entries, group entries and program keys, and
' registers group entries and program keys one per request. It can also upload group entries as a
' CSV package. Each method builds an XML request, either with String.Format or by serializing a
' CAppReqSetPackageData, then logs it, sends it, keeps the reply in m_Response and tests it with
' CMessageUtility.IsAck; on a non-ack it stores the fault in m_Fault and calls GetOpenApiError.
' Requests authorize with m_AuthKey plus either ActiveJobCheck or m_LockKey, and every method
' except WriteStartByPackage first checks a support flag and returns True without sending when the
' feature is absent.
Option Strict Off
Option Explicit On
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Namespace SdkLibV69.ComSequence

    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' 短縮宛先を削除します。
        ''' </summary>
        ''' <param name="smimeDataList">smimeDataList</param>
        ''' <param name="bActiveJobChk">[IN/OUT]ActiveJobCheckの使用/不使用(True:使用時、False:LockKeyを使用)</param>
        ''' <returns>処理結果(成功:True 失敗:False)</returns>
        Public Function DeleteAbbrSmime(ByVal smimeDataList As CSMimeSettingList, ByRef bActiveJobChk As Boolean) As Boolean
            '短縮宛先の存在しない機種は処理をスキップする　2014/05/02
            If isSupportAbbr() = False Then
                ' Returning True for an unsupported model means callers see the skip as success,
                ' not as an error.
                Return True
            End If

            'SMIME宛先削除（Version.4.1）非対応の機種は処理をスキップする　2016/11/09
            If isSupportDeleteSmime() = False Then
                ' The second gate is separate, so a model may support abbreviated entries but
                ' still skip S/MIME deletion here.
                Return True
            End If

            ' A Nothing or empty list sends no request and counts as success.
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                Return True
            End If

            Const cApiName = "AppReqDeleteSMime"
            Dim response As String
            Dim strXml As String
            Dim aid As Integer = 0
            Dim fid As Integer
            ' The same literal ScanType and an aid of 0 are passed to Request by every method
            ' here.
            Dim ScanType As Integer = 1000
            Dim result As Boolean
            Dim bRet As Boolean
            Dim DelNums As Integer
            Dim status As String
            result = False
            bRet = True
            DelNums = 0

            Dim smime As CSMimeSetting
            Dim NowExcute As String = CResourceUtility.GetResourceMessage("DeleteSMimeMsg")
            ' The status text is the resource message plus "(index+1)/count"; for three entries it
            ' reads "...1/3", "...2/3", "...3/3".
            Dim Sum As String = "/" + smimeDataList.Count.ToString()

            Try
                For index = 0 To smimeDataList.Count - 1

                    RaiseEvent NowExcutingStatus(NowExcute + (index + 1).ToString() + Sum)

                    smime = smimeDataList.Item(index)
                    ' m_ProgressValue is not changed in this method, so the same progress value is
                    ' raised for each entry.
                    RaiseProgressEvent(m_ProgressValue)

                    ' True sends ActiveJobCheck set to "true" in place of a LockKey element; False
                    ' sends the session's m_LockKey instead.
                    If bActiveJobChk Then
                        strXml = String.Format("<AppReqDeleteSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ActiveJobCheck>{1}</ActiveJobCheck><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo></AppReqDeleteSMime>", m_AuthKey, "true", smime.AddressType, smime.AddressNo)
                    Else
                        strXml = String.Format("<AppReqDeleteSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo></AppReqDeleteSMime>", m_AuthKey, m_LockKey, smime.AddressType, smime.AddressNo)
                    End If


                    myLogger.XmlLog("DeleteAbbrSmime_In", strXml)
                    ' One request is sent per entry, identified by its AddressType and AddressNo.
                    response = m_Req.Request(cApiName, aid, ScanType, strXml)
                    myLogger.XmlLog("DeleteAbbrSmime_Out", response)
                    ' m_Response keeps only the latest reply, so after a failure the caller can
                    ' read the reply that failed.
                    m_Response = response

                    ' DelNums only counts acknowledged deletions.
                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        DelNums += 1
                        log("Delete_SMIME", True, smime.AddressNo)
                    Else
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                        log("Delete_SMIME", False, smime.AddressNo)
                        ' The loop stops at the first non-ack. With five entries where the third
                        ' fails, the first two are already deleted on the device, the fourth and
                        ' fifth are never sent, and the method returns False.
                        Return False
                    End If
                Next
                ' True is reached only when every entry was acknowledged.
                Return True
            Catch ex As Exception
                ' An exception from building, sending or parsing returns False without the log
                ' call the other failure path makes.
                Return False
            Finally
                smime = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Deletes every abbreviated entry in one request by sending AllItem true, and always
        ''' authorizes with m_LockKey, never with ActiveJobCheck.
        ''' </summary>
        Public Function DeleteAbbrAll() As Boolean

            '短縮宛先の存在しない機種は処理をスキップする　2014/05/02
            If isSupportAbbr() = False Then
                Return True
            End If

            Const cApiName = "AppReqDeleteAbbr"
            Dim response As String
            Dim strXml As String
            Dim aid As Integer = 0
            Dim fid As Integer
            Dim ScanType As Integer = 1000
            Dim result As Boolean

            Try
                ' Only the auth key and lock key vary, so the request is the same on every call.
                strXml = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteAbbr>", m_AuthKey, m_LockKey)
                myLogger.XmlLog("DeleteAbbrAll_In", strXml)
                response = m_Req.Request(cApiName, aid, ScanType, strXml)
                myLogger.XmlLog("DeleteAbbrAll_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("DeleteAbbrAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteAbbrAll", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Unlike DeleteAbbrSmime, an exception here is also logged as a failure before
                ' False is returned.
                log("DeleteAbbrAll", False)
                Return False
            Finally
            End Try

        End Function

        ''' <summary>
        ''' Same flow as DeleteAbbrAll, but for group entries, gated by isSupportGroupAbbr and sent
        ''' as AppReqDeleteGroupAbbr.
        ''' </summary>
        Public Function DeleteGroupAbbrAll() As Boolean

            '短縮宛先の存在しない機種は処理をスキップする　2014/05/02
            If isSupportGroupAbbr() = False Then
                Return True
            End If

            Const cApiName = "AppReqDeleteGroupAbbr"
            Dim response As String
            Dim strXml As String
            Dim aid As Integer = 0
            Dim fid As Integer
            Dim ScanType As Integer = 1000
            Dim result As Boolean

            Try
                ' AllItem true clears all group entries in a single request.
                strXml = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteGroupAbbr>", m_AuthKey, m_LockKey)
                myLogger.XmlLog("DeleteGroupAbbrAll_In", strXml)
                response = m_Req.Request(cApiName, aid, ScanType, strXml)
                myLogger.XmlLog("DeleteGroupAbbrAll_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("DeleteGroupAbbrAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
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
        ''' Same flow as DeleteAbbrAll, for program keys, gated by isSupportProgramKey.
        ''' </summary>
        Public Function DeleteProgramKeyAll() As Boolean

            '工程キーの存在しない機種は処理をスキップする	2013/01/22
            If isSupportProgramKey() = False Then
                Return True
            End If

            Const cApiName = "AppReqDeleteProgramKey"
            Dim response As String
            Dim strXml As String
            Dim aid As Integer = 0
            Dim fid As Integer
            Dim ScanType As Integer = 1000
            Dim result As Boolean

            Try
                ' This request also carries a RequestItem element of ProgramKey ahead of
                ' OperatorInfo.
                strXml = String.Format("<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteProgramKey>", m_AuthKey, m_LockKey)
                myLogger.XmlLog("DeleteProgramKeyAll_In", strXml)
                response = m_Req.Request(cApiName, aid, ScanType, strXml)
                myLogger.XmlLog("DeleteProgramKeyAll_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("DeleteProgramKeyAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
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
        ''' グループ短縮宛先を追加します。
        ''' </summary>
        ''' <param name="grpList">grpList</param>
        ''' <returns>処理結果(成功:True 失敗:False)</returns>
        Public Function WriteGroupAbbrForUpdate(ByVal grpList As CGroupAbbrCollection) As Boolean

            ' The group gate is shared with RegistGroupAbbr and WriteGroupAbbrByPackage.
            If isSupportGroupAbbr() = False Then
                Return True
            End If

            Const cApiName = "AppReqSetGroupAbbr"
            Dim response As String
            Dim strXml As String
            Dim aid As Integer = 0
            Dim fid As Integer
            Dim ScanType As Integer = 1000
            Dim result As Boolean
            Dim auto As Boolean = False
            ' Auto false and OverWrite true are written with ToString().ToLower(), since
            ' Boolean.ToString gives "True" or "False" and the request uses lower case.
            Dim overwrite As Boolean = True
            Dim grp As CGroupAbbr
            Dim grpStr As String = ""
            Dim RegNums As Integer = 0
            Dim Amount As Integer = 0
            Dim ErrorMessage As String

            Try
                For i = 0 To grpList.Count - 1
                    grp = grpList.Item(i)
                    ' Only entries whose EditFlag is Modified are sent; all others are passed over
                    ' without a request.
                    If grp.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        Amount += 1
                        grpStr = grpStr.Replace("<SendGroup />", "")
                        ' The element built here for the entry becomes placeholder {3} of the
                        ' request.
                        grpStr = CMessageUtility.GetGroupAbbrMessage(grp, m_MessageNamespace)
                        ' This request carries neither a LockKey nor an ActiveJobCheck element,
                        ' unlike RegistGroupAbbr.
                        strXml = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>{3}</AppReqSetGroupAbbr>", m_AuthKey, auto.ToString().ToLower(), overwrite.ToString().ToLower(), grpStr)

                        myLogger.XmlLog("WriteGroupAbbrForUpdate_In", strXml)
                        response = m_Req.Request(cApiName, aid, ScanType, strXml)
                        myLogger.XmlLog("WriteGroupAbbrForUpdate_Out", response)
                        m_Response = response

                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            RegNums += 1
                            log("RegistGroupAbbr", True, grp.Name)
                        Else
                            ' Fault parsing sits in its own Try so that a reply that cannot be
                            ' parsed as a fault does not end the loop.
                            Try
                                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            ErrorMessage = ""
                            If m_Fault IsNot Nothing Then
                                ErrorMessage = m_Fault.detail.Result.ErrorDetails
                            End If
                            ' A rejected entry is logged by name and the loop goes on to the next
                            ' entry.
                            log("RegistGroupAbbr", False, grp.Name)
                        End If
                    End If

                Next
                ' True is returned even when some entries were rejected; only an exception leads
                ' to False.
                Return True
            Catch ex As Exception
                Return False
            Finally
                grp = Nothing
            End Try

        End Function

        ''' <summary>
        ''' グループ短縮宛先を追加します。
        ''' </summary>
        ''' <param name="grpList">グループ短縮宛先コレクション</param>
        ''' <param name="bActiveJobChk">[IN/OUT]ActiveJobCheckの使用/不使用(True:使用時、False:LockKeyを使用)</param>
        ''' <returns>処理結果(成功:True 失敗:False)</returns>
        Public Function RegistGroupAbbr(ByVal grpList As CGroupAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean

            ' Unlike WriteGroupAbbrForUpdate, this sends every entry whatever its EditFlag, and it
            ' stops at the first rejection.
            If isSupportGroupAbbr() = False Then
                Return True
            End If

            Const cApiName = "AppReqSetGroupAbbr"
            Dim response As String
            Dim strXml As String
            Dim aid As Integer = 0
            Dim fid As Integer
            Dim ScanType As Integer = 1000
            Dim result As Boolean
            Dim auto As Boolean = False
            Dim overwrite As Boolean = True
            Dim RegNums As Integer = 0
            Dim Amount As Integer = 0
            Dim ErrorMessage As String
            Dim grp As CGroupAbbr
            Dim RegisterNumbers As String
            Dim NowExcute As String = CResourceUtility.GetResourceMessage("SetGroupAbbrMsg")
            ' The denominator for the status text comes from the full list count, because every
            ' entry is sent.
            Dim Sum As String = "/" + grpList.Count.ToString()


            Try
                For i = 0 To grpList.Count - 1
                    RaiseEvent NowExcutingStatus(NowExcute + (i + 1).ToString() + Sum)
                    grp = grpList.Item(i)
                    Amount += 1
                    ' The group element from GetGroupAbbrMessage is placed after the lock element,
                    ' as placeholder {4}.
                    RegisterNumbers = CMessageUtility.GetGroupAbbrMessage(grp, m_MessageNamespace)

                    If bActiveJobChk Then
                        ' The ActiveJobCheck and LockKey branches differ only in which of these
                        ' two elements sits between CreateCondition and the group element.
                        strXml = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck>{4}</AppReqSetGroupAbbr>", m_AuthKey, auto.ToString().ToLower(), overwrite.ToString().ToLower(), "true", RegisterNumbers)
                    Else
                        strXml = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetGroupAbbr>", m_AuthKey, auto.ToString().ToLower(), overwrite.ToString().ToLower(), m_LockKey, RegisterNumbers)
                    End If

                    myLogger.XmlLog("RegistGroupAbbr_In", strXml)
                    response = m_Req.Request(cApiName, aid, ScanType, strXml)
                    myLogger.XmlLog("RegistGroupAbbr_Out", response)
                    m_Response = response

                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        RegNums += 1
                        log("RegistGroupAbbr", True, grp.Name)
                    Else
                        Try
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        ErrorMessage = ""
                        If m_Fault IsNot Nothing Then
                            ErrorMessage = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("RegistGroupAbbr", False, grp.Name)
                        ' Entries before the failing one stay registered, and later ones are not
                        ' sent.
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            Finally
                grp = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Uploads the group entries of m_targetDevice as an attached CSV package with StartFlag
        ''' Off; WriteStartByPackage sends the request with StartFlag On.
        ''' </summary>
        Public Function WriteGroupAbbrByPackage(ByVal bActiveJobChk As Boolean) As Boolean

            If isSupportGroupAbbr() = False Then
                Return True
            End If

            Const cApiName = "AppReqSetPackageData"
            Dim response As String
            Dim strXml As String
            Dim aid As Integer = 0
            Dim fid As Integer
            Dim ScanType As Integer = 1000
            Dim result As Boolean
            Dim sFileName As String
            Dim cFileID As Integer
            Dim bExcetuAsync As Boolean
            Dim pkgInfo As CAppReqSetPackageData
            Dim hashTableParameter As Hashtable
            fid = 0
            cFileID = 0
            bExcetuAsync = True
            pkgInfo = New CAppReqSetPackageData()
            ' The attachment path is built from a fixed prefix, and the file is deleted in Finally
            ' on every exit path.
            sFileName = Me.getAttachFileName("tmppkgg0")
            Dim hashTableFileID As New Hashtable
            Dim hashTableAllFile As New Hashtable
            Try
                With pkgInfo

                    '認証鍵
                    .OperatorInfo.AuthKey = m_AuthKey
                    'ロック認証
                    If bActiveJobChk Then
                        ' With ActiveJobCheck the lock key is set to Nothing; otherwise the
                        ' session lock key is sent and ActiveJobCheck is False.
                        .LockKey = Nothing
                        .ActiveJobCheck = True
                    Else
                        .LockKey = m_LockKey
                        .ActiveJobCheck = False
                    End If
                    '項目設定
                    .RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr

                    '通知情報設定
                    .ReportInfo.Enable = CReportInfo.EnableEnum.On
                    ' Reporting is enabled, and the device is given this host's address and
                    ' callback port for its reports.
                    .ReportInfo.Address = m_MyAddress
                    .ReportInfo.PortNo = m_CurrentCallbackPort
                    '操作状態
                    .Operation = CAppReqSetPackageData.OperationEnum.Add
                    '取込ファイル形式
                    .FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                    '取り込み開始フラグ
                    .StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                    '添付ファイルID
                    m_FileID = m_FileID + 1
                    ' m_FileID is raised before use, so each upload gets a new id. If m_FileID was
                    ' 2, this request carries 3, and m_HashTableFileID(3) receives the file table
                    ' below.
                    .FileID = m_FileID

                End With

                ' The request XML is serialized before the package data is built, so it does not
                ' depend on the entries.
                strXml = CXmlSerializeUtility.GetSerializedXml(pkgInfo, GetType(CAppReqSetPackageData), m_MessageNamespace)
                'メッセージ設定
                'Hashtableにデータを取り込む
                CMessageUtility.MakeGroupAbbrPackageData(CType(m_OapVersion, DataModels.Version).Major.ToString(), CType(m_OapVersion, DataModels.Version).Minor.ToString(), m_ProductName, sFileName, m_targetDevice.DeviceData.Address.GroupAbbrCollection, hashTableFileID)

                ' If building the package put nothing into hashTableFileID, nothing is sent and
                ' True is returned; Finally still removes the temp file.
                If hashTableFileID Is Nothing OrElse hashTableFileID.Count = 0 Then
                    Return True
                End If

                myLogger.XmlLog("WriteGroupAbbrByPackage_In", strXml)
                ' This overload also sends the attachment at sFileName, with the async flag set to
                ' True.
                response = m_Req.Request(cApiName, aid, ScanType, strXml, sFileName, bExcetuAsync)
                myLogger.XmlLog("WriteGroupAbbrByPackage_Out", response)
                m_Response = response

                ' Only the attachment's file name is logged, not its content.
                myLogger.log(sFileName, "WriteGroupAbbrByPackage_AttachmentFile", "")

                '取り込み対象の添付ファイル名とファイルID
                'Hashtableの中にHashtableを入れる
                hashTableAllFile.Add("SetGroupAbbrMsg", hashTableFileID)

                '添付ファイル用FileIDの追加保存
                m_HashTableFileID(m_FileID) = hashTableAllFile

                ' The file-id table is stored in m_HashTableFileID before the ack test, so it
                ' stays recorded even when the device rejects the package.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("GroupAbbr"))
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("GroupAbbr"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' The temp file is deleted on success, on failure, on exception and on the early
                ' return for an empty package alike.
                If System.IO.File.Exists(sFileName) Then
                    System.IO.File.Delete(sFileName)
                End If
            End Try

        End Function

        ''' <summary>
        ''' Sends the package request with StartFlag On and FileID FILEID_LAST. It has no support
        ''' gate, so it sends even on models whose group-entry methods skip.
        ''' </summary>
        Public Function WriteStartByPackage(ByVal bActiveJobChk As Boolean) As Boolean

            Const cApiName = "AppReqSetPackageData"
            Dim response As String
            Dim strXml As String
            Dim aid As Integer = 0
            Dim fid As Integer
            Dim ScanType As Integer = 1000
            Dim result As Boolean
            Dim sFileName As String
            Dim cFileID As Integer
            Dim bExcetuAsync As Boolean
            Dim pkgInfo As CAppReqSetPackageData
            Dim ErrorMessage As String
            fid = 0
            cFileID = 0
            bExcetuAsync = True
            pkgInfo = New CAppReqSetPackageData()
            ' It uses its own temp-file prefix, separate from WriteGroupAbbrByPackage, and deletes
            ' that file in Finally.
            sFileName = Me.getAttachFileName("tmppkgs0")
            Dim NowExcuting As String = CResourceUtility.GetResourceMessage("SetPackageDataStartWrite")
            Dim hashTableParameter As Hashtable = Nothing

            Try
                With pkgInfo

                    '認証鍵
                    .OperatorInfo.AuthKey = m_AuthKey
                    'ロック認証
                    If bActiveJobChk Then
                        ' Lock handling is the same as in WriteGroupAbbrByPackage: either
                        ' ActiveJobCheck with no lock key, or the session lock key.
                        .LockKey = Nothing
                        .ActiveJobCheck = True
                    Else
                        .LockKey = m_LockKey
                        .ActiveJobCheck = False
                    End If
                    '項目設定
                    .RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr

                    '通知情報設定
                    .ReportInfo.Enable = CReportInfo.EnableEnum.On
                    .ReportInfo.Address = m_MyAddress
                    .ReportInfo.PortNo = m_CurrentCallbackPort
                    '操作状態
                    .Operation = CAppReqSetPackageData.OperationEnum.Add
                    '取込ファイル形式
                    .FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                    '取り込み開始フラグ
                    .StartFlag = CAppReqSetPackageData.StartFlagEnum.On
                    '添付ファイルID
                    .FileID = FILEID_LAST

                End With

                strXml = CXmlSerializeUtility.GetSerializedXml(pkgInfo, GetType(CAppReqSetPackageData), m_MessageNamespace)
                'メッセージ設定
                CMessageUtility.MakeGroupAbbrPackageData(CType(m_OapVersion, DataModels.Version).Major.ToString(), CType(m_OapVersion, DataModels.Version).Minor.ToString(), m_ProductName, sFileName, New CGroupAbbrCollection, hashTableParameter)

                ' The attachment for this request is built from a new, empty CGroupAbbrCollection
                ' with a Nothing parameter table, and m_FileID and m_HashTableFileID are left
                ' unchanged.
                RaiseEvent NowExcutingStatus(NowExcuting)
                myLogger.XmlLog("WriteStartByPackage_In", strXml)
                response = m_Req.Request(cApiName, aid, ScanType, strXml, sFileName, bExcetuAsync)
                myLogger.XmlLog("WriteStartByPackage_Out", response)
                m_Response = response

                ' As in the data upload, only the attachment name is logged.
                myLogger.log(sFileName, "WriteStartByPackage_AttachmentFile", "")

                ' Success and failure are logged under SetPackageDataStartWrite, apart from the
                ' GroupAbbr package log.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("SetPackageDataStartWrite", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageDataStartWrite", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' The start request's temp file is removed on every exit path.
                If System.IO.File.Exists(sFileName) Then
                    System.IO.File.Delete(sFileName)
                End If
            End Try

        End Function

        ''' <summary>
        ''' 短縮工程キーを追加します。
        ''' </summary>
        ''' <param name="pgList">短縮工程キーコレクション</param>
        ''' <param name="bActiveJobChk">[IN/OUT]ActiveJobCheckの使用/不使用(True:使用時、False:LockKeyを使用)</param>
        ''' <returns>処理結果(成功:True 失敗:False)</returns>
        Public Function RegistProgramKey(ByVal pgList As CProgramKeyCollection, ByRef bActiveJobChk As Boolean) As Boolean

            '工程キーの存在しない機種は処理をスキップする	2013/01/22
            If isSupportProgramKey() = False Then
                ' Like the other gates, an unsupported model gets True with no request sent.
                Return True
            End If

            ' Evaluated once per call and passed to GetProgramKeyMessage for every key, so all
            ' keys in one call are built the same way.
            Dim IsMacAddress As Boolean = isMactAddress()   ' 当機種がクライアントタイプの場合、MACアドレスタイプの宛先のみ登録可能
            Const cApiName = "AppReqSetProgramKey"
            Dim response As String
            Dim strXml As String
            Dim aid As Integer = 0
            Dim fid As Integer
            Dim ScanType As Integer = 1000
            Dim result As Boolean
            Dim auto As Boolean = False
            Dim overwrite As Boolean = True
            Dim RegNums As Integer = 0
            Dim Amount As Integer = 0
            Dim ErrorMessage As String
            Dim pg As CProgramKey
            Dim RegisterNumbers As String
            Dim NowExcute As String
            Dim Sum As String
            NowExcute = CResourceUtility.GetResourceMessage("SetProgramKeyMsg")
            ' The & operator converts the count, so for four keys Sum is "/4" and the status text
            ' goes from "...1/4" to "...4/4".
            Sum = "/" & pgList.Count

            result = False
            Try
                For i = 0 To pgList.Count - 1
                    RaiseEvent NowExcutingStatus(NowExcute & (i + 1) & Sum)
                    pg = pgList.Item(i)
                    Amount = Amount + 1

                    ' The program-key element becomes placeholder {4}, after the lock element, and
                    ' each key is its own request.
                    RegisterNumbers = CMessageUtility.GetProgramKeyMessage(pg, m_MessageNamespace, IsMacAddress)

                    If bActiveJobChk Then
                        ' Unlike AppReqSetGroupAbbr, this request begins with a RequestItem of
                        ' ProgramKey; the lock element is chosen as in RegistGroupAbbr.
                        strXml = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck>{4}</AppReqSetProgramKey>", m_AuthKey, auto.ToString().ToLower(), overwrite.ToString().ToLower(), "true", RegisterNumbers)
                    Else
                        strXml = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetProgramKey>", m_AuthKey, auto.ToString().ToLower(), overwrite.ToString().ToLower(), m_LockKey, RegisterNumbers)
                    End If

                    myLogger.XmlLog("RegistProgramKey_In", strXml)
                    response = m_Req.Request(cApiName, aid, ScanType, strXml)
                    myLogger.XmlLog("RegistProgramKey_Out", response)
                    m_Response = response

                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        RegNums = RegNums + 1
                        log("RegistProgramKey", True, pg.Name)
                    Else
                        ' A fault reply that cannot be parsed is swallowed here, so the rejection
                        ' is still logged and False is returned.
                        Try
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        ErrorMessage = ""
                        If m_Fault IsNot Nothing Then
                            ErrorMessage = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("RegistProgramKey", False, pg.Name)
                        ' As in RegistGroupAbbr, keys already acknowledged stay on the device, and
                        ' the rest of the list is not sent.
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                ' Exceptions are logged with the literal "Exception" in place of a key name,
                ' because the failing key is not known here.
                log("RegistProgramKey", False, "Exception")
                Return False
            Finally
                pg = Nothing
            End Try

        End Function

    End Class
End Namespace
