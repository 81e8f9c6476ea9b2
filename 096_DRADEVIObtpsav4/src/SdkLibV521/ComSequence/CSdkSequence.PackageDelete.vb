' Sends package requests that delete ProgramKey, AbbrSmime, ProgramSmime, Track and UserAuth items
' on the target device, or add Photo data for its Abbr entries. Every method runs the same
' sequence. It checks device support, then fills a CAppReqSetPackageData header with the session's
' auth and lock keys and callback address. It takes the next m_FileID, serializes the header to
' XML, writes a CSV attachment through a CMessageUtility builder, and sends both through m_Req as
' AppReqSetPackageData. The builder's message table is kept in m_HashTableFileID under that file
' ID and the raw reply in m_Response; a non-ACK reply fills m_Fault before GetOpenApiError runs,
' and each Finally removes the temporary attachment.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Collections
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObject
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.ConvertDataV23
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ConstantValue
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Management
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV521
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.Data.ConfirmStatus
Imports DRADEVIO.bt.psa.v4.SdkLibV521.ComWorkFlow
Imports DRADEVIO.bt.psa.v4.DataObjectV521.WorkFlow
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.xsd
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.xsd

Namespace SdkLibV521.ComSequence
Partial Public MustInherit Class CSdkSequence


    ''' <summary>
    ''' Delete package data by Program Key
    ''' </summary>
    Public Function DeleteProgramKeyByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

        ' A device without program-key support is treated as having nothing to delete, so the call
        ' succeeds without sending anything; this return is outside the Try, so executedCount is
        ' not assigned on this path.
        If isSupportProgramKey() = False Then
            Return True
        End If


        ' Passed as the first numeric argument of m_Req.Request next to the fixed 1000; every
        ' method in this file sends the same pair.
        Const startNumber As Integer = 0

        Dim blnResult As Boolean = True
        Dim requestData As New CAppReqSetPackageData
        ' Temporary CSV attachment path; each method uses its own prefix, and the file is removed
        ' in Finally whether the request succeeds, fails or throws.
        Dim reqAttachmentFileName As String = getAttachFileName("tmppkgpd0")
        Dim i As Integer = 0
        Dim executedDataCount As Integer = 0
        ' Filled by the CMessageUtility builder and then stored in m_HashTableFileID, so the
        ' instance registered under the file ID is the one the builder wrote into.
        Dim _DeleteProgramKeyMessage As System.Collections.Hashtable = New System.Collections.Hashtable

        Dim _DeleteDataList As System.Collections.Hashtable = New System.Collections.Hashtable

        Try

            ' The header carries the authentication and lock keys from the current session fields.
            requestData.OperatorInfo.AuthKey = Me.m_AuthKey
            requestData.LockKey = Me.m_LockKey
            requestData.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey

            ' Reporting is switched on and pointed at this client's address and current callback
            ' port.
            requestData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            requestData.ReportInfo.Address = m_MyAddress
            requestData.ReportInfo.PortNo = Me.m_CurrentCallbackPort

            ' operation
            requestData.Operation = CAppReqSetPackageData.OperationEnum.Delete
            ' CSV attachment format with StartFlag Off; every method in this file uses these two
            ' settings.
            requestData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            requestData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

            ' Set FileID
            m_FileID += 1
            ' m_FileID is shared instance state advanced once per call before use, so consecutive
            ' requests get distinct IDs, e.g. 5 becomes 6 and this request is sent and registered
            ' as 6.
            requestData.FileID = m_FileID

            ' Serialize Xml
            Dim reqString As String = CXmlSerializeUtility.GetSerializedXml(requestData, GetType(CAppReqSetPackageData), m_MessageNamespace)

            ' Writes the delete CSV for the program keys currently held in the target device's
            ' address data and fills _DeleteProgramKeyMessage; the OAP major and minor versions
            ' are passed as strings.
            CMessageUtility.MakeProgramPackageDataForDelete(CStr(m_OapVersion.Major), CStr(m_OapVersion.Minor), m_ProductName, reqAttachmentFileName, m_targetDevice.DeviceData.Address.ProgramKeyCollection, _DeleteProgramKeyMessage)
            ' Nothing to delete counts as success and no request is sent; m_FileID has already
            ' been advanced, so that number goes to no request.
            If _DeleteProgramKeyMessage Is Nothing OrElse _DeleteProgramKeyMessage.Count = 0 Then
                Return True
            End If

            myLogger.XmlLog("DeleteProgramKeyByPackage_In", reqString)
            ' Sends the XML header and the attachment file together, so the builder above has to
            ' finish writing the file before this call.
            Dim responseString As String = m_Req.Request("AppReqSetPackageData", startNumber, 1000, reqString, reqAttachmentFileName, blnResult)
            m_Response = responseString

            myLogger.XmlLog("DeleteProgramKeyByPackage_Out", responseString)

            myLogger.log(reqAttachmentFileName, "DeleteProgramKeyByPackage_AttachmentFile", "")

            ' The message table is wrapped under DeleteProgramKeyMsg; each package kind in this
            ' file uses its own key, which tells entries of different kinds apart.
            _DeleteDataList.Add("DeleteProgramKeyMsg", _DeleteProgramKeyMessage)

            ' Registered under the file ID just sent and before the ACK check, so the entry stays
            ' even when the device rejects the request.
            m_HashTableFileID.Item(m_FileID) = _DeleteDataList

            ' Only an ACK reply counts as success; anything else is parsed as a fault, stored in
            ' m_Fault, passed on through GetOpenApiError and logged as a failure.
            If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                log("DeletePackageData", True, GetMessageResource("ProgramKey"))
            Else
                m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                GetOpenApiError()
                log("DeletePackageData", False, GetMessageResource("ProgramKey"))
                Return False
            End If

            Return True

        Catch ex As Exception
            ' Any exception, from serialization, the builder or the request, is reported only as
            ' False; m_Fault is not updated on this path.
            Return False

        Finally
            ' Runs on every exit from the Try, including the empty-package return and exceptions.
            executedCount = executedDataCount
            If File.Exists(reqAttachmentFileName) Then
                Try
                    ' Errors while removing the temporary file are ignored here, so they cannot
                    ' replace the method's result.
                    File.Delete(reqAttachmentFileName)
                Catch ex As Exception

                End Try
            End If
        End Try

    End Function

    ''' <summary>
    ''' Deletes the settings in smimeDataList from the device's Abbr entries in one package; a null
    ''' or empty list, or a device without Abbr support, returns True without contacting the device.
    ''' </summary>
    Public Function DeleteAbbrSmimeByPackage(ByVal smimeDataList As CSMimeSettingList) As Boolean

        If isSupportAbbr() = False Then
            Return True
        End If

        If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
            Return True
        End If

        Dim blnResult As Boolean = True
        Const startNumber As Integer = 0
        Dim requestData As New CAppReqSetPackageData
        Dim reqAttachmentFileName As String = getAttachFileName("tmppkgsad0")
        Dim i As Integer = 0
        Dim executedDataCount As Integer = 0
        Dim _DeleteProgramKeyMessage As System.Collections.Hashtable = New System.Collections.Hashtable

        Dim _DeleteDataList As System.Collections.Hashtable = New System.Collections.Hashtable

        Try

            requestData.OperatorInfo.AuthKey = m_AuthKey
            requestData.LockKey = m_LockKey


            requestData.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime

            requestData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            requestData.ReportInfo.Address = m_MyAddress

            requestData.ReportInfo.PortNo = Me.m_CurrentCallbackPort

            ' operation
            requestData.Operation = CAppReqSetPackageData.OperationEnum.Delete
            requestData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            requestData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

            ' Set FileID
            m_FileID += 1
            requestData.FileID = m_FileID

            ' Serialize Xml
            Dim reqString As String = CXmlSerializeUtility.GetSerializedXml(requestData, GetType(CAppReqSetPackageData), m_MessageNamespace)

            ' The builder gets both the caller's list and the device's current AbbrCollection; no
            ' empty-table check follows, so the request is sent once the list is non-empty.
            CMessageUtility.MakeAbbrSmimePackageDataForDelete(CStr(m_OapVersion.Major), CStr(m_OapVersion.Minor), m_ProductName, reqAttachmentFileName,
                                                   smimeDataList, m_targetDevice.DeviceData.Address.AbbrCollection, _DeleteProgramKeyMessage)
            myLogger.XmlLog("DelteAbbrSmimeByPackage_In", reqString)
            Dim responseString As String = m_Req.Request("AppReqSetPackageData", startNumber, 1000, reqString, reqAttachmentFileName, blnResult)
            myLogger.XmlLog("DelteAbbrSmimeByPackage_Out", responseString)

            m_Response = responseString

            ' Stored under DeleteSMimeMsg, the same key DeleteProgramKeySmimeByPackage uses.
            _DeleteDataList.Add("DeleteSMimeMsg", _DeleteProgramKeyMessage)

            m_HashTableFileID.Item(m_FileID) = _DeleteDataList

            myLogger.log(reqAttachmentFileName, "DelteAbbrSmimeByPackage_AttachmentFile", "")

            ' Success and failure are both logged under DeletePackageData with the AbbrSmime
            ' resource text.
            If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                log("DeletePackageData", True, GetMessageResource("AbbrSmime"))
            Else
                m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                GetOpenApiError()
                log("DeletePackageData", False, GetMessageResource("AbbrSmime"))
                Return False
            End If

            Return True

        Catch ex As Exception
            ' Exceptions end as False without touching m_Fault or m_Response.
            Return False

        Finally
            ' Unlike DeleteProgramKeyByPackage, an error while deleting the file here is not
            ' caught and leaves the Finally block as an exception.
            If File.Exists(reqAttachmentFileName) = True Then
                File.Delete(reqAttachmentFileName)
            End If
        End Try

    End Function

    ''' <summary>
    ''' Same sequence as DeleteAbbrSmimeByPackage but for the ProgramSmime item, gated on
    ''' program-key support and checked against the device's ProgramKeyCollection.
    ''' </summary>
    Public Function DeleteProgramKeySmimeByPackage(ByVal smimeDataList As CSMimeSettingList) As Boolean

        If isSupportProgramKey() = False Then
            Return True
        End If

        If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
            Return True
        End If


        Dim blnResult As Boolean = True

        Const startNumber As Integer = 0
        Dim requestData As New CAppReqSetPackageData
        Dim reqAttachmentFileName As String = getAttachFileName("tmppkgspd0")
        Dim i As Integer = 0
        Dim executedDataCount As Integer = 0
        Dim _DeleteProgramKeyMessage As System.Collections.Hashtable = New System.Collections.Hashtable

        Dim _DeleteDataList As System.Collections.Hashtable = New System.Collections.Hashtable
        Try

            requestData.OperatorInfo.AuthKey = m_AuthKey
            requestData.LockKey = m_LockKey
            requestData.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime

            requestData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            requestData.ReportInfo.Address = m_MyAddress
            requestData.ReportInfo.PortNo = Me.m_CurrentCallbackPort

            ' operation
            requestData.Operation = CAppReqSetPackageData.OperationEnum.Delete
            requestData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            requestData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

            ' Set FileID
            m_FileID += 1
            requestData.FileID = m_FileID

            ' Serialize Xml
            Dim reqString As String = CXmlSerializeUtility.GetSerializedXml(requestData, GetType(CAppReqSetPackageData), m_MessageNamespace)

            ' The builder receives the caller's list and the device's program keys; nothing checks
            ' the filled table afterwards, so a non-empty list always leads to a request.
            CMessageUtility.MakeProgramKeySmimePackageDataForDelete(CStr(m_OapVersion.Major), CStr(m_OapVersion.Minor), m_ProductName, reqAttachmentFileName, smimeDataList, m_targetDevice.DeviceData.Address.ProgramKeyCollection, _DeleteProgramKeyMessage)
            myLogger.XmlLog("DelteProgramKeySmimeByPackage_In", reqString)
            Dim responseString As String = m_Req.Request("AppReqSetPackageData", startNumber, 1000, reqString, reqAttachmentFileName, blnResult)

            myLogger.XmlLog("DelteProgramKeySmimeByPackage_Out", responseString)

            m_Response = responseString

            _DeleteDataList.Add("DeleteSMimeMsg", _DeleteProgramKeyMessage)

            ' Registered after the reply, under the file ID assigned above.
            m_HashTableFileID.Item(m_FileID) = _DeleteDataList

            myLogger.log(reqAttachmentFileName, "DelteProgramKeySmimeByPackage_AttachmentFile", "")

            ' Logged with the ProgramKeySmime resource text under DeletePackageData.
            If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                log("DeletePackageData", True, GetMessageResource("ProgramKeySmime"))
            Else
                m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                GetOpenApiError()
                log("DeletePackageData", False, GetMessageResource("ProgramKeySmime"))
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False

        Finally
            If File.Exists(reqAttachmentFileName) = True Then
                File.Delete(reqAttachmentFileName)
            End If
        End Try

    End Function

    ''' <summary>
    ''' Adds photo data for the device's Abbr entries; it runs only when the device supports both
    ''' Abbr and photo data, otherwise it returns True without sending.
    ''' </summary>
    Public Function WriteAbbrPhotoDataByPackage() As Boolean

        If isSupportAbbr() = False Then
            Return True
        End If

        If isSupportPhotoData() = False Then
            Return True
        End If

        Dim blnResult As Boolean = True
        Const startNumber As Integer = 0
        Dim requestData As New CAppReqSetPackageData
        Dim reqAttachmentFileName As String = getAttachFileName("tmppkgap0")
        Dim i As Integer = 0
        Dim executedDataCount As Integer = 0
        Dim _DeleteProgramKeyMessage As System.Collections.Hashtable = New System.Collections.Hashtable

        Dim _DeleteDataList As System.Collections.Hashtable = New System.Collections.Hashtable

        Try

            requestData.OperatorInfo.AuthKey = m_AuthKey
            requestData.LockKey = m_LockKey

            requestData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Photo

            requestData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            requestData.ReportInfo.Address = m_MyAddress
            requestData.ReportInfo.PortNo = Me.m_CurrentCallbackPort

            ' operation
            requestData.Operation = CAppReqSetPackageData.OperationEnum.Add
            ' With the Add operation above, this is the only method in this file that writes
            ' rather than deletes; format and start flag match the delete methods.
            requestData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            requestData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID += 1
            requestData.FileID = m_FileID

            ' Serialize Xml
            Dim reqString As String = CXmlSerializeUtility.GetSerializedXml(requestData, GetType(CAppReqSetPackageData), m_MessageNamespace)

            ' Built from the device's AbbrCollection alone; with no caller-supplied list, whether
            ' anything is sent depends only on what the builder puts in the table.
            CMessageUtility.MakeAbbrPhotoPackageData(CStr(m_OapVersion.Major), CStr(m_OapVersion.Minor), m_ProductName, reqAttachmentFileName, m_targetDevice.DeviceData.Address.AbbrCollection, _DeleteProgramKeyMessage)
            ' An empty table means no photo data to send: True is returned, and the Finally still
            ' removes any attachment the builder created.
            If _DeleteProgramKeyMessage Is Nothing OrElse _DeleteProgramKeyMessage.Count = 0 Then
                Return True
            End If

            myLogger.XmlLog("WriteAbbrPhotoDataByPackage_In", reqString)
            Dim responseString As String = m_Req.Request("AppReqSetPackageData", startNumber, 1000, reqString, reqAttachmentFileName, blnResult)

            myLogger.XmlLog("WriteAbbrPhotoDataByPackage_Out", responseString)

            m_Response = responseString

            ' Stored under SetPhotoDataMsg rather than a Delete key, matching the Add operation.
            _DeleteDataList.Add("SetPhotoDataMsg", _DeleteProgramKeyMessage)

            m_HashTableFileID.Item(m_FileID) = _DeleteDataList

            myLogger.log(reqAttachmentFileName, "WriteAbbrPhotoDataByPackage_AttachmentFile", "")

            ' Logged as SetPackageData, while the delete methods log DeletePackageData.
            If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                log("SetPackageData", True, GetMessageResource("Photo"))
            Else
                m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("Photo"))
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False

        Finally
            'Delete local file if Exist
            If File.Exists(reqAttachmentFileName) = True Then
                File.Delete(reqAttachmentFileName)
            End If
        End Try

    End Function

    ''' <summary>
    ''' Deletes the given track settings in one package; a null or empty collection, or no track
    ''' support, returns True before the Try, so executedCount is not assigned on those paths.
    ''' </summary>
    Public Function DeleteTrackByPackage(ByVal _TrackInfoCollection As CTrackInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

        If isSupportTrack() = False Then
            Return True
        End If

        If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
            Return True
        End If

        Const startNumber As Integer = 0

        Dim blnResult As Boolean = True
        Dim requestData As New CAppReqSetPackageData
        Dim reqAttachmentFileName As String = getAttachFileName("tmppkgtd0")
        Dim i As Integer = 0
        Dim executedDataCount As Integer = 0
        Dim _DeleteProgramKeyMessage As System.Collections.Hashtable = New System.Collections.Hashtable

        Dim _DeleteDataList As System.Collections.Hashtable = New System.Collections.Hashtable

        Try

            requestData.OperatorInfo.AuthKey = m_AuthKey
            requestData.LockKey = m_LockKey

            requestData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track

            requestData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            requestData.ReportInfo.Address = m_MyAddress
            requestData.ReportInfo.PortNo = Me.m_CurrentCallbackPort

            ' operation
            requestData.Operation = CAppReqSetPackageData.OperationEnum.Delete
            requestData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            requestData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID += 1
            requestData.FileID = m_FileID

            ' Serialize Xml
            Dim reqString As String = CXmlSerializeUtility.GetSerializedXml(requestData, GetType(CAppReqSetPackageData), m_MessageNamespace)

            ' The delete CSV comes from the caller's collection only; no device-held track data is
            ' passed in.
            CMessageUtility.MakeTrackPackageDataForDelete(CStr(m_OapVersion.Major), CStr(m_OapVersion.Minor), m_ProductName, reqAttachmentFileName, _TrackInfoCollection, _DeleteProgramKeyMessage)

            ' Here the message table is registered before the request is sent, so the
            ' m_HashTableFileID entry exists even if m_Req.Request throws.
            _DeleteDataList.Add("DeleteTrackMsg", _DeleteProgramKeyMessage)

            m_HashTableFileID.Item(m_FileID) = _DeleteDataList

            myLogger.XmlLog("DeleteTrackByPackage_In", reqString)
            Dim responseString As String = m_Req.Request("AppReqSetPackageData", startNumber, 1000, reqString, reqAttachmentFileName, blnResult)

            myLogger.XmlLog("DeleteTrackByPackage_Out", responseString)

            m_Response = responseString

            myLogger.log(reqAttachmentFileName, "DeleteTrackByPackage_AttachmentFile", "")

            If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                log("DeletePackageData", True, GetMessageResource("TrackSetting"))
            Else
                m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                GetOpenApiError()
                log("DeletePackageData", False, GetMessageResource("TrackSetting"))
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False

        Finally
            'Delete local file if Exist
            executedCount = executedDataCount
            ' executedCount is assigned before the file removal, so it is set even if File.Delete
            ' throws.
            If File.Exists(reqAttachmentFileName) = True Then
                File.Delete(reqAttachmentFileName)
            End If
        End Try

    End Function

    ''' <summary>
    ''' Deletes the given user authentication settings in one package, with the same early returns
    ''' as DeleteTrackByPackage for missing support or an empty collection.
    ''' </summary>
    Public Function DeleteUserByPackage(ByVal _UserInfoCollection As CUserInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

        If isSupportUser() = False Then
            Return True
        End If

        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        Const startNumber As Integer = 0

        Dim blnResult As Boolean = True
        Dim requestData As New CAppReqSetPackageData
        Dim reqAttachmentFileName As String = getAttachFileName("tmppkgud0")
        Dim i As Integer = 0
        Dim executedDataCount As Integer = 0
        Dim _DeleteProgramKeyMessage As System.Collections.Hashtable = New System.Collections.Hashtable

        Dim _DeleteDataList As System.Collections.Hashtable = New System.Collections.Hashtable

        Try

            requestData.OperatorInfo.AuthKey = m_AuthKey
            requestData.LockKey = m_LockKey

            requestData.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth

            requestData.ReportInfo.Enable = CReportInfo.EnableEnum.On

            requestData.ReportInfo.Address = m_MyAddress
            requestData.ReportInfo.PortNo = Me.m_CurrentCallbackPort

            ' operation
            requestData.Operation = CAppReqSetPackageData.OperationEnum.Delete
            requestData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            requestData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

            ' Set FileID
            m_FileID += 1
            requestData.FileID = m_FileID

            ' Serialize Xml
            Dim reqString As String = CXmlSerializeUtility.GetSerializedXml(requestData, GetType(CAppReqSetPackageData), m_MessageNamespace)

            ' Builds the UserAuth delete CSV from the caller's collection only; the device's
            ' stored data is not passed in.
            CMessageUtility.MakeUserPackageDataForDelete(CStr(m_OapVersion.Major), CStr(m_OapVersion.Minor), m_ProductName, reqAttachmentFileName, _UserInfoCollection, _DeleteProgramKeyMessage)
            myLogger.XmlLog("DeleteUserByPackage_In", reqString)
            Dim responseString As String = m_Req.Request("AppReqSetPackageData", startNumber, 1000, reqString, reqAttachmentFileName, blnResult)
            myLogger.XmlLog("DeleteUserByPackage_Out", responseString)
            m_Response = responseString

            ' Registered under DeleteUserAuthSettingMsg after the reply, as in the other delete
            ' methods apart from the track delete.
            _DeleteDataList.Add("DeleteUserAuthSettingMsg", _DeleteProgramKeyMessage)

            m_HashTableFileID.Item(m_FileID) = _DeleteDataList

            myLogger.log(reqAttachmentFileName, "DeleteUserByPackage_AttachmentFile", "")

            ' A rejected request keeps both m_Response and the m_HashTableFileID entry while
            ' returning False.
            If CMessageUtility.IsAck(responseString, m_MessageNamespace) Then
                log("DeletePackageData", True, GetMessageResource("UserSetting"))
            Else
                m_Fault = CMessageUtility.GetFault(responseString, m_MessageNamespace)
                GetOpenApiError()
                log("DeletePackageData", False, GetMessageResource("UserSetting"))
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False

        Finally
            'Delete local file if Exist
            executedCount = executedDataCount
            If File.Exists(reqAttachmentFileName) = True Then
                File.Delete(reqAttachmentFileName)
            End If
        End Try

    End Function

End Class
End Namespace
