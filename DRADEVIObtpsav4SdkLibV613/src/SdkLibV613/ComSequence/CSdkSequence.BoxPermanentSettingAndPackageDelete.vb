' Reads and writes the Box section of the device's permanent settings through XML requests,
' compares the Box setting before and after a change, picks and extracts a WSDL archive by the
' device's system object ID, resolves host names to addresses, and deletes abbreviated-dial,
' group, program-key and S/MIME entries through package-data requests that carry a CSV attachment.
' Every request goes through m_Req with the shared m_AuthKey and m_MessageNamespace, and the raw
' reply is kept in m_Response. A negative reply extracts the fault into m_Fault. Each package
' deletion increments the shared m_FileID, stores the deleted data in m_HashTableFileID under that
' ID, and removes its temporary CSV in a Finally block.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Security.Cryptography

Imports System.Management

Imports DRADEVIO.OpenAPISDK

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent

Namespace SdkLibV613.ComSequence

    Partial Public MustInherit Class CSdkSequence

        'SystemObjectID　Table
        '<HDVC-98>ザンパノ対応　※Minervaにて対応

        ''' <summary>
        ''' BoxPermanentSettingの値、BoxSetting配下全て取得
        ''' </summary>
        ''' <returns>結果</returns>
        Public Function GetBoxPermanentSetting() As Boolean
            Dim sMessageGetDeviceSetting As String
            Dim sResponse As String
            Dim nID As Integer = 0
            ' nID and nSendMode stay zero and go straight into m_Req.Request. The request asks
            ' only for the Box item and is authenticated by m_AuthKey, with no lock key because it
            ' only reads.
            Dim nSendMode As Integer = 0

            '<AppReqGetDevicePermanentSetting>
            '<OperatorInfo>
            '<AuthKey></AuthKey>
            '</OperatorInfo>
            '<RequestItem></RequestItem>
            '</AppReqGetDevicePermanentSetting>
            sMessageGetDeviceSetting = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Box</RequestItem></AppReqGetDevicePermanentSetting>",
                                  m_AuthKey)

            Try

                ' The outgoing and incoming XML are both logged. The raw reply is kept in
                ' m_Response, so a caller can still inspect it after this method returns False.
                myLogger.XmlLog("GetBoxPermanentSetting_In", sMessageGetDeviceSetting)
                sResponse = m_Req.Request("AppReqGetDevicePermanentSetting", nID, nSendMode, sMessageGetDeviceSetting)
                myLogger.XmlLog("GetBoxPermanentSetting_Out", sResponse)
                m_Response = sResponse

                ' On an acknowledged reply the parsed values are written into DeviceDataB02's Box
                ' setting, not into DeviceData, which is the object WriteBoxPermanentSetting reads
                ' from.
                If Utility.CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then

                    If Not Utility.CMessageUtility.SetBoxPermanentSetting(sResponse, m_MessageNamespace,
                                                                           m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box) Then

                        ' A reply that is acknowledged but cannot be parsed returns False without
                        ' setting m_Fault or LastError, so callers cannot tell it apart from a
                        ' parse problem by those fields.
                        Return False
                    End If

                    log("GetBoxPermanentSetting", True)

                Else

                    ' On a negative reply the fault is extracted and GetOpenApiError is called,
                    ' and LastError is set to GETCONFIG. Only this path sets LastError.
                    m_Fault = Utility.CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetBoxPermanentSetting", False)
                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False

                End If

                Return True

            Catch ex As Exception
                ' Any exception, from the transport or from parsing, is logged as a failure and
                ' falls through to Return False. LastError keeps whatever value it had.
                log("GetBoxPermanentSetting", False)
            End Try

            Return False

        End Function


        ''' <summary>
        ''' BoxPermanentSettingの値書込用関数（AddressSettingはAssetから）
        ''' </summary>
        ''' <returns>処理の成否</returns>
        Public Function WriteBoxPermanentSetting() As Boolean

            Dim nID As Integer = 0
            Dim nSendMode As Integer = 0

            ' If no Box setting is loaded there is nothing to send, so the method counts as
            ' successful and no request is made.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box Is Nothing Then
                Return True
            End If

            Try
                'SetDevicePermanentSettingリクエストメッセージ作成
                Dim body As String = Utility.CMessageUtility.GetPermanentSettingBoxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box, m_MessageNamespace)

                Dim m_Message As String
                ' The set request carries m_LockKey as well as the auth key. The body from
                ' GetPermanentSettingBoxMessage is inserted unescaped after LockKey, so it must
                ' already be well-formed XML elements in the message namespace.
                m_Message = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Box</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>",
                                      m_AuthKey, m_LockKey, body)
                myLogger.XmlLog("WriteBoxPermanentSetting_In", m_Message)
                'Set送信
                Dim sResponse As String = m_Req.Request("AppReqSetDevicePermanentSetting", nID, nSendMode, m_Message)
                myLogger.XmlLog("WriteBoxPermanentSetting_Out", sResponse)
                m_Response = sResponse

                '外部IFレスポンス解析
                If Utility.CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    log("WriteBoxPermanentSetting", True)
                Else
                    ' A rejected write records the fault and calls GetOpenApiError but does not
                    ' set LastError, unlike GetBoxPermanentSetting.
                    m_Fault = Utility.CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteBoxPermanentSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions, including failures while building the body, are reported only as a
                ' False result and a failure log entry.
                log("WriteBoxPermanentSetting", False)
                Return False
            End Try


        End Function

        ''' <summary>
        ''' Box設定が変更されているか。
        ''' </summary>
        ''' <returns></returns>
        Protected Function isModifiedBoxPermanentSetting() As Boolean
            ' Both the before and after snapshots must already be loaded. A Nothing boxBefore
            ' makes the Equals call throw instead of returning a result.
            Dim boxBefore As Permanent.CBox = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Box
            Dim boxAfter As Permanent.CBox = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Box

            ' The result depends entirely on CBox.Equals: True means that comparison reports the
            ' two Box settings as different.
            Return Not boxBefore.Equals(boxAfter)
        End Function

        ''' <summary>
        ''' WSDL保存先のパスを取得する
        ''' </summary>
        ''' <returns>結果</returns>
        Protected Function WsdlExtractZip() As Boolean

            '<HDVC-98 追加START>MinervaSBKのSysObjectIDをテーブルに定義
            '<HDVC-149 追加START>ZEUS_SZX01を追加
            '<HDVC-164 追加START>ZeusDRAVATRO_series
            'MH-1 Heliosを追加
            'HID-171 ZuesSを追加
            'VGM Welsadex_seriesを追加
            Dim zuesSList As New ArrayList
            ' Each system-object-ID table is copied into its own ArrayList so that the branch
            ' chain below can test membership with Contains.
            Dim welsadexList As New ArrayList
            Dim heliosList As New ArrayList
            Dim minervaList As New ArrayList
            Dim zeusSZX0List As New ArrayList
            Dim zeusDRAVATROList As New ArrayList
            Dim lorrelorRENNEVOList As New ArrayList
            'WSDLデータの保存先に関係なくKronosS系のSysObjectIDをテーブルに定義
            Dim solrovikSList As New ArrayList
            zuesSList.AddRange(ZuesS1stSysOIDTable)
            welsadexList.AddRange(Welsadex2ndSysOIDTable)
            heliosList.AddRange(HeliosL1stSysOIDTable)
            minervaList.AddRange(MinervaDRAVATRO1stSysOIDTable)
            zeusSZX0List.AddRange(ZeusSZX01stSysOIDTable)
            zeusDRAVATROList.AddRange(ZeusDRAVATRO1stSysOIDTable)
            lorrelorRENNEVOList.AddRange(LorrelorRENNEVO1stSysOIDTable)
            solrovikSList.AddRange(SolrovikSSysOIDTable)

            zuesSList.Sort()
            welsadexList.Sort()
            heliosList.Sort()
            minervaList.Sort()
            zeusSZX0List.Sort()
            zeusDRAVATROList.Sort()
            lorrelorRENNEVOList.Sort()
            solrovikSList.Sort()

            ' Every lookup key is SysObjectId without its last two characters; for example, a
            ' 20-character ID is compared by its first 18. An ID shorter than two characters makes
            ' Substring throw. The branches are tested in order and the first table that matches
            ' wins, so an ID listed in two tables takes the earlier archive.
            Dim zipPath As String
            'System Object IDの一番後ろの２文字を省く
            If lorrelorRENNEVOList.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                ' The Lorrelor table is checked first, so it takes priority over every other
                ' table.
                zipPath = m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_LorrelorRENNEVOPh40.zip"
            ElseIf zeusDRAVATROList.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                zipPath = m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_ZeusDRAVATROPh40.zip"
            ElseIf zeusSZX0List.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                zipPath = m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_ZeusSZX0Ph40.zip"
            ElseIf minervaList.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                zipPath = m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_MnvDRAVATROPh40.zip"
                'MH-1 Heliosを追加
            ElseIf heliosList.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                zipPath = m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_GarladorLPh40.zip"
                'HID-171　ZuesSを追加
            ElseIf zuesSList.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                ' Every archive except the SolrovikS one lives under the IT5Ph40Plugin WSDL
                ' folder.
                zipPath = m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_ZeusSPh40.zip"
            ElseIf solrovikSList.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                'SolrovikSの場合は保存先を別にする(ライセンス別対応）
                zipPath = m_DataFolder & "\Define\LanvoVo\WSDL\wsdl_SolrovikS.zip"
            Else
                'VGM Welsadex_seriesを追加
                welsadexList.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2))
                ' Any ID that matches none of the earlier tables gets this archive. The Contains
                ' call on the line above does not influence the choice.
                zipPath = m_DataFolder & "\Define\IT5Ph40Plugin\WSDL\wsdl_WelsadexPh40.zip"
            End If
            '<HDVC-98 追加END>
            '<HDVC-149 追加END>
            '<HDVC-164 追加END>
            'VGM end

            'wsdlデータの格納先まで設定するのは大変なのでここに書く
            If solrovikSList.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                'SolrovikSの場合は保存先を別にする(ライセンス別対応）
                '格納先のWSDLファイルを解凍する
                Utility.CZipUtility.ExtractZip(zipPath, m_DataFolder & "\Define\LanvoVo\WSDL")
            Else
                ' All archives except SolrovikS unpack into the shared IT5Ph40Plugin WSDL folder.
                ' The SolrovikS test above is repeated so that the target folder matches the archive
                ' chosen earlier.
                Utility.CZipUtility.ExtractZip(zipPath, m_DataFolder & "\Define\IT5Ph40Plugin\WSDL")
            End If

        End Function

        ''' <summary>
        ''' IPアドレスに変換する
        ''' </summary>
        ''' <param name="source">ホスト名(IPアドレス)</param>
        ''' <returns>IPアドレス</returns>
        ''' <remarks></remarks>
        Protected Shared Function toIpAddress(ByVal source As String) As String

            ' Resolves the name through DNS and returns the first address as text. An IP literal,
            ' an unresolvable name, an empty result or any exception gives back the input
            ' unchanged, so callers always receive a usable string.
            Try
                Dim iaddr As System.Net.IPAddress() =
                    System.Net.Dns.GetHostAddresses(source)

                If iaddr Is Nothing Then
                    Return source
                End If
                If iaddr.Length = 0 Then
                    Return source
                End If

                Return iaddr(0).ToString
            Catch ex As Exception

                Return source
            End Try


        End Function

        ''' <summary>
        ''' Devices without abbreviated-dial support are treated as successful and receive no
        ''' request. The CSV, the XML and the FileID bookkeeping are all skipped in that case.
        ''' </summary>
        Public Function DeleteAbbrByPackage(ByRef executedCount As Integer, ByVal bActiveJobChk As Boolean) As Boolean

            If Not isSupportAbbr() Then
                Return True
            End If

            Dim bRet As Boolean = True
            Dim nID As Integer = 0
            ' 1000 is passed as the receive-timeout argument of m_Req.Request. The sibling
            ' deletion methods use the same value.
            Dim nReceiveTimeOut As Integer = 1000
            Dim executeCount As Integer = 0
            Dim totalCount As Integer = 0

            '送信メッセージ生成
            Dim objReq As Utility.Message.CAppReqSetPackageData = New Utility.Message.CAppReqSetPackageData

            '添付ファイル(csvファイル)名の作成
            Dim csvFilePath As String = getAttachFileName("tmppkgad0")

            ' MakeAbbrPackageDataForDelete fills AbbrData with the entries it writes to the CSV.
            ' msgTable then wraps it under a message key so it can be stored per FileID.
            Dim AbbrData As New Hashtable           '絶対Hashtable
            Dim msgTable As New Hashtable    '相対Hashtable

            Try

                '外部IFメッセージBuild
                objReq.OperatorInfo.AuthKey = m_AuthKey
                ' With an active-job check requested, the request sends no lock key and asks the
                ' device to check for running jobs. Otherwise it relies on the lock already held
                ' in m_LockKey.
                If bActiveJobChk Then
                    objReq.LockKey = Nothing
                    objReq.ActiveJobCheck = True
                Else
                    objReq.LockKey = m_LockKey
                    objReq.ActiveJobCheck = False
                End If

                objReq.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.Abbr
                ' Result reporting is switched on with this side's address and current callback
                ' port.
                objReq.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.[On]
                objReq.ReportInfo.Address = m_MyAddress
                objReq.ReportInfo.PortNo = m_CurrentCallbackPort
                objReq.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                objReq.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                objReq.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                ' m_FileID is incremented before serialization so the XML carries the new ID, and
                ' the same ID keys m_HashTableFileID below. An ID is used up even when the method
                ' returns early because there is nothing to delete.
                m_FileID = m_FileID + 1    'FileIDの加算
                objReq.FileID = m_FileID


                '外部IFメッセージXml作成
                Dim sRequestXml As String = Utility.CXmlSerializeUtility.GetSerializedXml(objReq, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

                '差分CSVファイル作成
                Utility.CMessageUtility.MakeAbbrPackageDataForDelete(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, csvFilePath,
                                                            m_targetDevice.DeviceData.Address.AbbrCollection, AbbrData)

                ' If there is nothing to delete, no request is sent and the call succeeds. The
                ' Finally block still removes any CSV that was written.
                If AbbrData Is Nothing OrElse AbbrData.Count = 0 Then
                    Return True
                End If

                myLogger.XmlLog("DeleteAbbrByPackage_In", sRequestXml)

                ' The CSV at csvFilePath is sent with the request as its attachment.
                Dim sResponse As String = m_Req.Request("AppReqSetPackageData", nID, nReceiveTimeOut, sRequestXml, csvFilePath, bRet)

                m_Response = sResponse

                myLogger.XmlLog("DeleteAbbrByPackage_Out", sResponse)
                ' The deleted-entry data is stored under the current FileID before the reply is
                ' checked, so a record exists even when the device rejects the request.
                msgTable.Add("DeleteAbbrMsg", AbbrData)
                m_HashTableFileID(m_FileID) = msgTable
                '添付ファイルの出力 
                myLogger.log(csvFilePath, "DeleteAbbrByPackage_AttachmentFile", "")

                If Utility.CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("Abbr"))
                Else
                    ' On a negative reply the failed entries are first marked in AbbrCollection.
                    ' Only when that marking fails does the method record the fault and return
                    ' False, so a rejection whose failures could be marked still returns True and
                    ' leaves m_Fault untouched.
                    If Not Utility.CMessageUtility.SetWriteFailedStatusForAbbrForPackage(sResponse, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection) Then
                        m_Fault = Utility.CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                        log("DeletePackageData", False, GetMessageResource("Abbr"))
                        Return False
                    End If
                End If

                Return True
            Catch ex As Exception
                ' Exceptions return False without a log entry or a fault. The Finally block still
                ' runs.
                Return False

            Finally
                ' Finally runs on every exit, including the early returns. The temporary CSV is
                ' deleted, and any delete error is swallowed so that cleanup cannot change the
                ' result.
                executedCount = totalCount
                If File.Exists(csvFilePath) Then
                    Try
                        File.Delete(csvFilePath)
                    Catch ex As Exception
                        ''Nop
                    End Try
                End If
            End Try

        End Function

        ''' <summary>
        ''' Follows the same flow as DeleteAbbrByPackage for GroupAbbrCollection, using its own
        ''' temporary-file prefix and the DeleteGroupAbbrMsg key.
        ''' </summary>
        Public Function DeleteGroupAbbrByPackage(ByRef executedCount As Integer, ByVal bActiveJobChk As Boolean) As Boolean

            If Not isSupportGroupAbbr() Then
                Return True
            End If

            Dim bRet As Boolean = True
            Dim nID As Integer = 0
            Dim nReceiveTimeOut As Integer = 1000
            Dim executeCount As Integer = 0
            Dim totalCount As Integer = 0

            '送信メッセージ生成
            Dim objReq As Utility.Message.CAppReqSetPackageData = New Utility.Message.CAppReqSetPackageData

            '添付ファイル(csvファイル)名の作成
            Dim csvFilePath As String = getAttachFileName("tmppkggd0")

            Dim AbbrData As New Hashtable           '絶対Hashtable
            Dim msgTable As New Hashtable    '相対Hashtable

            Try

                '外部IFメッセージBuild
                objReq.OperatorInfo.AuthKey = m_AuthKey
                ' The lock and active-job choice works the same way as in the other package
                ' deletions.
                If bActiveJobChk Then
                    objReq.LockKey = Nothing
                    objReq.ActiveJobCheck = True
                Else
                    objReq.LockKey = m_LockKey
                    objReq.ActiveJobCheck = False
                End If

                objReq.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                objReq.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.[On]
                objReq.ReportInfo.Address = m_MyAddress
                objReq.ReportInfo.PortNo = m_CurrentCallbackPort
                objReq.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                objReq.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                objReq.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                ' This method consumes the next FileID from the counter shared with the other
                ' package methods.
                m_FileID = m_FileID + 1    'FileIDの加算
                objReq.FileID = m_FileID

                '外部IFメッセージXml作成
                Dim sRequestXml As String = Utility.CXmlSerializeUtility.GetSerializedXml(objReq, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

                '差分CSVファイル作成
                Utility.CMessageUtility.MakeGroupAbbrPackageDataForDelete(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, csvFilePath,
                                                            m_targetDevice.DeviceData.Address.GroupAbbrCollection, AbbrData)
                ' An empty result from MakeGroupAbbrPackageDataForDelete ends the call
                ' successfully without sending anything.
                If AbbrData Is Nothing OrElse AbbrData.Count = 0 Then
                    Return True
                End If
                myLogger.XmlLog("DeleteGroupAbbrByPackage_In", sRequestXml)

                Dim sResponse As String = m_Req.Request("AppReqSetPackageData", nID, nReceiveTimeOut, sRequestXml, csvFilePath, bRet)

                m_Response = sResponse

                myLogger.XmlLog("DeleteGroupAbbrByPackage_Out", sResponse)
                ' The group data is recorded under the current FileID before the reply is
                ' examined.
                msgTable.Add("DeleteGroupAbbrMsg", AbbrData)
                m_HashTableFileID(m_FileID) = msgTable
                '添付ファイルの出力 
                myLogger.log(csvFilePath, "DeleteGroupAbbrByPackage_AttachmentFile", "")

                If Utility.CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("GroupAbbr"))
                Else
                    ' Unlike the abbreviated-dial deletion, any negative reply fails immediately.
                    ' No per-entry failure status is set, and GetOpenApiError is not called.
                    m_Fault = Utility.CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    log("DeletePackageData", False, GetMessageResource("GroupAbbr"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False

            Finally
                ' The temporary CSV is removed on every exit path, and delete errors are ignored.
                executedCount = totalCount
                If File.Exists(csvFilePath) Then
                    Try
                        File.Delete(csvFilePath)
                    Catch ex As Exception
                        ''Nop
                    End Try
                End If
            End Try

        End Function

        ''' <summary>
        ''' Follows the same package-deletion flow for ProgramKeyCollection, using its own
        ''' temporary-file prefix and the DeleteProgramKeyMsg key.
        ''' </summary>
        Public Function DeleteProgramKeyByPackage(ByRef executedCount As Integer, ByVal bActiveJobChk As Boolean) As Boolean

            If Not isSupportProgramKey() Then
                Return True
            End If

            Dim bRet As Boolean = True
            Dim nID As Integer = 0
            Dim nReceiveTimeOut As Integer = 1000
            Dim executeCount As Integer = 0
            Dim totalCount As Integer = 0

            '送信メッセージ生成
            Dim objReq As Utility.Message.CAppReqSetPackageData = New Utility.Message.CAppReqSetPackageData

            '添付ファイル(csvファイル)名の作成
            Dim csvFilePath As String = getAttachFileName("tmppkgpd0")

            Dim AbbrData As New Hashtable           '絶対Hashtable
            Dim msgTable As New Hashtable    '相対Hashtable

            Try

                '外部IFメッセージBuild
                objReq.OperatorInfo.AuthKey = m_AuthKey
                ' With bActiveJobChk the request carries no lock key. Otherwise m_LockKey must
                ' already hold a valid lock.
                If bActiveJobChk Then
                    objReq.LockKey = Nothing
                    objReq.ActiveJobCheck = True
                Else
                    objReq.LockKey = m_LockKey
                    objReq.ActiveJobCheck = False
                End If

                objReq.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.ProgramKey
                objReq.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.[On]
                objReq.ReportInfo.Address = m_MyAddress
                objReq.ReportInfo.PortNo = m_CurrentCallbackPort
                objReq.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                objReq.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                objReq.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                ' The FileID is advanced before serialization so that the request and the
                ' m_HashTableFileID entry share one ID.
                m_FileID = m_FileID + 1    'FileIDの加算
                objReq.FileID = m_FileID


                '外部IFメッセージXml作成
                Dim sRequestXml As String = Utility.CXmlSerializeUtility.GetSerializedXml(objReq, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

                '差分CSVファイル作成
                Utility.CMessageUtility.MakeProgramPackageDataForDelete(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, csvFilePath,
                                                            m_targetDevice.DeviceData.Address.ProgramKeyCollection, AbbrData)
                ' Program-key deletion is skipped as a success when
                ' MakeProgramPackageDataForDelete yields no entries.
                If AbbrData Is Nothing OrElse AbbrData.Count = 0 Then
                    Return True
                End If
                myLogger.XmlLog("DeleteProgramKeyByPackage_In", sRequestXml)

                Dim sResponse As String = m_Req.Request("AppReqSetPackageData", nID, nReceiveTimeOut, sRequestXml, csvFilePath, bRet)

                m_Response = sResponse

                myLogger.XmlLog("DeleteProgramKeyByPackage_Out", sResponse)
                '添付ファイルの出力 
                myLogger.log(csvFilePath, "DeleteProgramKeyByPackage_AttachmentFile", "")
                ' The mapping is stored after the attachment is logged but still before the reply
                ' is checked, so it exists on both the success and the failure path.
                msgTable.Add("DeleteProgramKeyMsg", AbbrData)
                m_HashTableFileID(m_FileID) = msgTable


                If Utility.CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("ProgramKey"))
                Else
                    ' A negative reply records the fault, calls GetOpenApiError and fails. No
                    ' per-entry status is updated.
                    m_Fault = Utility.CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("ProgramKey"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False

            Finally
                ' The temporary CSV is deleted on every exit path, and delete errors are ignored.
                executedCount = totalCount
                If File.Exists(csvFilePath) Then
                    Try
                        File.Delete(csvFilePath)
                    Catch ex As Exception
                        ''Nop
                    End Try
                End If
            End Try

        End Function

        ''' <summary>
        ''' The entries to delete come from the caller's smimeDataList, not from the device
        ''' collections alone. Unsupported devices and an empty or Nothing list both succeed without
        ''' sending anything.
        ''' </summary>
        Public Function DeleteAbbrSmimeByPackage(ByVal smimeDataList As List(Of Device.Address.Parameter.CSMimeSetting), ByVal bActiveJobChk As Boolean) As Boolean

            If Not isSupportAbbr() Then
                Return True
            End If

            If smimeDataList Is Nothing OrElse
               smimeDataList.Count = 0 Then

                Return True
            End If

            Dim bRet As Boolean = True
            Dim nID As Integer = 0
            Dim nReceiveTimeOut As Integer = 1000
            Dim executeCount As Integer = 0
            Dim totalCount As Integer = 0

            '送信メッセージ生成
            Dim objReq As Utility.Message.CAppReqSetPackageData = New Utility.Message.CAppReqSetPackageData

            '添付ファイル(csvファイル)名の作成
            Dim csvFilePath As String = getAttachFileName("tmppkgsad0")

            Dim AbbrData As New Hashtable           '絶対Hashtable
            Dim msgTable As New Hashtable    '相対Hashtable

            Try

                '外部IFメッセージBuild
                objReq.OperatorInfo.AuthKey = m_AuthKey
                ' The lock and active-job handling matches the other package deletions.
                If bActiveJobChk Then
                    objReq.LockKey = Nothing
                    objReq.ActiveJobCheck = True
                Else
                    objReq.LockKey = m_LockKey
                    objReq.ActiveJobCheck = False
                End If

                ' The AbbrSmime item is sent with a Delete operation and a CSV attachment, like
                ' the other package requests.
                objReq.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.AbbrSmime
                objReq.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.[On]
                objReq.ReportInfo.Address = m_MyAddress
                objReq.ReportInfo.PortNo = m_CurrentCallbackPort
                objReq.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
                objReq.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                objReq.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off

                ' This call also takes the next FileID from the shared counter.
                m_FileID = m_FileID + 1    'FileIDの加算
                objReq.FileID = m_FileID

                '外部IFメッセージXml作成
                Dim sRequestXml As String = Utility.CXmlSerializeUtility.GetSerializedXml(objReq, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

                '差分CSVファイル作成
                Utility.CMessageUtility.MakeAbbrSmimePackageDataForDelete(
                    m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, csvFilePath, smimeDataList,
                    m_targetDevice.DeviceData.Address.AbbrCollection, AbbrData)

                ' There is no check for an empty AbbrData here, so once smimeDataList is non-empty
                ' the request is always sent.
                myLogger.XmlLog("DelteAbbrSmimeByPackage_In", sRequestXml)

                Dim sResponse As String = m_Req.Request("AppReqSetPackageData", nID, nReceiveTimeOut, sRequestXml, csvFilePath, bRet)

                myLogger.XmlLog("DelteAbbrSmimeByPackage_Out", sResponse)
                m_Response = sResponse
                ' The S/MIME data is stored under the current FileID with the DeleteSMimeMsg key
                ' before the reply is checked.
                msgTable.Add("DeleteSMimeMsg", AbbrData)
                m_HashTableFileID(m_FileID) = msgTable
                '添付ファイルの出力 
                myLogger.log(csvFilePath, "DelteAbbrSmimeByPackage_AttachmentFile", "")

                If Utility.CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("AbbrSmime"))
                Else
                    ' A negative reply records the fault, calls GetOpenApiError and returns False.
                    m_Fault = Utility.CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("AbbrSmime"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions return False without a log entry.
                Return False

            Finally
                ' File.Delete here is not wrapped in its own Try, so an IO error during cleanup
                ' leaves the method as an exception instead of its Boolean result. This method has
                ' no executedCount to set.
                If File.Exists(csvFilePath) Then
                    File.Delete(csvFilePath)
                End If
            End Try

        End Function

    End Class
End Namespace
