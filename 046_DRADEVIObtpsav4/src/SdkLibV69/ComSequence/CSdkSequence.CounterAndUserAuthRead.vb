' Reads and writes user and track authentication data on the target device by sending XML requests
' through m_Req.Request and loading the acknowledged replies into
' m_targetDevice.DeviceDataB02.Authentication through CMessageUtility. The read methods page
' through results ten times at most, asking for 100 entries per page and stopping at the first
' short page. Every request is logged through MaskRequestForLog first, each raw response is stored
' in m_Response, and a negative reply stores m_Fault before GetOpenApiError is called.
' GetUserCounter and GetTrackCounter build their lookup tables from the users or tracks already
' held in the device data, so the lookup covers only entries loaded before the call. The select
' methods choose between the package request and the per-user read based on m_SupportApiList.
Imports System.Collections.Specialized
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV69

Namespace SdkLibV69.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "member"

#End Region

#Region "common methods"

        ''' <summary>
        ''' check support track.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportTrack() As Boolean
            ' Tracks count as supported only when the track type is not "None" and a simple
            ' authentication mode is set. TrackType must not be Nothing, because Equals is called
            ' on it, and the comparison is case-sensitive.
            Dim tmpTrackType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            If (tmpTrackType.Equals("None")) Then
                Return False
            End If
            ' This is checked second, so a track type of "None" returns False whatever the simple
            ' mode is.
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = Device.UserAuth.CAuthSetting.EAuthModeSimple.None Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' check tracktypePasswordOnly.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isTrackTypePasswordOnly() As Boolean
            ' Only an exact, case-sensitive "Password" gives True. Any other value, including
            ' "None", gives False.
            Dim tmpTrackType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            If (tmpTrackType.Equals("Password")) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' hide the keys of a request message before it is logged.
        ''' </summary>
        Private Function MaskRequestForLog(ByVal message As String) As String
            ' Nothing or an empty message is returned unchanged, so the Replace calls below never
            ' run on it.
            If String.IsNullOrEmpty(message) Then
                Return message
            End If
            Dim masked As String = message
            ' Only the complete element is replaced. For example, with m_AuthKey "abc",
            ' "<AuthKey>abc</AuthKey>" becomes "<AuthKey>****</AuthKey>". The key is skipped when
            ' it is Nothing or empty, so an empty element is never rewritten.
            If Not String.IsNullOrEmpty(m_AuthKey) Then
                masked = masked.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>****</AuthKey>")
            End If
            ' The lock key is masked the same way, and only in requests whose XML contains the
            ' exact "<LockKey>value</LockKey>" text.
            If Not String.IsNullOrEmpty(m_LockKey) Then
                masked = masked.Replace("<LockKey>" & m_LockKey & "</LockKey>", "<LockKey>****</LockKey>")
            End If
            Return masked
        End Function
#End Region


#Region "getUserAuthSetting"
        ''' <summary>
        ''' Get userauth setting.
        ''' </summary>
        ''' <returns>flag</returns>
        ''' <remarks>
        ''' check target deice support Function.
        ''' send "AppReqGetUserAuthSetting"
        ''' response invoke convert function.
        ''' </remarks>
        Public Function GetUserAuthSetting() As Boolean
            ' A device without user support is reported as success, so a caller that runs several
            ' steps in a row sees no failure from this one.
            If Not isSupportUser() Then
                Return True
            End If
            Dim ret As Boolean
            Const INIT_OFFSET As Integer = 0
            Const SEND_COUNT As Integer = 1000
            Dim SEND_LENGTH As Integer = 100
            Dim receiveCount As Integer
            Dim sendOffset As Integer = 0
            Dim startOffset As Integer = 0
            Dim totalUnmarge As Boolean = False

            Try
                ' Paging: Start is (i - 1) * 100 + 1 + startOffset. With startOffset 0 this gives
                ' 1, 101, 201 … 901, so ten pages read at most 1000 users.
                For i As Integer = 1 To 10
                    '<UserListCondition>
                    '<UserType>User</UserType>
                    '<ObtainCondition>
                    '<Type>OffsetList</Type>
                    '<OffsetRange><Start>1</Start><Length>200</Length></OffsetRange>
                    Dim req As String = String.Format("<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + "<UserListCondition><UserType>User</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange>" + "<Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></UserListCondition></AppReqGetUserAuthSetting>", _
                     m_AuthKey, ((i - 1) * SEND_LENGTH) + 1 + startOffset, SEND_LENGTH)
                    myLogger.XmlLog("GetUserAuthSetting_In", MaskRequestForLog(req))
                    ' sendOffset (0) and SEND_COUNT (1000) go to Request unchanged on every page.
                    ' The paging is carried only by the Start element in the XML.
                    Dim response As String = m_Req.Request("AppReqGetUserAuthSetting", sendOffset, SEND_COUNT, req)
                    myLogger.XmlLog("GetUserAuthSetting_Out", response)
                    ' m_Response is overwritten on each page, so after the loop it holds only the
                    ' last reply.
                    m_Response = response
                    Dim _ReceiveCount As Integer
                    If CMessageUtility.IsAck(response, m_MessageNamespace) = True _
                Then
                        '正常応答
                        _ReceiveCount = CMessageUtility.SetUserList(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                        receiveCount = _ReceiveCount
                        log("GetUserAuthSetting", True)
                        ' totalUnmarge stays False here, so paging continues only after a full
                        ' page. For example, 250 users give pages of 100, 100 and 50, and the loop
                        ' stops after the third. Exactly 100 users cause a second request that
                        ' returns fewer than 100 and ends the loop.
                        If (totalUnmarge OrElse receiveCount >= SEND_LENGTH) Then
                            Continue For
                        Else
                            Exit For
                        End If
                    Else
                        ' m_Fault is stored before GetOpenApiError is called, and the negative
                        ' reply ends the whole paging loop.
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                        log("GetUserAuthSetting", False)
                        ' UUAM with BackUp only
                        If "DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType) Then
                            Return True
                        Else
                            Return False
                        End If
                        ' raise error.
                    End If
                Next
                ' Reached after a short page or after ten full pages. Users beyond the 1000th are
                ' not requested.
                Return True

            Catch ex As Exception
                ' The Catch sets ret but has no Return, so the function yields the Boolean
                ' default, False. LastError is not set on this path.
                log("GetUserAuthSetting", False)
                ret = False
            End Try
        End Function

#End Region

#Region "getUserCounter,setUserCounter"
        ''' <summary>
        ''' Get user Counter.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' check target device support Function special devicespecific function.
        ''' </remarks>
        Public Function GetUserCounter() As Boolean
            ' Counter reads use the same user-support gate as GetUserAuthSetting, and a device
            ' without user support returns True without sending anything.
            If Not isSupportUser() Then
                Return True
            End If
            Dim ret As Boolean
            Dim INIT_OFFSET As Integer = 0
            Const SEND_COUNT As Integer = 1000
            Dim SEND_LENGTH As Integer = 100
            Dim dic As New Hashtable
            Dim receiveCount As Integer
            Dim sendOffset As Integer = 0
            Dim startOffset As Integer = 0
            Dim totalUnmarge As Boolean = False
            Try
                If "DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType) Then
                End If
                ' Maps each user's AuthNo to its index in UserCollection for SetUserCounter. A
                ' duplicate AuthNo keeps the last index. A Nothing AuthNo makes Hashtable throw,
                ' which the Catch turns into False. An empty collection gives an empty table.
                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    dic(m_targetDevice.DeviceDataB02.Authentication.UserCollection(i).AuthUserSetting.AuthNo) = i
                Next
                ' Uses the same ten-page scheme as GetUserAuthSetting: Start values 1, 101 … 901
                ' with a length of 100.
                For i As Integer = 1 To 10
                    Dim req As String = String.Format("<AppReqGetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + "<UserCounterListCondition><UserType>User</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start>" + "<Length>{2}</Length></OffsetRange></ObtainCondition></UserCounterListCondition></AppReqGetAuthCounter>", m_AuthKey, ((i - 1) * SEND_LENGTH) + 1 + startOffset, SEND_LENGTH)
                    myLogger.XmlLog("GetUserCounter_In", MaskRequestForLog(req))
                    Dim response As String = m_Req.Request("AppReqGetAuthCounter", sendOffset, SEND_COUNT, req)
                    myLogger.XmlLog("GetUserCounter_Out", response)
                    m_Response = response
                    Dim _ReceiveCount As Integer
                    If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                        '正常応答
                        _ReceiveCount = CMessageUtility.SetUserCounter(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, dic)
                        receiveCount = _ReceiveCount
                        log("GetUserCounter", True)
                        ' A full page of 100 counters requests the next page, and any smaller
                        ' count ends the loop.
                        If (totalUnmarge) OrElse receiveCount >= SEND_LENGTH Then
                            Continue For
                        Else
                            Exit For
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                        ' Unlike GetUserAuthSetting, this failure records GETAUTH_USER_COUNTER in
                        ' LastError and returns False, whatever the auth type is.
                        LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                        log("GetUserCounter", False)
                        Return False
                        ' raise error.
                    End If
                Next
                Return True

            Catch ex As Exception
                ' Ends without Return, so an exception yields False.
                log("GetUserCounter", False)
                ret = False
            End Try
        End Function
        ''' <summary>
        ''' Set user counter.
        ''' </summary>
        ''' <param name="_UserInfoCollection">lastest status user's CUserInfoCollection.</param>
        ''' <returns></returns>
        ''' <remarks>
        ''' check target device support Function special devicespecific function.
        ''' send AppReqSetUserCounter.
        ''' </remarks>
        Public Function SetUserCounter(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection) As Boolean
            ' Writes counters one user at a time. A device without user support returns True and
            ' sends nothing.
            If Not isSupportUser() Then
                Return True
            End If
            Const INIT_OFFSET As Integer = 0
            Const SEND_COUNT As Integer = 1000
            Dim ret As Boolean
            Try
                ' One request is sent per entry, with no paging. An empty collection sends nothing
                ' and returns True. A Nothing collection throws, and the Catch turns that into
                ' False.
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    '<UserServerSetting>
                    '<UserInfo>
                    '<AuthUserSetting>
                    Dim userCollection As Device.UserAuth.CUserInfo = _UserInfoCollection(i)

                    ' CMessageUtility.GetUserCounter builds this user's XML fragment, which is
                    ' inserted as {2} after the LockKey element.
                    Dim unit As String = CMessageUtility.GetUserCounter(_UserInfoCollection(i))
                    Dim req As String = String.Format("<AppReqSetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + "<BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword><LockKey>{1}</LockKey>{2}</AppReqSetAuthCounter>", m_AuthKey, m_LockKey, unit)
                    myLogger.XmlLog("SetUserCounter_In", MaskRequestForLog(req))
                    ' Every write uses offset 0 and count 1000, because each request carries one
                    ' user.
                    Dim response As String = m_Req.Request("AppReqSetAuthCounter", INIT_OFFSET, SEND_COUNT, req)
                    myLogger.XmlLog("SetUserCounter_Out", response)
                    m_Response = response
                    If (CMessageUtility.IsAck(response, m_MessageNamespace) = True) Then
                        '正常応答
                        log("SetUserCounter", True, userCollection.AuthUserSetting.UserName)
                    Else
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        '一つ失敗した場合は処理を抜ける
                        GetOpenApiError()
                        log("SetUserCounter", False, userCollection.AuthUserSetting.UserName)
                        ' The first negative reply stops the loop. Users already acknowledged
                        ' earlier in the loop are not undone here, and later users are not sent.
                        Return False
                        ' raise error.
                    End If
                    userCollection = Nothing
                Next

                Return True
            Catch ex As Exception
                ' "Exception" is logged where the user name would be, and the function yields the
                ' default False because ret is not returned.
                log("SetUserCounter", False, "Exception")
                ret = False
            End Try
        End Function
        ''' <summary>
        ''' Set trackcounter.
        ''' </summary>
        ''' <param name="_TrackInfoCollection">TrackinfoCollection.</param>
        ''' <returns>true/false.</returns>
        ''' <remarks>
        ''' check target device support function special device specific func.
        ''' create request message by using trackCollection.
        ''' response delete unmanaged track and create read data file.(not manage track against Device)
        ''' </remarks>
        Public Function SetTrackCounter(ByVal _TrackInfoCollection As Device.UserAuth.CTrackInfoCollection) As Boolean

            ' Track writes depend on isSupportTrack, so a track type of "None" or no simple auth
            ' mode returns True without sending.
            If Not isSupportTrack() Then
                Return True
            End If
            Const INIT_OFFSET As Integer = 0
            Const SEND_COUNT As Integer = 1000
            Dim ret As Boolean
            '書き込み
            Try
                ' One request is sent per track. An empty collection returns True immediately.
                For i As Integer = 0 To _TrackInfoCollection.Count - 1

                    Dim trackCollection As Device.UserAuth.CTrackInfo = _TrackInfoCollection(i)

                    ' CMessageUtility.GetTrackCounter supplies the track's fragment, which is
                    ' placed after LockKey in the same envelope used for user counters.
                    Dim unit As String = CMessageUtility.GetTrackCounter(_TrackInfoCollection(i))
                    Dim req As String = String.Format("<AppReqSetTrackCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + "<BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword><LockKey>{1}</LockKey>{2}</AppReqSetTrackCounter>", m_AuthKey, m_LockKey, unit)
                    myLogger.XmlLog("SetTrackCounter_In", MaskRequestForLog(req))
                    Dim response As String = m_Req.Request("AppReqSetTrackCounter", INIT_OFFSET, SEND_COUNT, req)
                    myLogger.XmlLog("SetTrackCounter_Out", response)
                    m_Response = response
                    If (CMessageUtility.IsAck(response, m_MessageNamespace) = True) Then
                        '正常応答
                        log("SetTrackCounter", True, trackCollection.TrackSetting.TrackName)
                    Else
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        '一つ失敗した場合は処理を抜ける
                        GetOpenApiError()
                        log("SetTrackCounter", False, trackCollection.TrackSetting.TrackName)
                        ' Stops at the first rejected track. Tracks before it have already been
                        ' sent.
                        Return False
                        ' raise error.
                    End If
                    trackCollection = Nothing
                Next

                Return True
            Catch ex As Exception
                ' Ends without Return, so an exception yields False.
                log("SetTrackCounter", False, "Exception")
                ret = False
            End Try
        End Function
        ''' <summary>
        ''' Get track counter.
        ''' </summary>
        ''' <returns>true/false</returns>
        ''' <remarks>
        ''' check target device support function special device specific func.
        ''' send "AppReqGetTrackCounterInfo".
        ''' response conveert
        ''' </remarks>
        Public Function GetTrackCounter() As Boolean
            ' Track counters are read only when isSupportTrack holds, and True is returned
            ' otherwise.
            If Not isSupportTrack() Then
                Return True
            End If
            Dim ret As Boolean
            Dim dic As New Hashtable
            ' Here SEND_COUNT (100) is the page length in the XML and SEND_LENGTH (1000) is the
            ' value passed to Request, which is the reverse of the naming in the user methods.
            Dim SEND_COUNT As Integer = 100
            Dim receiveCount As Integer
            Const INIT_OFFSET As Integer = 0
            Const SEND_LENGTH As Integer = 1000

            Try

                ' Maps TrackID to the track's index in TrackCollection for SetTrackCounter. A
                ' duplicate ID keeps the last index, and a Nothing ID throws and ends in False.
                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
                    dic(m_targetDevice.DeviceDataB02.Authentication.TrackCollection(i).TrackSetting.TrackID) = i
                Next
                For i As Integer = 1 To 10
                    ' Only Private tracks are requested. Start is (i - 1) * 100 + 1 with no extra
                    ' offset, giving 1, 101 … 901.
                    Dim req As String = String.Format("<AppReqGetTrackCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + "<TrackCounterListCondition><TrackType>Private</TrackType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start>" + "<Length>{2}</Length></OffsetRange></ObtainCondition></TrackCounterListCondition></AppReqGetTrackCounterInfo>", m_AuthKey, ((i - 1) * SEND_COUNT) + 1, SEND_COUNT)
                    myLogger.XmlLog("GetTrackCounter_In", MaskRequestForLog(req))
                    Dim response As String = m_Req.Request("AppReqGetTrackCounterInfo", INIT_OFFSET, SEND_LENGTH, req)
                    myLogger.XmlLog("GetTrackCounter_Out", response)
                    m_Response = response
                    If (CMessageUtility.IsAck(response, m_MessageNamespace) = True) Then
                        '正常応答
                        receiveCount = CMessageUtility.SetTrackCounter(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection, dic)
                        log("GetTrackCounter", True)
                        ' There is no totalUnmarge here, so only a full page of 100 fetches the
                        ' next page.
                        If receiveCount >= SEND_COUNT Then
                            Continue For
                        Else
                            Exit For
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                        ' Track counter failures record the same GETAUTH_USER_COUNTER code as user
                        ' counter failures.
                        LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                        log("GetTrackCounter", False)
                        Return False
                        ' raise error.
                    End If
                Next
                Return True

            Catch ex As Exception
                ' The Catch leaves ret unreturned, so the result is False.
                log("GetTrackCounter", False)
                ret = False
            End Try
        End Function
#End Region

#Region "getPublicUserAuthSetting"
        ''' <summary>
        ''' get public mode setting.
        ''' </summary>
        ''' <returns>true/false</returns>
        ''' <remarks>
        ''' check target device support Function special devicespecific function.
        ''' send "AppReqGetUserAuthSetting"
        ''' response invoke converting message to file.
        ''' </remarks>
        Public Function GetPublicUserAuthSetting() As Boolean
            ' The public-user read is gated by isSupportPublicUser rather than isSupportUser.
            If Not isSupportPublicUser() Then
                Return True
            End If
            Dim ret As Boolean
            Dim req As String
            Const INIT_OFFSET As Integer = 0
            Const SEND_COUNT As Integer = 1000
            Try
                ' A single request with Start 1 and Length 1 asks for one public user, so there is
                ' no paging loop.
                req = String.Format("<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + "<UserListCondition>" + _
                                    "<UserType>Public" + _
                                    "</UserType>" + _
                                    "<ObtainCondition>" + _
                                    "<Type>OffsetList</Type>" + _
                                    "<OffsetRange>" + _
                                    "<Start>1</Start>" + _
                                    "<Length>1" + _
                                    "</Length>" + _
                                    "</OffsetRange>" + _
                                    "</ObtainCondition>" + _
                                    "<BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></UserListCondition>" + _
                                    "</AppReqGetUserAuthSetting>" _
                                     , m_AuthKey)
                myLogger.XmlLog("GetPublicUserAuthSetting_In", MaskRequestForLog(req))
                Dim response As String = m_Req.Request("AppReqGetUserAuthSetting", INIT_OFFSET, SEND_COUNT, req)
                myLogger.XmlLog("GetPublicUserAuthSetting_Out", response)
                m_Response = response
                If (CMessageUtility.IsAck(response, m_MessageNamespace) = True) Then
                    '正常応答
                    Dim ret_flag As Boolean
                    ' The result of SetPublicUser is kept in ret_flag but does not change the
                    ' return value. An acknowledged reply always gives True.
                    ret_flag = CMessageUtility.SetPublicUser(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
                    log("GetPublicUserAuthSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetPublicUserAuthSetting", False)
                    ' Any negative reply returns False. There is no DeviceAndExtServer exception
                    ' here, unlike GetUserAuthSetting.
                    Return False
                    ' raise error.
                End If
                Return True

            Catch ex As Exception
                ' This Catch returns ret (False) explicitly.
                log("GetPublicUserAuthSetting", False)
                ret = False
                Return ret
            End Try
        End Function
#End Region

#Region "GetUserAuthData getUserAuthDataSelect"
        ''' <summary>
        ''' Reads user auth data in packages for the device's authentication hardware. Both the
        ''' user-support check and the auth-device check must pass, or True is returned without a
        ''' request.
        ''' </summary>
        Public Function GetPackageUserAuthData() As Boolean
            If Not isSupportUser() Then
                Return True
            End If
            If Not isSupportAuthDevice() Then
                Return True
            End If
            Dim ret As Boolean
            Dim SEND_LENGTH As Integer = 100
            Dim SEND_COUNT As Integer = 1000
            Dim receiveCount As Integer
            Dim sendOffset As Integer = 0
            Dim CardType As String = ""
            Dim strCardType As String = ""
            Dim totalUnmarge As Boolean = False
            Dim strAuthType As String = ""
            Dim strBiometricType As String = ""
            Dim strCommandType As String = ""
            Dim nPurgeCount As Integer = 0
            Try
                ' Biometric support is checked before card support, so a device that reports both
                ' is queried only as BiometricAuth.
                If isSupportAuthDeviceBiometric() Then
                    strCommandType = "BiometricAuth"
                    strAuthType = GetBioAuthType(nPurgeCount)
                    strBiometricType = String.Format("<BiometricAuthDeviceType>{0}</BiometricAuthDeviceType>", strAuthType)
                ElseIf isSupportAuthDeviceCard() Then
                    strCommandType = "CardAuth"
                    CardType = getCardType()
                    strCardType = String.Format("<CardType>{0}</CardType>", CardType)
                    ' strCardType is built before this check. An empty card type returns True
                    ' without sending any request.
                    If CardType = String.Empty Then Return True
                Else
                    ' A device with neither biometric nor card support returns False here, whereas
                    ' the gates above return True.
                    Return False
                End If

                '<UserListCondition>
                For i As Integer = 1 To 10
                    ' Both branches that reach the loop set strCommandType, so this check always
                    ' passes here.
                    If Not strCommandType.Equals("") Then
                        Try
                            ' Only one of the optional elements is non-empty. For example, the
                            ' biometric case ends with
                            ' "<DeviceAuthMethod>BiometricAuth</DeviceAuthMethod><BiometricAuthDeviceType>type</BiometricAuthDeviceType>",
                            ' while the card case ends with the CardType element instead.
                            Dim req As String = String.Format("<AppReqGetPackageUserAuthData>" + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + "<ObtainCondition><Type>OffsetList" + "</Type>" + "<OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange>" + "</ObtainCondition>" + "<DeviceAuthMethod>{3}</DeviceAuthMethod>{4}{5}" + "</AppReqGetPackageUserAuthData>", _
                                                            m_AuthKey, ((i - 1) * SEND_LENGTH) + 1, SEND_LENGTH, strCommandType, strCardType, strBiometricType)
                            myLogger.XmlLog("GetPackageUserAuthData_In", MaskRequestForLog(req))
                            Dim response As String = m_Req.Request("AppReqGetPackageUserAuthData", sendOffset, SEND_COUNT, req)
                            myLogger.XmlLog("GetPackageUserAuthData_Out", response)
                            m_Response = response

                            Dim _ReceiveCount As Integer
                            If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                                '正常応答
                                log("GetUserAuthData", True, i)
                                ' strAuthType is passed on and is empty for cards. CardType stays
                                ' empty for biometrics, so the parser receives only the value for
                                ' the chosen method.
                                _ReceiveCount = CMessageUtility.SetUserPackageAuthDataList(strCommandType, CardType, response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, strAuthType)
                                receiveCount = _ReceiveCount

                                If totalUnmarge OrElse receiveCount >= SEND_LENGTH Then
                                    Continue For
                                Else
                                    Exit For
                                End If
                            Else
                                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False, i)
                                Return False
                                ' raise error.
                            End If
                        Catch ex As Exception
                            ' An exception on any page is logged with that page number i and ends
                            ' the read with False.
                            log("GetUserAuthData", False, i)
                            Return False


                        Finally
                        End Try
                    End If
                Next
                Return True

            Catch ex As Exception
                ' The outer Catch covers the type detection before the loop and returns False
                ' without logging.
                ret = False
                Return ret
            End Try
        End Function
        ''' <summary>
        ''' Reads package data for the second card type from getCardType2. Passing both support
        ''' gates is required, as in GetPackageUserAuthData.
        ''' </summary>
        Public Function GetPackageUserAuthDataForCardType2() As Boolean
            If Not isSupportUser() Then
                Return True
            End If
            If Not isSupportAuthDevice() Then
                Return True
            End If
            Dim ret As Boolean
            Dim SEND_LENGTH As Integer = 100
            Dim SEND_COUNT As Integer = 1000
            Dim receiveCount As Integer
            Dim sendOffset As Integer = 0
            Dim CardType As String = "Felica"
            Dim totalUnmarge As Boolean = False
            Dim strCommandType As String = ""
            Dim nPurgeCount As Integer = 0
            Try
                ' Unlike GetPackageUserAuthData, a device without card support returns True here
                ' rather than False.
                If isSupportAuthDeviceCard() Then
                    strCommandType = "CardAuth"
                    ' The initial "Felica" value is always replaced by getCardType2 before the
                    ' loop is reached.
                    CardType = getCardType2()
                Else
                    Return True
                End If

                '<UserListCondition>
                For i As Integer = 1 To 10
                    ' When getCardType2 returns an empty string, every iteration is skipped and
                    ' the method returns True without sending any request.
                    If (strCommandType.Equals("CardAuth") AndAlso (CardType.Length > 0)) Then
                        Try
                            Dim req As String = String.Format("<AppReqGetPackageUserAuthData>" + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + "<ObtainCondition><Type>OffsetList" + "</Type>" + "<OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange>" + "</ObtainCondition>" + "<DeviceAuthMethod>{3}</DeviceAuthMethod>" + "<CardType>{4}</CardType>" + "</AppReqGetPackageUserAuthData>", _
                                                            m_AuthKey, ((i - 1) * SEND_LENGTH) + 1, SEND_LENGTH, strCommandType, CardType)
                            myLogger.XmlLog("GetPackageUserAuthDataForCardType2_In", MaskRequestForLog(req))
                            Dim response As String = m_Req.Request("AppReqGetPackageUserAuthData", sendOffset, SEND_COUNT, req)
                            myLogger.XmlLog("GetPackageUserAuthDataForCardType2_Out", response)
                            m_Response = response

                            Dim _ReceiveCount As Integer
                            If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                                '正常応答
                                log("GetUserAuthData", True, i)
                                ' An empty string is passed as the biometric auth type because
                                ' only card data is requested.
                                _ReceiveCount = CMessageUtility.SetUserPackageAuthDataList(strCommandType, CardType, response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, "")
                                receiveCount = _ReceiveCount

                                If totalUnmarge OrElse receiveCount >= SEND_LENGTH Then
                                    Continue For
                                Else
                                    Exit For
                                End If
                            Else
                                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False, i)
                                Return False
                                ' raise error.
                            End If
                        Catch ex As Exception
                            log("GetUserAuthData", False, i)
                            Return False


                        Finally
                        End Try
                    End If
                Next
                Return True

            Catch ex As Exception
                ret = False
                Return ret
            End Try
        End Function
        ''' <summary>
        ''' Reads package data for a card type supplied by the caller. The log item names include
        ''' that card type, so each card type's traffic is logged separately.
        ''' </summary>
        Public Function GetPackageUserAuthDataForMultipleCards(ByVal strCardType As String) As Boolean


            If Not isSupportUser() Then
                Return True
            End If
            If Not isSupportAuthDevice() Then
                Return True
            End If
            Dim ret As Boolean
            Dim SEND_LENGTH As Integer = 100
            Dim SEND_COUNT As Integer = 1000
            Dim receiveCount As Integer
            Dim sendOffset As Integer = 0
            Dim totalUnmarge As Boolean = False
            Dim strCommandType As String = ""
            Dim nPurgeCount As Integer = 0
            ' With card type "Felica", for example, the items become
            ' "GetPackageUserAuthDataForCardType_FelicaIn" and
            ' "GetPackageUserAuthDataForCardType_FelicaOut".
            Dim strLogitemIn As String = "GetPackageUserAuthDataForCardType_{0}In"
            Dim strLogitemOut As String = "GetPackageUserAuthDataForCardType_{0}Out"

            Try
                If isSupportAuthDeviceCard() Then
                    strCommandType = "CardAuth"
                Else
                    Return True
                End If

                '<UserListCondition>
                For i As Integer = 1 To 10
                    ' An empty strCardType skips all ten iterations and returns True. A Nothing
                    ' strCardType throws on Length outside the inner Try, so the outer Catch
                    ' returns False.
                    If (strCommandType.Equals("CardAuth") AndAlso (strCardType.Length > 0)) Then
                        Try
                            Dim req As String = String.Format("<AppReqGetPackageUserAuthData>" + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" + "<ObtainCondition><Type>OffsetList" + "</Type>" + "<OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange>" + "</ObtainCondition>" + "<DeviceAuthMethod>{3}</DeviceAuthMethod>" + "<CardType>{4}</CardType>" + "</AppReqGetPackageUserAuthData>", _
                                                            m_AuthKey, ((i - 1) * SEND_LENGTH) + 1, SEND_LENGTH, strCommandType, strCardType)
                            myLogger.XmlLog(String.Format(strLogitemIn, strCardType), MaskRequestForLog(req))
                            Dim response As String = m_Req.Request("AppReqGetPackageUserAuthData", sendOffset, SEND_COUNT, req)
                            myLogger.XmlLog(String.Format(strLogitemOut, strCardType), response)
                            m_Response = response

                            Dim _ReceiveCount As Integer
                            If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                                '正常応答
                                log("GetUserAuthData", True, i)
                                _ReceiveCount = CMessageUtility.SetUserPackageAuthDataList(strCommandType, strCardType, response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, "")
                                receiveCount = _ReceiveCount

                                If totalUnmarge OrElse receiveCount >= SEND_LENGTH Then
                                    Continue For
                                Else
                                    Exit For
                                End If
                            Else
                                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False, i)
                                Return False
                                ' raise error.
                            End If
                        Catch ex As Exception
                            log("GetUserAuthData", False, i)
                            Return False


                        Finally
                        End Try
                    End If
                Next
                Return True

            Catch ex As Exception
                ret = False
                Return ret
            End Try
        End Function
        ''' <summary>
        ''' select getUserAuthData.
        ''' </summary>
        ''' <returns>true/false.</returns>
        ''' <remarks>check getPackageapi before call.</remarks>
        Public Function GetUserAuthDataSelect() As Boolean
            ' Devices in PKI mode skip the user auth data read and report success.
            If IsPKIModeDev() Then
                Return True
            End If
            ' m_SupportApiList must already hold the device's API names. If it does not contain
            ' the package request, the per-user GetUserAuthData path is taken.
            If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
                Return GetPackageUserAuthData()
            End If
            Return GetUserAuthData()
        End Function
        ''' <summary>
        ''' Uses the same PKI and API-list choice as GetUserAuthDataSelect, but for the second card
        ''' type.
        ''' </summary>
        Public Function GetUserAuthDataSelectForCardType2() As Boolean
            If IsPKIModeDev() Then
                Return True
            End If
            If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
                Return GetPackageUserAuthDataForCardType2()
            Else
                Return GetUserAuthDataForCardType2()
            End If
        End Function

#End Region

    End Class
End Namespace
