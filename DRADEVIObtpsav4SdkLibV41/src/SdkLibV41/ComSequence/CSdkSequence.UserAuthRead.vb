' Reads and writes per-user and per-tracking counters and user authentication data on the target
' device for CSdkSequence. Each method builds an XML request string, sends it through
' m_Req.Request and tests the reply with CMessageUtility.IsAck. An acknowledged reply is handed to
' a CMessageUtility helper that works on the collections under
' m_targetDevice.DeviceDataB02.Authentication; a rejected one is parsed into m_Fault and the
' method returns False, and m_Response is overwritten with every reply received. List reads page
' through the device in blocks of 100 for at most 10 pages, while writes send one request per
' collection item and stop at the first rejection. The per-user reads walk the existing
' UserCollection, so it must already be filled, and the two Select methods choose between the
' paged package read and the per-user read from m_SupportApiList.
Imports System.IO
Imports System.Collections.Specialized

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger

Namespace SdkLibV41.ComSequence

    Partial Public MustInherit Class CSdkSequence


#Region "メンバ定義"


#End Region


#Region "メソッド"

        ''' <summary>
        ''' GetUserCounterメソッド
        ''' 機能ユーザカウンター情報取得(AppReqGetAuthCounter)
        ''' </summary>
        ''' 
        ''' <returns>処理結果</returns>
        Public Function GetUserCounter() As Boolean
            ' Reads the counters of the device's users page by page against the existing
            ' UserCollection. When the device does not support users nothing is sent and True is
            ' returned, so an unsupported feature is not reported as a failure; a rejected page or
            ' any exception returns False.
            If (Not isSupportUser()) Then
                Return True
            End If

            'ポーリング回数
            Dim oPollingCounter As Integer = 0
            'ポーリング前のウエイト時間（ミリ秒）
            Dim oWaitTime As Integer = 1000

            '１リクエストで取得する最大件数
            Dim obtainNumMax = 100
            ' Maps each user's AuthNo to its index in UserCollection and is passed, with the
            ' collection, to CMessageUtility.SetUserCounter for every page. If two users share an
            ' AuthNo the indexer assignment overwrites, so the later index is kept. An empty
            ' collection gives an empty table, and the requests are still sent.
            Dim hsUserNoGetCounter As Hashtable = New Hashtable

            '2013.02.15_取得結果_開始
            Dim iLastGetNum As Integer  '最後に取得したUserのCount
            '2013.02.15_取得結果_終了

            Try

                'デバイス情報内にある全てのユーザーをハッシュテーブルに格納
                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    hsUserNoGetCounter(m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo) = i
                Next

                'リクエスト変数
                'ユーザーカウンターを取得するヘッダーを作成・送信
                Dim strReq As String
                ' Pages use 1-based offsets, Start = (iPage - 1) * 100 + 1 with Length 100, so
                ' page 1 asks for entries 1-100, page 2 for 101-200 and page 10 for 901-1000. At
                ' most 1000 users are requested, since no request goes past the tenth page.
                Dim iPage As Integer

                '2013.02.15_取得結果_開始
                'リクエスト回数は、翌頁があればチェックするため、最大１０回とする
                For iPage = 1 To 10
                    '2013.02.15_取得結果_終了

                    'ページ計算
                    strReq = String.Format("<AppReqGetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserCounterListCondition><UserType>User</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></UserCounterListCondition></AppReqGetAuthCounter>", m_AuthKey, (iPage - 1) * obtainNumMax + 1, obtainNumMax)

                    'ログの記録
                    myLogger.XmlLog("GetUserCounter_In", strReq)
                    Dim GetUserCounterResponse As String = String.Empty

                    '要求を発行
                    GetUserCounterResponse = m_Req.Request("AppReqGetAuthCounter", oPollingCounter, oWaitTime, strReq)

                    ' Request and reply are both written to the XML log before the reply is
                    ' checked, so a rejected reply is recorded as well.
                    myLogger.XmlLog("GetUserCounter_Out", GetUserCounterResponse)

                    'レスポンス記録
                    m_Response = GetUserCounterResponse

                    'レスポンスチェック
                    If (CMessageUtility.IsAck(GetUserCounterResponse, m_MessageNamespace)) Then

                        '正常に取得した場合

                        '2013.02.15_取得結果_開始
                        iLastGetNum = CMessageUtility.SetUserCounter(GetUserCounterResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, hsUserNoGetCounter)

                        'ログを記録
                        log("GetUserCounter", True)

                        '取得件数が１００件未満なら、そこで終了とする
                        If (iLastGetNum >= obtainNumMax) Then
                            '2013.02.15_取得結果_終了
                        Else
                            ' The value returned by SetUserCounter is taken as the number of
                            ' entries on this page: a full page of 100 leads to the next request,
                            ' anything less, for example 37, ends the loop as the last page. A
                            ' device with exactly 100 users therefore causes a second request for
                            ' Start 101.
                            Exit For
                        End If

                    Else
                        '問い合わせに失敗した場合

                        ' Faultメッセージのデシリアライズ
                        m_Fault = CMessageUtility.GetFault(GetUserCounterResponse, m_MessageNamespace)

                        '例外をthrow
                        Me.GetOpenApiError()

                        'エラーコードを設定
                        LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                        'ログを記録
                        log("GetUserCounter", False)

                        ' A rejected page stops the read at once and LastError is set to
                        ' GETAUTH_USER_COUNTER; whatever SetUserCounter did for earlier pages is
                        ' not undone here.
                        Return False
                    End If
                    '2013.02.15_取得結果_開始
                Next
                '2013.02.15_取得結果_終了

                Return True

            Catch ex As Exception
                'ログを記録
                log("GetUserCounter", False)

                ' Any exception raised in the loop, from the request, the reply handling or
                ' GetOpenApiError, is logged as a failure and turned into False instead of
                ' reaching the caller.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' SetUserCounterメソッド
        ''' 機能ユーザカウンター情報登録(AppReqSetAuthCounter)
        ''' </summary>
        ''' 
        ''' <param name="_UserInfoCollection">機能ユーザコレクション</param>
        ''' <returns>処理結果</returns>
        Public Function SetUserCounter(_UserInfoCollection As CUserInfoCollection) As Boolean

            ' Writes the counters of each user in the given collection to the device, one
            ' AppReqSetAuthCounter request per user. Without user support the call returns True
            ' without sending, and an empty collection also sends nothing and returns True.
            If (Not isSupportUser()) Then
                Return True
            End If

            Try
                'ポーリング回数
                Dim oPollingCounter As Integer = 0
                'ポーリング前のウエイト時間（ミリ秒）
                Dim oWaitTime As Integer = 1000
                ' Holds the counter XML fragment built by CMessageUtility.GetUserCounter for the
                ' current user; it becomes the last child of the request, after the LockKey
                ' element.
                Dim UserCounter As String

                Dim SetUserCounterRequest As String
                Dim SetUserCounterResponse As String

                For i As Integer = 0 To _UserInfoCollection.Count - 1


                    '機能ユーザカウンター登録要求データを作成(AppReqSetAuthCounter)
                    Dim UserInfo As CUserInfo = _UserInfoCollection.Item(i)
                    UserCounter = CMessageUtility.GetUserCounter(_UserInfoCollection.Item(i))

                    ' The shared m_AuthKey and m_LockKey are placed in every request, and the
                    ' BackUp flag and BackUpPassword elements are sent with each user.
                    SetUserCounterRequest = String.Format("<AppReqSetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword><LockKey>{1}</LockKey>{2}</AppReqSetAuthCounter>", m_AuthKey, m_LockKey, UserCounter)


                    'ログの記録
                    myLogger.XmlLog("SetUserCounter_In", SetUserCounterRequest)

                    '要求を発行
                    SetUserCounterResponse = m_Req.Request("AppReqSetAuthCounter", oPollingCounter, oWaitTime, SetUserCounterRequest)

                    myLogger.XmlLog("SetUserCounter_Out", SetUserCounterResponse)

                    'レスポンス記録
                    m_Response = SetUserCounterResponse

                    'レスポンスチェック
                    If (CMessageUtility.IsAck(SetUserCounterResponse, m_MessageNamespace)) Then

                        '正常に取得した場合
                        '機能ユーザカウンター反映の記録
                        log("SetUserCounter", True, UserInfo.AuthUserSetting.UserName)

                    Else
                        '問い合わせに失敗した場合

                        ' Faultメッセージのデシリアライズ
                        m_Fault = CMessageUtility.GetFault(SetUserCounterResponse, m_MessageNamespace)

                        '例外をthrow
                        Me.GetOpenApiError()

                        'ログを記録
                        log("SetUserCounter", False, UserInfo.AuthUserSetting.UserName)

                        ' Processing stops at the first user the device rejects: users before it
                        ' have already been written and are not rolled back, users after it are
                        ' never sent. With five users and a rejection on the third, two are
                        ' written and False is returned.
                        Return False
                    End If

                    UserInfo = Nothing
                Next

                Return True

            Catch ex As Exception
                'ログを記録
                log("SetUserCounter", False, "Exception")

                ' The log entry uses "Exception" in place of a user name because UserInfo is
                ' declared inside the loop and is not in scope in this handler.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' SetTrackCounterメソッド
        ''' 機能トラッキングカウンター登録(AppReqSetTrackCounter)
        ''' </summary>
        ''' 
        ''' <param name="_TrackInfoCollection">機能トラッキングコレクション</param>
        ''' <returns>処理結果</returns>
        Public Function SetTrackCounter(_TrackInfoCollection As CTrackInfoCollection) As Boolean

            ' Same write flow as SetUserCounter but for tracking entries: one
            ' AppReqSetTrackCounter request per CTrackInfo, carrying the fragment from
            ' CMessageUtility.GetTrackCounter. Without tracking support it returns True without
            ' sending anything.
            If (Not isSupportTrack()) Then
                Return True
            End If

            Try
                'ポーリング回数
                Dim oPollingCounter As Integer = 0
                'ポーリング前のウエイト時間（ミリ秒）
                Dim oWaitTime As Integer = 1000
                Dim TrackCounter As String
                Dim SetTrackCounterRequest As String
                Dim SetTrackCounterResponse As String

                For i As Integer = 0 To _TrackInfoCollection.Count - 1


                    '機能トラッキングカウンター登録要求データを作成(AppReqSetTrackCounter)
                    Dim TrackInfo As CTrackInfo = _TrackInfoCollection.Item(i)
                    TrackCounter = CMessageUtility.GetTrackCounter(_TrackInfoCollection.Item(i))

                    ' As for user counters, m_AuthKey and m_LockKey come from the shared state and
                    ' the per-entry fragment is inserted as the last child of the request.
                    SetTrackCounterRequest = String.Format("<AppReqSetTrackCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword><LockKey>{1}</LockKey>{2}</AppReqSetTrackCounter>", m_AuthKey, m_LockKey, TrackCounter)


                    'ログの記録
                    myLogger.XmlLog("SetTrackCounter_In", SetTrackCounterRequest)

                    '要求を発行
                    SetTrackCounterResponse = m_Req.Request("AppReqSetTrackCounter", oPollingCounter, oWaitTime, SetTrackCounterRequest)

                    myLogger.XmlLog("SetTrackCounter_Out", SetTrackCounterResponse)

                    'レスポンス記録
                    m_Response = SetTrackCounterResponse

                    'レスポンスチェック
                    If (CMessageUtility.IsAck(SetTrackCounterResponse, m_MessageNamespace)) Then

                        '正常に取得した場合
                        '機能トラッキングカウンター反映の記録
                        log("SetTrackCounter", True, TrackInfo.TrackSetting.TrackName)

                    Else
                        '問い合わせに失敗した場合

                        ' Faultメッセージのデシリアライズ
                        m_Fault = CMessageUtility.GetFault(SetTrackCounterResponse, m_MessageNamespace)

                        '例外をthrow
                        Me.GetOpenApiError()

                        'ログを記録
                        log("SetTrackCounter", False, TrackInfo.TrackSetting.TrackName)

                        ' The first rejected tracking entry ends the method with False; entries
                        ' already sent stay written on the device and the remaining ones are
                        ' skipped. The log line names the entry by its TrackName.
                        Return False
                    End If

                    TrackInfo = Nothing
                Next

                Return True

            Catch ex As Exception
                'ログを記録
                log("SetTrackCounter", False, "Exception")

                ' An exception is logged with "Exception" as the name, since TrackInfo is not in
                ' scope here, and False is returned.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' GetTrackCounterメソッド
        ''' 機能トラッキングカウンター取得(AppReqGetTrackCounterInfo)
        ''' </summary>
        ''' 
        ''' <returns>処理結果</returns>
        Public Function GetTrackCounter() As Boolean

            ' Reads private tracking counters page by page against the existing TrackCollection,
            ' mirroring GetUserCounter with TrackID as the lookup key and
            ' AppReqGetTrackCounterInfo as the request.
            If (Not isSupportTrack()) Then
                Return True
            End If

            'ポーリング回数
            Dim oPollingCounter As Integer = 0
            'ポーリング前のウエイト時間（ミリ秒）
            Dim oWaitTime As Integer = 1000

            '１リクエストで取得する最大件数
            Dim obtainNumMax = 100
            ' Maps each TrackID to its index in TrackCollection and is given to
            ' CMessageUtility.SetTrackCounter with the collection; a repeated TrackID keeps the
            ' last index.
            Dim hsTrackIdGetCounter As Hashtable = New Hashtable

            '2013.02.15_取得結果_開始
            Dim iLastGetNum As Integer  '最後に取得したUserのCount
            '2013.02.15_取得結果_終了

            Try

                'デバイス情報内にある全てのトラッキングをハッシュテーブルに格納
                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
                    hsTrackIdGetCounter(m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Item(i).TrackSetting.TrackID) = i
                Next

                'リクエスト変数
                'ユーザーカウンターを取得するヘッダーを作成・送信
                Dim strReq As String
                ' Same offsets as the user read: Start 1, 101, ... 901 with Length 100, so at most
                ' 1000 tracking entries are requested.
                Dim iPage As Integer

                '2013.02.15_取得結果_開始
                'リクエスト回数は、翌頁があればチェックするため、最大１０回とする
                For iPage = 1 To 10
                    '2013.02.15_取得結果_終了
                    '要求電文編集
                    '' ''機能トラッキングカウンター取得要求データを作成(AppReqGetTrackCounterInfo)
                    strReq = String.Format("<AppReqGetTrackCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackCounterListCondition><TrackType>Private</TrackType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></TrackCounterListCondition></AppReqGetTrackCounterInfo>", m_AuthKey, (iPage - 1) * obtainNumMax + 1, obtainNumMax)

                    'ログの記録
                    myLogger.XmlLog("GetTrackCounter_In", strReq)

                    Dim GetTrackCounterResponse As String = String.Empty

                    '要求を発行
                    GetTrackCounterResponse = m_Req.Request("AppReqGetTrackCounterInfo", oPollingCounter, oWaitTime, strReq)

                    ' Both the request and the reply go to the XML log before the reply is
                    ' checked.
                    myLogger.XmlLog("GetTrackCounter_Out", GetTrackCounterResponse)

                    'レスポンス記録
                    m_Response = GetTrackCounterResponse

                    'レスポンスチェック
                    If (CMessageUtility.IsAck(GetTrackCounterResponse, m_MessageNamespace)) Then

                        '2013.02.15_取得結果_開始
                        iLastGetNum = CMessageUtility.SetTrackCounter(GetTrackCounterResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection, hsTrackIdGetCounter)

                        'ログを記録
                        log("GetTrackCounter", True)

                        '取得件数が１００件未満なら、そこで終了とする
                        If (iLastGetNum >= obtainNumMax) Then
                            '2013.02.15_取得結果_終了
                        Else
                            ' A page of fewer than 100 entries is taken as the last one and ends
                            ' the loop; a full page moves on to the next offset.
                            Exit For
                        End If

                    Else

                        ' Faultメッセージのデシリアライズ
                        m_Fault = CMessageUtility.GetFault(GetTrackCounterResponse, m_MessageNamespace)

                        '例外をthrow
                        Me.GetOpenApiError()

                        'エラーコードを設定
                        LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER

                        'ログを記録
                        log("GetTrackCounter", False)

                        ' A rejected page returns False straight away; pages handled before it are
                        ' not undone here.
                        Return False
                    End If
                    '2013.02.15_取得結果_開始
                Next
                '2013.02.15_取得結果_終了

                Return True

            Catch ex As Exception
                'ログを記録
                log("GetTrackCounter", False)

                Return False
            End Try
        End Function


        'START GetPublicUserAuthSetting Add-row2 coverity 11890
        ''' <summary>
        ''' GetPublicUserAuthSettingメソッド
        ''' ユーザ認証設定取得(AppReqGetUserAuthSetting)を　Public User 
        ''' </summary>
        ''' <returns>処理結果</returns>
        Public Function GetPublicUserAuthSetting() As Boolean
            ' Reads the public user's authentication setting in one request whose offset range
            ' asks for a single entry from Start 1. The acknowledged reply is written into
            ' Authentication.AuthSetting by CMessageUtility.SetPublicUser, and without public user
            ' support True is returned without sending.
            If (Not isSupportPublicUser()) Then
                Return True
            End If

            'ポーリング回数
            Dim oPollingCounter As Integer = 0
            'ポーリング前のウエイト時間（ミリ秒）
            Dim oWaitTime As Integer = 1000
            Try
                '要求電文編集
                'ユーザ認証設定取得を要求データを作成(AppReqGetUserAuthSetting)
                Dim strReq As String = String.Format("<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserListCondition><UserType>Public</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>1</Start><Length>1</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></UserListCondition></AppReqGetUserAuthSetting>", m_AuthKey)

                'ログの記録
                myLogger.XmlLog("GetPublicUserAuthSetting_In", strReq)

                '要求を発行
                Dim GetPublicResponse As String = m_Req.Request("AppReqGetUserAuthSetting", oPollingCounter, oWaitTime, strReq)

                myLogger.XmlLog("GetPublicUserAuthSetting_Out", GetPublicResponse)

                'レスポンス記録
                m_Response = GetPublicResponse

                'レスポンスチェック
                If (CMessageUtility.IsAck(GetPublicResponse, m_MessageNamespace)) Then
                    '正常に取得した場合
                    Dim bSetPublicUser As Boolean = CMessageUtility.SetPublicUser(GetPublicResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting)

                    'ログを記録
                    log("GetPublicUserAuthSetting", True)

                Else
                    '問い合わせに失敗した場合
                    ' Faultメッセージのデシリアライズ
                    m_Fault = CMessageUtility.GetFault(GetPublicResponse, m_MessageNamespace)

                    '例外をthrow
                    Me.GetOpenApiError()
                    'ログを記録
                    log("GetPublicUserAuthSetting", False)

                    ' A rejected reply is parsed into m_Fault and the method returns False; an
                    ' exception is logged and also returns False.
                    Return False
                End If

                Return True
            Catch ex As Exception
                'ログを記録
                log("GetPublicUserAuthSetting", False)

                Return False
            End Try
        End Function

        '２０１１／１１月　['11/11版
        ''' <summary>
        ''' GetPackageUserAuthDataメソッド
        ''' 機能ユーザー認証情報取得(AppReqGetPackageUserAuthData)
        ''' </summary>
        ''' 
        ''' <returns>処理結果</returns>
        Public Function GetPackageUserAuthData() As Boolean


            ' Reads authentication data for all users in bulk with paged
            ' AppReqGetPackageUserAuthData requests. Both user support and authentication device
            ' support are required, and if either is missing the method returns True without
            ' sending.
            If (Not isSupportUser()) Then
                Return True
            End If

            If (Not isSupportAuthDevice()) Then
                Return True
            End If

            Dim DeviceAuthMethod As String
            Dim sRequest As String
            ' CardType and bioAuthType are both placed in every request, so whichever one the
            ' chosen method does not set is sent with its default here; on a biometric device, for
            ' example, CardType stays "Felica".
            Dim CardType As String = "Felica"
            Dim iExcept As Integer = 0
            Dim oPollingCounter As Integer = 0
            Dim oWaitTime As Integer = 1000
            Dim obtainNumMax = 100
            Dim iLastGetNum As Integer
            Dim bioAuthType As String = "Au101"

            Try

                'ユーザー認証情報取得( 生体認証 )を要求データを作成(GetUserAuthData)

                If (isSupportAuthDeviceBiometric()) Then

                    ' Biometric support is tested before card support, so a device that has both
                    ' is read with BiometricAuth; the device type then comes from GetBioAuthType,
                    ' which is given iExcept.
                    DeviceAuthMethod = "BiometricAuth"
                    bioAuthType = GetBioAuthType(iExcept)

                ElseIf (isSupportAuthDeviceCard()) Then

                    'ユーザー認証情報取得( カード認証 )を要求データを作成(AppReqGetPackageUserAuthData)
                    DeviceAuthMethod = "CardAuth"
                    ' On a card device the card type comes from getCardType, while bioAuthType
                    ' keeps its default.
                    CardType = getCardType()

                Else
                    ' Unlike the missing-support checks above, a device with authentication
                    ' support but neither biometric nor card support returns False.
                    Return False
                End If

                Dim iPage As Integer

                '2013.02.15_取得結果_開始
                'リクエスト回数は、翌頁があればチェックするため、最大１０回とする
                For iPage = 1 To 10

                    If (DeviceAuthMethod.Equals("") = False) Then


                        ' An exception inside this Try is logged; the page is skipped and the loop
                        ' goes on to the next page, as every copy of this read does.
                        Try

                            'ページ計算
                            sRequest = String.Format("<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType></AppReqGetPackageUserAuthData>", m_AuthKey, (iPage - 1) * obtainNumMax + 1, obtainNumMax, DeviceAuthMethod, CardType, bioAuthType)

                            'ログの記録
                            myLogger.XmlLog("GetPackageUserAuthData_In", sRequest)

                            '要求を発行
                            Dim GetUserResponse As String = m_Req.Request("AppReqGetPackageUserAuthData", oPollingCounter, oWaitTime, sRequest)

                            myLogger.XmlLog("GetPackageUserAuthData_Out", GetUserResponse)

                            'レスポンス記録
                            m_Response = GetUserResponse

                            'レスポンスチェック
                            If (CMessageUtility.IsAck(GetUserResponse, m_MessageNamespace)) Then

                                log("GetUserAuthData", True, iPage)

                                ' もともとアップデートしていた処理をここに戻してます
                                iLastGetNum = CMessageUtility.SetUserPackageAuthDataList(DeviceAuthMethod, CardType, GetUserResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, bioAuthType)

                                '取得件数が１００件未満なら、そこで終了とする
                                If (iLastGetNum >= obtainNumMax) Then
                                    '2013.02.15_取得結果_終了
                                Else
                                    ' The count returned by SetUserPackageAuthDataList drives
                                    ' paging: 100 or more requests the next page, fewer ends the
                                    ' read. With 250 users the loop sends Start 1, 101 and 201 and
                                    ' stops when the third page yields fewer than 100.
                                    Exit For
                                End If

                            Else
                                ' Faultメッセージのデシリアライズ
                                m_Fault = CMessageUtility.GetFault(GetUserResponse, m_MessageNamespace)

                                '例外をthrow
                                Me.GetOpenApiError()

                                log("GetUserAuthData", False, iPage)

                                ' Return False leaves through the inner Try, so a rejected page
                                ' ends the whole read instead of being skipped like an exception.
                                Return False
                            End If

                        Catch ex As Exception
                            log("GetUserAuthData", False, iPage)
                        Finally


                        End Try

                    End If
                    '2013.02.15_取得結果_開始
                Next
                '2013.02.15_取得結果_終了

                Return True
            Catch ex As Exception
                ' The outer handler returns False without writing a log entry, unlike the counter
                ' methods.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' GetPackageUserAuthDataForCardType2メソッド
        ''' 機能ユーザー認証情報取得(AppReqGetPackageUserAuthData)
        ''' </summary>
        ''' 
        ''' <returns>処理結果</returns>
        Public Function GetPackageUserAuthDataForCardType2() As Boolean
            ' Bulk read limited to card authentication, with the card type from getCardType2;
            ' biometric data is never requested here. Missing user or authentication device
            ' support returns True without sending.
            If (Not isSupportUser()) Then
                Return True
            End If

            If (Not isSupportAuthDevice()) Then
                Return True
            End If

            Dim DeviceAuthMethod As String
            Dim sRequest As String
            Dim CardType As String = "Felica"
            Dim iExcept As Integer = 0
            'ポーリング回数
            Dim oPollingCounter As Integer = 0
            'ポーリング前のウエイト時間（ミリ秒）
            Dim oWaitTime As Integer = 1000
            Dim obtainNumMax = 100
            Dim iLastGetNum As Integer
            Dim bioAuthType As String = "Au101"
            Try

                ' A device without card support returns True here, where GetPackageUserAuthData
                ' returns False when no method is supported.
                If (isSupportAuthDeviceCard()) Then

                    'ユーザー認証情報取得( カード認証 )を要求データを作成(AppReqGetPackageUserAuthData)
                    DeviceAuthMethod = "CardAuth"
                    CardType = getCardType2()
                Else
                    'カード非対応
                    Return True
                End If

                Dim iPage As Integer
                For iPage = 1 To 10

                    ' This test sits outside the inner Try: an empty card type skips every page,
                    ' so nothing is sent and True is returned, while a Nothing card type throws at
                    ' Length and the outer handler returns False.
                    If (DeviceAuthMethod.Equals("CardAuth") = True AndAlso CardType.Length > 0) Then

                        ' An exception inside this Try is logged; the page is skipped and the loop
                        ' goes on to the next page, as every copy of this read does.
                        Try

                            'ページ計算
                            sRequest = String.Format("<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType></AppReqGetPackageUserAuthData>", m_AuthKey, (iPage - 1) * obtainNumMax + 1, obtainNumMax, DeviceAuthMethod, CardType, bioAuthType)

                            'ログの記録
                            myLogger.XmlLog("GetPackageUserAuthDataForCardType2_In", sRequest)

                            '要求を発行
                            Dim GetUserResponse As String = m_Req.Request("AppReqGetPackageUserAuthData", oPollingCounter, oWaitTime, sRequest)

                            myLogger.XmlLog("GetPackageUserAuthDataForCardType2_Out", GetUserResponse)

                            'レスポンス記録
                            m_Response = GetUserResponse

                            'レスポンスチェック
                            If (CMessageUtility.IsAck(GetUserResponse, m_MessageNamespace)) Then

                                log("GetUserAuthData", True, iPage)

                                iLastGetNum = CMessageUtility.SetUserPackageAuthDataList(DeviceAuthMethod, CardType, GetUserResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, bioAuthType)

                                '取得件数が１００件未満なら、そこで終了とする
                                If (iLastGetNum >= obtainNumMax) Then
                                    '2013.02.15_取得結果_終了
                                Else
                                    ' As in GetPackageUserAuthData, a count below 100 marks the
                                    ' last page; at most 10 pages are read, from Start 1 to Start
                                    ' 901.
                                    Exit For
                                End If

                            Else
                                ' Faultメッセージのデシリアライズ
                                m_Fault = CMessageUtility.GetFault(GetUserResponse, m_MessageNamespace)

                                '例外をthrow
                                Me.GetOpenApiError()

                                log("GetUserAuthData", False, iPage)

                                ' A rejected page ends the read with False rather than moving on
                                ' to the next page.
                                Return False
                            End If

                        Catch ex As Exception
                            log("GetUserAuthData", False, iPage)
                        Finally


                        End Try

                    End If
                    '2013.02.15_取得結果_開始
                Next
                '2013.02.15_取得結果_終了

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' GetUserAuthDataSelectメソッド
        ''' 機能ユーザー認証情報取得(GetUserAuthdataSelectver2.2)
        ''' </summary>
        ''' 
        ''' <returns>処理結果</returns>
        Public Function GetUserAuthDataSelect() As Boolean

            ''取得方法の選択ロジック

            If (m_SupportApiList.Contains("AppReqGetPackageUserAuthData")) Then

                ' Uses the paged bulk read when the device lists AppReqGetPackageUserAuthData
                ' among its supported APIs, one request per 100 users; otherwise it falls back to
                ' one AppReqGetUserAuthData request per user. The chosen method's result is
                ' returned unchanged, and m_SupportApiList must be set before this is called.
                Return GetPackageUserAuthData()
            Else

                Return GetUserAuthData()
            End If
        End Function

        ''' <summary>
        ''' GetUserAuthDataSelectForCardType2メソッド
        ''' 機能ユーザー認証情報取得(GetUserAuthdataSelect ver2.2)
        ''' </summary>
        ''' 
        ''' <returns>処理結果</returns>
        Public Function GetUserAuthDataSelectForCardType2() As Boolean

            ''取得方法の選択ロジック(CardType2 ver2.2)

            If (m_SupportApiList.Contains("AppReqGetPackageUserAuthData")) Then

                ' Same choice as GetUserAuthDataSelect, but between the two card-type-2 variants.
                Return GetPackageUserAuthDataForCardType2()
            Else

                Return GetUserAuthDataForCardType2()
            End If
        End Function

        ''' <summary>
        ''' GetUserAuthDataメソッド
        ''' 機能ユーザー認証情報取得(AppReqGetUserAuthData)
        '''
        ''' ※処理共通化のため
        '''   残置するが非採用方針
        '''
        ''' </summary>
        ''' 
        ''' <returns>処理結果</returns>
        Public Function GetUserAuthData() As Boolean

            ''1.取得条件を確認
            If (Not isSupportUser()) Then
                ' Reads authentication data one user at a time for the users already in
                ' UserCollection, downloading each user's data into a temporary file whose path is
                ' then given to CMessageUtility.SetAuthData. An empty collection sends no requests
                ' and returns True, as does missing user or authentication device support.
                Return True
            End If

            If (Not isSupportAuthDevice()) Then
                Return True
            End If

#Region "機能別変数の宣言"
            Dim targetUser As CUserInfo
            Dim cardType As String = getCardType()
            Dim oPollingCounter As Integer = 0
            Dim oWaitTime As Integer = 1000
            Dim obtainNumMax As Integer = 100
            Dim attachFilePath As String = ""
            Dim attachFileDownload As Boolean = False
            Dim DeviceAuthMethod As String
#End Region

            Try

                ''2.ユーザー認証設定情報のユーザー数分ループ
                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1

                    targetUser = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)

                    ' Reset for each user so that one user's method cannot carry over to the next
                    ' user.
                    DeviceAuthMethod = ""

                    ''D.認証状態(生体、カード)の認証種別を設定
                    If (targetUser.AuthUserSetting.BiometricAuthData = "Exist") Then
                        ' Biometric data is checked first, so a user with both BiometricAuthData
                        ' and CardAuthData equal to "Exist" is read once, with BiometricAuth only.
                        ' The comparison is exact, so any other value counts as no data.
                        DeviceAuthMethod = "BiometricAuth"
                    ElseIf targetUser.AuthUserSetting.CardAuthData = "Exist" Then
                        DeviceAuthMethod = "CardAuth"
                    End If

                    ' Users with neither kind of data are skipped without a request.
                    If (DeviceAuthMethod.Equals("") = False) Then

                        ' An exception for one user is logged and the loop moves on to the next
                        ' user. Only a fault response stops the loop and returns False.
                        Try

                            ''E.取得対象の認証種別に対してループ
                            ''F.ユーザー数、認証種別対象が揃ったところでユーザー認証データの選択取得
                            ''有りの場合、認証データ情報取得を実施

                            ' 認証データを格納する一時ファイルパスの設定
                            attachFilePath = String.Format(m_DataFolder + "\authtemp_{0}_{1}.bin", targetUser.AuthUserSetting.AuthNo, m_rnd.Next)

                            ' 一時ファイルが残っていたら削除
                            If File.Exists(attachFilePath) Then
                                ' The file name joins m_DataFolder, the AuthNo and a value from
                                ' m_rnd, so AuthNo 12 gives authtemp_12_<random>.bin in that
                                ' folder; a file already under that name is removed first so the
                                ' download does not meet an old file.
                                File.Delete(attachFilePath)
                            End If

                            'ユーザー認証情報取得( )を要求データを作成(AppReqGetUserAuthData)
                            Dim strReq As String = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>", m_AuthKey, targetUser.AuthUserSetting.AuthNo, DeviceAuthMethod)

                            'ログの記録
                            myLogger.XmlLog("GetUserAuthData_In", strReq)

                            '要求を発行
                            Dim GetDeviceResponse As String = m_Req.Request("AppReqGetUserAuthData", oPollingCounter, oWaitTime, strReq, attachFilePath, attachFileDownload)

                            ' The path goes to m_Req.Request with attachFileDownload, is logged,
                            ' and after an acknowledgement is passed to SetAuthData before the
                            ' Finally block deletes the file.
                            myLogger.XmlLog("GetUserAuthData_Out", GetDeviceResponse)

                            'レスポンス記録
                            m_Response = GetDeviceResponse

                            'レスポンス残り
                            myLogger.log(attachFilePath, "GetUserAuthData_AttachmentFile", "")

                            'レスポンスチェック
                            If (CMessageUtility.IsAck(GetDeviceResponse, m_MessageNamespace)) Then


                                ''G.メッセージより認証データ情報を設定
                                log("GetUserAuthData", True, targetUser.AuthUserSetting.AuthNo)

                                ' それぞれの機能設定でデータをconvertに回す
                                CMessageUtility.SetAuthData(GetDeviceResponse, m_MessageNamespace, attachFilePath, targetUser)

                            Else
                                ' Faultメッセージのデシリアライズ
                                m_Fault = CMessageUtility.GetFault(GetDeviceResponse, m_MessageNamespace)

                                '例外をthrow
                                Me.GetOpenApiError()
                                log("GetUserAuthData", False)

                                ' A rejected user ends the whole loop with False, so the users
                                ' after it are not read; the Finally block still deletes this
                                ' user's temporary file on the way out.
                                Return False
                            End If

                        Catch ex As Exception
                            'ERROR
                            log("GetUserAuthData", False)
                        Finally

                            ' 一時ファイルが残っていたら削除
                            If File.Exists(attachFilePath) Then
                                ' Runs on success, rejection and exception alike, so each
                                ' processed user's temporary file is removed before the next user
                                ' or the return.
                                File.Delete(attachFilePath)
                            End If

                        End Try

                    End If

                Next

                Return True

            Catch ex As Exception
                ' An exception outside a user's inner Try, for example while reading the
                ' collection, is logged and returns False.
                log("GetUserAuthData", False)
                Return False
            End Try
        End Function

        ''' <summary>
        '''GetUserAuthDataForCardType2メソッド
        ''' 機能ユーザー認証情報取得(AppReqGetUserAuthData)
        '''
        ''' ※処理共通化のため
        '''   残置するが非採用方針
        '''
        ''' </summary>
        ''' 
        ''' <returns>処理結果</returns>
        Public Function GetUserAuthDataForCardType2() As Boolean
            ''1.取得条件を確認
            If (Not isSupportUser()) Then
                ' Per-user variant limited to card data, with the card type from getCardType2;
                ' each card user is otherwise handled as in GetUserAuthData, including the
                ' temporary file and its deletion.
                Return True
            End If

            If (Not isSupportAuthDevice()) Then
                Return True
            End If

#Region "機能別変数の宣言"
            Dim targetUser As CUserInfo
            Dim cardType As String = getCardType2()
            Dim oPollingCounter As Integer = 0
            Dim oWaitTime As Integer = 1000
            Dim obtainNumMax As Integer = 100
            Dim attachFilePath As String = ""
            Dim attachFileDownload As Boolean = False
            Dim DeviceAuthMethod As String
#End Region

            Try

                ''2.ユーザー認証設定情報のユーザー数分ループ
                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1

                    targetUser = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)

                    DeviceAuthMethod = ""

                    ''D.認証状態(生体、カード)の認証種別を設定
                    If (targetUser.AuthUserSetting.BiometricAuthData = "Exist") Then
                        DeviceAuthMethod = "BiometricAuth"
                    ElseIf targetUser.AuthUserSetting.CardAuthData = "Exist" Then
                        DeviceAuthMethod = "CardAuth"
                    End If

                    ' Because biometric is tested first, a user with both kinds of data gets
                    ' BiometricAuth and is skipped here, as are users with no data. An empty
                    ' cardType skips every user, and a Nothing cardType throws at Length on the
                    ' first card user so the outer handler returns False.
                    If (DeviceAuthMethod.Equals("CardAuth") = True AndAlso cardType.Length > 0) Then
                        ' カードType2が存在しない場合は実施しない
                        Try
                            ''E.取得対象の認証種別に対してループ
                            ''F.ユーザー数、認証種別対象が揃ったところでユーザー認証データの選択取得
                            ''有りの場合、認証データ情報取得を実施

                            ' 認証データを格納する一時ファイルパスの設定
                            attachFilePath = String.Format(m_DataFolder + "\authtemp_{0}_{1}.bin", targetUser.AuthUserSetting.AuthNo, m_rnd.Next)

                            ' 一時ファイルが残っていたら削除
                            If File.Exists(attachFilePath) Then
                                ' Same temporary-file naming as GetUserAuthData, e.g.
                                ' authtemp_12_<random>.bin for AuthNo 12, cleared first if it
                                ' already exists.
                                File.Delete(attachFilePath)
                            End If

                            'ユーザー認証情報取得( )を要求データを作成(AppReqGetUserAuthData)
                            Dim strReq As String = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>", m_AuthKey, targetUser.AuthUserSetting.AuthNo, DeviceAuthMethod)

                            'ログの記録
                            myLogger.XmlLog("GetUserAuthData_In", strReq)

                            '要求を発行
                            Dim GetDeviceResponse As String = m_Req.Request("AppReqGetUserAuthData", oPollingCounter, oWaitTime, strReq, attachFilePath, attachFileDownload)

                            myLogger.XmlLog("GetUserAuthData_Out", GetDeviceResponse)

                            'レスポンス記録
                            m_Response = GetDeviceResponse

                            'レスポンス残り
                            myLogger.log(attachFilePath, "GetUserAuthData_AttachmentFile", "")

                            'レスポンスチェック
                            If (CMessageUtility.IsAck(GetDeviceResponse, m_MessageNamespace)) Then

                                ''G.メッセージより認証データ情報を設定
                                log("GetUserAuthData", True, targetUser.AuthUserSetting.AuthNo)

                                ' それぞれの機能設定でデータをconvertに回す
                                CMessageUtility.SetAuthData(GetDeviceResponse, m_MessageNamespace, attachFilePath, targetUser)

                            Else
                                ' Faultメッセージのデシリアライズ
                                m_Fault = CMessageUtility.GetFault(GetDeviceResponse, m_MessageNamespace)

                                '例外をthrow
                                Me.GetOpenApiError()
                                log("GetUserAuthData", False)

                                ' A rejected card user ends the loop with False; the Finally block
                                ' still removes the temporary file.
                                Return False
                            End If

                        Catch ex As Exception
                            'ERROR
                            log("GetUserAuthData", False)
                        Finally

                            ' 一時ファイルが残っていたら削除
                            If File.Exists(attachFilePath) Then
                                ' Runs on every path out of the inner Try, so no temporary file is
                                ' left for a user whose data was requested.
                                File.Delete(attachFilePath)
                            End If

                        End Try
                    End If


                Next

                Return True

            Catch ex As Exception
                ' An exception outside the inner Try, such as Length on a Nothing card type, is
                ' logged and returns False.
                log("GetUserAuthData", False)
                Return False
            End Try
        End Function

        'END GetPublicUserAuthSetting Add-row2 coverity 11890

#End Region

    End Class

End Namespace
