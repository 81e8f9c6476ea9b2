' Sends AppReqSetPackageData requests that add or delete entries in the target device's VLAN
' address data, covering abbreviations, group abbreviations, program keys and S/MIME abbreviation
' settings, each uploaded as a CSV attachment. Every method follows the same path: it checks
' feature support, fills a request object with the auth key and either the lock key or an
' active-job check, takes the next m_FileID, serializes the request to XML, has a CMessageUtility
' helper build the attachment into a temporary file and fill a hashtable, then sends both through
' m_Req. The response is kept in m_Response, the hashtable is stored in m_HashTableFileID under
' the same FileID, and a non-Ack reply sets m_Fault and returns False. The temporary file is
' removed in every Finally block, so early returns also clean it up.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary.CommunicationModels.CommunicationLayer
Imports DRADEVIO.bt.psa.v4.SDKBaseLibrary
Imports System.Security.Cryptography
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer

Namespace SdkLibV71.ComSequence
Partial Public MustInherit Class CSdkSequence
    '
    ' 内部データ
    '

    Public Function DeleteGroupAbbrByPackageVLAN(ByRef executedCount As Integer, bActiveJobChk As Boolean) As Boolean
        ' When the device does not support VLAN group abbreviations the call counts as success, so
        ' callers can run every package step unconditionally.
        If Not isSupportGroupAbbrVLAN() Then
            Return True
        End If
        Dim strRequest As String            'OpenAPI要求メッセージ
        Dim strResponse As String           'OpenAPI応答メッセージ
        Dim startNo As Integer = 0          '開始番号(カウント)
        Dim dataCount As Integer = 1000     '取得数(カウント)
        Dim total As Integer = 0            '構成機器に設定されている件数
        Dim boolIsPassword As Boolean = True        'パスワードを含んでいる場合、True
        'AppReqSetPackageData 用意
        Dim obj As New Utility.Message.CAppReqSetPackageData
        ' Temporary path for the CSV attachment; the helper on the Make line receives it and
        ' m_Req.Request sends it, and Finally deletes it whatever the outcome.
        Dim csvNonDeviceAbbrVLAN As String = getAttachFileName("tmppkggd0")
        ' The helper fills this table, and it doubles as the "anything to send" test; it is later
        ' stored per FileID, wrapped in hashTableMsg under a fixed key.
        Dim hashTable As Hashtable = New Hashtable()
        Dim hashTableMsg As Hashtable = New Hashtable()
        Try
            obj.OperatorInfo.AuthKey = m_AuthKey
            ' With bActiveJobChk True the request carries no lock key and sets ActiveJobCheck;
            ' otherwise it sends the session's m_LockKey and turns the check off.
            If (bActiveJobChk) Then
                obj.LockKey = Nothing
                obj.ActiveJobCheck = True
            Else
                obj.LockKey = m_LockKey
                obj.ActiveJobCheck = False
            End If
            obj.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.GroupAbbr
            ' The report is enabled and aimed at this client's m_MyAddress and
            ' m_CurrentCallbackPort.
            obj.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
            obj.ReportInfo.Address = m_MyAddress
            obj.ReportInfo.PortNo = m_CurrentCallbackPort
            obj.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
            obj.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
            obj.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
            ' m_FileID is shared by every package request in the class. It is incremented before
            ' the empty check, so an ID is used up even when nothing is sent; for example m_FileID
            ' 5 becomes 6 and the request carries FileID 6.
            m_FileID += 1
            obj.FileID = m_FileID
            ' The XML is built only from obj, so it can be serialized before the attachment
            ' exists; any obj field changed after this line is not sent.
            strRequest = Utility.CXmlSerializeUtility.GetSerializedXml(obj, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)
            ' The major and minor parts of m_OapVersion are passed as strings together with the
            ' product name; the entries come from the target device's VLAN GroupAbbrCollection,
            ' not from a caller argument.
            Utility.CMessageUtility.MakeGroupAbbrPackageDataForDeleteVLAN(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString, CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString, m_ProductName, csvNonDeviceAbbrVLAN, m_targetDevice.DeviceDataVLAN.Address.GroupAbbrCollection, hashTable)
            ' An empty or Nothing table ends the call as success without sending anything; Finally
            ' still runs and deletes the temporary file.
            If hashTable Is Nothing OrElse hashTable.Count = 0 Then
                Return True
            End If
            myLogger.XmlLog("DeleteGroupAbbrByPackageVLAN_In", strRequest)
            ' startNo 0 and dataCount 1000 are fixed arguments here, and the attachment path and
            ' boolIsPassword True go with the XML request.
            strResponse = m_Req.Request("AppReqSetPackageData", startNo, dataCount, strRequest, csvNonDeviceAbbrVLAN, boolIsPassword)
            ' m_Response keeps the raw reply even when it is not an Ack.
            m_Response = strResponse
            myLogger.XmlLog("DeleteGroupAbbrByPackageVLAN_Out", strResponse)
            hashTableMsg.Add("DeleteGroupAbbrMsg", hashTable)
            ' The table is stored under the FileID sent in the request, so it can be looked up by
            ' that ID; for FileID 6 this gives m_HashTableFileID(6) = {"DeleteGroupAbbrMsg":
            ' hashTable}. This happens before the Ack check, so a rejected request is still
            ' registered, and an existing entry under the same ID is overwritten.
            m_HashTableFileID(m_FileID) = hashTableMsg
            'ファイル仮作成
            myLogger.log(csvNonDeviceAbbrVLAN, "DeleteGroupAbbrByPackage_AttachmentFile", "")
            ' Only an Ack counts as success; anything else is read as a fault and the method
            ' returns False.
            If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                log("DeletePackageData", True, GetMessageResource("GroupAbbr"))
            Else
                m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                log("DeletePackageData", False, GetMessageResource("GroupAbbr"))
                Return False
            End If
            Return True

        Catch ex As Exception
            ' Any exception, including from serialization, the helper or the request, is reduced
            ' to False. m_Fault is not set on this path, so it may still hold a value from an
            ' earlier call.
            Return False
        Finally
            ' total is never changed after its declaration, so executedCount is always set to 0,
            ' on both success and failure.
            executedCount = total

            ' テンポラリファイルが残っていれば削除
            If System.IO.File.Exists(csvNonDeviceAbbrVLAN) Then
                ' A failed delete of the temporary file is swallowed so it cannot replace the
                ' method's return value.
                Try
                    System.IO.File.Delete(csvNonDeviceAbbrVLAN)
                Catch e As Exception
                    ' SystemI/O例外は無視する
                End Try
            End If
        End Try
    End Function

    Public Function DeleteAbbrByPackageVLAN(ByRef executedCount As Integer, bActiveJobChk As Boolean) As Boolean
        ' This method deletes VLAN abbreviations and follows the same flow as the
        ' group-abbreviation delete, differing in the support check, the request item and the
        ' handling of a non-Ack reply.
        If Not isSupportAbbrVLAN() Then
            Return True
        End If
        Dim strRequest As String            'OpenAPI要求メッセージ
        Dim strResponse As String           'OpenAPI応答メッセージ
        Dim startNo As Integer = 0          '開始番号(カウント)
        Dim dataCount As Integer = 1000     '取得数(カウント)
        Dim total As Integer = 0            '構成機器に設定されている件数
        Dim boolIsPassword As Boolean = True        'パスワードを含んでいる場合、True
        'AppReqSetPackageData 用意
        Dim obj As New Utility.Message.CAppReqSetPackageData
        Dim csvNonDeviceAbbrVLAN As String = getAttachFileName("tmppkgad0")
        Dim hashTable As Hashtable = New Hashtable()
        Dim hashTableMsg As Hashtable = New Hashtable()
        Try
            obj.OperatorInfo.AuthKey = m_AuthKey
            If (bActiveJobChk) Then
                obj.LockKey = Nothing
                obj.ActiveJobCheck = True
            Else
                obj.LockKey = m_LockKey
                obj.ActiveJobCheck = False
            End If
            obj.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.Abbr
            obj.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
            obj.ReportInfo.Address = m_MyAddress
            obj.ReportInfo.PortNo = m_CurrentCallbackPort
            obj.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
            obj.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
            obj.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID += 1
            obj.FileID = m_FileID
            strRequest = Utility.CXmlSerializeUtility.GetSerializedXml(obj, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)
            ' The rows to delete come from the target device's VLAN AbbrCollection.
            Utility.CMessageUtility.MakeAbbrPackageDataForDeleteVLAN(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString, CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString, m_ProductName, csvNonDeviceAbbrVLAN, m_targetDevice.DeviceDataVLAN.Address.AbbrCollection, hashTable)
            If hashTable Is Nothing OrElse hashTable.Count = 0 Then
                Return True
            End If
            myLogger.XmlLog("DeleteAbbrByPackageVLAN_In", strRequest)
            strResponse = m_Req.Request("AppReqSetPackageData", startNo, dataCount, strRequest, csvNonDeviceAbbrVLAN, boolIsPassword)
            m_Response = strResponse
            myLogger.XmlLog("DeleteAbbrByPackageVLAN_Out", strResponse)
            hashTableMsg.Add("DeleteAbbrMsg", hashTable)
            m_HashTableFileID(m_FileID) = hashTableMsg
            'ファイル仮作成
            myLogger.log(csvNonDeviceAbbrVLAN, "DeleteAbbrByPackage_AttachmentFile", "")
            If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                log("DeletePackageData", True, GetMessageResource("Abbr"))
            Else
                ' On a non-Ack reply, SetWriteFailedStatusForAbbrForPackage is applied to the
                ' device's AbbrCollection first. If it returns True, the reply counts as handled:
                ' m_Fault is left untouched and the method returns True. Only when it returns
                ' False is the fault read and False returned.
                If Utility.CMessageUtility.SetWriteFailedStatusForAbbrForPackage(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataVLAN.Address.AbbrCollection) = False Then
                    m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    log("DeletePackageData", False, GetMessageResource("Abbr"))
                    Return False
                End If
            End If
            Return True

        Catch ex As Exception
            Return False
        Finally
            ' As in the group delete, executedCount always ends up 0.
            executedCount = total

            ' テンポラリファイルが残っていれば削除
            If System.IO.File.Exists(csvNonDeviceAbbrVLAN) Then
                Try
                    System.IO.File.Delete(csvNonDeviceAbbrVLAN)
                Catch e As Exception
                    ' SystemI/O例外は無視する
                End Try
            End If
        End Try
    End Function

    Public Function WriteAbbrByPackageVLAN(ByRef executedCount As Integer, abbrList As DataObjectV71.Device.Address.CAbbrCollection, bActiveJobChk As Boolean) As Boolean
        ' This method adds VLAN abbreviations from the caller's abbrList, with Operation Add and
        ' no deletion.
        If Not isSupportAbbrVLAN() Then
            Return True
        End If
        Dim strRequest As String            'OpenAPI要求メッセージ
        Dim strResponse As String           'OpenAPI応答メッセージ
        Dim startNo As Integer = 0          '開始番号(カウント)
        Dim dataCount As Integer = 1000     '取得数(カウント)
        Dim total As Integer = 0            '構成機器に設定されている件数
        Dim boolIsPassword As Boolean = True        'パスワードを含んでいる場合、True
        'AppReqSetPackageData 用意
        Dim obj As New Utility.Message.CAppReqSetPackageData
        Dim csvNonDeviceAbbrVLAN As String = getAttachFileName("tmppkga0")
        Dim hashTable As Hashtable = New Hashtable()
        Dim hashTableMsg As Hashtable = New Hashtable()
        Try
            obj.OperatorInfo.AuthKey = m_AuthKey
            If (bActiveJobChk) Then
                obj.LockKey = Nothing
                obj.ActiveJobCheck = True
            Else
                obj.LockKey = m_LockKey
                obj.ActiveJobCheck = False
            End If
            obj.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.Abbr
            obj.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
            obj.ReportInfo.Address = m_MyAddress
            obj.ReportInfo.PortNo = m_CurrentCallbackPort
            obj.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
            obj.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
            obj.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID += 1
            obj.FileID = m_FileID
            strRequest = Utility.CXmlSerializeUtility.GetSerializedXml(obj, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)
            ' The attachment is built from abbrList, not from the device collection.
            Utility.CMessageUtility.MakeAbbrPackageDataVLAN(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString, CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString, m_ProductName, csvNonDeviceAbbrVLAN, abbrList, hashTable)
            If hashTable Is Nothing OrElse hashTable.Count = 0 Then
                Return True
            End If
            myLogger.XmlLog("WriteAbbrByPackageVLAN_In", strRequest)
            strResponse = m_Req.Request("AppReqSetPackageData", startNo, dataCount, strRequest, csvNonDeviceAbbrVLAN, boolIsPassword)
            myLogger.XmlLog("WriteAbbrByPackageVLAN_Out", strResponse)
            ' Here the response is logged before it is stored in m_Response, which is the reverse
            ' of the delete methods; the order has no effect on the result.
            m_Response = strResponse
            hashTableMsg.Add("SetAbbrMsg", hashTable)
            m_HashTableFileID(m_FileID) = hashTableMsg
            'ファイル仮作成
            myLogger.log(csvNonDeviceAbbrVLAN, "WriteAbbrByPackage_AttachmentFile", "")
            If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                log("SetPackageData", True, GetMessageResource("Abbr"))
            Else
                ' Failed-write statuses are marked on m_targetDevice's AbbrCollection, not on
                ' abbrList, so the caller's list is left as it was unless the two are the same
                ' object.
                If Utility.CMessageUtility.SetWriteFailedStatusForAbbrForPackage(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataVLAN.Address.AbbrCollection) = False Then
                    m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    ' The write methods also call GetOpenApiError after reading the fault; the
                    ' delete methods do not.
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("Abbr"))
                    Return False
                End If
            End If
            Return True

        Catch ex As Exception
            Return False
        Finally
            ' executedCount is always set to 0 here as well.
            executedCount = total

            ' テンポラリファイルが残っていれば削除
            If System.IO.File.Exists(csvNonDeviceAbbrVLAN) Then
                Try
                    System.IO.File.Delete(csvNonDeviceAbbrVLAN)
                Catch e As Exception
                    ' SystemI/O例外は無視する
                End Try
            End If
        End Try
    End Function


    Public Function WriteGroupAbbrByPackageVLAN(bActiveJobChk As Boolean) As Boolean
        ' This method adds VLAN group abbreviations taken from the device's GroupAbbrCollection.
        ' It has no executedCount parameter, and a non-Ack reply always returns False.
        If Not isSupportGroupAbbrVLAN() Then
            Return True
        End If
        Dim strRequest As String            'OpenAPI要求メッセージ
        Dim strResponse As String           'OpenAPI応答メッセージ
        Dim startNo As Integer = 0          '開始番号(カウント)
        Dim dataCount As Integer = 1000     '取得数(カウント)
        Dim boolIsPassword As Boolean = True        'パスワードを含んでいる場合、True

        'AppReqSetPackageData 用意
        Dim obj As New Utility.Message.CAppReqSetPackageData
        Dim csvNonDeviceAbbrVLAN As String = getAttachFileName("tmppkgg0")
        Dim hashTable As Hashtable = New Hashtable()
        Dim hashTableMsg As Hashtable = New Hashtable()
        Try
            obj.OperatorInfo.AuthKey = m_AuthKey
            If (bActiveJobChk) Then
                obj.LockKey = Nothing
                obj.ActiveJobCheck = True
            Else
                obj.LockKey = m_LockKey
                obj.ActiveJobCheck = False
            End If
            obj.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.GroupAbbr
            obj.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
            obj.ReportInfo.Address = m_MyAddress
            obj.ReportInfo.PortNo = m_CurrentCallbackPort
            obj.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
            obj.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
            obj.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID += 1
            obj.FileID = m_FileID
            strRequest = Utility.CXmlSerializeUtility.GetSerializedXml(obj, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)
            Utility.CMessageUtility.MakeGroupAbbrPackageDataVLAN(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString, CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString, m_ProductName, csvNonDeviceAbbrVLAN, m_targetDevice.DeviceDataVLAN.Address.GroupAbbrCollection, hashTable)
            If hashTable Is Nothing OrElse hashTable.Count = 0 Then
                Return True
            End If

            myLogger.XmlLog("WriteGroupAbbrByPackageVLAN_In", strRequest)
            strResponse = m_Req.Request("AppReqSetPackageData", startNo, dataCount, strRequest, csvNonDeviceAbbrVLAN, boolIsPassword)
            myLogger.XmlLog("WriteGroupAbbrByPackageVLAN_Out", strResponse)
            m_Response = strResponse
            ' The attachment is logged before the table is registered; the Ack check still comes
            ' after both steps.
            myLogger.log(csvNonDeviceAbbrVLAN, "WriteGroupAbbrByPackage_AttachmentFile", "")

            hashTableMsg.Add("SetGroupAbbrMsg", hashTable)
            m_HashTableFileID(m_FileID) = hashTableMsg
            If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                log("SetPackageData", True, GetMessageResource("GroupAbbr"))
            Else
                m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("GroupAbbr"))
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            ' テンポラリファイルが残っていれば削除
            If System.IO.File.Exists(csvNonDeviceAbbrVLAN) Then
                ' Unlike in the abbreviation methods, this delete is not wrapped in its own Try,
                ' so an I/O exception here escapes to the caller even after a Return.
                System.IO.File.Delete(csvNonDeviceAbbrVLAN)
            End If
        End Try
    End Function

    Public Function WriteProgramKeyByPackageVLAN(pgList As DataObjectV71.Device.Address.CProgramKeyCollection, bActiveJobChk As Boolean) As Boolean
        ' This method adds VLAN program keys from the caller's pgList and follows the
        ' group-abbreviation write flow, including its failure handling.
        If Not isSupportProgramKeyVLAN() Then
            Return True
        End If
        Dim strRequest As String            'OpenAPI要求メッセージ
        Dim strResponse As String           'OpenAPI応答メッセージ
        Dim startNo As Integer = 0          '開始番号(カウント)
        Dim dataCount As Integer = 1000     '取得数(カウント)
        Dim boolIsPassword As Boolean = True        'パスワードを含んでいる場合、True

        'AppReqSetPackageData 用意
        Dim obj As New Utility.Message.CAppReqSetPackageData
        Dim csvNonDeviceProgramKeyVLAN As String = getAttachFileName("tmppkgp0")
        Dim hashTable As Hashtable = New Hashtable()
        Dim hashTableMsg As Hashtable = New Hashtable()
        Try
            obj.OperatorInfo.AuthKey = m_AuthKey
            If (bActiveJobChk) Then
                obj.LockKey = Nothing
                obj.ActiveJobCheck = True
            Else
                obj.LockKey = m_LockKey
                obj.ActiveJobCheck = False
            End If
            obj.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.ProgramKey
            obj.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
            obj.ReportInfo.Address = m_MyAddress
            obj.ReportInfo.PortNo = m_CurrentCallbackPort
            obj.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
            obj.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
            obj.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID += 1
            obj.FileID = m_FileID

            strRequest = Utility.CXmlSerializeUtility.GetSerializedXml(obj, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

            ' The program-key helper receives pgList and the same version, product and path
            ' arguments as the other helpers.
            Utility.CMessageUtility.MakeProgramPackageDataVLAN(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString, CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString, m_ProductName, csvNonDeviceProgramKeyVLAN, pgList, hashTable)
            If hashTable Is Nothing OrElse hashTable.Count = 0 Then
                Return True
            End If

            myLogger.XmlLog("WriteProgramKeyByPackageVLAN_In", strRequest)
            strResponse = m_Req.Request("AppReqSetPackageData", startNo, dataCount, strRequest, csvNonDeviceProgramKeyVLAN, boolIsPassword)
            myLogger.XmlLog("WriteProgramKeyByPackageVLAN_Out", strResponse)
            m_Response = strResponse
            myLogger.log(csvNonDeviceProgramKeyVLAN, "WriteProgramKeyByPackage_AttachmentFile", "")

            hashTableMsg.Add("SetProgramKeyMsg", hashTable)
            ' The table is registered under the key "SetProgramKeyMsg" for the current FileID.
            m_HashTableFileID(m_FileID) = hashTableMsg

            If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                log("SetPackageData", True, GetMessageResource("ProgramKey"))
            Else
                m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("ProgramKey"))
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            ' テンポラリファイルが残っていれば削除
            If System.IO.File.Exists(csvNonDeviceProgramKeyVLAN) Then
                ' As in the group write, an exception from this delete is not caught inside
                ' Finally.
                System.IO.File.Delete(csvNonDeviceProgramKeyVLAN)
            End If
        End Try
    End Function

    Public Function WriteAbbrSmimeByPackageVLAN(SMimeList As DataObjectV71.Device.Address.Parameter.CSMimeSettingList, bActiveJobChk As Boolean) As Boolean
        ' S/MIME settings are gated on the abbreviation support check, not on a separate one.
        If Not isSupportAbbrVLAN() Then
            Return True
        End If
        ' An empty or Nothing list returns True before any FileID is used up, unlike the other
        ' methods, which can only detect emptiness after incrementing m_FileID.
        If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
            Return True
        End If
        Dim strRequest As String            'OpenAPI要求メッセージ
        Dim strResponse As String           'OpenAPI応答メッセージ
        Dim startNo As Integer = 0          '開始番号(カウント)
        Dim dataCount As Integer = 1000     '取得数(カウント)
        Dim boolIsPassword As Boolean = True        'パスワードを含んでいる場合、True

        'AppReqSetPackageData 用意
        Dim obj As New Utility.Message.CAppReqSetPackageData
        Dim csvNonDeviceAbbrSmimeVLAN As String = getAttachFileName("tmppkgsa0")
        Dim hashTable As Hashtable = New Hashtable()
        Dim hashTableMsg As Hashtable = New Hashtable()
        Try
            obj.OperatorInfo.AuthKey = m_AuthKey
            If (bActiveJobChk) Then
                obj.LockKey = Nothing
                obj.ActiveJobCheck = True
            Else
                obj.LockKey = m_LockKey
                obj.ActiveJobCheck = False
            End If
            obj.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.AbbrSmime
            obj.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
            obj.ReportInfo.Address = m_MyAddress
            obj.ReportInfo.PortNo = m_CurrentCallbackPort
            obj.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
            obj.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
            obj.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID += 1
            obj.FileID = m_FileID

            strRequest = Utility.CXmlSerializeUtility.GetSerializedXml(obj, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

            ' The helper receives both the S/MIME settings and the device's VLAN AbbrCollection
            ' alongside the usual arguments.
            Utility.CMessageUtility.MakeAbbrSmimePackageDataVLAN(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString, CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString, m_ProductName, csvNonDeviceAbbrSmimeVLAN, SMimeList, m_targetDevice.DeviceDataVLAN.Address.AbbrCollection, hashTable)
            ' This method has no empty-table check after the helper, so the request is sent
            ' whenever SMimeList has entries, even if the table comes back empty.
            myLogger.XmlLog("WriteAbbrSmimeByPackageVLAN_In", strRequest)
            strResponse = m_Req.Request("AppReqSetPackageData", startNo, dataCount, strRequest, csvNonDeviceAbbrSmimeVLAN, boolIsPassword)
            myLogger.XmlLog("WriteAbbrSmimeByPackageVLAN_Out", strResponse)
            m_Response = strResponse

            hashTableMsg.Add("SetSMimeMsg", hashTable)
            ' The table is registered under "SetSMimeMsg" before the Ack check, so a rejected
            ' request still leaves an entry for its FileID.
            m_HashTableFileID(m_FileID) = hashTableMsg
            myLogger.log(csvNonDeviceAbbrSmimeVLAN, "WriteAbbrSmimeByPackage_AttachmentFile", "")

            If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) = True Then
                log("SetPackageData", True, GetMessageResource("AbbrSmime"))
            Else
                m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("AbbrSmime"))
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            ' テンポラリファイルが残っていれば削除
            If System.IO.File.Exists(csvNonDeviceAbbrSmimeVLAN) Then
                ' As in the other write methods here, a failure to delete the file propagates out
                ' of Finally.
                System.IO.File.Delete(csvNonDeviceAbbrSmimeVLAN)
            End If
        End Try
    End Function

End Class
End Namespace
