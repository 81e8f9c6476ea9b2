' Writes a device's Box permanent setting and sends bulk package requests that delete address
' book, group address book, program key and S/MIME entries or add address book photos. Each
' package method fills a CAppReqSetPackageData with m_AuthKey and m_LockKey and bumps the shared
' m_FileID. It then serializes the request, has CMessageUtility write a CSV attachment to a
' temporary file, and sends both through m_Req.Request. The reply goes to m_Response, the entries
' sent are stored in m_HashTableFileID under the new FileID, and a Nack fills m_Fault. Request XML
' passes through MaskKeysForLog before logging. Two helpers unpack a WSDL zip chosen by the device
' OID and resolve host names to addresses.
Imports System.IO


Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataConvertV53
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.OpenAPISDK

Namespace SdkLibV53.ComSequence
Partial Public MustInherit Class CSdkSequence

    '変数
#Region "変数"

#End Region

    ''' <summary>
    ''' Sends the Box part of the target device's permanent settings as one
    ''' AppReqSetDevicePermanentSetting request. It returns True on an Ack and False on a Nack or
    ''' any exception, and keeps the raw reply in m_Response.
    ''' </summary>
    Public Function WriteBoxPermanentSetting() As Boolean
        Dim result As Boolean
        ' These counters are passed to m_Req.Request for this single request and are not read
        ' afterwards.
        Dim executedCount As Integer = 0
        Dim dproggressvalue As Integer = 0

        ' A target with no Box setting has nothing to write, and that counts as success.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box Is Nothing Then
            Return True
        End If

        Try
            Dim DataList As String
            ' The Box object becomes an XML fragment in the message namespace, which is inserted
            ' as {2} after the LockKey element.
            DataList = CMessageUtility.GetPermanentSettingBoxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box, m_MessageNamespace)

            Dim req As String
            ' The request is built by string formatting, so the key values and the fragment are
            ' inserted as they are, in the order RequestItem, OperatorInfo, LockKey, then the
            ' settings.
            req = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Box</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, DataList)

            ' The request carries both keys, so it is masked before logging; the response is
            ' logged as received.
            Me.myLogger.XmlLog("WriteBoxPermanentSetting_In", MaskKeysForLog(req))

            Dim res As String
            res = m_Req.Request("AppReqSetDevicePermanentSetting", executedCount, dproggressvalue, req)

            Me.myLogger.XmlLog("WriteBoxPermanentSetting_Out", res)

            m_Response = res

            If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                ' 書き込み時Ack応答の場合、正常に終了

                log("WriteBoxPermanentSetting", True)

            Else
                ' 書き込み時Nack応答の場合、書き込み失敗
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                ' GetOpenApiError is called only after m_Fault holds the fault read from this
                ' response.
                GetOpenApiError()

                log("WriteBoxPermanentSetting", False)

                ' This Return False skips the result assignment below, so a Nack ends here.
                Return False
            End If

            result = True

        Catch ex As Exception
            ' An exception from message building, the request or response parsing is logged as a
            ' failed write and turned into False.
            log("WriteBoxPermanentSetting", False)

            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Reports whether the Box permanent setting differs between m_BeforeDeviceData and
    ''' m_AfterDeviceData by CBox.Equals. beforeSetting must not be Nothing because Equals is called
    ''' on it, while afterSetting is only an argument.
    ''' </summary>
    Protected Function isModifiedBoxPermanentSetting() As Boolean

        Dim beforeSetting As DataObjectV53.Device.AdminSetting.Permanent.CBox
        beforeSetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Box

        Dim afterSetting As DataObjectV53.Device.AdminSetting.Permanent.CBox
        afterSetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Box

        Dim res As Boolean = Not beforeSetting.Equals(afterSetting)

        Return res
    End Function

    ''' <summary>
    ''' wsdlファイルのzipファイルを解凍する
    ''' </summary>
    Protected Function WsdlExtractZip() As Boolean
        ' The OID table is copied into an ArrayList, so sorting works on the copy while Contains
        ' searches it.
        Dim sysOIDList As New ArrayList
        sysOIDList.AddRange(TargetSysOIDTable)
        sysOIDList.Sort()

        'MC2530F対策
        Dim zipFileName As String
        If sysOIDList.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) = True Then
            'ModelB用のwsdlファイルを使用する
            zipFileName = m_DataFolder + "\Define\MnvZsPh30Plugin\WSDL\wsdl_midevan.zip"
        Else
            'ModelA用のwsdlファイルを使用する
            zipFileName = m_DataFolder + "\Define\MnvZsPh30Plugin\WSDL\wsdl_Mn2Zmlk.zip"
        End If
        ' Whichever zip was chosen is unpacked into the same WSDL folder under m_DataFolder.
        CZipUtility.ExtractZip(zipFileName, m_DataFolder + "\Define\MnvZsPh30Plugin\WSDL")
    End Function

    ''' <summary>
    ''' DNS逆引きしてIPに変換できる場合、IPアドレスへ変換する
    ''' </summary>
    ''' <param name="source">変換元の文字列。ドメイン名でない場合、DNS逆引きに失敗した場合変換せずに返します。 </param>
    ''' <returns>変換したIPアドレス、または変換前の文字列</returns>
    Protected Shared Function toIpAddress(ByVal source As String) As String
        ' Dns.GetHostAddresses resolves a host name. For a string that is already an IP literal it
        ' returns that address without a lookup, so IP input comes back as its text form.
        Try
            Dim ipAddresses() As System.Net.IPAddress = System.Net.Dns.GetHostAddresses(source)
            ' An empty result is treated like a failed lookup, and the input is returned
            ' unchanged.
            If (ipAddresses Is Nothing OrElse ipAddresses.Length = 0) Then
                Return source
            Else
                ' Only the first address is used, and it may be IPv4 or IPv6 depending on the
                ' order the resolver returns.
                Return ipAddresses(0).ToString
            End If
        Catch ex As Exception
            ' Resolution errors, including those for a Nothing or empty source, are caught and the
            ' input is returned as it is, so the method does not throw to its caller.
            Return source
        End Try
    End Function
    ''' <summary>
    '''     アドレス帳(個別登録)を一括削除する(パッケージ版)
    ''' </summary>
    Public Function DeleteAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean
        ' アドレス帳をサポートしていない場合にはスキップする
        If Not isSupportAbbr() Then
            ' Devices without address book support skip the delete and report success.
            Return True
        End If

        ' maxCount and requestCount go to m_Req.Request with the attachment; each package method
        ' here uses the same 1000 limit.
        Dim maxCount As Integer = 1000

        Dim dproggressvalue As Integer = 0
        Dim requestCount As Integer = 0

        Dim flag_update As Boolean = True

        '書き込み用のデータを作成する
        Dim req As New CAppReqSetPackageData

        'テンポラリファイルへのパスを取得する
        Dim attachmentfilename As String = getAttachFileName("tmppkgad0")
        ' MakeAbbrPackageDataForDelete fills deleteAbbrs with the entries written to the CSV, and
        ' the table is later stored in m_HashTableFileID under this request's FileID.
        Dim deleteAbbrs As Hashtable = New Hashtable
        Dim tmp As Hashtable = New Hashtable
        Try

            ' The keys identify the operator session and the device lock. ReportInfo gives the
            ' device this host's address and callback port for reporting on the package job.
            req.OperatorInfo.AuthKey = m_AuthKey
            req.LockKey = m_LockKey
            req.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
            req.ReportInfo.Enable = CReportInfo.EnableEnum.On
            req.ReportInfo.Address = m_MyAddress
            req.ReportInfo.PortNo = m_CurrentCallbackPort
            req.Operation = CAppReqSetPackageData.OperationEnum.Delete
            req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            ' m_FileID is raised before use, so each package request gets a new FileID; it is
            ' raised even when the method later returns with nothing to send.
            m_FileID = m_FileID + 1
            req.FileID = m_FileID

            Dim xml As String
            ' The request XML is serialized before the attachment is built, and the attachment
            ' does not change it.
            xml = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)
            ' Writes the CSV of address book entries to delete into the temporary file, tagged
            ' with the OAP major and minor version and the product name, and records those entries
            ' in deleteAbbrs.
            CMessageUtility.MakeAbbrPackageDataForDelete(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachmentfilename, m_targetDevice.DeviceData.Address.AbbrCollection, deleteAbbrs)
            ' With no entries to delete nothing is sent, but the Finally block still sets
            ' executedCount and removes any temporary file.
            If deleteAbbrs Is Nothing OrElse deleteAbbrs.Count = 0 Then
                Return True
            End If
            myLogger.XmlLog("DeleteAbbrByPackage_In", MaskKeysForLog(xml))

            Dim res As String
            ' The serialized request and the CSV attachment go to the device in one
            ' AppReqSetPackageData call.
            res = m_Req.Request("AppReqSetPackageData", requestCount, maxCount, xml, attachmentfilename, flag_update)

            m_Response = res

            myLogger.XmlLog("DeleteAbbrByPackage_Out", res)

            tmp.Add("DeleteAbbrMsg", deleteAbbrs)
            ' The deleted entries are stored under the same FileID sent in the request, replacing
            ' any earlier value for that key.
            m_HashTableFileID(m_FileID) = tmp

            myLogger.log(attachmentfilename, "DeleteAbbrByPackage_AttachmentFile", "")

            If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                log("DeletePackageData", True, GetMessageResource("Abbr"))

            Else
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                log("DeletePackageData", False, GetMessageResource("Abbr"))

                Return False
            End If

            Return True

        Catch ex As Exception
            ' Exceptions are turned into False; m_Fault is not updated on this path.
            Return False
        Finally
            ' executedCount is assigned in Finally, so the caller's ByRef value is set on every
            ' exit, including the early returns and the exception path.
            executedCount = dproggressvalue
            ' The temporary CSV is removed whatever the outcome, and a failure to delete it is
            ' ignored so it cannot change the result.
            If File.Exists(attachmentfilename) Then
                Try
                    File.Delete(attachmentfilename)
                Catch ex As Exception
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    '''     グループアドレス帳(個別登録)を一括削除する(パッケージ版)
    ''' </summary>
    Public Function DeleteGroupAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean

        ' アドレス帳をサポートしていない場合にはスキップする
        If Not isSupportGroupAbbr() Then
            ' Skipped as success when the device has no group address book support; the rest
            ' follows the address book delete with group entries, its own temp file prefix and the
            ' GroupAbbr request item.
            Return True
        End If

        Dim maxCount As Integer = 1000

        Dim dproggressvalue As Integer = 0
        Dim requestCount As Integer = 0

        Dim flag_update As Boolean = True

        '書き込み用のデータを作成する
        Dim req As New CAppReqSetPackageData

        'テンポラリファイルへのパスを取得する
        Dim attachmentfilename As String = getAttachFileName("tmppkggd0")
        Dim deleteGroupAbbrs As Hashtable = New Hashtable
        Dim tmp As Hashtable = New Hashtable
        Try
            req.OperatorInfo.AuthKey = m_AuthKey
            req.LockKey = m_LockKey
            ' RequestItem GroupAbbr selects the group address book for the Delete operation.
            req.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
            req.ReportInfo.Enable = CReportInfo.EnableEnum.On
            req.ReportInfo.Address = m_MyAddress
            req.ReportInfo.PortNo = m_CurrentCallbackPort
            req.Operation = CAppReqSetPackageData.OperationEnum.Delete
            req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID = m_FileID + 1
            req.FileID = m_FileID

            Dim xml As String
            xml = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)
            ' Reads GroupAbbrCollection of the target device and fills deleteGroupAbbrs with the
            ' rows written to the attachment.
            CMessageUtility.MakeGroupAbbrPackageDataForDelete(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachmentfilename, m_targetDevice.DeviceData.Address.GroupAbbrCollection, deleteGroupAbbrs)
            ' An empty group list ends here with True, and no request is made.
            If deleteGroupAbbrs Is Nothing OrElse deleteGroupAbbrs.Count = 0 Then
                Return True
            End If

            myLogger.XmlLog("DeleteGroupAbbrByPackage_In", MaskKeysForLog(xml))
            Dim res As String
            res = m_Req.Request("AppReqSetPackageData", requestCount, maxCount, xml, attachmentfilename, flag_update)
            m_Response = res
            myLogger.XmlLog("DeleteGroupAbbrByPackage_Out", res)

            tmp.Add("DeleteGroupAbbrMsg", deleteGroupAbbrs)
            ' Stored under the key DeleteGroupAbbrMsg, separate from the address book key, in the
            ' table for this FileID.
            m_HashTableFileID(m_FileID) = tmp

            myLogger.log(attachmentfilename, "DeleteGroupAbbrByPackage_AttachmentFile", "")

            If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                log("DeletePackageData", True, GetMessageResource("GroupAbbr"))
            Else
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                log("DeletePackageData", False, GetMessageResource("GroupAbbr"))

                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        Finally
            ' As in the address book delete, executedCount and temp file cleanup run on every
            ' exit.
            executedCount = dproggressvalue
            If File.Exists(attachmentfilename) Then
                Try
                    File.Delete(attachmentfilename)
                Catch ex As Exception
                End Try
            End If
        End Try

    End Function

    ''' <summary>
    '''     プログラムキーを一括削除する(パッケージ版)
    ''' </summary>
    Public Function DeleteProgramKeyByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean

        ' プログラムキーをサポートしていない場合にはスキップする
        If Not isSupportProgramKey() Then
            ' Program key deletes are skipped as success when program keys are not supported.
            Return True
        End If

        Dim maxCount As Integer = 1000

        Dim dproggressvalue As Integer = 0
        Dim requestCount As Integer = 0

        Dim flag_update As Boolean = True

        '書き込み用のデータを作成する
        Dim req As New CAppReqSetPackageData

        'テンポラリファイルへのパスを取得する
        Dim attachmentfilename As String = getAttachFileName("tmppkgpd0")
        Dim deleteProgramKeys As Hashtable = New Hashtable
        Dim tmp As Hashtable = New Hashtable
        Try
            req.OperatorInfo.AuthKey = m_AuthKey
            req.LockKey = m_LockKey
            req.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey
            req.ReportInfo.Enable = CReportInfo.EnableEnum.On
            req.ReportInfo.Address = m_MyAddress
            req.ReportInfo.PortNo = m_CurrentCallbackPort
            req.Operation = CAppReqSetPackageData.OperationEnum.Delete
            req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID = m_FileID + 1
            req.FileID = m_FileID

            Dim xml As String
            xml = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)
            ' Builds the delete CSV from ProgramKeyCollection and lists the removed keys in
            ' deleteProgramKeys.
            CMessageUtility.MakeProgramPackageDataForDelete(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachmentfilename, m_targetDevice.DeviceData.Address.ProgramKeyCollection, deleteProgramKeys)
            If deleteProgramKeys Is Nothing OrElse deleteProgramKeys.Count = 0 Then
                Return True
            End If

            myLogger.XmlLog("DeleteProgramKeyByPackage_In", MaskKeysForLog(xml))
            Dim res As String
            res = m_Req.Request("AppReqSetPackageData", requestCount, maxCount, xml, attachmentfilename, flag_update)

            m_Response = res

            myLogger.XmlLog("DeleteProgramKeyByPackage_Out", res)

            myLogger.log(attachmentfilename, "DeleteProgramKeyByPackage_AttachmentFile", "")

            tmp.Add("DeleteProgramKeyMsg", deleteProgramKeys)
            ' Stored as DeleteProgramKeyMsg for this FileID after the reply has been logged.
            m_HashTableFileID(m_FileID) = tmp

            If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                log("DeletePackageData", True, GetMessageResource("ProgramKey"))
            Else
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                ' GetOpenApiError runs after m_Fault is set from this reply and before the failure
                ' is logged.
                GetOpenApiError()
                log("DeletePackageData", False, GetMessageResource("ProgramKey"))

                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        Finally
            ' executedCount is set here on every exit, as in the two delete methods above.
            executedCount = dproggressvalue
            If File.Exists(attachmentfilename) Then
                Try
                    File.Delete(attachmentfilename)
                Catch ex As Exception
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    '''     S/MIME設定(個別登録)を一括削除する(パッケージ版)
    ''' </summary>
    '''<param name="smimeDataList">S/MIME設定リスト</param>
    Public Function DeleteAbbrSmimeByPackage(ByVal smimeDataList As DataObjectV53.Device.Address.Parameter.CSMimeSettingList) As Boolean

        ' アドレス帳をサポートしていない場合にはスキップする
        If Not isSupportAbbr() Then
            ' The S/MIME delete needs address book support. The empty-list check runs only when
            ' that support exists, and both cases return True before any temp file path is made.
            Return True
        Else
            ' 削除するS/MIME設定がない場合、スキップする
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                Return True
            End If
        End If

        Dim maxCount As Integer = 1000

        ' executedCount is local here and only goes to m_Req.Request; this method has no ByRef
        ' counter.
        Dim executedCount As Integer = 0

        Dim flag_update As Boolean = True

        '書き込み用のデータを作成する
        Dim req As New CAppReqSetPackageData

        'テンポラリファイルへのパスを取得する
        Dim attachmentfilename As String = getAttachFileName("tmppkgsad0")
        Dim deleteSMimeList As Hashtable = New Hashtable
        Dim tmp As Hashtable = New Hashtable
        Try
            req.OperatorInfo.AuthKey = m_AuthKey
            req.LockKey = m_LockKey
            req.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime
            req.ReportInfo.Enable = CReportInfo.EnableEnum.On
            req.ReportInfo.Address = m_MyAddress
            req.ReportInfo.PortNo = m_CurrentCallbackPort
            req.Operation = CAppReqSetPackageData.OperationEnum.Delete
            req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID = m_FileID + 1
            req.FileID = m_FileID

            Dim xml As String
            xml = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)
            ' The CSV is built from the given smimeDataList together with AbbrCollection. That
            ' input list was checked for emptiness on entry, so the request is sent without
            ' checking deleteSMimeList.
            CMessageUtility.MakeAbbrSmimePackageDataForDelete(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachmentfilename, smimeDataList, m_targetDevice.DeviceData.Address.AbbrCollection, deleteSMimeList)

            myLogger.XmlLog("DelteAbbrSmimeByPackage_In", MaskKeysForLog(xml))

            Dim res As String
            res = m_Req.Request("AppReqSetPackageData", executedCount, maxCount, xml, attachmentfilename, flag_update)

            myLogger.XmlLog("DelteAbbrSmimeByPackage_Out", res)

            m_Response = res

            tmp.Add("DeleteSMimeMsg", deleteSMimeList)
            ' Stored as DeleteSMimeMsg; the program key S/MIME delete uses the same key name in
            ' its own FileID entry.
            m_HashTableFileID(m_FileID) = tmp

            myLogger.log(attachmentfilename, "DelteAbbrSmimeByPackage_AttachmentFile", "")

            If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                log("DeletePackageData", True, GetMessageResource("AbbrSmime"))

            Else
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                Me.GetOpenApiError()

                log("DeletePackageData", False, GetMessageResource("AbbrSmime"))
                Return False
            End If

            Return True

        Catch
            Return False
        Finally
            ' The temporary file is removed on every exit from the Try, including a Nack and an
            ' exception.
            If File.Exists(attachmentfilename) Then
                File.Delete(attachmentfilename)
            End If
        End Try
    End Function

    ''' <summary>
    '''     プログラムS/MIME設定を一括削除する(パッケージ版)
    ''' </summary>
    ''' <param name="smimeDataList">Nothing時はスキップ</param>
    Public Function DeleteProgramKeySmimeByPackage(ByVal smimeDataList As DataObjectV53.Device.Address.Parameter.CSMimeSettingList) As Boolean

        ' プログラムキーをサポートしていない場合にはスキップする
        If Not isSupportProgramKey() Then
            ' Same entry checks as the address book S/MIME delete, but keyed on program key
            ' support.
            Return True
        Else
            ' 登録するS/MIME設定がない場合、スキップする
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                Return True
            End If
        End If

        Dim maxCount As Integer = 1000

        Dim executedCount As Integer = 0

        Dim flag_update As Boolean = True

        '書き込み用のデータを作成する
        Dim req As New CAppReqSetPackageData

        'テンポラリファイルへのパスを取得する
        Dim attachmentfilename As String = getAttachFileName("tmppkgspd0")
        Dim deleteSMimeList As Hashtable = New Hashtable
        Dim tmp As Hashtable = New Hashtable
        Try
            req.OperatorInfo.AuthKey = m_AuthKey
            req.LockKey = m_LockKey
            ' RequestItem ProgramSmime selects program key S/MIME data for the Delete operation.
            req.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime
            req.ReportInfo.Enable = CReportInfo.EnableEnum.On
            req.ReportInfo.Address = m_MyAddress
            req.ReportInfo.PortNo = m_CurrentCallbackPort
            req.Operation = CAppReqSetPackageData.OperationEnum.Delete
            req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID = m_FileID + 1
            req.FileID = m_FileID

            Dim xml As String
            xml = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)
            ' Combines the given S/MIME list with ProgramKeyCollection to write the delete CSV and
            ' fill deleteSMimeList.
            CMessageUtility.MakeProgramKeySmimePackageDataForDelete(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachmentfilename, smimeDataList, m_targetDevice.DeviceData.Address.ProgramKeyCollection, deleteSMimeList)

            myLogger.XmlLog("DelteProgramKeySmimeByPackage_In", MaskKeysForLog(xml))

            Dim res As String
            res = m_Req.Request("AppReqSetPackageData", executedCount, maxCount, xml, attachmentfilename, flag_update)
            myLogger.XmlLog("DelteProgramKeySmimeByPackage_Out", res)

            m_Response = res

            tmp.Add("DeleteSMimeMsg", deleteSMimeList)
            ' Kept under DeleteSMimeMsg in the table for this request's FileID.
            m_HashTableFileID(m_FileID) = tmp

            myLogger.log(attachmentfilename, "DelteProgramKeySmimeByPackage_AttachmentFile", "")

            If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                log("DeletePackageData", True, GetMessageResource("ProgramKeySmime"))

            Else
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                Me.GetOpenApiError()

                log("DeletePackageData", False, GetMessageResource("ProgramKeySmime"))
                Return False
            End If

            Return True

        Catch
            Return False
        Finally
            ' Cleanup runs whether the reply was an Ack, a Nack or an exception.
            If File.Exists(attachmentfilename) Then
                File.Delete(attachmentfilename)
            End If
        End Try
    End Function


    ''' <summary>
    ''' Uploads address book photo data as a package Add request. It runs only when the device
    ''' supports both the address book and photo data; otherwise it returns True without work.
    ''' </summary>
    Public Function WriteAbbrPhotoDataByPackage() As Boolean

        ' アドレス帳をサポートしていない場合にはスキップする
        If Not isSupportAbbr() Then
            Return True
        End If

        If Not isSupportPhotoData() Then
            Return True
        End If

        Dim maxCount As Integer = 1000

        Dim executedCount As Integer = 0

        Dim flag_update As Boolean = True

        '書き込み用のデータを作成する
        Dim req As New CAppReqSetPackageData

        'テンポラリファイルへのパスを取得する
        Dim attachmentfilename As String = getAttachFileName("tmppkgap0")
        Dim photoData As New Hashtable
        Dim tmp As Hashtable = New Hashtable
        Try
            req.OperatorInfo.AuthKey = m_AuthKey
            req.LockKey = m_LockKey
            req.RequestItem = CAppReqSetPackageData.RequestItemEnum.Photo
            req.ReportInfo.Enable = CReportInfo.EnableEnum.On
            req.ReportInfo.Address = m_MyAddress
            req.ReportInfo.PortNo = m_CurrentCallbackPort
            ' Unlike the deletes in this file, the operation is Add, so the CSV rows are
            ' registered on the device.
            req.Operation = CAppReqSetPackageData.OperationEnum.Add
            req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID = m_FileID + 1
            req.FileID = m_FileID

            Dim xml As String
            xml = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), m_MessageNamespace)
            ' Writes photo data taken from AbbrCollection to the attachment and into photoData; an
            ' empty photoData means nothing was written for sending.
            CMessageUtility.MakeAbbrPhotoPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachmentfilename, m_targetDevice.DeviceData.Address.AbbrCollection, photoData)
            If photoData Is Nothing OrElse photoData.Count = 0 Then
                Return True
            End If

            myLogger.XmlLog("WriteAbbrPhotoDataByPackage_In", MaskKeysForLog(xml))

            Dim res As String
            res = m_Req.Request("AppReqSetPackageData", executedCount, maxCount, xml, attachmentfilename, flag_update)

            myLogger.XmlLog("WriteAbbrPhotoDataByPackage_Out", res)

            m_Response = res

            tmp.Add("SetPhotoDataMsg", photoData)
            ' Stored under SetPhotoDataMsg for this FileID.
            m_HashTableFileID(m_FileID) = tmp

            myLogger.log(attachmentfilename, "WriteAbbrPhotoDataByPackage_AttachmentFile", "")

            If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                log("SetPackageData", True, GetMessageResource("Photo"))

            Else
                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                GetOpenApiError()

                log("SetPackageData", False, GetMessageResource("Photo"))

                Return False
            End If

            Return True

        Catch
            Return False
        Finally
            ' Cleanup of the temporary file runs on every exit, including the early return when
            ' there is no photo data.
            If File.Exists(attachmentfilename) Then
                File.Delete(attachmentfilename)
            End If
        End Try

    End Function

    ''' <summary>
    ''' ログ出力用に認証キーとロックキーを伏せ字にする
    ''' </summary>
    Private Function MaskKeysForLog(ByVal text As String) As String
        ' Replaces every occurrence of the current auth key and lock key in the text with eight
        ' asterisks. For example, with m_AuthKey "abc", "<AuthKey>abc</AuthKey>" becomes
        ' "<AuthKey>********</AuthKey>".
        Dim masked As String = text
        ' Nothing passes through unchanged.
        If masked Is Nothing Then
            Return masked
        End If
        ' Empty or Nothing keys are skipped, because String.Replace throws when the search value
        ' is empty or Nothing.
        If Not String.IsNullOrEmpty(m_AuthKey) Then
            masked = masked.Replace(m_AuthKey, "********")
        End If
        ' The lock key is replaced in text where the auth key is already masked, so each key's own
        ' occurrences are hidden in turn.
        If Not String.IsNullOrEmpty(m_LockKey) Then
            masked = masked.Replace(m_LockKey, "********")
        End If
        Return masked
    End Function
End Class
End Namespace
