' Reads and writes user-authentication data on a target device by sending XML requests through
' m_Req, and fills the collections under m_targetDevice.DeviceDataB02.Authentication. The list
' readers page through offsets in blocks of 100 for up to ten rounds and stop early once a page
' comes back short. Each request stores the raw reply in m_Response; on a negative reply the
' method records m_Fault and then calls GetOpenApiError. GetUserCounter and GetTrackCounter match
' replies to entries already held in UserCollection and TrackCollection, so those lists are read
' first, and GetUserAuthDataSelect chooses between the bulk and per-user auth-data readers.
' Methods report success as a Boolean, turn caught exceptions into False, and return True without
' sending anything when their initial support check fails.
Imports System.Threading
Imports DRADEVIO.OpenAPISDK.BaseLayer

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV67.PluginClass
Imports DRADEVIO.bt.psa.v4.DataConvertV67
Imports DRADEVIO.bt.psa.v4.Data.Utility
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.IO
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger
Imports DRADEVIO.CardReader

Namespace SdkLibV67.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "メンバー変数定義"


#End Region

#Region "AppRequest_Method"

#Region "User Auth"

        ''' <summary>
        ''' Reports whether track counters apply. It returns False when the track type is exactly
        ''' "None" or the simple authentication mode is None, and True otherwise. SetTrackCounter
        ''' and GetTrackCounter skip all work and report success when this is False.
        ''' </summary>
        Protected Function isSupportTrack() As Boolean

            ' Equals is called on this value, so TrackType must not be Nothing or the call throws
            ' NullReferenceException. The comparison is ordinal and case-sensitive.
            Dim auth As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType

            If auth.Equals("None") Then
                Return False
            End If

            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV67.Device.UserAuth.CAuthSetting.EAuthModeSimple.None Then
                Return False
            End If

            Return True

        End Function


        ''' <summary>
        ''' True only when the track type is exactly "Password". Any other value, including a
        ''' different letter case, gives False.
        ''' </summary>
        Protected Function isTrackTypePasswordOnly() As Boolean

            Dim auth As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType

            If auth.Equals("Password") Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetUserAuthSetting() As Boolean

            ' Without user support there is nothing to read, so the method reports success and
            ' leaves UserCollection untouched.
            If isSupportUser() = False Then
                Return True
            End If

            Dim execCount As Integer = 0
            Dim timeout As Integer = 1000
            ' These are the paging limits: each request asks for obtainCount (100) entries and at
            ' most maxRetry (10) requests are made, so no more than 1000 users are read.
            Const maxRetry As Integer = 10
            Dim obtainCount As Integer = 100

            Dim ObtainNextNumber As Integer = 0

            Dim breaksign As Boolean = False

            Dim numOfObtainedUser As Integer
            Try

                For retry As Integer = 1 To maxRetry

                    'Obtain User information from copier
                    Dim ctx As String = String.Format("<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserListCondition><UserType>User</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></UserListCondition></AppReqGetUserAuthSetting>", m_AuthKey, (retry - 1) * obtainCount + 1 + ObtainNextNumber, obtainCount)
                    ' Start is (retry - 1) * obtainCount + 1 + ObtainNextNumber; with
                    ' ObtainNextNumber at 0, retry 1 asks for offsets 1 to 100 and retry 3 for 201
                    ' to 300. The request is logged before sending and the reply after.
                    myLogger.XmlLog("GetUserAuthSetting_In", ctx)
                    Dim res As String = m_Req.Request("AppReqGetUserAuthSetting", execCount, timeout, ctx)
                    myLogger.XmlLog("GetUserAuthSetting_Out", res)
                    ' The raw reply is kept in m_Response on every round, so after the loop it
                    ' holds the last page or the failing reply.
                    m_Response = res

                    ' On an acknowledged reply, SetUserList receives the reply and UserCollection
                    ' and returns the count for this page; that count decides whether another page
                    ' is requested.
                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        '数取得
                        numOfObtainedUser = CMessageUtility.SetUserList(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                        log("GetUserAuthSetting", True)

                        '前回のAuthKeyで取得した数が、命令で指定した数に比べて少ない場合は、すべてのユーザーを取り出したことになるため、ループを抜ける。
                        If Not breaksign AndAlso numOfObtainedUser < obtainCount Then
                            ' A short page ends the loop. For example, 250 users give pages of
                            ' 100, 100 and 50, and the third page stops it. If every page is full,
                            ' the loop runs all ten rounds.
                            Exit For
                        End If

                    Else
                        ' The fault is parsed into m_Fault before GetOpenApiError runs; unlike
                        ' GetUserCounter, LastError is not set here.
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        GetOpenApiError()
                        'ERROR!!
                        log("GetUserAuthSetting", False)

                        ' A failing page under AuthType "DeviceAndExtServer" still returns True,
                        ' so users read on earlier pages remain and the caller sees success. Any
                        ' other auth type returns False at once.
                        If "DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType) Then
                            ' Pluginから取得した場合は対応しないため成功として処理続行する
                            Return True
                        Else
                            Return False
                        End If

                    End If
                Next
                ' Reached either through a short page or after ten full pages.
                Return True
            Catch ex As Exception
                'ERROR!!
                log("GetUserAuthSetting", False)
                ' Exceptions from the request, parsing or logging are logged as a failure and
                ' reported as False; users already placed in UserCollection are not removed here.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ユーザーカウンターの取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetUserCounter() As Boolean

            ' Counters belong to users, so without user support nothing is read and success is
            ' reported.
            If isSupportUser() = False Then
                Return True
            End If

            Dim execCount As Integer = 0
            Dim timeout As Integer = 1000

            Const maxRetry As Integer = 10
            Dim obtainCount As Integer = 100

            ' Maps each user's AuthNo to its index in UserCollection, and is passed to
            ' SetUserCounter with every page. It is built once from the collection as it stands,
            ' so if UserCollection is empty the table is empty too.
            Dim tableAuthNoToUserInfo As New Hashtable

            Dim ObtainNextNumber As Integer = 0

            Dim breaksign As Boolean = False

            Dim numOfObtainedCounter As Integer
            Try
                If "DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType) Then
                End If

                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    ' The Hashtable indexer overwrites, so if two users share an AuthNo the later
                    ' index wins.
                    tableAuthNoToUserInfo(m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo) = i
                Next

                For retry As Integer = 1 To maxRetry
                    'Obtain User information from copier
                    Dim ctx As String = String.Format("<AppReqGetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserCounterListCondition><UserType>User</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></UserCounterListCondition></AppReqGetAuthCounter>", m_AuthKey, (retry - 1) * obtainCount + 1 + ObtainNextNumber, obtainCount)
                    ' Uses the same offset paging as GetUserAuthSetting: retry 2 asks for offsets
                    ' 101 to 200 of the device's user counters.
                    myLogger.XmlLog("GetUserCounter_In", ctx)
                    Dim res As String = m_Req.Request("AppReqGetAuthCounter", execCount, timeout, ctx)
                    myLogger.XmlLog("GetUserCounter_Out", res)
                    m_Response = res

                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        ' SetUserCounter is given the reply, UserCollection and the AuthNo table,
                        ' and returns this page's count for the stop test.
                        numOfObtainedCounter = CMessageUtility.SetUserCounter(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, tableAuthNoToUserInfo)
                        log("GetUserCounter", True)

                        '前回のAuthKeyで取得した数が、命令で指定した数に比べて少ない場合は、すべてのユーザーを取り出したことになるため、ループを抜ける。
                        If Not breaksign AndAlso numOfObtainedCounter < obtainCount Then
                            ' A page with fewer than 100 counters ends the loop; ten full pages
                            ' cap the read at 1000 counters.
                            Exit For
                        End If

                    Else
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        Me.GetOpenApiError()
                        ' Unlike the user-list reader, a failing counter page records
                        ' GETAUTH_USER_COUNTER in LastError before returning False.
                        LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                        'ERROR!!
                        log("GetUserCounter", False)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                'ERROR!!
                log("GetUserCounter", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ユーザーカウンターの設定
        ''' </summary>
        ''' <param name="_UserInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SetUserCounter(_UserInfoCollection As DataObjectV67.Device.UserAuth.CUserInfoCollection) As Boolean

            ' No user support means no counters to write; success is reported with no request
            ' sent.
            If isSupportUser() = False Then
                Return True
            End If

            Dim execCount As Integer = 0
            Dim timeout As Integer = 1000

            Try
                ' Sends one request per user, in collection order; an empty collection sends
                ' nothing and returns True.
                For i As Integer = 0 To _UserInfoCollection.Count - 1

                    Dim userinfo As DataObjectV67.Device.UserAuth.CUserInfo = _UserInfoCollection.Item(i)
                    ' The counter XML fragment built from this user becomes {2}, placed after the
                    ' LockKey element. This method does not obtain m_LockKey itself; it sends
                    ' whatever value the field holds.
                    Dim setCounter As String = CMessageUtility.GetUserCounter(_UserInfoCollection.Item(i))
                    Dim req As String = String.Format("<AppReqSetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword><LockKey>{1}</LockKey>{2}</AppReqSetAuthCounter>", m_AuthKey, m_LockKey, setCounter)
                    myLogger.XmlLog("SetUserCounter_In", req)
                    Dim res As String = m_Req.Request("AppReqSetAuthCounter", execCount, timeout, req)
                    myLogger.XmlLog("SetUserCounter_Out", res)
                    m_Response = res

                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        log("SetUserCounter", True, userinfo.AuthUserSetting.UserName)
                    Else
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        GetOpenApiError()
                        log("SetUserCounter", False, userinfo.AuthUserSetting.UserName)
                        ' The first rejected user stops the loop with False. Later users are not
                        ' sent, and requests already sent for earlier users are not undone by this
                        ' method.
                        Return False
                    End If

                    userinfo = Nothing
                Next

                Return True


            Catch ex As Exception
                ' Only the marker "Exception" is logged in place of a user name; the exception
                ' itself is not written to this log call.
                log("SetUserCounter", False, "Exception")
                Return False
            End Try

        End Function

        ''' <summary>
        ''' トラックカウンターの設定
        ''' </summary>
        ''' <param name="_TrackInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function SetTrackCounter(_TrackInfoCollection As DataObjectV67.Device.UserAuth.CTrackInfoCollection) As Boolean

            ' Gated by isSupportTrack, so a track type of "None" or a simple auth mode of None
            ' makes this a no-op that reports success.
            If isSupportTrack() = False Then
                Return True
            End If

            Dim execCount As Integer = 0
            Dim timeout As Integer = 1000

            Try
                ' Mirrors SetUserCounter: it sends one request per track and stops with False at
                ' the first rejection. The track name goes into the log instead of a user name.
                For i As Integer = 0 To _TrackInfoCollection.Count - 1

                    Dim trackInfo As DataObjectV67.Device.UserAuth.CTrackInfo = _TrackInfoCollection.Item(i)
                    Dim setCounter As String = CMessageUtility.GetTrackCounter(_TrackInfoCollection.Item(i))
                    Dim req As String = String.Format("<AppReqSetTrackCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword><LockKey>{1}</LockKey>{2}</AppReqSetTrackCounter>", m_AuthKey, m_LockKey, setCounter)
                    myLogger.XmlLog("SetTrackCounter_In", req)
                    Dim res As String = m_Req.Request("AppReqSetTrackCounter", execCount, timeout, req)
                    myLogger.XmlLog("SetTrackCounter_Out", res)
                    m_Response = res

                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        log("SetTrackCounter", True, trackInfo.TrackSetting.TrackName)
                    Else
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        GetOpenApiError()
                        log("SetTrackCounter", False, trackInfo.TrackSetting.TrackName)
                        Return False
                    End If

                    trackInfo = Nothing
                Next

                Return True


            Catch ex As Exception
                log("SetTrackCounter", False, "Exception")
                Return False
            End Try

        End Function

        ''' <summary>
        ''' トラックカウンターの取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetTrackCounter() As Boolean

            If isSupportTrack() = False Then
                Return True
            End If

            Dim execCount As Integer = 0
            Dim timeout As Integer = 1000

            Const maxRetry As Integer = 10
            Dim obtainCount As Integer = 100

            ' Keys are the TrackID values from TrackCollection and values are their indexes,
            ' handed to SetTrackCounter with every page. A repeated TrackID keeps the later index,
            ' and an empty TrackCollection gives an empty table.
            Dim tableAuthNoToUserInfo As New Hashtable

            Try

                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
                    tableAuthNoToUserInfo(m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Item(i).TrackSetting.TrackID) = i
                Next


                For retry As Integer = 1 To maxRetry
                    'Obtain User information from copier
                    Dim ctx As String = String.Format("<AppReqGetTrackCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackCounterListCondition><TrackType>Private</TrackType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></TrackCounterListCondition></AppReqGetTrackCounterInfo>", m_AuthKey, (retry - 1) * obtainCount + 1, obtainCount)
                    ' Only Private tracks are requested, and Start is (retry - 1) * 100 + 1 with
                    ' no extra offset, so retry 4 asks for 301 to 400.
                    myLogger.XmlLog("GetTrackCounter_In", ctx)
                    Dim res As String = m_Req.Request("AppReqGetTrackCounterInfo", execCount, timeout, ctx)
                    myLogger.XmlLog("GetTrackCounter_Out", res)
                    m_Response = res

                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        Dim numOfObtainTrack As Integer = CMessageUtility.SetTrackCounter(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection, tableAuthNoToUserInfo)
                        log("GetTrackCounter", True)

                        ' Fewer than 100 tracks in a page ends the loop; ten full pages cap the
                        ' read at 1000 tracks.
                        If (numOfObtainTrack < obtainCount) Then
                            Exit For
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        Me.GetOpenApiError()
                        ' Records the same LastError code as the user counter reader before
                        ' returning False.
                        LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                        'ERROR!!
                        log("GetTrackCounter", False)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                'ERROR!!
                log("GetTrackCounter", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPublicUserAuthSetting() As Boolean

            ' Public-user support is checked on its own rather than through isSupportUser; without
            ' it, success is reported and AuthSetting is left as it is.
            If isSupportPublicUser() = False Then
                Return True
            End If

            Dim execCount As Integer = 0
            Dim timeout As Integer = 1000

            Try

                Dim ctx As String = String.Format("<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserListCondition><UserType>Public</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>1</Start><Length>1</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></UserListCondition></AppReqGetUserAuthSetting>", m_AuthKey)

                'Obtain User information from copier
                myLogger.XmlLog("GetPublicUserAuthSetting_In", ctx)
                ' Exactly one entry at offset 1 is requested with UserType Public, so there is no
                ' paging loop.
                Dim res As String = m_Req.Request("AppReqGetUserAuthSetting", execCount, timeout, ctx)
                myLogger.XmlLog("GetPublicUserAuthSetting_Out", res)

                m_Response = res
                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                    '公共ユーザー認証情報取得
                    Dim init As Boolean = CMessageUtility.SetPublicUser(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
                    ' The reply is handed to SetPublicUser together with AuthSetting. This
                    ' method's result depends only on whether the reply was acknowledged.
                    log("GetPublicUserAuthSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                    GetOpenApiError()
                    'ERROR!!
                    log("GetPublicUserAuthSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                'ERROR!!
                log("GetPublicUserAuthSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Bulk reader for card or biometric authentication data, chosen by GetUserAuthDataSelect
        ''' when the device lists AppReqGetPackageUserAuthData. Both support checks must pass;
        ''' otherwise it returns True with nothing read.
        ''' </summary>
        Public Function GetPackageUserAuthData() As Boolean
            If False = isSupportUser() Then
                Return True
            End If
            If False = isSupportAuthDevice() Then
                Return True
            End If

            Dim deviceAuthType As String
            Dim deviceCardType As String = ""
            Dim deviceCardConditon As String = ""
            Dim execCount As Integer = 0
            Dim timeout As Integer = 1000
            Const maxRetry As Integer = 10
            Dim obtainCount As Integer = 100
            Dim deviceAuth As String = ""
            Dim deviceAuthConditon As String = ""
            Dim breaksign As Boolean = False
            Dim numOfObtained As Integer
            Dim deviceBioType As Integer = 0

            Try
                ' Biometric takes precedence: when the device supports biometric auth, card data
                ' is not requested here even if a card reader is also supported.
                If (Me.isSupportAuthDeviceBiometric()) Then
                    ' From here: [Vulnerability Report VD-2391- Display User For Biometric Lock] 2022-04-29
                    deviceAuthType = "BiometricAuth"
                    deviceAuth = Me.GetBioAuthType(deviceBioType)
                    ' Only one of deviceCardConditon and deviceAuthConditon is filled, so the
                    ' request carries either a CardType or a BiometricAuthDeviceType element after
                    ' DeviceAuthMethod, never both.
                    deviceAuthConditon = String.Format("<BiometricAuthDeviceType>{0}</BiometricAuthDeviceType>", deviceAuth)
                    ' To here: [Vulnerability Report VD-2391- Display User For Biometric Lock] 2022-04-29
                Else
                    If (Me.isSupportAuthDeviceCard()) Then
                        deviceAuthType = "CardAuth"
                        deviceCardType = Me.getCardType()
                        deviceCardConditon = String.Format("<CardType>{0}</CardType>", deviceCardType)
                        ' A card device with no card type from getCardType has nothing to fetch,
                        ' which counts as success.
                        If deviceCardType = String.Empty Then
                            Return True
                        End If
                    Else
                        ' A device that supports neither biometric nor card auth gets False here,
                        ' whereas GetPackageUserAuthDataForCardType2 returns True in the same
                        ' case.
                        Return False
                    End If
                End If

                '認証装置がｶｰﾄﾞ認証またはサポートしているバイオ認証の場合             
                For retry As Integer = 1 To maxRetry
                    'バイオ情報の取得ループ
                    If Not deviceAuthType.Equals("") Then
                        Try
                            ' Offsets follow (retry - 1) * 100 + 1, so retry 2 asks for 101 to
                            ' 200. Placeholders {4} and {5} insert whichever condition element was
                            ' built above.
                            Dim ctx As String = String.Format("<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod>{4}{5}</AppReqGetPackageUserAuthData>", m_AuthKey, (retry - 1) * obtainCount + 1, obtainCount, deviceAuthType, deviceCardConditon, deviceAuthConditon)
                            myLogger.XmlLog("GetPackageUserAuthData_In", ctx)
                            Dim res As String = m_Req.Request("AppReqGetPackageUserAuthData", execCount, timeout, ctx)
                            myLogger.XmlLog("GetPackageUserAuthData_Out", res)
                            m_Response = res

                            If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                                ' The retry number is logged to tell pages apart.
                                ' SetUserPackageAuthDataList then receives the auth method, the
                                ' card type, the reply, UserCollection and the biometric type,
                                ' which stays empty on the card path. It returns the page count.
                                log("GetUserAuthData", True, retry)
                                'Obtained User information from copier
                                numOfObtained = CMessageUtility.SetUserPackageAuthDataList(deviceAuthType, deviceCardType, res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, deviceAuth)

                                ' A short page ends paging; a full page leads to the next block of
                                ' 100 offsets.
                                If Not breaksign AndAlso numOfObtained < obtainCount Then
                                    Exit For
                                End If
                            Else
                                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False, retry)
                                ' A rejected page returns False at once; pages already merged into
                                ' UserCollection stay there.
                                Return False
                            End If
                        Catch ex As Exception
                            log("GetUserAuthData", False, retry)
                            Return False
                        End Try
                    End If

                Next

                Return True
            Catch ex As Exception
                ' Unlike the inner handler, this outer catch returns False without writing a log
                ' entry.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Card-only bulk reader for the card type given by getCardType2, with no biometric
        ''' handling.
        ''' </summary>
        Public Function GetPackageUserAuthDataForCardType2() As Boolean
            If False = isSupportUser() Then
                Return True
            End If
            If False = isSupportAuthDevice() Then
                Return True
            End If

            Dim deviceAuthType As String
            Dim deviceCardType As String = "Felica"
            Dim execCount As Integer = 0
            Dim timeout As Integer = 1000
            Const maxRetry As Integer = 10
            Dim obtainCount As Integer = 100
            Dim deviceBioType As Integer = 0
            Dim breaksign As Boolean = False
            Dim numOfObtained As Integer

            Try
                If (Me.isSupportAuthDeviceCard()) Then
                    deviceAuthType = "CardAuth"
                    ' The value from getCardType2 replaces the initial one, so the request uses
                    ' whatever that method returns.
                    deviceCardType = Me.getCardType2()
                Else
                    ' A device without card support returns True here, because this pass reads
                    ' only card data.
                    Return True
                End If

                '認証装置がｶｰﾄﾞ認証で、カードタイプ2がサポートされている場合
                For retry As Integer = 1 To maxRetry
                    'バイオ情報の取得ループ
                    If deviceAuthType.Equals("CardAuth") AndAlso deviceCardType.Length > 0 Then
                        Try
                            ' When getCardType2 gave an empty string, the condition above skips
                            ' all ten rounds and the method returns True without any request.
                            ' Otherwise offsets page as in GetPackageUserAuthData, with the card
                            ' type written directly into CardType.
                            Dim ctx As String = String.Format("<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType></AppReqGetPackageUserAuthData>", m_AuthKey, (retry - 1) * obtainCount + 1, obtainCount, deviceAuthType, deviceCardType)
                            myLogger.XmlLog("GetPackageUserAuthDataForCardType2_In", ctx)
                            Dim res As String = m_Req.Request("AppReqGetPackageUserAuthData", execCount, timeout, ctx)
                            myLogger.XmlLog("GetPackageUserAuthDataForCardType2_Out", res)
                            m_Response = res

                            If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                                ' An empty biometric type is passed to SetUserPackageAuthDataList
                                ' because only card data is read here.
                                log("GetUserAuthData", True, retry)
                                'Obtained User information from copier
                                numOfObtained = CMessageUtility.SetUserPackageAuthDataList(deviceAuthType, deviceCardType, res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, "")

                                If Not breaksign AndAlso numOfObtained < obtainCount Then
                                    ' A page shorter than 100 entries ends the loop.
                                    Exit For
                                End If
                            Else
                                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False, retry)
                                Return False
                            End If
                        Catch ex As Exception
                            log("GetUserAuthData", False, retry)
                            Return False
                        End Try
                    End If

                Next

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Chooses the reader. PKI-mode devices skip auth data and report success; otherwise the
        ''' bulk reader runs when m_SupportApiList contains AppReqGetPackageUserAuthData, and the
        ''' per-user GetUserAuthData runs when it does not.
        ''' </summary>
        Public Function GetUserAuthDataSelect() As Boolean
            If True = Me.IsPKIModeDev() Then
                Return True
            End If
            If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
                Return Me.GetPackageUserAuthData()
            Else
                Return Me.GetUserAuthData()
            End If
        End Function

        ''' <summary>
        ''' Makes the same choice for the second card type, falling back to
        ''' GetUserAuthDataForCardType2 when the bulk request is not listed.
        ''' </summary>
        Public Function GetUserAuthDataSelectForCardType2() As Boolean
            If True = Me.IsPKIModeDev() Then
                Return True
            End If
            If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
                Return Me.GetPackageUserAuthDataForCardType2()
            Else
                Return Me.GetUserAuthDataForCardType2()
            End If
        End Function

        ''' <summary>
        ''' Per-user reader that sends one AppReqGetUserAuthData request for each qualifying user
        ''' already in UserCollection. An empty UserCollection sends nothing and returns True.
        ''' </summary>
        Public Function GetUserAuthData() As Boolean

            If isSupportUser() = False Then
                Return True
            ElseIf isSupportAuthDevice() = False Then
                Return True
            End If

            Dim cardReader As String = getCardType()

            Dim execCount As Integer = 0
            Dim timeout As Integer = 1000
            Dim obtainCount As Integer = 100
            Dim attachedFile As String = ""

            Dim breaksign As Boolean = False

            Try

                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1

                    Dim userinfo As DataObjectV67.Device.UserAuth.CUserInfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)

                    'カード情報を持っていない場合は処理しない
                    Dim deviceAuthType As String = ""

                    ' Biometric data is preferred: a user whose BiometricAuthData and CardAuthData
                    ' are both "Exist" is read as BiometricAuth only. A user with neither is
                    ' skipped.
                    If "Exist".Equals(userinfo.AuthUserSetting.BiometricAuthData) Then
                        deviceAuthType = "BiometricAuth"
                    ElseIf "Exist".Equals(userinfo.AuthUserSetting.CardAuthData) Then
                        deviceAuthType = "CardAuth"
                    Else
                        Continue For
                    End If

                    Try
                        ' The temporary path combines AuthNo with a random number from m_rnd; for
                        ' example, AuthNo 12 and random 4711 give authtemp_12_4711.bin in
                        ' m_DataFolder.
                        attachedFile = String.Format(m_DataFolder + "\authtemp_{0}_{1}.bin", userinfo.AuthUserSetting.AuthNo, m_rnd.Next)

                        ' Any file already at that path is deleted before the request so the reply
                        ' does not mix with old content.
                        If System.IO.File.Exists(attachedFile) = True Then System.IO.File.Delete(attachedFile)

                        Dim ctx As String = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>", m_AuthKey, userinfo.AuthUserSetting.AuthNo, deviceAuthType)
                        myLogger.XmlLog("GetUserAuthData_In", ctx)
                        ' Unlike the list requests, this call also passes attachedFile and
                        ' breaksign. SetAuthData below is given both the reply and that file path.
                        Dim res As String = m_Req.Request("AppReqGetUserAuthData", execCount, timeout, ctx, attachedFile, breaksign)
                        myLogger.XmlLog("GetUserAuthData_Out", res)
                        m_Response = res

                        ' The attachment path is logged for each user.
                        myLogger.log(attachedFile, "GetUserAuthData_AttachmentFile", "")

                        If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                            log("GetUserAuthData", True, userinfo.AuthUserSetting.AuthNo)
                            'Obtained User information from copier
                            CMessageUtility.SetAuthData(res, m_MessageNamespace, attachedFile, userinfo)
                        Else
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                            GetOpenApiError()
                            log("GetUserAuthData", False)
                            ' A rejected user ends the whole loop with False; the Finally block
                            ' still runs for this user.
                            Return False
                        End If
                    Catch ex As Exception
                        ' An exception for one user is logged and the loop moves on to the next
                        ' user, so it does not turn the final result into False.
                        log("GetUserAuthData", False)
                    Finally
                        ' Runs on every exit from the per-user Try, including the Return False
                        ' above, and removes the temporary file if it exists.
                        If System.IO.File.Exists(attachedFile) = True Then System.IO.File.Delete(attachedFile)
                    End Try
                Next

                Return True
            Catch ex As Exception
                'ERROR!!
                log("GetUserAuthData", False)
                ' Reached only for exceptions thrown outside the per-user Try, such as while
                ' reading the collection itself.
                Return False
            End Try

        End Function

#End Region

#End Region

    End Class

End Namespace
