' Reads and writes a device's Box permanent settings through OpenAPI request/response XML. It also
' sends package-data delete requests for address book entries, group dials, program keys and the
' S/MIME settings of address book entries and program keys. Each request follows the same path:
' build the XML, log it, send it through m_Req.Request, log the reply and keep it in m_Response,
' then branch on CMessageUtility.IsAck. On Nack the parsed fault usually lands in m_Fault and the
' method returns False. The package deletes share m_FileID, which each call advances, and
' m_HashTableFileID, where the formatted rows are stored under that ID; each writes a temporary
' attachment file that its Finally block removes.
Option Strict On
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting

Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV71.SdkError
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message

Namespace SdkLibV71.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "Protected Member Variables"

        'パケットデータ用添付ファイル名文字数

        'HashTable FileID
#End Region

        'WSDLを含むZipファイルの解凍必要デバイス一覧

#Region "ボックス"

        ''' <summary>
        ''' Fetches the Box permanent setting and parses it into m_targetDevice.DeviceDataB02's
        ''' admin setting. Returns True only on Ack with a successful parse. On Nack it records the
        ''' fault, calls GetOpenApiError and sets LastError to GETCONFIG before returning False. A
        ''' parse failure or an exception also returns False, but leaves LastError and m_Fault as
        ''' they were.
        ''' </summary>
        Public Function GetBoxPermanentSetting() As Boolean
            'OpenAPIから返されるXML
            Dim responseXml As String

            'リクエスト文字列
            Dim messageBody As String

            '=============================================================================
            '           Openapi設定読込み
            '=============================================================================
            messageBody = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Box</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

            Try
                'OpenAPIにSending
                myLogger.XmlLog("GetBoxPermanentSetting_In", messageBody)
                ' The read request carries only the auth key, with no lock key, and passes 0 for
                ' both numeric arguments.
                responseXml = m_Req.Request("AppReqGetDevicePermanentSetting", 0, 0, messageBody)
                myLogger.XmlLog("GetBoxPermanentSetting_Out", responseXml)

                ' m_Response is overwritten with every reply, Ack or Nack, so after Request
                ' returns it holds this call's raw response.
                m_Response = responseXml

                ' The Box object of DeviceDataB02 is handed to SetBoxPermanentSetting as its
                ' target; a False from the parse ends the method at once, without logging or
                ' setting LastError.
                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    'ResponseがAckだったとき
                    'Boxアプリケーション制御設定部分の読取り
                    If Not CMessageUtility.SetBoxPermanentSetting(responseXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box) Then
                        Return False
                    End If

                    ' Success is logged only after the parse, so a logged True means both the Ack
                    ' and the parse succeeded.
                    Me.log("GetBoxPermanentSetting", True)
                Else
                    'ResponseがNackだったとき
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetBoxPermanentSetting", False)
                    ' Only this Nack branch sets LastError; the exception path below does not
                    ' touch it.
                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If

                Return True
            Catch ex As Exception
                '取得に失敗したとき
                Me.log("GetBoxPermanentSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends the Box permanent setting held in m_targetDevice.DeviceData to the device. A
        ''' Nothing Box means there is nothing to write, so it counts as success and no request is
        ''' made. Unlike the read, the request carries m_LockKey, and a Nack records the fault
        ''' without setting LastError.
        ''' </summary>
        Public Function WriteBoxPermanentSetting() As Boolean
            'OpenAPIから返されるXML
            Dim responseXml As String

            'リクエスト文字列
            Dim messageBody As String

            'Fnumber
            Dim Fnum1, Fnum2 As Integer

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box Is Nothing Then
                Return True
            End If

            Try
                Dim msgBody As String
                ' The Box settings are first turned into an XML fragment, then spliced in after
                ' LockKey as placeholder {2}, so the fragment must fit inside the
                ' AppReqSetDevicePermanentSetting element.
                msgBody = CMessageUtility.GetPermanentSettingBoxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box, m_MessageNamespace)

                'Openapi設定読込み
                messageBody = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Box</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, msgBody)

                'OpenAPIにSending
                myLogger.XmlLog("WriteBoxPermanentSetting_In", messageBody)
                ' Fnum1 and Fnum2 are never assigned in this method, so both go out as 0, the same
                ' values the read request passes.
                responseXml = m_Req.Request("AppReqSetDevicePermanentSetting", Fnum1, Fnum2, messageBody)
                myLogger.XmlLog("WriteBoxPermanentSetting_Out", responseXml)
                ' The reply is stored before the Ack test, so m_Response also holds a Nack reply
                ' for callers to examine.
                m_Response = responseXml
                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    Me.log("WriteBoxPermanentSetting", True)
                Else
                    'ResponseがNackだったとき
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("WriteBoxPermanentSetting", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                '取得に失敗したとき
                Me.log("WriteBoxPermanentSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' m_BeforeDeviceData.PermanentSettingに設定してある情報とm_AfterDeviceDataのPermanentSettingの情報を比較する
        ''' BOXの設定が必要かをチェックする。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isModifiedBoxPermanentSetting() As Boolean
            ' Both snapshots must already be filled: Pre is dereferenced directly, and what counts
            ' as a change is whatever CBox.Equals compares.
            Dim Pre As Permanent.CBox = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Box
            Dim Post As Permanent.CBox = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Box

            ' True means the before and after Box settings differ, so a write is needed; equal
            ' snapshots give False.
            Return Not Pre.Equals(Post)
        End Function

        ''' <summary>
        ''' Unpacks the plugin's WSDL zip into its WSDL folder when the current device's shortened
        ''' sysObjectID appears in DenebRENNEVO1stSysOIDTable. The table is copied into an ArrayList
        ''' first so it can be sorted and searched.
        ''' </summary>
        Protected Function WsdlExtractZip() As Boolean
            '今はDenebMLKを解凍するかどうかのチェックのみに使用。

            'sysObjectIDをArrayListにコピーする。
            Dim list As New ArrayList()
            ' DenebRENNEVO1stSysOIDTable must be filled before this runs, since AddRange throws
            ' ArgumentNullException on Nothing.
            list.AddRange(DenebRENNEVO1stSysOIDTable)

            ' The lookup below drops the last two characters of SysObjectId, so an ID of 12
            ' characters is matched by its first 10. The table must therefore hold IDs in that
            ' shortened form, and an ID shorter than two characters makes Substring throw.
            list.Sort()

            '現在対象としているデバイスがDenebRENNEVO1stであれば、WSDLファイルが更新されている可能性があるので、解凍処理を行う。
            If list.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) = True Then

                'WSDLファイルを解凍
                CZipUtility.ExtractZip(m_DataFolder & "\Define\DenebRENNEVOPh10Plugin\WSDL\wsdl_DenebRENNEVOPh10.zip", m_DataFolder & "\Define\DenebRENNEVOPh10Plugin\WSDL")

            End If

        End Function

#End Region

#Region "Private Member Functions"

        ''' <summary>
        ''' Resolves a host name to the text of the first address DNS returns. When DNS returns
        ''' nothing, or any exception occurs, the input is returned unchanged, so a lookup failure
        ''' never escapes to the caller.
        ''' </summary>
        Protected Shared Function toIpAddress(source As String) As String
            Try
                Dim addresses() As System.Net.IPAddress = Net.Dns.GetHostAddresses(source)
                If addresses Is Nothing OrElse addresses.Length = 0 Then
                    Return source
                End If
                ' Only the first entry is used, so when a host has several addresses, such as an
                ' IPv6 and an IPv4 one, the order DNS returns them in decides the result.
                Return addresses(0).ToString
            Catch ex As Exception
                Return source
            End Try
        End Function

