' Sends package-data requests that delete S/MIME settings from abbreviated-number and program-key
' entries, add abbreviated-number photos, and delete track, user and user-authentication data on
' the target device. Each request is one serialized CAppReqSetPackageData message with a CSV
' attachment. The methods share one sequence: return True when the device lacks the feature or,
' for the delete methods, the input list is empty. Otherwise they fill the request with the shared
' auth key, lock key and callback address and port, advance the shared m_FileID, serialize the
' request, have CMessageUtility write the attachment file and a hashtable of its items, and send
' both through m_Req. The raw response goes to m_Response and the items hashtable is filed in
' m_HashTableFileID under the same file ID. A non-acknowledged response sets m_Fault, calls
' GetOpenApiError and yields False, exceptions yield False, and each Finally deletes the temporary
' attachment.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.SdkLibV66.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports System.IO


Namespace SdkLibV66.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "メンバー変数定義"

#End Region

#Region " public method"
#Region "Address"

        ''' <summary>
        ''' Asks the device to delete the S/MIME settings listed in smimeDataList from its
        ''' abbreviated-number entries. True means there was nothing to do or the device
        ''' acknowledged; False means a fault response or an exception.
        ''' </summary>
        Public Function DeleteAbbrSmimeByPackage(ByVal smimeDataList As CSMimeSettingList) As Boolean
            ' Returns True before anything is built, so m_FileID is not advanced and no attachment
            ' path is created.
            If Not Me.isSupportAbbr() Then
                Return True
            End If

            ' A missing or empty list is a no-op that also returns True, again without consuming a
            ' file ID.
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                Return True
            End If
            Dim intSuccessCount As Integer
            Dim intFailCount As Integer
            ' Local counter handed to m_Req.Request; it is not reported back to the caller.
            Dim executedCount = 0

            Dim appReqSetPackageData As CAppReqSetPackageData

            Dim request As String
            Dim response As String
            intSuccessCount = 0
            intFailCount = 0

            appReqSetPackageData = New CAppReqSetPackageData

            ' Temporary attachment path for this request; the Finally block deletes the file on
            ' every exit from the Try.
            Dim AbbrSmimeFileName As String = getAttachFileName("tmppkgsad0")
            ' Outer table that maps a message name to the hashtable of items written into the
            ' attachment; this outer table is what gets filed under the file ID.
            Dim hashContainerAttachFile = New Hashtable
            Dim hashDeleteAbbrSmime As New Hashtable

            Try

                'オペレーター情報設定
                appReqSetPackageData.OperatorInfo.AuthKey = Me.m_AuthKey

                'ロックキーの情報
                appReqSetPackageData.LockKey = Me.m_LockKey

                'パッケージデータ種別
                appReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime

                'リポート情報
                appReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                ' The report information carries this client's address and current callback port,
                ' with reporting switched on.
                appReqSetPackageData.ReportInfo.Address = Me.m_MyAddress
                appReqSetPackageData.ReportInfo.PortNo = Me.m_CurrentCallbackPort

                'Operation
                appReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Delete

                'ファイルフォーマット
                appReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv

                'スタートフラグ
                appReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' Each package request takes a fresh ID from the shared counter before anything is
                ' sent, so a call that later fails still uses up an ID. For example, m_FileID 7
                ' becomes 8, and 8 is both sent in the request and used as the key in
                ' m_HashTableFileID.
                Me.m_FileID = Me.m_FileID + 1
                appReqSetPackageData.FileID = Me.m_FileID

                ' The XML body is serialized before the attachment is written; m_Req.Request sends
                ' the two together.
                request =
                    CXmlSerializeUtility.GetSerializedXml(appReqSetPackageData,
                                                          GetType(CAppReqSetPackageData),
                                                          Me.m_MessageNamespace)

                ' Writes the CSV attachment from the protocol version, product name, the requested
                ' S/MIME data and the device's current abbreviated-number collection, and passes
                ' hashDeleteAbbrSmime to receive the items written.
                Call CMessageUtility.MakeAbbrSmimePackageDataForDelete(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, m_ProductName, AbbrSmimeFileName, smimeDataList, Me.m_targetDevice.DeviceData.Address.AbbrCollection, hashDeleteAbbrSmime)

                Call myLogger.XmlLog("DelteAbbrSmimeByPackage_In", request)
                ' If sending throws, the filing below is skipped and the Catch returns False.
                response = m_Req.Request("AppReqSetPackageData", executedCount, 1000, request, AbbrSmimeFileName, True)

                Call myLogger.XmlLog("DelteAbbrSmimeByPackage_Out", response)

                ' The raw response is kept whether or not it is an acknowledgement.
                Me.m_Response = response

                hashContainerAttachFile.Add("DeleteSMimeMsg", hashDeleteAbbrSmime)
                ' Filed only after a response has arrived, keyed by the same ID that was sent in
                ' the request.
                Me.m_HashTableFileID(Me.m_FileID) = hashContainerAttachFile
                Call myLogger.log(AbbrSmimeFileName, "DelteAbbrSmimeByPackage_AttachmentFile", "")

                ' Only an acknowledgement counts as success. Any other response is parsed into
                ' m_Fault and passed through GetOpenApiError before False is returned.
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("AbbrSmime"))
                Else
                    m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Call GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("AbbrSmime"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' The exception is dropped without logging; the caller sees only False.
                Return False

            Finally
                ' Runs on every exit from the Try, including the early Returns inside it.
                If File.Exists(AbbrSmimeFileName) Then
                    File.Delete(AbbrSmimeFileName)
                End If

            End Try

        End Function

        ''' <summary>
        ''' Same sequence as DeleteAbbrSmimeByPackage, but for program-key entries. It checks
        ''' program-key support, sends request item ProgramSmime and builds the attachment against
        ''' the device's ProgramKeyCollection.
        ''' </summary>
        Public Function DeleteProgramKeySmimeByPackage(ByVal smimeDataList As CSMimeSettingList) As Boolean
            If Not Me.isSupportProgramKey() Then
                Return True
            End If

            ' An empty or missing list returns True with no request and no file ID consumed.
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                Return True
            End If
            Dim intSuccessCount As Integer
            Dim intFailCount As Integer

            Dim appReqSetPackageData As CAppReqSetPackageData

            Dim executedCount = 0
            Dim request As String
            Dim response As String
            intSuccessCount = 0
            intFailCount = 0

            appReqSetPackageData = New CAppReqSetPackageData

            ' Uses its own file-name prefix, so its attachment path is distinct from the
            ' abbreviated-number one.
            Dim ProgramKeySmimeFileName As String = getAttachFileName("tmppkgspd0")
            Dim hashContainerAttachFile = New Hashtable
            Dim hashDeleteProgramKeySmime As New Hashtable

            Try

                'オペレーター情報設定
                appReqSetPackageData.OperatorInfo.AuthKey = Me.m_AuthKey

                'ロックキーの情報
                appReqSetPackageData.LockKey = Me.m_LockKey

                'パッケージデータ種別
                appReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime

                'リポート情報
                appReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReqSetPackageData.ReportInfo.Address = Me.m_MyAddress
                appReqSetPackageData.ReportInfo.PortNo = Me.m_CurrentCallbackPort

                'Operation
                appReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Delete

                'ファイルフォーマット
                appReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv

                'スタートフラグ
                appReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                Me.m_FileID = Me.m_FileID + 1

                appReqSetPackageData.FileID = Me.m_FileID

                request =
                    CXmlSerializeUtility.GetSerializedXml(appReqSetPackageData,
                                                          GetType(CAppReqSetPackageData),
                                                          Me.m_MessageNamespace)

                ' The attachment is matched against the device's program-key collection rather
                ' than the abbreviated-number collection.
                Call CMessageUtility.MakeProgramKeySmimePackageDataForDelete(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, m_ProductName, ProgramKeySmimeFileName, smimeDataList, Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection, hashDeleteProgramKeySmime)

                Call myLogger.XmlLog("DelteProgramKeySmimeByPackage_In", request)

                response = m_Req.Request("AppReqSetPackageData", executedCount, 1000, request, ProgramKeySmimeFileName, True)

                Call myLogger.XmlLog("DelteProgramKeySmimeByPackage_Out", response)

                Me.m_Response = response

                hashContainerAttachFile.Add("DeleteSMimeMsg", hashDeleteProgramKeySmime)
                ' Filed under the file ID after the response, with the same message name
                ' DeleteSMimeMsg as the abbreviated-number variant.
                Me.m_HashTableFileID(Me.m_FileID) = hashContainerAttachFile
                Call myLogger.log(ProgramKeySmimeFileName, "DelteProgramKeySmimeByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    log("DeletePackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Call GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False

            Finally
                If File.Exists(ProgramKeySmimeFileName) Then
                    File.Delete(ProgramKeySmimeFileName)
                End If

            End Try

        End Function

        ''' <summary>
        ''' Adds photo data for the device's abbreviated-number entries. It takes no input and
        ''' builds the attachment from the device's current AbbrCollection. It needs both
        ''' abbreviated-number and photo support; otherwise it returns True.
        ''' </summary>
        Public Function WriteAbbrPhotoDataByPackage() As Boolean

            If Not Me.isSupportAbbr() Then
                Return True
            End If

            If Not Me.isSupportPhotoData() Then
                Return True
            End If

            Dim appReqSetPackageData As CAppReqSetPackageData
            Dim executedCount = 0
            Dim request As String
            Dim response As String
            Dim intSuccessCount = 0
            Dim intFailCount = 0

            appReqSetPackageData = New CAppReqSetPackageData

            Dim PhotoFileName As String = getAttachFileName("tmppkgap0")
            Dim AbbrPhotoData As New Hashtable
            Dim hashContainerAttachFile = New Hashtable

            Try

                'オペレーター情報設定
                appReqSetPackageData.OperatorInfo.AuthKey = Me.m_AuthKey

                'ロックキーの情報
                appReqSetPackageData.LockKey = Me.m_LockKey

                'パッケージデータ種別
                appReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Photo

                'リポート情報
                appReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReqSetPackageData.ReportInfo.Address = Me.m_MyAddress
                appReqSetPackageData.ReportInfo.PortNo = Me.m_CurrentCallbackPort

                'Operation
                appReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add

                'ファイルフォーマット
                appReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv

                'スタートフラグ
                appReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' The ID is consumed here, even when the emptiness check below returns early
                ' without sending.
                Me.m_FileID = Me.m_FileID + 1

                appReqSetPackageData.FileID = Me.m_FileID

                request =
                    CXmlSerializeUtility.GetSerializedXml(appReqSetPackageData,
                                                          GetType(CAppReqSetPackageData),
                                                          Me.m_MessageNamespace)

                ' MakeAbbrPhotoPackageData decides which entries go into the attachment and
                ' reports them through AbbrPhotoData.
                Call CMessageUtility.MakeAbbrPhotoPackageData(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, m_ProductName, PhotoFileName, Me.m_targetDevice.DeviceData.Address.AbbrCollection, AbbrPhotoData)

                ' With no photos to send, True is returned after the request was already
                ' serialized and m_FileID advanced. Nothing is sent or filed, and the Finally
                ' still removes any attachment file that was written.
                If AbbrPhotoData Is Nothing OrElse AbbrPhotoData.Count = 0 Then
                    Return True
                End If

                Call myLogger.XmlLog("WriteAbbrPhotoDataByPackage_In", request)

                response = m_Req.Request("AppReqSetPackageData", executedCount, 1000, request, PhotoFileName, True)

                Call myLogger.XmlLog("WriteAbbrPhotoDataByPackage_Out", response)

                Me.m_Response = response

                ' Photo items are filed under the message name SetPhotoDataMsg, matching this
                ' method's Add operation.
                hashContainerAttachFile.Add("SetPhotoDataMsg", AbbrPhotoData)
                Me.m_HashTableFileID(Me.m_FileID) = hashContainerAttachFile
                Call myLogger.log(PhotoFileName, "WriteAbbrPhotoDataByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("Photo"))
                Else
                    m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Call GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("Photo"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False

            Finally
                If File.Exists(PhotoFileName) Then
                    File.Delete(PhotoFileName)
                End If

            End Try

        End Function

#End Region

#Region "Track"

        ''' <summary>
        ''' Deletes the given track entries in one package request and reports in executedCount how
        ''' many were accepted: the full collection count on acknowledgement, otherwise 0. For
        ''' example, 5 acknowledged tracks give executedCount = 5, and a fault or exception gives 0.
        ''' </summary>
        Public Function DeleteTrackByPackage(ByVal _TrackInfoCollection As CTrackInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean
            ' These early returns come before the Try, so executedCount keeps the caller's value
            ' instead of being reset.
            If Not Me.isSupportTrack() Then
                Return True
            End If

            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If

            ' This counter goes to m_Req.Request; the caller's executedCount is not passed there
            ' and is set only in Finally.
            Dim intCount As Integer = 0
            Dim intSuccessCount As Integer
            Dim intFailCount As Integer

            Dim appReqSetPackageData As CAppReqSetPackageData

            Dim request As String
            Dim response As String
            intSuccessCount = 0
            intFailCount = 0

            appReqSetPackageData = New CAppReqSetPackageData

            Dim TrackFileName As String = getAttachFileName("tmppkgtd0")
            Dim DeleteTrackData As New Hashtable
            Dim hashContainerAttachFile = New Hashtable

            Try

                'オペレーター情報設定
                appReqSetPackageData.OperatorInfo.AuthKey = Me.m_AuthKey

                'ロックキーの情報
                appReqSetPackageData.LockKey = Me.m_LockKey

                'パッケージデータ種別
                appReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track

                'リポート情報
                appReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReqSetPackageData.ReportInfo.Address = Me.m_MyAddress
                appReqSetPackageData.ReportInfo.PortNo = Me.m_CurrentCallbackPort

                'Operation
                appReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Delete

                'ファイルフォーマット
                appReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv

                'スタートフラグ
                appReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                Me.m_FileID = Me.m_FileID + 1

                appReqSetPackageData.FileID = Me.m_FileID

                request = CXmlSerializeUtility.GetSerializedXml(appReqSetPackageData, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                ' The attachment is built from the caller's track collection alone, without
                ' reading the device's current data.
                Call CMessageUtility.MakeTrackPackageDataForDelete(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString,
                                                                   m_ProductName, TrackFileName, _TrackInfoCollection, DeleteTrackData)

                ' Unlike the other methods here, the items table is filed before the request is
                ' sent, so the entry stays in m_HashTableFileID even if sending throws.
                hashContainerAttachFile.Add("DeleteTrackMsg", DeleteTrackData)
                Me.m_HashTableFileID(Me.m_FileID) = hashContainerAttachFile

                Call myLogger.XmlLog("DeleteTrackByPackage_In", request)

                response = m_Req.Request("AppReqSetPackageData", intCount, 1000, request, TrackFileName, True)

                Call myLogger.XmlLog("DeleteTrackByPackage_Out", response)

                Me.m_Response = response

                Call myLogger.log(TrackFileName, "DeleteTrackByPackage_AttachmentFile", "")


                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    ' An acknowledgement counts as success for the whole collection; no per-item
                    ' result is read from the response.
                    intSuccessCount = _TrackInfoCollection.Count
                    log("DeletePackageData", True, GetMessageResource("TrackSetting"))
                Else
                    m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Call GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("TrackSetting"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False

            Finally
                ' Set on every exit from the Try, so a fault, an exception or a failed send
                ' reports 0 to the caller.
                executedCount = intSuccessCount
                If File.Exists(TrackFileName) Then
                    File.Delete(TrackFileName)
                End If

            End Try

        End Function
#End Region

#Region "User"

        ''' <summary>
        ''' Same flow and executedCount rule as DeleteTrackByPackage, applied to user authentication
        ''' settings (request item UserAuth). Here the items table is filed only after a response
        ''' arrives.
        ''' </summary>
        Public Function DeleteUserByPackage(ByVal _UserInfoCollection As CUserInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean
            If Not isSupportUser() Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim intCount As Integer = 0
            Dim intSuccessCount As Integer
            Dim intFailCount As Integer

            Dim appReqSetPackageData As CAppReqSetPackageData

            Dim request As String
            Dim response As String
            intSuccessCount = 0
            intFailCount = 0

            appReqSetPackageData = New CAppReqSetPackageData()

            Dim UserFileName As String = getAttachFileName("tmppkgud0")
            Dim DeleteUserData As New Hashtable
            Dim hashContainerAttachFile As New Hashtable

            Try

                'オペレーター情報設定
                appReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey

                'ロックキーの情報
                appReqSetPackageData.LockKey = m_LockKey

                'パッケージデータ種別
                appReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth

                'リポート情報
                appReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReqSetPackageData.ReportInfo.Address = Me.m_MyAddress
                appReqSetPackageData.ReportInfo.PortNo = Me.m_CurrentCallbackPort

                'Operation
                appReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Delete

                'ファイルフォーマット
                appReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv

                'スタートフラグ
                appReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                Me.m_FileID = Me.m_FileID + 1

                appReqSetPackageData.FileID = Me.m_FileID

                request = CXmlSerializeUtility.GetSerializedXml(appReqSetPackageData, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                ' The attachment lists the users from the given collection; DeleteUserData
                ' receives the items written.
                Call CMessageUtility.MakeUserPackageDataForDelete(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString,
                                                                  m_ProductName, UserFileName, _UserInfoCollection, DeleteUserData)

                Call myLogger.XmlLog("DeleteUserByPackage_In", request)

                response = m_Req.Request("AppReqSetPackageData", intCount, 1000, request, UserFileName, True)

                Call myLogger.XmlLog("DeleteUserByPackage_Out", response)

                Me.m_Response = response

                hashContainerAttachFile.Add("DeleteUserAuthSettingMsg", DeleteUserData)
                Me.m_HashTableFileID(Me.m_FileID) = hashContainerAttachFile
                Call myLogger.log(UserFileName, "DeleteUserByPackage_AttachmentFile", "")


                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    ' Every user in the collection is counted as deleted once the package is
                    ' acknowledged.
                    intSuccessCount = _UserInfoCollection.Count
                    log("DeletePackageData", True, GetMessageResource("UserSetting"))
                Else
                    m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Call GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("UserSetting"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False

            Finally
                executedCount = intSuccessCount
                If File.Exists(UserFileName) Then
                    File.Delete(UserFileName)
                End If

            End Try

        End Function

        ''' <summary>
        ''' Deletes the stored authentication data of the given users. It needs user support,
        ''' authentication-device support and a non-empty list, and the request item sent depends on
        ''' the device's authentication data type.
        ''' </summary>
        Public Function DeleteUserAuthDataByPackage(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            If Not isSupportUser() Then
                Return True
            End If

            If Not isSupportAuthDevice() Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim appReqSetPackageData As CAppReqSetPackageData

            Dim request As String
            Dim response As String
            ' Read once before the Try; the same value chooses the request item and is passed to
            ' the attachment builder, so the two always agree.
            Dim authDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
            Dim intCount As Integer = 0
            Dim intSuccessCount = 0
            Dim intFailCount = 0

            appReqSetPackageData = New CAppReqSetPackageData
            Dim DeleteAuthDataFileName As String = getAttachFileName("tmppkgz0")
            Dim DeleteAuthData As New Hashtable
            Dim hashContainerAttachFile As New Hashtable

            Try

                'オペレーター情報設定
                appReqSetPackageData.OperatorInfo.AuthKey = Me.m_AuthKey

                'ロックキーの情報
                appReqSetPackageData.LockKey = Me.m_LockKey

                'パッケージデータ種別
                Select Case authDataType
                    ' Biometric maps to BiometricAuthData, Felica returns True without sending
                    ' anything, and any other type falls back to CardAuthData.
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        appReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        ' This return is inside the Try, so the Finally still runs, but m_FileID
                        ' has not been advanced yet and no attachment has been written.
                        Return True
                    Case Else
                        appReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select

                'リポート情報
                appReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReqSetPackageData.ReportInfo.Address = Me.m_MyAddress
                appReqSetPackageData.ReportInfo.PortNo = Me.m_CurrentCallbackPort

                'Operation
                appReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Delete

                'ファイルフォーマット
                appReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv

                'スタートフラグ
                appReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                Me.m_FileID = Me.m_FileID + 1

                appReqSetPackageData.FileID = Me.m_FileID

                request =
                    CXmlSerializeUtility.GetSerializedXml(appReqSetPackageData,
                                                          GetType(CAppReqSetPackageData),
                                                          Me.m_MessageNamespace)

                ' Attachment rows depend on authDataType as well as on the user list.
                Call CMessageUtility.MakeAuthDataPackageDataForDelete(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, m_ProductName, DeleteAuthDataFileName, _UserInfoCollection, authDataType, DeleteAuthData)

                Call myLogger.XmlLog("DeleteUserAuthDataByPackage_In", request)

                response = m_Req.Request("AppReqSetPackageData", intCount, 1000, request, DeleteAuthDataFileName, True)

                Call myLogger.XmlLog("DeleteUserAuthDataByPackage_Out", response)

                Me.m_Response = response

                hashContainerAttachFile.Add("DeleteUserAuthDataMsg", DeleteAuthData)
                ' Filed under the file ID only after a response has arrived, as in most methods
                ' here.
                Me.m_HashTableFileID(Me.m_FileID) = hashContainerAttachFile
                Call myLogger.log(DeleteAuthDataFileName, "DeleteUserAuthDataByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    log("DeltePackageData", True, GetMessageResource("UserAuthData"))
                Else
                    m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    Call GetOpenApiError()
                    log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Only this method logs a failure on the exception path, using the same failure
                ' entry as a fault response.
                log("DeletePackageData", False, GetMessageResource("UserAuthData"))
                Return False

            Finally
                If File.Exists(DeleteAuthDataFileName) Then
                    File.Delete(DeleteAuthDataFileName)
                End If

            End Try

        End Function

#End Region

#End Region

    End Class
End Namespace
