' Writes user-authentication settings, counters, device authentication settings and per-user card
' or biometric data to a device, tagging every request with network type NW2. Each method builds
' an XML request string that carries m_AuthKey and m_LockKey, sends it synchronously through
' m_Req.Request, logs the outgoing and returned XML, and stores the reply in m_Response. A reply
' that CMessageUtility.IsAck rejects is parsed into m_Fault and GetOpenApiError is called, so
' callers can inspect the failure after a False return. Every method returns True without
' contacting the device when isSupportUserVLAN reports no support. The registering methods write
' the device-assigned AuthNo back into the caller's CUserInfo objects, and WriteUserAuthDataVLAN
' later reads AuthNo from those objects for its AuthNo element and its temp file name.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.SdkLibV74.FileControl
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.AppInstall
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV74
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent


Namespace SdkLibV74.ComSequence
Partial Public MustInherit Class CSdkSequence


#Region "初期設定VLAN"
    ''' <summary>
    ''' Rewrites, with OverWrite set and Auto cleared, only the users whose EditFlag is 0, sending
    ''' one AppReqSetUserAuthSetting per user. It stops at the first rejected reply and returns
    ''' False; users sent before that point stay written on the device. An exception anywhere in the
    ''' loop also yields False.
    ''' </summary>
    Public Function WriteUserAuthSettingForUpdateVLAN(_UserInfoCollection As DataObjectV74.Device.UserAuth.CUserInfoCollection, _AuthMode As DataObjectV74.Device.UserAuth.Parameter.CAuthMode) As Boolean

        Dim response As String
        Dim strSend As String
        ' Both timing values pass unchanged to m_Req.Request; the methods that write user entries
        ' and counters use 0 and 1000.
        Dim AppRequest_Timeout As Integer = 0
        Dim Request_CommPacketWaitingTime As Integer = 1000

        ' These flags end up inside CreateCondition as lower-case text, so False and True become
        ' "false" and "true".
        Dim Auto As Boolean = False
        Dim OverWrite As Boolean = True

        Dim _userInfo As DataObjectV74.Device.UserAuth.CUserInfo
        Dim strAUTH_USER_SETTING As String
        Dim SuccessCount As Integer = 0

        ' An unsupported device counts as success, so a caller chaining several writes is not
        ' stopped here.
        If Not isSupportUserVLAN() Then Return True

        ' Nothing to send is treated as success rather than failure.
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then Return True

        Try

            For i As Integer = 0 To _UserInfoCollection.Count - 1


                _userInfo = _UserInfoCollection.Item(i)


                ' Users with any EditFlag other than 0 are skipped here;
                ' WriteUserAuthSettingForAppendVLAN handles those with EditFlag 1.
                If Not _userInfo.EditFlag = 0 Then Continue For


                ' Builds the user-setting XML fragment that is spliced in between LockKey and
                ' NetworkType. The last argument comes from IsDeletePassword for the given auth
                ' mode.
                strAUTH_USER_SETTING = CMessageUtility.GetAuthUserSettingMessageVLAN(_userInfo.AuthUserSetting, m_MessageNamespace, False, IsDeletePassword(_AuthMode))

                'SET UserAuthSettingMessage
                strSend = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}<NetworkType>{5}</NetworkType></AppReqSetUserAuthSetting>", m_AuthKey, Auto.ToString().ToLower, OverWrite.ToString.ToLower, m_LockKey, strAUTH_USER_SETTING, "NW2")

                ' The request logged here wraps the auth key, the create flags, the lock key, the
                ' user fragment and the fixed network type "NW2".
                myLogger.XmlLog("WriteUserAuthSettingForUpdateVLAN_In", strSend)
                response = m_Req.Request("AppReqSetUserAuthSetting", AppRequest_Timeout, Request_CommPacketWaitingTime, strSend)
                myLogger.XmlLog("WriteUserAuthSettingForUpdateVLAN_Out", response)

                ' m_Response always holds the latest reply, so after a failed call it describes
                ' the user that failed.
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then

                    SuccessCount += 1
                    log("RegistUserAuthSetting", True, _userInfo.AuthUserSetting.UserName)

                Else

                    ' Errors while parsing the fault are swallowed so that the failure is still
                    ' logged and False is still returned.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    ' エラー詳細情報追加.
                    Dim strErrorDetail As String = ""
                    strErrorDetail = If(m_Fault IsNot Nothing, m_Fault.detail.Result.ErrorDetails, strErrorDetail)

                    log("RegistUserAuthSetting", False, _userInfo.AuthUserSetting.UserName)

                    ' The first failure ends the whole run, and later users are not attempted.
                    Return False

                End If


            Next


            ' Reached when every eligible user was acknowledged or when none was eligible.
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Registers every user in the collection, with no EditFlag filter, and reports progress
    ''' through the NowExcutingStatus event. For each user whose AuthNo isGoodId rejects, it asks
    ''' the device to create the entry automatically without overwriting. For every other user it
    ''' overwrites the entry at the given AuthNo. On each ack it copies the AuthNo returned by the
    ''' device back into the caller's collection.
    ''' </summary>
    Public Function RegistUserAuthSettingVLAN(_UserInfoCollection As DataObjectV74.Device.UserAuth.CUserInfoCollection, _AuthMode As DataObjectV74.Device.UserAuth.Parameter.CAuthMode) As Boolean

        Dim response As String
        Dim strSend As String
        Dim AppRequest_Timeout As Integer = 0
        Dim Request_CommPacketWaitingTime As Integer = 1000

        Dim Auto As Boolean = False
        Dim OverWrite As Boolean = True

        Dim _userInfo As DataObjectV74.Device.UserAuth.CUserInfo
        Dim strAUTH_USER_SETTING As String
        Dim SuccessCount As Integer = 0

        If Not isSupportUserVLAN() Then Return True

        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then Return True

        ' The progress text is the resource message followed by "current/total". With 5 users, the
        ' third user shows the message then "3/5".
        Dim ShowSetUserMsg As String = Logger.CResourceUtility.GetResourceMessage("RegistUserAuthSettingMsg")
        Dim SetUserAllMsg As String = "/" & _UserInfoCollection.Count

        Try

            For i As Integer = 0 To _UserInfoCollection.Count - 1

                _userInfo = _UserInfoCollection.Item(i)
                ' Auto and OverWrite are reset for every user, so one user's choice never carries
                ' over to the next.
                If Not isGoodId(_userInfo.AuthUserSetting.AuthNo) Then
                    Auto = True
                    OverWrite = False
                    ' AuthNo is overwritten in the caller's object before sending, so "0" is what
                    ' goes into the fragment built below.
                    _userInfo.AuthUserSetting.AuthNo = "0"
                Else
                    Auto = False
                    OverWrite = True
                End If

                RaiseEvent NowExcutingStatus(ShowSetUserMsg & (i + 1) & SetUserAllMsg)

                strAUTH_USER_SETTING = CMessageUtility.GetAuthUserSettingMessageVLAN(_userInfo.AuthUserSetting, m_MessageNamespace, False, IsDeletePassword(_AuthMode))

                'SET UserAuthSettingMessage
                strSend = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}<NetworkType>{5}</NetworkType></AppReqSetUserAuthSetting>", m_AuthKey, Auto.ToString().ToLower, OverWrite.ToString.ToLower, m_LockKey, strAUTH_USER_SETTING, "NW2")

                myLogger.XmlLog("RegistUserAuthSettingVLAN_In", strSend)
                response = m_Req.Request("AppReqSetUserAuthSetting", AppRequest_Timeout, Request_CommPacketWaitingTime, strSend)
                myLogger.XmlLog("RegistUserAuthSettingVLAN_Out", response)

                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    SuccessCount += 1

                    ' Replaces the sent AuthNo (possibly "0") with the number in the reply. The
                    ' item at i is the same object as _userInfo.
                    _UserInfoCollection.Item(i).AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(response, m_MessageNamespace)

                    log("RegistUserAuthSetting", True, _userInfo.AuthUserSetting.UserName)

                Else

                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    ' エラー詳細情報追加.
                    Dim strErrorDetail As String = ""
                    strErrorDetail = If(m_Fault IsNot Nothing, m_Fault.detail.Result.ErrorDetails, strErrorDetail)

                    log("RegistUserAuthSetting", False, _userInfo.AuthUserSetting.UserName)

                    ' As in the update path, users registered before the failure remain on the
                    ' device.
                    Return False

                End If


            Next


            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds as new entries only the users whose EditFlag is 1. Each one is sent with Auto true and
    ''' OverWrite false, so the device chooses the number, and the returned AuthNo is stored back
    ''' into the user object on ack.
    ''' </summary>
    Public Function WriteUserAuthSettingForAppendVLAN(_UserInfoCollection As DataObjectV74.Device.UserAuth.CUserInfoCollection, _AuthMode As DataObjectV74.Device.UserAuth.Parameter.CAuthMode) As Boolean

        Dim response As String
        Dim strSend As String
        Dim AppRequest_Timeout As Integer = 0
        Dim Request_CommPacketWaitingTime As Integer = 1000

        Dim Auto As Boolean = True
        Dim OverWrite As Boolean = False

        Dim _userInfo As DataObjectV74.Device.UserAuth.CUserInfo
        Dim strAUTH_USER_SETTING As String
        Dim SuccessCount As Integer = 0

        If Not isSupportUserVLAN() Then Return True

        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then Return True

        Try

            For i As Integer = 0 To _UserInfoCollection.Count - 1


                _userInfo = _UserInfoCollection.Item(i)


                If Not _userInfo.EditFlag = 1 Then Continue For

                ' Any existing AuthNo is discarded before sending, so every appended user goes in
                ' under number "0" and receives the device's number from the reply.
                _userInfo.AuthUserSetting.AuthNo = "0"

                strAUTH_USER_SETTING = CMessageUtility.GetAuthUserSettingMessageVLAN(_userInfo.AuthUserSetting, m_MessageNamespace, False, IsDeletePassword(_AuthMode))

                'SET UserAuthSettingMessage
                strSend = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}<NetworkType>{5}</NetworkType></AppReqSetUserAuthSetting>", m_AuthKey, Auto.ToString().ToLower, OverWrite.ToString.ToLower, m_LockKey, strAUTH_USER_SETTING, "NW2")

                myLogger.XmlLog("WriteUserAuthSettingForAppendVLAN_In", strSend)
                response = m_Req.Request("AppReqSetUserAuthSetting", AppRequest_Timeout, Request_CommPacketWaitingTime, strSend)
                myLogger.XmlLog("WriteUserAuthSettingForAppendVLAN_Out", response)

                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then

                    ' Written before logging so that the caller's collection holds the
                    ' device-assigned number even if a later user fails.
                    _userInfo.AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(response, m_MessageNamespace)


                    SuccessCount += 1
                    log("RegistUserAuthSetting", True, _userInfo.AuthUserSetting.UserName)

                Else

                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    ' エラー詳細情報追加.
                    Dim strErrorDetail As String = ""
                    strErrorDetail = If(m_Fault IsNot Nothing, m_Fault.detail.Result.ErrorDetails, strErrorDetail)

                    log("RegistUserAuthSetting", False, _userInfo.AuthUserSetting.UserName)

                    Return False

                End If


            Next


            Return True

        Catch ex As Exception
            ' Only this method among the user-setting writers logs an entry when an exception is
            ' caught.
            log("RegistUserAuthSettingVLAN", False, "Exception")
            Return False
        End Try

    End Function

