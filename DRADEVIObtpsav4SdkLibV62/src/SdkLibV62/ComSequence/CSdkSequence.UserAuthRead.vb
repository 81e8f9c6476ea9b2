' Reads and writes the target device's user authentication data by building XML requests, sending
' them through m_Req and parsing acknowledged responses into the collections under
' m_targetDevice.DeviceDataB02.Authentication. Every sequence first runs a support check and
' returns True without sending anything when that check fails. Each request and response is
' logged, and each response is stored in m_Response. A response that is not acknowledged is copied
' into m_Fault, GetOpenApiError is called, and the method returns False. Counter and package reads
' page through lists 100 entries at a time for at most ten requests, counter writes send one
' request per collection item, and the two Select methods choose between the paged package read
' and the per-user read based on m_SupportApiList.
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataConvert
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Status
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports System.IO
Imports System.Management

Namespace SdkLibV62.ComSequence
    ''' <summary>
    ''' SDKシーケンス基本クラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public MustInherit Class CSdkSequence

    '------------------------------------変数定義-----------------------------------------

#Region "変数定義"

#End Region

    '------------------------------------関数定義-----------------------------------------

#Region "Partial内 外部関数"

#Region "ユーザーカウンター情報取得シーケンス"
        ''' <summary>
        ''' ユーザー認証カウンター情報取得シーケンス
        ''' </summary>
        ''' <returns>処理結果(True:成功 False:失敗)</returns>
        ''' <remarks></remarks>
        Public Function GetUserCounter() As Boolean


            ' A device without user support counts as success, so callers that chain sequences go
            ' on without a request being sent.
            If Not isSupportUser() Then
                Return True
            End If

            Dim request As String = ""          ' OpenApiへ渡すリクエストパラメータ
            Dim response As String = ""         ' OpenApiから来たレスポンス
            Dim ret As Integer                  ' OPENAPI戻り値
            Dim theOffset As Integer = 0        ' HTTPリクエストオフセット（共通）
            ' theOffset and totalCount go unchanged into every m_Req.Request call in this method;
            ' nothing here modifies them.
            Dim totalCount As Integer = 1000    ' HTTPリクエストカウント（共通）
            ' Page size: each request asks for 100 entries and the loop below sends at most 10
            ' pages, so entries 1 to 1000 can be covered.
            Dim getCount As Integer = 100       ' 取得件数指定(10件×10リクエスト)
            Dim num As Integer = 1              ' 取得件数指定（通番）
            ' Maps each user's AuthNo to that user's index in UserCollection, so the response
            ' parser can find the matching user; if two users share an AuthNo, the later index
            ' overwrites the earlier one.
            Dim userInfoList As Hashtable = New Hashtable  ' ユーザー情報
            Dim indexCount As Integer = 0
            Dim isLast As Boolean = False

            Try
                If "DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType) Then
                End If
                ' AuthNo検索用Hashtable
                For cnt As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    ' The table is complete before the first request because every page is parsed
                    ' against this same lookup.
                    userInfoList(m_targetDevice.DeviceDataB02.Authentication.UserCollection(cnt).AuthUserSetting.AuthNo) = cnt
                Next

                ' linecnt selects the page; the loop can end early when a page comes back short.
                For linecnt As Integer = 1 To 10 Step 1
                    ' Start is 1-based: linecnt 1 gives 1, linecnt 2 gives 101 and linecnt 10
                    ' gives 901. indexCount stays 0 in this method, so it does not shift the
                    ' start. Length is always getCount.
                    request = String.Format("<AppReqGetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserCounterListCondition><UserType>User</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></UserCounterListCondition></AppReqGetAuthCounter>", m_AuthKey, (linecnt - 1) * getCount + 1 + indexCount, getCount)
                    myLogger.XmlLog("GetUserCounter_In", request)

                    response = m_Req.Request("AppReqGetAuthCounter", theOffset, totalCount, request)

                    myLogger.XmlLog("GetUserCounter_Out", response)
                    ' m_Response is overwritten on every page, so after the method ends it holds
                    ' only the last response received.
                    m_Response = response

                    ' The acknowledgement check uses m_MessageNamespace; any response that fails
                    ' it takes the fault path.
                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then

                        ' OPENAPIのレスポンスを解析する
                        ret = CMessageUtility.SetUserCounter(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, userInfoList)

                        log("GetUserCounter", True)

                        ' isLast is never set to True in this method, so paging depends only on
                        ' ret. For example, ret = 100 fetches the next page, while ret = 37 leaves
                        ' the loop and the method returns True.
                        If isLast OrElse ret >= getCount Then
                            Continue For
                        Else
                            Exit For
                        End If

                    Else

                        ' The fault is stored in m_Fault before GetOpenApiError runs, and
                        ' LastError is then given the user-counter read code.
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' OPENAPIエラー(取得)
                        GetOpenApiError()
                        LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER

                        log("GetUserCounter", False)
                        Return False

                    End If
                Next

                ' Reached after a short page or after all ten pages; entries past position 1000
                ' are never requested.
                Return True

            Catch ex As Exception
                ' Any exception in the sequence is logged and reported as False; m_Fault and
                ' LastError are not set on this path.
                log("GetUserCounter", False)
                Return False
            End Try

        End Function

#End Region

#Region "ユーザーカウンター情報設定シーケンス"
        ''' <summary>
        ''' ユーザー認証カウンター情報設定シーケンス
        ''' </summary>
        ''' <returns>処理結果(True:成功 False:失敗)</returns>
        ''' <remarks></remarks>
        Public Function SetUserCounter(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

            ' Same rule as GetUserCounter: no user support means success with no request.
            If Not isSupportUser() Then
                Return True
            End If

            Dim request As String = ""          ' OpenApiへ渡すリクエストパラメータ
            Dim response As String = ""         ' OpenApiから来たレスポンス
            Dim theOffset As Integer = 0        ' HTTPリクエストオフセット（共通）
            Dim totalCount As Integer = 1000    ' HTTPリクエストカウント（共通）

            Try

                ' Sends one request per user. An empty collection sends nothing and returns True.
                For cnt As Integer = 0 To _UserInfoCollection.Count - 1

                    Dim userInfo As CUserInfo = _UserInfoCollection(cnt)

                    ' CMessageUtility builds this user's counter XML fragment, which becomes the
                    ' {2} body of the request.
                    Dim element As String = CMessageUtility.GetUserCounter(_UserInfoCollection(cnt))

                    ' Each request carries the current m_AuthKey and m_LockKey values along with
                    ' the backup flag and backup password elements.
                    request = String.Format("<AppReqSetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword><LockKey>{1}</LockKey>{2}</AppReqSetAuthCounter>", m_AuthKey, m_LockKey, element)
                    myLogger.XmlLog("SetUserCounter_In", request)

                    response = m_Req.Request("AppReqSetAuthCounter", theOffset, totalCount, request)

                    myLogger.XmlLog("SetUserCounter_Out", response)
                    m_Response = response

                    ' Success is logged with the user name, so the log shows which users were
                    ' written.
                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then

                        log("SetUserCounter", True, userInfo.AuthUserSetting.UserName)

                    Else

                        ' Stops at the first rejected user. Users earlier in the collection have
                        ' already been written and are not undone, and later users are not sent.
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' OPENAPIエラー(取得)
                        GetOpenApiError()

                        log("SetUserCounter", False, userInfo.AuthUserSetting.UserName)
                        Return False

                    End If

                    userInfo = Nothing

                Next


                Return True

            Catch ex As Exception
                ' userInfo is declared inside the loop and is out of scope here, so the entry is
                ' tagged with the word Exception instead of a user name.
                log("SetUserCounter", False, "Exception")
                Return False
            End Try

        End Function

#End Region

#Region "トラックカウンター情報設定シーケンス"
        ''' <summary>
        ''' トラックカウンター情報設定シーケンス
        ''' </summary>
        ''' <returns>処理結果(True:成功 False:失敗)</returns>
        ''' <remarks></remarks>
        Public Function SetTrackCounter(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            ' Devices without track support return True before anything is sent.
            If Not isSupportTrack() Then
                Return True
            End If

            Dim request As String = ""          ' OpenApiへ渡すリクエストパラメータ
            Dim response As String = ""         ' OpenApiから来たレスポンス
            Dim theOffset As Integer = 0        ' HTTPリクエストオフセット（共通）
            Dim totalCount As Integer = 1000    ' HTTPリクエストカウント（共通）

            Try
                ' One request per track, in collection order. An empty collection returns True
                ' with no request.
                For cnt As Integer = 0 To _TrackInfoCollection.Count - 1

                    Dim trackInfo As CTrackInfo = _TrackInfoCollection(cnt)

                    ' The per-track counter fragment comes from CMessageUtility and is placed
                    ' after LockKey in the request.
                    Dim element As String = CMessageUtility.GetTrackCounter(_TrackInfoCollection(cnt))

                    ' The envelope is the same as the user counter write (AuthKey, backup
                    ' elements, LockKey), with AppReqSetTrackCounter as the root.
                    request = String.Format("<AppReqSetTrackCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword><LockKey>{1}</LockKey>{2}</AppReqSetTrackCounter>", m_AuthKey, m_LockKey, element)
                    myLogger.XmlLog("SetTrackCounter_In", request)

                    response = m_Req.Request("AppReqSetTrackCounter", theOffset, totalCount, request)

                    myLogger.XmlLog("SetTrackCounter_Out", response)
                    m_Response = response

                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then

                        log("SetTrackCounter", True, trackInfo.TrackSetting.TrackName)

                    Else

                        ' The first rejected track ends the sequence with False. Tracks already
                        ' sent stay written and the remaining ones are skipped.
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' OPENAPIエラー(取得)
                        GetOpenApiError()

                        log("SetTrackCounter", False, trackInfo.TrackSetting.TrackName)
                        Return False

                    End If

                    trackInfo = Nothing

                Next

                Return True

            Catch ex As Exception
                ' trackInfo is out of scope in this handler, so the log carries the word Exception
                ' instead of a track name.
                log("SetTrackCounter", False, "Exception")
                Return False
            End Try

        End Function

#End Region
#Region "トラック認証カウンター情報取得シーケンス"
        ''' <summary>
        ''' トラック認証カウンター情報取得シーケンス
        ''' </summary>
        ''' <returns>処理結果(True:成功 False:失敗)</returns>
        ''' <remarks></remarks>
        Public Function GetTrackCounter() As Boolean

            ' Without track support the read is skipped and reported as success.
            If Not isSupportTrack() Then
                Return True
            End If

            Dim request As String = ""          ' OpenApiへ渡すリクエストパラメータ
            Dim response As String = ""         ' OpenApiから来たレスポンス
            Dim ret As Integer                  ' OPENAPI戻り値
            Dim theOffset As Integer = 0        ' HTTPリクエストオフセット（共通）
            Dim totalCount As Integer = 1000    ' HTTPリクエストカウント（共通）
            ' Same paging as the user counter read: 100 per page, up to 10 pages.
            Dim getCount As Integer = 100       ' 取得件数指定(10件×10リクエスト)
            Dim num As Integer = 1              ' 取得件数指定（通番）
            ' This table's keys are TrackIDs and its values are indexes into TrackCollection; the
            ' parser uses it to find each returned track. A repeated TrackID keeps the last index.
            Dim userInfoList As Hashtable = New Hashtable  ' ユーザー情報
            Dim indexCount As Integer = 0
            Dim isLast As Boolean = False

            Try

                ' インデックス作成
                For cnt As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
                    userInfoList(m_targetDevice.DeviceDataB02.Authentication.TrackCollection(cnt).TrackSetting.TrackID) = cnt
                Next

                ' Pages are fetched in order. The loop ends on the first short page or after the
                ' tenth request.
                For linecnt As Integer = 1 To 10 Step 1

                    ' Unlike the user read, Start has no extra offset: page 1 starts at 1 and page
                    ' 4 at 301. Only Private tracks are requested.
                    request = String.Format("<AppReqGetTrackCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackCounterListCondition><TrackType>Private</TrackType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></TrackCounterListCondition></AppReqGetTrackCounterInfo>", m_AuthKey, (linecnt - 1) * getCount + 1, getCount)
                    myLogger.XmlLog("GetTrackCounter_In", request)

                    response = m_Req.Request("AppReqGetTrackCounterInfo", theOffset, totalCount, request)

                    myLogger.XmlLog("GetTrackCounter_Out", response)
                    m_Response = response

                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then

                        ' OPENAPIのレスポンスを解析する
                        ret = CMessageUtility.SetTrackCounter(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection, userInfoList)

                        log("GetTrackCounter", True)
                        ' There is no isLast test here. A full page of 100 continues and anything
                        ' smaller stops, for example ret = 0 on the first page ends the sequence
                        ' with True.
                        If ret >= getCount Then
                            Continue For
                        Else
                            Exit For
                        End If

                    Else

                        ' LastError receives ESDKLIBERROR.GETAUTH_USER_COUNTER, the same value
                        ' GetUserCounter sets on its fault path.
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        ' OPENAPIエラー(取得)
                        GetOpenApiError()
                        LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER

                        log("GetTrackCounter", False)
                        Return False

                    End If

                Next
                ' Success also covers the case where all ten pages were full and later entries
                ' were not requested.
                Return True

            Catch ex As Exception
                log("GetTrackCounter", False)
                Return False
            End Try

        End Function
#End Region

#Region "パブリックユーザー認証設定情報取得シーケンス"
        ''' <summary>
        ''' パブリックユーザー認証設定情報取得シーケンス
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPublicUserAuthSetting() As Boolean
            ' Without public user support the setting is not read and the result is True.
            If Not isSupportPublicUser() Then
                Return True
            End If
            Dim request As String = ""          ' OpenApiへ渡すリクエストパラメータ
            Dim response As String = ""         ' OpenApiから来たレスポンス
            Dim theOffset As Integer = 0        ' HTTPリクエストオフセット（共通）
            Dim totalCount As Integer = 1000    ' HTTPリクエストカウント（共通）
            Try
                ' A single request with no paging: it asks for one Public user entry (Start 1,
                ' Length 1), and the backup elements sit inside UserListCondition.
                request = String.Format("<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserListCondition><UserType>Public</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>1</Start><Length>1</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></UserListCondition></AppReqGetUserAuthSetting>", m_AuthKey)
                myLogger.XmlLog("GetPublicUserAuthSetting_In", request)
                response = m_Req.Request("AppReqGetUserAuthSetting", theOffset, totalCount, request)
                myLogger.XmlLog("GetPublicUserAuthSetting_Out", response)
                m_Response = response
                ' An acknowledged response is parsed into the device's AuthSetting rather than
                ' into UserCollection.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'OpenAPIのレスポンスを解析する
                    CMessageUtility.SetPublicUser(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting)

                    log("GetPublicUserAuthSetting", True)

                Else
                    ' The fault is kept in m_Fault for GetOpenApiError; LastError is not changed
                    ' by this sequence.
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    'OPENAPIエラー(取得)
                    GetOpenApiError()
                    log("GetPublicUserAuthSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions are logged and turned into False; nothing is rethrown to the caller.
                log("GetPublicUserAuthSetting", False)
                Return False
            End Try
        End Function
#End Region

#Region "ユーザー認証データパッケージ取得シーケンス"
        ''' <summary>
        ''' ユーザー認証データパッケージ取得シーケンス
        ''' </summary>
        ''' <returns>処理結果(True:成功 False:失敗)</returns>
        ''' <remarks></remarks>
        Public Function GetPackageUserAuthData() As Boolean

            ' Both user support and an authentication device are required; if either is missing,
            ' the method returns True without a request.
            If Not isSupportUser() Then
                Return True
            End If
            If Not isSupportAuthDevice() Then
                Return True
            End If

            Dim request As String = ""          ' OpenApiへ渡すリクエストパラメータ
            Dim response As String = ""         ' OpenApiから来たレスポンス
            Dim ret As Integer                  ' OPENAPI戻り値
            Dim theOffset As Integer = 0        ' HTTPリクエストオフセット（共通）
            Dim totalCount As Integer = 1000    ' HTTPリクエストカウント（共通）
            Dim getCount As Integer = 100       ' 取得件数指定(10件×10リクエスト)
            Dim num As Integer = 1              ' 取得件数指定（通番）
            Dim isLast As Boolean = False
            ' PkgAuthData and CardTypeElement are optional XML elements. Only one of them is
            ' filled below, and the other stays empty, so the request holds either a biometric
            ' device type or a card type.
            Dim PkgAuthData As String = ""
            Dim CardType As String = ""
            Dim CardTypeElement As String = ""

            Dim AuthType As String = ""
            Dim BioAuthType As String = ""
            Try
                ' Biometric takes precedence: when both biometric and card devices are supported,
                ' only biometric data is requested.
                If isSupportAuthDeviceBiometric() Then
                    AuthType = "BiometricAuth"
                    ' GetBioAuthType is called with 0. Its result goes into the request element
                    ' and is passed again to the parser.
                    BioAuthType = GetBioAuthType(0)
                    PkgAuthData = String.Format("<BiometricAuthDeviceType>{0}</BiometricAuthDeviceType>", BioAuthType)
                ElseIf (isSupportAuthDeviceCard()) Then
                    AuthType = "CardAuth"
                    CardType = getCardType()
                    CardTypeElement = String.Format("<CardType>{0}</CardType>", CardType)
                    ' A card device with no resolvable card type ends the sequence as success
                    ' before any request is sent.
                    If CardType = String.Empty Then
                        Return True
                    End If
                Else
                    ' An authentication device that is neither biometric nor card is the one case
                    ' in this method that returns False before any request.
                    Return False
                End If

                ' Same paging as the counter reads: Start values 1, 101, and so on up to 901, with
                ' 100 entries each.
                For linecnt As Integer = 1 To 10 Step 1

                    ' The branches above return unless AuthType was set, so this test passes on
                    ' every iteration.
                    If Not AuthType.Equals("") Then
                        ' 認証データ取得
                        Try
                            Dim sql As String
                            ' {4} and {5} receive CardTypeElement and PkgAuthData. For card auth
                            ' the tail reads
                            ' <DeviceAuthMethod>CardAuth</DeviceAuthMethod><CardType>…</CardType>,
                            ' and for biometric it ends with <BiometricAuthDeviceType>.
                            sql = String.Format("<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod>{4}{5}</AppReqGetPackageUserAuthData>", m_AuthKey, (linecnt - 1) * getCount + 1, getCount, AuthType, CardTypeElement, PkgAuthData)
                            request = sql
                            myLogger.XmlLog("GetPackageUserAuthData_In", request)

                            response = m_Req.Request("AppReqGetPackageUserAuthData", theOffset, totalCount, request)

                            myLogger.XmlLog("GetPackageUserAuthData_Out", response)
                            m_Response = response

                            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                                ' Logged with the page number linecnt, because a package response
                                ' covers many users at once.
                                log("GetUserAuthData", True, linecnt)

                                ' OPENAPIのレスポンスを解析する
                                ret = CMessageUtility.SetUserPackageAuthDataList(AuthType, CardType, response, m_MessageNamespace, _
                                                                           m_targetDevice.DeviceDataB02.Authentication.UserCollection, BioAuthType)

                                ' isLast stays False, so a full page (ret >= 100) asks for the
                                ' next one and a shorter page ends the loop with True.
                                If isLast OrElse ret >= getCount Then
                                    Continue For
                                Else
                                    Exit For
                                End If

                            Else
                                ' A rejected page ends the whole sequence. Users parsed from
                                ' earlier pages keep their data in UserCollection.
                                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                ' OPENAPIエラー(取得)
                                GetOpenApiError()

                                log("GetUserAuthData", False, linecnt)
                                Return False
                            End If

                        Catch ex As Exception
                            ' An exception on any page is logged with its page number and the
                            ' sequence returns False. It does not skip to the next page.
                            log("GetUserAuthData", False, linecnt)

                            Return False
                        Finally

                        End Try
                    End If
                Next

                Return True
            Catch ex As Exception
                ' This outer handler covers the device-type selection above and returns False
                ' without writing a log entry.
                Return False
            End Try
        End Function

#End Region

#Region "ユーザー認証データパッケージ取得シーケンス(CardType2使用)"
        ''' <summary>
        ''' ユーザー認証データパッケージ取得シーケンス
        ''' </summary>
        ''' <returns>処理結果(True:成功 False:失敗)</returns>
        ''' <remarks></remarks>
        Public Function GetPackageUserAuthDataForCardType2() As Boolean

            ' Same preconditions as GetPackageUserAuthData: user support and an authentication
            ' device.
            If Not isSupportUser() Then
                Return True
            End If
            If Not isSupportAuthDevice() Then
                Return True
            End If

            Dim request As String = ""          ' OpenApiへ渡すリクエストパラメータ
            Dim response As String = ""         ' OpenApiから来たレスポンス
            Dim ret As Integer                  ' OPENAPI戻り値
            Dim theOffset As Integer = 0        ' HTTPリクエストオフセット（共通）
            Dim totalCount As Integer = 1000    ' HTTPリクエストカウント（共通）
            Dim getCount As Integer = 100       ' 取得件数指定(10件×10リクエスト)
            Dim num As Integer = 1              ' 取得件数指定（通番）
            Dim isLast As Boolean = False
            ' The default value is replaced by getCardType2() whenever a card device is supported.
            ' When no card device is supported the method returns first, so the default is never
            ' sent.
            Dim CardType2 As String = "Felica"  ' CardType2
            Dim AuthType As String = ""         ' PkgAuthType
            Dim BioPkgAuthType As String = ""
            Try
                ' Only card devices are handled here; a biometric-only device returns True with no
                ' request.
                If isSupportAuthDeviceCard() Then
                    AuthType = "CardAuth"
                    CardType2 = getCardType2()
                Else
                    Return True
                End If

                For linecnt As Integer = 1 To 10 Step 1

                    ' If getCardType2 returned an empty string, every iteration skips the request,
                    ' and after ten passes the method returns True.
                    If AuthType.Equals("CardAuth") AndAlso CardType2.Length > 0 Then
                        ' 認証データ取得
                        Try
                            Dim sql As String
                            ' Same paged request as the package read, but CardType is always
                            ' present and no biometric element is sent.
                            sql = String.Format("<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType></AppReqGetPackageUserAuthData>", m_AuthKey, (linecnt - 1) * getCount + 1, getCount, AuthType, CardType2)
                            request = sql
                            myLogger.XmlLog("GetPackageUserAuthDataForCardType2_In", request)

                            response = m_Req.Request("AppReqGetPackageUserAuthData", theOffset, totalCount, request)

                            myLogger.XmlLog("GetPackageUserAuthDataForCardType2_Out", response)
                            m_Response = response

                            ' On acknowledgement the parser receives CardType2 and an empty
                            ' biometric type.
                            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                                log("GetUserAuthData", True, linecnt)

                                ' OPENAPIのレスポンスを解析する
                                ret = CMessageUtility.SetUserPackageAuthDataList(AuthType, CardType2, response, m_MessageNamespace, _
                                                                           m_targetDevice.DeviceDataB02.Authentication.UserCollection, "")

                                ' Paging rule as before: a full page of 100 continues and a
                                ' shorter page stops.
                                If isLast OrElse ret >= getCount Then
                                    Continue For
                                Else
                                    Exit For
                                End If

                            Else
                                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                ' OPENAPIエラー(取得)
                                GetOpenApiError()

                                log("GetUserAuthData", False, linecnt)
                                Return False
                            End If

                        Catch ex As Exception
                            ' Any exception on a page is logged with linecnt and returns False
                            ' immediately.
                            log("GetUserAuthData", False, linecnt)

                            Return False
                        Finally

                        End Try
                    End If
                Next

                Return True
            Catch ex As Exception
                ' Returns False without a log entry for exceptions raised outside the page loop.
                Return False
            End Try
        End Function

#End Region

#Region "ユーザー認証データパッケージ・個別取得の判定"
        ''' <summary>
        ''' ユーザー認証データパッケージ・個別取得の判定
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetUserAuthDataSelect() As Boolean
            ' In PKI mode no authentication data is read, and the result is True.
            If IsPKIModeDev() Then
                Return True
            End If
            ' The package read pages through all users in at most 10 requests. Otherwise,
            ' GetUserAuthData sends one request for each user that has data.
            If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
                Return GetPackageUserAuthData()
            Else
                Return GetUserAuthData()
            End If
        End Function
#End Region

#Region "ユーザー認証データパッケージ・個別取得の判定(CardType2使用)"
        ''' <summary>
        ''' ユーザー認証データパッケージ・個別取得の判定(CardType2使用)
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetUserAuthDataSelectForCardType2() As Boolean
            ' PKI mode skips the read entirely and reports success.
            If IsPKIModeDev() Then
                Return True
            End If
            ' パッケージ取得が対応している場合はパッケージ化したAPIを発行する
            If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
                ' Card-only package read using the second card type.
                Return GetPackageUserAuthDataForCardType2()
            Else
                ' The per-user fallback fetches only card data, and only for users flagged with
                ' card data.
                Return GetUserAuthDataForCardType2()
            End If
        End Function
#End Region

#Region "ユーザー認証データ個別取得シーケンス"
        ''' <summary>
        ''' ユーザー認証データ個別取得シーケンス
        ''' </summary>
        ''' <returns>処理結果(True:成功 False:失敗)</returns>
        ''' <remarks></remarks>
        Public Function GetUserAuthData() As Boolean

            ' Without user support no data is read and True is returned.
            If Not isSupportUser() Then
                Return True
            End If

            ' Without an authentication device there is nothing to fetch, which also counts as
            ' success.
            If Not isSupportAuthDevice() Then
                Return True
            End If

            Dim userInfo As CUserInfo                ' ユーザー情報
            Dim AuthType As String                   ' 認証タイプ
            Dim cardType As String = getCardType()   ' カードタイプ
            Dim request As String = ""               ' OpenApiへ渡すリクエストパラメータ
            Dim response As String = ""              ' OpenApiから来たレスポンス
            Dim theOffset As Integer = 0             ' HTTPリクエストオフセット（共通）
            Dim totalCount As Integer = 1000         ' HTTPリクエストカウント（共通）
            Dim getCount As Integer = 100            ' 取得件数指定(10件×10リクエスト)
            Dim tempAuthData As String = ""          ' temp送信用Binary
            ' stream is passed to m_Req.Request together with the temp file path for each user.
            Dim stream As Boolean = False

            Try

                ' Walks the users already present in UserCollection. With no users, no request is
                ' sent and the result is True.
                For cnt As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1

                    userInfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection(cnt)

                    ' Reset for each user so that the previous user's type is not reused.
                    AuthType = ""

                    ' 認証データを持っている場合
                    If "Exist".Equals(userInfo.AuthUserSetting.BiometricAuthData) Then
                        ' A user flagged Exist for both kinds gets only the biometric request.
                        AuthType = "BiometricAuth"
                    ElseIf "Exist".Equals(userInfo.AuthUserSetting.CardAuthData) Then
                        AuthType = "CardAuth"
                    End If

                    ' Users with neither flag set to Exist are skipped without a request.
                    If AuthType.Equals("") Then
                        Continue For
                    End If

                    ' 認証データ取得
                    Try
                        ' The temp path combines AuthNo with a number from m_rnd, for example
                        ' m_DataFolder & "\authtemp_12_48213.bin", so each user and call gets its
                        ' own file name.
                        tempAuthData = m_DataFolder & String.Format("\authtemp_{0}_{1}.bin", userInfo.AuthUserSetting.AuthNo, m_rnd.Next())

                        ' Any leftover file with the same name is removed before the request.
                        If File.Exists(tempAuthData) Then
                            File.Delete(tempAuthData)
                        End If

                        request = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>", m_AuthKey, userInfo.AuthUserSetting.AuthNo, AuthType)
                        myLogger.XmlLog("GetUserAuthData_In", request)

                        ' The temp path goes into the request call and, after acknowledgement,
                        ' into SetAuthData together with the response.
                        response = m_Req.Request("AppReqGetUserAuthData", theOffset, totalCount, request, tempAuthData, stream)

                        myLogger.XmlLog("GetUserAuthData_Out", response)
                        m_Response = response

                        ' Writes the temp file path to the log under
                        ' GetUserAuthData_AttachmentFile.
                        myLogger.log(tempAuthData, "GetUserAuthData_AttachmentFile", "")

                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            log("GetUserAuthData", True, userInfo.AuthUserSetting.AuthNo)

                            CMessageUtility.SetAuthData(response, m_MessageNamespace, tempAuthData, userInfo)
                        Else
                            ' A rejected user stops the whole sequence with False. Users processed
                            ' earlier keep the data already set on them.
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            ' OPENAPIエラー(取得)
                            GetOpenApiError()

                            log("GetUserAuthData", False)
                            Return False
                        End If

                    Catch ex As Exception
                        ' An exception for one user is logged and the loop moves on to the next
                        ' user, so such a failure leaves the final result True.
                        log("GetUserAuthData", False)
                    Finally
                        ' Finally runs after success, rejection and exception alike, so the temp
                        ' file is deleted even on the Return False path.
                        If (File.Exists(tempAuthData)) Then
                            File.Delete(tempAuthData)
                        End If
                    End Try
                Next


                Return True

            Catch ex As Exception
                ' Only exceptions outside the per-user Try reach this handler, for example while
                ' reading UserCollection.
                log("GetUserAuthData", False)
                Return False
            End Try

        End Function

#End Region

#Region "ユーザー認証データ個別取得シーケンス(CardType2使用)"
        ''' <summary>
        ''' ユーザー認証データ個別取得シーケンス
        ''' </summary>
        ''' <returns>処理結果(True:成功 False:失敗)</returns>
        ''' <remarks></remarks>
        Public Function GetUserAuthDataForCardType2() As Boolean

            If Not isSupportUser() Then
                Return True
            End If

            If Not isSupportAuthDevice() Then
                Return True
            End If

            Dim userInfo As CUserInfo                ' ユーザー情報
            Dim AuthType As String                   ' 認証タイプ
            ' The card type only gates the requests below; an empty value means no user is fetched
            ' and the result is True.
            Dim cardType As String = getCardType2()  ' カードタイプ
            Dim request As String = ""               ' OpenApiへ渡すリクエストパラメータ
            Dim response As String = ""              ' OpenApiから来たレスポンス
            Dim theOffset As Integer = 0             ' HTTPリクエストオフセット（共通）
            Dim totalCount As Integer = 1000         ' HTTPリクエストカウント（共通）
            Dim getCount As Integer = 100            ' 取得件数指定(10件×10リクエスト)
            Dim tempAuthData As String = ""          ' temp送信用Binary
            Dim stream As Boolean = False

            Try

                For cnt As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1

                    userInfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection(cnt)

                    ' Cleared for each user so the test below only sees this user's flags.
                    AuthType = ""

                    ' 認証データを持っている場合
                    If "Exist".Equals(userInfo.AuthUserSetting.BiometricAuthData) Then
                        AuthType = "BiometricAuth"
                    ElseIf "Exist".Equals(userInfo.AuthUserSetting.CardAuthData) Then
                        AuthType = "CardAuth"
                    End If

                    ' Only card users are fetched. A user whose biometric flag is Exist is classed
                    ' BiometricAuth above and is skipped here, even if card data also exists.
                    If AuthType.Equals("CardAuth") AndAlso cardType.Length > 0 Then
                        ' 認証データ取得
                        Try
                            ' Same naming as the per-user read: AuthNo plus a random number under
                            ' m_DataFolder, with any old copy removed first.
                            tempAuthData = m_DataFolder & String.Format("\authtemp_{0}_{1}.bin", userInfo.AuthUserSetting.AuthNo, m_rnd.Next())

                            If File.Exists(tempAuthData) Then
                                File.Delete(tempAuthData)
                            End If

                            ' The request names only AuthNo and CardAuth; cardType is not part of
                            ' it.
                            request = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>", m_AuthKey, userInfo.AuthUserSetting.AuthNo, AuthType)
                            myLogger.XmlLog("GetUserAuthData_In", request)

                            response = m_Req.Request("AppReqGetUserAuthData", theOffset, totalCount, request, tempAuthData, stream)

                            myLogger.XmlLog("GetUserAuthData_Out", response)
                            m_Response = response

                            myLogger.log(tempAuthData, "GetUserAuthData_AttachmentFile", "")

                            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                                log("GetUserAuthData", True, userInfo.AuthUserSetting.AuthNo)

                                CMessageUtility.SetAuthData(response, m_MessageNamespace, tempAuthData, userInfo)
                            Else
                                ' A rejected user ends the sequence with False, and the Finally
                                ' below still removes that user's temp file.
                                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                ' OPENAPIエラー(取得)
                                GetOpenApiError()

                                log("GetUserAuthData", False)
                                Return False
                            End If

                        Catch ex As Exception
                            ' An exception for one user is logged and the loop continues with the
                            ' next user.
                            log("GetUserAuthData", False)
                        Finally
                            ' The temp file is removed whatever the outcome for this user.
                            If (File.Exists(tempAuthData)) Then
                                File.Delete(tempAuthData)
                            End If
                        End Try
                    End If
                Next


                Return True

            Catch ex As Exception
                ' Exceptions outside the per-user block are logged and returned as False.
                log("GetUserAuthData", False)
                Return False
            End Try

        End Function

#End Region


#End Region

    End Class

End Namespace
