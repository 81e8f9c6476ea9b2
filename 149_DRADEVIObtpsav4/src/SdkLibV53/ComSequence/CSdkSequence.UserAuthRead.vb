' Exchanges XML request messages with the device over m_Req to write user and track usage
' counters, read track counters, read public-user and registered-user authentication data, and
' register edited users. Each request method builds its message around the shared m_AuthKey (and
' m_LockKey for writes), logs the request and the reply through myLogger, keeps the reply in
' m_Response and checks it with CMessageUtility.IsAck. On a non-ACK reply it stores the parsed
' fault in m_Fault, calls GetOpenApiError and returns False. Read results are merged by
' CMessageUtility helpers into m_targetDevice.DeviceDataB02.Authentication, and features the
' device does not support are skipped with a True result. The two Select methods use the device's
' supported API list to choose between a paged bulk read and a per-user read.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.DataConvert
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV53.ComSequence

Namespace SdkLibV53.ComSequence
    Partial Public MustInherit Class CSdkSequence

        '通信用オブジェクト

#Region "SetUserCounter"

        ''' <summary>
        ''' ユーザカウンタ書き込み処理
        ''' </summary>
        ''' <returns>[True]:成功  [False]:失敗</returns>
        ''' <remarks></remarks>
        Public Function SetUserCounter(_UserInfoCollection As Device.UserAuth.CUserInfoCollection) As Boolean
            ' When user support is absent, no request is sent and the method returns True, so
            ' callers see a device without users as successfully written.
            If isSupportUser() = False Then Return True
            Dim iFor As Integer
            Dim iOffset As Integer = 0
            Dim iTimeOut As Integer = 1000
            Dim sCounterData As String
            Dim rc As Boolean
            Try
                ' Each user gets its own request, and the loop stops at the first non-ACK reply.
                ' Counters for users sent before that reply stay written on the device, while
                ' later users are never sent. An empty collection sends nothing and returns True.
                For iFor = 0 To _UserInfoCollection.Count - 1
                    Dim userInfo As Device.UserAuth.CUserInfo = _UserInfoCollection(iFor)
                    ' userInfo and _UserInfoCollection(iFor) are the same entry. GetUserCounter
                    ' turns it into the XML fragment that is inserted as {2} after the LockKey
                    ' element.
                    sCounterData = CMessageUtility.GetUserCounter(_UserInfoCollection(iFor))

                    ' {0} is m_AuthKey and {1} is m_LockKey. BackUp is always sent as true,
                    ' together with a fixed BackUpPassword literal.
                    Dim strRequest As String = String.Format("<AppReqSetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>MYSKIMGS</BackUpPassword><LockKey>{1}</LockKey>{2}</AppReqSetAuthCounter>", m_AuthKey, m_LockKey, sCounterData)
                    myLogger.XmlLog("SetUserCounter_In", strRequest)
                    ' iOffset 0 and iTimeOut 1000 are passed unchanged on every call in this loop.
                    Dim strResponse As String = m_Req.Request("AppReqSetAuthCounter", iOffset, iTimeOut, strRequest)
                    myLogger.XmlLog("SetUserCounter_Out", strResponse)

                    ' m_Response holds only the latest reply, so after a failure it holds the
                    ' rejecting response for the caller to inspect.
                    m_Response = strResponse
                    If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                        log("SetUserCounter", True, userInfo.AuthUserSetting.UserName)
                    Else
                        '応答がACKでなければFault取得
                        m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        ' GetOpenApiError runs only after m_Fault has been set from this reply, so
                        ' it works on the fault of the user that was just rejected.
                        GetOpenApiError()
                        log("SetUserCounter", False, userInfo.AuthUserSetting.UserName)
                        Return False
                    End If
                    userInfo = Nothing
                Next
                Return True
            Catch ex As Exception
                log("SetUserCounter", False, "Exception")
                Return False
            End Try
        End Function

#End Region

#Region "SetTrackCounter"

        ''' <summary>
        ''' トラックカウンタ書き込み処理
        ''' </summary>
        ''' <returns>[True]:成功  [False]:失敗</returns>
        ''' <remarks></remarks>
        Public Function SetTrackCounter(_TrackInfoCollection As Device.UserAuth.CTrackInfoCollection) As Boolean
            ' Gated on track support instead of user support. An unsupported device gets no
            ' request and the method returns True.
            If isSupportTrack() = False Then Return True
            Dim iFor As Integer
            Dim iOffset As Integer = 0
            Dim iTimeOut As Integer = 1000
            Dim sCounterData As String
            Dim rc As Boolean
            Try
                ' Mirrors SetUserCounter, one track per request. The first rejected track stops
                ' the loop and returns False, and tracks sent before it keep their new counters.
                For iFor = 0 To _TrackInfoCollection.Count - 1
                    Dim trackInfo As Device.UserAuth.CTrackInfo = _TrackInfoCollection(iFor)
                    ' GetTrackCounter builds the counter fragment for this track, which is placed
                    ' after LockKey as {2} in the request below.
                    sCounterData = CMessageUtility.GetTrackCounter(_TrackInfoCollection(iFor))

                    Dim strRequest As String = String.Format("<AppReqSetTrackCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>MYSKIMGS</BackUpPassword><LockKey>{1}</LockKey>{2}</AppReqSetTrackCounter>", m_AuthKey, m_LockKey, sCounterData)
                    myLogger.XmlLog("SetTrackCounter_In", strRequest)
                    Dim strResponse As String = m_Req.Request("AppReqSetTrackCounter", iOffset, iTimeOut, strRequest)
                    myLogger.XmlLog("SetTrackCounter_Out", strResponse)

                    m_Response = strResponse
                    If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                        log("SetTrackCounter", True, trackInfo.TrackSetting.TrackName)
                    Else
                        '応答がACKでなければFault取得
                        m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        GetOpenApiError()
                        log("SetTrackCounter", False, trackInfo.TrackSetting.TrackName)
                        Return False
                    End If
                    trackInfo = Nothing
                Next
                Return True
            Catch ex As Exception
                ' Exceptions end the batch with False and log "Exception" instead of a track name.
                log("SetTrackCounter", False, "Exception")
                Return False
            End Try
        End Function