#End Region


#Region "使用者認証"
    ''' <summary>
    ''' Deletes all user-authentication entries on NW2 in a single request with AllItem true.
    ''' IsBoxDelete only selects the BoxOperation value, "Delete" when True and "Public" otherwise.
    ''' </summary>
    Public Function DeleteUserAllVLAN(Optional ByVal IsBoxDelete As Boolean = False) As Boolean
        Dim response As String
        Dim strSend As String

        Dim AppRequest_Timeout As Integer = 0
        Dim Request_CommPacketWaitingTime As Integer = 1000
        If Not isSupportUserVLAN() Then Return True
        Try

            If Not IsBoxDelete Then
                strSend = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation><NetworkType>{3}</NetworkType></AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, "Public", "NW2")
            Else
                strSend = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation><NetworkType>{3}</NetworkType></AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, "Delete", "NW2")
            End If


            myLogger.XmlLog("DeleteUserAllVLAN_In", strSend)
            response = m_Req.Request("AppReqDeleteUserAuthSetting", AppRequest_Timeout, Request_CommPacketWaitingTime, strSend)
            myLogger.XmlLog("DeleteUserAllVLAN_Out", response)

            m_Response = response
            ' Unlike the per-user methods, fault parsing here is not wrapped in its own Try; an
            ' exception from it reaches the outer Catch and still yields False.
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("DeleteUserAll", True)
            Else
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("DeleteUserAll", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends each user's authentication counter as a separate AppReqSetAuthCounter request and
    ''' stops at the first rejected reply. There is no Nothing or empty check on the collection. An
    ''' empty collection returns True, and a Nothing collection throws on Count inside the Try,
    ''' which makes the method return False.
    ''' </summary>
    Public Function SetUserCounterVLAN(_UserInfoCollection As DataObjectV74.Device.UserAuth.CUserInfoCollection) As Boolean
        Dim response As String
        Dim strSend As String
        Dim AppRequest_Timeout As Integer = 0
        Dim Request_CommPacketWaitingTime As Integer = 1000

        If Not isSupportUserVLAN() Then Return True
        Try

            For i As Integer = 0 To _UserInfoCollection.Count - 1
                Dim _userInfo As CUserInfo = _UserInfoCollection.Item(i)
                ' The counter fragment is built from the whole CUserInfo and spliced in between
                ' LockKey and NetworkType.
                Dim strAuthCounterSetting As String = CMessageUtility.GetUserCounter(_UserInfoCollection.Item(i))
                ' The request sets BackUp to true and carries the fixed BackUpPassword text
                ' together with the auth and lock keys.
                strSend = String.Format("<AppReqSetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword><LockKey>{1}</LockKey>{2}<NetworkType>{3}</NetworkType></AppReqSetAuthCounter>", m_AuthKey, m_LockKey, strAuthCounterSetting, "NW2")
                myLogger.XmlLog("SetUserCounterVLAN_In", strSend)
                response = m_Req.Request("AppReqSetAuthCounter", AppRequest_Timeout, Request_CommPacketWaitingTime, strSend)
                myLogger.XmlLog("SetUserCounterVLAN_Out", response)

                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("SetUserCounter", True, _userInfo.AuthUserSetting.UserName)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    ' The log entry names the user whose counter was rejected; m_Fault and
                    ' m_Response hold that user's reply.
                    log("SetUserCounter", False, _userInfo.AuthUserSetting.UserName)
                    Return False
                End If

            Next

            Return True

        Catch ex As Exception
            log("SetUserCounter", False, "Exception")
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Writes the Authentication permanent setting taken from DeviceDataVLAN in one
    ''' AppReqSetDevicePermanentSetting request. It returns True only on ack. Unlike the other
    ''' methods, it checks no support flag first and passes 0 for both timing values.
    ''' </summary>
    Public Function WriteDevicePermanentSetting_AuthenticationVLAN() As Boolean

        Dim response As String
        Dim strSend As String

        Dim AppRequest_Timeout As Integer = 0
        Dim Request_CommPacketWaitingTime As Integer = 0

        Try
            'SET AuthenticationSetting
            Dim strAuthSettingMsg As String


            ' The IP-filter flag is read from DeviceData, not DeviceDataVLAN, and is passed to the
            ' message builder along with the VLAN auth settings.
            Dim ipFilterenabled As Boolean = m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting
            strAuthSettingMsg = CMessageUtility.GetAuthSettingMessage(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting, m_MessageNamespace, ipFilterenabled)

            strSend = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>Authentication</RequestItem>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, strAuthSettingMsg)
            Dim serversetting As DataObjectV74.Device.UserAuth.Parameter.CServerSetting = m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.ServerSetting
            ' When the generated fragment contains an empty ReusableTimeV2 element beyond its
            ' first two characters, the ActiveDirectoryTicket element is passed to delTag for
            ' removal from the request.
            If strAuthSettingMsg.IndexOf("<ReusableTimeV2 />") > 1 Then
                strSend = delTag(strSend, "<ActiveDirectoryTicket>")
            End If
            ' The network type is inserted as the last child of AuthSetting by string replacement,
            ' so this depends on the fragment having a literal "</AuthSetting>" closing tag.
            strSend = strSend.Replace("</AuthSetting>", "<NetworkType>NW2</NetworkType></AuthSetting>")
            myLogger.XmlLog("WriteDevicePermanentSetting_AuthenticationVLAN_In", strSend)
            response = m_Req.Request("AppReqSetDevicePermanentSetting", AppRequest_Timeout, Request_CommPacketWaitingTime, strSend)
            myLogger.XmlLog("WriteDevicePermanentSetting_AuthenticationVLAN_Out", response)


            m_Response = response
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                log("SetAuthPermanentSetting", True)
            Else
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("SetAuthPermanentSetting", False)
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Uploads each user's card or biometric data as a binary attachment, one AppReqSetUserAuthData
    ''' per user that has data to send. The auth type picks the DeviceAuthMethod, the CardType and
    ''' the data size in bytes. The hex data is padded and written to a temp file, sent, and the
    ''' file is deleted. Normally the first rejected reply returns False; with isRestore, failures
    ''' are logged and the loop carries on.
    ''' </summary>
    Public Function WriteUserAuthDataVLAN(_UserInfoCollection As DataObjectV74.Device.UserAuth.CUserInfoCollection, Optional ByVal isRestore As Boolean = False) As Boolean
        Dim response As String
        Dim strSend As String
        Dim AppRequest_Timeout As Integer = 0
        Dim Request_CommPacketWaitingTime As Integer = 1000

        Dim kindOfAuth As DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum

        Dim attachFileName As String

        Dim attachBinaryFileFlg As Boolean = False
        Dim _userInfo As DataObjectV74.Device.UserAuth.CUserInfo
        Dim cardType As String = ""
        Dim strAuthTempFile As String = Nothing

        ' Declared once outside the loop, so it starts at 0 and keeps its value from the previous
        ' user until a case below assigns it again.
        Dim _authSize As Integer

        Dim SuccessCount As Integer = 0

        If Not isSupportUserVLAN() Then Return True
        ' Both the user VLAN support check and the auth device VLAN support check must pass, or
        ' nothing is sent and True is returned.
        If Not isSupportAuthDeviceVLAN() Then Return True

        kindOfAuth = GetAuthDataTypeVLAN()

        Dim ShowSetUserMsg As String = Logger.CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
        ' Progress text works as in RegistUserAuthSettingVLAN. Note that this method reads Count
        ' without first checking the collection for Nothing.
        Dim SetUserAllMsg As String = "/" & _UserInfoCollection.Count
        ' "Au102" is the value sent for users that are not biometric. For a biometric user it is
        ' replaced with whatever GetBioAuthTypeVLAN returns.
        Dim BioAuthType As String = "Au102"

        Try

            For i As Integer = 0 To _UserInfoCollection.Count - 1

                _userInfo = _UserInfoCollection.Item(i)
                ' Cleared per user so that a type matching no case below leaves the method empty,
                ' and the send condition then relies on the AuthData and AuthData2 checks alone.
                attachFileName = ""

                'AuthDataTypeを変換する。
                kindOfAuth = ConvertAuthDataType(GetAuthDataTypeVLAN(), _userInfo.UserAuthData.AuthDataType)

                ' Most card types use a 16-byte size. FcfGeneral, FcfCampus and SSFC use 272
                ' bytes.
                Select Case kindOfAuth
                    Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        attachFileName = "BiometricAuth"
                        cardType = ""
                        'BioTypeがNORMALの場合Au102（デフォルト）、FISの場合Au103を設定.
                        BioAuthType = GetBioAuthTypeVLAN(_authSize)

                    Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        attachFileName = "CardAuth"
                        cardType = "Felica"
                        _authSize = 16
                    Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        attachFileName = "CardAuth"
                        cardType = "Mifare"
                        _authSize = 16
                    Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        attachFileName = "CardAuth"
                        cardType = "Hid"
                        _authSize = 16

                    Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                        attachFileName = "CardAuth"
                        cardType = "FcfGeneral"
                        _authSize = 272

                    Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                        attachFileName = "CardAuth"
                        cardType = "FcfCampus"
                        _authSize = 272

                    Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                        attachFileName = "CardAuth"
                        cardType = "Ssfc"
                        _authSize = 272

                    Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                        attachFileName = "CardAuth"
                        cardType = "LegicPid"
                        _authSize = 16

                    Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                        attachFileName = "CardAuth"
                        cardType = "MifarePid"
                        _authSize = 16

                    Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                        attachFileName = "CardAuth"
                        cardType = "HidIClass"
                        _authSize = 16
                    Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                        attachFileName = "CardAuth"
                        cardType = "FelicaPrivate"
                        _authSize = 16
                    Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                        attachFileName = "CardAuth"
                        cardType = "Multiple"
                        'AuthDataNumを求める
                        If _userInfo.UserAuthData.AuthData IsNot Nothing Then
                            ' The size is derived from the hex string, two characters per byte.
                            ' For example, a 40-character AuthData gives 40 \ 2 = 20 bytes.
                            _authSize = _userInfo.UserAuthData.AuthData.Length \ 2
                        End If

                    Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                        attachFileName = "CardAuth"
                        cardType = "Android"
                        _authSize = 16
                    Case DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        attachFileName = "CardAuth"
                        ' The card type name comes from the B02 VLAN device's card auth setting
                        ' rather than from a fixed string.
                        cardType = m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                        'AuthDataNumを求める
                        If _userInfo.UserAuthData.AuthData IsNot Nothing Then
                            _authSize = _userInfo.UserAuthData.AuthData.Length \ 2
                        End If

                End Select

                ' A request goes out when a method was chosen and AuthData is not Nothing, or when
                ' AuthData is non-empty and AuthData2 exists, or when AuthData2 is non-empty.
                ' Users meeting none of these get no request and no progress event.
                If (Not attachFileName.Equals("") AndAlso Not _userInfo.UserAuthData.AuthData Is Nothing) OrElse
                    (Not _userInfo.UserAuthData.AuthData Is Nothing AndAlso _userInfo.UserAuthData.AuthData.Length > 0 AndAlso Not _userInfo.UserAuthData.AuthData2 Is Nothing) OrElse (Not _userInfo.UserAuthData.AuthData2 Is Nothing AndAlso _userInfo.UserAuthData.AuthData2.Length > 0) Then

                    RaiseEvent NowExcutingStatus(ShowSetUserMsg & (i + 1) & SetUserAllMsg)

                    ' The temp file name joins AuthNo and a random non-negative integer inside
                    ' m_DataFolder. For example, AuthNo "12" with random 345 gives
                    ' authtemp_12345.bin.
                    strAuthTempFile = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", _userInfo.AuthUserSetting.AuthNo, m_rnd.Next())

                    ' AuthDataArea picks which hex string is sent. The padded string is stored
                    ' back on the user object before the attachment file is written from it.
                    If _userInfo.UserAuthData.AuthDataArea.Equals("FirstArea") Then
                        ' Right-pads with 'F' up to two hex characters per byte. With _authSize
                        ' 16, an 8-character value becomes 32 characters, gaining 24 F's. A longer
                        ' value is left as it is.
                        _userInfo.UserAuthData.AuthData = _userInfo.UserAuthData.AuthData.PadRight(_authSize * 2, "F"c)
                        ' The CardType of the user's auth data decides the file writer;
                        ' "ExtraCardType_117" has its own writer, and every other type uses the
                        ' common one.
                        If _userInfo.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                            CMessageUtility.MakeAttachDataFileExtraCardType_117(strAuthTempFile, _userInfo.UserAuthData.AuthData, _authSize)
                        Else
                            CMessageUtility.MakeAttachDataFile(strAuthTempFile, _userInfo.UserAuthData.AuthData, _authSize)
                        End If

                    ElseIf _userInfo.UserAuthData.AuthDataArea.Equals("SecondArea") Then
                        _userInfo.UserAuthData.AuthData2 = _userInfo.UserAuthData.AuthData2.PadRight(_authSize * 2, "F"c)
                        If _userInfo.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                            CMessageUtility.MakeAttachDataFileExtraCardType_117(strAuthTempFile, _userInfo.UserAuthData.AuthData2, _authSize)
                        Else
                            CMessageUtility.MakeAttachDataFile(strAuthTempFile, _userInfo.UserAuthData.AuthData2, _authSize)
                        End If
                    End If

                    ' The Multiple type goes to the device under the name ExtraCardType_143. The
                    ' Select reassigns cardType for every Multiple user, so this rename does not
                    ' leak into the next user.
                    If cardType = "Multiple" Then
                        cardType = "ExtraCardType_143"
                    End If

                    'SET UserAuth DATA
                    strSend = String.Format("<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataArea>{6}</AuthDataArea><AuthDataSize>{7}</AuthDataSize><NetworkType>{8}</NetworkType></AppReqSetUserAuthData>", m_AuthKey, m_LockKey, _userInfo.AuthUserSetting.AuthNo, attachFileName, cardType, BioAuthType, _userInfo.UserAuthData.AuthDataArea, _authSize, "NW2")

                    'Get String of CardType for Bio Type(No need to setting cardType for Bio data)
                    If kindOfAuth = DataObjectV74.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                        ' For biometric data cardType is empty, and the empty CardType element is
                        ' removed rather than sent.
                        strSend = strSend.Replace("<CardType></CardType>", "")
                    End If

                    ' The flag tells m_Req.Request to send strAuthTempFile as a binary attachment
                    ' with the XML.
                    attachBinaryFileFlg = True
                    myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollectionVLAN_In", strSend)
                    response = m_Req.Request("AppReqSetUserAuthData", AppRequest_Timeout, Request_CommPacketWaitingTime, strSend, strAuthTempFile, attachBinaryFileFlg)
                    myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollectionVLAN_Out", response)

                    m_Response = response

                    myLogger.log(strAuthTempFile, "WriteUserAuthData_with_UserInfoCollectionVLAN_AttachmentFile", "")

                    ' The file is deleted right after the request, whatever the reply, and any
                    ' delete error is ignored. The Finally block below repeats the deletion in
                    ' case an exception skipped this step.
                    Try
                        If File.Exists(strAuthTempFile) Then
                            File.Delete(strAuthTempFile)
                        End If
                    Catch ex As Exception
                    End Try

                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then

                        SuccessCount += 1
                        log("SetUserAuthData", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)

                    Else

                        Try
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        ' エラー詳細情報追加.
                        Dim strErrorDetail As String = ""
                        strErrorDetail = If(m_Fault IsNot Nothing, m_Fault.detail.Result.ErrorDetails, strErrorDetail)


                        log("SetUserAuthData", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)

                        ' In restore mode a rejected user is logged and the loop continues, so the
                        ' method still reaches Return True.
                        If Not isRestore Then
                            Return False
                        Else
                            SuccessCount += 1
                        End If
                    End If


                End If

            Next

            ' Reached once every user was either skipped, acknowledged, or tolerated in restore
            ' mode.
            Return True
        Catch ex As Exception
            log("SetUserAuthDataVLAN", False, "Exception")
            Return False
        Finally
            ' Only the most recent temp file path is held here, which is the one an exception
            ' could have left behind.
            Try
                If strAuthTempFile IsNot Nothing AndAlso File.Exists(strAuthTempFile) Then
                    File.Delete(strAuthTempFile)
                End If
            Catch ex As Exception
            End Try
            _userInfo = Nothing
        End Try
    End Function

#End Region

End Class
End Namespace
