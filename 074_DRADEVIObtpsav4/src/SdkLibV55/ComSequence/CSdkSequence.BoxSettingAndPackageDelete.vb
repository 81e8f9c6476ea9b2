' Reads and writes the device's Box permanent settings and sends package requests that delete
' abbreviations, group abbreviations, program keys and their S/MIME data. Each method builds a
' request, sends it through m_Req.Request, logs the XML going out and coming back, and keeps the
' raw reply in m_Response. It then checks the reply with CMessageUtility.IsAck and stores any
' fault in m_Fault. The package deletes also share the m_FileID counter. Each one serializes a
' CAppReqSetPackageData header, writes a CSV attachment to a temp file, sends both, and records
' the CMessageUtility-filled MasterList in m_HashTableFileID under the new file ID before removing
' the temp file.
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.DataObjectV2
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV30
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV55.ComIF
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.NicknameDisplayOrder

Imports Message = DRADEVIO.bt.psa.v4.Utility.Message

Namespace SdkLibV55.ComSequence
    Partial Public MustInherit Class CSdkSequence
        '******************************************************************************
        ' Common members defined in super class
        '******************************************************************************
        'for callback

        'Device Information

        'OAPI

        'Fault


        'Logger

        '******************************************************************************
        ' Common members defined in this class
        '******************************************************************************
        'Common Members

        ''' <summary>
        ''' BoxのPermanentSettingを取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBoxPermanentSetting() As Boolean
            ' The read request asks for the Box item only and carries only the AuthKey. Unlike the
            ' write request in WriteBoxPermanentSetting, it has no LockKey element.
            Dim query As String
            query = _
                "<AppReqGetDevicePermanentSetting>" + _
                    "<OperatorInfo>" + _
                        "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
                    "</OperatorInfo>" + _
                    "<RequestItem>Box</RequestItem>" + _
                "</AppReqGetDevicePermanentSetting>"

            Dim result As String
            ' Both timeouts are 0 and are passed straight to m_Req.Request, which decides what a
            ' zero means.
            Dim AcceptTimeout As Integer = 0
            Dim ReceiveTimeout As Integer = 0
            Try
                'Request
                myLogger.XmlLog("GetBoxPermanentSetting_In", query)
                ' The request name is passed apart from the XML body. The raw reply is stored in
                ' m_Response before it is checked, so callers can inspect the last device reply
                ' after both success and failure.
                result = m_Req.Request("AppReqGetDevicePermanentSetting", AcceptTimeout, ReceiveTimeout, query)
                myLogger.XmlLog("GetBoxPermanentSetting_Out", result)
                m_Response = result

                'IsAck
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    'Common
                    If CMessageUtility.SetBoxPermanentSetting(result, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box) = False Then
                        Return False
                    End If

                    log("GetBoxPermanentSetting", True)
                Else
                    'Get Fault
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)

                    'Log
                    GetOpenApiError()
                    log("GetBoxPermanentSetting", False)

                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Any exception from the request or from parsing is swallowed here. The method
                ' only logs the failure and returns False, and it does not set LastError on this
                ' path.
                log("GetBoxPermanentSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' BoxのPermanentSettingをDeviceに反映する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteBoxPermanentSetting() As Boolean
            Const AcceptTimeout As Integer = 0
            Const ReceiveTimeout As Integer = 0

            ' A missing Box means there is nothing to write. This counts as success, so a caller
            ' chaining several writes carries on.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box Is Nothing Then
                Return True
            End If

            Try
                ' The Box is turned into an XML fragment and spliced in verbatim after LockKey.
                ' The request element order is RequestItem, OperatorInfo, LockKey, then the Box
                ' payload.
                Dim strBox As String = CMessageUtility.GetPermanentSettingBoxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box, m_MessageNamespace)

                Dim query As String
                query = _
                        "<AppReqSetDevicePermanentSetting>" + _
                            "<RequestItem>Box</RequestItem>" + _
                            "<OperatorInfo>" + _
                                "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
                            "</OperatorInfo>" + _
                            "<LockKey>" + m_LockKey + "</LockKey>" + _
                            strBox + _
                    "</AppReqSetDevicePermanentSetting>"

                Dim result As String
                myLogger.XmlLog("WriteBoxPermanentSetting_In", query)
                result = m_Req.Request("AppReqSetDevicePermanentSetting", AcceptTimeout, ReceiveTimeout, query)
                myLogger.XmlLog("WriteBoxPermanentSetting_Out", result)
                m_Response = result

                ' A rejected write fills m_Fault and calls GetOpenApiError. Unlike
                ' GetBoxPermanentSetting, it leaves LastError unchanged.
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    log("WriteBoxPermanentSetting", True)
                Else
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
        ''' Returns True when the before and after snapshots of the Box setting differ, as judged by
        ''' CBox.Equals. The before-side Box must not be Nothing, or the Equals call throws
        ''' NullReferenceException.
        ''' </summary>
        Protected Function isModifiedBoxPermanentSetting() As Boolean
            'Compare Before and After
            Dim box_old As DataObjectV55.Device.AdminSetting.Permanent.CBox = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Box
            Dim box_new As DataObjectV55.Device.AdminSetting.Permanent.CBox = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Box

            'Modified
            Return Not box_old.Equals(box_new)
        End Function

        ''' <summary>
        ''' Chooses one of two WSDL zip files from the device's sysObjectID and unpacks it into the
        ''' folder that holds the zips. It returns True whenever ExtractZip returns, and any
        ''' exception from ExtractZip propagates to the caller.
        ''' </summary>
        Protected Function WsdlExtractZip() As Boolean
            Dim list As New ArrayList
            list.AddRange(TargetSysOIDTable)
            list.Sort()

            Dim zipfile As String
            If list.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                zipfile = m_DataFolder + "\Define\MnvZsPh50Plugin\WSDL\wsdl_midevanCD.zip"
            Else
                zipfile = m_DataFolder + "\Define\MnvZsPh50Plugin\WSDL\wsdl_zuscd.zip"
            End If

            CZipUtility.ExtractZip(zipfile, m_DataFolder + "\Define\MnvZsPh50Plugin\WSDL")
            Return True
        End Function

        ''' <summary>
        ''' 名前解決する関数
        ''' </summary>
        ''' <param name="source">対象の文字列</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Shared Function toIpAddress(ByVal source As String) As String
            ' Resolves a host name through DNS and returns the first address as text, which may be
            ' IPv4 or IPv6 depending on the resolver's order. An IP literal resolves to itself. An
            ' empty result or any exception, including one thrown for a Nothing source, returns
            ' the input unchanged.
            Try
                Dim list() As System.Net.IPAddress = System.Net.Dns.GetHostAddresses(source)
                If list Is Nothing OrElse list.Length = 0 Then
                    Return source
                Else
                    'DNS標準で先頭の要素を採用する
                    Return list(0).ToString()
                End If
            Catch ex As Exception
                '名前解決を行わない
                Return source
            End Try
        End Function

#Region "abbr関連処理"


        ''' <summary>
        ''' Abbreviationを削除するためのPackageを作成し、本体に送信する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean

            ' A device without abbreviation support counts as success, so the calling sequence
            ' goes on with the next delete.
            If isSupportAbbr() = False Then
                'Not Support
                Return True
            End If

            'Initialize
            Const AcceptTimeout As Integer = 0
            ' Package uploads use a receive timeout of 1000, while the setting requests above use
            ' 0. m_Req.Request interprets both values.
            Const ReceiveTimeout As Integer = 1000

            Dim Compress As Boolean = True
            Dim query As Message.CAppReqSetPackageData = New Message.CAppReqSetPackageData
            ' Each delete kind passes its own prefix to getAttachFileName. The file is created by
            ' the package builder below and always removed in the Finally block.
            Dim attachmentFileName As String = getAttachFileName("tmppkgad0")
            Dim MasterList As Hashtable = New Hashtable
            Dim MessageIDList As Hashtable = New Hashtable
            Dim idx As Integer
            Dim executedCountTmp As Integer
            Dim executedCountTotalTmp As Integer

            executedCountTmp = 0
            executedCountTotalTmp = 0
            idx = 0

            Try
                'Create Query
                query.OperatorInfo.AuthKey = m_AuthKey
                query.LockKey = m_LockKey
                query.RequestItem = Message.CAppReqSetPackageData.RequestItemEnum.Abbr
                ' Reporting is switched on with this host's address and the current callback port.
                ' The header names where the device should send its report on the package.
                query.ReportInfo.Enable = Message.CReportInfo.EnableEnum.On
                query.ReportInfo.Address = m_MyAddress
                query.ReportInfo.PortNo = m_CurrentCallbackPort
                query.Operation = Message.CAppReqSetPackageData.OperationEnum.Delete
                query.FileFormat = Message.CAppReqSetPackageData.FileFormatEnum.Csv
                query.StartFlag = Message.CAppReqSetPackageData.StartFlagEnum.Off
                ' m_FileID is incremented before serialization, so the header carries the new ID,
                ' and the same value later keys m_HashTableFileID. The ID is used up even when
                ' nothing is sent: if m_FileID was 4, it becomes 5, and 5 is never sent when
                ' MasterList turns out empty.
                m_FileID += 1
                query.FileID = m_FileID

                'Get Serialized Xml Each Package 
                Dim strAttachmentHeader As String
                ' The header is serialized before the attachment exists, because it does not
                ' depend on the CSV contents.
                strAttachmentHeader = CXmlSerializeUtility.GetSerializedXml(query, GetType(Message.CAppReqSetPackageData), m_MessageNamespace)

                'Create Abbr Package
                CMessageUtility.MakeAbbrPackageDataForDelete(DirectCast(m_OapVersion, DataModels.Version).Major.ToString(), DirectCast(m_OapVersion, DataModels.Version).Minor.ToString(), m_ProductName, attachmentFileName, m_targetDevice.DeviceData.Address.AbbrCollection, MasterList)

                'Execute
                If MasterList Is Nothing OrElse MasterList.Count = 0 Then
                    Return True
                End If

                'OapReq 
                myLogger.XmlLog("DeleteAbbrByPackage_In", strAttachmentHeader)
                ' The header XML and the attachment file go in one request, with compression
                ' requested.
                Dim result As String = m_Req.Request("AppReqSetPackageData", AcceptTimeout, ReceiveTimeout, strAttachmentHeader, attachmentFileName, Compress)
                m_Response = result

                '返答を表示する
                myLogger.XmlLog("DeleteAbbrByPackage_Out", result)

                'Add MasterList to MessageIDList (key = "DeleteAbbrMsg" , value = MasterList)
                MessageIDList.Add("DeleteAbbrMsg", MasterList)
                'Add Executed ID
                m_HashTableFileID(m_FileID) = MessageIDList
                'Log Atach File
                myLogger.log(attachmentFileName, "DeleteAbbrByPackage_AttachmentFile", "")

                'Delete Event
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("Abbr"))
                Else
                    'Get Fault
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    log("DeletePackageData", False, GetMessageResource("Abbr"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions are swallowed without a log entry, and the caller only sees False.
                Return False
            Finally
                ' Finally runs on every exit, including the early True returns, so executedCount
                ' is always assigned. Failures while deleting the temp file are ignored here, so
                ' they cannot replace the method's result.
                executedCount = idx
                'Delete Temp File
                If System.IO.File.Exists(attachmentFileName) Then
                    Try
                        System.IO.File.Delete(attachmentFileName)
                    Catch ex As Exception
                    End Try
                End If
            End Try
        End Function

#End Region

#Region "GroupAbbr関連処理"


        ''' <summary>
        ''' Group Abbreviationを削除するためのPackageを作成し、本体に送信する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteGroupAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean

            ' Follows the same sequence as DeleteAbbrByPackage but uses the group abbreviation
            ' support check, request item, collection and registration key. An unsupported device
            ' again counts as success.
            If isSupportGroupAbbr() = False Then
                'Not Support
                Return True
            End If

            'Initialize
            Const AcceptTimeout As Integer = 0
            Const ReceiveTimeout As Integer = 1000

            Dim Compress As Boolean = True
            Dim query As Message.CAppReqSetPackageData = New Message.CAppReqSetPackageData
            ' The prefix tmppkggd0 keeps this attachment name apart from the other delete kinds
            ' within getAttachFileName.
            Dim attachmentFileName As String = getAttachFileName("tmppkggd0")
            Dim MasterList As Hashtable = New Hashtable
            Dim MessageIDList As Hashtable = New Hashtable
            Dim idx As Integer
            Dim executedCountTmp As Integer
            Dim executedCountTotalTmp As Integer

            executedCountTmp = 0
            executedCountTotalTmp = 0
            idx = 0

            Try
                'Create Query
                query.OperatorInfo.AuthKey = m_AuthKey
                query.LockKey = m_LockKey
                query.RequestItem = Message.CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                query.ReportInfo.Enable = Message.CReportInfo.EnableEnum.On
                query.ReportInfo.Address = m_MyAddress
                query.ReportInfo.PortNo = m_CurrentCallbackPort
                query.Operation = Message.CAppReqSetPackageData.OperationEnum.Delete
                query.FileFormat = Message.CAppReqSetPackageData.FileFormatEnum.Csv
                query.StartFlag = Message.CAppReqSetPackageData.StartFlagEnum.Off
                m_FileID += 1
                query.FileID = m_FileID

                'Get Serialized Xml Each Package 
                Dim strAttachmentHeader As String
                strAttachmentHeader = CXmlSerializeUtility.GetSerializedXml(query, GetType(Message.CAppReqSetPackageData), m_MessageNamespace)

                'Create Group Abbr Package
                CMessageUtility.MakeGroupAbbrPackageDataForDelete(DirectCast(m_OapVersion, DataModels.Version).Major.ToString(), DirectCast(m_OapVersion, DataModels.Version).Minor.ToString(), m_ProductName, attachmentFileName, m_targetDevice.DeviceData.Address.GroupAbbrCollection, MasterList)

                'Execute
                If MasterList Is Nothing OrElse MasterList.Count = 0 Then
                    Return True
                End If

                'OapReq 
                myLogger.XmlLog("DeleteGroupAbbrByPackage_In", strAttachmentHeader)
                Dim result As String = m_Req.Request("AppReqSetPackageData", AcceptTimeout, ReceiveTimeout, strAttachmentHeader, attachmentFileName, Compress)
                m_Response = result

                '返答を表示する
                myLogger.XmlLog("DeleteGroupAbbrByPackage_Out", result)

                'Add MasterList to MessageIDList (key = "DeleteGroupAbbrMsg" , value = MasterList)
                MessageIDList.Add("DeleteGroupAbbrMsg", MasterList)
                'Add Executed ID
                m_HashTableFileID(m_FileID) = MessageIDList
                'Log Atach File
                myLogger.log(attachmentFileName, "DeleteGroupAbbrByPackage_AttachmentFile", "")

                'Delete Event
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("GroupAbbr"))
                Else
                    'Get Fault
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    ' As in the abbreviation delete, a rejection fills m_Fault but does not call
                    ' GetOpenApiError before returning False.
                    log("DeletePackageData", False, GetMessageResource("GroupAbbr"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' executedCount is assigned on every exit, and temp-file deletion errors are
                ' suppressed, as in the other count-reporting deletes.
                executedCount = idx
                'Delete Temp File
                If System.IO.File.Exists(attachmentFileName) Then
                    Try
                        System.IO.File.Delete(attachmentFileName)
                    Catch ex As Exception
                    End Try
                End If
            End Try
        End Function

#End Region

#Region "ProgramKey関連処理"

        ''' <summary>
        ''' ProgramKeyの削除をし、Deviceに送信する
        ''' </summary>
        ''' <returns>処理の成否が返される。</returns>
        ''' <remarks></remarks>
        Public Function DeleteProgramKeyByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean

            ' A device without program key support counts as success. The rest follows the
            ' abbreviation delete, built from ProgramKeyCollection.
            If isSupportProgramKey() = False Then
                'Not Support
                Return True
            End If

            'Initialize
            Const AcceptTimeout As Integer = 0
            Const ReceiveTimeout As Integer = 1000

            Dim Compress As Boolean = True
            Dim query As Message.CAppReqSetPackageData = New Message.CAppReqSetPackageData
            Dim attachmentFileName As String = getAttachFileName("tmppkgpd0")
            Dim MasterList As Hashtable = New Hashtable
            Dim MessageIDList As Hashtable = New Hashtable
            Dim idx As Integer
            Dim executedCountTmp As Integer
            Dim executedCountTotalTmp As Integer

            executedCountTmp = 0
            executedCountTotalTmp = 0
            idx = 0

            Try
                'Create Query
                query.OperatorInfo.AuthKey = m_AuthKey
                query.LockKey = m_LockKey
                query.RequestItem = Message.CAppReqSetPackageData.RequestItemEnum.ProgramKey
                query.ReportInfo.Enable = Message.CReportInfo.EnableEnum.On
                query.ReportInfo.Address = m_MyAddress
                query.ReportInfo.PortNo = m_CurrentCallbackPort
                query.Operation = Message.CAppReqSetPackageData.OperationEnum.Delete
                query.FileFormat = Message.CAppReqSetPackageData.FileFormatEnum.Csv
                query.StartFlag = Message.CAppReqSetPackageData.StartFlagEnum.Off
                m_FileID += 1
                query.FileID = m_FileID

                'Get Serialized Xml Each Package 
                Dim strAttachmentHeader As String
                strAttachmentHeader = CXmlSerializeUtility.GetSerializedXml(query, GetType(Message.CAppReqSetPackageData), m_MessageNamespace)

                'Create Program Key Package
                CMessageUtility.MakeProgramPackageDataForDelete(DirectCast(m_OapVersion, DataModels.Version).Major.ToString(), DirectCast(m_OapVersion, DataModels.Version).Minor.ToString(), m_ProductName, attachmentFileName, m_targetDevice.DeviceData.Address.ProgramKeyCollection, MasterList)

                'Execute
                If MasterList Is Nothing OrElse MasterList.Count = 0 Then
                    Return True
                End If

                'OapReq 
                myLogger.XmlLog("DeleteProgramKeyByPackage_In", strAttachmentHeader)
                Dim result As String = m_Req.Request("AppReqSetPackageData", AcceptTimeout, ReceiveTimeout, strAttachmentHeader, attachmentFileName, Compress)
                m_Response = result

                '返答を表示する
                myLogger.XmlLog("DeleteProgramKeyByPackage_Out", result)

                'Log Atach File
                myLogger.log(attachmentFileName, "DeleteProgramKeyByPackage_AttachmentFile", "")

                'Add Executed ID
                'Add MasterList to MessageIDList (key = DeleteProgramKeyMsg , value = MasterList)
                MessageIDList.Add("DeleteProgramKeyMsg", MasterList)
                ' Registration comes after the attachment is logged and before the ACK check, so a
                ' rejected package still has its entry under this file ID.
                m_HashTableFileID(m_FileID) = MessageIDList

                'Delete Event
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("ProgramKey"))
                Else
                    'Get Fault
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    ' This method calls GetOpenApiError after filling m_Fault, unlike the
                    ' abbreviation and group abbreviation deletes.
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("ProgramKey"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' executedCount is set, and the temp file is removed with its errors suppressed,
                ' whichever path left the Try.
                executedCount = idx
                'Delete Temp File
                If System.IO.File.Exists(attachmentFileName) Then
                    Try
                        System.IO.File.Delete(attachmentFileName)
                    Catch ex As Exception
                    End Try
                End If

            End Try
        End Function

#End Region

#Region "AbbrSmime関連処理"

        ''' <summary>
        ''' AbbrevitionからSMIME情報を消す: Bulkを使う(高速)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteAbbrSmimeByPackage(ByVal smimeDataList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList) As Boolean

            ' Abbreviation support is checked first. An unsupported device returns True even when
            ' S/MIME data was supplied.
            If isSupportAbbr() = False Then
                'Not Support
                Return True
            End If

            ' With no S/MIME entries to remove, the method returns before a file ID is used up or
            ' a temp file is named.
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                Return True
            End If

            'Initialize
            Const AcceptTimeout As Integer = 0
            Const ReceiveTimeout As Integer = 1000

            Dim Compress As Boolean = True
            Dim query As Message.CAppReqSetPackageData = New Message.CAppReqSetPackageData
            Dim attachmentFileName As String = getAttachFileName("tmppkgsad0")
            Dim MasterList As Hashtable = New Hashtable
            Dim MessageIDList As Hashtable = New Hashtable
            Dim idx As Integer
            Dim executedCountTmp As Integer
            Dim executedCountTotalTmp As Integer

            executedCountTmp = 0
            executedCountTotalTmp = 0
            idx = 0

            Try
                'Create Query
                query.OperatorInfo.AuthKey = m_AuthKey
                query.LockKey = m_LockKey
                query.RequestItem = Message.CAppReqSetPackageData.RequestItemEnum.AbbrSmime
                query.ReportInfo.Enable = Message.CReportInfo.EnableEnum.On
                query.ReportInfo.Address = m_MyAddress
                query.ReportInfo.PortNo = m_CurrentCallbackPort
                query.Operation = Message.CAppReqSetPackageData.OperationEnum.Delete
                query.FileFormat = Message.CAppReqSetPackageData.FileFormatEnum.Csv
                query.StartFlag = Message.CAppReqSetPackageData.StartFlagEnum.Off
                m_FileID += 1
                query.FileID = m_FileID

                'Get Serialized Xml Each Package 
                Dim strAttachmentHeader As String
                strAttachmentHeader = CXmlSerializeUtility.GetSerializedXml(query, GetType(Message.CAppReqSetPackageData), m_MessageNamespace)

                'Create Package
                CMessageUtility.MakeAbbrSmimePackageDataForDelete(DirectCast(m_OapVersion, DataModels.Version).Major.ToString(), DirectCast(m_OapVersion, DataModels.Version).Minor.ToString(), m_ProductName, attachmentFileName, smimeDataList, m_targetDevice.DeviceData.Address.AbbrCollection, MasterList)

                'OapReq 
                myLogger.XmlLog("DelteAbbrSmimeByPackage_In", strAttachmentHeader)
                Dim result As String = m_Req.Request("AppReqSetPackageData", AcceptTimeout, ReceiveTimeout, strAttachmentHeader, attachmentFileName, Compress)
                myLogger.XmlLog("DelteAbbrSmimeByPackage_Out", result)
                m_Response = result

                'Add Executed ID
                'Add MasterList to MessageIDList (key = DeleteSMimeMsg , value = MasterList)
                MessageIDList.Add("DeleteSMimeMsg", MasterList)
                m_HashTableFileID(m_FileID) = MessageIDList

                'Log Atach File
                myLogger.log(attachmentFileName, "DelteAbbrSmimeByPackage_AttachmentFile", "")

                'Delete Event
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("AbbrSmime"))
                Else
                    'Get Fault
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    ' A rejection fills m_Fault and calls GetOpenApiError before logging failure
                    ' under the AbbrSmime resource.
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("AbbrSmime"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                'Delete Temp File
                If System.IO.File.Exists(attachmentFileName) Then
                    ' The delete here is not wrapped in its own Try, unlike the count-reporting
                    ' deletes. An exception from File.Delete therefore propagates out of the
                    ' method in place of its return value.
                    System.IO.File.Delete(attachmentFileName)
                End If
            End Try
        End Function

#End Region

#Region "ProgramKeySmime関連処理"

        ''' <summary>
        ''' ProgramKeyからSMIME情報を消す: Bulkを使う(高速)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteProgramKeySmimeByPackage(ByVal smimeDataList As DataObjectV55.Device.Address.Parameter.CSMimeSettingList) As Boolean

            ' Gated on program key support rather than abbreviation support, then returns early on
            ' an empty S/MIME list, as DeleteAbbrSmimeByPackage does.
            If isSupportProgramKey() = False Then
                'Not Support
                Return True
            End If

            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                Return True
            End If

            'Initialize
            Const AcceptTimeout As Integer = 0
            Const ReceiveTimeout As Integer = 1000

            Dim Compress As Boolean = True
            Dim query As Message.CAppReqSetPackageData = New Message.CAppReqSetPackageData
            Dim attachmentFileName As String = getAttachFileName("tmppkgspd0")
            Dim MasterList As Hashtable = New Hashtable
            Dim MessageIDList As Hashtable = New Hashtable
            Dim idx As Integer
            Dim executedCountTmp As Integer
            Dim executedCountTotalTmp As Integer

            executedCountTmp = 0
            executedCountTotalTmp = 0
            idx = 0

            Try
                'Create Query
                query.OperatorInfo.AuthKey = m_AuthKey
                query.LockKey = m_LockKey
                ' The request item is ProgramSmime, which tells the device these S/MIME removals
                ' apply to program keys.
                query.RequestItem = Message.CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                query.ReportInfo.Enable = Message.CReportInfo.EnableEnum.On
                query.ReportInfo.Address = m_MyAddress
                query.ReportInfo.PortNo = m_CurrentCallbackPort
                query.Operation = Message.CAppReqSetPackageData.OperationEnum.Delete
                query.FileFormat = Message.CAppReqSetPackageData.FileFormatEnum.Csv
                query.StartFlag = Message.CAppReqSetPackageData.StartFlagEnum.Off

                m_FileID += 1
                query.FileID = m_FileID

                'Get Serialized Xml Each Package 
                Dim strAttachmentHeader As String
                strAttachmentHeader = CXmlSerializeUtility.GetSerializedXml(query, GetType(Message.CAppReqSetPackageData), m_MessageNamespace)

                'Create Package (AbbrSmime file for ProgramKeySmime --> for program key deletion)
                CMessageUtility.MakeProgramKeySmimePackageDataForDelete(DirectCast(m_OapVersion, DataModels.Version).Major.ToString(), DirectCast(m_OapVersion, DataModels.Version).Minor.ToString(), m_ProductName, attachmentFileName, smimeDataList, m_targetDevice.DeviceData.Address.ProgramKeyCollection, MasterList)

                'OapReq 
                myLogger.XmlLog("DelteProgramKeySmimeByPackage_In", strAttachmentHeader)
                Dim result As String = m_Req.Request("AppReqSetPackageData", AcceptTimeout, ReceiveTimeout, strAttachmentHeader, attachmentFileName, Compress)
                myLogger.XmlLog("DelteProgramKeySmimeByPackage_Out", result)
                m_Response = result

                'Add Executed ID
                'Add MasterList to MessageIDList (key = DeleteSMimeMsg , value = MasterList)
                MessageIDList.Add("DeleteSMimeMsg", MasterList)
                ' Shares the DeleteSMimeMsg key with the abbreviation S/MIME delete, and only the
                ' file ID keeps their registrations apart.
                m_HashTableFileID(m_FileID) = MessageIDList

                'Log Atach File
                myLogger.log(attachmentFileName, "DelteProgramKeySmimeByPackage_AttachmentFile", "")

                'Delete Event
                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    'Get Fault
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            Finally
                'Delete Temp File
                If System.IO.File.Exists(attachmentFileName) Then
                    ' As in DeleteAbbrSmimeByPackage, a failure to delete the temp file escapes
                    ' the method as an exception.
                    System.IO.File.Delete(attachmentFileName)
                End If
            End Try
        End Function
#End Region

    End Class
End Namespace