#End Region

#Region "GetTrackCounter"

        ''' <summary>
        ''' トラックカウンタ情報取得処理
        ''' </summary>
        ''' <returns>[True]:成功  [False]:失敗</returns>
        ''' <remarks></remarks>
        Public Function GetTrackCounter() As Boolean
            ' Without track support nothing is read and True is returned, leaving TrackCollection
            ' as it was.
            If isSupportTrack() = False Then Return True

            Dim iOffset As Integer = 0
            Dim iTimeOut As Integer = 1000
            Dim iResponseCount As Integer
            Dim iReqCount As Integer = 100
            Dim iResponseLoopCount As Integer
            Dim strRequest, strResponse As String
            ' hashTrack maps each TrackID to its index in TrackCollection, which lets
            ' SetTrackCounter find the local track for each returned counter by ID. If two tracks
            ' share an ID, the later index wins because the Hashtable indexer overwrites the
            ' earlier one.
            Dim hashTrack As New Hashtable
            Dim iIndex As Integer
            Try
                For iIndex = 0 To m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
                    hashTrack(m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Item(iIndex).TrackSetting.TrackID) = iIndex
                Next

                ' Page n asks for private-track counters from Start (n-1)*100+1 with Length 100,
                ' so page 1 starts at 1, page 2 at 101 and page 10 at 901. With at most 10 pages,
                ' at most 1000 counters are read.
                For iResponseLoopCount = 1 To 10
                    'ユーザカウンタリクエスト作成
                    strRequest = String.Format("<AppReqGetTrackCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackCounterListCondition><TrackType>Private</TrackType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></TrackCounterListCondition></AppReqGetTrackCounterInfo>", m_AuthKey, (iResponseLoopCount - 1) * iReqCount + 1, iReqCount)

                    '通信ログ出力
                    myLogger.XmlLog("GetTrackCounter_In", strRequest)
                    'ユーザカウンタリクエスト送信
                    strResponse = m_Req.Request("AppReqGetTrackCounterInfo", iOffset, iTimeOut, strRequest)
                    '通信ログ出力
                    myLogger.XmlLog("GetTrackCounter_Out", strResponse)
                    ' Stored before the ACK check, so m_Response holds the last page's reply
                    ' whether it succeeded or failed.
                    m_Response = strResponse
                    '応答がACKであればレスポンスメッセージでオブジェクトを更新
                    If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                        ' SetTrackCounter writes the page's counters into TrackCollection through
                        ' hashTrack and returns how many entries it read from this reply.
                        iResponseCount = CMessageUtility.SetTrackCounter(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection, hashTrack)
                        log("GetTrackCounter", True)
                        '応答から取得できてる数が、リクエストした数に満たなければループを抜ける
                        If iResponseCount < iReqCount Then
                            ' A short page ends the loop. For example, 230 tracks come back as
                            ' 100, 100 and 30, and the loop stops after the third request. With
                            ' exactly 200 tracks a third request is still sent, because only a
                            ' page shorter than 100 ends the loop.
                            Exit For
                        End If
                    Else
                        'NG
                        m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        GetOpenApiError()
                        ' Besides the fault, this method also sets LastError to
                        ' GETAUTH_USER_COUNTER; no other method here sets LastError.
                        LastError = CSdkSequence.ESDKLIBERROR.GETAUTH_USER_COUNTER
                        log("GetTrackCounter", False)
                        Return False
                    End If
                Next

                ' This is also reached after 10 full pages, in which case any tracks beyond the
                ' first 1000 are not read.
                Return True
            Catch ex As Exception
                ' An exception returns False without updating m_Fault, so m_Fault may still hold
                ' an earlier value.
                log("GetTrackCounter", False)
                Return False
            End Try
        End Function

#End Region

#Region "GetPublicUserAuthSetting"
        ''' <summary>
        ''' PublicUserCountを取得します.
        ''' </summary>
        ''' <returns>[True]:成功  [False]:失敗</returns>
        ''' <remarks></remarks>
        Public Function GetPublicUserAuthSetting() As Boolean
            ' Without public-user support nothing is requested and True is returned.
            If isSupportPublicUser() = False Then Return True

            Dim rc As Boolean
            Dim iOffset As Integer = 0
            Dim iTimeOut As Integer = 1000

            Try
                ' Requests a single public user (Start 1, Length 1) with backup output enabled.
                Dim strRequest As String = String.Format("<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserListCondition><UserType>Public</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>1</Start><Length>1</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>MYSKIMGS</BackUpPassword></UserListCondition></AppReqGetUserAuthSetting>", m_AuthKey)
                myLogger.XmlLog("GetPublicUserAuthSetting_In", strRequest)
                Dim strResponse As String = m_Req.Request("AppReqGetUserAuthSetting", iOffset, iTimeOut, strRequest)
                myLogger.XmlLog("GetPublicUserAuthSetting_Out", strResponse)

                ' Kept before the ACK check, so a rejected reply is still available in m_Response.
                m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    ' SetPublicUser parses the reply into Authentication.AuthSetting, which is the
                    ' only object this method updates.
                    rc = CMessageUtility.SetPublicUser(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
                    log("GetPublicUserAuthSetting", True)
                Else
                    'NG
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetPublicUserAuthSetting", False)
                    Return False
                End If


                ' On an ACK reply the result is True once the reply has been applied to
                ' AuthSetting.
                Return True
            Catch ex As Exception
                log("GetPublicUserAuthSetting", False)
                Return False
            End Try
        End Function
#End Region

#Region "GetPackageUserAuthData"
        ''' <summary>
        ''' 登録ユーザデータを取得する
        ''' </summary>
        ''' <returns>[True]:成功  [False]:失敗</returns>
        ''' <remarks>AuthKey指定時</remarks>
        Public Function GetPackageUserAuthData() As Boolean
            ' Both user support and an authentication device are required, and lacking either one
            ' is reported as success with nothing read.
            If isSupportUser() = False Then Return True
            If isSupportAuthDevice() = False Then Return True

            Dim cardType As String = ""

            Dim strBodyText As String = ""
            Dim iOffset As Integer = 0
            Dim iTimeout As Integer = 1000
            Dim iTotal As Integer = 100
            Dim strBiometricAuthDeviceType As String = ""
            Dim strBioBodyText As String = ""
            Dim iCardType As Integer = 0
            Dim strDeviceAuthMethod As String
            Try
                ' Biometric takes precedence over card, so when the device supports both, only
                ' biometric data is requested. GetBioAuthType(iCardType) supplies the device type
                ' for the BiometricAuthDeviceType element, and strBodyText stays empty.
                If isSupportAuthDeviceBiometric() = True Then
                    strDeviceAuthMethod = "BiometricAuth"
                    strBiometricAuthDeviceType = GetBioAuthType(iCardType)
                    strBioBodyText = String.Format("<BiometricAuthDeviceType>{0}</BiometricAuthDeviceType>", strBiometricAuthDeviceType)
                ElseIf isSupportAuthDeviceCard() = True Then
                    ' For card authentication, the CardType element comes from getCardType and
                    ' strBioBodyText stays empty. As a result, exactly one of the two optional
                    ' elements is appended to the request.
                    strDeviceAuthMethod = "CardAuth"
                    'カード認証に利用できるカード情報が存在する場合で機器のサポートするカードがあればそれを設定
                    cardType = getCardType()
                    strBodyText = String.Format("<CardType>{0}</CardType>", cardType)
                    ' Without a usable card type no request can be built, and this is reported as
                    ' success.
                    If cardType = String.Empty Then Return True
                Else
                    ' A device that has an authentication device but neither biometric nor card
                    ' support returns False, unlike the unsupported cases above, which return
                    ' True.
                    Return False
                End If
                Dim iRespoonseNum As Integer
                Dim ifor As Integer
                ' Uses the same paging as GetTrackCounter: 100 users per request from Start
                ' (n-1)*100+1, at most 10 requests, ending early on a page shorter than 100.
                For ifor = 1 To 10

                    If Not strDeviceAuthMethod.Equals("") Then
                        Try
                            ' {4} and {5} are the card and biometric fragments, and one of them is
                            ' always empty here.
                            Dim strRequest As String = String.Format("<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod>{4}{5}</AppReqGetPackageUserAuthData>", m_AuthKey, (ifor - 1) * iTotal + 1, iTotal, strDeviceAuthMethod, strBodyText, strBioBodyText)
                            '通信ログ出力
                            myLogger.XmlLog("GetPackageUserAuthData_In", strRequest)
                            'ユーザカウンタリクエスト送信
                            Dim strResponse As String = m_Req.Request("AppReqGetPackageUserAuthData", iOffset, iTimeout, strRequest)
                            myLogger.XmlLog("GetPackageUserAuthData_Out", strResponse)
                            m_Response = strResponse
                            '応答がACKであればレスポンスメッセージでオブジェクトを更新
                            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                                ' The third log argument is the page number rather than a user.
                                log("GetUserAuthData", True, ifor)
                                ' SetUserPackageAuthDataList merges the page into UserCollection
                                ' using the method, card type and biometric type chosen above, and
                                ' returns the number of users it read from this reply.
                                iRespoonseNum = CMessageUtility.SetUserPackageAuthDataList(strDeviceAuthMethod, cardType, strResponse, _
                                                                                                    m_MessageNamespace, _
                                                                                                    m_targetDevice.DeviceDataB02.Authentication.UserCollection, _
                                                                                                    strBiometricAuthDeviceType)

                                If iRespoonseNum < iTotal Then
                                    Exit For
                                End If
                            Else
                                '応答がACKでなければFault取得
                                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False, ifor)
                                Return False
                            End If
                        Catch ex As Exception
                            ' An exception on any page is logged with the page number and returns
                            ' False. Pages merged before it stay in UserCollection.
                            log("GetUserAuthData", False, ifor)
                            Return False
                        Finally

                        End Try
                    End If

                Next 'ユーザ数ループEND
                ' Reached after a short page or after 10 full pages, so at most 1000 users are
                ' read.
                Return True
            Catch ex As Exception
                ' Exceptions outside the page loop return False without a log entry.
                Return False
            End Try
        End Function
#End Region

#Region "GetPackageUserAuthDataForCardType2"
        ''' <summary>
        ''' 登録ユーザデータを取得する
        ''' </summary>
        ''' <returns>[True]:成功  [False]:失敗</returns>
        ''' <remarks>AuthKey指定時</remarks>
        Public Function GetPackageUserAuthDataForCardType2() As Boolean
            ' Has the same preconditions as GetPackageUserAuthData, and lacking either one returns
            ' True without a request.
            If isSupportUser() = False Then Return True
            If isSupportAuthDevice() = False Then Return True

            ' The initial value is replaced by getCardType2 on the only path that goes on to send
            ' requests.
            Dim cardType As String = "Felica"

            Dim iOffset As Integer = 0
            Dim iTimeout As Integer = 1000
            Dim iTotal As Integer = 100
            Dim iCardType As Integer = 0
            Try
                Dim deviceAuthMethod As String

                ' Only card authentication data is read here. Devices without card support return
                ' True, and biometric data is never requested.
                If isSupportAuthDeviceCard() = True Then
                    deviceAuthMethod = "CardAuth"
                    'カード認証に利用できるカード情報が存在する場合で機器のサポートするカードがあればそれを設定
                    cardType = getCardType2()
                Else
                    Return True
                End If
                Dim iRespoonseNum As Integer
                Dim ifor As Integer
                For ifor = 1 To 10

                    ' cardType does not change inside the loop. If it is empty, no request is sent
                    ' on any pass and the method ends with True.
                    If deviceAuthMethod.Equals("CardAuth") AndAlso cardType.Length > 0 Then
                        Try
                            ' The paged request is the same as in GetPackageUserAuthData, except
                            ' that CardType is always present and no biometric element is sent.
                            Dim strRequest As String = String.Format("<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType></AppReqGetPackageUserAuthData>", m_AuthKey, (ifor - 1) * iTotal + 1, iTotal, deviceAuthMethod, cardType)
                            '通信ログ出力
                            myLogger.XmlLog("GetPackageUserAuthDataForCardType2_In", strRequest)
                            'ユーザカウンタリクエスト送信
                            Dim strResponse As String = m_Req.Request("AppReqGetPackageUserAuthData", iOffset, iTimeout, strRequest)
                            myLogger.XmlLog("GetPackageUserAuthDataForCardType2_Out", strResponse)
                            m_Response = strResponse
                            '応答がACKであればレスポンスメッセージでオブジェクトを更新
                            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                                log("GetUserAuthData", True, ifor)
                                ' An empty biometric device type is passed because only card data
                                ' is read.
                                iRespoonseNum = CMessageUtility.SetUserPackageAuthDataList(deviceAuthMethod, cardType, strResponse, _
                                                                                                    m_MessageNamespace, _
                                                                                                    m_targetDevice.DeviceDataB02.Authentication.UserCollection, _
                                                                                                    "")

                                If iRespoonseNum < iTotal Then
                                    Exit For
                                End If
                            Else
                                '応答がACKでなければFault取得
                                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False, ifor)
                                Return False
                            End If
                        Catch ex As Exception
                            log("GetUserAuthData", False, ifor)
                            Return False
                        Finally

                        End Try
                    End If

                Next 'ユーザ数ループEND
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region

