Imports System.IO
Imports System.Xml.Serialization
Imports System.Runtime.InteropServices
Imports System.Management

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.Establishment
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Jobs
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.SystemUsers
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.MemoryAddressList
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV53.ComSequence

Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.MFPData
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.CryptoController
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Security.Cryptography
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.License.ExtendedOption

Namespace SdkLibV53.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "プロパティ"

        'v4*****************************************************************************

#End Region

        '▲add 2016.02.18
#Region "Delete Track/User by Package"

        ''' <summary>
        ''' Asks the device to delete the given track records in one package request and returns
        ''' True on an Ack. It also returns True without contacting the device when tracking is
        ''' unsupported or the collection is Nothing or empty, so callers see nothing to do as
        ''' success. executedCount is assigned in Finally, so it is set on every exit path,
        ''' including exceptions and the early Exit Function.
        ''' </summary>
        Public Function DeleteTrackByPackage(ByVal _TrackInfoCollection As CTrackInfoCollection, ByRef executedCount As Integer, _
                                            Optional ByVal dProgressValue As Double = 0.0) As Boolean
            If isSupportTrack() = False Then
                Return True
            End If
            'Return true if Track is empty and no need to delete.
            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            Dim ExecutetCountAll As Integer = 0
            Dim DEF_MAXRCD = 1000
            Dim NumberExcuted As Integer = 0
            Dim NumberExcutedSuccess As Integer = 0
            Dim RequestResult As Boolean = True

            Dim SetPackageData = New CAppReqSetPackageData
            Dim ReturnValue As Boolean
            Dim SetJobExpStngMsg As Hashtable
            Dim tempFileID2 As Hashtable

            ' getAttachFileName builds the attachment path from a prefix, and each package method
            ' passes its own prefix. The same path is deleted in Finally.
            Dim tmpFileName As String = getAttachFileName("tmppkgtd0")

            SetJobExpStngMsg = New Hashtable
            tempFileID2 = New Hashtable
            Try

                ' Credentials come from the shared m_AuthKey and m_LockKey fields, so these must
                ' hold the current session's values before this call.
                SetPackageData.OperatorInfo.AuthKey = m_AuthKey
                SetPackageData.LockKey = m_LockKey

                SetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track
                ' With reporting on, the device is given this host's address and callback port.
                ' The m_HashTableFileID entry stored below is keyed for the notifications that
                ' arrive there.
                SetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                SetPackageData.ReportInfo.Address = m_MyAddress
                SetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                SetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Delete
                SetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                SetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' The ID is incremented before use, so each package request gets a new one, and
                ' the same value keys m_HashTableFileID. For example, if m_FileID was 4, both the
                ' header and the table entry use 5.
                m_FileID = m_FileID + 1
                SetPackageData.FileID = m_FileID

                Dim AppReqSetPackage As String = CXmlSerializeUtility.GetSerializedXml(SetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' Writes the delete rows into tmpFileName and fills SetJobExpStngMsg. It must run
                ' before Request because the file is sent as the attachment of that call.
                CMessageUtility.MakeTrackPackageDataForDelete(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, _
                             tmpFileName, _TrackInfoCollection, SetJobExpStngMsg)

                ' Here the message table is registered before the request is sent, so it exists
                ' even if Request throws. Assigning by index replaces any entry already stored
                ' under the same ID instead of throwing as Hashtable.Add would.
                tempFileID2.Add("DeleteTrackMsg", SetJobExpStngMsg)
                m_HashTableFileID(m_FileID) = tempFileID2 ' for eventNotification

                myLogger.XmlLog("DeleteTrackByPackage_In", AppReqSetPackage)
                ' This overload sends the serialized header together with the attachment file at
                ' tmpFileName.
                Dim result As String = m_Req.Request("AppReqSetPackageData", ExecutetCountAll, DEF_MAXRCD, AppReqSetPackage, tmpFileName, RequestResult)

                myLogger.XmlLog("DeleteTrackByPackage_Out", result)
                m_Response = result
                myLogger.log(tmpFileName, "DeleteTrackByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("TrackSetting"))
                Else
                    ' The fault is parsed from the reply before GetOpenApiError is called, which
                    ' lets that method work from the freshly set m_Fault.
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("TrackSetting"))
                    ReturnValue = False
                    ' Exit Function inside Try still runs Finally, so executedCount is set and the
                    ' temporary file is deleted before False is returned.
                    Exit Function
                End If
                ReturnValue = True

            Catch ex As System.Exception
                ' Any exception from serialization, file building or the request becomes False.
                ' m_Fault is left as it was, and nothing is logged.
                ReturnValue = False
            Finally
                executedCount = NumberExcuted

                ' Deleting here covers success, fault and exception alike, so no CSV with the
                ' deleted records stays on disk.
                If File.Exists(tmpFileName) Then
                    File.Delete(tmpFileName)
                End If
            End Try

            Return ReturnValue
        End Function
        ''' <summary>
        ''' SetPackageData
        ''' </summary>
        ''' <returns>result</returns>
        Public Function DeleteUserByPackage(ByVal _UserInfoCollection As CUserInfoCollection, ByRef executedCount As Integer, _
                                            Optional ByVal dProgressValue As Double = 0.0) As Boolean
            ' Same flow as DeleteTrackByPackage, but for user authentication records. It returns
            ' True without any request when users are unsupported or the collection is Nothing or
            ' empty.
            If isSupportUser() = False Then
                Return True
            End If
            'Return true if UserInfoCollection is Nothing or user count = 0 and no need to delete.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim ExecutetCountAll As Integer = 0
            Dim DEF_MAXRCD = 1000
            Dim NumberExcuted As Integer = 0
            Dim NumberExcutedSuccess As Integer = 0
            Dim RequestResult As Boolean = True

            Dim SetPackageData = New CAppReqSetPackageData
            Dim ReturnValue As Boolean
            Dim DeleteUserAuthSetting As Hashtable
            Dim tempFileID2 As Hashtable

            Dim tmpFileName As String = getAttachFileName("tmppkgud0")

            DeleteUserAuthSetting = New Hashtable
            tempFileID2 = New Hashtable
            Try

                SetPackageData.OperatorInfo.AuthKey = m_AuthKey
                SetPackageData.LockKey = m_LockKey

                ' UserAuth selects the user records for this delete. The CSV built below must
                ' describe the same item.
                SetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
                SetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                SetPackageData.ReportInfo.Address = m_MyAddress
                SetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                SetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Delete
                SetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                SetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                m_FileID = m_FileID + 1
                SetPackageData.FileID = m_FileID

                Dim AppReqSetPackage As String = CXmlSerializeUtility.GetSerializedXml(SetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' Writes the user delete rows into the attachment and fills DeleteUserAuthSetting
                ' for the notification handler.
                CMessageUtility.MakeUserPackageDataForDelete(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, tmpFileName,
                                                             _UserInfoCollection, DeleteUserAuthSetting)

                myLogger.XmlLog("DeleteUserByPackage_In", AppReqSetPackage)
                Dim result As String = m_Req.Request("AppReqSetPackageData", ExecutetCountAll, DEF_MAXRCD, AppReqSetPackage, tmpFileName, RequestResult)

                myLogger.XmlLog("DeleteUserByPackage_Out", result)
                m_Response = result

                ' Unlike the track delete, the table is registered only after the reply arrives
                ' and before the Ack check. It is stored for both Ack and fault replies, but not
                ' when Request or the file builder throws.
                tempFileID2.Add("DeleteUserAuthSettingMsg", DeleteUserAuthSetting)
                m_HashTableFileID(m_FileID) = tempFileID2 ' for eventNotification 

                myLogger.log(tmpFileName, "DeleteUserByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("UserSetting"))
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("UserSetting"))
                    ReturnValue = False
                    Exit Function
                End If
                ReturnValue = True

            Catch ex As System.Exception
                ReturnValue = False
            Finally
                ' Runs on every exit, including the early Exit Function on a fault reply.
                executedCount = NumberExcuted

                If File.Exists(tmpFileName) Then
                    File.Delete(tmpFileName)
                End If
            End Try


            Return ReturnValue
        End Function

#End Region

#Region "DeleteUserAuthData"
        ''' <summary>
        ''' DeleteUserAuthDataByPackage
        ''' </summary>
        Public Function DeleteUserAuthDataByPackage(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            ' Deletes the users' card or biometric authentication data and needs both user and
            ' auth-device support, otherwise it returns True with no request.
            If isSupportUser() = False Then
                Return True
            End If

            If isSupportAuthDevice() = False Then
                Return True
            End If

            'Return true if UserInfoCollection is Nothing or user count = 0 and no need to delete.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim SetPackageData = New CAppReqSetPackageData
            Dim ReturnValue As Boolean

            Dim tempFileID2 As Hashtable
            ' GetAuthDataType runs before the Try block, so an exception from it is not turned
            ' into False here and reaches the caller.
            Dim AuthDataType As AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()

            Dim ExecutetCountAll As Integer = 0
            Dim DEF_MAXRCD As Integer = 1000
            Dim NumberExcuted As Integer = 0
            Dim NumberExcutedSuccess As Integer = 0
            Dim RequestResult As Boolean = True

            Dim DeleteUserAuthDataMsg As Hashtable
            Dim tmpFileName As String = getAttachFileName("tmppkgz0")

            DeleteUserAuthDataMsg = New Hashtable
            tempFileID2 = New Hashtable
            Try
                SetPackageData.OperatorInfo.AuthKey = m_AuthKey
                SetPackageData.LockKey = m_LockKey

                ' Biometric maps to BiometricAuthData, while Felica and every other type fall back
                ' to CardAuthData. For example, an unrecognised type value still sends a card-data
                ' delete.
                Select Case AuthDataType
                    Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        SetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        SetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                    Case Else
                        SetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select

                SetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                SetPackageData.ReportInfo.Address = m_MyAddress
                SetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                SetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Delete
                SetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                SetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                m_FileID = m_FileID + 1
                SetPackageData.FileID = m_FileID

                Dim AppReqSetPackage As String = CXmlSerializeUtility.GetSerializedXml(SetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' AuthDataType is also passed to the file builder, so the CSV rows match the
                ' RequestItem chosen above.
                CMessageUtility.MakeAuthDataPackageDataForDelete(m_OapVersion.Major.ToString, _
                    m_OapVersion.Minor.ToString, m_ProductName, _
                    tmpFileName, _UserInfoCollection, AuthDataType, DeleteUserAuthDataMsg)

                myLogger.XmlLog("DeleteUserAuthDataByPackage_In", AppReqSetPackage)

                Dim result As String
                result = m_Req.Request("AppReqSetPackageData", ExecutetCountAll, DEF_MAXRCD, AppReqSetPackage, tmpFileName, RequestResult)

                myLogger.XmlLog("DeleteUserAuthDataByPackage_Out", result)
                m_Response = result

                ' Registered after the reply, as in DeleteUserByPackage, under the same m_FileID
                ' sent in the header.
                tempFileID2.Add("DeleteUserAuthDataMsg", DeleteUserAuthDataMsg)
                m_HashTableFileID(m_FileID) = tempFileID2 ' for eventNotification

                myLogger.log(tmpFileName, "DeleteUserAuthDataByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    log("DeltePackageData", True, GetMessageResource("UserAuthData"))
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                    ReturnValue = False
                    Exit Function
                End If
                ReturnValue = True
            Catch ex As System.Exception
                ' Unlike the other package methods, this Catch also logs a failed delete before
                ' returning False.
                log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                ReturnValue = False
            Finally
                If File.Exists(tmpFileName) Then
                    File.Delete(tmpFileName)
                End If
            End Try
            Return ReturnValue
        End Function
#End Region
        ''' <summary>
        ''' Adds one box per entry in a single package request, using Operation Add with the UserBox
        ''' item. It returns True when boxes are unsupported or the list is Nothing or empty.
        ''' </summary>
        Public Function CreateUserPrivateBoxByPackage(ByVal _UserBoxList As CUserBoxList,
                                          ByVal _BoxNameToUserName As Boolean) As Boolean
            If isSupportBox() = False Then
                Return True
            End If
            ''box count is 0.return True.
            If _UserBoxList Is Nothing OrElse _UserBoxList.Count = 0 Then
                Return True
            End If


            ' Names are rewritten on the caller's CBoxInfo objects before any request, so the
            ' change stays even when the request later fails or throws. When _BoxNameToUserName is
            ' True the name is taken from GetBoxNameToUserName with the creator's user name,
            ' otherwise it becomes the box ID.
            For Each box As CBoxInfo In _UserBoxList
                If _BoxNameToUserName Then
                    box.Name = GetBoxNameToUserName(box.CreateInf.UserName)
                Else
                    box.Name = box.BoxID
                End If
            Next

            Dim ExecutetCountAll As Integer = 0
            Dim NumberExcuted As Integer = 0
            Dim NumberExcutedSuccess As Integer = 0
            Dim DEF_MAXRCD = 1000
            Dim RequestResult As Boolean = True
            Dim SetPackageData = New CAppReqSetPackageData

            Dim ReturnValue As Boolean
            Dim tmpFileName As String = getAttachFileName("tmppkgbd0")

            Dim SetUserBoxMsg As Hashtable
            Dim tempFileID2 As Hashtable

            SetUserBoxMsg = New Hashtable
            tempFileID2 = New Hashtable
            Try
                SetPackageData.OperatorInfo.AuthKey = m_AuthKey
                SetPackageData.LockKey = m_LockKey

                SetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserBox
                SetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                SetPackageData.ReportInfo.Address = m_MyAddress
                SetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                SetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
                SetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                SetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                m_FileID = m_FileID + 1
                SetPackageData.FileID = m_FileID

                Dim AppReqSetPackage As String = CXmlSerializeUtility.GetSerializedXml(SetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)
                ' The CSV is built from the boxes renamed above, so the names sent are the
                ' rewritten ones.
                CMessageUtility.MakeUserBoxPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, tmpFileName, _
                                                           _UserBoxList, SetUserBoxMsg)

                myLogger.XmlLog("CreateUserPrivateBoxByPackage_In", AppReqSetPackage)
                Dim result As String = m_Req.Request("AppReqSetPackageData", ExecutetCountAll, DEF_MAXRCD, AppReqSetPackage, tmpFileName, RequestResult)

                myLogger.XmlLog("CreateUserPrivateBoxByPackage_Out", result)
                m_Response = result

                ' Stored after the reply under the new file ID, so the box creation notification
                ' can be matched to SetUserBoxMsg.
                tempFileID2.Add("CreateUserBoxMsg", SetUserBoxMsg)
                m_HashTableFileID(m_FileID) = tempFileID2 ' for eventNotification

                myLogger.log(tmpFileName, "CreateUserPrivateBoxByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(result, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("UserBox"))
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("UserBox"))
                    ReturnValue = False
                    Exit Function
                End If
                ReturnValue = True

            Catch ex As System.Exception
                ReturnValue = False
            Finally
                If File.Exists(tmpFileName) Then
                    File.Delete(tmpFileName)
                End If
            End Try

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Fetches the fax settings and copies them into DeviceFaxSetting of the target device. It
        ''' returns False on a fault reply, on a False result from SetDeviceFaxSetting, or on any
        ''' exception.
        ''' </summary>
        Public Function GetDeviceInfoDetail_FaxSetting() As Boolean

            ' The request XML is built by hand with String.Format rather than serialized, and
            ' unlike the package headers it carries no message namespace.
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail>" +
                                                  "<RequestItem>Fax</RequestItem>" +
                                                  "<OperatorInfo>" +
                                                  "<AuthKey>{0}</AuthKey>" +
                                                  "</OperatorInfo>" +
                                                  "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim ExcuteCount As Integer = 0
            Dim DEF_MAXRCD = 0
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Fax_In", request)
                ' The four-argument overload sends no attachment file, and DEF_MAXRCD is 0 here
                ' instead of 1000.
                Dim result As String = m_Req.Request("AppReqGetDeviceInfoDetail", ExcuteCount, DEF_MAXRCD, request)
                myLogger.XmlLog("GetDeviceInfoDetail_Fax_Out", result)
                m_Response = result

                If CMessageUtility.IsAck(result, m_MessageNamespace) = True Then
                    If CMessageUtility.SetDeviceFaxSetting(result,
                                                            m_MessageNamespace,
                                                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.DeviceFaxSetting) = False Then

                        ' A parse or apply failure gives False while m_Fault is left untouched,
                        ' unlike the fault-reply branch.
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As System.Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the panel pattern setting into AuthCustomPatternSetting using the same hand-built
        ''' request style as the fax reader.
        ''' </summary>
        Public Function GetPanelPatternSetting() As Boolean
            Dim request As String = String.Format("<AppReqGetPanelPatternSetting>" +
                                                  "<OperatorInfo>" +
                                                  "<AuthKey>{0}</AuthKey>" +
                                                  "</OperatorInfo>" +
                                                  "</AppReqGetPanelPatternSetting>", m_AuthKey)
            Dim ExcuteCount As Integer = 0
            Dim DEF_MAXRCD = 0
            Try
                myLogger.XmlLog("GetPanelPatternSetting_In", request)
                Dim result As String = m_Req.Request("AppReqGetPanelPatternSetting", ExcuteCount, DEF_MAXRCD, request)
                myLogger.XmlLog("GetPanelPatternSetting_Out", result)
                m_Response = result

                If CMessageUtility.IsAck(result, m_MessageNamespace) = True Then
                    ' Nothing is checked after this call, so any Ack reply that does not throw
                    ' yields True.
                    CMessageUtility.SetPanelPatternSetting(result, m_MessageNamespace,
                                                            m_targetDevice.DeviceDataB02.Authentication.AuthCustomPatternSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As System.Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Print Easylogin Authentication
        ''' </summary>
        Protected Function isModifiedPrintEasyAuthentication() As Boolean
            ' The result comes from Equals on the before snapshot, so Before must not be Nothing
            ' or the call throws. If CPrintEasyAuthentication does not override Equals, this
            ' compares references and reports a change whenever the two snapshots hold different
            ' objects.
            Dim Before As Parameter.CPrintEasyAuthentication = m_BeforeDeviceData.Authentication.AuthSetting.PrintEasyAuthentication
            Dim After As Parameter.CPrintEasyAuthentication = m_AfterDeviceData.Authentication.AuthSetting.PrintEasyAuthentication
            Dim retVal As Boolean = (Not Before.Equals(After))
            Return retVal
        End Function

        ''' <summary>
        ''' AuthDataSearch
        ''' </summary>
        Protected Function isModifiedAuthDataSearch() As Boolean
            ' Same comparison rule as isModifiedPrintEasyAuthentication, applied to the
            ' AuthDataSearch setting.
            Dim Before As Parameter.CAuthDataSearch = m_BeforeDeviceData.Authentication.AuthSetting.AuthDataSearch
            Dim After As Parameter.CAuthDataSearch = m_AfterDeviceData.Authentication.AuthSetting.AuthDataSearch
            Dim retVal As Boolean = (Not Before.Equals(After))
            Return retVal
        End Function

        ''' <summary>
        ''' AndroidPanel
        ''' </summary>
        Protected Function isModifiedAndroidPanel() As Boolean
            ' Same comparison rule, applied to the Android panel setting under the network
            ' settings.
            Dim Before As AdminSetting.Network.CAndroidPanel = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel
            Dim After As AdminSetting.Network.CAndroidPanel = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting.AndroidPanel
            Dim retVal As Boolean = (Not Before.Equals(After))
            Return retVal
        End Function

        'v9.0.18

        Public Function GetConfigFile() As Boolean
            ' Downloads the device's encrypted config file, decrypts it with the admin password
            ' and fills CardAuthAttributeSetting, but only when DeviceAuthMethod is "CardAuth".
            ' Every path returns True, including fault replies, decryption failure and exceptions.
            ' Failure shows only through the log, m_Fault and settings left unchanged.
            Dim strTargetAddress As String = ""
            Dim strSpecialFolderpath As String = Path.DirectorySeparatorChar & "DRADEVIO" & Path.DirectorySeparatorChar & "PSDA"
            Dim strTargetFileAddress As String = strSpecialFolderpath
            Dim DEF_MAXRCD = 0
            Dim NumberExcuted As Integer = 0
            Dim NumberExcutedSuccess As Integer = 0
            Dim RequestResult As Boolean = False
            'v9.1.63
            Dim DeviceRmtSvcRunFlag As String = "0"

            Try
                ' The relative folder is appended to the user's LocalApplicationData folder to
                ' form the base directory for the download.
                strTargetFileAddress = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) + strSpecialFolderpath

                ' Non-card devices leave before strTargetAddress is set, so the IsNullOrEmpty
                ' check in Finally skips the delete.
                If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod <> "CardAuth" Then
                    Return True
                End If

                Dim ICount = 0

                ' A random suffix is added to the file name, for example configtemp_12345.bin
                ' under LocalApplicationData\DRADEVIO\PSDA\Systemdata\data.
                strTargetAddress = String.Format(strTargetFileAddress + "\Systemdata\data\configtemp_{0}.bin", m_rnd.Next)

                ' A leftover file with the same name is removed so the download does not mix with
                ' old content.
                If File.Exists(strTargetAddress) Then
                    File.Delete(strTargetAddress)
                End If

                Dim request As String = String.Format("<AppReqGetConfigFile><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetConfigFile>", m_AuthKey)
                myLogger.XmlLog("GetConfigFile_In", request)
                ' strTargetAddress is read back after this call, so the request is expected to
                ' leave the downloaded attachment at that path.
                Dim result As String = m_Req.Request("AppReqGetConfigFile", ICount, DEF_MAXRCD, request, strTargetAddress, RequestResult)
                m_Response = result
                myLogger.XmlLog("GetConfigFile_Out", result)
                myLogger.log(strTargetAddress, "GetConfigFile_AttachmentFile", "")
                If CMessageUtility.IsAck(result, m_MessageNamespace) = True Then
                    log("GetConfigFile", True)
                    Try
                        'Step Prepare Decrypto
                        Dim EncData As Byte() = File.ReadAllBytes(strTargetAddress)
                        Dim cryptController As New CCryptoController
                        Dim DecData As Byte() = Nothing

                        ' If decryption or the integrity check fails, the method returns True with
                        ' the card settings unchanged, and Finally still removes the file.
                        If cryptController.DecryptoAndCheckMfpConfigFile(EncData, m_DeviceManagementInfo.AdminInfo.Password, DecData) = False Then
                            Return True
                        End If
                        'v9.0.21
                        '機器のコアのタイプで、処理するプラグインを変更する
                        CMessageUtility.SetConfigString(DecData, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)
                        Dim authDevicePlugin As CAuthDevicePlugin = CAuthDeviceController.GetAuthDevicePlugin(False, DecData)
                        If authDevicePlugin IsNot Nothing Then
                            Dim analyzeDic As Dictionary(Of String, String)
                            analyzeDic = authDevicePlugin.AnalyzeConfigData(DecData)
                            CMessageUtility.SetConfigToCardAuthAttributeSetting(analyzeDic, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting)
                        Else
                            Return True
                        End If
                    Catch ex As Exception

                    End Try
                    ' Also reached after any exception from decryption or parsing, which the empty
                    ' inner Catch absorbs.
                    Return True
                Else
                    log("GetConfigFile", False)
                    m_Fault = CMessageUtility.GetFault(result, m_MessageNamespace)
                    GetOpenApiError()
                    ' A fault reply is logged and recorded in m_Fault, yet still returns True.
                    Return True
                End If

            Catch ex As System.Exception
                Return True
            Finally
                ' Guards against the early return that leaves the path empty, and removes the
                ' decrypted source file on every other exit.
                If Not String.IsNullOrEmpty(strTargetAddress) AndAlso File.Exists(strTargetAddress) Then
                    File.Delete(strTargetAddress)
                End If
            End Try
        End Function

#Region "NetworkTcpipGeneral setting"

        '''<summary>
        '''3-77　NetworkTcpipGeneral-Set
        '''find relevant device model type to execute corresponding setting sequence
        '''▲S4
        '''</summary>
        ''' <returns>True:success, False:faile</returns>
        Private Function WriteNetworkTcpipGeneralSequence() As Boolean
            ' 暗号通信設定を設定する
            If Not m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec.IsEnable Then
                ' 暗号通信設定を無効にする場合、IPsecポリシーの処理は暗号通信設定の無効設定の前に行う
                If Not WriteNetworkTcpipGeneral_IPSecPolicy() Then
                    ' This sequence reads DeviceData, not DeviceDataB02 as the Get methods do. It
                    ' returns at the first failure, so the second write is never attempted. For
                    ' example, when disabling, a failed IPsec policy write leaves the TCP/IP
                    ' general settings unsent.
                    Return False
                End If
                ' 暗号通信設定を無効にする
                If Not WriteNetworkTcpipGeneral() Then
                    Return False
                End If
            Else
                ' 暗号通信設定を有効にする
                If Not WriteNetworkTcpipGeneral() Then
                    ' When enabling, a failure here returns before the policy write, so policies
                    ' are only sent after the general setting succeeded.
                    Return False
                End If
                ' 暗号通信設定を有効にする場合、IPsecポリシーの処理は暗号通信設定の有効設定の後に行う
                If Not WriteNetworkTcpipGeneral_IPSecPolicy() Then
                    Return False
                End If
            End If
            ' Reached only when both writes succeeded, in the order required by the enable or
            ' disable case.
            Return True
        End Function
#End Region
    End Class
End Namespace
