' Writes network settings and user authentication records to the target device by building XML
' request bodies, sending them through m_Req.Request and treating only a reply that
' CMessageUtility.IsAck accepts as success. Each method follows the same path: fill a template
' with the session values m_AuthKey and m_LockKey and a fragment built from the device data model,
' log the request, send it, keep the raw reply in m_Response, and on a non-Ack reply parse the
' fault into m_Fault and call GetOpenApiError before returning False. Users can be written one
' request per appended user, as a single CSV package attachment tracked by an incremented m_FileID
' and stored in m_HashTableFileID, as public user settings, or as per-user binary auth data files.
' Registering an appended user writes the AuthNo from the reply back into that user object, and
' WriteUserAuthData puts each user's AuthNo into its request and its temporary file name.
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV53
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography.X509Certificates
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports System.Linq
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger.CResourceUtility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger.LogFormat

Namespace SdkLibV53.ComSequence


Partial Public MustInherit Class CSdkSequence

#Region "Properties"


#End Region


#Region "Public Methods"


    ''' <summary>
    ''' Returns True only when the reply is an Ack. A non-Ack reply or any exception while building
    ''' or sending gives False. Both timeout arguments are passed as 0 here, while the user writes
    ''' below pass 1000 as the count.
    ''' </summary>
    Public Function WriteNetworkWindowsNetwork() As Boolean
        Dim networkMsg As String
        Dim SetNetworkRequestMsgTemp As String
        Dim SetNetworkRequestMsg As String
        Dim SetNetworkResponseMsg As String
        Dim timeoutTime As Integer = 0
        Dim timeoutCount As Integer = 0
        Try
            ' The PKI mode flag from the permanent security setting is passed along with the
            ' network setting, so the generated fragment can depend on whether the device is in
            ' PKI mode.
            networkMsg = CMessageUtility.GetDeviceNetworkSetting_WindowsNetwork(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)
            SetNetworkRequestMsgTemp = "<AppReqSetDeviceInfoDetail><RequestItem>WindowsNetwork</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><WindowsNetwork>{2}</WindowsNetwork></AppReqSetDeviceInfoDetail>"
            ' String.Format inserts the values exactly as given, with no escaping, so the fragment
            ' in {2} must already be well-formed XML in m_MessageNamespace's form. Here it is
            ' wrapped in a WindowsNetwork element.
            SetNetworkRequestMsg = String.Format(SetNetworkRequestMsgTemp, m_AuthKey, m_LockKey, networkMsg)
            Me.myLogger.XmlLog("WriteNetworkWindowsNetwork_In", SetNetworkRequestMsg)
            ' The request name passed to Request matches the root element of the body.
            SetNetworkResponseMsg = Me.m_Req.Request("AppReqSetDeviceInfoDetail", timeoutTime, timeoutCount, SetNetworkRequestMsg)

            Me.myLogger.XmlLog("WriteNetworkWindowsNetwork_Out", SetNetworkResponseMsg)

            ' The raw reply is kept whether or not it is an Ack, so callers can read m_Response
            ' after a failure as well.
            Me.m_Response = SetNetworkResponseMsg

            '新規ファイルの場合にもFault要素の存在しないAckが返ってくることがある。
            If CMessageUtility.IsAck(SetNetworkResponseMsg, m_MessageNamespace) Then
                log("WriteNetworkWindowsNetwork", True)
            Else
                ' Fault parsing has its own Try so that a malformed fault still reaches the
                ' failure log and the False return. If GetFault throws, the assignment never
                ' happens and m_Fault keeps whatever an earlier call left there.
                Try
                    Me.m_Fault = CMessageUtility.GetFault(SetNetworkResponseMsg, m_MessageNamespace)
                    GetOpenApiError()
                Catch Ex As Exception
                End Try
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End If

            ' Reached only after an Ack.
            Return True
        Catch ex As Exception
            log("WriteNetworkWindowsNetwork", False)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Follows the same send, Ack and fault path as WriteNetworkWindowsNetwork. The fragment is
    ''' built without the PKI mode flag.
    ''' </summary>
    Public Function WriteNetworkWebDav() As Boolean
        Dim networkMsg As String
        Dim SetNetworkRequestMsgTemp As String
        Dim SetNetworkRequestMsg As String
        Dim SetNetworkResponseMsg As String
        Dim timeoutTime As Integer = 0
        Dim timeoutCount As Integer = 0
        Try
            networkMsg = CMessageUtility.GetDeviceNetworkSetting_WebDav(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            ' Unlike the WindowsNetwork template, this one adds no wrapper element around {2}. Any
            ' enclosing element the request needs must come from the fragment that
            ' GetDeviceNetworkSetting_WebDav returns.
            SetNetworkRequestMsgTemp = "<AppReqSetDeviceInfoDetail><RequestItem>WebDav</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>"
            SetNetworkRequestMsg = String.Format(SetNetworkRequestMsgTemp, m_AuthKey, m_LockKey, networkMsg)
            Me.myLogger.XmlLog("WriteNetworkWebDav_In", SetNetworkRequestMsg)
            SetNetworkResponseMsg = Me.m_Req.Request("AppReqSetDeviceInfoDetail", timeoutTime, timeoutCount, SetNetworkRequestMsg)

            Me.myLogger.XmlLog("WriteNetworkWebDav_Out", SetNetworkResponseMsg)

            Me.m_Response = SetNetworkResponseMsg

            '新規ファイルの場合にもFault要素の存在しないAckが返ってくることがある。
            If CMessageUtility.IsAck(SetNetworkResponseMsg, m_MessageNamespace) Then
                log("WriteNetworkWebDav", True)
            Else
                Try
                    Me.m_Fault = CMessageUtility.GetFault(SetNetworkResponseMsg, m_MessageNamespace)
                    GetOpenApiError()
                Catch Ex As Exception
                End Try
                log("WriteNetworkWebDav", False)
                Return False
            End If

            Return True
        Catch ex As Exception
            log("WriteNetworkWebDav", False)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Returns True without sending anything when users are not supported or the collection is
    ''' Nothing or empty. Otherwise it sends one request for each user marked Appended, in
    ''' collection order, and skips all other users. It stops at the first non-Ack reply and returns
    ''' False. Users sent before that point stay registered and keep the AuthNo they received.
    ''' </summary>
    Public Function WriteUserAuthSettingForAppend(_UserInfoCollection As CUserInfoCollection, _AuthMode As Parameter.CAuthMode) As Boolean

        If (Not isSupportUser()) Then
            Return True
        End If

        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        ' setFlg fills the Auto slot and isOverwrite the OverWrite slot, so each request here
        ' carries Auto true and OverWrite false.
        Dim setFlg As Boolean = True
        Dim isOverwrite As Boolean = False
        Dim timeoutTime As Integer = 0
        Dim userSettingCount As Integer = 0

        ' Passed as the timeout count argument of Request for each user request.
        Dim timeoutCountValue As Integer = 1000

        Dim userInfo As CUserInfo

        Dim deleteSetting As String
        Dim setAuthSettingRequestMsgTemp As String
        Dim setAuthSettingRequestMsg As String
        Dim setAuthSettingResponseMsg As String
        Try
            For i = 0 To _UserInfoCollection.Count - 1
                userInfo = _UserInfoCollection.Item(i)
                If userInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended Then
                    ' 本処理直前に古いAuthNoが残っていた場合でも処理を中断させないため
                    userInfo.AuthUserSetting.AuthNo = "0"
                    ' The password-deletion flag comes from the auth mode passed in by the caller,
                    ' not from the device's own setting as in the parameterless WritePublicUser.
                    deleteSetting = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))
                    setAuthSettingRequestMsgTemp = "<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>"
                    ' Boolean.ToString gives "True" or "False", so ToLower is needed to get the
                    ' lowercase "true" and "false" placed in the XML.
                    setAuthSettingRequestMsg = String.Format(setAuthSettingRequestMsgTemp, m_AuthKey, setFlg.ToString.ToLower, isOverwrite.ToString.ToLower, m_LockKey, deleteSetting)
                    Me.myLogger.XmlLog("WriteUserAuthSettingForAppend_In", setAuthSettingRequestMsg)
                    setAuthSettingResponseMsg = Me.m_Req.Request("AppReqSetUserAuthSetting", timeoutTime, timeoutCountValue, setAuthSettingRequestMsg)
                    Me.myLogger.XmlLog("WriteUserAuthSettingForAppend_Out", setAuthSettingResponseMsg)
                    Me.m_Response = setAuthSettingResponseMsg
                    If CMessageUtility.IsAck(setAuthSettingResponseMsg, m_MessageNamespace) Then
                        ' The AuthNo from the Ack replaces the "0" set above, so this user object
                        ' now holds the number the device assigned.
                        userInfo.AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(setAuthSettingResponseMsg, m_MessageNamespace)
                        userSettingCount = userSettingCount + 1
                        ' The user name is logged so each success can be traced to one user.
                        log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)
                    Else
                        Try
                            ' As in the network writes, a failure while parsing the fault is
                            ' swallowed so that the failure is still logged and False returned.
                            Me.m_Fault = CMessageUtility.GetFault(setAuthSettingResponseMsg, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        Dim errorDetail As String = ""

                        If (Not m_Fault Is Nothing) Then
                            errorDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        ' Returning here leaves the rest of the collection unsent.
                        log("RegistUserAuthSetting", False, userInfo.AuthUserSetting.UserName)
                        Return False
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            ' An exception reaches this handler instead of the per-user path, so the log carries
            ' the text "Exception" in place of a user name.
            Dim errorDetail As String = "Exception"
            log("RegistUserAuthSetting", False, errorDetail)
            Return False
        Finally

        End Try

    End Function


    ''' <summary>
    ''' Sends all users in one AppReqSetPackageData request with a CSV attachment, instead of one
    ''' request per user. Returns True without sending when users are not supported or the
    ''' collection is Nothing or empty. The attachment file is deleted on every exit path, and
    ''' executedCount is set from the local executeCount on every exit path, including exceptions.
    ''' </summary>
    Public Function WriteUserByPackage(_UserInfoCollection As CUserInfoCollection, ByRef executedCount As Integer, Optional dProgressValue As Double = 0) As Boolean

        If (Not isSupportUser()) Then
            Return True
        End If

        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        Dim timeoutTime As Integer = 0
        Dim timeoutCountValue As Integer = 1000
        Dim executeCount As Integer = 0
        Dim notExecuteCount As Integer = 0
        Dim setFlg As Boolean = True


        Dim requestPackageDataMsg As New Utility.Message.CAppReqSetPackageData
        Dim registUserAuthSettingMsg As Hashtable
        Dim packageData As Hashtable

        ' The temporary attachment path is taken from getAttachFileName. The Finally block deletes
        ' the file if it exists, whether the request succeeded, failed or threw.
        Dim attachDataFile As String = getAttachFileName("tmppkgu0")

        registUserAuthSettingMsg = New Hashtable
        packageData = New Hashtable
        Dim requestPackageDataResponseMsg As String

        Try
            ' 属性のデフォルト値設定
            requestPackageDataMsg.OperatorInfo.AuthKey = m_AuthKey
            requestPackageDataMsg.LockKey = m_LockKey
            requestPackageDataMsg.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
            ' Reporting is switched on, and the request carries this host's address and current
            ' callback port.
            requestPackageDataMsg.ReportInfo.Enable = CReportInfo.EnableEnum.On
            requestPackageDataMsg.ReportInfo.Address = m_MyAddress
            requestPackageDataMsg.ReportInfo.PortNo = m_CurrentCallbackPort
            requestPackageDataMsg.Operation = CAppReqSetPackageData.OperationEnum.Add
            requestPackageDataMsg.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            requestPackageDataMsg.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            ' m_FileID is shared by every package call on this instance and is incremented before
            ' use. For example, a value of 4 becomes 5, goes into the request and is then used as
            ' the key in m_HashTableFileID.
            m_FileID = m_FileID + 1
            requestPackageDataMsg.FileID = m_FileID

            ' The request XML is serialized before the attachment is built, so nothing in it
            ' depends on the CSV contents.
            Dim AppReqSetPackageDataMsg = CXmlSerializeUtility.GetSerializedXml(requestPackageDataMsg, GetType(CAppReqSetPackageData), m_MessageNamespace)

            ' Writes the CSV for the whole collection into attachDataFile, using the OAP major and
            ' minor version and the product name. It also fills registUserAuthSettingMsg, which is
            ' stored under the FileID below.
            CMessageUtility.MakeUserPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachDataFile, _UserInfoCollection, registUserAuthSettingMsg)

            Me.myLogger.XmlLog("WriteUserByPackage_In", AppReqSetPackageDataMsg)
            ' This overload also takes the attachment path, with setFlg set to True.
            requestPackageDataResponseMsg = Me.m_Req.Request("AppReqSetPackageData", timeoutTime, timeoutCountValue, AppReqSetPackageDataMsg, attachDataFile, setFlg)
            Me.myLogger.XmlLog("WriteUserByPackage_Out", requestPackageDataResponseMsg)
            Me.m_Response = requestPackageDataResponseMsg

            ' Logs the attachment file path before the Finally block deletes the file.
            Me.myLogger.log(attachDataFile, "WriteUserByPackage_AttachmentFile", "")

            ' The table is stored before the reply is checked, so a rejected package still has an
            ' entry under its FileID. Indexer assignment replaces any entry already held under the
            ' same key.
            packageData.Add("RegistUserAuthSettingMsg", registUserAuthSettingMsg)
            Me.m_HashTableFileID(Me.m_FileID) = packageData

            If CMessageUtility.IsAck(requestPackageDataResponseMsg, m_MessageNamespace) Then
                log("SetPackageData", True, GetMessageResource("UserSetting"))
            Else
                ' Unlike the other methods, this fault parsing has no Try of its own. An exception
                ' here goes to the outer Catch, which returns False without logging.
                Me.m_Fault = CMessageUtility.GetFault(requestPackageDataResponseMsg, m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("UserSetting"))
                Return False
            End If

            Return True
        Catch ex As Exception
            ' Exceptions are not logged here, and the caller sees only False.
            Return False
        Finally
            ' Runs on every exit path, so the ByRef count is always assigned, even when an
            ' exception occurs.
            executedCount = executeCount
            If IO.File.Exists(attachDataFile) Then
                IO.File.Delete(attachDataFile)
            End If
        End Try

    End Function

    ''' <summary>
    ''' Public設定を書き込む
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WritePublicUser() As Boolean

        ' Returns True without sending anything when public use is not switched on in the device's
        ' auth setting.
        If (Not isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting)) Then
            Return True
        End If

        Dim timeoutTime As Integer = 0
        Dim timeoutCountValue As Integer = 1000
        Dim isOverwrite As Boolean = False
        Dim setFlg As Boolean = True

        Dim userInfo As CUserInfo
        Dim deleteSetting As String
        Dim setAuthSettingRequestMsgTemp As String
        Dim setAuthSettingRequestMsg As String
        Dim setAuthSettingResponseMsg As String

        Try
            userInfo = New CUserInfo

            ' The public user setting is taken from the device data model and wrapped in a new
            ' CUserInfo so that it can go through the same message builder as ordinary users.
            userInfo.AuthUserSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy
            ' The password-deletion flag here is derived from the device's own auth mode.
            deleteSetting = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), IsDeletePassword(m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode))
            setAuthSettingRequestMsgTemp = "<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>"
            ' Here isOverwrite fills the Auto slot and setFlg the OverWrite slot. This request
            ' therefore carries Auto false and OverWrite true, the reverse of the appended-user
            ' request.
            setAuthSettingRequestMsg = String.Format(setAuthSettingRequestMsgTemp, m_AuthKey, isOverwrite.ToString.ToLower, setFlg.ToString.ToLower, m_LockKey, deleteSetting)

            Me.myLogger.XmlLog("WritePublicUser_In", setAuthSettingRequestMsg)
            setAuthSettingResponseMsg = Me.m_Req.Request("AppReqSetUserAuthSetting", timeoutTime, timeoutCountValue, setAuthSettingRequestMsg)
            Me.myLogger.XmlLog("WritePublicUser_Out", setAuthSettingResponseMsg)
            Me.m_Response = setAuthSettingResponseMsg

            ' Success is judged only by the Ack. No AuthNo is read from this reply.
            If CMessageUtility.IsAck(setAuthSettingResponseMsg, m_MessageNamespace) Then
                log("RegistPublicUserSetting", True)
            Else
                Try
                    ' Fault parsing failures are swallowed, as in the other single-request writes.
                    Me.m_Fault = CMessageUtility.GetFault(setAuthSettingResponseMsg, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                Dim errorDetail As String = ""

                If (Not m_Fault Is Nothing) Then
                    errorDetail = m_Fault.detail.Result.ErrorDetails
                End If

                ' No user name is logged, unlike the per-user writes.
                log("RegistPublicUserSetting", False)
                Return False
            End If

            Return True
        Catch ex As Exception
            ' Any exception, including a missing public user setting in the data model, ends here
            ' with a logged failure and False.
            log("RegistPublicUserSetting", False)
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Maps the auth type string to the password-deletion flag passed to GetAuthUserSettingMessage.
    ''' "Device" gives False; "MiddleServer", "Server" and "None" give True. Any other value gives
    ''' False. The comparisons are exact and case-sensitive under VB's default binary comparison, so
    ''' "server" also gives False.
    ''' </summary>
    Private Function IsDeletePassword(AuthType As Parameter.CAuthMode) As Boolean

        Select Case AuthType.AuthType
            Case "Device"
                Return False
            Case "MiddleServer"
                Return True
            Case "Server"
                Return True
            Case "None"
                Return True
            Case Else
                Return False
        End Select

    End Function


    ''' <summary>
    ''' Public設定を書き込む（フレンドリモビリティ機能用）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WritePublicUser(_publicUserInfo As CUserInfo) As Boolean

        ' Unlike the parameterless overload, this one is gated on isSupportPublicUser rather than
        ' on the public setting being switched on. It builds the message from the caller's
        ' CUserInfo instead of from the device data model.
        If (Not isSupportPublicUser()) Then
            Return True
        End If

        Dim timeoutTime As Integer = 0
        Dim timeoutCountValue As Integer = 1000
        Dim isOverwrite As Boolean = False
        Dim setFlg As Boolean = True

        Dim userInfo As CUserInfo
        Dim deleteSetting As String
        Dim setAuthSettingRequestMsgTemp As String
        Dim setAuthSettingRequestMsg As String
        Dim setAuthSettingResponseMsg As String

        Try
            userInfo = New CUserInfo

            ' If _publicUserInfo is Nothing, calling Copy throws. The outer Catch then logs a
            ' failure and returns False.
            userInfo = _publicUserInfo.Copy
            ' The password-deletion flag is always True here and does not depend on the auth mode.
            deleteSetting = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), True)
            setAuthSettingRequestMsgTemp = "<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>"
            ' As in the other overload, this sends Auto false and OverWrite true.
            setAuthSettingRequestMsg = String.Format(setAuthSettingRequestMsgTemp, m_AuthKey, isOverwrite.ToString.ToLower, setFlg.ToString.ToLower, m_LockKey, deleteSetting)

            ' Uses its own log tags, so the two overloads can be told apart in the XML log.
            Me.myLogger.XmlLog("WritePublicUser_with_UserInfo_In", setAuthSettingRequestMsg)
            setAuthSettingResponseMsg = Me.m_Req.Request("AppReqSetUserAuthSetting", timeoutTime, timeoutCountValue, setAuthSettingRequestMsg)
            Me.myLogger.XmlLog("WritePublicUser_with_UserInfo_Out", setAuthSettingResponseMsg)
            Me.m_Response = setAuthSettingResponseMsg

            If CMessageUtility.IsAck(setAuthSettingResponseMsg, m_MessageNamespace) Then
                log("RegistPublicUserSetting", True)
            Else
                Try
                    Me.m_Fault = CMessageUtility.GetFault(setAuthSettingResponseMsg, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                Dim errorDetail As String = ""

                If (Not m_Fault Is Nothing) Then
                    errorDetail = m_Fault.detail.Result.ErrorDetails
                End If

                ' Logged under the same key as the other overload, so the result log does not show
                ' which overload failed.
                log("RegistPublicUserSetting", False)
                Return False
            End If

            Return True
        Catch ex As Exception
            log("RegistPublicUserSetting", False)
            Return False
        Finally

        End Try
    End Function


    ''' <summary>
    ''' Sends binary auth data for users in the target device's collection, one request per user,
    ''' pairing each user with the entry at the same index in DeviceDataB02's collection. Appended
    ''' users are sent whenever they have AuthData. Modified users are sent only when their AuthData
    ''' differs from the paired entry. Returns True without sending when users or auth devices are
    ''' not supported. It stops at the first non-Ack reply and returns False.
    ''' </summary>
    Public Function WriteUserAuthData(ByRef executedCount As Integer, Optional dProgressValue As Double = 0) As Boolean

        If (Not isSupportUser()) Then
            Return True
        End If

        If (Not isSupportAuthDevice()) Then
            Return True
        End If
        Dim bio_setFlg As Boolean = False
        ' Read once here and again for each sent user inside the loop.
        Dim setAuthDataType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
        Dim timeoutTime As Integer = 0
        Dim timeoutCountValue As Integer = 1000
        Dim completedPer As Double = 100.0F
        Dim dataSize As Integer

        Dim userInfo As CUserInfo
        Dim uiDataBefour As CUserInfo
        Dim filePath As String = Nothing
        Dim setAuthDataRequestMsgTemp As String
        Dim setAuthDataRequestMsg As String
        Dim setAuthDataResponseMsg As String
        Dim cardIdType As String = ""
        Dim DataType As String

        ' Reset before the loop and incremented once per Ack. After an early False return it holds
        ' the number of users whose data the device accepted before the failure.
        executedCount = 0

        Dim DataTypeTitle As String = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
        ' Combined with the resource title and the 1-based index for the status event. For
        ' example, the third of ten users gives the title followed by "3/10".
        Dim DataTotal As String = "/" + CType(m_targetDevice.DeviceData.Authentication.UserCollection.Count, String)
        ' Auth_Type is not reset inside the loop. Card requests send whatever value it currently
        ' holds in BiometricAuthDeviceType, starting with this value until a biometric user sets
        ' it through GetBioAuthType.
        Dim Auth_Type As String = "Au101"
        Try
            For i = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                userInfo = m_targetDevice.DeviceData.Authentication.UserCollection.Item(i)
                ' The DeviceDataB02 entry at the same index is used as the earlier value of this
                ' user's data for the Modified comparison below.
                uiDataBefour = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)
                DataType = ""
                cardIdType = ""
                ' VB's And evaluates both operands, so userInfo.UserAuthData must not be Nothing
                ' even for users that are not Appended.
                If userInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended And userInfo.UserAuthData.AuthData IsNot Nothing Then
                    cardIdType = ""
                    setAuthDataType = GetAuthDataType()
                    Select Case setAuthDataType
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            DataType = "BiometricAuth"
                            cardIdType = ""
                            ' The biometric record size of 376 bytes is passed to GetBioAuthType,
                            ' whose result goes into BiometricAuthDeviceType.
                            dataSize = 376
                            Auth_Type = GetBioAuthType(dataSize)

                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FeliCa
                            DataType = "CardAuth"
                            cardIdType = "Felica"
                            dataSize = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            DataType = "CardAuth"
                            cardIdType = "Mifare"
                            dataSize = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            DataType = "CardAuth"
                            cardIdType = "Hid"
                            dataSize = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            DataType = "CardAuth"
                            cardIdType = "FcfGeneral"
                            dataSize = 272
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            DataType = "CardAuth"
                            cardIdType = "FcfCampus"
                            dataSize = 272
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                            DataType = "CardAuth"
                            cardIdType = "Ssfc"
                            dataSize = 272
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            DataType = "CardAuth"
                            cardIdType = "LegicPid"
                            dataSize = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            DataType = "CardAuth"
                            cardIdType = "MifarePid"
                            dataSize = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidICLASS
                            DataType = "CardAuth"
                            cardIdType = "HidIClass"
                            dataSize = 16
                        ' An unrecognized auth data type leaves DataType empty, so the user is
                        ' skipped with no request and no failure.
                        Case Else
                            DataType = ""
                            cardIdType = ""
                            dataSize = 0
                    End Select
                    If (Not DataType.Equals("")) Then
                        RaiseEvent NowExcutingStatus(DataTypeTitle & (i + 1) & DataTotal)
                        ' Pads the data to two characters per byte with "F". For example, FeliCa's
                        ' 16 bytes need 32 characters, so "0A1B" gains 28 "F" characters. PadRight
                        ' never shortens a longer string. The padded value is written back into
                        ' the user object.
                        userInfo.UserAuthData.AuthData = userInfo.UserAuthData.AuthData.PadRight(dataSize * 2, "F"c)
                        ' The AuthNo and a random number are joined with no separator. For
                        ' example, AuthNo "12" and random number 345 give authtemp_12345.bin in
                        ' m_DataFolder.
                        filePath = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", userInfo.AuthUserSetting.AuthNo, m_rnd.Next())
                        ' Writes dataSize bytes from the padded string into the file that is
                        ' attached to the request below.
                        CMessageUtility.MakeAttachDataFile(filePath, userInfo.UserAuthData.AuthData, dataSize)

                        setAuthDataRequestMsgTemp = "<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataSize>{6}</AuthDataSize></AppReqSetUserAuthData>"
                        setAuthDataRequestMsg = String.Format(setAuthDataRequestMsgTemp, m_AuthKey, m_LockKey, userInfo.AuthUserSetting.AuthNo, DataType, cardIdType, Auth_Type, dataSize)
                        If setAuthDataType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                            ' Biometric requests drop the empty CardType element. Card requests
                            ' keep the BiometricAuthDeviceType element.
                            setAuthDataRequestMsg = setAuthDataRequestMsg.Replace("<CardType></CardType>", "")
                        End If
                        Me.myLogger.XmlLog("WriteUserAuthData_In", setAuthDataRequestMsg)
                        ' Set to True before every attachment request. The variable starts False
                        ' and is never set back.
                        bio_setFlg = True
                        setAuthDataResponseMsg = Me.m_Req.Request("AppReqSetUserAuthData", timeoutTime, timeoutCountValue, setAuthDataRequestMsg, filePath, bio_setFlg)
                        Me.myLogger.XmlLog("WriteUserAuthData_Out", setAuthDataResponseMsg)
                        m_Response = setAuthDataResponseMsg

                        Me.myLogger.log(filePath, "WriteUserAuthData_AttachmentFile", "")
                        ' The temporary file is deleted right after the request, before the reply
                        ' is checked. A failed delete is ignored so that it cannot turn a success
                        ' into a failure.
                        Try
                            If (IO.File.Exists(filePath)) Then
                                IO.File.Delete(filePath)
                            End If
                        Catch ex As Exception
                        End Try

                        ' Only an Ack counts toward executedCount.
                        If CMessageUtility.IsAck(setAuthDataResponseMsg, m_MessageNamespace) Then
                            executedCount = executedCount + 1
                            log("SetUserAuthData", True, userInfo.AuthUserSetting.UserName)
                        Else
                            Try
                                Me.m_Fault = CMessageUtility.GetFault(setAuthDataResponseMsg, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            Dim errorDetail As String = ""

                            If (Not m_Fault Is Nothing) Then
                                errorDetail = m_Fault.detail.Result.ErrorDetails
                            End If

                            log("SetUserAuthData", False, userInfo.AuthUserSetting.UserName)
                            ' Returning here leaves the remaining users unsent.
                            Return False
                        End If
                    End If
                ElseIf userInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified And userInfo.UserAuthData.AuthData IsNot Nothing And (Not userInfo.UserAuthData.AuthData = uiDataBefour.UserAuthData.AuthData) Then
                    cardIdType = ""

                    ' From here the Modified branch builds its request with the same type table,
                    ' padding, file naming and send logic as the Appended branch.
                    setAuthDataType = GetAuthDataType()
                    Select Case setAuthDataType
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            DataType = "BiometricAuth"
                            cardIdType = ""
                            dataSize = 376
                            Auth_Type = GetBioAuthType(dataSize)
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FeliCa
                            DataType = "CardAuth"
                            cardIdType = "Felica"
                            dataSize = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            DataType = "CardAuth"
                            cardIdType = "Mifare"
                            dataSize = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            DataType = "CardAuth"
                            cardIdType = "Hid"
                            dataSize = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            DataType = "CardAuth"
                            cardIdType = "FcfGeneral"
                            dataSize = 272
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            DataType = "CardAuth"
                            cardIdType = "FcfCampus"
                            dataSize = 272
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                            DataType = "CardAuth"
                            cardIdType = "Ssfc"
                            dataSize = 272
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            DataType = "CardAuth"
                            cardIdType = "LegicPid"
                            dataSize = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            DataType = "CardAuth"
                            cardIdType = "MifarePid"
                            dataSize = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidICLASS
                            DataType = "CardAuth"
                            cardIdType = "HidIClass"
                            dataSize = 16
                        Case Else
                            DataType = ""
                            cardIdType = ""
                            dataSize = 0
                    End Select
                    If (Not DataType.Equals("")) Then
                        ' Raised only for users that are actually sent, so the counter in the
                        ' status text can skip numbers.
                        RaiseEvent NowExcutingStatus(DataTypeTitle & (i + 1) & DataTotal)
                        'SetData
                        userInfo.UserAuthData.AuthData = userInfo.UserAuthData.AuthData.PadRight(dataSize * 2, "F"c)
                        filePath = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", userInfo.AuthUserSetting.AuthNo, m_rnd.Next())
                        CMessageUtility.MakeAttachDataFile(filePath, userInfo.UserAuthData.AuthData, dataSize)

                        setAuthDataRequestMsgTemp = "<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataSize>{6}</AuthDataSize></AppReqSetUserAuthData>"
                        setAuthDataRequestMsg = String.Format(setAuthDataRequestMsgTemp, m_AuthKey, m_LockKey, userInfo.AuthUserSetting.AuthNo, DataType, cardIdType, Auth_Type, dataSize)
                        If setAuthDataType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                            setAuthDataRequestMsg = setAuthDataRequestMsg.Replace("<CardType></CardType>", "")
                        End If
                        Me.myLogger.XmlLog("WriteUserAuthData_In", setAuthDataRequestMsg)
                        bio_setFlg = True

                        ' Sent with the attachment path, as in the Appended branch.
                        setAuthDataResponseMsg = Me.m_Req.Request("AppReqSetUserAuthData", timeoutTime, timeoutCountValue, setAuthDataRequestMsg, filePath, bio_setFlg)
                        Me.myLogger.XmlLog("WriteUserAuthData_Out", setAuthDataResponseMsg)
                        Me.m_Response = setAuthDataResponseMsg

                        Me.myLogger.log(filePath, "WriteUserAuthData_AttachmentFile", "")
                        ' Deletion errors are ignored here as well, before the reply is judged.
                        Try
                            If (IO.File.Exists(filePath)) Then
                                IO.File.Delete(filePath)
                            End If
                        Catch ex As Exception
                        End Try

                        ' Counted the same way as in the Appended branch, so executedCount covers
                        ' both branches.
                        If CMessageUtility.IsAck(setAuthDataResponseMsg, m_MessageNamespace) Then
                            executedCount = executedCount + 1
                            log("SetUserAuthData", True, userInfo.AuthUserSetting.UserName)
                        Else
                            Try
                                Me.m_Fault = CMessageUtility.GetFault(setAuthDataResponseMsg, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            Dim errorDetail As String = ""

                            If (Not m_Fault Is Nothing) Then
                                errorDetail = m_Fault.detail.Result.ErrorDetails
                            End If

                            log("SetUserAuthData", False, userInfo.AuthUserSetting.UserName)
                            Return False
                        End If
                    End If
                End If
            Next
            ' Reached after every user has been sent successfully or skipped.
            Return True
        Catch ex As Exception
            ' Removes the temporary file for the user being processed when the exception came
            ' after the file was made. Before the first file, filePath is Nothing, and File.Exists
            ' returns False for Nothing, so nothing is deleted.
            Try
                If System.IO.File.Exists(filePath) Then
                    System.IO.File.Delete(filePath)
                End If
            Catch
            End Try
            ' The log carries the text "Exception" rather than the user name.
            log("SetUserAuthData", False, "Exception")
            Return False
        Finally

        End Try


    End Function


#End Region


End Class

End Namespace
