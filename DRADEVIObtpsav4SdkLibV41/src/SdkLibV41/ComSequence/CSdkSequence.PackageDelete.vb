' Sends delete requests for several kinds of device data (abbreviation and program-key S/MIME
' settings, tracks, users, user authentication data), each as an AppReqSetPackageData request with
' a CSV attachment. Every method follows the same path: check the feature and the input, fill a
' CAppReqSetPackageData with Operation Delete, serialize it, let CMessageUtility build the package
' for a temporary attachment path, send both through m_Req.Request, and judge the reply with
' IsAck. The methods share m_FileID, which is raised once per sent request, and m_HashTableFileID,
' which keeps each request's message table under that id. They also share m_Response and m_Fault.
' Finally blocks delete the temporary attachment whatever the outcome.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.SystemSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Job
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV41.OpenApiError
Imports DRADEVIO.bt.psa.v4.DataObjectV2
Imports DRADEVIO.bt.psa.v4.DataObjectV32
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.System
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Job.BoxRelation
Imports System.Net.Sockets
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.AbbrCollection
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Utility.LogUtility

Namespace SdkLibV41.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "Member Variables"
#End Region

        ''' <summary>
        ''' Deletes the given S/MIME settings from the abbreviation collection in one package
        ''' request. Returns True when nothing had to be sent or the device acknowledged, and False
        ''' on a fault reply or any exception.
        ''' </summary>
        Public Function DeleteAbbrSmimeByPackage(ByVal smimeDataList As CSMimeSettingList) As Boolean
            ' An unsupported feature counts as success, so callers can run every delete step
            ' without checking support first. No file id is used up in that case.
            If Not isSupportAbbr() Then
                Return True
            End If
            ' A null or empty list also returns True before any state changes, so m_FileID only
            ' advances for requests that are really sent.
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                Return True
            End If

            Dim pkgData As CAppReqSetPackageData
            Dim bAttach As Boolean
            Dim htMsg, htFile As Hashtable
            Dim iFlag As Integer = 0
            Dim iCount, iIndex As Integer
            ' The timeout and flag are handed to m_Req.Request unchanged. The attachment is always
            ' sent, because bAttach is True.
            Dim iTimeout As Integer = 1000
            iCount = 0
            iIndex = 0
            bAttach = True
            pkgData = New CAppReqSetPackageData()
            ' Each method uses its own name prefix here. The attachment files of different delete
            ' kinds therefore get different base names.
            Dim attachFile As String = getAttachFileName("tmppkgsad0")
            htMsg = New Hashtable()
            htFile = New Hashtable()

            Try
                Dim requestXml, responseXml As String
                ' The session's auth and lock keys go into every request. They must already be set
                ' by an earlier login and lock step on this object.
                pkgData.OperatorInfo.AuthKey = m_AuthKey
                pkgData.LockKey = m_LockKey
                pkgData.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime
                ' Reporting is switched on with this client's address and current callback port,
                ' so later device reports for this package come back to this SDK instance.
                pkgData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                pkgData.ReportInfo.Address = m_MyAddress
                pkgData.ReportInfo.PortNo = m_CurrentCallbackPort
                pkgData.Operation = CAppReqSetPackageData.OperationEnum.Delete
                pkgData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                pkgData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The id is raised before use, so each request gets a new number. For example, if
                ' m_FileID was 4, this request carries FileID 5, and its messages are stored under
                ' key 5.
                m_FileID += 1
                pkgData.FileID = m_FileID
                ' The request XML is serialized before the package file is built. This works
                ' because the XML holds only pkgData and not the attachment contents.
                requestXml = CXmlSerializeUtility.GetSerializedXml(pkgData, GetType(CAppReqSetPackageData), m_MessageNamespace)
                ' The major and minor API version numbers are passed as strings. If m_OapVersion
                ' is not that Version type, the CType cast throws, and the method returns False
                ' through the Catch.
                CMessageUtility.MakeAbbrSmimePackageDataForDelete(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, attachFile, smimeDataList, m_targetDevice.DeviceData.Address.AbbrCollection, htMsg)
                myLogger.XmlLog("DelteAbbrSmimeByPackage_In", requestXml)
                ' The request name, the XML and the attachment path go out together. Any exception
                ' thrown here skips the rest of the Try, so no message table is recorded for this
                ' id.
                responseXml = m_Req.Request("AppReqSetPackageData", iFlag, iTimeout, requestXml, attachFile, bAttach)
                myLogger.XmlLog("DelteAbbrSmimeByPackage_Out", responseXml)
                ' The raw reply is kept for the class's other members. If Request throws,
                ' m_Response still holds the previous call's reply.
                m_Response = responseXml
                htFile.Add("DeleteSMimeMsg", htMsg)
                ' The Hashtable indexer is used, so a repeated id replaces the older entry instead
                ' of throwing as Add would. htFile is new on each call, so the Add above cannot
                ' clash.
                m_HashTableFileID(m_FileID) = htFile
                myLogger.log(attachFile, "DelteAbbrSmimeByPackage_AttachmentFile", "")
                ' Only an acknowledging reply counts as success. Any other reply is parsed as a
                ' fault, and GetOpenApiError is called after m_Fault is set.
                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("AbbrSmime"))
                Else
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("AbbrSmime"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions are swallowed and only turn into False. m_Fault is not updated on
                ' this path, so it may still describe an earlier failure.
                Return False
            Finally
                ' The attachment is deleted on success, on failure and on exception alike. It
                ' exists only while this call runs, and the Exists check covers the case where it
                ' was never written.
                If System.IO.File.Exists(attachFile) Then
                    System.IO.File.Delete(attachFile)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Works like DeleteAbbrSmimeByPackage but uses the ProgramSmime request item, its own
        ''' support check and its own attachment prefix.
        ''' </summary>
        Public Function DeleteProgramKeySmimeByPackage(ByVal smimeDataList As CSMimeSettingList) As Boolean
            If Not isSupportProgramKey() Then
                Return True
            End If
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                Return True
            End If

            Dim pkgData As CAppReqSetPackageData
            Dim bAttach As Boolean
            Dim htMsg, htFile As Hashtable
            Dim iFlag As Integer = 0
            Dim iCount, iIndex As Integer
            Dim iTimeout As Integer = 1000
            iCount = 0
            iIndex = 0
            bAttach = True
            pkgData = New CAppReqSetPackageData()
            Dim attachFile As String = getAttachFileName("tmppkgspd0")
            htMsg = New Hashtable()
            htFile = New Hashtable()

            Try
                Dim requestXml, responseXml As String
                pkgData.OperatorInfo.AuthKey = m_AuthKey
                pkgData.LockKey = m_LockKey
                pkgData.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                pkgData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                pkgData.ReportInfo.Address = m_MyAddress
                pkgData.ReportInfo.PortNo = m_CurrentCallbackPort
                pkgData.Operation = CAppReqSetPackageData.OperationEnum.Delete
                pkgData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                pkgData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                m_FileID += 1
                pkgData.FileID = m_FileID
                requestXml = CXmlSerializeUtility.GetSerializedXml(pkgData, GetType(CAppReqSetPackageData), m_MessageNamespace)
                ' The package is built against the program-key collection of the target device
                ' rather than the abbreviation collection. The message table is stored under the
                ' same DeleteSMimeMsg key as in the abbreviation method.
                CMessageUtility.MakeProgramKeySmimePackageDataForDelete(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, attachFile, smimeDataList, m_targetDevice.DeviceData.Address.ProgramKeyCollection, htMsg)
                myLogger.XmlLog("DelteProgramKeySmimeByPackage_In", requestXml)
                responseXml = m_Req.Request("AppReqSetPackageData", iFlag, iTimeout, requestXml, attachFile, bAttach)
                myLogger.XmlLog("DelteProgramKeySmimeByPackage_Out", responseXml)
                m_Response = responseXml
                htFile.Add("DeleteSMimeMsg", htMsg)
                m_HashTableFileID(m_FileID) = htFile
                myLogger.log(attachFile, "DelteProgramKeySmimeByPackage_AttachmentFile", "")
                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                If System.IO.File.Exists(attachFile) Then
                    System.IO.File.Delete(attachFile)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Deletes the given tracks in one package request. executedCount reports a count back
        ''' through ByRef, and dProgressValue is accepted but not read in this method.
        ''' </summary>
        Public Function DeleteTrackByPackage(ByVal _TrackInfoCollection As CTrackInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean
            If Not isSupportTrack() Then
                Return True
            End If
            ' Both early returns leave executedCount exactly as the caller passed it in, because
            ' it is only written in the Finally block below.
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            Dim pkgData As CAppReqSetPackageData
            Dim bAttach As Boolean
            Dim htMsg, htFile As Hashtable
            Dim iFlag As Integer = 0
            Dim iCount, iIndex As Integer
            Dim iTimeout As Integer = 1000
            iCount = 0
            iIndex = 0
            bAttach = True
            pkgData = New CAppReqSetPackageData()
            Dim attachFile As String = getAttachFileName("tmppkgtd0")
            htMsg = New Hashtable()
            htFile = New Hashtable()

            Try
                Dim requestXml, responseXml As String
                pkgData.OperatorInfo.AuthKey = m_AuthKey
                pkgData.LockKey = m_LockKey
                pkgData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track
                pkgData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                pkgData.ReportInfo.Address = m_MyAddress
                pkgData.ReportInfo.PortNo = m_CurrentCallbackPort
                pkgData.Operation = CAppReqSetPackageData.OperationEnum.Delete
                pkgData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                pkgData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                m_FileID += 1
                pkgData.FileID = m_FileID
                requestXml = CXmlSerializeUtility.GetSerializedXml(pkgData, GetType(CAppReqSetPackageData), m_MessageNamespace)
                CMessageUtility.MakeTrackPackageDataForDelete(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, attachFile, _TrackInfoCollection, htMsg)
                ' Unlike the other methods, the track messages are recorded before the request is
                ' sent. The entry under this file id therefore exists even if m_Req.Request
                ' throws.
                htFile.Add("DeleteTrackMsg", htMsg)
                m_HashTableFileID(m_FileID) = htFile
                myLogger.XmlLog("DeleteTrackByPackage_In", requestXml)
                responseXml = m_Req.Request("AppReqSetPackageData", iFlag, iTimeout, requestXml, attachFile, bAttach)
                myLogger.XmlLog("DeleteTrackByPackage_Out", responseXml)
                m_Response = responseXml
                myLogger.log(attachFile, "DeleteTrackByPackage_AttachmentFile", "")
                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("TrackSetting"))
                Else
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("TrackSetting"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' Assigning in Finally sets executedCount on success, on a fault reply and on an
                ' exception alike, once the Try has been entered.
                executedCount = iCount
                If System.IO.File.Exists(attachFile) Then
                    System.IO.File.Delete(attachFile)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Deletes users through the UserAuth request item in one package. It has the same
        ''' early-return rules and the same ByRef executedCount handling as DeleteTrackByPackage.
        ''' </summary>
        Public Function DeleteUserByPackage(ByVal _UserInfoCollection As CUserInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean
            If Not isSupportUser() Then
                Return True
            End If
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim pkgData As CAppReqSetPackageData
            Dim bAttach As Boolean
            Dim htMsg, htFile As Hashtable
            Dim iFlag As Integer = 0
            Dim iCount, iIndex As Integer
            Dim iTimeout As Integer = 1000
            iCount = 0
            iIndex = 0
            bAttach = True
            pkgData = New CAppReqSetPackageData()
            Dim attachFile As String = getAttachFileName("tmppkgud0")
            htMsg = New Hashtable()
            htFile = New Hashtable()

            Try
                Dim requestXml, responseXml As String
                pkgData.OperatorInfo.AuthKey = m_AuthKey
                pkgData.LockKey = m_LockKey
                pkgData.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
                pkgData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                pkgData.ReportInfo.Address = m_MyAddress
                pkgData.ReportInfo.PortNo = m_CurrentCallbackPort
                pkgData.Operation = CAppReqSetPackageData.OperationEnum.Delete
                pkgData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                pkgData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                m_FileID += 1
                pkgData.FileID = m_FileID
                requestXml = CXmlSerializeUtility.GetSerializedXml(pkgData, GetType(CAppReqSetPackageData), m_MessageNamespace)
                CMessageUtility.MakeUserPackageDataForDelete(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, attachFile, _UserInfoCollection, htMsg)
                myLogger.XmlLog("DeleteUserByPackage_In", requestXml)
                responseXml = m_Req.Request("AppReqSetPackageData", iFlag, iTimeout, requestXml, attachFile, bAttach)
                myLogger.XmlLog("DeleteUserByPackage_Out", responseXml)
                m_Response = responseXml
                ' The message table is stored under DeleteUserAuthSettingMsg, which keeps it apart
                ' from the DeleteUserAuthDataMsg key used by DeleteUserAuthDataByPackage.
                htFile.Add("DeleteUserAuthSettingMsg", htMsg)
                m_HashTableFileID(m_FileID) = htFile
                myLogger.log(attachFile, "DeleteUserByPackage_AttachmentFile", "")
                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("UserSetting"))
                Else
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("UserSetting"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' Written here, executedCount is set however the Try ends, while the early returns
                ' above leave it unchanged.
                executedCount = iCount
                If System.IO.File.Exists(attachFile) Then
                    System.IO.File.Delete(attachFile)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Deletes the authentication data of the given users. Both user support and auth-device
        ''' support are required, and a missing one counts as success.
        ''' </summary>
        Public Function DeleteUserAuthDataByPackage(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            If Not isSupportUser() Then
                Return True
            End If
            ' Returning True here means that, on a device without auth-device support, a caller
            ' chaining this after DeleteUserByPackage still sees overall success.
            If Not isSupportAuthDevice() Then
                Return True
            End If
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim pkgData As CAppReqSetPackageData
            Dim bAttach As Boolean
            ' The auth data type is read once, before the Try block. If GetAuthDataType throws,
            ' the exception is not caught by this method.
            Dim authType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
            Dim htMsg, htFile As Hashtable
            Dim iFlag As Integer = 0
            Dim iCount, iIndex As Integer
            Dim iTimeout As Integer = 1000
            iCount = 0
            iIndex = 0
            bAttach = True
            pkgData = New CAppReqSetPackageData()
            Dim attachFile As String = getAttachFileName("tmppkgz0")
            htMsg = New Hashtable()
            htFile = New Hashtable()

            Try
                Dim requestXml, responseXml As String
                pkgData.OperatorInfo.AuthKey = m_AuthKey
                pkgData.LockKey = m_LockKey
                ' The request item follows the auth type: Biometric selects BiometricAuthData,
                ' None sends nothing, and any other value selects CardAuthData.
                Select Case authType
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        pkgData.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case CAuthDeviceSetting.AuthDataTypeEnum.None
                        ' This return runs inside the Try, so Finally still executes, but no
                        ' attachment has been built yet. m_FileID is not raised, so no id is used
                        ' up.
                        Return True
                    Case Else
                        pkgData.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select
                pkgData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                pkgData.ReportInfo.Address = m_MyAddress
                pkgData.ReportInfo.PortNo = m_CurrentCallbackPort
                pkgData.Operation = CAppReqSetPackageData.OperationEnum.Delete
                pkgData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                pkgData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                m_FileID += 1
                pkgData.FileID = m_FileID
                requestXml = CXmlSerializeUtility.GetSerializedXml(pkgData, GetType(CAppReqSetPackageData), m_MessageNamespace)
                ' authType is passed on as well, so the package is built for the same data type
                ' that was chosen for the request item.
                CMessageUtility.MakeAuthDataPackageDataForDelete(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, attachFile, _UserInfoCollection, authType, htMsg)
                myLogger.XmlLog("DeleteUserAuthDataByPackage_In", requestXml)
                responseXml = m_Req.Request("AppReqSetPackageData", iFlag, iTimeout, requestXml, attachFile, bAttach)
                myLogger.XmlLog("DeleteUserAuthDataByPackage_Out", responseXml)
                m_Response = responseXml
                htFile.Add("DeleteUserAuthDataMsg", htMsg)
                m_HashTableFileID(m_FileID) = htFile
                myLogger.log(attachFile, "DeleteUserAuthDataByPackage_AttachmentFile", "")
                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("UserAuthData"))
                Else
                    m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' This method also logs the failure when an exception occurs, which the other
                ' delete methods do not.
                log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                Return False
            Finally
                If System.IO.File.Exists(attachFile) Then
                    System.IO.File.Delete(attachFile)
                End If
            End Try
        End Function
    End Class
End Namespace
