' Reads and writes the device's Box permanent setting, picks and unpacks a WSDL archive from the
' device's system object ID, resolves host names, and deletes address-book records (Abbr,
' GroupAbbr, ProgramKey, S/MIME) in bulk through AppReqSetPackageData. Every device call goes
' through m_Req.Request with the shared m_AuthKey, and most keep the raw reply in m_Response and,
' on a non-ack, the fault in m_Fault. Each package delete first increments the shared m_FileID,
' sends that ID in the request, and then stores the records it sent in m_HashTableFileID under
' that ID. The delete methods write a temporary attachment file before sending and remove it in
' Finally, whatever the outcome.
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message

Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device

Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.OapException
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace SdkLibV69.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Class Membere"

    'CPlugin.GetAttachHeaderで取得するFileIDとSDK実行中のFileIDは異なる。
    'そのための変換テーブル

#End Region



#Region "Permanent Setting"
    ' Permanent Setting
    Public Function GetBoxPermanentSetting() As Boolean
        ' Reads the Box permanent setting into m_targetDevice.DeviceDataB02 and returns True only
        ' when the device acks and the reply parses; a non-ack also sets LastError to GETCONFIG.
        Dim reqByString As String

        reqByString = String.Format("<AppReqGetDevicePermanentSetting>" _
                                    & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                    & "<RequestItem>Box</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        ' Zero is passed for both the execute ID and the timeout here, while the package deletes
        ' below use a 1000-second timeout.
        Dim executeId As Integer = 0
        Dim timeOutSec As Integer = 0
        Dim result As String

        Try
            myLogger.XmlLog("GetBoxPermanentSetting_In", reqByString)
            result = m_Req.Request("AppReqGetDevicePermanentSetting", executeId, timeOutSec, reqByString)
            myLogger.XmlLog("GetBoxPermanentSetting_Out", result)

            m_Response = result
            ' The raw reply is kept in m_Response first, so the caller can inspect it whether the
            ' device acks or not.
            If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                ' A reply that is acked but cannot be copied into the Box object still counts as
                ' failure, but it is not logged and LastError is left unchanged.
                If CMessageUtility.SetBoxPermanentSetting(result, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box) = False Then
                    Return False
                End If
                log("GetBoxPermanentSetting", True)
            Else
                ' m_Fault must be filled before GetOpenApiError, which reads the fault details
                ' from the shared state.
                m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                GetOpenApiError()
                log("GetBoxPermanentSetting", False)
                Me.LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If
            Return True
        Catch ex As Exception
            ' An exception from the request or the parsing is only logged; LastError and m_Fault
            ' keep whatever values they had before.
            log("GetBoxPermanentSetting", False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sends the Box section of m_targetDevice.DeviceData back to the device; with no Box object
    ''' there is nothing to write, and the call counts as success without contacting the device.
    ''' </summary>
    Public Function WriteBoxPermanentSetting() As Boolean
        Dim executeId As Integer = 0
        Dim timeOutSec As Integer = 0
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box Is Nothing Then
            Return True
        End If
        Try
            ' The Box body is built before the envelope, and the message is inserted as the third
            ' placeholder after the auth key and lock key.
            Dim message As String = CMessageUtility.GetPermanentSettingBoxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box, m_MessageNamespace)

            ' Unlike the read request, this write carries m_LockKey, so the caller must already
            ' hold the device lock.
            Dim reqByString As String = String.Format("<AppReqSetDevicePermanentSetting>" _
                                        & "<RequestItem>Box</RequestItem>" _
                                        & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, message)

            myLogger.XmlLog("WriteBoxPermanentSetting_In", reqByString)
            Dim result As String = m_Req.Request("AppReqSetDevicePermanentSetting", executeId, timeOutSec, reqByString)
            myLogger.XmlLog("WriteBoxPermanentSetting_Out", result)

            m_Response = result
            If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                log("WriteBoxPermanentSetting", True)
            Else
                ' A non-ack sets m_Fault and the OpenAPI error but leaves LastError unchanged,
                ' unlike the read path.
                m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                GetOpenApiError()
                log("WriteBoxPermanentSetting", False)
                Return False
            End If
            Return True

        Catch ex As Exception
            log("WriteBoxPermanentSetting", False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reports whether the Box permanent setting changed between the before and after snapshots.
    ''' The result depends on how CBox defines Equals, and a missing before-Box throws instead of
    ''' returning.
    ''' </summary>
    Protected Function isModifiedBoxPermanentSetting() As Boolean
        Dim before As Device.AdminSetting.Permanent.CBox = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Box
        Dim after As Device.AdminSetting.Permanent.CBox = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Box
        If (Not before.Equals(after)) Then
            Return True
        End If
        Return False
    End Function
#End Region

    ''' <summary>
    ''' Chooses the WSDL zip for the device family from its system object ID and extracts it next to
    ''' itself under m_DataFolder; it returns True as soon as extraction returns, and an unknown ID
    ''' still yields an archive.
    ''' </summary>
    Protected Function WsdlExtractZip() As Boolean

        ' Working copies of the shared ID tables; the later Sort calls reorder only these copies
        ' and do not change the outcome of Contains.
        Dim y1StSysOIDTable As New ArrayList
        Dim y1stSysOIDForZuesTempTable As New ArrayList
        Dim y1st2ndSysOIDTempTable As New ArrayList
        Dim y1stMinervaTempTable As New ArrayList
        Dim y1stZeusSZX0TempTable As New ArrayList
        Dim y1stZeusDRAVATROTempTable As New ArrayList
        Dim y1stLorrelorRENNEVOTempTable As New ArrayList

        y1StSysOIDTable.AddRange(ZuesS1stSysOIDTable)
        y1stSysOIDForZuesTempTable.AddRange(Welsadex2ndSysOIDTable)
        y1st2ndSysOIDTempTable.AddRange(HeliosL1stSysOIDTable)
        y1stMinervaTempTable.AddRange(MinervaDRAVATRO1stSysOIDTable)
        y1stZeusSZX0TempTable.AddRange(ZeusSZX01stSysOIDTable)
        y1stZeusDRAVATROTempTable.AddRange(ZeusDRAVATRO1stSysOIDTable)
        y1stLorrelorRENNEVOTempTable.AddRange(LorrelorRENNEVO1stSysOIDTable)

        y1StSysOIDTable.Sort()
        y1stSysOIDForZuesTempTable.Sort()
        y1st2ndSysOIDTempTable.Sort()
        y1stMinervaTempTable.Sort()
        y1stZeusSZX0TempTable.Sort()
        y1stZeusDRAVATROTempTable.Sort()
        y1stLorrelorRENNEVOTempTable.Sort()

        Dim m_szWsdlZipFile As String

        ' The last two characters of SysObjectId are cut off before lookup, so "A.B.C.7" (length
        ' 7) is matched as "A.B.C". The tables are checked in this order and the first match wins,
        ' so an ID listed in several tables gets the earliest archive; an ID shorter than two
        ' characters makes Substring throw, and this method does not catch it.
        If y1stLorrelorRENNEVOTempTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
            m_szWsdlZipFile = m_DataFolder + "\Define\IT5Ph40Plugin\WSDL\wsdl_LorrelorRENNEVOPh40.zip"
        ElseIf y1stZeusDRAVATROTempTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
            m_szWsdlZipFile = m_DataFolder + "\Define\IT5Ph40Plugin\WSDL\wsdl_ZeusDRAVATROPh40.zip"
        ElseIf y1stZeusSZX0TempTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
            m_szWsdlZipFile = m_DataFolder + "\Define\IT5Ph40Plugin\WSDL\wsdl_ZeusSZX0Ph40.zip"
        ElseIf y1stMinervaTempTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
            m_szWsdlZipFile = m_DataFolder + "\Define\IT5Ph40Plugin\WSDL\wsdl_MnvDRAVATROPh40.zip"
        ElseIf y1st2ndSysOIDTempTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
            m_szWsdlZipFile = m_DataFolder + "\Define\IT5Ph40Plugin\WSDL\wsdl_GarladorLPh40.zip"
        ElseIf y1StSysOIDTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
            m_szWsdlZipFile = m_DataFolder + "\Define\IT5Ph40Plugin\WSDL\wsdl_ZeusSPh40.zip"
        ElseIf y1stSysOIDForZuesTempTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
            m_szWsdlZipFile = m_DataFolder + "\Define\IT5Ph40Plugin\WSDL\wsdl_WelsadexPh40.zip"
        Else
            ' An unknown ID falls back to the Welsadex archive, the same one an explicit Welsadex match
            ' gets.
            m_szWsdlZipFile = m_DataFolder + "\Define\IT5Ph40Plugin\WSDL\wsdl_WelsadexPh40.zip"
        End If

        ' The archive is unpacked into the same WSDL folder it sits in, so each call overwrites or
        ' adds to the files already there.
        CZipUtility.ExtractZip(m_szWsdlZipFile, m_DataFolder + "\Define\IT5Ph40Plugin\WSDL")
        Return True

    End Function


    ''' <summary>
    ''' Resolves a host name to its first DNS address as text, and falls back to the input unchanged
    ''' when resolution fails or returns nothing.
    ''' </summary>
    Protected Shared Function toIpAddress(source As String) As String

        Dim ipAddress As String
        Try
            Dim ips As System.Net.IPAddress()
            ips = System.Net.Dns.GetHostAddresses(source)
            If (ips Is Nothing) OrElse (ips.Length = 0) Then
                Return source
            End If
            ' Only the first address is used, so for a host with IPv4 and IPv6 entries the result
            ' follows the resolver's order.
            ipAddress = ips(0).ToString()
        Catch ex As Exception
            ipAddress = source
        End Try
        Return ipAddress
    End Function

#Region "Delete Package Data"

    ''' <summary>
    ''' Delete Package for Abbr data.
    ''' </summary>
    ''' <param name="executedCount">Delete record count</param>
    ''' <param name="bActiveJobChk"></param>
    ''' <returns>Execution result.</returns>
    ''' <remarks>Failed to acquire will be discarded.</remarks>
    Public Function DeleteAbbrByPackage(ByRef executedCount As Integer, bActiveJobChk As Boolean) As Boolean
        '0.サポートしているかを最初に判定する
        If isSupportAbbr() = False Then
            ' An unsupported item counts as success with zero work; executedCount is not assigned
            ' on this path, so the caller's value stays as it was.
            Return True
        End If

        Dim req As CAppReqSetPackageData
        Dim response As String
        Dim reqByString As String
        Dim executeId As Integer = 0
        ' The package requests allow 1000 seconds, far longer than the permanent-setting calls,
        ' because the device must process a whole attached file.
        Dim timeOutSec As Integer = 1000
        Dim fileId As Integer = 0
        Dim groupId As Integer = 0
        Dim gotoNext As Boolean = True

        Dim attachmentFile As String

        req = New CAppReqSetPackageData

        '添付ファイルを作成
        attachmentFile = getAttachFileName("tmppkgad0")

        Dim requestDataTable As Hashtable = New Hashtable
        Dim tmpResistData As Hashtable = New Hashtable

        Try
            req.OperatorInfo.AuthKey = Me.m_AuthKey

            ' In active-job-check mode the lock key is omitted and the device is asked to check
            ' for running jobs instead; otherwise the held lock key is sent.
            If (bActiveJobChk) Then
                req.LockKey = Nothing
                req.ActiveJobCheck = True
            Else
                req.LockKey = Me.m_LockKey
                req.ActiveJobCheck = False
            End If

            req.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr

            ' Reporting is turned on and aimed at this host's callback address and port, so the
            ' device reports results there.
            req.ReportInfo.Enable = CReportInfo.EnableEnum.On
            req.ReportInfo.Address = m_MyAddress
            req.ReportInfo.PortNo = m_CurrentCallbackPort
            req.Operation = CAppReqSetPackageData.OperationEnum.Delete
            req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            ' The file ID is incremented even when the request is later skipped for lack of
            ' records, so IDs can have gaps; the same value is used below as the key in
            ' m_HashTableFileID.
            m_FileID += 1
            req.FileID = m_FileID

            ' The XML envelope is serialized before the attachment is built; it carries only the
            ' request settings, and the records travel in attachmentFile.
            reqByString = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)

            ' Writes the delete CSV for the Abbr collection into attachmentFile and fills
            ' requestDataTable with the records it covers; the OAP major and minor version and the
            ' product name are passed as text.
            CMessageUtility.MakeAbbrPackageDataForDelete(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, Me.m_ProductName, attachmentFile, Me.m_targetDevice.DeviceData.Address.AbbrCollection, requestDataTable)

            ' With nothing to delete, no request is sent and the call succeeds; Finally then
            ' reports zero and removes any file that was written.
            If requestDataTable Is Nothing OrElse requestDataTable.Count = 0 Then
                Return True
            End If

            myLogger.XmlLog("DeleteAbbrByPackage_In", reqByString)
            response = m_Req.Request("AppReqSetPackageData", executeId, timeOutSec, reqByString, attachmentFile, gotoNext)
            m_Response = response
            myLogger.XmlLog("DeleteAbbrByPackage_Out", response)

            ' The sent records are registered under this call's file ID after the reply arrives,
            ' acked or not, so later callback handling can map the ID back to the records.
            tmpResistData.Add("DeleteAbbrMsg", requestDataTable)
            Me.m_HashTableFileID(Me.m_FileID) = tmpResistData

            myLogger.log(attachmentFile, "DeleteAbbrByPackage_AttachmentFile", "")

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("DeletePackageData", True, (Me.GetMessageResource("Abbr")))
            Else

                ' On a non-ack the Abbr records in the reply are marked as failed; only when that
                ' marking itself fails is the call a failure, so a partial rejection still returns
                ' True.
                If CMessageUtility.SetWriteFailedStatusForAbbrForPackage _
                            (response, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection) = False Then
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    log("DeletePackageData", False, (Me.GetMessageResource("Abbr")))
                    Return False
                End If

            End If
            Return True

        Catch ex As Exception
            Return False
        Finally
            ' executedCount is the number of records prepared, set in Finally so it is reported on
            ' success, non-ack and exception alike; it does not count records the device accepted.
            executedCount = If(requestDataTable Is Nothing, 0, requestDataTable.Count)
            ' すでにtmpファイルが存在する場合、削除する
            If System.IO.File.Exists(attachmentFile) Then
                Try
                    ' A file that cannot be deleted is left behind without error, so cleanup never
                    ' changes the method's result.
                    System.IO.File.Delete(attachmentFile)
                Catch Exception As Exception
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' Delete Package for Group Abbr data.
    ''' </summary>
    ''' <param name="executedCount">Delete record count.</param>
    ''' <returns>Execution result.</returns>
    ''' <remarks>Failed to acquire will be discarded.</remarks>
    Public Function DeleteGroupAbbrByPackage(ByRef executedCount As Integer, bActiveJobChk As Boolean) As Boolean
        '0.サポートしているかを最初に判定する
        If isSupportGroupAbbr() = False Then
            ' Same flow as DeleteAbbrByPackage, applied to the GroupAbbr collection with its own
            ' temporary file prefix.
            Return True
        End If

        Dim req As CAppReqSetPackageData
        Dim response As String
        Dim reqByString As String
        Dim executeId As Integer = 0
        Dim timeOutSec As Integer = 1000
        Dim fileId As Integer = 0
        Dim groupId As Integer = 0
        Dim gotoNext As Boolean = True

        Dim attachmentFile As String

        req = New CAppReqSetPackageData

        '添付ファイルを作成
        attachmentFile = getAttachFileName("tmppkggd0")

        Dim requestDataTable As Hashtable = New Hashtable
        Dim tmpResistData As Hashtable = New Hashtable

        Try
            req.OperatorInfo.AuthKey = Me.m_AuthKey

            If (bActiveJobChk) Then
                req.LockKey = Nothing
                req.ActiveJobCheck = True
            Else
                req.LockKey = Me.m_LockKey
                req.ActiveJobCheck = False
            End If

            ' GroupAbbr selects the group records, and the attachment below is built from
            ' GroupAbbrCollection.
            req.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr

            req.ReportInfo.Enable = CReportInfo.EnableEnum.On
            req.ReportInfo.Address = m_MyAddress
            req.ReportInfo.PortNo = m_CurrentCallbackPort
            req.Operation = CAppReqSetPackageData.OperationEnum.Delete
            req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID += 1
            req.FileID = m_FileID

            reqByString = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)

            CMessageUtility.MakeGroupAbbrPackageDataForDelete(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, Me.m_ProductName, attachmentFile, Me.m_targetDevice.DeviceData.Address.GroupAbbrCollection, requestDataTable)

            If requestDataTable Is Nothing OrElse requestDataTable.Count = 0 Then
                Return True
            End If

            myLogger.XmlLog("DeleteGroupAbbrByPackage_In", reqByString)
            response = m_Req.Request("AppReqSetPackageData", executeId, timeOutSec, reqByString, attachmentFile, gotoNext)
            m_Response = response
            myLogger.XmlLog("DeleteGroupAbbrByPackage_Out", response)

            ' Registered under the key "DeleteGroupAbbrMsg", so callback handling can tell which
            ' kind of delete a file ID belongs to.
            tmpResistData.Add("DeleteGroupAbbrMsg", requestDataTable)
            Me.m_HashTableFileID(Me.m_FileID) = tmpResistData

            myLogger.log(attachmentFile, "DeleteGroupAbbrByPackage_AttachmentFile", "")

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("DeletePackageData", True, (Me.GetMessageResource("GroupAbbr")))
            Else
                ' Here any non-ack is a failure, with no per-record failure marking, and
                ' GetOpenApiError is not called, so only m_Fault is updated.
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                log("DeletePackageData", False, (Me.GetMessageResource("GroupAbbr")))
                Return False
            End If
            Return True

        Catch ex As Exception
            Return False
        Finally
            executedCount = If(requestDataTable Is Nothing, 0, requestDataTable.Count)
            ' すでにtmpファイルが存在する場合、削除する
            If System.IO.File.Exists(attachmentFile) Then
                Try
                    System.IO.File.Delete(attachmentFile)
                Catch Exception As Exception
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' Delete Package for Program Key data.
    ''' </summary>
    ''' <param name="executedCount">Delete record count</param>
    ''' <returns>Execution result.</returns>
    ''' <remarks>Failed to acquire will be discarded.</remarks>
    Public Function DeleteProgramKeyByPackage(ByRef executedCount As Integer, bActiveJobChk As Boolean) As Boolean
        '0.サポートしているかを最初に判定する
        If isSupportProgramKey() = False Then
            ' Same flow as the other deletes, applied to ProgramKeyCollection; on a non-ack it
            ' also fills the OpenAPI error.
            Return True
        End If

        Dim req As CAppReqSetPackageData
        Dim response As String
        Dim reqByString As String
        Dim executeId As Integer = 0
        Dim timeOutSec As Integer = 1000
        Dim fileId As Integer = 0
        Dim groupId As Integer = 0
        Dim gotoNext As Boolean = True

        Dim attachmentFile As String

        req = New CAppReqSetPackageData

        '添付ファイルを作成
        attachmentFile = getAttachFileName("tmppkgpd0")

        Dim requestDataTable As Hashtable = New Hashtable
        Dim tmpResistData As Hashtable = New Hashtable

        Try
            req.OperatorInfo.AuthKey = Me.m_AuthKey

            If (bActiveJobChk) Then
                req.LockKey = Nothing
                req.ActiveJobCheck = True
            Else
                req.LockKey = Me.m_LockKey
                req.ActiveJobCheck = False
            End If

            req.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey

            req.ReportInfo.Enable = CReportInfo.EnableEnum.On
            req.ReportInfo.Address = m_MyAddress
            req.ReportInfo.PortNo = m_CurrentCallbackPort
            req.Operation = CAppReqSetPackageData.OperationEnum.Delete
            req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID += 1
            req.FileID = m_FileID

            reqByString = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)

            ' The builder fills requestDataTable from the program keys; an empty result skips the
            ' request on the next line.
            CMessageUtility.MakeProgramPackageDataForDelete(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, Me.m_ProductName, attachmentFile, Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection, requestDataTable)

            If requestDataTable Is Nothing OrElse requestDataTable.Count = 0 Then
                Return True
            End If

            myLogger.XmlLog("DeleteProgramKeyByPackage_In", reqByString)
            response = m_Req.Request("AppReqSetPackageData", executeId, timeOutSec, reqByString, attachmentFile, gotoNext)
            m_Response = response
            myLogger.XmlLog("DeleteProgramKeyByPackage_Out", response)

            myLogger.log(attachmentFile, "DeleteProgramKeyByPackage_AttachmentFile", "")

            ' The attachment is logged before registration here, but as in the other deletes the
            ' records are stored whether or not the device acked.
            tmpResistData.Add("DeleteProgramKeyMsg", requestDataTable)
            Me.m_HashTableFileID(Me.m_FileID) = tmpResistData

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("DeletePackageData", True, (Me.GetMessageResource("ProgramKey")))
            Else
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                ' GetOpenApiError runs after m_Fault is set, so the derived error matches this
                ' reply.
                GetOpenApiError()
                log("DeletePackageData", False, (Me.GetMessageResource("ProgramKey")))
                Return False
            End If
            Return True

        Catch ex As Exception
            Return False
        Finally
            executedCount = If(requestDataTable Is Nothing, 0, requestDataTable.Count)
            ' すでにtmpファイルが存在する場合、削除する
            If System.IO.File.Exists(attachmentFile) Then
                Try
                    System.IO.File.Delete(attachmentFile)
                Catch Exception As Exception
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' Delete Package for Smime data.
    ''' </summary>
    ''' <param name="smimeDataList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteAbbrSmimeByPackage(ByVal smimeDataList As Device.Address.Parameter.CSMimeSettingList, bActiveJobChk As Boolean) As Boolean
        '0.サポートしているかを最初に判定する
        If isSupportAbbr() = False Then
            ' Unlike the other deletes, the S/MIME delete also succeeds at once on an empty or
            ' missing list, and it reports no count back to the caller.
            Return True
        End If

        If (smimeDataList Is Nothing OrElse smimeDataList.Count = 0) Then
            Return True
        End If

        Dim req As CAppReqSetPackageData
        Dim response As String
        Dim reqByString As String
        Dim executeId As Integer = 0
        Dim timeOutSec As Integer = 1000
        Dim fileId As Integer = 0
        Dim groupId As Integer = 0
        Dim gotoNext As Boolean = True

        Dim attachmentFile As String

        req = New CAppReqSetPackageData

        '添付ファイルを作成
        attachmentFile = getAttachFileName("tmppkgsad0")

        Dim requestDataTable As Hashtable = New Hashtable
        Dim tmpResistData As Hashtable = New Hashtable

        Try
            req.OperatorInfo.AuthKey = Me.m_AuthKey

            If (bActiveJobChk) Then
                req.LockKey = Nothing
                req.ActiveJobCheck = True
            Else
                req.LockKey = Me.m_LockKey
                req.ActiveJobCheck = False
            End If

            ' AbbrSmime requests the deletion of S/MIME data tied to address entries; the
            ' attachment is built from the given list together with the whole Abbr collection.
            req.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime

            req.ReportInfo.Enable = CReportInfo.EnableEnum.On
            req.ReportInfo.Address = m_MyAddress
            req.ReportInfo.PortNo = m_CurrentCallbackPort
            req.Operation = CAppReqSetPackageData.OperationEnum.Delete
            req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID += 1
            req.FileID = m_FileID

            reqByString = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)

            'パラメータはSmimeのデータ、及びAbbrのデータを全てセットすればよい。
            CMessageUtility.MakeAbbrSmimePackageDataForDelete(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, Me.m_ProductName, attachmentFile, smimeDataList, Me.m_targetDevice.DeviceData.Address.AbbrCollection, requestDataTable)

            ' No empty-table check precedes this request, so it is sent whatever the builder put
            ' into requestDataTable.
            myLogger.XmlLog("DelteAbbrSmimeByPackage_In", reqByString)
            response = m_Req.Request("AppReqSetPackageData", executeId, timeOutSec, reqByString, attachmentFile, gotoNext)
            myLogger.XmlLog("DelteAbbrSmimeByPackage_Out", response)

            m_Response = response

            ' Registered under the key "DeleteSMimeMsg" with the current file ID, in the same way
            ' as the other deletes.
            tmpResistData.Add("DeleteSMimeMsg", requestDataTable)
            Me.m_HashTableFileID(Me.m_FileID) = tmpResistData

            myLogger.log(attachmentFile, "DelteAbbrSmimeByPackage_AttachmentFile", "")

            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("DeletePackageData", True, (Me.GetMessageResource("AbbrSmime")))
            Else
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("DeletePackageData", False, (Me.GetMessageResource("AbbrSmime")))
                Return False
            End If
            Return True

        Catch ex As Exception
            Return False
        Finally
            ' すでにtmpファイルが存在する場合、削除する
            If System.IO.File.Exists(attachmentFile) Then
                ' The temporary attachment is deleted here without an inner Try, so an error while
                ' deleting escapes from Finally and replaces the method's normal result.
                System.IO.File.Delete(attachmentFile)
            End If
        End Try
    End Function

#End Region

End Class

End Namespace
