' Writes user authentication data to the target device through XML request messages. It covers
' appending new users one at a time, sending a whole user list as one zipped CSV package,
' overwriting the public user entry, uploading each user's binary authentication data, and
' uploading S/MIME certificates for address entries. Each write puts the shared m_AuthKey and
' m_LockKey in its request, sends it with m_Req.Request, logs the request and the reply, keeps the
' reply in m_Response and checks it with CMessageUtility.IsAck. A rejected reply fills m_Fault,
' calls GetOpenApiError and makes the method return False, while a missing device capability makes
' it return True without sending anything. WriteUserAuthData puts each user's AuthNo into its
' request and temp file name, and for appended users that number is the one
' WriteUserAuthSettingForAppend copies back from the device reply.
Imports System.IO
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppResponse
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.Mounting
Imports DRADEVIO.bt.psa.v4.Auth
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.DataConvertV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.StoredFile
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth

Namespace SdkLibV521.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Member"

        '障害-エラー
        '処理ログ
#End Region

#Region "添付案件"

#End Region

#Region "newly added"
        '' auth
        Public Function WriteUserAuthSettingForAppend(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthMode) As Boolean
            ' An unsupported device counts as success, so callers cannot tell "nothing to do"
            ' apart from "written".
            If Not Me.isSupportUser() Then
                Return True
            End If
            ' A null or empty collection also returns True with no request sent.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If
            ' capability 0 and a 1000 sleep value are passed unchanged to m_Req.Request by every
            ' method in this class part.
            Const capability As Integer = 0
            Dim iSleep As Integer = 1000
            ' These become the Auto and OverWrite elements of CreateCondition. ToLower is needed
            ' because Boolean.ToString gives "True" and "False", so True becomes "true".
            Dim doAppend As Boolean = True
            Dim doOverwrite As Boolean = False
            Dim iCountSuccess As Integer = 0
            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    Dim userInfo As CUserInfo = _UserInfoCollection(i)
                    ' Only entries flagged Appended are sent, and all other entries are skipped
                    ' without a request.
                    If userInfo.EditFlag = EEditFlag.Appended Then
                        ' AuthNo is reset to "0" before the entry XML is built, so the request
                        ' carries 0 rather than any earlier number, and the real number is filled
                        ' in from the reply on success.
                        userInfo.AuthUserSetting.AuthNo = "0"
                        Dim UserEntry As String
                        ' UserEntry is an XML fragment placed as {4} right after LockKey, and its
                        ' password flag comes from IsDeletePassword applied to the given auth
                        ' mode.
                        UserEntry = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, Me.isSupportUserAuthAndTrack, Me.IsDeletePassword(_AuthMode))
                        '' request message
                        Dim requestXml As String = _
                            String.Format("<AppReqSetUserAuthSetting>" & _
                                          "<OperatorInfo>" & _
                                          "<AuthKey>{0}</AuthKey>" & _
                                          "</OperatorInfo>" & _
                                          "<CreateCondition>" & _
                                          "<Auto>{1}</Auto>" & _
                                          "<OverWrite>{2}</OverWrite>" & _
                                          "</CreateCondition>" & _
                                          "<LockKey>{3}</LockKey>{4}" & _
                                          "</AppReqSetUserAuthSetting>", _
                                          m_AuthKey, doAppend.ToString().ToLower(), doOverwrite.ToString().ToLower(), m_LockKey, UserEntry)
                        myLogger.XmlLog("WriteUserAuthSettingForAppend_In", requestXml)
                        '' response message
                        Dim responseXml As String = _
                            m_Req.Request("AppReqSetUserAuthSetting", capability, iSleep, requestXml)
                        myLogger.XmlLog("WriteUserAuthSettingForAppend_Out", responseXml)
                        ' m_Response is overwritten for each user sent, so after the loop it holds
                        ' only the reply for the last user.
                        m_Response = responseXml

                        '' response message deserialize
                        If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                            ' The number assigned by the device is written back into the caller's
                            ' CUserInfo, so the passed collection is changed in place.
                            userInfo.AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(responseXml, m_MessageNamespace)
                            iCountSuccess += 1
                            log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)
                        Else
                            ' A failure while reading the fault is swallowed, so the user is still
                            ' logged as failed and the method still returns False.
                            Try
                                m_Fault = CMessageUtility.GetFault(responseXml, Me.m_MessageNamespace)
                                GetOpenApiError()
                            Catch exFault As Exception
                            End Try
                            Dim faultString As String = ""
                            If (m_Fault IsNot Nothing) Then
                                faultString = m_Fault.detail.Result.ErrorDetails
                            End If
                            log("RegistUserAuthSetting", False, userInfo.AuthUserSetting.UserName)
                            ' The first rejection ends the whole run: earlier users stay
                            ' registered and keep their AuthNo, and later appended users are never
                            ' sent.
                            Return False
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                '' 2011/02/21 exception
                log("RegistUserAuthSetting", False, "Exception")
                ' Any exception, including one thrown by m_Req.Request, is logged under the
                ' generic "Exception" label and reported as False.
                Return False
            Finally
            End Try
        End Function


        '' replace complete user function
        Public Function WriteUserByPackage(ByVal _UserInfoCollection As CUserInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean
            ' The same capability gate as the single-user append applies, and it returns True when
            ' users are not supported.
            If Not Me.isSupportUser() Then
                Return True
            End If
            ' An empty or null collection means no package file is built and no request is sent.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If
            Const capability As Integer = 0
            Dim iSleep As Integer = 1000
            Dim iCountSuccess As Integer = 0
            Dim executedCountTmp As Integer = 0

            Dim MessageBody As CAppReqSetPackageData
            ' This flag tells m_Req.Request to send zipFname as an attachment with the XML
            ' message.
            Dim isAttachedOneFile As Boolean = True
            Dim zipFname As String

            Dim hashUserEntry As Hashtable
            Dim hashUser As Hashtable

            MessageBody = New CAppReqSetPackageData
            ' The temp package path comes from getAttachFileName and is removed in Finally on
            ' every exit path.
            zipFname = Me.getAttachFileName("tmppkgu0")

            hashUserEntry = New Hashtable()


            hashUser = New Hashtable()

            Try
                ' Only header fields go into the XML body, and the users themselves travel in the
                ' attached package built below.
                MessageBody.OperatorInfo.AuthKey = Me.m_AuthKey
                '[LockKey]
                MessageBody.LockKey = m_LockKey
                '[RequestItem]
                MessageBody.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
                '[ReportInfo.Enable]
                MessageBody.ReportInfo.Enable = CReportInfo.EnableEnum.On
                '[ReportInfo.Address]
                MessageBody.ReportInfo.Address = Me.m_MyAddress
                '[ReportInfo.PathNo]
                MessageBody.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                '[Operation]
                MessageBody.Operation = CAppReqSetPackageData.OperationEnum.Add
                '[FileFormat]
                MessageBody.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                '[AppendFileFlag]
                'MIFARE連続対応_No.060 ADD S.-- 2011/09/27
                MessageBody.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                'MIFARE連続対応_No.060 ADD E.-- 2011/09/27
                '[FileID]
                m_FileID = m_FileID + 1
                ' m_FileID is incremented before use, so each package gets a new ID, and the same
                ' value is the key under which hashUserEntry is stored.
                MessageBody.FileID = Me.m_FileID

                ' The message is serialized with the class namespace, so the XML carries the
                ' header, operation Add, CSV format and StartFlag Off.
                Dim serializedXml As String = CXmlSerializeUtility.GetSerializedXml(MessageBody, GetType(CAppReqSetPackageData), m_MessageNamespace)
                ' The OAP major and minor version, the product name and all users go into the
                ' package at zipFname, and hashUser is handed over with them and later stored for
                ' the callback.
                CMessageUtility.MakeUserPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, zipFname, _UserInfoCollection, hashUser)

                myLogger.XmlLog("WriteUserByPackage_In", serializedXml)
                Dim responseXml As String = Me.m_Req.Request("AppReqSetPackageData", capability, iSleep, serializedXml, zipFname, isAttachedOneFile)
                myLogger.XmlLog("WriteUserByPackage_Out", responseXml)
                ' m_Response keeps the raw reply for later inspection by callers.
                m_Response = responseXml
                Me.myLogger.log(zipFname, "WriteUserByPackage_AttachmentFile")

                '' add from here to detecting file id on directory call backed
                hashUserEntry.Add("RegistUserAuthSettingMsg", hashUser)

                ' The entry is stored by file ID before the reply is checked, so it exists even
                ' when the device rejects the package. The indexer replaces any earlier entry with
                ' the same ID instead of throwing.
                m_HashTableFileID(m_FileID) = hashUserEntry


                ' The request enables a report to m_MyAddress on m_CurrentCallbackPort, so an ack
                ' here only means the package was accepted, not that every user was registered.
                If CMessageUtility.IsAck(responseXml, Me.m_MessageNamespace) Then
                    log("SetPackageData", True, Me.GetMessageResource("UserSetting"))
                Else
                    ' Unlike the other methods, fault parsing is not wrapped here, so an exception
                    ' from it goes to the outer Catch and still yields False.
                    m_Fault = CMessageUtility.GetFault(responseXml, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, Me.GetMessageResource("UserSetting"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                '' 2011/02/21 exception
                Return False
            Finally
                ' executedCount is assigned in Finally so the ByRef argument is set on every
                ' return path, including exceptions.
                executedCount = iCountSuccess
                ' The package file is deleted whether the send succeeded, failed or threw.
                If File.Exists(zipFname) Then File.Delete(zipFname)
            End Try
        End Function


        ' branch
        ' downloading is not implemented
        Public Function WritePublicUser() As Boolean
            ' The write is skipped, returning True, when isPublicOn says the public user is off in
            ' the target device's authentication setting.
            If Not Me.isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                Return True
            End If
            Const capability As Integer = 0
            Dim iSleep As Integer = 1000
            ' Auto false with OverWrite true asks the device to overwrite the existing public
            ' entry instead of creating a new one.
            Dim doAppend As Boolean = False
            Dim doOverwrite As Boolean = True
            Try
                '' request message
                Dim publicUser As CUserInfo = New CUserInfo
                ' The data comes from the target device's stored public user setting, not from a
                ' caller argument.
                publicUser.AuthUserSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy
                Dim UserEntry As String
                ' The password flag here follows the target device's AuthMode, unlike the overload
                ' below, which always passes True.
                UserEntry = CMessageUtility.GetAuthUserSettingMessage(publicUser.AuthUserSetting, m_MessageNamespace, Me.isSupportUserAuthAndTrack, Me.IsDeletePassword(m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode))
                Dim requestXml As String = _
                    String.Format("<AppReqSetUserAuthSetting>" & _
                                  "<OperatorInfo>" & _
                                  "<AuthKey>{0}</AuthKey>" & _
                                  "</OperatorInfo>" & _
                                  "<CreateCondition>" & _
                                  "<Auto>{1}</Auto>" & _
                                  "<OverWrite>{2}</OverWrite>" & _
                                  "</CreateCondition>" & _
                                  "<LockKey>{3}</LockKey>{4}" & _
                                  "</AppReqSetUserAuthSetting>", _
                                  m_AuthKey, doAppend.ToString().ToLower(), doOverwrite.ToString().ToLower(), m_LockKey, UserEntry)
                myLogger.XmlLog("WritePublicUser_In", requestXml)
                '' response message
                Dim responseXml As String = _
                    m_Req.Request("AppReqSetUserAuthSetting", capability, iSleep, requestXml)
                myLogger.XmlLog("WritePublicUser_Out", responseXml)
                m_Response = responseXml
                '' response message deserialize

                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    ' The public user log line carries no user name.
                    log("RegistPublicUserSetting", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(responseXml, Me.m_MessageNamespace)
                        GetOpenApiError()
                    Catch exFault As Exception
                    End Try
                    Dim faultString As String = ""
                    If (m_Fault IsNot Nothing) Then
                        faultString = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("RegistPublicUserSetting", False)
                    ' A rejected reply ends with False after the fault is recorded.
                    Return False
                End If
                Return True
            Catch ex As Exception
                '' 2011/02/21 exception
                log("RegistPublicUserSetting", False)
                ' Exceptions, such as a null Authentication or AuthSetting on the target device,
                ' end up here as False.
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Maps the auth mode's AuthType string to the password flag used when building user
        ''' entries. For example, "Device" gives False, while "MiddleServer", "Server" or "None"
        ''' gives True. Any other string, including Nothing, falls to Case Else and gives False.
        ''' </summary>
        Private Function IsDeletePassword(ByVal AuthType As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthMode) As Boolean
            Select Case AuthType.AuthType
                Case "Device"
                    Return False
                Case "MiddleServer", "Server", "None"
                    Return True
                Case Else
                    'Never call this program block
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' This overload is gated by isSupportPublicUser instead of isPublicOn and writes the
        ''' public user the caller supplies.
        ''' </summary>
        Public Function WritePublicUser(ByVal _publicUserInfo As CUserInfo) As Boolean
            If Not Me.isSupportPublicUser() Then
                Return True
            End If
            Const capability As Integer = 0
            Dim iSleep As Integer = 1000
            Dim doAppend As Boolean = False
            Dim doOverwrite As Boolean = True
            Try
                '' request message
                Dim userInfo As New CUserInfo
                ' A null _publicUserInfo throws here, and the Catch turns that into False.
                userInfo = _publicUserInfo.Copy
                Dim UserEntry As String
                ' The password flag is fixed to True here, whatever the device's auth mode is.
                UserEntry = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, Me.isSupportUserAuthAndTrack, True)

                Dim requestXml As String = _
                    String.Format("<AppReqSetUserAuthSetting>" & _
                                  "<OperatorInfo>" & _
                                  "<AuthKey>{0}</AuthKey>" & _
                                  "</OperatorInfo>" & _
                                  "<CreateCondition>" & _
                                  "<Auto>{1}</Auto>" & _
                                  "<OverWrite>{2}</OverWrite>" & _
                                  "</CreateCondition>" & _
                                  "<LockKey>{3}</LockKey>{4}" & _
                                  "</AppReqSetUserAuthSetting>", _
                                  m_AuthKey, doAppend.ToString().ToLower(), doOverwrite.ToString().ToLower(), m_LockKey, UserEntry)
                myLogger.XmlLog("WritePublicUser_with_UserInfo_In", requestXml)
                '' response message
                Dim responseXml As String = _
                    m_Req.Request("AppReqSetUserAuthSetting", capability, iSleep, requestXml)
                myLogger.XmlLog("WritePublicUser_with_UserInfo_Out", responseXml)
                m_Response = responseXml
                '' response message deserialize

                If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                    ' Both overloads log under the same "RegistPublicUserSetting" key, so the log
                    ' does not show which one ran.
                    log("RegistPublicUserSetting", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(responseXml, Me.m_MessageNamespace)
                        GetOpenApiError()
                    Catch exFault As Exception
                    End Try
                    Dim faultString As String = ""
                    If (m_Fault IsNot Nothing) Then
                        faultString = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("RegistPublicUserSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                '' 2011/02/21 exception
                log("RegistPublicUserSetting", False)
                Return False
            Finally
            End Try
        End Function


        '' no function in switching drop down list
        Public Function WriteUserAuthData(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean

            ' Two capability gates apply, and either missing one returns True with executedCount
            ' left unassigned.
            If Not Me.isSupportUser() Then
                Return True
            End If

            If Not Me.isSupportAuthDevice Then
                Return True
            End If

            ' One auth data type is read once and used for every user in the loop.
            Dim AuthType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()

            Const capability As Integer = 0
            Dim iSleep As Integer = 1000
            Const xFactor As Integer = 100
            Dim isAttachedOneByinaryFile As Boolean = False
            Dim iCountSuccess As Integer = 0
            ' The progress text is built as strProcess, the 1-based index, then "/" and the total.
            ' For example, the 3rd of 10 users shows strProcess & "3/10".
            Dim strProcess = DRADEVIO.bt.psa.v4.SdkLibV521.Logger.CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
            Dim strProcess_Total = "/" & CStr(m_targetDevice.DeviceData.Authentication.UserCollection.Count)


            Dim UserAuthData As String
            ' Card types keep this initial value and still send it as BiometricAuthDeviceType, and
            ' only the biometric branch replaces it through GetBioAuthType.
            UserAuthData = "Au101"
            Dim attachFileName As String = Nothing
            Dim bioAuthType As Integer

            Dim strAuthType As String = ""
            Try
                For i As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                    '' prepare data
                    Dim userInfo As CUserInfo = m_targetDevice.DeviceData.Authentication.UserCollection(i)
                    ' The original copy is read at the same index, which assumes DeviceDataB02
                    ' lists users in the same order and has at least as many. Fewer entries throw,
                    ' and the Catch returns False.
                    Dim userInfoOrg As CUserInfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection(i)
                    ' And binds tighter than OrElse, so the test reads (Appended with data) OrElse
                    ' (NotRegistered with data that differs from the original). And evaluates
                    ' every operand, so the comparison with userInfoOrg runs even when an earlier
                    ' operand is False. For example, a NotRegistered user whose data equals the
                    ' stored copy is skipped.
                    If (userInfo.EditFlag = EEditFlag.Appended) And (Not userInfo.UserAuthData.AuthData Is Nothing) OrElse _
                        (userInfo.EditFlag = EEditFlag.NotRegistered) And (Not userInfo.UserAuthData.AuthData Is Nothing) And (userInfo.UserAuthData.AuthData <> userInfoOrg.UserAuthData.AuthData) Then
                        Dim strProcessType As String = ""
                        ' Any enum value not listed leaves strProcessType empty, and the check
                        ' below then skips that user.
                        Select Case AuthType
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                'biometric
                                strProcessType = "BiometricAuth"

                                strAuthType = ""
                                ' bioAuthType is used three ways: as the byte size given to
                                ' MakeAttachDataFile, as half the padded hex length, and as the
                                ' AuthDataSize element.
                                bioAuthType = 376 ' 376Byte*8 = 3008bit = 6016 maxhex

                                '' get bioauthtype for kiyk0
                                UserAuthData = GetBioAuthType(bioAuthType)

                            Case CAuthDeviceSetting.AuthDataTypeEnum.FeliCa
                                'cardauth
                                strProcessType = "CardAuth"
                                ' strAuthType becomes the CardType element of the request.
                                strAuthType = "Felica"
                                bioAuthType = 16  ' 8Byte 64 bit 128 maxhex? 16

                            Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                'cardauth
                                strProcessType = "CardAuth"
                                strAuthType = "Mifare"
                                bioAuthType = 16  ' 8Byte 64 bit 128 maxhex? 16

                            Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                                'cardauth
                                strProcessType = "CardAuth"
                                strAuthType = "Hid"
                                bioAuthType = 16  ' 5 or 8 Byte 40 or 64 bit 80 or 128 maxhex? 16

                                'kiyk0での対応
                            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                                'cardauth
                                strProcessType = "CardAuth"
                                strAuthType = "FcfGeneral"
                                ' This size is larger than for the other card types, so the padded
                                ' hex string is 544 characters long.
                                bioAuthType = 272   '16(Default) + 256(kiyk0の仕様) :0.5KB(12B + 244Byte(0数) ) = 256

                            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                                'cardauth
                                strProcessType = "CardAuth"
                                strAuthType = "FcfCampus"
                                bioAuthType = 272   '16(Default) + 256(kiyk0の仕様) :0.5KB(12B + 244Byte(0数) ) = 256

                            Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                                'cardauth
                                strProcessType = "CardAuth"
                                strAuthType = "Ssfc"
                                bioAuthType = 272   '16(Default) + 256(kiyk0の仕様) :0.5KB(12B + 244Byte(0数) ) = 256

                            Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                'cardauth
                                strProcessType = "CardAuth"
                                strAuthType = "LegicPid"
                                bioAuthType = 16  ' 3Byte 24 bit 48 maxhex? 16

                            Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                'cardauth
                                strProcessType = "CardAuth"
                                strAuthType = "MifarePid"
                                bioAuthType = 16  ' 4Byte  32 bit  64 maxhex? 16

                            Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                'cardauth
                                strProcessType = "CardAuth"
                                strAuthType = "HidIClass"
                                bioAuthType = 16  ' 8Byte 64 bit 128 maxhex? 16

                        End Select

                        If strProcessType.Equals("") Then
                            'No Auth Type output
                            Continue For
                        End If

                        If userInfo.UserAuthData.AuthData Is Nothing Then
                            'no set value
                            Continue For
                        End If

                        ' An empty string is skipped after the type switch, and a skipped user
                        ' raises no progress event.
                        If userInfo.UserAuthData.AuthData.Length <= 0 Then
                            '文字列チェック処理追加
                            'no set value
                            Continue For
                        End If


                        ' The event fires only for users actually sent, but it numbers them by
                        ' loop index, so the shown numbers can jump.
                        RaiseEvent NowExcutingStatus(strProcess & (i + 1) & strProcess_Total)

                        ''日付とBio認証などでのサイズのためにパディング処理 Add by 2018注意
                        userInfo.UserAuthData.AuthData = userInfo.UserAuthData.AuthData.PadRight(bioAuthType * 2, "F"c)

                        ' The file name combines AuthNo with a random number so that several
                        ' users, or several runs, do not collide in m_DataFolder.
                        attachFileName = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", userInfo.AuthUserSetting.AuthNo, m_rnd.Next())

                        CMessageUtility.MakeAttachDataFile(attachFileName, userInfo.UserAuthData.AuthData, bioAuthType)

                        '' request message
                        ' NWC_505 add start start 20170517
                        Dim requestXml As String = _
                            String.Format("<AppReqSetUserAuthData>" & _
                                          "<OperatorInfo>" & _
                                          "<AuthKey>{0}</AuthKey>" & _
                                          "</OperatorInfo>" & _
                                          "<LockKey>{1}</LockKey>" & _
                                          "<AuthNo>{2}</AuthNo>" & _
                                          "<DeviceAuthMethod>{3}</DeviceAuthMethod>" & _
                                          "<CardType>{4}</CardType>" & _
                                          "<BiometricAuthDeviceType>{5}</BiometricAuthDeviceType>" & _
                                          "<AuthDataSize>{6}</AuthDataSize>" & _
                                          "</AppReqSetUserAuthData>", _
                                          m_AuthKey, m_LockKey, userInfo.AuthUserSetting.AuthNo, _
                                          strProcessType, strAuthType, UserAuthData, bioAuthType)

                        ' NWC-505 add end 20170517
                        If AuthType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                            ' For biometric data strAuthType is empty, which yields an empty
                            ' CardType element, so that element is removed from the request.
                            requestXml = requestXml.Replace("<CardType></CardType>", "")
                        End If

                        myLogger.XmlLog("WriteUserAuthData_In", requestXml)
                        isAttachedOneByinaryFile = True
                        '' response message
                        Dim responseXml As String = _
                            m_Req.Request("AppReqSetUserAuthData", capability, iSleep, requestXml, attachFileName, _
                                          isAttachedOneByinaryFile)
                        myLogger.XmlLog("WriteUserAuthData_Out", responseXml)
                        m_Response = responseXml

                        ''2) upload成功／ファイルの削除
                        myLogger.log(attachFileName, "WriteUserAuthData_AttachmentFile")
                        '' delete temp files
                        Try
                            ' The temp file is deleted right after sending and before the reply is
                            ' checked, and a failed delete is ignored.
                            If File.Exists(attachFileName) Then File.Delete(attachFileName)
                        Catch ex As Exception
                        End Try

                        '' response message deserialize
                        If CMessageUtility.IsAck(responseXml, m_MessageNamespace) Then
                            ' iCountSuccess counts acknowledged users and is reported through
                            ' executedCount.
                            iCountSuccess += 1
                            log("SetUserAuthData", True, userInfo.AuthUserSetting.UserName)
                        Else
                            Try
                                m_Fault = CMessageUtility.GetFault(responseXml, m_MessageNamespace)
                                GetOpenApiError()
                            Catch exFault As Exception
                            End Try
                            Dim faultString As String = ""
                            If (m_Fault IsNot Nothing) Then
                                faultString = m_Fault.detail.Result.ErrorDetails
                            End If
                            log("SetUserAuthData", False, userInfo.AuthUserSetting.UserName)
                            ' The first rejected user stops the loop, and users already sent stay
                            ' counted in executedCount.
                            Return False
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                '' 2011/02/21 exception
                log("SetUserAuthData", False, "Exception")
                Return False
            Finally
                ' The success count so far is returned on every path. For example, if two users
                ' succeed and the third is rejected, executedCount is 2 and the result is False.
                executedCount = iCountSuccess
                Try
                    ' This catches a temp file left behind when an exception struck before the
                    ' in-loop delete.
                    If attachFileName IsNot Nothing AndAlso File.Exists(attachFileName) Then File.Delete(attachFileName)
                Catch exDel As Exception
                End Try
            End Try
        End Function

        ''' <summary>
        ''' Uploads one certificate per S/MIME entry as a binary attachment, stopping at the first
        ''' rejection.
        ''' </summary>
        Public Function WriteAbbrSmime(ByVal SMimeList As CSMimeSettingList) As Boolean
            ' AddDataSize starts at 0 and is passed to MakeAttachDataFile, and whatever it holds
            ' after that call is sent as CertSize.
            Dim AddDataSize As Integer
            ' Four early exits (no address book support, no S/MIME support, a null list or an
            ' empty list) all return True without sending.
            If Not Me.isSupportAbbr() Then
                Return True
            End If
            If Not Me.isSupportSetSmime() Then
                Return True
            End If
            If SMimeList Is Nothing Then
                Return True
            End If
            If SMimeList.Count = 0 Then
                Return True
            End If

            Const capability As Integer = 0
            Dim iSleep As Integer = 1000
            Dim isAttachedOneByinaryFile As Boolean = False
            Dim iCountSuccess As Integer = 0
            Dim strProcess = DRADEVIO.bt.psa.v4.SdkLibV521.Logger.CResourceUtility.GetResourceMessage("SetSMimeMsg")
            Dim strProcess_Total = "/" & CStr(SMimeList.Count)

            Dim sMimeSetting As CSMimeSetting

            Dim attachFileName As String = Nothing
            Dim requestXml As String
            Dim responseMessage As String

            Try
                For i As Integer = 0 To SMimeList.Count - 1
                    ' Progress is reported for every certificate before it is sent, so here the
                    ' numbering matches the list position.
                    RaiseEvent NowExcutingStatus(strProcess & (i + 1) & strProcess_Total)

                    'ADDBOOKNO
                    sMimeSetting = SMimeList.Item(i)
                    ' The temp name uses AddressNo plus a random number, one file per certificate.
                    attachFileName = String.Format(m_DataFolder & "\abbrcerttemp_{0}{1}.bin", sMimeSetting.AddressNo, m_rnd.Next())
                    ' The certificate data is written to the attachment file before the request
                    ' that refers to it is built.
                    CMessageUtility.MakeAttachDataFile(attachFileName, sMimeSetting.CertData, AddDataSize)


                    '' request message
                    requestXml = _
                        String.Format("<AppReqSetSMime>" & _
                                      "<OperatorInfo>" & _
                                      "<AuthKey>{0}</AuthKey>" & _
                                      "</OperatorInfo>" & _
                                      "<LockKey>{1}</LockKey>" & _
                                      "<AddressType>{2}</AddressType>" & _
                                      "<AddressNo>{3}</AddressNo>" & _
                                      "<CertSize>{4}</CertSize>" & _
                                      "</AppReqSetSMime>", _
                                      m_AuthKey, m_LockKey, sMimeSetting.AddressType, sMimeSetting.AddressNo, AddDataSize)
                    myLogger.XmlLog("WriteAbbrSmime_In", requestXml)
                    isAttachedOneByinaryFile = True
                    '' response message
                    responseMessage = _
                        m_Req.Request("AppReqSetSMime", capability, iSleep, requestXml, attachFileName, _
                                      isAttachedOneByinaryFile)
                    myLogger.XmlLog("WriteAbbrSmime_Out", responseMessage)
                    ' m_Response ends up holding the reply for the last certificate sent.
                    m_Response = responseMessage

                    ''2) upload成功／ファイルの削除
                    myLogger.log(attachFileName, "WriteAbbrSmime_AttachmentFile")
                    '' delete temp files
                    Try
                        ' The attachment is removed as soon as the request returns, whatever the
                        ' reply, and delete errors are ignored.
                        If File.Exists(attachFileName) Then File.Delete(attachFileName)
                    Catch ex As Exception
                    End Try
                    '' response message deserialize
                    If CMessageUtility.IsAck(responseMessage, m_MessageNamespace) Then
                        'ADDBOOKNO 
                        log("Regist_SMIME", True, sMimeSetting.AddressNo)
                        iCountSuccess += 1
                    Else
                        Try
                            m_Fault = CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                            GetOpenApiError()
                        Catch exFault As Exception

                        End Try
                        Dim faultString As String = ""
                        If (m_Fault IsNot Nothing) Then
                            faultString = m_Fault.detail.Result.ErrorDetails
                        End If
                        'ADDBOOKNO
                        log("Regist_SMIME", False, sMimeSetting.AddressNo)
                        ' A rejected certificate ends the run, and certificates later in the list
                        ' are not sent.
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                Dim copyErrorInfoFromDevice As String = ex.Message
                log("WriteAbbrSmime", False, "Exception")
                Return False
            Finally
                ' The loop variable is cleared on every exit path.
                sMimeSetting = Nothing
                Try
                    ' This removes a leftover temp file when an exception was thrown between
                    ' creating the file and the in-loop delete.
                    If attachFileName IsNot Nothing AndAlso File.Exists(attachFileName) Then File.Delete(attachFileName)
                Catch exDel As Exception
                End Try
            End Try
        End Function

#End Region


    End Class
End Namespace
