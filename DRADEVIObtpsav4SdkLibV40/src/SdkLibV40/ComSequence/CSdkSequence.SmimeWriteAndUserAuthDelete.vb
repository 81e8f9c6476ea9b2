Imports System.Xml.Serialization
Imports System.IO
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports CAppReqGetDeviceConfiguration = DRADEVIO.bt.psa.v4.Utility.Message.CAppReqGetDeviceConfiguration

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Sequence.AddressBook
Imports CAuthDeviceSetting = DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CAuthDeviceSetting
Imports DataObjectV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DeviceManagement = DRADEVIO.bt.psa.v4.SdkLibV401.Sequence.DeviceManagement.CGet
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Sequence.AddressBook
Imports CAuthDeviceSetting = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CAuthDeviceSetting
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DeviceManagement = DRADEVIO.bt.psa.v4.SdkLibV40.Sequence.DeviceManagement.CGet
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV40
Namespace SdkLibV40.ComSequence
#End If
    Partial Public MustInherit Class CSdkSequence

#Region "WriteAbbrPhotoData"
        ''' <summary>
        ''' Uploads one photo per address-book entry marked added or modified, each as its own
        ''' AppReqSetPhotoData request with a file attachment. Returns True without sending anything
        ''' when the device lacks address-book or photo support. Returns False on the first rejected
        ''' entry or on any exception.
        ''' </summary>
        Public Function WriteAbbrPhotoData(abbrList As MFP.Device.Address.CAbbrCollection) As Boolean

            ' Returning True when the feature is unsupported lets callers treat a skipped step as
            ' success.
            If isSupportAbbr() = False Then Return True
            If isSupportPhotoData() = False Then Return True
            ' リクエスト送信時のタイムアウト値を設定する
            Dim iTimeout As Integer = Me.m_Req.Timeout   ' Preserve
            ' 300000 ms is 300 seconds for each photo upload. The previous value is restored in
            ' Finally, so every return path, including exceptions, resets it.
            Me.m_Req.Timeout = 300000

            Dim fname As String = ""
            Dim xmlReq As String = ""
            Dim xmlRes As String = ""
            Dim iTry As Integer = 0
            Dim iWait As Integer = 1000
            Dim isAttach As Boolean = False
            Dim photoSize As Integer = 0
            Dim bSuccess As Integer = 0

            Try
                Dim i As Integer
                ' If abbrList is Nothing, this line throws, which ends in the Catch and returns
                ' False.
                For i = 0 To abbrList.Count - 1
                    Dim abbr As MFP.Device.Address.CAbbr = abbrList(i)
                    Select Case abbr.SendConfiguration.AddressInfo.PhotoEditFlag
                        Case CEnumDefine.EEditFlag.deleted
                            ' PhotoDataはNoneだから、何もしない
                        Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.modified
                            Dim phData As String = abbr.SendConfiguration.AddressInfo.PhotoData
                            If phData Is Nothing OrElse phData.Length <= 0 Then
                                ' Exit Select only skips this entry; the loop goes on with the
                                ' next one.
                                Exit Select
                            End If
                            ' The address number and a non-negative random number are joined
                            ' without a separator to form a per-request file in m_DataFolder.
                            ' Example: AbbrNo 7 and random 5512 give abbrphototemp_75512.bin.
                            fname = String.Format(Me.m_DataFolder & "\abbrphototemp_{0}{1}.bin", abbr.AbbrNo, m_rnd.Next)
                            'Attachment creation 
                            CMessageUtility.MakeAttachDataFile(fname, phData, photoSize)
                            Dim xreq As String = "<AppReqSetPhotoData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressKind>Public</AddressKind><AddressNo>{2}</AddressNo><PhotoSize>{3}</PhotoSize></AppReqSetPhotoData>"
                            xmlReq = String.Format(xreq, Me.m_AuthKey, Me.m_LockKey, abbr.AbbrNo, photoSize)
                            isAttach = True

                            myLogger.XmlLog("WriteAbbrPhotoData_In", xmlReq)
                            'リクエスト送信
                            xmlRes = Me.m_Req.Request("AppReqSetPhotoData", iTry, iWait, xmlReq, fname, isAttach)
                            myLogger.XmlLog("WriteAbbrPhotoData_Out", xmlRes)

                            ' m_Response keeps the last raw response, including a fault, for
                            ' callers to inspect.
                            Me.m_Response = xmlRes
                            ' The temp file is removed as soon as a response arrives, before the
                            ' ack check, so it is gone whether the write succeeded or failed.
                            ' Errors while deleting it are ignored so they cannot turn an
                            ' acknowledged write into a failure.
                            Try
                                If (System.IO.File.Exists(fname)) Then
                                    System.IO.File.Delete(fname)
                                End If
                            Catch ex As Exception
                            End Try

                            If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
                                bSuccess += 1
                                Me.log("WriteAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))
                            Else
                                Dim errorDetails As String = ""
                                ' A fault that cannot be parsed must not stop the failure from
                                ' being logged and returned, so errors from GetFault and
                                ' GetOpenApiError are swallowed here.
                                Try
                                    Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception
                                End Try
                                If (Not Me.m_Fault Is Nothing) Then
                                    errorDetails = Me.m_Fault.detail.Result.ErrorDetails
                                End If
                                Me.log("WriteAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                                ' The first entry the device rejects stops the loop. Entries
                                ' written before it stay on the device, and later entries are
                                ' never sent.
                                Return False
                            End If
                    End Select
                Next
                Return True
            Catch ex As Exception
                Dim msg As String = ex.Message
                Me.log("WriteAbbrPhoto", False, "Exception")
                Return False
            Finally
                ' Restore timeout value
                Me.m_Req.Timeout = iTimeout
            End Try
        End Function
#End Region

#Region "WriteProgramKeySmime"
        ''' <summary>
        ''' Sends the S/MIME certificate of each added or modified program key as its own
        ''' AppReqSetSMime request. Keys without certificate data are skipped.
        ''' </summary>
        Public Function WriteProgramKeySmime(ByRef executedCount As Integer, Optional dProgressValue As Double = 0) As Boolean
            If isSupportProgramKey() = False Then Return True
            If isSupportSetSmimeForProramKey() = False Then Return True
            ' リクエスト送信時のタイムアウト値を設定する
            Dim iTimeout As Integer = Me.m_Req.Timeout   ' Preserve
            Me.m_Req.Timeout = 300000

            Dim fname As String = ""
            Dim xmlReq As String = ""
            Dim xmlRes As String = ""
            Dim iTry As Integer = 0
            Dim iWait As Integer = 1000
            Dim isAttach As Boolean = False
            Dim iCertSize As Integer = 0
            Dim bSuccess As Integer = 0

            Try
                Dim i As Integer
                For i = 0 To Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection.Count - 1
                    Dim programKey As CProgramKey = Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection(i)
                    ' Deleted and unchanged program keys are not sent.
                    If programKey.EditFlag = CEnumDefine.EEditFlag.Appended OrElse programKey.EditFlag = CEnumDefine.EEditFlag.modified Then

                        Dim certData As String = programKey.SendConfiguration.AddressInfo.CertificationData
                        If certData Is Nothing OrElse certData.Length <= 0 Then
                            Continue For
                        End If
                        fname = String.Format(Me.m_DataFolder & "\progrcerttemp_{0}{1}.bin", programKey.KeyNo, m_rnd.Next)
                        'Attachment creation 
                        CMessageUtility.MakeAttachDataFile(fname, certData, iCertSize)
                        Dim xreq As String = "<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>ProgramKey</AddressType><AddressNo>{2}</AddressNo><CertSize>{3}</CertSize></AppReqSetSMime>"
                        xmlReq = String.Format(xreq, Me.m_AuthKey, Me.m_LockKey, programKey.KeyNo, iCertSize)
                        isAttach = True

                        myLogger.XmlLog("WriteProgramKeySmime_In", xmlReq)
                        'リクエスト送信
                        xmlRes = Me.m_Req.Request("AppReqSetSMime", iTry, iWait, xmlReq, fname, isAttach)
                        myLogger.XmlLog("WriteProgramKeySmime_Out", xmlRes)

                        Me.m_Response = xmlRes
                        Try
                            If (System.IO.File.Exists(fname)) Then
                                System.IO.File.Delete(fname)
                            End If
                        Catch ex As Exception
                        End Try

                        If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
                            bSuccess += 1
                            Me.log("WriteProgramKeySmime", True, programKey.KeyNo)
                        Else
                            Dim errorDetails As String = ""
                            Try
                                Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            If (Not Me.m_Fault Is Nothing) Then
                                errorDetails = Me.m_Fault.detail.Result.ErrorDetails
                            End If
                            Me.log("WriteProgramKeySmime", False, programKey.KeyNo)
                            Return False
                        End If

                    End If
                Next
                Return True
            Catch ex As Exception
                Me.log("WriteProgramKeySmime", False, "Exception")
                Return False
            Finally
                ' Set in Finally so the caller gets the number of certificates the device
                ' acknowledged, even after an early Return False or an exception. Example: two
                ' acks followed by a fault give executedCount = 2 and a False result.
                executedCount = bSuccess
                ' Restore timeout value
                Me.m_Req.Timeout = iTimeout
            End Try
        End Function
#End Region

#Region "DeleteUserAuthData"
        ''' <summary>
        ''' 認証デバイスからユーザ認証情報を削除する
        ''' </summary>
        ''' <param name="_UserInfoCollection"></param>
        ''' <returns>処理結果</returns>
        Public Function DeleteUserAuthData(_UserInfoCollection As MFP.Device.UserAuth.CUserInfoCollection) As Boolean

            If isSupportUser() = False Then Return True
            If isSupportAuthDevice() = False Then Return True

            ' The auth type is read once, before the loop, so every user in the collection is
            ' deleted with the same DeviceAuthMethod.
            Dim iDeviceAuthMethod As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
            Dim strDeviceAuthMethod As String = ""

            ' リクエスト送信時のタイムアウト値を設定する
            Dim iTimeout As Integer = Me.m_Req.Timeout   ' Preserve
            ' 100000 ms is 100 seconds for each delete request. The saved value is restored in
            ' Finally.
            Me.m_Req.Timeout = 100000

            Dim xmlReq As String = ""
            Dim xmlRes As String = ""
            Dim iTry As Integer = 0
            Dim iWait As Integer = 1000
            Dim bSuccess As Integer = 0

            Try
                Dim j As Integer
                For j = 0 To _UserInfoCollection.Count - 1
                    Dim userInfo As CUserInfo = _UserInfoCollection(j)
                    strDeviceAuthMethod = ""
                    ' Biometric maps to "BiometricAuth" and the card types map to "CardAuth". Any auth type not listed leaves the string empty, so no
                    ' request is sent for that user and the method can still return True.
                    Select Case iDeviceAuthMethod
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            strDeviceAuthMethod = "BiometricAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Felica, CAuthDeviceSetting.AuthDataTypeEnum.Mifare, CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            strDeviceAuthMethod = "CardAuth"
                    End Select

                    If Not (strDeviceAuthMethod.Equals("")) Then

                        Dim xreq As String = "<AppReqDeleteUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod></AppReqDeleteUserAuthData>"
                        xmlReq = String.Format(xreq, Me.m_AuthKey, Me.m_LockKey, userInfo.AuthUserSetting.AuthNo, strDeviceAuthMethod)

                        'Before Request
                        myLogger.XmlLog("DeleteUserAuthData_In", xmlReq)
                        'Request
                        xmlRes = Me.m_Req.Request("AppReqDeleteUserAuthData", iTry, iWait, xmlReq)
                        'After Request
                        myLogger.XmlLog("DeleteUserAuthData_Out", xmlRes)

                        Me.m_Response = xmlRes
                        'Response Check
                        If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
                            bSuccess += 1
                            Me.log("DeleteUserAuthData", True, userInfo.AuthUserSetting.UserName)
                        Else
                            Dim errorDetails As String = ""
                            Try
                                Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            If (Not Me.m_Fault Is Nothing) Then
                                errorDetails = Me.m_Fault.detail.Result.ErrorDetails
                            End If
                            Me.log("DeleteUserAuthData", False, userInfo.AuthUserSetting.UserName)
                            Return False
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                Me.log("DeleteUserAuthData", False, "Exception")
                Return False
            Finally
                ' Restore timeout value
                Me.m_Req.Timeout = iTimeout
            End Try
        End Function
#End Region

#Region "WriteUserAuthDataByPackage"
        ''' <summary>
        ''' パッケージを利用して、認証情報設定を行う。
        ''' </summary>
        ''' <returns>処理結果</returns>
        Public Function WriteUserAuthDataByPackage() As Boolean
            ' 対象外
            If isSupportUser() = False Then Return True
            If isSupportAuthDevice() = False Then Return True

            Dim iDeviceAuthMethod As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()

            Dim iTimeout As Integer = Me.m_Req.Timeout   ' Preserve
            Dim xmlReq As String = ""
            Dim xmlRes As String = ""
            Dim iTry As Integer = 0
            Dim iWait As Integer = 1000
            Dim nSuccess As Integer = 0
            Dim nFail As Integer = 0
            Dim bSuccess As Boolean = True

            Dim req As New Message.CAppReqSetPackageData()
            Dim attachfile As String = getAttachFileName("tmppkgz0")

            Try
                req.OperatorInfo.AuthKey = Me.m_AuthKey
                req.LockKey = Me.m_LockKey
                ' RequestItem is set only for biometric and card auth types. For any other type it keeps
                ' the value given by the CAppReqSetPackageData constructor.
                Select Case iDeviceAuthMethod
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        req.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Felica, CAuthDeviceSetting.AuthDataTypeEnum.Mifare, CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        req.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select
                ' ReportInfo sends the device's report for this package to m_MyAddress on
                ' m_CurrentCallbackPort.
                req.ReportInfo.Enable = CReportInfo.EnableEnum.On
                req.ReportInfo.Address = Me.m_MyAddress
                req.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                req.Operation = CAppReqSetPackageData.OperationEnum.Add
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' m_FileID is shared by all package requests on this instance, so each package
                ' sent gets a new FileID. Example: a user package followed by an S/MIME package
                ' use IDs n+1 and n+2.
                Me.m_FileID += 1
                req.FileID = Me.m_FileID

                'Serialize Message
                Dim xreq As String = CXmlSerializeUtility.GetSerializedXml(req, GetType(Message.CAppReqSetPackageData), Me.m_MessageNamespace)

                ' The package file must be written to attachfile before the request that sends it.
                ' Its content comes from the device's whole UserCollection and the auth type read
                ' above, not from a list passed by the caller.
                CMessageUtility.MakeAuthDataPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName,
                                                        attachfile, Me.m_targetDevice.DeviceData.Authentication.UserCollection,
                                                        iDeviceAuthMethod)

                'Before Request
                myLogger.XmlLog("WriteUserAuthDataByPackage_In", xreq)
                'Request
                xmlRes = Me.m_Req.Request("AppReqSetPackageData", iTry, iWait, xreq, attachfile, bSuccess)
                'After Request
                myLogger.XmlLog("WriteUserAuthDataByPackage_Out", xmlRes)
                Me.m_Response = xmlRes

                'Response Check
                If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
                    'トレース
                    Me.log("SetPackageData", True, Me.GetMessageResource("UserAuthData"))
                Else
                    ' Unlike the single-entry methods, fault parsing here is not wrapped. If it
                    ' throws, the Catch below logs the same failure and returns False.
                    Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
                    GetOpenApiError()

                    'トレース
                    Me.log("SetPackageData", False, Me.GetMessageResource("UserAuthData"))
                    Return False
                End If
                Return True

            Catch ex As Exception
                'トレース
                Me.log("SetPackageData", False, Me.GetMessageResource("UserAuthData"))
                Return False
            Finally
                ' The package file is deleted on success, rejection and exception alike.
                If (System.IO.File.Exists(attachfile)) Then
                    System.IO.File.Delete(attachfile)
                End If
            End Try

        End Function
#End Region

#Region "WriteAbbrSmimeByPackage"
        ''' <summary>
        ''' Sends S/MIME data for all address-book entries as one CSV package. When no entry has
        ''' S/MIME data, it returns True and sends nothing.
        ''' </summary>
        Public Function WriteAbbrSmimeByPackage() As Boolean

            'アドレス帳設定は対象外
            If isSupportAbbr() = False Then Return True

            If isSupportSetSmime() = False Then Return True

            ' Skipping here avoids building and sending a package with no S/MIME rows.
            If Me.m_targetDevice.DeviceData.Address.AbbrCollection.GetSmimeDataCount() = 0 Then Return True

            Dim iTimeout As Integer = Me.m_Req.Timeout   ' Preserve

            Dim xmlReq As String = ""
            Dim xmlRes As String = ""
            Dim iTry As Integer = 0
            Dim iWait As Integer = 1000
            Dim nSuccess As Integer = 0
            Dim nFail As Integer = 0
            Dim bSuccess As Boolean = True

            Dim req As New Message.CAppReqSetPackageData()
            Dim attachfile As String = getAttachFileName("tmppkgsa0")

            Try
                req.OperatorInfo.AuthKey = Me.m_AuthKey
                req.LockKey = Me.m_LockKey
                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime
                req.ReportInfo.Enable = CReportInfo.EnableEnum.On
                req.ReportInfo.Address = Me.m_MyAddress
                req.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                req.Operation = CAppReqSetPackageData.OperationEnum.Add
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                Me.m_FileID += 1
                req.FileID = Me.m_FileID

                'Serialize Message
                Dim xreq As String = CXmlSerializeUtility.GetSerializedXml(req, GetType(Message.CAppReqSetPackageData), Me.m_MessageNamespace)

                CMessageUtility.MakeAbbrSmimePackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, attachfile,
                    Me.m_targetDevice.DeviceData.Address.AbbrCollection)

                'Before Request
                myLogger.XmlLog("WriteAbbrSmimeByPackage_In", xreq)
                'Request
                xmlRes = Me.m_Req.Request("AppReqSetPackageData", iTry, iWait, xreq, attachfile, bSuccess)
                'After Request
                myLogger.XmlLog("WriteAbbrSmimeByPackage_Out", xmlRes)
                Me.m_Response = xmlRes

                'Response Check
                If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
                    Me.log("SetPackageData", True, Me.GetMessageResource("AbbrSmime"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("SetPackageData", False, Me.GetMessageResource("AbbrSmime"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions here return False without a log entry.
                Return False
            Finally
                If (System.IO.File.Exists(attachfile)) Then
                    System.IO.File.Delete(attachfile)
                End If
            End Try
        End Function
#End Region

#Region "WriteProgramKeySmimeByPackage"
        ''' <summary>
        ''' Sends program-key S/MIME data as one CSV package. It also requires address-book support,
        ''' so nothing is sent when isSupportAbbr is False.
        ''' </summary>
        Public Function WriteProgramKeySmimeByPackage() As Boolean

            'アドレス帳設定は対象外
            If isSupportAbbr() = False Then Return True

            If isSupportSetSmimeForProramKey() = False Then Return True

            If Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection.GetSmimeDataCount() = 0 Then Return True

            Dim iTimeout As Integer = Me.m_Req.Timeout   ' Preserve

            Dim xmlReq As String = ""
            Dim xmlRes As String = ""
            Dim iTry As Integer = 0
            Dim iWait As Integer = 1000
            Dim nSuccess As Integer = 0
            Dim nFail As Integer = 0
            Dim bSuccess As Boolean = True

            Dim req As New Message.CAppReqSetPackageData()
            Dim attachfile As String = getAttachFileName("tmppkgsp0")

            Try
                req.OperatorInfo.AuthKey = Me.m_AuthKey
                req.LockKey = Me.m_LockKey
                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                req.ReportInfo.Enable = CReportInfo.EnableEnum.On
                req.ReportInfo.Address = Me.m_MyAddress
                req.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                req.Operation = CAppReqSetPackageData.OperationEnum.Add
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                Me.m_FileID += 1
                req.FileID = Me.m_FileID

                'Serialize Message
                Dim xreq As String = CXmlSerializeUtility.GetSerializedXml(req, GetType(Message.CAppReqSetPackageData), Me.m_MessageNamespace)

                CMessageUtility.MakeProgramKeySmimePackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, attachfile,
                    Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection)

                'Before Request
                myLogger.XmlLog("WriteProgramKeySmimeByPackage_In", xreq)
                'Request
                xmlRes = Me.m_Req.Request("AppReqSetPackageData", iTry, iWait, xreq, attachfile, bSuccess)
                'After Request
                myLogger.XmlLog("WriteProgramKeySmimeByPackage_Out", xmlRes)
                Me.m_Response = xmlRes

                'Response Check
                If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
                    Me.log("SetPackageData", True, Me.GetMessageResource("ProgramKeySmime"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("SetPackageData", False, Me.GetMessageResource("ProgramKeySmime"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            Finally
                If (System.IO.File.Exists(attachfile)) Then
                    System.IO.File.Delete(attachfile)
                End If
            End Try
        End Function
#End Region

#Region "DeleteUserAuthSetting"
        ''' <summary>
        ''' Deletes each user's authentication setting by AuthNo, one request per user. Unlike
        ''' DeleteUserAuthData, this does not check isSupportAuthDevice. A Nothing or empty
        ''' collection returns True with no request.
        ''' </summary>
        Public Function DeleteUserAuthSetting(_UserInfoCollection As MFP.Device.UserAuth.CUserInfoCollection) As Boolean

            If isSupportUser() = False Then Return True
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If
            Dim IsStart As Boolean = False
            Dim IsSuccessAll As Boolean = True
            ' リクエスト送信時のタイムアウト値を設定する
            Dim iTimeout As Integer = Me.m_Req.Timeout   ' Preserve
            ' 100000 ms is 100 seconds for each delete request. The saved value is restored in
            ' Finally on every exit.
            Me.m_Req.Timeout = 100000

            Dim xmlReq As String = ""
            Dim xmlRes As String = ""
            Dim iTry As Integer = 0
            Dim iWait As Integer = 1000
            Dim bSuccess As Integer = 0

            Try
                Dim j As Integer
                For j = 0 To _UserInfoCollection.Count - 1
                    Dim userInfo As CUserInfo = _UserInfoCollection(j)

                    ' AllItem false limits the delete to the single AuthNo given, not every user.
                    xmlReq = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AuthNo>{2}</AuthNo></AppReqDeleteUserAuthSetting>", Me.m_AuthKey, Me.m_LockKey, userInfo.AuthUserSetting.AuthNo)

                    'Before Request
                    myLogger.XmlLog("DeleteUserAuthSetting_In", xmlReq)
                    'Request
                    xmlRes = Me.m_Req.Request("AppReqDeleteUserAuthSetting", iTry, iWait, xmlReq)
                    'After Request
                    myLogger.XmlLog("DeleteUserAuthSetting_Out", xmlRes)

                    Me.m_Response = xmlRes
                    'Response Check
                    If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
                        bSuccess += 1
                        Me.log("DeleteUser", True, userInfo.AuthUserSetting.UserName)
                    Else
                        ' If fault parsing throws here, the Catch returns False without writing a
                        ' failure log entry for this user.
                        Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
                        GetOpenApiError()
                        Me.log("DeleteUser", False, userInfo.AuthUserSetting.UserName)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' Restore timeout value
                Me.m_Req.Timeout = iTimeout
            End Try
        End Function
#End Region

    End Class
End Namespace
