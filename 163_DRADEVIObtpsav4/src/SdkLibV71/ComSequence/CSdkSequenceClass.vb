' Partial CSdkSequence members that read and write user authentication data on the device's second
' network: every request here carries NetworkType NW2 and goes through m_Req. Most methods first
' check a support predicate and return True without contacting the device when the feature is
' absent. Each then builds an XML request from m_AuthKey (plus m_LockKey for changes), logs it,
' sends it, keeps the raw reply in m_Response and tests it with IsAck; a non-ack reply is parsed
' into m_Fault, GetOpenApiError is called and False is returned, and exceptions also end in False.
' The read methods fill DeviceDataB02VLAN: first the paged user list, then counters and auth data,
' which work from that list. The delete and counter-clear loops raise NowExcutingStatus with an
' "n/total" progress suffix, and every per-user loop stops at the first user whose request fails.
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v4.Utility.CMessageUtility
Imports DRADEVIO.bt.psa.v4.Utility.CUtility_CopyMFP
Imports System.Threading
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Data

Namespace SdkLibV71.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region " VLAN対応 2014/05/23 "

        ''' <summary>
        ''' Sends the public user setting held in DeviceDataVLAN to the device in one
        ''' AppReqSetUserAuthSetting request. Returns True when public use is off (nothing to write)
        ''' or when the device acks, and False on a fault reply or any exception.
        ''' </summary>
        Public Function WritePublicUserVLAN() As Boolean

            ' When isPublicOnVLAN is False for this auth setting, the write is skipped and
            ' reported as success, so callers can run this method unconditionally.
            If isPublicOnVLAN(Me.m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) = False Then '20100630
                Return True
            End If

            Dim resBody As String
            Dim reqBody As String

            Dim Timeout As Integer = 0
            Dim RetryCount As Integer = 1000
            ' Auto and OverWrite are rendered as lowercase text for the XML booleans. For example,
            ' True.ToString gives "True", and ToLower turns it into "true".
            Dim AutoUserAuthSetting As Boolean = False
            Dim OverWriteUserAuthSetting As Boolean = True

            Try
                ' The new CUserInfo is only a wrapper: its AuthUserSetting is read straight back,
                ' so the argument is PublicUserSetting.Copy. The last argument comes from
                ' IsDeletePassword on the current auth mode, whereas the overload below always
                ' passes True.
                Dim UserAuthSettingBody As String = GetAuthUserSettingMessageVLAN(New DataObjectV71.Device.UserAuth.CUserInfo _
                                                                                  With {.AuthUserSetting = Me.m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.PublicUserSetting.Copy}.AuthUserSetting _
                                                                                  , Me.m_MessageNamespace _
                                                                                  , False _
                                                                                  , IsDeletePassword(Me.m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.AuthMode))

                ' The placeholders are the auth key, Auto, OverWrite, the lock key, the rendered
                ' user-setting fragment and the fixed network type "NW2". The fragment is inserted
                ' as-is between LockKey and NetworkType, so GetAuthUserSettingMessageVLAN has to
                ' return well-formed XML for the request to be valid.
                reqBody = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}<NetworkType>{5}</NetworkType></AppReqSetUserAuthSetting>" _
                                        , Me.m_AuthKey _
                                        , AutoUserAuthSetting.ToString.ToLower _
                                        , OverWriteUserAuthSetting.ToString.ToLower _
                                        , Me.m_LockKey _
                                        , UserAuthSettingBody _
                                        , "NW2")


                myLogger.XmlLog("WritePublicUserVLAN_In", reqBody)
                ' The operation name passed to Request matches the request's root element,
                ' AppReqSetUserAuthSetting.
                resBody = Me.m_Req.Request("AppReqSetUserAuthSetting", Timeout, RetryCount, reqBody)
                myLogger.XmlLog("WritePublicUserVLAN_Out", resBody)

                ' m_Response keeps the raw reply of the latest request whatever its outcome, so a
                ' caller can inspect it after a False result.
                Me.m_Response = resBody

                If IsAck(resBody, Me.m_MessageNamespace) Then
                    log("RegistPublicUserSetting", True)
                Else
                    ' Fault parsing is wrapped so that a reply which cannot be read as a fault
                    ' still ends in the logged False below, rather than in the outer Catch.
                    Try
                        Me.m_Fault = GetFault(resBody, Me.m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    If Me.m_Fault IsNot Nothing Then
                        Dim FaultInfo As String = Me.m_Fault.detail.Result.ErrorDetails
                    End If
                    log("RegistPublicUserSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions from building, sending or parsing are logged under the same key as a
                ' refused reply.
                log("RegistPublicUserSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Writes the supplied public user rather than the one stored in DeviceDataVLAN. It is
        ''' gated by isSupportPublicUserVLAN instead of isPublicOnVLAN, and it always passes True
        ''' for the password argument.
        ''' </summary>
        Public Function WritePublicUserVLAN(ByVal _publicUserInfo As DataObjectV71.Device.UserAuth.CUserInfo) As Boolean
            If isSupportPublicUserVLAN() = False Then
                Return True
            End If
            Dim resBody As String
            Dim reqBody As String

            Dim Timeout As Integer = 0
            Dim RetryCount As Integer = 1000
            Dim AutoUserAuthSetting As Boolean = False
            Dim OverWriteUserAuthSetting As Boolean = True

            Try
                Dim PublicUserInfo As New DataObjectV71.Device.UserAuth.CUserInfo
                ' _publicUserInfo.Copy is called directly, so a Nothing argument throws into the
                ' Catch and the method returns False.
                Dim UserAuthSettingBody As String = GetAuthUserSettingMessageVLAN(_publicUserInfo.Copy.AuthUserSetting _
                                                                                  , Me.m_MessageNamespace _
                                                                                  , False _
                                                                                  , True)

                reqBody = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}<NetworkType>{5}</NetworkType></AppReqSetUserAuthSetting>" _
                                        , Me.m_AuthKey _
                                        , AutoUserAuthSetting.ToString.ToLower _
                                        , OverWriteUserAuthSetting.ToString.ToLower _
                                        , Me.m_LockKey _
                                        , UserAuthSettingBody _
                                        , "NW2")


                ' These log keys differ from the parameterless overload, so the two writes can be
                ' told apart in the XML log.
                myLogger.XmlLog("WritePublicUser_with_UserInfoVLAN_In", reqBody)
                resBody = Me.m_Req.Request("AppReqSetUserAuthSetting", Timeout, RetryCount, reqBody)
                myLogger.XmlLog("WritePublicUser_with_UserInfoVLAN_Out", resBody)

                Me.m_Response = resBody

                If IsAck(resBody, Me.m_MessageNamespace) Then
                    log("RegistPublicUserSetting", True)
                Else
                    Try
                        Me.m_Fault = GetFault(resBody, Me.m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    If Me.m_Fault IsNot Nothing Then
                        Dim FaultInfo As String = Me.m_Fault.detail.Result.ErrorDetails
                    End If
                    log("RegistPublicUserSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("RegistPublicUserSetting", False)
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Deletes users one at a time by AuthNo, with AllItem false. Returns True when the feature
        ''' is unsupported or the collection is Nothing or empty. It stops at the first non-ack
        ''' reply: users before it stay deleted, and users after it are never attempted.
        ''' </summary>
        Public Function DeleteUserAuthSettingVLAN(ByVal _UserInfoCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection) As Boolean

            If isSupportUserVLAN() = False Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim resBody As String = ""
            Dim reqBody As String = ""

            Dim Timeout As Integer = 0
            Dim RetryCount As Integer = 1000
            Dim UserInfo As DataObjectV71.Device.UserAuth.CUserInfo

            Dim DeleteUserCount As Integer = 0

            '// MFP Only
            Dim LogMsg As String = CResourceUtility.GetResourceMessage("DeleteUserAuthSettingMsg")
            ' This is the progress suffix. With 3 users, the status messages read LogMsg followed
            ' by "1/3", "2/3" and "3/3".
            Dim LogMsgTail As String = "/" + _UserInfoCollection.Count.ToString


            Try
                For UserIndex As Integer = 0 To _UserInfoCollection.Count - 1

                    UserInfo = _UserInfoCollection.Item(UserIndex)
                    RaiseEvent NowExcutingStatus(LogMsg + (UserIndex + 1).ToString + LogMsgTail) '// MFP Only

                    ' AuthNo selects the user to delete, and BoxOperation is taken from each
                    ' user's own setting as it stands.
                    reqBody = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AuthNo>{2}</AuthNo><BoxOperation>{3}</BoxOperation><NetworkType>{4}</NetworkType></AppReqDeleteUserAuthSetting>" _
                                             , Me.m_AuthKey _
                                             , Me.m_LockKey _
                                             , UserInfo.AuthUserSetting.AuthNo _
                                             , UserInfo.AuthUserSetting.BoxOperation _
                                             , "NW2")

                    myLogger.XmlLog("DeleteUserAuthSettingVLAN_In", reqBody)
                    resBody = Me.m_Req.Request("AppReqDeleteUserAuthSetting", Timeout, RetryCount, reqBody)
                    myLogger.XmlLog("DeleteUserAuthSettingVLAN_Out", resBody)

                    Me.m_Response = resBody

                    If IsAck(resBody, Me.m_MessageNamespace) Then
                        DeleteUserCount += 1
                        log("DeleteUser", True, UserInfo.AuthUserSetting.UserName)
                    Else
                        ' Here GetFault and GetOpenApiError are not wrapped. If either throws, the
                        ' outer Catch returns False and the "DeleteUser" failure log is not
                        ' written.
                        Me.m_Fault = GetFault(resBody, Me.m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteUser", False, UserInfo.AuthUserSetting.UserName)
                        Return False
                    End If
                Next UserIndex

                Return True

            Catch ex As Exception
                ' Returns False without writing a log entry.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Clears the authentication counters of users flagged IsExecuteCounterClear, sending one
        ''' AppReqClearAuthCounter per flagged user. There is no support check here. A Nothing or
        ''' empty collection returns True, and so does a collection with no flagged users, without
        ''' any request being sent.
        ''' </summary>
        Public Function ClearUserCounterVLAN(ByVal _UserInfoCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection) As Boolean

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim resBody As String = ""
            Dim reqBody As String = ""

            Dim Timeout As Integer = 0
            Dim RetryCount As Integer = 1000
            Dim UserInfo As DataObjectV71.Device.UserAuth.CUserInfo

            Dim CounterClearUserCount As Integer = 0


            '// MFP Only
            Dim LogMsg As String = CResourceUtility.GetResourceMessage("ClearAuthCounterMsg")
            Dim LogMsgTail As String = "/" + _UserInfoCollection.Count.ToString

            Try
                For UserIndex As Integer = 0 To _UserInfoCollection.Count - 1

                    ' Unflagged users are skipped before the status event, so progress numbers can
                    ' jump. For example, with 4 users where only the 2nd and 4th are flagged, the
                    ' statuses are "2/4" and "4/4".
                    If Not _UserInfoCollection.Item(UserIndex).IsExecuteCounterClear Then
                        Continue For
                    End If

                    UserInfo = _UserInfoCollection.Item(UserIndex)
                    RaiseEvent NowExcutingStatus(LogMsg + (UserIndex + 1).ToString + LogMsgTail) '// MFP Only

                    ' UserType is always User and AllItem is false, so only the AuthNo picks which
                    ' counter is cleared.
                    reqBody = String.Format("<AppReqClearAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserType>User</UserType><LockKey>{1}</LockKey><AllItem>false</AllItem><AuthNo>{2}</AuthNo><NetworkType>{3}</NetworkType></AppReqClearAuthCounter>" _
                                            , Me.m_AuthKey _
                                            , Me.m_LockKey _
                                            , UserInfo.AuthUserSetting.AuthNo _
                                            , "NW2")

                    myLogger.XmlLog("ClearUserCounterVLAN_In", reqBody)
                    resBody = Me.m_Req.Request("AppReqClearAuthCounter", Timeout, RetryCount, reqBody)
                    myLogger.XmlLog("ClearUserCounterVLAN_Out", resBody)

                    Me.m_Response = resBody

                    If IsAck(resBody, Me.m_MessageNamespace) Then
                        CounterClearUserCount += 1
                        log("ClearUserCounter", True, _UserInfoCollection.Item(UserIndex).AuthUserSetting.UserName)
                    Else
                        ' A refused clear ends the loop. Counters cleared earlier in this call
                        ' stay cleared.
                        Me.m_Fault = GetFault(resBody, Me.m_MessageNamespace)
                        GetOpenApiError()
                        log("ClearUserCounter", False, _UserInfoCollection.Item(UserIndex).AuthUserSetting.UserName)
                        Return False
                    End If

                Next UserIndex

                Return True
            Catch ex As Exception
                ' "Exception" is logged in place of a user name, because the failing user is not
                ' known at this point.
                log("ClearUserCounter", False, "Exception")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Deletes stored biometric or card data for users in the given collection. A user gets a
        ''' request only when its AuthNo parses as an integer and a user with that number exists in
        ''' DeviceDataB01VLAN's collection. Returns True when the user or auth-device feature is
        ''' unsupported.
        ''' </summary>
        Public Function DeleteUserAuthDataVLAN(ByVal _UserInfoCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection) As Boolean

            If isSupportUserVLAN() = False Then
                Return True
            End If

            If isSupportAuthDeviceVLAN() = False Then
                Return True
            End If

            ' This starting value from GetAuthDataTypeVLAN is replaced for each user that is found
            ' on the device, before it is used.
            Dim DeviceAuthDataType As DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataTypeVLAN()

            Dim resBody As String
            Dim reqBody As String

            Dim Timeout As Integer = 0
            Dim RetryCount As Integer = 1000

            Dim UserInfo As DataObjectV71.Device.UserAuth.CUserInfo
            Dim UserType As String

            Dim DeleteUserCount As Integer = 0

            '// MFP Only
            Dim LogMsg As String = CResourceUtility.GetResourceMessage("DeleteUserAuthDataMsg")
            ' The collection must not be Nothing: its Count is read here, outside the Try.
            Dim LogMsgTail As String = "/" + _UserInfoCollection.Count.ToString

            Dim AuthNo As Integer = 0

            Try
                '●全ユーザの認証情報削除

                For UserIndex As Integer = 0 To _UserInfoCollection.Count - 1
                    UserInfo = _UserInfoCollection.Item(UserIndex)
                    ' UserType is reset for every user, so an empty string means this user is
                    ' skipped.
                    UserType = ""

                    ' AuthNo is held as text. A value that does not parse, such as "" or "A1",
                    ' leaves UserType empty, and the user is skipped without any log entry.
                    If Integer.TryParse(UserInfo.AuthUserSetting.AuthNo, AuthNo) Then
                        Dim dev_user As DataObjectV71.Device.UserAuth.CUserInfo = Me.m_targetDevice.DeviceDataB01VLAN.Authentication.UserCollection.ItemByAuthNo(AuthNo)

                        If dev_user IsNot Nothing Then
                            ' Each user is converted from the device's type (GetAuthDataTypeVLAN), not from the user before.
                            DeviceAuthDataType = ConvertAuthDataType(GetAuthDataTypeVLAN(), dev_user.UserAuthData.AuthDataType)

                            ' Biometric maps to BiometricAuth, and every card kind listed,
                            ' including Multiple, maps to CardAuth. Any other type leaves UserType
                            ' empty, so no request is sent for that user.
                            Select Case DeviceAuthDataType
                                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                    UserType = "BiometricAuth"

                                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                                    UserType = "CardAuth"

                                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                    UserType = "CardAuth"

                                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                                    UserType = "CardAuth"

                                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                    UserType = "CardAuth"

                                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                    UserType = "CardAuth"

                                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                                    UserType = "CardAuth"

                                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                                    UserType = "CardAuth"

                                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                                    UserType = "CardAuth"

                                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                    UserType = "CardAuth"

                                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                                    UserType = "CardAuth"

                                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                                    UserType = "CardAuth"

                                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.TouchCardCac
                                    UserType = "CardAuth"

                                Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.TouchCardPiv
                                    UserType = "CardAuth"

                            End Select
                        End If

                    End If

                    ' Skipped users raise no status event, so the progress numbers jump in the
                    ' same way as in the counter clear.
                    If Not UserType.Equals("") Then

                        RaiseEvent NowExcutingStatus(LogMsg + (UserIndex + 1).ToString + LogMsgTail) '// MFP Only

                        ' DeviceAuthMethod comes from the device's copy of the user, while AuthNo
                        ' and AuthDataArea come from the caller's UserInfo.
                        reqBody = String.Format("<AppReqDeleteUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><AuthDataArea>{4}</AuthDataArea><NetworkType>{5}</NetworkType></AppReqDeleteUserAuthData>" _
                                              , Me.m_AuthKey _
                                              , Me.m_LockKey _
                                              , UserInfo.AuthUserSetting.AuthNo _
                                              , UserType _
                                              , UserInfo.UserAuthData.AuthDataArea _
                                              , "NW2")

                        myLogger.XmlLog("DeleteUserAuthDataVLAN_In", reqBody)
                        resBody = Me.m_Req.Request("AppReqDeleteUserAuthData", Timeout, RetryCount, reqBody)
                        myLogger.XmlLog("DeleteUserAuthDataVLAN_Out", resBody)

                        Me.m_Response = resBody

                        If IsAck(resBody, Me.m_MessageNamespace) Then
                            DeleteUserCount += 1
                            log("DeleteUserAuthData", True, UserInfo.AuthUserSetting.UserName)
                        Else
                            ' As in the public-user write, a fault reply that cannot be parsed
                            ' still leads to the logged False below.
                            Try
                                Me.m_Fault = GetFault(resBody, Me.m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            If Me.m_Fault IsNot Nothing Then
                                Dim FaultInfo As String = Me.m_Fault.detail.Result.ErrorDetails
                            End If
                            log("DeleteUserAuthData", False, UserInfo.AuthUserSetting.UserName)
                            Return False
                        End If

                    End If

                Next UserIndex

                ' Also returns True when every user was skipped and no request was sent.
                Return True

            Catch ex As Exception
                log("DeleteUserAuthData", False, "Exception")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the registered users in pages into DeviceDataB02VLAN's user collection via
        ''' SetUserList. A fault reply returns False, except in DeviceAndExtServer mode, where it
        ''' returns True.
        ''' </summary>
        Public Function GetUserAuthSettingVLAN() As Boolean

            If isSupportUserVLAN() = False Then
                Return True
            End If

            Dim resBody As String
            Dim reqBody As String

            Dim Timeout As Integer = 0
            Dim RetryCount As Integer = 1000

            Dim Result As Integer

            Dim Length As Integer = 100
            Dim Offset As Integer = 0
            Dim AllGet As Boolean = False

            Try
                ' The bound of 10 caps the read at 10 pages of Length entries, which is 1000 users
                ' with Length 100.
                For intCount As Integer = 1 To 10 '20091012

                    ' Start is (intCount-1)*Length+1+Offset. With Length 100 and Offset 0, this
                    ' gives 1, 101, 201 and so on up to 901. The request asks for the backup form
                    ' of the settings, with the BackUpPassword element sent as written.
                    reqBody = String.Format("<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserListCondition><UserType>User</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword></UserListCondition><NetworkType>{3}</NetworkType></AppReqGetUserAuthSetting>" _
                                            , Me.m_AuthKey _
                                            , ((intCount - 1) * (Length) + 1) + Offset _
                                            , Length _
                                            , "NW2")

                    myLogger.XmlLog("GetUserAuthSettingVLAN_In", reqBody)
                    resBody = Me.m_Req.Request("AppReqGetUserAuthSetting", Timeout, RetryCount, reqBody)
                    myLogger.XmlLog("GetUserAuthSettingVLAN_Out", resBody)

                    Me.m_Response = resBody

                    If IsAck(resBody, Me.m_MessageNamespace) Then
                        Result = SetUserList(resBody, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection)
                        log("GetUserAuthSetting", True)
                        ' AllGet stays False in this method, so the test reduces to Result <
                        ' Length. For example, if SetUserList returns 100, 100 and then 37, the
                        ' loop stops after the third request, while a full page always triggers
                        ' the next request.
                        If Not AllGet AndAlso Result < Length Then
                            Exit For '20091012 既に取得完了なら関係ない
                        End If
                    Else
                        Me.m_Fault = GetFault(resBody, Me.m_MessageNamespace)
                        GetOpenApiError()
                        log("GetUserAuthSetting", False)
                        ' In DeviceAndExtServer mode a refused page is logged but reported as
                        ' success. Pages already passed to SetUserList stay in the collection.
                        If "DeviceAndExtServer".Equals(Me.m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AuthType) Then
                            Return True
                        Else
                            Return False
                        End If
                    End If

                Next

                Return True
            Catch ex As Exception
                log("GetUserAuthSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads the single public user by asking for UserType Public with Start 1 and Length 1.
        ''' SetPublicUser then stores it into DeviceDataB02VLAN's AuthSetting.
        ''' </summary>
        Public Function GetPublicUserAuthSettingVLAN() As Boolean

            If isSupportPublicUserVLAN() = False Then
                Return True
            End If

            Dim resBody As String
            Dim reqBody As String

            Dim Timeout As Integer = 0
            Dim RetryCount As Integer = 1000

            Try
                reqBody = String.Format("<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserListCondition><UserType>Public</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>1</Start><Length>1</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword></UserListCondition><NetworkType>{1}</NetworkType></AppReqGetUserAuthSetting>" _
                                        , Me.m_AuthKey _
                                        , "NW2")

                myLogger.XmlLog("GetPublicUserAuthSettingVLAN_In", reqBody)
                resBody = Me.m_Req.Request("AppReqGetUserAuthSetting", Timeout, RetryCount, reqBody)
                myLogger.XmlLog("GetPublicUserAuthSettingVLAN_Out", resBody)

                Me.m_Response = resBody

                If IsAck(resBody, Me.m_MessageNamespace) Then
                    SetPublicUser(resBody, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting)
                    log("GetPublicUserAuthSetting", True)
                Else
                    Me.m_Fault = GetFault(resBody, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("GetPublicUserAuthSetting", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetPublicUserAuthSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads the per-user counters in the same paged way as the user list, and matches them to
        ''' entries of DeviceDataB02VLAN's user collection.
        ''' </summary>
        Public Function GetUserCounterVLAN() As Boolean

            If isSupportUserVLAN() = False Then
                Return True
            End If

            Dim resBody As String
            Dim reqBody As String

            Dim Timeout As Integer = 0
            Dim RetryCount As Integer = 1000

            Dim Result As Integer

            Dim Length As Integer = 100
            Dim Offset As Integer = 0
            Dim AllGet As Boolean = False

            ' Maps each AuthNo to its index in the collection as it stands when the call starts,
            ' so the user list should already be loaded. If an AuthNo appears twice, the later
            ' index overwrites the earlier one.
            Dim AuthNoIndexHashTable As New Hashtable
            For intIndex As Integer = 0 To Me.m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Count - 1
                AuthNoIndexHashTable.Item(Me.m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Item(intIndex).AuthUserSetting.AuthNo) = intIndex '20090729
            Next
            Try

                ' Uses the same paging as GetUserAuthSettingVLAN: starts 1, 101 and so on, with at
                ' most 10 requests.
                For intCount As Integer = 1 To 10 '20091012
                    reqBody = String.Format("<AppReqGetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserCounterListCondition><UserType>User</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></UserCounterListCondition><NetworkType>{3}</NetworkType></AppReqGetAuthCounter>" _
                                            , Me.m_AuthKey _
                                            , ((intCount - 1) * (Length) + 1) + Offset _
                                            , Length _
                                            , "NW2")

                    myLogger.XmlLog("GetUserCounterVLAN_In", reqBody)
                    resBody = Me.m_Req.Request("AppReqGetAuthCounter", Timeout, RetryCount, reqBody)
                    myLogger.XmlLog("GetUserCounterVLAN_Out", resBody)

                    Me.m_Response = resBody

                    If IsAck(resBody, Me.m_MessageNamespace) Then
                        Result = CMessageUtility.SetUserCounter(resBody, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, AuthNoIndexHashTable)
                        log("GetUserCounter", True)
                        ' Because AllGet stays False, the loop ends as soon as SetUserCounter
                        ' returns fewer than Length.
                        If AllGet OrElse Result < Length Then
                            Exit For '20091012 既に取得完了なら関係ない
                        End If
                    Else
                        Me.m_Fault = GetFault(resBody, Me.m_MessageNamespace)
                        GetOpenApiError()
                        ' Among these methods, only this failure path also records a specific
                        ' LastError code.
                        LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER

                        log("GetUserCounter", False)
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                log("GetUserCounter", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Downloads the biometric or card data for each user already in DeviceDataB02VLAN's
        ''' collection. Each download goes through a temporary attachment file, which is removed on
        ''' every path.
        ''' </summary>
        Public Function GetUserAuthDataVLAN() As Boolean

            If isSupportUserVLAN() = False Then
                Return True
            End If

            If isSupportAuthDeviceVLAN() = False Then
                Return True
            End If

            Dim AuthDataType As DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = Me.getCardTypeVLAN()

            Dim resBody As String
            Dim reqBody As String

            Dim Timeout As Integer = 0
            Dim RetryCount As Integer = 1000

            Dim UserInfo As DataObjectV71.Device.UserAuth.CUserInfo
            Dim UserType As String

            ' This holds the per-user temporary file path, which Request fills and SetAuthData
            ' reads.
            Dim AttachmentFileBak71 As String = ""

            Dim Attachment As Boolean = False

            Try
                '●全ユーザの認証情報取得
                For UserIndex As Integer = 0 To Me.m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Count - 1

                    UserInfo = Me.m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Item(UserIndex)
                    UserType = ""

                    ' Biometric data takes precedence: if both kinds are marked "Exist", only the
                    ' biometric data is requested. A user with neither kind marked is skipped.
                    If "Exist".Equals(UserInfo.AuthUserSetting.BiometricAuthData) Then
                        UserType = "BiometricAuth"
                    ElseIf "Exist".Equals(UserInfo.AuthUserSetting.CardAuthData) Then
                        UserType = "CardAuth"
                    End If

                    If Not UserType.Equals("") Then
                        Try
                            ' The file name combines AuthNo with a random number from m_rnd. For
                            ' example, AuthNo 12 with the value 834 gives
                            ' m_DataFolder\authtemp_12_834.bin.
                            AttachmentFileBak71 = String.Format(m_DataFolder & "\authtemp_{0}_{1}.bin", UserInfo.AuthUserSetting.AuthNo, m_rnd.Next())


                            ' Any file already at that path is removed first, so that stale data
                            ' cannot be read as this user's attachment.
                            If File.Exists(AttachmentFileBak71) Then
                                File.Delete(AttachmentFileBak71)
                            End If

                            reqBody = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod><NetworkType>{3}</NetworkType></AppReqGetUserAuthData>" _
                                                    , Me.m_AuthKey _
                                                    , UserInfo.AuthUserSetting.AuthNo _
                                                    , UserType _
                                                    , "NW2")

                            myLogger.XmlLog("GetUserAuthDataVLAN_In", reqBody)
                            ' This overload of Request also receives the attachment path and the
                            ' Attachment flag, so the binary part of the reply can be written to
                            ' the file.
                            resBody = Me.m_Req.Request("AppReqGetUserAuthData", Timeout, RetryCount, reqBody, AttachmentFileBak71, Attachment)
                            myLogger.XmlLog("GetUserAuthDataVLAN_Out", resBody)

                            Me.m_Response = resBody

                            ' The attachment path is logged so the downloaded file can be traced
                            ' for each user.
                            myLogger.log(AttachmentFileBak71, "GetUserAuthData_AttachmentFile", "") '//20110207

                            If IsAck(resBody, Me.m_MessageNamespace) Then
                                log("GetUserAuthData", True, UserInfo.AuthUserSetting.AuthNo)
                                ' UserInfo is the entry in DeviceDataB02VLAN's collection, so
                                ' SetAuthData stores the data from the reply and the file directly
                                ' there. The success log records the AuthNo rather than the user
                                ' name.
                                SetAuthData(resBody, Me.m_MessageNamespace, AttachmentFileBak71, UserInfo)
                            Else
                                Me.m_Fault = GetFault(resBody, Me.m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False)
                                Return False
                            End If
                        Catch ex As Exception
                            ' A failure for one user ends the whole read. The Finally block below
                            ' still runs before the method returns.
                            log("GetUserAuthData", False)
                            Return False
                        Finally
                            ' Runs on success, on a refused reply and on an exception, so no
                            ' temporary file is left behind after this user.
                            If File.Exists(AttachmentFileBak71) Then
                                File.Delete(AttachmentFileBak71)
                            End If
                        End Try
                    End If
                Next UserIndex

                ' Also returns True when no user had any biometric or card data to fetch.
                Return True

            Catch ex As Exception
                log("GetUserAuthData", False)
                Return False
            End Try
        End Function

#End Region

    End Class
End Namespace