#Region "GetUserAuthDataSelect"
        ''' <summary>
        ''' 複数対応の場合にAPI毎に呼び出しをわける
        ''' </summary>
        ''' <returns>[True]:成功  [False]:失敗</returns>
        ''' <remarks></remarks>
        Public Function GetUserAuthDataSelect() As Boolean
            ' Devices in PKI mode skip user authentication data entirely and report success.
            If IsPKIModeDev() = True Then
                Return True
            End If
            ' The bulk paged API is used when the device lists AppReqGetPackageUserAuthData among
            ' its supported APIs. Otherwise the data is fetched one user at a time.
            If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") = True Then
                Return GetPackageUserAuthData()
            Else
                Return GetUserAuthData()
            End If
        End Function
#End Region

#Region "GetUserAuthDataSelectForCardType2"
        ''' <summary>
        ''' 複数対応の場合にAPI毎に呼び出しをわける
        ''' </summary>
        ''' <returns>[True]:成功  [False]:失敗</returns>
        ''' <remarks></remarks>
        Public Function GetUserAuthDataSelectForCardType2() As Boolean
            ' Makes the same choice for the second card type, routing to the CardType2 variants.
            If IsPKIModeDev() = True Then
                Return True
            End If
            If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") = True Then
                Return GetPackageUserAuthDataForCardType2()
            Else
                Return GetUserAuthDataForCardType2()
            End If
        End Function