#Region "アドレス帳削除"

#Region "アドレス帳削除"
        ''' <summary>
        ''' Deletes the address book entries in m_targetDevice.DeviceData.Address.AbbrCollection by
        ''' sending a package-data request with the rows attached as a CSV file. It returns True
        ''' without contacting the device when address books are unsupported or no rows are
        ''' formatted. executedCount is set from count in Finally, and count stays 0 throughout this
        ''' method.
        ''' </summary>
        Public Function DeleteAbbrByPackage(ByRef executedCount As Integer, bActiveJobChk As Boolean) As Boolean

            If Not isSupportAbbr() Then
                Return True
            End If

            Dim destXmlFromApp As String
            Dim responseXml As String
            Dim Fnum1, Fnum2 As Integer
            Dim count As Integer
            Dim isAttach As Boolean

            Fnum1 = 0
            Fnum2 = 1000
            count = 0

            isAttach = True

            Dim appReq As New CAppReqSetPackageData


            '一時ファイルパス名を取得
            Dim filePath As String = getAttachFileName("tmppkgad0")

            'ログ用 ファイル添付時のXMLデータ
            Dim formattedDataForDelAbbr As New Hashtable
            Dim appReqSetMessageDic As New Hashtable

            Try

                appReq.OperatorInfo.AuthKey = m_AuthKey
                ' With bActiveJobChk set, the request sends no lock key and sets ActiveJobCheck
                ' instead; otherwise it sends m_LockKey and clears ActiveJobCheck.
                If bActiveJobChk Then
                    appReq.LockKey = Nothing
                    appReq.ActiveJobCheck = True
                Else
                    appReq.LockKey = m_LockKey
                    appReq.ActiveJobCheck = False
                End If
                appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
                ' ReportInfo is switched on and pointed at m_MyAddress and m_CurrentCallbackPort;
                ' if that port value cannot convert, CInt throws, the Catch runs and the method
                ' returns False.
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReq.ReportInfo.Address = m_MyAddress
                appReq.ReportInfo.PortNo = CInt(Me.m_CurrentCallbackPort)
                appReq.Operation = CAppReqSetPackageData.OperationEnum.Delete
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                'next FileID number
                m_FileID += 1
                ' m_FileID is advanced before serialization, so the request and the
                ' m_HashTableFileID entry below share one new ID. The ID is used up even when the
                ' method returns early on empty data: m_FileID 4 becomes 5, and the next call
                ' sends 6.
                appReq.FileID = m_FileID

                'OpenAPIメッセージ生成
                destXmlFromApp = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' Writes the CSV rows to filePath and fills formattedDataForDelAbbr for the log.
                ' The request XML was already serialized above and does not depend on the file
                ' contents.
                CMessageUtility.MakeAbbrPackageDataForDelete(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, filePath, m_targetDevice.DeviceData.Address.AbbrCollection, formattedDataForDelAbbr)
                ' A Nothing or empty table means nothing was formatted, so the method returns True
                ' without sending. Finally still runs and removes any file that was written.
                If formattedDataForDelAbbr Is Nothing Then
                    Return True
                End If
                If formattedDataForDelAbbr.Count = 0 Then
                    Return True
                End If

                '*** ログ用 ファイル添付時のXMLデータ *******************
                myLogger.XmlLog("DeleteAbbrByPackage_In", destXmlFromApp)
                '************************************************************************

                responseXml = m_Req.Request("AppReqSetPackageData", Fnum1, Fnum2, destXmlFromApp, filePath, isAttach)
                m_Response = responseXml
                '*** ログ用 ファイル添付時のXMLデータ *******************
                myLogger.XmlLog("DeleteAbbrByPackage_Out", responseXml)
                ' The rows are stored only after a reply arrives, under key DeleteAbbrMsg and the
                ' FileID sent in the request. Assigning by index replaces any earlier entry with
                ' the same ID instead of throwing.
                appReqSetMessageDic.Add("DeleteAbbrMsg", formattedDataForDelAbbr)
                m_HashTableFileID(m_FileID) = appReqSetMessageDic
                myLogger.log(filePath, "DeleteAbbrByPackage_AttachmentFile", "")
                '************************************************************************
                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    Me.log("DeletePackageData", True, GetMessageResource("Abbr"))
                Else
                    'ResponseがNackだったとき
                    If Not CMessageUtility.SetWriteFailedStatusForAbbrForPackage(responseXml, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection) Then
                        m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                        Me.log("DeletePackageData", False, GetMessageResource("Abbr"))
                        Return False
                    End If
                End If

                Return True

            Catch ex As Exception
                ' An exception returns False without logging or setting m_Fault, so those fields
                ' may still hold the values from a previous call.
                Return False

            Finally
                ' Finally runs on every path, including the early returns, so executedCount is
                ' always assigned and the temporary file is removed even when nothing was sent.
                executedCount = count
                If System.IO.File.Exists(filePath) Then
                    'システムの一時フォルダにある一時ファイルを削除する。
                    Try
                        ' A failed delete is swallowed, so it cannot replace the method's return
                        ' value or raise an exception from Finally.
                        System.IO.File.Delete(filePath)
                    Catch ex As Exception
                        ' 例外をキャッチしてもそのまま処理は継続する
                    End Try
                End If
            End Try

        End Function
#End Region

#Region "グループダイヤル削除"
        ''' <summary>
        ''' Runs the same sequence as the address book delete, but for group dials in
        ''' GroupAbbrCollection, with request item GroupAbbr and file prefix tmppkggd0. Every Nack
        ''' counts as a failure here: there is no per-entry failure marking, and GetOpenApiError is
        ''' not called.
        ''' </summary>
        Public Function DeleteGroupAbbrByPackage(ByRef executedCount As Integer, bActiveJobChk As Boolean) As Boolean

            If Not isSupportGroupAbbr() Then
                Return True
            End If

            Dim destXmlFromApp As String
            Dim responseXml As String
            Dim Fnum1, Fnum2 As Integer
            Dim count As Integer
            Dim isAttach As Boolean

            Fnum1 = 0
            Fnum2 = 1000
            count = 0

            isAttach = True

            Dim appReq As New CAppReqSetPackageData

            '一時ファイルパス名を取得
            Dim filePath As String = getAttachFileName("tmppkggd0")

            'ログ用 ファイル添付時のXMLデータ
            Dim formattedDataForDelGroupAbbr As New Hashtable
            Dim appReqSetMessageDic As New Hashtable

            Try

                appReq.OperatorInfo.AuthKey = m_AuthKey
                If bActiveJobChk Then
                    appReq.LockKey = Nothing
                    appReq.ActiveJobCheck = True
                Else
                    appReq.LockKey = m_LockKey
                    appReq.ActiveJobCheck = False
                End If
                appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReq.ReportInfo.Address = m_MyAddress
                appReq.ReportInfo.PortNo = CInt(Me.m_CurrentCallbackPort)
                appReq.Operation = CAppReqSetPackageData.OperationEnum.Delete
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                'next FileID number
                m_FileID += 1
                appReq.FileID = m_FileID

                'OpenAPIメッセージ生成
                destXmlFromApp = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)
                ' Rows come from GroupAbbrCollection. An empty result skips the request and
                ' returns True, even though m_FileID has already been advanced.
                CMessageUtility.MakeGroupAbbrPackageDataForDelete(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, filePath, m_targetDevice.DeviceData.Address.GroupAbbrCollection, formattedDataForDelGroupAbbr)
                If formattedDataForDelGroupAbbr Is Nothing Then
                    Return True
                End If
                If formattedDataForDelGroupAbbr.Count = 0 Then
                    Return True
                End If

                '*** ログ用 ファイル添付時のXMLデータ *******************
                myLogger.XmlLog("DeleteGroupAbbrByPackage_In", destXmlFromApp)
                '************************************************************************

                responseXml = m_Req.Request("AppReqSetPackageData", Fnum1, Fnum2, destXmlFromApp, filePath, isAttach)
                m_Response = responseXml
                '*** ログ用 ファイル添付時のXMLデータ *******************
                myLogger.XmlLog("DeleteGroupAbbrByPackage_Out", responseXml)
                ' Uses key DeleteGroupAbbrMsg in place of the address book's key, under the FileID
                ' this call sent.
                appReqSetMessageDic.Add("DeleteGroupAbbrMsg", formattedDataForDelGroupAbbr)
                m_HashTableFileID(m_FileID) = appReqSetMessageDic
                myLogger.log(filePath, "DeleteGroupAbbrByPackage_AttachmentFile", "")
                '************************************************************************

                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    Me.log("DeletePackageData", True, GetMessageResource("GroupAbbr"))
                Else
                    'ResponseがNackだったとき
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    Me.log("DeletePackageData", False, GetMessageResource("GroupAbbr"))
                    ' Every Nack returns False here, after the fault and a failure log are
                    ' recorded.
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False

            Finally
                executedCount = count
                If System.IO.File.Exists(filePath) Then
                    'システムの一時フォルダにある一時ファイルを削除する。
                    Try
                        System.IO.File.Delete(filePath)
                    Catch ex As Exception
                        ' 例外をキャッチしてもそのまま処理は継続する
                    End Try
                End If
            End Try

        End Function

#End Region

#Region "プログラム登録削除"
        ''' <summary>
        ''' Deletes the program keys in ProgramKeyCollection by package, following the same steps
        ''' and early returns as the address book delete. On Nack it records the fault and calls
        ''' GetOpenApiError before returning False; there is no per-entry failure marking.
        ''' </summary>
        Public Function DeleteProgramKeyByPackage(ByRef executedCount As Integer, bActiveJobChk As Boolean) As Boolean

            If Not isSupportProgramKey() Then
                Return True
            End If

            Dim destXmlFromApp As String
            Dim responseXml As String
            Dim Fnum1, Fnum2 As Integer
            Dim count As Integer
            Dim isAttach As Boolean

            Fnum1 = 0
            Fnum2 = 1000
            count = 0

            isAttach = True

            Dim appReq As New CAppReqSetPackageData

            '一時ファイルパス名を取得
            Dim filePath As String = getAttachFileName("tmppkgpd0")

            'ログ用 ファイル添付時のXMLデータ
            Dim formattedDataForDelProgramKey As New Hashtable
            Dim appReqSetMessageDic As New Hashtable

            Try

                appReq.OperatorInfo.AuthKey = m_AuthKey
                If bActiveJobChk Then
                    appReq.LockKey = Nothing
                    appReq.ActiveJobCheck = True
                Else
                    appReq.LockKey = m_LockKey
                    appReq.ActiveJobCheck = False
                End If
                appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReq.ReportInfo.Address = m_MyAddress
                appReq.ReportInfo.PortNo = CInt(Me.m_CurrentCallbackPort)
                appReq.Operation = CAppReqSetPackageData.OperationEnum.Delete
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off


                'next FileID number
                m_FileID += 1
                appReq.FileID = m_FileID

                'OpenAPIメッセージ生成
                destXmlFromApp = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' Program key rows are written to filePath; a Nothing or empty table below ends
                ' the call with True before any request is sent.
                CMessageUtility.MakeProgramPackageDataForDelete(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, filePath, m_targetDevice.DeviceData.Address.ProgramKeyCollection, formattedDataForDelProgramKey)
                If formattedDataForDelProgramKey Is Nothing Then
                    Return True
                End If
                If formattedDataForDelProgramKey.Count = 0 Then
                    Return True
                End If

                '*** ログ用 ファイル添付時のXMLデータ *******************
                myLogger.XmlLog("DeleteProgramKeyByPackage_In", destXmlFromApp)
                '************************************************************************

                responseXml = m_Req.Request("AppReqSetPackageData", Fnum1, Fnum2, destXmlFromApp, filePath, isAttach)
                m_Response = responseXml

                '*** ログ用 ファイル添付時のXMLデータ *******************
                myLogger.XmlLog("DeleteProgramKeyByPackage_Out", responseXml)
                ' Here the attachment file is logged before the rows are stored in
                ' m_HashTableFileID, the reverse of the other package deletes; neither step
                ' depends on the other.
                myLogger.log(filePath, "DeleteProgramKeyByPackage_AttachmentFile", "")
                appReqSetMessageDic.Add("DeleteProgramKeyMsg", formattedDataForDelProgramKey)
                m_HashTableFileID(m_FileID) = appReqSetMessageDic
                '************************************************************************

                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    Me.log("DeletePackageData", True, GetMessageResource("ProgramKey"))
                Else
                    'ResponseがNackだったとき

                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    ' GetOpenApiError runs after m_Fault has been set from this reply, the same
                    ' order used by the Box methods.
                    GetOpenApiError()
                    Me.log("DeletePackageData", False, GetMessageResource("ProgramKey"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False

            Finally
                executedCount = count
                If System.IO.File.Exists(filePath) Then
                    'システムの一時フォルダにある一時ファイルを削除する。
                    Try
                        System.IO.File.Delete(filePath)
                    Catch ex As Exception
                        ' 例外をキャッチしてもそのまま処理は継続する
                    End Try
                End If
            End Try

        End Function

#End Region

#Region "アドレス帳S/MIME設定の削除"
        ''' <summary>
        ''' Deletes the S/MIME settings listed in smimeDataList for address book entries, with
        ''' request item AbbrSmime. No address book support, or a Nothing or empty list, returns
        ''' True before any file or request is made. The formatted table is not checked afterwards,
        ''' so a request is sent even if it comes back empty.
        ''' </summary>
        Public Function DeleteAbbrSmimeByPackage(ByVal smimeDataList As CSMimeSettingList, bActiveJobChk As Boolean) As Boolean

            If Not isSupportAbbr() Then
                Return True
            End If

            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                Return True
            End If
            Dim destXmlFromApp As String
            Dim responseXml As String
            Dim Fnum1, Fnum2 As Integer
            Dim isAttach As Boolean
            Fnum1 = 0
            Fnum2 = 1000
            ' Unlike the earlier deletes, this method has no executedCount parameter and no count
            ' to report.
            isAttach = True
            Dim appReq As New CAppReqSetPackageData

            '一時ファイルパス名を取得
            Dim filePath As String = getAttachFileName("tmppkgsad0")

            'ログ用 ファイル添付時のXMLデータ
            Dim formattedDataforDelAbbr As New Hashtable
            Dim appReqSetMessageDic As New Hashtable

            Try


                appReq.OperatorInfo.AuthKey = m_AuthKey
                If bActiveJobChk Then
                    appReq.LockKey = Nothing
                    appReq.ActiveJobCheck = True
                Else
                    appReq.LockKey = m_LockKey
                    appReq.ActiveJobCheck = False
                End If
                appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReq.ReportInfo.Address = m_MyAddress
                appReq.ReportInfo.PortNo = CInt(Me.m_CurrentCallbackPort)
                appReq.Operation = CAppReqSetPackageData.OperationEnum.Delete
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off


                'next FileID number
                m_FileID += 1
                appReq.FileID = m_FileID

                'OpenAPIメッセージ生成
                destXmlFromApp = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)
                ' Both smimeDataList and AbbrCollection are passed to the formatter, which writes
                ' the CSV to filePath and fills formattedDataforDelAbbr.
                CMessageUtility.MakeAbbrSmimePackageDataForDelete(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, filePath, smimeDataList, m_targetDevice.DeviceData.Address.AbbrCollection, formattedDataforDelAbbr)

                '*** ログ用 ファイル添付時のXMLデータ *******************
                myLogger.XmlLog("DelteAbbrSmimeByPackage_In", destXmlFromApp)
                '************************************************************************

                responseXml = m_Req.Request("AppReqSetPackageData", Fnum1, Fnum2, destXmlFromApp, filePath, isAttach)
                '*** ログ用 ファイル添付時のXMLデータ *******************
                myLogger.XmlLog("DelteAbbrSmimeByPackage_Out", responseXml)
                m_Response = responseXml

                ' Key DeleteSMimeMsg is also used by the program key S/MIME delete, so entries
                ' from the two methods share a key and differ only in their FileID.
                appReqSetMessageDic.Add("DeleteSMimeMsg", formattedDataforDelAbbr)
                m_HashTableFileID(m_FileID) = appReqSetMessageDic
                myLogger.log(filePath, "DelteAbbrSmimeByPackage_AttachmentFile", "")
                '************************************************************************

                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    Me.log("DeletePackageData", True, GetMessageResource("AbbrSmime"))
                Else
                    'ResponseがNackだったとき
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("DeletePackageData", False, GetMessageResource("AbbrSmime"))
                    ' A Nack records the fault, calls GetOpenApiError, logs the failure under
                    ' AbbrSmime and returns False.
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False

            Finally
                ' Finally removes the temporary attachment on every path, including an exception
                ' thrown before or during the request.
                If System.IO.File.Exists(filePath) Then
                    'システムの一時フォルダにある一時ファイルを削除する。
                    System.IO.File.Delete(filePath)
                End If

            End Try

        End Function
#End Region

#Region "プログラム登録S/MIME設定の削除"
        ''' <summary>
        ''' Deletes the S/MIME settings in smimeDataList for program keys, with request item
        ''' ProgramSmime and file prefix tmppkgspd0. It follows the same steps and early returns as
        ''' the address book S/MIME delete.
        ''' </summary>
        Public Function DeleteProgramKeySmimeByPackage(ByVal smimeDataList As CSMimeSettingList, bActiveJobChk As Boolean) As Boolean

            If Not isSupportProgramKey() Then
                Return True
            End If

            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                Return True
            End If

            Dim destXmlFromApp As String
            Dim responseXml As String
            Dim Fnum1, Fnum2 As Integer
            Dim isAttach As Boolean
            Fnum1 = 0
            Fnum2 = 1000
            isAttach = True
            Dim appReq As New CAppReqSetPackageData

            '一時ファイルパス名を取得
            Dim filePath As String = getAttachFileName("tmppkgspd0")

            'ログ用 ファイル添付時のXMLデータ
            Dim formattedDataForDelProgramKeySmime As New Hashtable
            Dim appReqSetMessageDic As New Hashtable


            Try


                appReq.OperatorInfo.AuthKey = m_AuthKey
                If bActiveJobChk Then
                    appReq.LockKey = Nothing
                    appReq.ActiveJobCheck = True
                Else
                    appReq.LockKey = m_LockKey
                    appReq.ActiveJobCheck = False
                End If
                appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReq.ReportInfo.Address = m_MyAddress
                appReq.ReportInfo.PortNo = CInt(Me.m_CurrentCallbackPort)
                appReq.Operation = CAppReqSetPackageData.OperationEnum.Delete
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off


                'next FileID number
                m_FileID += 1
                appReq.FileID = m_FileID

                'OpenAPIメッセージ生成
                destXmlFromApp = CXmlSerializeUtility.GetSerializedXml(appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' ProgramKeyCollection is passed together with smimeDataList; the table this fills
                ' is stored afterwards whether or not it has rows.
                CMessageUtility.MakeProgramKeySmimePackageDataForDelete(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, filePath, smimeDataList, m_targetDevice.DeviceData.Address.ProgramKeyCollection, formattedDataForDelProgramKeySmime)

                '*** ログ用 ファイル添付時のXMLデータ *******************
                myLogger.XmlLog("DelteProgramKeySmimeByPackage_In", destXmlFromApp)
                '************************************************************************

                responseXml = m_Req.Request("AppReqSetPackageData", Fnum1, Fnum2, destXmlFromApp, filePath, isAttach)
                '*** ログ用 ファイル添付時のXMLデータ *******************
                myLogger.XmlLog("DelteProgramKeySmimeByPackage_Out", responseXml)
                m_Response = responseXml

                ' The same key is used as in the address book S/MIME delete; only the FileID
                ' separates the two entries in m_HashTableFileID.
                appReqSetMessageDic.Add("DeleteSMimeMsg", formattedDataForDelProgramKeySmime)
                m_HashTableFileID(m_FileID) = appReqSetMessageDic
                myLogger.log(filePath, "DelteProgramKeySmimeByPackage_AttachmentFile", "")
                '************************************************************************

                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    Me.log("DeletePackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    'ResponseがNackだったとき
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    ' GetOpenApiError runs after m_Fault has been set, then the failure is logged
                    ' under ProgramKeySmime and False is returned.
                    Me.GetOpenApiError()
                    Me.log("DeletePackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False

            Finally
                If System.IO.File.Exists(filePath) Then
                    'システムの一時フォルダにある一時ファイルを削除する。
                    System.IO.File.Delete(filePath)
                End If

            End Try

        End Function

#End Region

#End Region


#End Region


    End Class

End Namespace
