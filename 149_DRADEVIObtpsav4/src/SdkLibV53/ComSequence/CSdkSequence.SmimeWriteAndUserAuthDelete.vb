' These members push address-book S/MIME certificates, address-book photos and program-key
' certificates to the device one request per item, delete per-user card or biometric
' authentication data, and upload user authentication data as a single CSV package. Each upload
' writes its payload to a temp file under m_DataFolder, builds an XML request carrying the shared
' m_AuthKey and m_LockKey, and sends it through m_Req.Request with the file attached. It then
' keeps the reply in m_Response and deletes the temp file. A reply that is not an ack is parsed
' into m_Fault and handed to GetOpenApiError, and the loop stops at that item and returns False.
' An unsupported feature returns True without sending anything.
Imports System.IO.MemoryStream
Imports System.IO

Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports System.Threading
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger

Namespace SdkLibV53.ComSequence

Partial Public MustInherit Class CSdkSequence

    '///***************************************************/
    '/// <name>NowExcutingStatusEventHandler</name>
    '/// <summary>
    '/// EventHandler for NowExcutingStatusEvent 
    '/// </summary>
    '***************************************************/

    '**************************************************/
    ' Common Part
    '/// Static value

    '************************************************************************************************
    ' For Sequence detailed 
    '******************* ****************************************************************************

    '///**************************************************/
    '/// <name>WriteAbbrSmime</name>
    '/// <summary>
    '/// Write AbbrSmime
    '/// 
    '/// Reference Document
    '/// OAP HDD Application Built-In Common Sequence v.3.3 	Step.24-2
    '/// </summary>
    '///**************************************************/
    Public Function WriteAbbrSmime(ByVal SMimeList As CSMimeSettingList) As Boolean

        ' Every early exit returns True, so a device without the feature and a Nothing or empty
        ' list both count as success; the caller cannot tell a skipped write from a completed one.
        If Not isSupportAbbr() Then Return True
        If Not isSupportSetSmime() Then Return True
        If SMimeList Is Nothing Then Return True
        If SMimeList.Count = 0 Then Return True

        Dim _SMime As CSMimeSetting = Nothing
        Dim strMessage As String = CResourceUtility.GetResourceMessage("SetSMimeMsg")
        ' The progress text is strMessage followed by the 1-based index and this suffix, so a list
        ' of 3 gives the message with "1/3", "2/3" and "3/3" appended.
        Dim maxCount As String = "/" + SMimeList.Count.ToString
        ' Declared outside the Try so the Finally block can still see and delete the temp file of
        ' the item being processed when the method exits.
        Dim filePath As String = Nothing
        Try

            Dim fileId As Integer = 0
            Dim certsize As Integer
            Dim Timeout As Integer = 1000
            Dim processedCount As Integer = 0

            Dim strMsg As String
            Dim msg As String
            Dim reqMsg As String

            For i As Integer = 0 To SMimeList.Count - 1
                RaiseEvent NowExcutingStatus(strMessage + (i + 1).ToString + maxCount)

                _SMime = SMimeList(i)
                ' The m_rnd number is appended straight after the address number, so AddressNo 5
                ' with Next() returning 123 gives "abbrcerttemp_5123.bin" in the data folder.
                filePath = String.Format(Me.m_DataFolder + "\abbrcerttemp_{0}{1}.bin", _SMime.AddressNo, Me.m_rnd.Next())
                ' CertData is written to filePath here, and certsize, passed in to this call, is
                ' the value reported to the device as CertSize.
                CMessageUtility.MakeAttachDataFile(filePath, _SMime.CertData, certsize)

                strMsg = String.Format("<AppReqSetSMime>" +
                                        "<OperatorInfo>" +
                                        "<AuthKey>{0}</AuthKey>" +
                                        "</OperatorInfo>" +
                                        "<LockKey>{1}</LockKey>" +
                                        "<AddressType>{2}</AddressType>" +
                                        "<AddressNo>{3}</AddressNo>" +
                                        "<CertSize>{4}</CertSize>" +
                                        "</AppReqSetSMime>", Me.m_AuthKey, Me.m_LockKey,
                                        _SMime.AddressType, _SMime.AddressNo, certsize)

                Me.myLogger.XmlLog("WriteAbbrSmime_In", strMsg)

                Dim isFile As Boolean = True
                ' isFile set to True makes Request send filePath as an attachment together with
                ' the XML body; the raw reply string is returned and checked below.
                reqMsg = Me.m_Req.Request("AppReqSetSMime", processedCount, Timeout, strMsg, filePath, isFile)

                Me.myLogger.XmlLog("WriteAbbrSmime_Out", reqMsg)
                Me.m_Response = reqMsg

                Me.myLogger.log(filePath, "WriteAbbrSmime_AttachmentFile", "")

                ' Deleting right after the request matters because filePath is reassigned on the
                ' next pass, and the Finally block only ever sees the last name; the delete error
                ' is swallowed so a missing file does not fail the write.
                Try
                    If File.Exists(filePath) Then
                        File.Delete(filePath)
                    End If
                Catch ex As Exception
                    ' in case file has been deleted or renamed ...
                    ' then do nothing, because OAPI SDK will simply omit attached file.
                End Try

                ' On an ack fileId counts the accepted certificate; the count stays local and is
                ' not returned from this method.
                If CMessageUtility.IsAck(reqMsg, Me.m_MessageNamespace) Then
                    log("Regist_SMIME", True, _SMime.AddressNo)
                    fileId += 1
                Else
                    ' Errors while reading the fault are swallowed so the failure is still logged
                    ' and False still returned; if GetFault throws, m_Fault keeps whatever value
                    ' it held before.
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(reqMsg, Me.m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    msg = ""
                    If Not Me.m_Fault Is Nothing Then
                        msg = Me.m_Fault.detail.Result.ErrorDetails
                    End If

                    log("Regist_SMIME", False, _SMime.AddressNo)
                    ' The first rejected certificate ends the run, so entries after it in
                    ' SMimeList are never sent.
                    Return False

                End If

            Next

            Return True

        Catch ex As Exception
            Dim msg As String = ex.Message
            log("WriteAbbrSmime", False, "Exception")
            Return False

        Finally
            ' This runs on every exit path, including the early False return and the exception
            ' path, so the temp file of a request that threw is removed too.
            _SMime = Nothing
            Try
                ' File.Exists returns False for Nothing, so when no item was reached filePath
                ' stays Nothing and nothing is deleted.
                If File.Exists(filePath) Then File.Delete(filePath)
            Catch ex As Exception
            End Try
        End Try
    End Function


    '///**************************************************/
    '/// <name>WriteAbbrPhotoData</name>
    '/// <summary>
    '/// Write AbbrPhotoData
    '/// </summary>
    '///**************************************************/
    Public Function WriteAbbrPhotoData(ByVal abbrList As Device.Address.CAbbrCollection) As Boolean

        ' abbrList has no Nothing check, but its first use is inside the Try, so a Nothing list is
        ' caught there, logged as an exception and returns False.
        If Not isSupportAbbr() Then Return True
        If Not isSupportPhotoData() Then Return True

        Try

            Dim fileId As Integer = 0
            Dim accumulated As Boolean = False
            Dim photoSize As Integer
            Dim Timeout As Integer = 1000
            Dim processedCount As Integer = 0

            Dim data As String
            Dim filePath As String
            Dim strMsg As String
            Dim msg As String
            Dim reqMsg As String
            Dim Response As String
            Dim _abbr As Device.Address.CAbbr
            Dim maxCount As String = "/" + abbrList.Count.ToString
            Dim strMessage As String = CResourceUtility.GetResourceMessage("SetPhotoDataMsg")

            For i As Integer = 0 To abbrList.Count - 1
                _abbr = abbrList.Item(i)
                ' Only photos flagged Appended or Modified are sent; entries with any other flag
                ' are passed over without a progress event or log line.
                Select Case _abbr.SendConfiguration.AddressInfo.PhotoEditFlag
                    Case Common.CEnumDefine.EEditFlag.Appended, Common.CEnumDefine.EEditFlag.Modified
                        data = _abbr.SendConfiguration.AddressInfo.PhotoData
                        ' An empty or missing photo is skipped before the progress event, so the
                        ' shown counter can jump, for example from 1/5 straight to 3/5.
                        If data Is Nothing OrElse data.Length <= 0 Then
                            Continue For
                        End If

                        RaiseEvent NowExcutingStatus(strMessage + (i + 1).ToString + maxCount)

                        ' Named like the certificate temp files: AbbrNo 12 with Next() returning 7
                        ' gives "abbrphototemp_127.bin".
                        filePath = String.Format(Me.m_DataFolder + "\abbrphototemp_{0}{1}.bin", _abbr.AbbrNo, Me.m_rnd.Next())

                        CMessageUtility.MakeAttachDataFile(filePath, data, photoSize)
                        ' AddressKind is always sent as Public, and the abbreviation number is
                        ' used as AddressNo.
                        strMsg = String.Format("<AppReqSetPhotoData>" +
                                                "<OperatorInfo>" +
                                                "<AuthKey>{0}</AuthKey>" +
                                                "</OperatorInfo>" +
                                                "<LockKey>{1}</LockKey>" +
                                                "<AddressKind>Public</AddressKind>" +
                                                "<AddressNo>{2}</AddressNo>" +
                                                "<PhotoSize>{3}</PhotoSize>" +
                                                "</AppReqSetPhotoData>", Me.m_AuthKey, Me.m_LockKey,
                                                _abbr.AbbrNo, photoSize)

                        Dim isFile As Boolean = True

                        Me.myLogger.XmlLog("WriteAbbrPhotoData_In", strMsg)
                        reqMsg = Me.m_Req.Request("AppReqSetPhotoData", processedCount, Timeout, strMsg, filePath, isFile)

                        Me.myLogger.XmlLog("WriteAbbrPhotoData_Out", reqMsg)
                        Me.m_Response = reqMsg


                        Me.myLogger.log(filePath, "WriteAbbrPhotoData_AttachmentFile", "")

                        ' Removed straight after the request for the same reason as in
                        ' WriteAbbrSmime, because filePath is reassigned on the next pass; this
                        ' method's Finally block is empty and deletes nothing.
                        Try
                            If File.Exists(filePath) Then
                                File.Delete(filePath)
                            End If
                        Catch ex As Exception
                            ' in case file has been deleted or renamed ...
                            ' then do nothing, because OAPI SDK will simply omit attached file.
                        End Try

                        If CMessageUtility.IsAck(reqMsg, Me.m_MessageNamespace) Then
                            fileId += 1
                            log("WriteAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))
                        Else
                            Try
                                Me.m_Fault = CMessageUtility.GetFault(reqMsg, Me.m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try

                            msg = ""
                            If Not Me.m_Fault Is Nothing Then
                                msg = Me.m_Fault.detail.Result.ErrorDetails
                            End If

                            log("WriteAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                            ' Like the S/MIME writer, the first rejection stops the loop and later
                            ' photos are not attempted.
                            Return False
                        End If

                End Select
            Next

            Return True

        Catch ex As Exception
            Dim msg As String = ex.Message
            log("WriteAbbrPhoto", False, "Exception")
            Return False

        Finally
        End Try

    End Function

    ''' <summary>
    ''' Reads the certificates from the target device's program-key collection, not from an
    ''' argument, and reports through executedCount how many uploads the device acknowledged.
    ''' </summary>
    Public Function WriteProgramKeySmime(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
        If isSupportProgramKey() = False Then Return True
        If isSupportSetSmimeForProramKey() = False Then Return True

        Dim fileId As Integer = 0
        Dim filePath As String = Nothing
        Try
            Dim accumulated As Boolean = False
            Dim certsize As Integer
            Dim Timeout As Integer = 1000
            Dim processedCount As Integer = 0

            Dim data As String
            Dim strMsg As String
            Dim reqMsg As String
            Dim Response As String
            Dim _key As Device.Address.CProgramKey

            For i As Integer = 0 To Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection.Count - 1
                _key = Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection.Item(i)
                ' Only keys flagged Appended or Modified are uploaded, and keys without
                ' certificate data are skipped on the next line.
                If (_key.EditFlag = Common.CEnumDefine.EEditFlag.Appended OrElse _key.EditFlag = Common.CEnumDefine.EEditFlag.Modified) Then
                    data = _key.SendConfiguration.AddressInfo.CertificationData
                    If data Is Nothing OrElse data.Length <= 0 Then Continue For


                    ' The temp name follows the same pattern keyed by KeyNo, e.g. KeyNo 3 and
                    ' Next() 40 gives "progrcerttemp_340.bin".
                    filePath = String.Format(Me.m_DataFolder + "\progrcerttemp_{0}{1}.bin", _key.KeyNo, Me.m_rnd.Next())

                    CMessageUtility.MakeAttachDataFile(filePath, data, certsize)

                    ' The same AppReqSetSMime request as for address entries, but AddressType is
                    ' fixed to ProgramKey and the key number goes into AddressNo.
                    strMsg = String.Format("<AppReqSetSMime>" +
                                            "<OperatorInfo>" +
                                            "<AuthKey>{0}</AuthKey>" +
                                            "</OperatorInfo>" +
                                            "<LockKey>{1}</LockKey>" +
                                            "<AddressType>ProgramKey</AddressType>" +
                                            "<AddressNo>{2}</AddressNo>" +
                                            "<CertSize>{3}</CertSize>" +
                                            "</AppReqSetSMime>", Me.m_AuthKey, Me.m_LockKey,
                                            _key.KeyNo, certsize)

                    Dim isFile As Boolean = True

                    myLogger.XmlLog("WriteProgramKeySmime_In", strMsg)
                    reqMsg = Me.m_Req.Request("AppReqSetSMime", processedCount, Timeout, strMsg, filePath, isFile)

                    myLogger.XmlLog("WriteProgramKeySmime_Out", reqMsg)
                    Me.m_Response = reqMsg

                    myLogger.log(filePath, "WriteProgramKeySmime_AttachmentFile", "")

                    Try
                        If File.Exists(filePath) Then
                            File.Delete(filePath)
                        End If
                    Catch ex As Exception
                        ' in case file has been deleted or renamed ...
                        ' then do nothing, because OAPI SDK will simply omit attached file.
                    End Try

                    Dim msg As String = ""
                    If CMessageUtility.IsAck(reqMsg, Me.m_MessageNamespace) Then
                        ' fileId counts only acknowledged uploads; its value is handed back
                        ' through executedCount in the Finally block.
                        fileId += 1
                        log("WriteProgramKeySmime", True, _key.KeyNo)
                    Else
                        Try
                            Me.m_Fault = CMessageUtility.GetFault(reqMsg, Me.m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        msg = ""
                        If Not Me.m_Fault Is Nothing Then
                            msg = Me.m_Fault.detail.Result.ErrorDetails
                        End If

                        log("WriteProgramKeySmime", False, _key.KeyNo)
                        ' The first rejected key ends the loop; fileId still holds the number
                        ' accepted before it.
                        Return False
                    End If

                End If
            Next

            Return True

        Catch ex As Exception
            log("WriteProgramKeySmime", False, "Exception")
            Return False
        Finally
            ' return fileId as maximum of processed index, even Exception occured
            executedCount = fileId
            Try
                If File.Exists(filePath) Then File.Delete(filePath)
            Catch ex As Exception
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Handles one user at a time. The incoming AuthNo selects the device's own user record, whose
    ''' authentication data type and area decide the request, and the first rejected deletion stops
    ''' the loop and returns False.
    ''' </summary>
    Public Function DeleteUserAuthData(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

        If Not isSupportUser() Then Return True
        If Not isSupportAuthDevice() Then Return True

        Dim convertedAuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
        Dim AuthDataType As Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum
        Dim fileId As Integer = 0
        Dim accumulated As Integer = 0
        Dim Timeout As Integer = 1000
        Dim processedCount As Integer = 0
        Dim UserNo As Integer = 0
        Dim _getuser As CUserInfo
        Dim _user As CUserInfo
        Dim strMsg As String
        Dim reqMsg As String
        Dim Response As String
        Dim userAuthMethod As String
        Dim maxCount As String = "/" + _UserInfoCollection.Count.ToString
        Dim strMessage As String = CResourceUtility.GetResourceMessage("DeleteUserAuthDataMsg")
        AuthDataType = Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None
        Dim authNo As Integer = 0

        Try
            For i As Integer = 0 To _UserInfoCollection.Count - 1
                _getuser = _UserInfoCollection.Item(i)
                userAuthMethod = ""
                ' AuthNo arrives as a string; a value that does not parse as an integer is skipped
                ' without a request or a log line.
                If Not Integer.TryParse(_getuser.AuthUserSetting.AuthNo, authNo) Then
                    Continue For
                End If
                ' The device-side record is used because the data type and AuthDataArea sent below
                ' come from what the device already holds, not from the incoming user.
                _user = Me.m_targetDevice.DeviceDataB01.Authentication.UserCollection.ItemByAuthNo(authNo)

                ' A user unknown to the device has nothing to delete and is skipped.
                If _user Is Nothing Then Continue For
                ' Each user is converted from the device's type (GetAuthDataType), not from the user before.
                convertedAuthDataType = ConvertAuthDataType(GetAuthDataType(), _user.UserAuthData.AuthDataType)

                ' Biometric maps to BiometricAuth and every listed card type maps to CardAuth; any
                ' other converted type, None for example, leaves userAuthMethod empty and no
                ' request is sent.
                Select Case convertedAuthDataType
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        userAuthMethod = "BiometricAuth"
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        userAuthMethod = "CardAuth"
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        userAuthMethod = "CardAuth"
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        userAuthMethod = "CardAuth"
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                        userAuthMethod = "CardAuth"
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                        userAuthMethod = "CardAuth"
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                        userAuthMethod = "CardAuth"
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                        userAuthMethod = "CardAuth"
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                        userAuthMethod = "CardAuth"
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                        userAuthMethod = "CardAuth"
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                        userAuthMethod = "CardAuth"
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.TouchCardCac
                        userAuthMethod = "CardAuth"
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.TouchCardPiv
                        userAuthMethod = "CardAuth"

                End Select

                If Not userAuthMethod.Equals("") Then
                    ' The progress event fires only for users that actually get a request, so the
                    ' counter can skip numbers.
                    RaiseEvent NowExcutingStatus(strMessage + (i + 1).ToString + maxCount)
                    ' AuthNo is sent as the original string from the incoming user, while
                    ' AuthDataArea is read from the device's record.
                    strMsg = String.Format("<AppReqDeleteUserAuthData>" +
                                         "<OperatorInfo>" +
                                         "<AuthKey>{0}</AuthKey>" +
                                         "</OperatorInfo>" +
                                         "<LockKey>{1}</LockKey>" +
                                         "<AuthNo>{2}</AuthNo>" +
                                         "<DeviceAuthMethod>{3}</DeviceAuthMethod>" +
                                         "<AuthDataArea>{4}</AuthDataArea>" +
                                         "</AppReqDeleteUserAuthData>", m_AuthKey, m_LockKey, _getuser.AuthUserSetting.AuthNo, userAuthMethod, _user.UserAuthData.AuthDataArea)

                    myLogger.XmlLog("DeleteUserAuthData_In", strMsg)
                    ' This overload has no attachment; the deletion is described entirely by the
                    ' XML body.
                    reqMsg = Me.m_Req.Request("AppReqDeleteUserAuthData", processedCount, Timeout, strMsg)

                    myLogger.XmlLog("DeleteUserAuthData_Out", reqMsg)
                    Me.m_Response = reqMsg

                    Dim msg As String = ""
                    If CMessageUtility.IsAck(reqMsg, Me.m_MessageNamespace) Then
                        ' accumulated counts successful deletions but is not returned.
                        accumulated += 1
                        log("DeleteUserAuthData", True, _getuser.AuthUserSetting.UserName)
                    Else
                        Try
                            Me.m_Fault = CMessageUtility.GetFault(reqMsg, Me.m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        msg = ""
                        If Not Me.m_Fault Is Nothing Then
                            msg = Me.m_Fault.detail.Result.ErrorDetails
                        End If

                        log("DeleteUserAuthData", False, _getuser.AuthUserSetting.UserName)
                        ' As with the writers, the first refused deletion ends the run and later
                        ' users are left unprocessed.
                        Return False
                    End If
                End If
            Next

            Return True

        Catch ex As Exception
            log("DeleteUserAuthData", False, "Exception")
            Return False

        Finally

        End Try

    End Function

    ''' <summary>
    ''' Returns the biometric device type configured in the device's permanent admin settings;
    ''' WriteUserAuthDataByPackage passes it to the package builder.
    ''' </summary>
    Protected Function GetBioType() As String

        Return Me.m_targetDevice.DeviceDataB01.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType

    End Function

    Public Function WriteUserAuthDataByPackage(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

        If Not isSupportUser() Then Return True
        If Not isSupportAuthDevice() Then Return True

        ' A Nothing or empty collection returns True without building a package or touching
        ' m_FileID.
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then Return True

        Dim req As CAppReqSetPackageData

        ' Both the converted type and the type from GetAuthDataType2 are passed to
        ' MakeAuthDataPackageData below; only the converted one chooses the request item.
        Dim convertedAuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
        Dim orgAuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType2()
        Dim dat As Hashtable
        Dim authData As Hashtable

        Dim processedCount As Integer = 0
        Dim Timeout As Integer = 1000

        Dim fileIndex As Integer = 0
        Dim accumulated As Integer = 0
        Dim isAttachFile As Boolean = True
        req = New CAppReqSetPackageData()

        ' The package file name comes from getAttachFileName with this prefix, and the Finally
        ' block deletes that file on every exit.
        Dim fileName As String = getAttachFileName("tmppkgz0")
        dat = New Hashtable()
        authData = New Hashtable()
        Try
            req.OperatorInfo.AuthKey = Me.m_AuthKey
            req.LockKey = Me.m_LockKey

            ' Biometric selects BiometricAuthData and every other value except None selects
            ' CardAuthData; None returns True before any file is written or m_FileID is
            ' incremented.
            Select Case convertedAuthDataType
                Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                    req.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                    Return True
                Case Else
                    req.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
            End Select

            ' Reporting is switched on and pointed at this side's m_MyAddress and
            ' m_CurrentCallbackPort, and the package is sent as a CSV Add operation.
            req.ReportInfo.Enable = CReportInfo.EnableEnum.On
            req.ReportInfo.Address = Me.m_MyAddress
            req.ReportInfo.PortNo = Me.m_CurrentCallbackPort
            req.Operation = CAppReqSetPackageData.OperationEnum.Add
            req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            ' m_FileID is shared by the class instance and incremented before use, so each package
            ' gets a new ID, e.g. 4 becomes 5 and the request carries 5.
            Me.m_FileID += 1
            req.FileID = Me.m_FileID
            Dim strMsg As String = CXmlSerializeUtility.GetSerializedXml(req, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

            ' Writes the CSV package to fileName from the user collection and fills dat; this must
            ' run before Request, which attaches that file.
            CMessageUtility.MakeAuthDataPackageData(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, Me.m_ProductName, fileName, _UserInfoCollection, convertedAuthDataType, orgAuthDataType, GetBioType(), dat)
            Me.myLogger.XmlLog("WriteUserAuthDataByPackage_In", strMsg)
            Dim reqMsg As String = Me.m_Req.Request("AppReqSetPackageData", processedCount, Timeout, strMsg, fileName, isAttachFile)

            Me.myLogger.XmlLog("WriteUserAuthDataByPackage_Out", reqMsg)
            Me.m_Response = reqMsg
            Me.myLogger.log(fileName, "WriteUserAuthDataByPackage_AttachmentFile", "")

            ' The package data is kept under the key "SetUserAuthDataMsg" and stored in
            ' m_HashTableFileID under the request's FileID, even when the device rejects the
            ' request.
            authData.Add("SetUserAuthDataMsg", dat)

            Me.m_HashTableFileID(Me.m_FileID) = authData

            If CMessageUtility.IsAck(reqMsg, Me.m_MessageNamespace) Then
                log("SetPackageData", True, GetMessageResource("UserAuthData"))
            Else
                ' Unlike the per-item methods, fault parsing is not wrapped here; if it throws,
                ' the Catch block logs the same failure and returns False.
                Me.m_Fault = CMessageUtility.GetFault(reqMsg, Me.m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("UserAuthData"))
                Return False
            End If

            Return True

        Catch ex As Exception
            log("SetPackageData", False, GetMessageResource("UserAuthData"))
            Return False

        Finally
            ' Runs on every exit path, so the package file is removed after success, rejection or
            ' exception.
            If File.Exists(fileName) Then
                File.Delete(fileName)
            End If

        End Try

    End Function

End Class

End Namespace