#End Region

#Region "GetUserAuthData"
        ''' <summary>
        ''' 登録ユーザデータを取得する
        ''' </summary>
        ''' <returns>[True]:成功  [False]:失敗</returns>
        ''' <remarks>AuthKey指定時</remarks>
        Public Function GetUserAuthData() As Boolean
            ' Requires user support and an authentication device, and lacking either one returns
            ' True.
            If isSupportUser() = False Then Return True
            If isSupportAuthDevice() = False Then Return True

            Dim cardType As String = getCardType()

            Dim iOffset As Integer = 0
            Dim iTimeout As Integer = 1000
            Dim iTotal As Integer = 100
            Dim strFilePath As String = ""
            Dim userInfo As Device.UserAuth.CUserInfo
            Dim myAuthMethod As String
            Dim attachFlag As Boolean = False
            Try
                ' Only users already present in UserCollection are queried, and each one is
                ' updated in place. An empty collection sends no request and returns True.
                For ifor As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1

                    '認証ユーザ単位にAPIコールしユーザ情報の取得を行う
                    userInfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(ifor)
                    myAuthMethod = ""
                    ' Biometric data wins when a user has both data kinds flagged "Exist". A user
                    ' with neither flag is skipped without a request.
                    If "Exist".Equals(userInfo.AuthUserSetting.BiometricAuthData) Then
                        myAuthMethod = "BiometricAuth"
                    Else
                        If "Exist".Equals(userInfo.AuthUserSetting.CardAuthData) Then
                            myAuthMethod = "CardAuth"
                        End If
                    End If

                    If myAuthMethod.Equals("") Then
                        Continue For
                    Else
                        Try
                            ' The temporary path combines AuthNo with m_rnd.Next. For example,
                            ' AuthNo 12 and random 345 give authtemp_12_345.bin under
                            ' m_DataFolder. Any leftover file with that name is deleted before the
                            ' request.
                            strFilePath = String.Format(m_DataFolder & "\authtemp_{0}_{1}.bin", userInfo.AuthUserSetting.AuthNo, m_rnd.Next)
                            If System.IO.File.Exists(strFilePath) Then
                                System.IO.File.Delete(strFilePath)
                            End If
                            ' The request names one user by AuthNo and one authentication method,
                            ' and strFilePath and attachFlag are passed with it to m_Req.Request.
                            Dim strRequest As String = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>", m_AuthKey, userInfo.AuthUserSetting.AuthNo, myAuthMethod)
                            '通信ログ出力
                            myLogger.XmlLog("GetUserAuthData_In", strRequest)
                            'ユーザカウンタリクエスト送信
                            Dim strResponse As String = m_Req.Request("AppReqGetUserAuthData", iOffset, iTimeout, strRequest, strFilePath, attachFlag)
                            myLogger.XmlLog("GetUserAuthData_Out", strResponse)
                            m_Response = strResponse
                            'ログ用生成の一時ファイルの内容をコピーする
                            myLogger.log(strFilePath, "GetUserAuthData_AttachmentFile", "")
                            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                                log("GetUserAuthData", True, userInfo.AuthUserSetting.AuthNo)

                                ' SetAuthData reads the reply and the file at strFilePath into
                                ' this userInfo, so it has to run before the Finally block deletes
                                ' the file.
                                CMessageUtility.SetAuthData(strResponse, m_MessageNamespace, strFilePath, userInfo)
                            Else
                                '応答がACKでなければFault取得
                                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False)
                                ' The first rejected user stops the loop, and users read before it
                                ' keep their data.
                                Return False
                            End If
                        Catch ex As Exception
                            log("GetUserAuthData", False)
                            Return False
                        Finally
                            ' The Finally block removes the temporary file whether the call
                            ' succeeded, was rejected or threw, including on the Return paths
                            ' above.
                            If System.IO.File.Exists(strFilePath) Then
                                System.IO.File.Delete(strFilePath)
                            End If
                        End Try
                    End If

                Next 'ユーザ数ループEND
                Return True
            Catch ex As Exception
                log("GetUserAuthData", False)
                Return False
            End Try
        End Function
#End Region

#Region "GetUserAuthDataForCardType2"
        ''' <summary>
        ''' 登録ユーザデータを取得する
        ''' </summary>
        ''' <returns>[True]:成功  [False]:失敗</returns>
        ''' <remarks>AuthKey指定時</remarks>
        Public Function GetUserAuthDataForCardType2() As Boolean
            If isSupportUser() = False Then Return True
            If isSupportAuthDevice() = False Then Return True

            ' getCardType2 decides whether any request is sent at all; an empty result skips every
            ' user.
            Dim cardType As String = getCardType2()

            Dim iOffset As Integer = 0
            Dim iTimeout As Integer = 1000
            Dim iTotal As Integer = 100
            Dim strFilePath As String = ""
            Dim userInfo As Device.UserAuth.CUserInfo
            Dim myAuthMethod As String
            Dim attachFlag As Boolean = False
            Try
                For ifor As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1

                    '認証ユーザ単位にAPIコールしユーザ情報の取得を行う
                    userInfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(ifor)
                    myAuthMethod = ""
                    If "Exist".Equals(userInfo.AuthUserSetting.BiometricAuthData) Then
                        myAuthMethod = "BiometricAuth"
                    Else
                        If "Exist".Equals(userInfo.AuthUserSetting.CardAuthData) Then
                            myAuthMethod = "CardAuth"
                        End If
                    End If

                    ' Only card users are read here. A user flagged for both biometric and card
                    ' data gets BiometricAuth above, so that user is skipped by this condition.
                    If myAuthMethod.Equals("CardAuth") AndAlso cardType.Length > 0 Then
                        Try
                            strFilePath = String.Format(m_DataFolder & "\authtemp_{0}_{1}.bin", userInfo.AuthUserSetting.AuthNo, m_rnd.Next)
                            If System.IO.File.Exists(strFilePath) Then
                                System.IO.File.Delete(strFilePath)
                            End If
                            Dim strRequest As String = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>", m_AuthKey, userInfo.AuthUserSetting.AuthNo, myAuthMethod)
                            '通信ログ出力
                            myLogger.XmlLog("GetUserAuthData_In", strRequest)
                            'ユーザカウンタリクエスト送信
                            Dim strResponse As String = m_Req.Request("AppReqGetUserAuthData", iOffset, iTimeout, strRequest, strFilePath, attachFlag)
                            myLogger.XmlLog("GetUserAuthData_Out", strResponse)
                            m_Response = strResponse
                            'ログ用生成の一時ファイルの内容をコピーする
                            myLogger.log(strFilePath, "GetUserAuthData_AttachmentFile", "")
                            If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                                log("GetUserAuthData", True, userInfo.AuthUserSetting.AuthNo)

                                ' Must run before the Finally block deletes the temporary file
                                ' that SetAuthData reads from.
                                CMessageUtility.SetAuthData(strResponse, m_MessageNamespace, strFilePath, userInfo)
                            Else
                                '応答がACKでなければFault取得
                                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False)
                                Return False
                            End If
                        Catch ex As Exception
                            log("GetUserAuthData", False)
                            Return False
                        Finally
                            ' The temporary file is deleted on every exit from the Try, just as in
                            ' GetUserAuthData.
                            If System.IO.File.Exists(strFilePath) Then
                                System.IO.File.Delete(strFilePath)
                            End If
                        End Try
                    End If 'If myAuthMethod.Equals("CardAuth") AndAlso cardType.Length > 0 Then

                Next 'ユーザ数ループEND
                Return True
            Catch ex As Exception
                log("GetUserAuthData", False)
                Return False
            End Try
        End Function
