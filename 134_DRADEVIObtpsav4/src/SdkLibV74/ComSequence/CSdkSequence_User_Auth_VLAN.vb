' Builds and sends the NW2-network variants of the user-authentication requests through m_Req, and
' records each outcome in m_Response, m_Fault and the log. The write side sends the public user
' and deletes users, their counters or their stored auth data one user at a time, stopping at the
' first fault. The read side pages users and counters a hundred at a time into DeviceDataB02VLAN,
' then fetches each user's biometric or card data through a temporary file. Most methods return
' True early when the device lacks the matching VLAN feature, and all of them turn exceptions into
' False. GetUserCounterVLAN and GetUserAuthDataVLAN walk the user list that GetUserAuthSettingVLAN
' fills, so they depend on it running first.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.OpenAPISDK.BaseLayer.SimpleClient


Namespace SdkLibV74.ComSequence
Partial Public MustInherit Class CSdkSequence


#Region " Variable Definition "


    '-- Event

#End Region

    ''' <summary>
    ''' Sends the public user held in DeviceDataVLAN to the device as an AppReqSetUserAuthSetting
    ''' request. It returns True on an Ack or when the public user is off, and False on a fault
    ''' reply or any exception.
    ''' </summary>
    Public Function WritePublicUserVLAN() As Boolean

        ' The public user is written only when the VLAN auth setting has it on. Otherwise there is
        ' nothing to send, and the caller's sequence goes on as if the step succeeded.
        If Not isPublicOnVLAN(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting) Then
            Return True
        End If

        Dim xmlRet As String
        Dim strReq As String

        Dim flg_return As Boolean

        Dim opeNo As Integer = 0
        Dim timeoutMsec As Integer = 1000
        Dim bCreatAuto As Boolean = False
        Dim bCreatOverwrite As Boolean = True

        Try
            Dim userinfo As New DataObjectV74.Device.UserAuth.CUserInfo
            ' The message is built from a copy of PublicUserSetting, so building it cannot change
            ' the setting held on m_targetDevice.
            userinfo.AuthUserSetting = m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.PublicUserSetting.Copy

            ' The last argument comes from IsDeletePassword on the current AuthMode, whereas the
            ' overload below always passes True. The two overloads can therefore produce different
            ' password content for the same user.
            Dim authSettingMsg As String = CMessageUtility.GetAuthUserSettingMessageVLAN(userinfo.AuthUserSetting, Me.m_MessageNamespace, False, IsDeletePassword(m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting.AuthMode))
            ' Boolean.ToString gives "False" and "True", so ToLower turns them into the lowercase
            ' "false" and "true" the XML expects. With the values above the request carries
            ' Auto=false and OverWrite=true.
            strReq = "<AppReqSetUserAuthSetting>" _
            + String.Format("<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>", Me.m_AuthKey) _
                                + String.Format("<CreateCondition><Auto>{0}</Auto><OverWrite>{1}</OverWrite></CreateCondition>", bCreatAuto.ToString.ToLower, bCreatOverwrite.ToString.ToLower) _
            + String.Format("<LockKey>{0}</LockKey>", Me.m_LockKey) _
                + authSettingMsg _
                + String.Format("<NetworkType>{0}</NetworkType>", "NW2") _
            + "</AppReqSetUserAuthSetting>"
            'LockKeyの長さはNotNullにより担保(空は不可)

            myLogger.XmlLog("WritePublicUserVLAN_In", strReq)

            ' Operation number 0 and a 1000 ms timeout are passed to m_Req.Request, which returns
            ' the reply XML as a string.
            xmlRet = m_Req.Request("AppReqSetUserAuthSetting", opeNo, timeoutMsec, strReq)

            myLogger.XmlLog("WritePublicUserVLAN_Out", xmlRet)

            ' return値をメンバへコピー
            m_Response = xmlRet

            ' return値の判別
            If CMessageUtility.IsAck(xmlRet, Me.m_MessageNamespace) Then
                log("RegistPublicUserSetting", True)
            Else
                ' GetFault throws on a reply that is not a Fault. That exception is swallowed
                ' here, so such a reply still reaches the failure log and returns False instead of
                ' going to the outer Catch.
                Try
                    ' Faultの場合、Fault情報を格納する
                    m_Fault = CMessageUtility.GetFault(xmlRet, Me.m_MessageNamespace)

                    GetOpenApiError()

                Catch ex As Exception
                    'Faultでないレスポンスの場合、例外が発生する
                End Try

                If m_Fault IsNot Nothing Then
                    Dim faultDetails As String = m_Fault.detail.Result.ErrorDetails
                End If

                ' A non-Ack reply always ends in False, whether or not fault details could be
                ' read.
                log("RegistPublicUserSetting", False)
                flg_return = False
                Return flg_return
            End If

            '-- 終了処理
            flg_return = True
        Catch ex As System.Exception
            ' Any exception, including one from building the request or from the transport, is
            ' logged as a failed registration and reported as False.
            log("RegistPublicUserSetting", False)
            flg_return = False
        End Try
        Return flg_return

    End Function

    ''' <summary>
    ''' Sends the given public user instead of the one stored on the device. If _publicUserInfo is
    ''' Nothing, the Copy call throws and the method returns False through the Catch.
    ''' </summary>
    Public Function WritePublicUserVLAN(ByVal _publicUserInfo As CUserInfo) As Boolean
        ' This gate checks only that the device supports a VLAN public user. Unlike the overload
        ' above, it does not check whether the public user is switched on in the auth setting.
        If Not isSupportPublicUserVLAN() Then
            Return True
        End If

        Dim xmlRet As String
        Dim strReq As String

        Dim flg_return As Boolean

        Dim opeNo As Integer = 0
        Dim timeoutMsec As Integer = 1000
        Dim bCreatAuto As Boolean = False
        Dim bCreatOverwrite As Boolean = True

        Try
            Dim userinfo As New DataObjectV74.Device.UserAuth.CUserInfo
            'パスワードの暗号化は不要
            userinfo = _publicUserInfo.Copy
            ' True is always passed as the last argument here, instead of the AuthMode-based value
            ' used by the parameterless overload.
            Dim authSettingMsg As String = CMessageUtility.GetAuthUserSettingMessageVLAN(userinfo.AuthUserSetting, Me.m_MessageNamespace, False, True)
            strReq = "<AppReqSetUserAuthSetting>" _
            + String.Format("<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>", Me.m_AuthKey) _
                                + String.Format("<CreateCondition><Auto>{0}</Auto><OverWrite>{1}</OverWrite></CreateCondition>", bCreatAuto.ToString.ToLower, bCreatOverwrite.ToString.ToLower) _
            + String.Format("<LockKey>{0}</LockKey>", Me.m_LockKey) _
                + authSettingMsg _
                + String.Format("<NetworkType>{0}</NetworkType>", "NW2") _
            + "</AppReqSetUserAuthSetting>"
            'LockKeyの長さはNotNullにより担保(空は不可)

            myLogger.XmlLog("WritePublicUser_with_UserInfoVLAN_In", strReq)

            ' Same request name, operation number and timeout as the other overload, so the device
            ' treats both the same way. Only the log tags differ.
            xmlRet = m_Req.Request("AppReqSetUserAuthSetting", opeNo, timeoutMsec, strReq)

            myLogger.XmlLog("WritePublicUser_with_UserInfoVLAN_Out", xmlRet)

            ' return値をメンバへコピー
            m_Response = xmlRet

            ' return値の判別
            If CMessageUtility.IsAck(xmlRet, Me.m_MessageNamespace) Then
                log("RegistPublicUserSetting", True)
            Else
                Try
                    ' Faultの場合、Fault情報を格納する
                    m_Fault = CMessageUtility.GetFault(xmlRet, Me.m_MessageNamespace)

                    GetOpenApiError()

                Catch ex As Exception
                    'Faultでないレスポンスの場合、例外が発生する
                End Try

                If m_Fault IsNot Nothing Then
                    Dim faultDetails As String = m_Fault.detail.Result.ErrorDetails
                End If

                log("RegistPublicUserSetting", False)
                flg_return = False
                Return flg_return
            End If

            '-- 終了処理
            flg_return = True
        Catch ex As System.Exception
            log("RegistPublicUserSetting", False)
            flg_return = False
        End Try
        Return flg_return

    End Function

    ''' <summary>
    ''' Deletes each listed user's auth setting on the device, one request per user. The first
    ''' non-Ack reply ends the loop with False, and users deleted before it stay deleted.
    ''' </summary>
    Public Function DeleteUserAuthSettingVLAN(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
        If Not isSupportUserVLAN() Then
            Return True
        End If

        ' An empty or missing list counts as success, so callers can pass whatever they collected
        ' without checking it first.
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        Dim xmlRet As String
        Dim strReq As String

        Dim opeNo As Integer = 0
        Dim timeoutMsec As Integer = 1000

        Dim userinfo As CUserInfo
        Dim successCount As Integer = 0
        Dim message As String = CResourceUtility.GetResourceMessage("DeleteUserAuthSettingMsg")
        ' Holds the total for the progress text. For the third of five users, the event gets the
        ' resource message followed by "3/5".
        Dim total As String = "/" & _UserInfoCollection.Count

        Try
            For i As Integer = 0 To _UserInfoCollection.Count - 1
                userinfo = _UserInfoCollection.Item(i)
                RaiseEvent NowExcutingStatus(message & CStr((i + 1)) & total)
                ' AllItem=false limits the delete to the single AuthNo. The user's BoxOperation
                ' value is passed along unchanged.
                strReq = "<AppReqDeleteUserAuthSetting>" _
                    + String.Format("<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>", Me.m_AuthKey) _
                    + String.Format("<LockKey>{0}</LockKey>", Me.m_LockKey) _
                    + "<AllItem>false</AllItem>" _
                    + String.Format("<AuthNo>{0}</AuthNo>", userinfo.AuthUserSetting.AuthNo) _
                    + String.Format("<BoxOperation>{0}</BoxOperation>", userinfo.AuthUserSetting.BoxOperation) _
                    + String.Format("<NetworkType>{0}</NetworkType>", "NW2") _
                    + "</AppReqDeleteUserAuthSetting>"

                myLogger.XmlLog("DeleteUserAuthSettingVLAN_In", strReq)

                xmlRet = m_Req.Request("AppReqDeleteUserAuthSetting", opeNo, timeoutMsec, strReq)

                myLogger.XmlLog("DeleteUserAuthSettingVLAN_Out", xmlRet)

                ' return値をメンバへコピー
                m_Response = xmlRet

                ' return値の判別
                If CMessageUtility.IsAck(xmlRet, Me.m_MessageNamespace) Then
                    successCount += 1
                    log("DeleteUser", True, userinfo.AuthUserSetting.UserName)
                Else
                    ' Faultの場合、Fault情報を格納する
                    m_Fault = CMessageUtility.GetFault(xmlRet, Me.m_MessageNamespace)

                    GetOpenApiError()

                    log("DeleteUser", False, userinfo.AuthUserSetting.UserName)
                    Return False
                End If
            Next
            Return True
        Catch ex As System.Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clears the auth counters of the users marked IsExecuteCounterClear, one request per user. It
    ''' stops with False at the first non-Ack reply.
    ''' </summary>
    Public Function ClearUserCounterVLAN(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        Dim xmlRet As String
        Dim strReq As String

        Dim opeNo As Integer = 0
        Dim timeoutMsec As Integer = 1000

        Dim userinfo As DataObjectV74.Device.UserAuth.CUserInfo
        Dim successCount As Integer = 0
        Dim message As String = CResourceUtility.GetResourceMessage("ClearAuthCounterMsg")
        Dim total As String = "/" & _UserInfoCollection.Count

        Try
            For i As Integer = 0 To _UserInfoCollection.Count - 1
                ' Unmarked users are skipped without a request. The progress number still uses the
                ' position in the whole list, so the shown counts can jump, for example 1/5 then
                ' 4/5.
                If Not _UserInfoCollection.Item(i).IsExecuteCounterClear Then
                    Continue For
                End If
                userinfo = _UserInfoCollection.Item(i)
                RaiseEvent NowExcutingStatus(message & CStr((i + 1)) & total)
                strReq = "<AppReqClearAuthCounter>" _
                    + String.Format("<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>", Me.m_AuthKey) _
                    + "<UserType>User</UserType>" _
                    + String.Format("<LockKey>{0}</LockKey>", m_LockKey) _
                    + "<AllItem>false</AllItem>" _
                    + String.Format("<AuthNo>{0}</AuthNo>", userinfo.AuthUserSetting.AuthNo) _
                    + String.Format("<NetworkType>{0}</NetworkType>", "NW2") _
                    + "</AppReqClearAuthCounter>"
                'LockKeyの長さはNotNullにより担保(空は不可)

                myLogger.XmlLog("ClearUserCounterVLAN_In", strReq)

                xmlRet = m_Req.Request("AppReqClearAuthCounter", opeNo, timeoutMsec, strReq)

                myLogger.XmlLog("ClearUserCounterVLAN_Out", xmlRet)


                ' return値をメンバへコピー
                m_Response = xmlRet

                ' return値の判別
                If CMessageUtility.IsAck(xmlRet, Me.m_MessageNamespace) Then
                    successCount += 1
                    ' Logs the success under the user's name, read from the collection entry at
                    ' the same index as userinfo.
                    log("ClearUserCounter", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                Else
                    ' Faultの場合、Fault情報を格納する
                    m_Fault = CMessageUtility.GetFault(xmlRet, Me.m_MessageNamespace)

                    GetOpenApiError()

                    log("ClearUserCounter", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                    Return False
                End If
            Next
            Return True
        Catch ex As System.Exception
            ' The exception path logs "Exception" in place of a user name, because the failing
            ' user is not known here.
            log("ClearUserCounter", False, "Exception")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes the stored biometric or card data of each listed user. The method of each user is
    ''' looked up on the device's copy, found by AuthNo in DeviceDataB01VLAN. It returns False at
    ''' the first non-Ack reply or exception.
    ''' </summary>
    Public Function DeleteUserAuthDataVLAN(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
        If Not isSupportUserVLAN() Then
            Return True
        End If

        If Not isSupportAuthDeviceVLAN() Then
            Return True
        End If

        ' This first value is replaced for every user inside the loop before it is read.
        Dim device_auth_type As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataTypeVLAN()
        Dim xmlRet As String
        Dim strReq As String

        Dim opeNo As Integer = 0
        Dim timeoutMsec As Integer = 1000

        Dim userinfo As CUserInfo
        Dim successCount As Integer = 0
        Dim message As String = CResourceUtility.GetResourceMessage("DeleteUserAuthDataMsg")
        Dim total As String = "/" & _UserInfoCollection.Count

        '' AuthNoの取り方を変更

        Dim board_userinfo As CUserInfo
        Dim _authNo As Integer = 0

        Dim userType As String

        Try
            For i As Integer = 0 To _UserInfoCollection.Count - 1
                userinfo = _UserInfoCollection.Item(i)

                userType = ""

                ' A user is skipped silently when its AuthNo is not an integer or when no user
                ' with that AuthNo exists in DeviceDataB01VLAN. Skipped users send no request and
                ' do not fail the method.
                If Integer.TryParse(userinfo.AuthUserSetting.AuthNo, _authNo) Then

                    board_userinfo = m_targetDevice.DeviceDataB01VLAN.Authentication.UserCollection.ItemByAuthNo(_authNo)

                    If board_userinfo Is Nothing Then
                        Continue For
                    End If
                Else
                    Continue For
                End If

                ' Each user is converted from the device's type (GetAuthDataTypeVLAN), not from the user before.
                device_auth_type = ConvertAuthDataType(GetAuthDataTypeVLAN(), board_userinfo.UserAuthData.AuthDataType)

                ' VB runs only the first Case that matches. Biometric maps to "BiometricAuth";
                ' ExtraCardType, Felica, Hid and HidIClass map to "CardAuth". Any other type
                ' leaves userType empty.
                Select Case device_auth_type
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        userType = "BiometricAuth"

                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        userType = "CardAuth"

                    Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        userType = "CardAuth"

                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        userType = "CardAuth"

                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        userType = "CardAuth"

                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        userType = "CardAuth"

                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        userType = "CardAuth"

                    Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        userType = "CardAuth"

                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        userType = "CardAuth"

                    Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        userType = "CardAuth"

                    Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                        userType = "CardAuth"

                    Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        userType = "CardAuth"

                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        userType = "CardAuth"

                    Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        userType = "CardAuth"
                End Select

                ' An empty userType means the user has no supported device auth method, so no
                ' delete request is sent for that user.
                If Not userType.Equals("") Then
                    RaiseEvent NowExcutingStatus(message & CStr((i + 1)) & total)
                    ' The method name comes from the device-side lookup, but AuthNo and
                    ' AuthDataArea come from the caller's user entry.
                    strReq = "<AppReqDeleteUserAuthData>" _
                + String.Format("<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>", Me.m_AuthKey) _
                    + String.Format("<LockKey>{0}</LockKey>", Me.m_LockKey) _
                    + String.Format("<AuthNo>{0}</AuthNo>", userinfo.AuthUserSetting.AuthNo) _
                    + String.Format("<DeviceAuthMethod>{0}</DeviceAuthMethod>", userType) _
                    + String.Format("<AuthDataArea>{0}</AuthDataArea>", userinfo.UserAuthData.AuthDataArea) _
                    + String.Format("<NetworkType>{0}</NetworkType>", "NW2") _
                    + "</AppReqDeleteUserAuthData>"

                    myLogger.XmlLog("DeleteUserAuthDataVLAN_In", strReq)

                    xmlRet = m_Req.Request("AppReqDeleteUserAuthData", opeNo, timeoutMsec, strReq)

                    myLogger.XmlLog("DeleteUserAuthDataVLAN_Out", xmlRet)

                    ' return値をメンバへコピー
                    m_Response = xmlRet

                    ' return値の判別
                    If CMessageUtility.IsAck(xmlRet, Me.m_MessageNamespace) Then
                        successCount += 1
                        log("DeleteUserAuthData", True, userinfo.AuthUserSetting.UserName)
                    Else
                        Try
                            ' Faultの場合、Fault情報を格納する
                            m_Fault = CMessageUtility.GetFault(xmlRet, Me.m_MessageNamespace)

                            GetOpenApiError()

                        Catch ex As Exception
                            'Faultでないレスポンスの場合、例外が発生する
                        End Try

                        If m_Fault IsNot Nothing Then
                            Dim faultDetails As String = m_Fault.detail.Result.ErrorDetails
                        End If

                        ' Logs the failure under the user's name before returning False, so
                        ' earlier deletions in this call have already been applied.
                        log("DeleteUserAuthData", False, userinfo.AuthUserSetting.UserName)
                        Return False
                    End If
                End If

            Next
            Return True
        Catch ex As System.Exception
            log("DeleteUserAuthData", False, "Exception")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the device's user list page by page into the UserCollection of DeviceDataB02VLAN.
    ''' Later VLAN reads iterate that collection.
    ''' </summary>
    Public Function GetUserAuthSettingVLAN() As Boolean
        If Not isSupportUserVLAN() Then
            'サポートされていない場合は常にTrue
            Return True
        End If

        Dim xmlRet As String
        Dim strReq As String

        Dim opeNo As Integer = 0
        Dim timeoutMsec As Integer = 1000

        ' Page size. Each request asks for 100 entries starting at (i - 1) * 100 + 1 + offset,
        ' which gives 1, 101, 201 and so on. Ten pages cap the read at 1000 users.
        Dim increment As Integer = 100
        Dim offset As Integer = 0
        Dim readcount As Integer
        Dim continueflg As Boolean = False

        Try
            For i As Integer = 1 To 10
                ' Each page request sets UserType User and asks for backup data, with BackUp true
                ' and a fixed BackUpPassword value.
                strReq = "<AppReqGetUserAuthSetting>" _
                    + String.Format("<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>", Me.m_AuthKey) _
                    + "<UserListCondition>" _
                    + "<UserType>User</UserType>" _
                    + "<ObtainCondition>" _
                    + "<Type>OffsetList</Type>" _
                    + String.Format("<OffsetRange><Start>{0}</Start><Length>{1}</Length></OffsetRange>", (i - 1) * increment + 1 + offset, increment) _
                    + "</ObtainCondition>" _
                    + "<BackUp>true</BackUp>" _
                    + "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" _
                    + "</UserListCondition>" _
                    + String.Format("<NetworkType>{0}</NetworkType>", "NW2") _
                    + "</AppReqGetUserAuthSetting>"

                myLogger.XmlLog("GetUserAuthSettingVLAN_In", strReq)

                xmlRet = m_Req.Request("AppReqGetUserAuthSetting", opeNo, timeoutMsec, strReq)

                myLogger.XmlLog("GetUserAuthSettingVLAN_Out", xmlRet)

                ' return値をメンバへコピー
                m_Response = xmlRet

                ' return値の判別
                If CMessageUtility.IsAck(xmlRet, Me.m_MessageNamespace) Then
                    ' SetUserList adds the parsed users to the collection and returns how many it
                    ' read from this page.
                    readcount = CMessageUtility.SetUserList(xmlRet, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection)
                    log("GetUserAuthSetting", True)
                    ' With continueflg False, a page of fewer than 100 users is taken as the last
                    ' page. For example, 250 users give pages of 100, 100 and 50, and the loop
                    ' ends after the third. A full final page triggers one more request.
                    If Not continueflg AndAlso readcount < increment Then Exit For
                Else
                    ' Faultの場合、Fault情報を格納する
                    m_Fault = CMessageUtility.GetFault(xmlRet, Me.m_MessageNamespace)

                    GetOpenApiError()

                    log("GetUserAuthSetting", False)
                    ' A fault is tolerated when the B02 auth mode is "DeviceAndExtServer": the
                    ' method returns True, and the users read so far stay in the collection.
                    If "DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting.AuthMode.AuthType) Then
                        Return True
                    Else
                        Return False
                    End If
                End If

            Next
            Return True
        Catch ex As System.Exception
            log("GetUserAuthSetting", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the single public user (Start 1, Length 1) into the AuthSetting of DeviceDataB02VLAN.
    ''' It returns True when the device does not support a VLAN public user.
    ''' </summary>
    Public Function GetPublicUserAuthSettingVLAN() As Boolean
        If Not isSupportPublicUserVLAN() Then
            'サポートされていない場合は常にTrue
            Return True
        End If

        Dim xmlRet As String
        Dim strReq As String

        Dim opeNo As Integer = 0
        Dim timeoutMsec As Integer = 1000

        Try
            strReq = "<AppReqGetUserAuthSetting>" _
                + String.Format("<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>", Me.m_AuthKey) _
                + "<UserListCondition>" _
                + "<UserType>Public</UserType>" _
                + "<ObtainCondition>" _
                + "<Type>OffsetList</Type>" _
                + "<OffsetRange><Start>1</Start><Length>1</Length></OffsetRange>" _
                + "</ObtainCondition>" _
                + "<BackUp>true</BackUp>" _
                + "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" _
                + "</UserListCondition>" _
                + String.Format("<NetworkType>{0}</NetworkType>", "NW2") _
            + "</AppReqGetUserAuthSetting>"

            myLogger.XmlLog("GetPublicUserAuthSettingVLAN_In", strReq)

            xmlRet = m_Req.Request("AppReqGetUserAuthSetting", opeNo, timeoutMsec, strReq)

            myLogger.XmlLog("GetPublicUserAuthSettingVLAN_Out", xmlRet)

            ' return値をメンバへコピー
            m_Response = xmlRet

            ' return値の判別
            If CMessageUtility.IsAck(xmlRet, Me.m_MessageNamespace) Then
                ' On an Ack, SetPublicUser writes the parsed public user into the B02 auth
                ' setting.
                CMessageUtility.SetPublicUser(xmlRet, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02VLAN.Authentication.AuthSetting)
                log("GetPublicUserAuthSetting", True)
            Else
                ' Faultの場合、Fault情報を格納する
                m_Fault = CMessageUtility.GetFault(xmlRet, Me.m_MessageNamespace)

                GetOpenApiError()

                log("GetPublicUserAuthSetting", False)
                Return False
            End If
            Return True
        Catch ex As System.Exception
            log("GetPublicUserAuthSetting", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reads per-user auth counters page by page and attaches them to the users already held in the
    ''' UserCollection of DeviceDataB02VLAN.
    ''' </summary>
    Public Function GetUserCounterVLAN() As Boolean
        If Not isSupportUserVLAN() Then
            'サポートされていない場合は常にTrue
            Return True
        End If

        Dim xmlRet As String
        Dim strReq As String

        Dim opeNo As Integer = 0
        Dim timeoutMsec As Integer = 1000

        Dim increment As Integer = 100
        ' Maps each AuthNo, as a string, to its index in the collection, so SetUserCounter can
        ' find the user each counter belongs to. If two users share an AuthNo, the later index
        ' overwrites the earlier one.
        Dim hash As New System.Collections.Hashtable
        Dim offset As Integer = 0
        Dim readcount As Integer
        Dim continueflg As Boolean = False

        Try
            For tmpindex As Integer = 0 To m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Count - 1
                hash(CStr(m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Item(tmpindex).AuthUserSetting.AuthNo)) = tmpindex
            Next

            ' Uses the same paging as GetUserAuthSettingVLAN: ten pages of 100 starting at 1, 101,
            ' 201 and so on, ending at the first short page.
            For i As Integer = 1 To 10
                strReq = "<AppReqGetAuthCounter>" _
                    + String.Format("<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>", Me.m_AuthKey) _
                    + "<UserCounterListCondition>" _
                    + "<UserType>User</UserType>" _
                    + "<ObtainCondition>" _
                    + "<Type>OffsetList</Type>" _
                    + String.Format("<OffsetRange><Start>{0}</Start><Length>{1}</Length></OffsetRange>", (i - 1) * increment + 1 + offset, increment) _
                    + "</ObtainCondition>" _
                    + "</UserCounterListCondition>" _
                    + String.Format("<NetworkType>{0}</NetworkType>", "NW2") _
                    + "</AppReqGetAuthCounter>"
                myLogger.XmlLog("GetUserCounterVLAN_In", strReq)

                xmlRet = m_Req.Request("AppReqGetAuthCounter", opeNo, timeoutMsec, strReq)

                myLogger.XmlLog("GetUserCounterVLAN_Out", xmlRet)

                ' return値をメンバへコピー
                m_Response = xmlRet

                ' return値の判別
                If CMessageUtility.IsAck(xmlRet, Me.m_MessageNamespace) Then
                    readcount = CMessageUtility.SetUserCounter(xmlRet, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection, hash)
                    log("GetUserCounter", True)
                    If Not continueflg AndAlso readcount < increment Then Exit For
                Else
                    ' Faultの場合、Fault情報を格納する
                    m_Fault = CMessageUtility.GetFault(xmlRet, Me.m_MessageNamespace)

                    GetOpenApiError()

                    ' Only this reader sets LastError on a fault. It marks a counter read failure
                    ' before returning False.
                    Me.LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                    log("GetUserCounter", False)
                    Return False
                End If

            Next
            Return True
        Catch ex As System.Exception
            log("GetUserCounter", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' For every user in the B02 collection with biometric or card data, downloads that data
    ''' through a per-user temporary file and stores it on the user. The first fault or exception
    ''' ends the method with False.
    ''' </summary>
    Public Function GetUserAuthDataVLAN() As Boolean
        If Not isSupportUserVLAN() Then
            'サポートされていない場合は常にTrue
            Return True
        End If

        If Not isSupportAuthDeviceVLAN() Then
            'サポートされていない場合は常にTrue
            Return True
        End If

        ' Runs before the loop so the card type is set when the per-user data is read.
        getCardTypeVLAN()

        Dim xmlRet As String
        Dim strReq As String

        Dim opeNo As Integer = 0
        Dim timeoutMsec As Integer = 1000

        Dim userinfo As CUserInfo
        Dim userType As String
        Dim tmpfile As String = ""

        Dim openFileFlg As Boolean = False

        Try
            For i As Integer = 0 To m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Count - 1
                userinfo = m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Item(i)

                userType = ""
                ' Biometric data takes precedence: a user with both kinds is fetched only as
                ' BiometricAuth. A user with neither is skipped.
                If "Exist".Equals(userinfo.AuthUserSetting.BiometricAuthData) Then
                    userType = "BiometricAuth"
                ElseIf "Exist".Equals(userinfo.AuthUserSetting.CardAuthData) Then
                    userType = "CardAuth"
                End If

                If Not userType.Equals("") Then

                    ' An exception for one user or a fault reply ends the method with False. In
                    ' every case Finally removes this user's temporary file.
                    Try
                        '' 一時ファイルの名称を変更、ユーザー単位で一時ファイルを作成
                        tmpfile = String.Format(m_DataFolder & "\authtemp_{0}_{1}.bin", userinfo.AuthUserSetting.AuthNo, m_rnd.Next())

                        '-- データファイル削除
                        If IO.File.Exists(tmpfile) Then
                            ' A stale file with the same name is removed first, so the reply data
                            ' is not mixed with old content.
                            IO.File.Delete(tmpfile)
                        End If

                        strReq = "<AppReqGetUserAuthData>" _
                            + String.Format("<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>", Me.m_AuthKey) _
                            + String.Format("<AuthNo>{0}</AuthNo>", userinfo.AuthUserSetting.AuthNo) _
                            + String.Format("<DeviceAuthMethod>{0}</DeviceAuthMethod>", userType) _
                            + String.Format("<NetworkType>{0}</NetworkType>", "NW2") _
                            + "</AppReqGetUserAuthData>"

                        myLogger.XmlLog("GetUserAuthDataVLAN_In", strReq)

                        ' This Request overload also takes the temporary file path, and the
                        ' reply's attachment is read from that file afterwards.
                        xmlRet = m_Req.Request("AppReqGetUserAuthData", opeNo, timeoutMsec, strReq, tmpfile, openFileFlg)

                        myLogger.XmlLog("GetUserAuthDataVLAN_Out", xmlRet)

                        ' return値をメンバへコピー
                        m_Response = xmlRet

                        myLogger.log(tmpfile, "GetUserAuthData_AttachmentFile", "")

                        ' return値の判別
                        If CMessageUtility.IsAck(xmlRet, Me.m_MessageNamespace) Then
                            log("GetUserAuthData", True, userinfo.AuthUserSetting.AuthNo)
                            ' SetAuthData reads the downloaded file and stores the data on the
                            ' user entry from the collection.
                            CMessageUtility.SetAuthData(xmlRet, Me.m_MessageNamespace, tmpfile, userinfo)
                        Else
                            ' Faultの場合、Fault情報を格納する
                            m_Fault = CMessageUtility.GetFault(xmlRet, Me.m_MessageNamespace)

                            GetOpenApiError()

                            log("GetUserAuthData", False)
                            Return False
                        End If

                    Catch ex As System.Exception
                        log("GetUserAuthData", False)
                        Return False
                    Finally
                        ' Runs on success, on the early False returns and on exceptions, so no
                        ' temporary file is left in m_DataFolder for a user that was fetched.
                        If IO.File.Exists(tmpfile) Then
                            IO.File.Delete(tmpfile)
                        End If
                    End Try

                End If

            Next
            Return True
        Catch ex As System.Exception
            log("GetUserAuthData", False)
            Return False
        End Try
    End Function


End Class
End Namespace
