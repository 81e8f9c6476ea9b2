' Sends device administration requests through m_Req for a target device. It reads and writes the
' Box permanent setting as XML messages, compares the before and after Box settings, unpacks a
' service description zip chosen by device model, and resolves host names. It also deletes address
' book entries, group entries, program keys and their S/MIME data as CSV package uploads. Every
' request takes the same path: build the XML, log it, send it, keep the raw reply in m_Response,
' test it with isAck, and on refusal keep the fault in m_Fault. Each package delete increments the
' shared m_FileID and stores its per-record message table in m_HashTableFileID under that ID.
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.CReportUtility
Imports DRADEVIO.bt.psa.v4.Utility.CMessageUtility
Imports DRADEVIO.bt.psa.v4.Utility.CXmlSerializeUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.File
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Job
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports System.Net
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter.AbstractParameter
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.Helper
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV74.ComSequence
    Partial Public MustInherit Class CSdkSequence


#Region "Common Functions"

        ''' <summary>
        ''' Get Device Permanent Settings (Box)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBoxPermanentSetting() As Boolean

            ' The read carries only the AuthKey and no LockKey, so it does not depend on the
            ' device lock. With m_AuthKey "K1", the body holds <AuthKey>K1</AuthKey> followed by
            ' <RequestItem>Box</RequestItem>.
            Dim xmlmsg As String = _
                String.Format("<AppReqGetDevicePermanentSetting>" + _
                            "<OperatorInfo>" + _
                            "<AuthKey>{0}</AuthKey>" + _
                            "</OperatorInfo>" + _
                            "<RequestItem>Box</RequestItem>" + _
                            "</AppReqGetDevicePermanentSetting>", m_AuthKey)

            ' These zero values go to m_Req.Request as the wait and the count. The package deletes
            ' below pass a count of 1000 instead.
            Dim nRetryWait As Integer = 0 '(msec)
            Dim nRetryCount As Integer = 0
            Dim retData As String

            Try
                myLogger.XmlLog("GetBoxPermanentSetting_In", xmlmsg)
                retData = m_Req.Request("AppReqGetDevicePermanentSetting", nRetryWait, nRetryCount, xmlmsg)
                myLogger.XmlLog("GetBoxPermanentSetting_Out", retData)
                ' m_Response keeps the raw reply for the caller even when the later parse fails.
                m_Response = retData

                If isAck(retData, m_MessageNamespace) Then
                    ' The reply is parsed into the Box setting of DeviceDataB02, while
                    ' WriteBoxPermanentSetting reads from DeviceData, so a read does not refresh
                    ' what a write will send. A parse failure returns False without setting
                    ' LastError or m_Fault.
                    If Not SetBoxPermanentSetting(retData, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box) Then
                        Return False
                    End If
                    log("GetBoxPermanentSetting", True)
                Else
                    ' On a refused reply the fault is kept and LastError becomes GETCONFIG, so
                    ' callers can tell a device refusal from an exception. The Catch path sets
                    ' neither value.
                    m_Fault = GetFault(retData, m_MessageNamespace)
                    GetOpenApiError()
                    'Error
                    log("GetBoxPermanentSetting", False)
                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If

                Return True
            Catch ex As Exception
                'Error
                log("GetBoxPermanentSetting", False)
                ' Any exception from the request, the logging or the parse is logged and turned
                ' into False, and LastError keeps its earlier value.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Write Device Permanent Settings (Box)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteBoxPermanentSetting() As Boolean

            Dim xmlmsg As String
            Dim retData As String

            Dim nRetryWait As Integer = 0 '(msec)
            Dim nRetryCount As Integer = 0

            ' A missing Box setting counts as success with no round trip, so callers may call this
            ' without first loading Box data.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box Is Nothing Then
                Return True
            End If

            Try
                Dim permanentsetting As String

                ' The Box data is rendered as an XML fragment and inserted raw as {2}, so the
                ' fragment must already be well formed in m_MessageNamespace.
                permanentsetting = GetPermanentSettingBoxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box, m_MessageNamespace, m_targetDevice)

                ' Unlike the read, the write sends m_LockKey, so the lock key must be obtained
                ' before this call.
                xmlmsg = String.Format("<AppReqSetDevicePermanentSetting>" + _
                                       "<RequestItem>Box</RequestItem>" + _
                                       "<OperatorInfo>" + _
                                       "<AuthKey>{0}</AuthKey>" + _
                                       "</OperatorInfo>" + _
                                       "<LockKey>{1}</LockKey>" + _
                                       "{2}" + _
                                       "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, permanentsetting)

                myLogger.XmlLog("WriteBoxPermanentSetting_In", xmlmsg)
                retData = m_Req.Request("AppReqSetDevicePermanentSetting", nRetryWait, nRetryCount, xmlmsg)
                myLogger.XmlLog("WriteBoxPermanentSetting_Out", retData)
                m_Response = retData
                If isAck(retData, m_MessageNamespace) Then
                    'Success
                    log("WriteBoxPermanentSetting", True)
                Else
                    'Error
                    m_Fault = GetFault(retData, m_MessageNamespace)
                    ' Only m_Fault and the OpenAPI error are recorded here; LastError is not set,
                    ' unlike in the read.
                    GetOpenApiError()
                    log("WriteBoxPermanentSetting", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                'Error
                log("WriteBoxPermanentSetting", False)
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Returns True when the Box in m_BeforeDeviceData differs from the Box in
        ''' m_AfterDeviceData, as decided by CBox.Equals. Both data sets and the before Box must be
        ''' non-Nothing, or the call throws.
        ''' </summary>
        Protected Function isModifiedBoxPermanentSetting() As Boolean
            Dim b As CBox
            Dim a As CBox

            b = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Box
            a = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Box

            If b.Equals(a) Then
                Return False
            End If
            Return True

        End Function

        ''' <summary>
        ''' Picks the service description zip for the device model and unpacks it into the folder
        ''' that holds the zip. The tables are tried in the order Eagle, Sparrow, DenebRENNEVO, so an ID
        ''' listed in more than one table takes the first match. Only Sparrow IDs get the Sparrow
        ''' package; DenebRENNEVO IDs and every unknown ID get the same Eagle package. The three shared
        ''' OID tables must be filled before the call, since AddRange throws on Nothing.
        ''' </summary>
        Protected Function WsdlExtractZip() As Boolean

            ' Each OID table is copied into a new ArrayList, so the sorts below reorder only these
            ' copies and leave the shared tables as they were.
            Dim EagleTable As New System.Collections.ArrayList    ' Eagle1stTable 現在 kailua用に使用中
            EagleTable.AddRange(EagleSysOIDTable)

            Dim SparrowTable As New System.Collections.ArrayList    ' SparrowTable 合併　until_Plutus
            SparrowTable.AddRange(Sparrow1stSysOIDTable)

            Dim DenebRENNEVOTable As New System.Collections.ArrayList    ' Deneb_RENNEVOTable
            DenebRENNEVOTable.AddRange(DenebRENNEVO1stSysOIDTable)

            '-- 先にソートしてる。
            EagleTable.Sort()
            SparrowTable.Sort()
            DenebRENNEVOTable.Sort()

            If EagleTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                CZipUtility.ExtractZip(m_DataFolder + "\Define\EagleHPh10Plugin\WSDL\wsdl_EagleHPh10.zip", m_DataFolder + "\Define\EagleHPh10Plugin\WSDL")

            ElseIf SparrowTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                ' Only this branch uses the SparrowPh20 folder, and each package is unpacked into
                ' the folder that holds its zip.
                CZipUtility.ExtractZip(m_DataFolder + "\Define\SparrowPh20Plugin\WSDL\wsdl_SparrowPh20.zip", m_DataFolder + "\Define\SparrowPh20Plugin\WSDL")

            ElseIf DenebRENNEVOTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                CZipUtility.ExtractZip(m_DataFolder + "\Define\EagleHPh10Plugin\WSDL\wsdl_EagleHPh10.zip", m_DataFolder + "\Define\EagleHPh10Plugin\WSDL")

            Else
                CZipUtility.ExtractZip(m_DataFolder + "\Define\EagleHPh10Plugin\WSDL\wsdl_EagleHPh10.zip", m_DataFolder + "\Define\EagleHPh10Plugin\WSDL")

            End If
        End Function

        ''' <summary>
        ''' Resolves a host name through DNS and returns the first address in the order DNS gives
        ''' them, which may be IPv4 or IPv6. An empty result or any exception returns the input
        ''' unchanged, so an unresolvable name passes through as it is.
        ''' </summary>
        Protected Shared Function toIpAddress(ByVal source As String) As String
            Try
                Dim hostAddresses As System.Net.IPAddress() = System.Net.Dns.GetHostAddresses(source)
                If hostAddresses Is Nothing OrElse hostAddresses.Length = 0 Then
                    Return source
                End If
                Return hostAddresses(0).ToString()
            Catch ex As System.Exception
                Return source
            End Try
        End Function

#Region "Abbr/GroupAbbr/ProgramKey for Package"
        ''' <summary>
        ''' Delete Addressbook
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteAbbrByPackage(ByRef executedCount As Integer, bActiveJobChk As Boolean) As Boolean
            ' A device without address book support counts as success. Nothing is sent and no
            ' FileID is used.
            If Not isSupportAbbr() Then
                Return True
            End If

            Dim xmlmsg As String
            Dim retData As String

            Dim nRetryWait As Integer = 0 '(msec)
            ' A count of 1000 with a zero wait is handed to m_Req.Request for this package upload.
            Dim nRetryCount As Integer = 1000
            Dim executedCountTemp As Integer = 0

            ' bCommintFlag is passed to Request with the attachment path and is not changed
            ' anywhere in this method.
            Dim bCommintFlag As Boolean = True
            Dim CAppReqSetPackageDataWrite As New CAppReqSetPackageData
            ' The CSV attachment is written to this temporary file, which the Finally block
            ' removes on every exit.
            Dim strFileNameAbbrDataForWrite As String = getAttachFileName("tmppkgad0")
            Dim hTablePackageAbbrMsgForWrite As New Hashtable
            Dim hashTableFileID As New Hashtable
            Try
                CAppReqSetPackageDataWrite.OperatorInfo.AuthKey = m_AuthKey
                ' With bActiveJobChk the request sends no LockKey and asks for an active job
                ' check. Otherwise it sends the held m_LockKey and turns the check off, so exactly
                ' one of the two is used.
                If bActiveJobChk = True Then
                    CAppReqSetPackageDataWrite.LockKey = Nothing
                    CAppReqSetPackageDataWrite.ActiveJobCheck = True
                Else
                    CAppReqSetPackageDataWrite.LockKey = m_LockKey
                    CAppReqSetPackageDataWrite.ActiveJobCheck = False

                End If
                CAppReqSetPackageDataWrite.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
                ' The device's report for this request goes to m_MyAddress on
                ' m_CurrentCallbackPort.
                CAppReqSetPackageDataWrite.ReportInfo.Enable = CReportInfo.EnableEnum.On
                CAppReqSetPackageDataWrite.ReportInfo.Address = m_MyAddress
                CAppReqSetPackageDataWrite.ReportInfo.PortNo = m_CurrentCallbackPort
                CAppReqSetPackageDataWrite.Operation = CAppReqSetPackageData.OperationEnum.Delete
                CAppReqSetPackageDataWrite.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                CAppReqSetPackageDataWrite.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                'クラス変数採番FileIDをカウントアップして格納
                m_FileID += 1
                ' m_FileID is advanced before serializing, so the XML and the m_HashTableFileID
                ' entry share one ID. If an earlier call left it at 4, this request carries FileID
                ' 5. The ID is used up even when the method later returns early.
                CAppReqSetPackageDataWrite.FileID = m_FileID

                'XMLメッセージ生成
                xmlmsg = GetSerializedXml(CAppReqSetPackageDataWrite, GetType(CAppReqSetPackageData), m_MessageNamespace)


                'サーバ登録ファイル生成
                MakeAbbrPackageDataForDelete(m_OapVersion.Major.ToString(), _
                                             m_OapVersion.Minor.ToString(), _
                                             m_ProductName, _
                                             strFileNameAbbrDataForWrite, _
                                             m_targetDevice.DeviceData.Address.AbbrCollection, _
                                             hTablePackageAbbrMsgForWrite)

                ' The Make call writes the CSV file and fills one message entry per record to
                ' delete. An empty table means nothing is marked for deletion, so True is returned
                ' without sending, and the temporary file is still removed.
                If hTablePackageAbbrMsgForWrite Is Nothing OrElse hTablePackageAbbrMsgForWrite.Count = 0 Then
                    Return True
                End If

                myLogger.XmlLog("DeleteAbbrByPackage_In", xmlmsg)
                ' The serialized XML and the CSV file at strFileNameAbbrDataForWrite go out
                ' together in one AppReqSetPackageData request.
                retData = m_Req.Request("AppReqSetPackageData", nRetryWait, nRetryCount, xmlmsg, strFileNameAbbrDataForWrite, bCommintFlag)

                m_Response = retData
                myLogger.XmlLog("DeleteAbbrByPackage_Out", retData)

                ' The record table is stored under "DeleteAbbrMsg" at the current FileID whether
                ' or not the reply is an ack. Indexed assignment replaces any earlier entry with
                ' the same ID.
                hashTableFileID.Add("DeleteAbbrMsg", hTablePackageAbbrMsgForWrite)
                m_HashTableFileID(m_FileID) = hashTableFileID

                ' 内容物を送ったことが分かるログを追加する。
                myLogger.log(strFileNameAbbrDataForWrite, "DeleteAbbrByPackage_AttachmentFile", "")

                If isAck(retData, m_MessageNamespace) Then
                    'Success
                    log("DeletePackageData", True, GetMessageResource("Abbr"))
                Else
                    ' On a refused reply, SetWriteFailedStatusForAbbrForPackage first tries to
                    ' apply the reply to the address book records. Only when it returns False does
                    ' the call fail with m_Fault set, so a reply it can apply still yields True.
                    If Not SetWriteFailedStatusForAbbrForPackage(retData, m_MessageNamespace, m_targetDevice.DeviceData.Address.AbbrCollection) Then
                        'Error
                        m_Fault = GetFault(retData, m_MessageNamespace)
                        log("DeletePackageData", False, GetMessageResource("Abbr"))
                        Return False
                    End If
                End If

                Return True
            Catch ex As Exception
                ' An exception returns False without logging and without setting m_Fault.
                Return False
            Finally
                ' executedCountTemp is never changed in this method, so the caller's executedCount
                ' is 0 on every path.
                executedCount = executedCountTemp
                ' The temporary file is removed on every exit, including the early return. Delete
                ' errors are swallowed so that cleanup cannot change the result.
                If IO.File.Exists(strFileNameAbbrDataForWrite) Then
                    Try
                        IO.File.Delete(strFileNameAbbrDataForWrite)
                    Catch ex As Exception
                    End Try
                End If
            End Try

        End Function

        ''' <summary>
        ''' Delete GroupAbbr
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteGroupAbbrByPackage(ByRef executedCount As Integer, bActiveJobChk As Boolean) As Boolean
            ' A device without group support counts as success, and no FileID is used.
            If Not isSupportGroupAbbr() Then
                Return True
            End If

            Dim xmlmsg As String
            Dim retData As String

            Dim nRetryWait As Integer = 0 '(msec)
            Dim nRetryCount As Integer = 1000
            Dim executedCountTemp As Integer = 0

            Dim bCommintFlag As Boolean = True
            Dim CAppReqSetPackageDataWrite As New CAppReqSetPackageData
            Dim strFileNameGroupAbbrDataForWrite As String = getAttachFileName("tmppkggd0")
            Dim hTablePackageGroupAbbrMsgForWrite As New Hashtable
            Dim hashTableFileID As New Hashtable
            Try
                CAppReqSetPackageDataWrite.OperatorInfo.AuthKey = m_AuthKey
                If bActiveJobChk = True Then
                    CAppReqSetPackageDataWrite.LockKey = Nothing
                    CAppReqSetPackageDataWrite.ActiveJobCheck = True
                Else
                    CAppReqSetPackageDataWrite.LockKey = m_LockKey
                    CAppReqSetPackageDataWrite.ActiveJobCheck = False

                End If
                CAppReqSetPackageDataWrite.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                CAppReqSetPackageDataWrite.ReportInfo.Enable = CReportInfo.EnableEnum.On
                CAppReqSetPackageDataWrite.ReportInfo.Address = m_MyAddress
                CAppReqSetPackageDataWrite.ReportInfo.PortNo = m_CurrentCallbackPort
                CAppReqSetPackageDataWrite.Operation = CAppReqSetPackageData.OperationEnum.Delete
                CAppReqSetPackageDataWrite.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                CAppReqSetPackageDataWrite.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                'クラス変数採番FileIDをカウントアップして格納
                m_FileID += 1
                CAppReqSetPackageDataWrite.FileID = m_FileID

                'XMLメッセージ生成
                xmlmsg = GetSerializedXml(CAppReqSetPackageDataWrite, GetType(CAppReqSetPackageData), m_MessageNamespace)


                'サーバ登録ファイル生成
                MakeGroupAbbrPackageDataForDelete(m_OapVersion.Major.ToString(), _
                                             m_OapVersion.Minor.ToString(), _
                                             m_ProductName, _
                                             strFileNameGroupAbbrDataForWrite, _
                                             m_targetDevice.DeviceData.Address.GroupAbbrCollection, _
                                             hTablePackageGroupAbbrMsgForWrite)

                ' An empty record table means no group is marked for deletion. True is returned
                ' without sending, after m_FileID has already advanced.
                If hTablePackageGroupAbbrMsgForWrite Is Nothing OrElse hTablePackageGroupAbbrMsgForWrite.Count = 0 Then
                    Return True
                End If

                myLogger.XmlLog("DeleteGroupAbbrByPackage_In", xmlmsg)
                retData = m_Req.Request("AppReqSetPackageData", nRetryWait, nRetryCount, xmlmsg, strFileNameGroupAbbrDataForWrite, bCommintFlag)

                m_Response = retData
                myLogger.XmlLog("DeleteGroupAbbrByPackage_Out", retData)

                ' Stored under "DeleteGroupAbbrMsg" at the current FileID before the reply is
                ' checked, so a refused request still leaves its table registered.
                hashTableFileID.Add("DeleteGroupAbbrMsg", hTablePackageGroupAbbrMsgForWrite)
                m_HashTableFileID(m_FileID) = hashTableFileID

                ' 内容物を送ったことが分かるログを追加する。
                myLogger.log(strFileNameGroupAbbrDataForWrite, "DeleteGroupAbbrByPackage_AttachmentFile", "")

                If isAck(retData, m_MessageNamespace) Then
                    'Success
                    log("DeletePackageData", True, GetMessageResource("GroupAbbr"))
                Else
                    'Error
                    m_Fault = GetFault(retData, m_MessageNamespace)
                    ' A refused group delete fails at once. There is no step that applies the
                    ' reply to the records, unlike the address book delete.
                    log("DeletePackageData", False, GetMessageResource("GroupAbbr"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' Callers always get 0 here, and the temporary CSV file is removed with delete
                ' errors ignored.
                executedCount = executedCountTemp
                If IO.File.Exists(strFileNameGroupAbbrDataForWrite) Then
                    Try
                        IO.File.Delete(strFileNameGroupAbbrDataForWrite)
                    Catch ex As Exception
                    End Try
                End If
            End Try

        End Function

        ''' <summary>
        ''' Delete ProgramKey
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteProgramKeyByPackage(ByRef executedCount As Integer, bActiveJobChk As Boolean) As Boolean
            ' A device without program key support counts as success, and no FileID is used.
            If Not isSupportProgramKey() Then
                Return True
            End If

            Dim xmlmsg As String
            Dim retData As String

            Dim nRetryWait As Integer = 0 '(msec)
            Dim nRetryCount As Integer = 1000
            Dim executedCountTemp As Integer = 0

            Dim bCommintFlag As Boolean = True
            Dim CAppReqSetPackageDataWrite As New CAppReqSetPackageData
            Dim strFileNameProgramKeyDataForWrite As String = getAttachFileName("tmppkgpd0")
            Dim hTablePackageProgramKeyMsgForWrite As New Hashtable
            Dim hashTableFileID As New Hashtable
            Try
                CAppReqSetPackageDataWrite.OperatorInfo.AuthKey = m_AuthKey
                If bActiveJobChk = True Then
                    CAppReqSetPackageDataWrite.LockKey = Nothing
                    CAppReqSetPackageDataWrite.ActiveJobCheck = True
                Else
                    CAppReqSetPackageDataWrite.LockKey = m_LockKey
                    CAppReqSetPackageDataWrite.ActiveJobCheck = False

                End If
                CAppReqSetPackageDataWrite.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey
                CAppReqSetPackageDataWrite.ReportInfo.Enable = CReportInfo.EnableEnum.On
                CAppReqSetPackageDataWrite.ReportInfo.Address = m_MyAddress
                CAppReqSetPackageDataWrite.ReportInfo.PortNo = m_CurrentCallbackPort
                CAppReqSetPackageDataWrite.Operation = CAppReqSetPackageData.OperationEnum.Delete
                CAppReqSetPackageDataWrite.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                CAppReqSetPackageDataWrite.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                'クラス変数採番FileIDをカウントアップして格納
                m_FileID += 1
                CAppReqSetPackageDataWrite.FileID = m_FileID

                'XMLメッセージ生成
                xmlmsg = GetSerializedXml(CAppReqSetPackageDataWrite, GetType(CAppReqSetPackageData), m_MessageNamespace)

                'サーバ登録ファイル生成
                MakeProgramPackageDataForDelete(m_OapVersion.Major.ToString(), _
                                             m_OapVersion.Minor.ToString(), _
                                             m_ProductName, _
                                             strFileNameProgramKeyDataForWrite, _
                                             m_targetDevice.DeviceData.Address.ProgramKeyCollection, _
                                             hTablePackageProgramKeyMsgForWrite)

                ' An empty record table returns True without a request. The FileID used just above
                ' is not reused.
                If hTablePackageProgramKeyMsgForWrite Is Nothing OrElse hTablePackageProgramKeyMsgForWrite.Count = 0 Then
                    Return True
                End If

                myLogger.XmlLog("DeleteProgramKeyByPackage_In", xmlmsg)
                retData = m_Req.Request("AppReqSetPackageData", nRetryWait, nRetryCount, xmlmsg, strFileNameProgramKeyDataForWrite, bCommintFlag)

                m_Response = retData
                myLogger.XmlLog("DeleteProgramKeyByPackage_Out", retData)

                ' 内容物を送ったことが分かるログを追加する。
                myLogger.log(strFileNameProgramKeyDataForWrite, "DeleteProgramKeyByPackage_AttachmentFile", "")

                ' The table is registered under "DeleteProgramKeyMsg" after the attachment log
                ' line. Since this is before the ack check, it is stored for refused requests too.
                hashTableFileID.Add("DeleteProgramKeyMsg", hTablePackageProgramKeyMsgForWrite)
                m_HashTableFileID(m_FileID) = hashTableFileID

                If isAck(retData, m_MessageNamespace) Then
                    'Success
                    log("DeletePackageData", True, GetMessageResource("ProgramKey"))
                Else
                    'Error
                    m_Fault = GetFault(retData, m_MessageNamespace)
                    ' A refused delete records only m_Fault. It does not call GetOpenApiError or
                    ' apply the reply to the records.
                    log("DeletePackageData", False, GetMessageResource("ProgramKey"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' executedCount comes back as 0, and the temporary file is deleted on every exit
                ' with errors ignored.
                executedCount = executedCountTemp
                If IO.File.Exists(strFileNameProgramKeyDataForWrite) Then
                    Try
                        IO.File.Delete(strFileNameProgramKeyDataForWrite)
                    Catch ex As Exception
                    End Try
                End If
            End Try

        End Function

        ''' <summary>
        ''' Deletes the S/MIME data listed in smimeDataList for address book entries. The list comes
        ''' from the caller instead of from the device data.
        ''' </summary>
        Public Function DeleteAbbrSmimeByPackage(ByVal smimeDataList As CSMimeSettingList, bActiveJobChk As Boolean) As Boolean
            If Not isSupportAbbr() Then
                Return True
            End If

            '【追加】Sparrow開発No.22
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                ' A missing or empty list returns before m_FileID is advanced, so no ID is used.
                ' In the plain deletes, by contrast, the empty case is found only after the ID is
                ' taken.
                Return True
            End If

            Dim xmlmsg As String
            Dim retData As String

            Dim nRetryWait As Integer = 0 '(msec)
            Dim nRetryCount As Integer = 1000

            Dim bCommintFlag As Boolean = True
            Dim CAppReqSetPackageDataWrite As New CAppReqSetPackageData
            Dim strFileNameAbbrSmimeDataForWrite As String = getAttachFileName("tmppkgsad0")
            Dim hTablePackageAbbrSmimeMsgForWrite As New Hashtable
            Dim hashTableFileID As New Hashtable
            Try
                CAppReqSetPackageDataWrite.OperatorInfo.AuthKey = m_AuthKey
                If bActiveJobChk = True Then
                    CAppReqSetPackageDataWrite.LockKey = Nothing
                    CAppReqSetPackageDataWrite.ActiveJobCheck = True
                Else
                    CAppReqSetPackageDataWrite.LockKey = m_LockKey
                    CAppReqSetPackageDataWrite.ActiveJobCheck = False

                End If
                CAppReqSetPackageDataWrite.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime
                CAppReqSetPackageDataWrite.ReportInfo.Enable = CReportInfo.EnableEnum.On
                CAppReqSetPackageDataWrite.ReportInfo.Address = m_MyAddress
                CAppReqSetPackageDataWrite.ReportInfo.PortNo = m_CurrentCallbackPort
                CAppReqSetPackageDataWrite.Operation = CAppReqSetPackageData.OperationEnum.Delete
                CAppReqSetPackageDataWrite.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                CAppReqSetPackageDataWrite.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                'クラス変数採番FileIDをカウントアップして格納
                m_FileID += 1
                CAppReqSetPackageDataWrite.FileID = m_FileID
                'XMLメッセージ生成
                xmlmsg = GetSerializedXml(CAppReqSetPackageDataWrite, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The Make call receives both the S/MIME list and AbbrCollection. Once the list
                ' has entries, the request is sent whatever the resulting table holds.
                MakeAbbrSmimePackageDataForDelete(m_OapVersion.Major.ToString, _
                                                  m_OapVersion.Minor.ToString, _
                                                  m_ProductName, _
                                                  strFileNameAbbrSmimeDataForWrite, _
                                                  smimeDataList, _
                                                  m_targetDevice.DeviceData.Address.AbbrCollection, _
                                                  hTablePackageAbbrSmimeMsgForWrite)

                myLogger.XmlLog("DelteAbbrSmimeByPackage_In", xmlmsg)
                retData = m_Req.Request("AppReqSetPackageData", nRetryWait, nRetryCount, xmlmsg, strFileNameAbbrSmimeDataForWrite, bCommintFlag)
                myLogger.XmlLog("DelteAbbrSmimeByPackage_Out", retData)
                m_Response = retData

                ' "DeleteSMimeMsg" is also the key used by the program key S/MIME delete. Each
                ' table sits under its own FileID in m_HashTableFileID, so the two do not
                ' overwrite each other.
                hashTableFileID.Add("DeleteSMimeMsg", hTablePackageAbbrSmimeMsgForWrite)
                m_HashTableFileID(m_FileID) = hashTableFileID

                ' 内容物を送ったことが分かるログを追加する。
                myLogger.log(strFileNameAbbrSmimeDataForWrite, "DelteAbbrSmimeByPackage_AttachmentFile", "")

                If isAck(retData, m_MessageNamespace) Then
                    'Success
                    log("DeletePackageData", True, GetMessageResource("AbbrSmime"))
                Else
                    'Error
                    m_Fault = GetFault(retData, m_MessageNamespace)
                    ' The S/MIME deletes call GetOpenApiError on a refused reply, which the plain
                    ' address book, group and program key deletes do not.
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("AbbrSmime"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' The temporary attachment is removed on every exit from the Try block, including
                ' after an exception.
                If IO.File.Exists(strFileNameAbbrSmimeDataForWrite) Then
                    IO.File.Delete(strFileNameAbbrSmimeDataForWrite)
                End If
            End Try

        End Function

        ''' <summary>
        ''' Same flow as the address book S/MIME delete, but the records come from
        ''' ProgramKeyCollection and the request item is ProgramSmime.
        ''' </summary>
        Public Function DeleteProgramKeySmimeByPackage(ByVal smimeDataList As CSMimeSettingList, bActiveJobChk As Boolean) As Boolean
            If Not isSupportProgramKey() Then
                Return True
            End If
            '【追加】Sparrow開発No.22
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                ' A missing or empty list counts as success before any FileID is used.
                Return True
            End If

            Dim xmlmsg As String
            Dim retData As String

            Dim nRetryWait As Integer = 0 '(msec)
            Dim nRetryCount As Integer = 1000

            Dim bCommintFlag As Boolean = True
            Dim CAppReqSetPackageDataWrite As New CAppReqSetPackageData
            Dim strFileNameProgramKeySmimeDataForWrite As String = getAttachFileName("tmppkgspd0")
            Dim hTablePackageProgramKeySmimeMsgForWrite As New Hashtable
            Dim hashTableFileID As New Hashtable
            Try
                CAppReqSetPackageDataWrite.OperatorInfo.AuthKey = m_AuthKey
                If bActiveJobChk = True Then
                    CAppReqSetPackageDataWrite.LockKey = Nothing
                    CAppReqSetPackageDataWrite.ActiveJobCheck = True
                Else
                    CAppReqSetPackageDataWrite.LockKey = m_LockKey
                    CAppReqSetPackageDataWrite.ActiveJobCheck = False

                End If
                ' The request item name ProgramSmime differs from the message resource name
                ' ProgramKeySmime used in the log lines below.
                CAppReqSetPackageDataWrite.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                CAppReqSetPackageDataWrite.ReportInfo.Enable = CReportInfo.EnableEnum.On
                CAppReqSetPackageDataWrite.ReportInfo.Address = m_MyAddress
                CAppReqSetPackageDataWrite.ReportInfo.PortNo = m_CurrentCallbackPort
                CAppReqSetPackageDataWrite.Operation = CAppReqSetPackageData.OperationEnum.Delete
                CAppReqSetPackageDataWrite.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                CAppReqSetPackageDataWrite.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                'クラス変数採番FileIDをカウントアップして格納
                m_FileID += 1
                CAppReqSetPackageDataWrite.FileID = m_FileID
                'XMLメッセージ生成
                xmlmsg = GetSerializedXml(CAppReqSetPackageDataWrite, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The records to delete are built from smimeDataList matched against
                ' ProgramKeyCollection, and the CSV is written to the tmppkgspd0 attachment file.
                MakeProgramKeySmimePackageDataForDelete(m_OapVersion.Major.ToString, _
                                                  m_OapVersion.Minor.ToString, _
                                                  m_ProductName, _
                                                  strFileNameProgramKeySmimeDataForWrite, _
                                                  smimeDataList, _
                                                  m_targetDevice.DeviceData.Address.ProgramKeyCollection, _
                                                  hTablePackageProgramKeySmimeMsgForWrite)

                myLogger.XmlLog("DelteProgramKeySmimeByPackage_In", xmlmsg)
                retData = m_Req.Request("AppReqSetPackageData", nRetryWait, nRetryCount, xmlmsg, strFileNameProgramKeySmimeDataForWrite, bCommintFlag)
                myLogger.XmlLog("DelteProgramKeySmimeByPackage_Out", retData)
                m_Response = retData
                ' The table is stored before the reply is checked, so a refused request still
                ' leaves it registered under the current FileID.
                hashTableFileID.Add("DeleteSMimeMsg", hTablePackageProgramKeySmimeMsgForWrite)
                m_HashTableFileID(m_FileID) = hashTableFileID

                ' 内容物を送ったことが分かるログを追加する。
                myLogger.log(strFileNameProgramKeySmimeDataForWrite, "DelteProgramKeySmimeByPackage_AttachmentFile", "")

                If isAck(retData, m_MessageNamespace) Then
                    'Success
                    log("DeletePackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    'Error
                    m_Fault = GetFault(retData, m_MessageNamespace)
                    ' On refusal both m_Fault and the OpenAPI error are recorded before False is
                    ' returned.
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' The temporary file is removed on every exit from the Try block.
                If IO.File.Exists(strFileNameProgramKeySmimeDataForWrite) Then
                    IO.File.Delete(strFileNameProgramKeySmimeDataForWrite)
                End If
            End Try

        End Function
#End Region

#End Region

    End Class
End Namespace