#End Region

#Region "WriteUserAuthSetting"
        ''' <summary>
        ''' 1ユーザ該認証ユーザの登録処理を行う
        ''' </summary>
        ''' <returns>[True]:成功  [False]:失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthSettingForUpdate(_UserInfoCollection As Device.UserAuth.CUserInfoCollection, _AuthMode As Device.UserAuth.Parameter.CAuthMode) As Boolean
            ' Without user support nothing is written and True is returned.
            If isSupportUser() = False Then Return True
            ' Nothing or an empty collection returns True without any request.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then Return True
            Dim iOffset As Integer = 0
            Dim iTimeOut As Integer = 1000
            Dim bAuto As Boolean = False
            Dim bOverWrite As Boolean = True
            Dim iCount As Integer = 0

            Try
                ' Only users whose EditFlag is Registered are sent, one request each, and all
                ' other entries are passed over.
                For ifor As Integer = 0 To _UserInfoCollection.Count - 1
                    Dim userInfo As Device.UserAuth.CUserInfo = _UserInfoCollection(ifor)

                    '②メッセージ用に編集処理を行う
                    If userInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                        ' GetAuthUserSettingMessage also receives isSupportUserAuthAndTrack() and
                        ' IsDeletePassword(_AuthMode), so the user XML depends on the device's
                        ' capability and the given auth mode. Auto and OverWrite are written as
                        ' "false" and "true" because Boolean.ToString gives "False"/"True", which
                        ' ToLower then lowercases.
                        Dim strXMLUserInfo As String = _
                        CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, _
                                                                  isSupportUserAuthAndTrack(), _
                                                                  IsDeletePassword(_AuthMode))

                        '③ユーザ登録処理を行う
                        Dim strRequest As String = _
                        String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", _
                                      m_AuthKey, _
                                      bAuto.ToString.ToLower, _
                                      bOverWrite.ToString.ToLower, _
                                      m_LockKey, _
                                      strXMLUserInfo)
                        '通信ログ出力
                        myLogger.XmlLog("WriteUserAuthSettingForUpdate_In", strRequest)
                        'ユーザカウンタリクエスト送信
                        Dim strResponse As String = m_Req.Request("AppReqSetUserAuthSetting", iOffset, iTimeOut, strRequest)
                        myLogger.XmlLog("WriteUserAuthSettingForUpdate_Out", strResponse)
                        m_Response = strResponse
                        If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                            ' iCount counts the users accepted during this call.
                            iCount += 1
                            log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)
                        Else
                            'NG
                            Try
                                ' GetFault and GetOpenApiError are wrapped so that a reply that
                                ' cannot be parsed as a fault still reaches the False return. If
                                ' GetFault throws, m_Fault keeps whatever it held before.
                                m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception

                            End Try

                            Dim strErrDetails As String = ""
                            ' m_Fault may be Nothing, so ErrorDetails is read only when a fault
                            ' object exists.
                            If Not m_Fault Is Nothing Then
                                strErrDetails = m_Fault.detail.Result.ErrorDetails
                            End If

                            log("RegistUserAuthSetting", False, userInfo.AuthUserSetting.UserName)
                            ' The first rejected user ends the batch, and users registered before
                            ' it stay on the device.
                            Return False
                        End If
                    Else
                        'NOP
                    End If
                Next
                Return True

            Catch ex As Exception
                ' Exceptions return False without a log entry, unlike the per-user failure path
                ' above.
                Return False
            Finally
            End Try

        End Function
#End Region

    End Class

End Namespace
