' Pushes locally edited data to a device through the OpenAPI request layer: user authentication
' data, S/MIME certificates for abbreviated addresses and program keys, and address photos. All
' four write methods follow the same path. Each checks device support and returns True when the
' feature is absent, then walks a collection and writes each payload to a temporary .bin file. It
' then builds an XML request that names the payload size, sends it through m_Req.Request with the
' file attached, logs the request and response, deletes the temp file and tests the reply with
' IsAck. They share m_AuthKey and m_LockKey for every request and m_DataFolder and m_rnd for temp
' file names, and they leave the last reply in m_Response and the last parsed fault in m_Fault.
' Each method stops at the first negative reply, and an exception inside its loop ends it with
' False after logging.
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Data
Imports System.Threading
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataConvertV62.Util.text.normalization
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Data
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence.ExportAll

Namespace SdkLibV62.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Variable Definition"


#End Region

#Region "write"
    ''' <summary>
    ''' write UserAuthData
    ''' </summary>
    ''' <returns>True:Success False:Error</returns>
    ''' <remarks></remarks>
    Public Overloads Function WriteUserAuthData(ByRef executedCount As Integer, Optional dProgressValue As Double = 0) As Boolean

        ' authDataLen is the payload size in bytes, chosen per device type below; it sets both the
        ' padding length of the auth data and the AuthDataSize element of the request.
        Dim authDataLen As Integer
        ' These early returns happen before the Try, so executedCount keeps the caller's value
        ' when the device lacks user or auth device support; the method reports success without
        ' sending anything.
        If isSupportUser() = False Then
            Return True
        End If
        If isSupportAuthDevice() = False Then
            Return True
        End If


        Dim bioAuthType As String
        ' The auth data type is read once for the whole run, so every user in one call is sent
        ' with the same method, card type and size.
        Dim deviceType = GetAuthDataType()

        'OpenApiSend Count
        Dim timeoutCounzt As Integer = 0
        'OpenApiSend TimeOut
        Dim timeout As Integer = 1000
        'BF303XZ-3479 timeout to the initial value
        Dim resendCount As Integer = 100

        Dim attachSend As Boolean = False

        'device
        Dim cardTypeStr As String = ""
        ' currentIdCount counts only users the device acknowledged; the Finally block copies it to
        ' executedCount on every exit from the Try, including rejection and exception.
        Dim currentIdCount As Integer = 0

        'local busy, PSA error, OpenAPI error, IsSuccess = false
        Dim isFailed As Boolean = False

        ' Progress status message
        Dim ProgressStatusMessage As String = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
        ' Builds the "/N" suffix of the progress text from the full user count, e.g. "/10" when
        ' the collection holds ten users.
        Dim totalIDCount As String = "/" & m_targetDevice.DeviceData.Authentication.UserCollection.Count
        Try

            ' Au101 is the default biometric device type and is replaced only in the Biometric
            ' case, so card requests still carry this value in BiometricAuthDeviceType.
            bioAuthType = "Au101"
            For i As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1

                ' Users are matched to the pre-update B02 snapshot purely by index i, so both
                ' collections must hold the same users in the same order, and B02 must have at
                ' least as many entries.
                Dim currentUserInfo As DataObjectV62.Device.UserAuth.CUserInfo = m_targetDevice.DeviceData.Authentication.UserCollection.Item(i)
                Dim currentUserInfoForB02 = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)

                'BF2704-020 #(1533)Setting Items of NG Display [User Management] Screen.not disiplayed when Edit Flag = "2".
                'Write decision
                '[Profile(Current Value)]	        [Profile(Pre-update Value)]	        [Write Decision (Y/N)]
                '- Edit Flag = "1"	            - Data of setting item 
                '                               (B02 or higher)	                    Yes
                '- Edit Flag = "0"	            - (Pre-update value) and (Current Value)	
                '                                                                       Yes
                'BF2808-159 V2 c8-43 Add OrElse
                If (currentUserInfo.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified And currentUserInfo.UserAuthData.AuthData IsNot Nothing) OrElse
                        currentUserInfo.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered And
                        ((currentUserInfo.UserAuthData.AuthData IsNot Nothing) And (Not currentUserInfo.UserAuthData.AuthData = currentUserInfoForB02.UserAuthData.AuthData)) Then

                    ' Reached because And binds tighter than OrElse: either the user is Modified
                    ' with auth data present, or Registered with auth data that is present and
                    ' differs from the B02 value. Registered users whose data is unchanged are not
                    ' rewritten.
                    Dim AuthMethod As String = ""

                    ' Sizes are 16 bytes for the Felica, Mifare, Hid, LegicPid, HidIClass and
                    ' ExtraCardType cases, 272 for FcfGeneral, FcfCampus and Ssfc, and 376 for
                    ' biometric data. A type that matches no case leaves AuthMethod empty, and the
                    ' check further down then skips the user.
                    Select Case deviceType
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            AuthMethod = "BiometricAuth"
                            cardTypeStr = ""
                            authDataLen = 376
                            ' GetBioAuthType receives the 376-byte length, and its result replaces
                            ' the Au101 default for this user and for any later user in the loop.
                            bioAuthType = GetBioAuthType(authDataLen)

                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            AuthMethod = "CardAuth"
                            cardTypeStr = "Felica"
                            authDataLen = 16

                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            AuthMethod = "CardAuth"
                            cardTypeStr = "Mifare"
                            authDataLen = 16

                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            AuthMethod = "CardAuth"
                            cardTypeStr = "Hid"
                            authDataLen = 16

                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            AuthMethod = "CardAuth"
                            cardTypeStr = "FcfGeneral"
                            authDataLen = 272

                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            AuthMethod = "CardAuth"
                            cardTypeStr = "FcfCampus"
                            authDataLen = 272

                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            AuthMethod = "CardAuth"
                            cardTypeStr = "Ssfc"
                            authDataLen = 272

                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            AuthMethod = "CardAuth"
                            cardTypeStr = "LegicPid"
                            authDataLen = 16

                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            AuthMethod = "CardAuth"
                            cardTypeStr = "MifarePid"
                            authDataLen = 16

                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            AuthMethod = "CardAuth"
                            cardTypeStr = "HidIClass"
                            authDataLen = 16

                            '#8288 webservice change for ExtraCardtype_117
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            AuthMethod = "CardAuth"
                            ' The ExtraCardType case is sent to the device with the card type name
                            ' Android.
                            cardTypeStr = "Android"
                            authDataLen = 16

                    End Select

                    ' Empty auth data is skipped here even when the edit flag selected the user,
                    ' so no request is made and the user is not counted.
                    If Not AuthMethod.Equals("") AndAlso currentUserInfo.UserAuthData.AuthData IsNot Nothing AndAlso currentUserInfo.UserAuthData.AuthData.Length > 0 Then
                        ' Progress uses the user's index in the whole collection, not a count of
                        ' written users; the third user of ten shows the message followed by
                        ' "3/10", even when earlier users were skipped.
                        RaiseEvent NowExcutingStatus(ProgressStatusMessage & (i + 1) & totalIDCount)
                        ' Pads to two characters per byte with trailing F. For Felica's 16 bytes
                        ' the target is 32 characters, so "0123" becomes "0123" followed by 28 F
                        ' characters; a longer string is left uncut. The padded value is stored
                        ' back into the user object.
                        currentUserInfo.UserAuthData.AuthData = currentUserInfo.UserAuthData.AuthData.PadRight(authDataLen * 2, "F"c)
                        ' The number from m_rnd follows AuthNo in the name, so repeated writes for
                        ' the same user get distinct temp files inside m_DataFolder.
                        Dim attachFile As String = Me.m_DataFolder & String.Format("\authtemp_{0}{1}.bin", currentUserInfo.AuthUserSetting.AuthNo, m_rnd.Next)
                        'BF2808-141 V2 c8-24 Added if for extra cardtype_117
                        If currentUserInfo.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                            CMessageUtility.MakeAttachDataFileExtraCardType_117(attachFile, currentUserInfo.UserAuthData.AuthData, authDataLen)
                        Else
                            CMessageUtility.MakeAttachDataFile(attachFile, currentUserInfo.UserAuthData.AuthData, authDataLen)
                        End If
                        ' AuthDataSize carries the same byte length used for padding and for the
                        ' attachment file, so the size in the request and the attached payload
                        ' agree.
                        Dim setUserAuthDataString = String.Format("<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataSize>{6}</AuthDataSize></AppReqSetUserAuthData>", m_AuthKey, m_LockKey, currentUserInfo.AuthUserSetting.AuthNo, AuthMethod, cardTypeStr, bioAuthType, authDataLen)

                        ' For biometric data cardTypeStr is empty, and the empty CardType element
                        ' is removed from the request rather than sent blank.
                        If deviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                            setUserAuthDataString = setUserAuthDataString.Replace("<CardType></CardType>", "")
                        End If

                        myLogger.XmlLog("WriteUserAuthData_In", setUserAuthDataString)
                        Dim msgRespd As String

                        attachSend = True
                        Try
                            ' If the request throws, the temp file is removed and the exception
                            ' rethrown; the outer Catch then logs it and returns False for the
                            ' whole run.
                            msgRespd = m_Req.Request("AppReqSetUserAuthData", timeoutCounzt, timeout, setUserAuthDataString, attachFile, attachSend)
                        Catch
                            If File.Exists(attachFile) Then
                                File.Delete(attachFile)
                            End If
                            Throw
                        End Try

                        myLogger.XmlLog("WriteUserAuthData_Out", msgRespd)
                        m_Response = msgRespd
                        ' The attachment path is logged before the file is deleted below, so the
                        ' log records a file that no longer exists afterwards.
                        myLogger.log(attachFile, "WriteUserAuthData_AttachmentFile", "")

                        '2012/1/5 remove temp file
                        Try
                            ' Delete errors are swallowed so that a temp file that cannot be
                            ' removed does not turn an acknowledged write into a failure.
                            If File.Exists(attachFile) Then
                                File.Delete(attachFile)
                            End If
                        Catch ex As Exception
                        End Try

                        '2012/1/5 Coding Standard Exception
                        If CMessageUtility.IsAck(msgRespd, m_MessageNamespace) Then

                            currentIdCount += 1
                            log("SetUserAuthData", True, currentUserInfo.AuthUserSetting.UserName)
                        Else
                            Try
                                ' Errors while reading the fault are swallowed; if GetFault
                                ' throws, m_Fault keeps whatever it held before this reply.
                                m_Fault = CMessageUtility.GetFault(msgRespd, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                                'Exeption
                            End Try
                            Dim strMsg As String = ""
                            If m_Fault IsNot Nothing Then
                                strMsg = m_Fault.detail.Result.ErrorDetails
                            End If

                            log("SetUserAuthData", False, currentUserInfo.AuthUserSetting.UserName)
                            ' Stops at the first rejected user. Users acknowledged earlier stay
                            ' written on the device and remain counted in executedCount.
                            isFailed = True
                            Return (Not isFailed)
                        End If
                    End If

                End If

            Next
            ' isFailed is set only just before the early return, so reaching this line always
            ' gives True.
            Return (Not isFailed)
        Catch e As Exception
            'Exeption
            log("SetUserAuthData", False, "Exception")
            ' An exception for any user, including one rethrown after temp file cleanup, ends the
            ' whole loop with False.
            Return False
        Finally
            ' Runs on success, rejection and exception alike, so the caller always learns how many
            ' users were written before the stop.
            executedCount = currentIdCount
        End Try
    End Function


    ''' <summary>
    ''' write SMime
    ''' </summary>
    ''' <param name="SMimeList"></param>
    ''' <returns>True:Success False:Error</returns>
    ''' <remarks></remarks>
    Public Function WriteAbbrSmime(ByVal SMimeList As DataObjectV62.Device.Address.Parameter.CSMimeSettingList) As Boolean

        ' attachLen is passed to MakeAttachDataFile, and whatever it holds after that call is sent
        ' as CertSize.
        Dim attachLen As Integer
        If isSupportAbbr() = False Then
            Return True
        End If
        If isSupportSetSmime() = False Then
            Return True
        End If

        ' A Nothing or empty list counts as success and sends no request.
        If SMimeList Is Nothing Then
            Return True
        End If

        If SMimeList.Count = 0 Then
            Return True
        End If

        Dim attachSend As Boolean

        Dim totalCount As String = "/" + SMimeList.Count.ToString

        Dim i = 0
        'OpenApiSend Count
        Dim timeoutCounzt As Integer = 0
        'OpenApiSend TimeOut
        Dim timeout As Integer = 1000

        attachSend = False

        Dim currentCounter As Integer = 0
        Dim SMimeSetting As DataObjectV62.Device.Address.Parameter.CSMimeSetting
        Dim progressStatusMessage As String = CResourceUtility.GetResourceMessage("SetSMimeMsg")
        Try
            ' Every entry in the list is sent. Unlike the other write methods there is no edit
            ' flag check here, so the caller's choice of list decides what is written.
            For i = 0 To SMimeList.Count - 1

                ' Progress is raised before each entry, e.g. the second of five shows the message
                ' followed by "2/5".
                RaiseEvent NowExcutingStatus(progressStatusMessage & (i + 1) & totalCount)

                SMimeSetting = SMimeList.Item(i)

                ' The temp name combines AddressNo with a random number, following the same
                ' pattern as the other temp files in m_DataFolder.
                Dim attachFile As String = Me.m_DataFolder & String.Format("\abbrcerttemp_{0}{1}.bin", SMimeSetting.AddressNo, m_rnd.Next)
                CMessageUtility.MakeAttachDataFile(attachFile, SMimeSetting.CertData, attachLen)

                ' AddressType is taken from each setting, so one list can mix address types under
                ' the same request name.
                Dim setAbbrSMimeString = String.Format("<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo><CertSize>{4}</CertSize></AppReqSetSMime>", m_AuthKey, m_LockKey, SMimeSetting.AddressType, SMimeSetting.AddressNo, attachLen)

                myLogger.XmlLog("WriteAbbrSmime_In", setAbbrSMimeString)
                Dim msgRespd As String

                attachSend = True
                Try
                    ' A thrown request removes the temp file and rethrows to the outer Catch,
                    ' which logs and returns False.
                    msgRespd = m_Req.Request("AppReqSetSMime", timeoutCounzt, timeout, setAbbrSMimeString, attachFile, attachSend)
                Catch
                    If File.Exists(attachFile) Then
                        File.Delete(attachFile)
                    End If
                    Throw
                End Try


                myLogger.XmlLog("WriteAbbrSmime_Out", msgRespd)
                m_Response = msgRespd
                myLogger.log(attachFile, "WriteAbbrSmime_AttachmentFile", "")
                Try
                    ' Delete errors are ignored so cleanup cannot change the outcome decided by
                    ' the reply.
                    If File.Exists(attachFile) Then
                        File.Delete(attachFile)
                    End If
                Catch e As Exception

                End Try

                '2012/1/5 Coding Standard Exception
                If CMessageUtility.IsAck(msgRespd, m_MessageNamespace) Then

                    log("Regist_SMIME", True, SMimeSetting.AddressNo)
                    currentCounter += 1

                Else
                    Try
                        ' Errors while reading the fault are swallowed; m_Fault keeps its earlier
                        ' value if GetFault throws.
                        m_Fault = CMessageUtility.GetFault(msgRespd, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        'Exeption
                    End Try
                    Dim strMsg As String = ""
                    If m_Fault IsNot Nothing Then
                        strMsg = m_Fault.detail.Result.ErrorDetails
                    End If

                    log("Regist_SMIME", False, SMimeSetting.AddressNo)
                    ' The first rejected certificate ends the loop with False; certificates sent
                    ' before it stay written.
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            'Exeption
            log("WriteAbbrSmime", False, "Exception")
            Return False
        Finally
            ' Runs on every exit from the Try, including the early return on rejection.
            SMimeSetting = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Sends address photos taken from each abbreviated address in abbrList, returning True without
    ''' sending anything when the device lacks address book or photo support.
    ''' </summary>
    Public Function WriteAbbrPhotoData(
     ByVal abbrList As DataObjectV62.Device.Address.CAbbrCollection) As Boolean

        Dim attachLen As Integer
        If isSupportAbbr() = False Then
            Return True
        End If
        If isSupportPhotoData() = False Then
            Return True
        End If


        'OpenApiSend Count
        Dim timeoutCounzt As Integer = 0
        'OpenApiSend TimeOut
        Dim timeout As Integer = 1000
        Dim attchSend As Boolean = False
        Dim currentIdCount As Integer = 0
        Dim photoData As String

        Dim progressStatusMessage As String = CResourceUtility.GetResourceMessage("SetPhotoDataMsg")
        Dim totalIdCount As String = "/" & abbrList.Count

        Try
            ' abbrList.Count is read before the Try, so the list must be non-null when the method
            ' is called.
            For i As Integer = 0 To abbrList.Count - 1

                Dim currentAbbr As DataObjectV62.Device.Address.CAbbr = abbrList.Item(i)

                ' The photo has its own edit flag. Only Modified and Registered photos are sent;
                ' any other value skips the entry silently.
                Select Case currentAbbr.SendConfiguration.AddressInfo.PhotoEditFlag
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered

                        photoData = currentAbbr.SendConfiguration.AddressInfo.PhotoData

                        ' Empty photo data is skipped even for an edited photo, and no progress
                        ' event is raised for it.
                        If photoData IsNot Nothing AndAlso photoData.Length > 0 Then

                            ' Progress uses the entry's index in the whole list, e.g. "4/20" for
                            ' the fourth address, even if earlier entries were skipped.
                            RaiseEvent NowExcutingStatus(progressStatusMessage & (i + 1) & totalIdCount)
                            Dim attachFile As String = Me.m_DataFolder & String.Format("\abbrphototemp_{0}{1}.bin", currentAbbr.AbbrNo, m_rnd.Next)
                            CMessageUtility.MakeAttachDataFile(attachFile, photoData, attachLen)
                            ' AddressKind is fixed to Public, AbbrNo is sent as AddressNo, and
                            ' PhotoSize is attachLen as left by MakeAttachDataFile.
                            Dim setAbbrPhotoString = String.Format("<AppReqSetPhotoData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressKind>Public</AddressKind><AddressNo>{2}</AddressNo><PhotoSize>{3}</PhotoSize></AppReqSetPhotoData>", m_AuthKey, m_LockKey, currentAbbr.AbbrNo, attachLen)
                            myLogger.XmlLog("WriteAbbrPhotoData_In", setAbbrPhotoString)
                            Dim msgRespd As String

                            attchSend = True
                            'BF2704-020 BFAPI-5552 A115-162 V2 SDK Security Error were shown up
                            Try
                                ' A thrown request removes the temp file and rethrows to the outer
                                ' Catch, which logs and returns False.
                                msgRespd = m_Req.Request("AppReqSetPhotoData", timeoutCounzt, timeout, setAbbrPhotoString, attachFile, attchSend)
                            Catch
                                If File.Exists(attachFile) Then
                                    File.Delete(attachFile)
                                End If
                                Throw
                            End Try

                            myLogger.XmlLog("WriteAbbrPhotoData_Out", msgRespd)
                            m_Response = msgRespd
                            myLogger.log(attachFile, "WriteAbbrPhotoData_AttachmentFile", "")
                            Try
                                ' Delete errors are ignored so that an acknowledged photo still
                                ' counts as written.
                                If File.Exists(attachFile) Then
                                    File.Delete(attachFile)
                                End If
                            Catch e As Exception
                            End Try
                            '2012/1/5 Coding Standard Exception
                            If CMessageUtility.IsAck(msgRespd, m_MessageNamespace) Then

                                currentIdCount += 1
                                ' Success and failure are logged with the localized Photo text
                                ' rather than the address number.
                                log("WriteAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))
                            Else
                                Try
                                    ' Errors while reading the fault are swallowed; m_Fault keeps
                                    ' its earlier value if GetFault throws.
                                    m_Fault = CMessageUtility.GetFault(msgRespd, m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception
                                    'Exeption
                                End Try
                                Dim strMsg As String = ""
                                If m_Fault IsNot Nothing Then
                                    strMsg = m_Fault.detail.Result.ErrorDetails
                                End If

                                log("WriteAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                                ' The first rejected photo ends the loop with False; photos sent
                                ' before it stay written.
                                Return (False)
                            End If

                        End If
                End Select

            Next
            Return (True)
        Catch ex As Exception
            'Exeption
            log("WriteAbbrPhoto", False, "Exception")
            Return (False)

        Finally


        End Try
    End Function

    ''' <summary>
    ''' Sends S/MIME certificates held on program keys, taking them from m_targetDevice rather than
    ''' a parameter; returns True without sending when program keys or their S/MIME setting are
    ''' unsupported.
    ''' </summary>
    Public Function WriteProgramKeySmime(ByRef executedCount As Integer, Optional dProgressValue As Double = 0) As Boolean

        Dim attachLen As Integer
        If isSupportProgramKey() = False Then
            Return True
        End If

        If isSupportSetSmimeForProramKey() = False Then
            Return True
        End If

        'OpenApiSend Count
        Dim timeoutCounzt As Integer = 0
        'OpenApiSend TimeOut
        Dim timeout As Integer = 1000

        Dim cardData As String
        Dim attachSend As Boolean = False
        Try

            ' Walks the program key collection of the target device; no progress event is raised
            ' in this method.
            For i As Integer = 0 To m_targetDevice.DeviceData.Address.ProgramKeyCollection.Count - 1

                Dim SMimeSetting = m_targetDevice.DeviceData.Address.ProgramKeyCollection.Item(i)

                ' Only Modified or Registered keys are sent, and only when their CertificationData
                ' string is non-null and non-empty.
                If SMimeSetting.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Or SMimeSetting.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    cardData = SMimeSetting.SendConfiguration.AddressInfo.CertificationData
                    If cardData IsNot Nothing Then
                        If cardData.Length > 0 Then
                            'attchment file
                            Dim attachFile As String = Me.m_DataFolder & String.Format("\progrcerttemp_{0}{1}.bin", SMimeSetting.KeyNo, m_rnd.Next)
                            CMessageUtility.MakeAttachDataFile(attachFile, cardData, attachLen)
                            ' AddressType is fixed to ProgramKey and KeyNo is sent as AddressNo,
                            ' using the same AppReqSetSMime request as address certificates.
                            Dim setPId = String.Format("<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>ProgramKey</AddressType><AddressNo>{2}</AddressNo><CertSize>{3}</CertSize></AppReqSetSMime>", m_AuthKey, m_LockKey, SMimeSetting.KeyNo, attachLen)
                            myLogger.XmlLog("WriteProgramKeySmime_In", setPId)
                            Dim msgRespd As String

                            attachSend = True
                            Try
                                ' A thrown request removes the temp file and rethrows to the outer
                                ' Catch, which logs and returns False.
                                msgRespd = m_Req.Request("AppReqSetSMime", timeoutCounzt, timeout, setPId, attachFile, attachSend)
                            Catch
                                If File.Exists(attachFile) Then
                                    File.Delete(attachFile)
                                End If
                                Throw
                            End Try

                            myLogger.XmlLog("WriteProgramKeySmime_Out", msgRespd)
                            m_Response = msgRespd
                            myLogger.log(attachFile, "WriteProgramKeySmime_AttachmentFile", "")
                            '2012/1/5 remove temp file
                            Try
                                ' Delete errors are ignored so cleanup cannot change the outcome
                                ' decided by the reply.
                                If File.Exists(attachFile) Then
                                    File.Delete(attachFile)
                                End If
                            Catch ex As Exception

                            End Try
                            '2012/1/5 Coding Standard Exception
                            If CMessageUtility.IsAck(msgRespd, m_MessageNamespace) Then

                                ' executedCount is incremented directly and never reset, so it
                                ' adds to the caller's value; passing 3 in and writing two keys
                                ' leaves 5.
                                executedCount += 1
                                log("WriteProgramKeySmime", True, SMimeSetting.KeyNo)
                            Else
                                Try
                                    ' Errors while reading the fault are swallowed; m_Fault keeps
                                    ' its earlier value if GetFault throws.
                                    m_Fault = CMessageUtility.GetFault(msgRespd, m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception
                                    'Exeption
                                End Try
                                Dim strMsg As String = ""
                                If m_Fault IsNot Nothing Then
                                    strMsg = m_Fault.detail.Result.ErrorDetails
                                End If

                                log("WriteProgramKeySmime", False, SMimeSetting.KeyNo)
                                ' The first rejected key ends the loop with False, and
                                ' executedCount still includes the keys written before it.
                                Return False
                            End If
                        End If
                    End If
                End If

            Next
            Return True
        Catch ex As Exception
            'Exeption
            log("WriteProgramKeySmime", False, "Exception")
            ' An exception also returns False, leaving executedCount at whatever it reached before
            ' the failure.
            Return False
        Finally

        End Try
    End Function

#End Region

End Class
End Namespace
