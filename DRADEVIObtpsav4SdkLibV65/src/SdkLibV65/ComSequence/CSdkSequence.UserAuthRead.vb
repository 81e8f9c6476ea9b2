' Reads and writes authentication-related data on a target device through XML requests: per-user
' counters, per-track counters, the public user setting, and user authentication data. Every
' method follows the same steps. It builds an XML body around m_AuthKey, logs it, and sends it
' through m_Req.Request. It keeps the raw reply in m_Response and checks it with
' CMessageUtility.IsAck. On an ACK it hands the reply to a CMessageUtility parser, which fills
' collections under m_targetDevice.DeviceDataB02.Authentication. On a NAK it stores the parsed
' fault in m_Fault and calls GetOpenApiError. The read methods page through results in blocks of
' 100 for at most 10 pages. The two Select methods choose between the package API and the older
' per-user API, depending on whether m_SupportApiList contains AppReqGetPackageUserAuthData.
Imports DRADEVIO.bt.psa.v4.DataObjectV65 ' ###2022v1.04###

Namespace SdkLibV65.ComSequence
    Partial Public MustInherit Class CSdkSequence
        '--------------------------------------------------------------------------------------------------
#Region "メンバ定数"
#End Region

#Region "メンバ変数"
#End Region

        '----------------------------------------------------------------------------
        Public Function GetUserCounter() As Boolean
            ' A device without user support returns success without sending anything, so
            ' UserCollection keeps whatever counters it already held.
            If IsSupportUser() = False Then
                ' 未サポートの場合は成功と見なす
                Return True
            End If
            ' fInitialized and the 1000 value are passed unchanged to m_Req.Request in every
            ' method of this file; their meaning lies inside that call, not here.
            Dim fInitialized As Integer = 0
            Dim iUserInitializedNum As Integer = 1000

            ' Page size. Each request asks for at most 100 users, and a page that comes back with
            ' fewer than 100 entries is treated as the last one.
            Dim intObtainLength = 100
            Dim retCount = 0
            ' ###2022v1.04### modify start
            Dim authNoIndexDict As New Hashtable
            ' addUserCount stays 0 in this method, so the start offset reduces to (page-1)*100+1,
            ' which gives 1, 101, 201 and so on.
            Dim addUserCount As Integer = 0
            ' resultFlag is only ever False here, so the stop test on the page loop depends solely
            ' on retCount.
            Dim resultFlag As Boolean = False
            ' ###2022v1.04### modify end

            Try
                ' AuthNoからindexを引くための辞書作成
                Dim index As Integer
                If "DeviceAndExtServer".Equals(Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType) Then
                End If
                ' Maps each AuthNo to its position in UserCollection so the parser can place each
                ' returned counter on the matching user. If two users share an AuthNo, the later
                ' index overwrites the earlier one, so the last such user receives the counter.
                For index = 0 To Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    authNoIndexDict(Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection(index).AuthUserSetting.AuthNo) = index
                Next index

                ' A cap of 10 pages of 100 means at most 1000 users are requested; users beyond
                ' the 1000th are never asked for.
                For page As Integer = 1 To 10
                    ' Example: page 2 gives Start = (2-1)*100+1+0 = 101 with Length 100, covering
                    ' users 101 to 200.
                    Dim strXml As String = String.Format("<AppReqGetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserCounterListCondition><UserType>User</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></UserCounterListCondition></AppReqGetAuthCounter>", Me.m_AuthKey, (page - 1) * intObtainLength + 1 + addUserCount, intObtainLength)
                    myLogger.XmlLog("GetUserCounter_In", strXml)
                    Dim strRes As String = Me.m_Req.Request("AppReqGetAuthCounter", fInitialized, iUserInitializedNum, strXml)
                    myLogger.XmlLog("GetUserCounter_Out", strRes)
                    ' m_Response always holds the last raw reply, so a caller can inspect it after
                    ' a failure.
                    Me.m_Response = strRes
                    ' On an ACK the parser writes the counters onto users found through
                    ' authNoIndexDict and returns a count, which is then compared against the page
                    ' size to decide whether to continue.
                    If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) = True Then
                        ' ###2022v1.04### modify start
                        retCount = Utility.CMessageUtility.SetUserCounter(strRes, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, authNoIndexDict)
                        ' ###2022v1.04### modify end
                        Me.log("GetUserCounter", True)
                        ' Paging stops once a page reports fewer than 100. A page of exactly 100
                        ' causes one more request: with 200 users, page 3 asks for Start 201 and
                        ' should come back short.
                        If resultFlag = False AndAlso retCount < intObtainLength Then
                            Exit For
                        End If
                    Else
                        ' On a NAK the fault is parsed before GetOpenApiError runs, and LastError
                        ' is set afterwards. Counters applied from earlier pages remain in
                        ' UserCollection.
                        Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                        GetOpenApiError()
                        Me.LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                        Me.log("GetUserCounter", False)
                        Return False
                    End If
                Next page
                ' Reached either after a short page or after all 10 pages came back full.
                Return True
            Catch ex As Exception
                ' Any exception, for example while parsing, yields False. This path does not set
                ' LastError.
                Me.log("GetUserCounter", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' ユーザカウンタ情報を設定
        ''' </summary>
        ''' <returns></returns>
        Public Function SetUserCounter(ByVal _UserInfoCollection As DataObjectV65.Device.UserAuth.CUserInfoCollection) As Boolean
            ' As with the read methods, lack of user support counts as success and nothing is
            ' sent.
            If IsSupportUser() = False Then
                ' 未サポートの場合は成功と見なす
                Return True
            End If

            Dim fInitialized As Integer = 0
            Dim iUserInitializedNum As Integer = 1000
            Dim index As Integer
            Dim usersettingList As String
            Dim userInfo As DataObjectV65.Device.UserAuth.CUserInfo

            Try
                ' One request per user, in collection order. An empty collection sends nothing and
                ' returns True. The first rejected user ends the loop, so earlier users are
                ' already written on the device and later ones are never sent.
                For index = 0 To _UserInfoCollection.Count - 1
                    ' userInfo is used only to put the user name into the log lines. The XML
                    ' fragment itself is produced by CMessageUtility.GetUserCounter from the same
                    ' item.
                    userInfo = _UserInfoCollection.Item(index)
                    ' <UserName> add
                    ' ###2022v1.04### modify start
                    usersettingList = Utility.CMessageUtility.GetUserCounter(_UserInfoCollection.Item(index))
                    ' ###2022v1.04### modify end
                    ' <SetAuthCounterList>要素の作成
                    Dim strXml As String = String.Format("<AppReqSetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword><LockKey>{1}</LockKey>{2}</AppReqSetAuthCounter>", Me.m_AuthKey, Me.m_LockKey, usersettingList)
                    ' The body wraps the utility's fragment together with m_AuthKey and the
                    ' current m_LockKey, so both must already be set on this object before the
                    ' call.
                    myLogger.XmlLog("SetUserCounter_In", strXml)
                    Dim strRes As String = Me.m_Req.Request("AppReqSetAuthCounter", fInitialized, iUserInitializedNum, strXml)
                    myLogger.XmlLog("SetUserCounter_Out", strRes)
                    Me.m_Response = strRes
                    ' The success log entry carries the user name, so each written user can be
                    ' traced individually.
                    If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) = True Then
                        ' ログ取得対応 20191024 UserName add
                        Me.log("SetUserCounter", True, userInfo.AuthUserSetting.UserName)
                    Else
                        ' A rejected user stores the fault and calls GetOpenApiError, but unlike
                        ' GetUserCounter it leaves LastError untouched.
                        Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                        GetOpenApiError()
                        ' ログ取得対応 20191024 UserName add
                        Me.log("SetUserCounter", False, userInfo.AuthUserSetting.UserName)
                        Return False
                    End If
                    ' Cleared at the end of each iteration; the next pass reassigns it before any
                    ' use.
                    userInfo = Nothing
                Next
                Return True
            Catch ex As Exception
                ' ログ取得対応 20191024 =>"Exception" add
                Me.log("SetUserCounter", False, "Exception")
                ' The exception path logs the literal "Exception" in the slot where the user name
                ' normally goes, then returns False.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' トラックカウンタ情報を設定
        ''' </summary>
        ''' <returns></returns>
        Public Function SetTrackCounter(ByVal _TrackInfoCollection As DataObjectV65.Device.UserAuth.CTrackInfoCollection) As Boolean
            ' Tracks have their own support check; an unsupported device reports success with no
            ' request.
            If IsSupportTrack() = False Then
                ' 未サポートの場合は成功と見なす
                Return True
            End If

            Dim fInitialized As Integer = 0
            Dim iUserInitializedNum As Integer = 1000
            Dim index As Integer
            Dim usersettingList As String
            Dim trackInfo As DataObjectV65.Device.UserAuth.CTrackInfo

            Try
                ' Mirrors SetUserCounter: one request per track in order. The first NAK stops the
                ' loop, leaving earlier tracks written and later ones unsent.
                For index = 0 To _TrackInfoCollection.Count - 1
                    ' trackInfo supplies only the track name for the log;
                    ' CMessageUtility.GetTrackCounter builds the request fragment.
                    trackInfo = _TrackInfoCollection.Item(index)
                    ' <TrackName> add
                    ' ###2022v1.04### modify start
                    usersettingList = Utility.CMessageUtility.GetTrackCounter(_TrackInfoCollection.Item(index))
                    ' ###2022v1.04### modify end
                    ' <TrackCounterInfo>要素の作成
                    Dim strXml As String = String.Format("<AppReqSetTrackCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword><LockKey>{1}</LockKey>{2}</AppReqSetTrackCounter>", Me.m_AuthKey, Me.m_LockKey, usersettingList)
                    myLogger.XmlLog("SetTrackCounter_In", strXml)
                    ' Uses the same AuthKey, LockKey and fragment layout as the user counter
                    ' write, but with the track request name.
                    Dim strRes As String = Me.m_Req.Request("AppReqSetTrackCounter", fInitialized, iUserInitializedNum, strXml)
                    myLogger.XmlLog("SetTrackCounter_Out", strRes)
                    Me.m_Response = strRes
                    If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) = True Then
                        ' ログ取得対応 20200811 TrackName add
                        Me.log("SetTrackCounter", True, trackInfo.TrackSetting.TrackName)
                    Else
                        ' Fault handling matches SetUserCounter: m_Fault is filled,
                        ' GetOpenApiError runs, LastError is not set, and False is returned.
                        Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                        GetOpenApiError()
                        ' ログ取得対応 20200811 TrackName add
                        Me.log("SetTrackCounter", False, trackInfo.TrackSetting.TrackName)
                        Return False
                    End If
                    trackInfo = Nothing
                Next
                Return True
            Catch ex As Exception
                ' ログ取得対応 20200811 =>"Exception" add
                Me.log("SetTrackCounter", False, "Exception")
                ' The exception path logs "Exception" in place of a track name.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' トラックカウンタ情報を取得
        ''' </summary>
        ''' <returns></returns>
        Public Function GetTrackCounter() As Boolean
            ' Skips with success when tracks are unsupported.
            If IsSupportTrack() = False Then
                ' 未サポートの場合は成功と見なす
                Return True
            End If

            Dim fInitialized As Integer = 0
            Dim intTrackInitializedNum As Integer = 1000

            ' Same page size of 100 as the user counter read.
            Dim intObtainLength = 100
            Dim retCount As Integer
            ' ###2022v1.04### modify start
            Dim trackNoIndexDict As New Hashtable
            ' ###2022v1.04### modify end

            Try
                ' TrackNoからindexを引くための辞書作成
                Dim index As Integer
                ' Keys the lookup on TrackID rather than a separate number. A duplicate TrackID
                ' keeps the last index, so only that track receives the returned counter.
                For index = 0 To Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
                    trackNoIndexDict(Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection(index).TrackSetting.TrackID) = index
                Next index

                ' The offset has no extra term here: page 3 starts at (3-1)*100+1 = 201. Only
                ' Private tracks are requested.
                For page As Integer = 1 To 10
                    Dim strXml As String = String.Format("<AppReqGetTrackCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackCounterListCondition><TrackType>Private</TrackType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></TrackCounterListCondition></AppReqGetTrackCounterInfo>", Me.m_AuthKey, (page - 1) * intObtainLength + 1, intObtainLength)
                    myLogger.XmlLog("GetTrackCounter_In", strXml)
                    Dim strRes As String = Me.m_Req.Request("AppReqGetTrackCounterInfo", fInitialized, intTrackInitializedNum, strXml)
                    myLogger.XmlLog("GetTrackCounter_Out", strRes)
                    Me.m_Response = strRes
                    ' On an ACK the parser merges the page into TrackCollection through
                    ' trackNoIndexDict and returns the count that controls paging.
                    If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) = True Then
                        ' ###2022v1.04### modify start
                        retCount = Utility.CMessageUtility.SetTrackCounter(strRes, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection, trackNoIndexDict)
                        ' ###2022v1.04### modify end
                        Me.log("GetTrackCounter", True)
                        ' Stops as soon as a page returns fewer than 100. A full page leads to the
                        ' next request, up to the 10-page cap of 1000 tracks.
                        If retCount < intObtainLength Then
                            Exit For
                        End If
                    Else
                        Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                        GetOpenApiError()
                        ' LastError is set to the same code that GetUserCounter uses on failure.
                        Me.LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                        Me.log("GetTrackCounter", False)
                        Return False
                    End If
                Next page
                Return True
            Catch ex As Exception
                ' An exception returns False without setting LastError.
                Me.log("GetTrackCounter", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' パブリックユーザ用情報を取得する。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPublicUserAuthSetting() As Boolean

            ' Same pass-through values for m_Req.Request as in the other methods.
            Dim fInitialized As Integer = 0
            Dim iUserInitializedNum As Integer = 1000

            'パブリック対応
            If IsSupportPublicUser() = False Then
                ' 未サポートの場合は成功と見なす
                Return True
            End If
            Try
                ' Asks for exactly one Public user entry (Start 1, Length 1), so there is no
                ' paging in this method.
                Dim strXml As String = String.Format("<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserListCondition><UserType>Public</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>1</Start><Length>1</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></UserListCondition></AppReqGetUserAuthSetting>", Me.m_AuthKey)
                myLogger.XmlLog("GetPublicUserAuthSetting_In", strXml)
                Dim strRes As String = Me.m_Req.Request("AppReqGetUserAuthSetting", fInitialized, iUserInitializedNum, strXml)
                myLogger.XmlLog("GetPublicUserAuthSetting_Out", strRes)
                Me.m_Response = strRes
                If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) = True Then
                    ' SetPublicUser stores the reply into AuthSetting. Its result in bRet does not
                    ' influence the return value; an ACK alone makes the method return True.
                    Dim bRet = Utility.CMessageUtility.SetPublicUser(strRes, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
                    Me.log("GetPublicUserAuthSetting", True)
                Else
                    ' A NAK stores the fault and calls GetOpenApiError but leaves LastError as it
                    ' was.
                    Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetPublicUserAuthSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Me.log("GetPublicUserAuthSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' ユーザ認証情報を取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetPackageUserAuthData() As Boolean
            '漏洩防止対応
            If isSupportUser() = False Then
                ' 未サポートの場合は成功と見なす
                Return True
            End If
            ' Both user support and auth-device support are required; missing either one is
            ' reported as success.
            If isSupportAuthDevice() = False Then
                ' 未サポートの場合は成功と見なす
                Return True
            End If

            ' Exactly one of the two template strings below gets a value, and the other stays
            ' empty so it adds nothing to the request body.
            Dim biometricDeviceTypeString As String = ""
            Dim strCardType As String = ""
            Dim strCardTypeTemplate As String = ""

            '--------------------------------------------------------------------------
            '  初期設定（定数定義）
            '--------------------------------------------------------------------------
            Dim fInitialized As Integer = 0
            Dim intUserInitializedNum As Integer = 1000
            Dim intObtainLength As Integer = 100
            Dim fIncludeAuthData As Boolean = False
            Dim strAuthMethod As String = ""
            Dim retCount As Integer
            Dim strBiometricDeviceTypeTemplate As String = ""
            ' bioAuthType is 0 when passed to GetBioAuthType, which supplies the device type
            ' string used in both the request and the parser.
            Dim bioAuthType As Integer = 0

            ' Biometric support takes precedence: a device that supports both biometric and card
            ' is queried only for biometric data.
            Try
                'アカウント連携デバイスかの確認
                If isSupportAuthDeviceBiometric() = True Then
                    strAuthMethod = "BiometricAuth"
                    biometricDeviceTypeString = GetBioAuthType(bioAuthType)
                    ' The BiometricAuthDeviceType element is added to every page request after
                    ' DeviceAuthMethod.
                    strBiometricDeviceTypeTemplate = String.Format("<BiometricAuthDeviceType>{0}</BiometricAuthDeviceType>", biometricDeviceTypeString)
                Else
                    If (isSupportAuthDeviceCard() = True) Then
                        strAuthMethod = "CardAuth"
                        ' getCardType supplies the card type sent in the request and passed to the
                        ' parser.
                        strCardType = getCardType()

                        '漏洩防止対応
                        strCardTypeTemplate = String.Format("<CardType>{0}</CardType>", strCardType)
                        ' An empty card type ends the method with True before any request, even
                        ' though the template was already built.
                        If strCardType = String.Empty Then
                            Return True
                        End If
                    Else
                        ' A device with neither biometric nor card support returns False here,
                        ' unlike the unsupported checks above, which return True.
                        Return False
                    End If
                End If

                ' Up to 10 pages of 100 users each. Both paging limits match the counter reads.
                For page As Integer = 1 To 10
                    ' strAuthMethod has always been set by this point, because every branch that
                    ' leaves it empty has already returned.
                    If strAuthMethod.Equals("") = False Then
                        Try
                            ' Example: page 1 with card support sends Start 1, Length 100,
                            ' DeviceAuthMethod CardAuth and a CardType element, with an empty
                            ' biometric slot.
                            Dim strXml As String = String.Format("<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod>{4}{5}</AppReqGetPackageUserAuthData>", Me.m_AuthKey, (page - 1) * intObtainLength + 1, intObtainLength, strAuthMethod, strCardTypeTemplate,
                                                             strBiometricDeviceTypeTemplate)
                            myLogger.XmlLog("GetPackageUserAuthData_In", strXml)
                            Dim strRes As String = Me.m_Req.Request("AppReqGetPackageUserAuthData", fInitialized, intUserInitializedNum, strXml)
                            myLogger.XmlLog("GetPackageUserAuthData_Out", strRes)
                            Me.m_Response = strRes
                            If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) = True Then
                                ' The log carries the page number, so a failure can be traced to a
                                ' specific offset range.
                                Me.log("GetUserAuthData", True, page)
                                ' The parser merges this page into UserCollection using the
                                ' method, card type and biometric type string, and returns the
                                ' count that drives the short-page exit.
                                retCount = Utility.CMessageUtility.SetUserPackageAuthDataList(strAuthMethod, strCardType, strRes, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, biometricDeviceTypeString)
                                ' fIncludeAuthData is only ever False here, so a page with fewer
                                ' than 100 entries ends the loop.
                                If fIncludeAuthData = False AndAlso retCount < intObtainLength Then
                                    Exit For
                                End If
                            Else
                                ' A NAK on any page stops the whole read with False; users merged
                                ' from earlier pages stay in UserCollection.
                                Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                                GetOpenApiError()
                                Me.log("GetUserAuthData", False, page)
                                Return False
                            End If
                        Catch ex As Exception
                            ' An exception during one page is logged with its page number and ends
                            ' the method with False.
                            Me.log("GetUserAuthData", False, page)
                            Return False
                        End Try
                    End If
                Next page
                Return True
            Catch ex As Exception
                ' The outer catch covers the setup steps before paging and returns False without
                ' logging.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' ユーザ認証情報を取得
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetPackageUserAuthDataForCardType2() As Boolean
            '漏洩防止対応
            If isSupportUser() = False Then
                ' 未サポートの場合は成功と見なす
                Return True
            End If
            ' Same two support checks as GetPackageUserAuthData; failing either one counts as
            ' success.
            If isSupportAuthDevice() = False Then
                ' 未サポートの場合は成功と見なす
                Return True
            End If

            ' This initial value is always replaced by getCardType2 when card auth is supported;
            ' otherwise the method returns before it is used.
            Dim strCardType As String = "Felica"

            '--------------------------------------------------------------------------
            '  初期設定（定数定義）
            '--------------------------------------------------------------------------
            Dim fInitialized As Integer = 0
            Dim intUserInitializedNum As Integer = 1000
            ' Page size of 100 with the same 10-page cap as the other package read.
            Dim intObtainLength As Integer = 100
            Dim fIncludeAuthData As Boolean = False
            Dim strAuthMethod As String
            Dim retCount As Integer

            Try
                '漏洩防止対応
                If (isSupportAuthDeviceCard() = True) Then
                    strAuthMethod = "CardAuth"
                    strCardType = getCardType2()
                Else
                    ' Without card support this variant returns True, whereas
                    ' GetPackageUserAuthData returns False in that case.
                    Return True
                End If

                For page As Integer = 1 To 10
                    ' strAuthMethod is always CardAuth by this point. If getCardType2 returned an
                    ' empty string, every iteration hits Continue For, so no request is sent and
                    ' True is returned after 10 empty passes.
                    If (strAuthMethod.Equals("CardAuth") = True) Then
                        If strCardType.Length <= 0 Then
                            Continue For
                        End If
                    Else
                        Continue For
                    End If
                    Try
                        ' The CardType element is always present in this variant, and no biometric
                        ' element is sent.
                        Dim strXml As String = String.Format("<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType></AppReqGetPackageUserAuthData>", Me.m_AuthKey, (page - 1) * intObtainLength + 1, intObtainLength, strAuthMethod, strCardType)
                        myLogger.XmlLog("GetPackageUserAuthDataForCardType2_In", strXml)
                        Dim strRes As String = Me.m_Req.Request("AppReqGetPackageUserAuthData", fInitialized, intUserInitializedNum, strXml)
                        myLogger.XmlLog("GetPackageUserAuthDataForCardType2_Out", strRes)
                        Me.m_Response = strRes
                        If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) = True Then
                            Me.log("GetUserAuthData", True, page)
                            ' An empty string is passed as the biometric type because only card
                            ' data is requested.
                            retCount = Utility.CMessageUtility.SetUserPackageAuthDataList(strAuthMethod, strCardType, strRes, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection, "")
                            ' As in the other package read, a page with fewer than 100 entries
                            ' ends paging.
                            If fIncludeAuthData = False AndAlso retCount < intObtainLength Then
                                Exit For
                            End If
                        Else
                            ' A rejected page stores the fault and returns False at once, keeping
                            ' earlier pages already merged.
                            Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                            GetOpenApiError()
                            Me.log("GetUserAuthData", False, page)
                            Return False
                        End If
                    Catch ex As Exception
                        ' An exception is logged with the page number and returns False.
                        Me.log("GetUserAuthData", False, page)
                        Return False
                    End Try
                Next page
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Devices in PKI mode are skipped with success. Otherwise the paged package request is
        ''' used when the device lists it in m_SupportApiList, and the one-request-per-user call is
        ''' used when it does not.
        ''' </summary>
        Public Function GetUserAuthDataSelect() As Boolean

            If IsPKIModeDev() = True Then
                Return True
            End If

            If Me.m_SupportApiList.Contains("AppReqGetPackageUserAuthData") = True Then
                Return GetPackageUserAuthData()
            Else
                Return GetUserAuthData()
            End If
        End Function

        ''' <summary>
        ''' Same selection as GetUserAuthDataSelect, but both branches are the card-type-2 variants.
        ''' </summary>
        Public Function GetUserAuthDataSelectForCardType2() As Boolean

            If IsPKIModeDev() = True Then
                Return True
            End If

            If Me.m_SupportApiList.Contains("AppReqGetPackageUserAuthData") = True Then
                Return GetPackageUserAuthDataForCardType2()
            Else
                Return GetUserAuthDataForCardType2()
            End If
        End Function


        ''' <summary>
        ''' ユーザ認証情報を取得
        ''' </summary>
        ''' <returns>成功(true)/ 失敗(false)</returns>
        ''' <remarks></remarks>
        Public Function GetUserAuthData() As Boolean
            '漏洩防止対応
            If isSupportUser() = False Then
                ' 未サポートの場合は成功と見なす
                Return True
            End If
            ' Requires both user and auth-device support; missing either one returns True with no
            ' requests.
            If isSupportAuthDevice() = False Then
                ' 未サポートの場合は成功と見なす
                Return True
            End If

            Dim strCardType = getCardType()
            '--------------------------------------------------------------------------
            '  初期設定（定数定義）
            '--------------------------------------------------------------------------
            Dim fInitialized As Integer = 0
            Dim iUserInitializedNum As Integer = 1000
            ' There is no paging in this method: one request is sent per user already held in
            ' UserCollection.
            Dim iObtainLength As Integer = 100
            Dim bFlag As Boolean = False
            Dim userInfo As DataObjectV65.Device.UserAuth.CUserInfo
            Dim strAuthMethod As String
            Dim strTempFile As String = ""

            Try
                ' Iterates the users loaded earlier into UserCollection, so this must run after
                ' the user list has been read.
                For index As Integer = 0 To Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    userInfo = Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection(index)

                    strAuthMethod = ""
                    ' A user whose BiometricAuthData is "Exist" is queried for biometric data even
                    ' if card data also exists. Users with neither flag set to "Exist" are
                    ' skipped.
                    If "Exist".Equals(userInfo.AuthUserSetting.BiometricAuthData) Then
                        strAuthMethod = "BiometricAuth"
                    Else
                        If "Exist".Equals(userInfo.AuthUserSetting.CardAuthData) Then
                            strAuthMethod = "CardAuth"
                        End If
                    End If

                    If strAuthMethod.Equals("") = True Then
                        Continue For
                    End If

                    Try
                        'ゴミファイルが残っていると、５以降がリクエストのためのファイルが作成されない為、
                        '最初に存在チェックし、あったら削除する。
                        strTempFile = String.Format(Me.m_DataFolder & "\authtemp_{0}_{1}.bin", userInfo.AuthUserSetting.AuthNo, Me.m_rnd.Next())
                        If System.IO.File.Exists(strTempFile) Then
                            System.IO.File.Delete(strTempFile)
                        End If

                        ' Only AuthNo and the chosen method identify the data to fetch for this
                        ' user.
                        Dim strXml As String = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>", Me.m_AuthKey, userInfo.AuthUserSetting.AuthNo, strAuthMethod)
                        myLogger.XmlLog("GetUserAuthData_In", strXml)
                        ' This overload also receives the temp file path and bFlag; the same path
                        ' is later handed to SetAuthData along with the reply.
                        Dim strRes As String = Me.m_Req.Request("AppReqGetUserAuthData", fInitialized, iUserInitializedNum, strXml, strTempFile, bFlag)
                        myLogger.XmlLog("GetUserAuthData_Out", strRes)
                        Me.m_Response = strRes
                        ' The temp file path is written to the log, not its contents.
                        myLogger.log(strTempFile, "GetUserAuthData_AttachmentFile", "")
                        If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) = True Then
                            ' Success is logged with the user's AuthNo.
                            Me.log("GetUserAuthData", True, userInfo.AuthUserSetting.AuthNo)
                            ' DBファイルに認証情報[strization]の記録
                            Utility.CMessageUtility.SetAuthData(strRes, Me.m_MessageNamespace, strTempFile, userInfo)
                        Else
                            ' A NAK for any user ends the whole loop with False. The Finally block
                            ' still deletes that user's temp file first.
                            Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                            GetOpenApiError()
                            Me.log("GetUserAuthData", False)
                            Return False
                        End If
                    Catch ex As Exception
                        ' An exception for one user is only logged. The loop moves on to the next
                        ' user, so the method can still return True.
                        Me.log("GetUserAuthData", False)
                    Finally
                        ' Runs on every exit path, including Return False, so no per-user temp
                        ' file is left in m_DataFolder.
                        If System.IO.File.Exists(strTempFile) Then
                            System.IO.File.Delete(strTempFile)
                        End If
                    End Try
                Next

                Return True
            Catch ex As Exception
                ' The outer catch handles failures outside the per-user Try, such as reading the
                ' collection, and returns False.
                Me.log("GetUserAuthData", False)
                Return False
            End Try
        End Function


        ''' <summary>
        ''' ユーザ認証情報を取得
        ''' </summary>
        ''' <returns>成功(true)/ 失敗(false)</returns>
        ''' <remarks></remarks>
        Public Function GetUserAuthDataForCardType2() As Boolean
            '漏洩防止対応
            If isSupportUser() = False Then
                ' 未サポートの場合は成功と見なす
                Return True
            End If
            ' Same two support checks as GetUserAuthData.
            If isSupportAuthDevice() = False Then
                ' 未サポートの場合は成功と見なす
                Return True
            End If

            ' A single card type is read once and applies to every user in the loop.
            Dim strCardType As String = getCardType2()
            '--------------------------------------------------------------------------
            '  初期設定（定数定義）
            '--------------------------------------------------------------------------
            Dim fInitialized As Integer = 0
            Dim iUserInitializedNum As Integer = 1000
            ' There is no paging in this method; requests go one per user.
            Dim iObtainLength As Integer = 100
            Dim bFlag As Boolean = False
            Dim userInfo As DataObjectV65.Device.UserAuth.CUserInfo
            Dim strAuthMethod As String
            Dim strTempFile As String = ""

            Try
                For index As Integer = 0 To Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    userInfo = Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection(index)

                    strAuthMethod = ""
                    ' Biometric still takes precedence. A user with both biometric and card data
                    ' gets BiometricAuth here and is therefore skipped by the CardAuth test below.
                    If "Exist".Equals(userInfo.AuthUserSetting.BiometricAuthData) Then
                        strAuthMethod = "BiometricAuth"
                    Else
                        If "Exist".Equals(userInfo.AuthUserSetting.CardAuthData) Then
                            strAuthMethod = "CardAuth"
                        End If
                    End If

                    ' Only card users go on. If the card type is empty, every user is skipped and
                    ' True is returned without any request.
                    If strAuthMethod.Equals("CardAuth") = True Then

                        If strCardType.Length <= 0 Then
                            Continue For
                        End If
                    Else
                        Continue For
                    End If

                    Try
                        'ゴミファイルが残っていると、５以降がリクエストのためのファイルが作成されない為、
                        '最初に存在チェックし、あったら削除する。
                        strTempFile = String.Format(Me.m_DataFolder & "\authtemp_{0}_{1}.bin", userInfo.AuthUserSetting.AuthNo, Me.m_rnd.Next())
                        If System.IO.File.Exists(strTempFile) Then
                            System.IO.File.Delete(strTempFile)
                        End If

                        ' The request does not contain the card type; it is sent only with AuthNo
                        ' and CardAuth.
                        Dim strXml As String = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>", Me.m_AuthKey, userInfo.AuthUserSetting.AuthNo, strAuthMethod)
                        myLogger.XmlLog("GetUserAuthData_In", strXml)
                        ' The temp file path is passed both to the request and later to
                        ' SetAuthData, which records the returned data for this user.
                        Dim strRes As String = Me.m_Req.Request("AppReqGetUserAuthData", fInitialized, iUserInitializedNum, strXml, strTempFile, bFlag)
                        myLogger.XmlLog("GetUserAuthData_Out", strRes)
                        Me.m_Response = strRes
                        myLogger.log(strTempFile, "GetUserAuthData_AttachmentFile", "")
                        If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) = True Then
                            Me.log("GetUserAuthData", True, userInfo.AuthUserSetting.AuthNo)
                            ' DBファイルに認証情報[strization]の記録
                            Utility.CMessageUtility.SetAuthData(strRes, Me.m_MessageNamespace, strTempFile, userInfo)
                        Else
                            ' A NAK stops the loop with False after the fault is stored and
                            ' GetOpenApiError runs.
                            Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                            GetOpenApiError()
                            Me.log("GetUserAuthData", False)
                            Return False
                        End If
                    Catch ex As Exception
                        ' A per-user exception is logged and the loop continues with the next
                        ' user.
                        Me.log("GetUserAuthData", False)
                    Finally
                        ' The temp file is removed on every exit path from the per-user block.
                        If System.IO.File.Exists(strTempFile) Then
                            System.IO.File.Delete(strTempFile)
                        End If
                    End Try
                Next

                Return True
            Catch ex As Exception
                ' Failures outside the per-user block return False after logging.
                Me.log("GetUserAuthData", False)
                Return False
            End Try
        End Function


    End Class
End Namespace
