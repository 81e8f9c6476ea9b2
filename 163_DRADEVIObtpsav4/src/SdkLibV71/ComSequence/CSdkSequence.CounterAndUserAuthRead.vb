' Reads and writes authentication data on the target device through XML requests sent with m_Req:
' user lists, per-user and per-track counters, the public user, and card or biometric user auth
' data. Each public method first checks capability flags read from m_targetDevice.DeviceDataB02.
' When the feature is off it returns True without sending anything, so a skip counts as success.
' List reads page through the device 100 entries at a time for at most ten requests, parse each
' acknowledged response into the shared collections under DeviceDataB02.Authentication, and stop
' on a short page. Every request and response is logged, the last response is kept in m_Response,
' and a fault response fills m_Fault and, in most cases, ends the method with False.
#Region " Imports "


Imports CardPluginLibrary

Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BO
Imports DRADEVIO.OpenAPISDK.BaseLayer.SdkException
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports System.Xml.Serialization
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Log
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent

Imports [CSTR] = DRADEVIO.bt.psa.v4.SdkLibV71.ComSequence.CConstGeneral
Imports CCSTR = DRADEVIO.bt.psa.v4.SdkLibV71.ComSequence.CConstSequence


Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth

#End Region ' Imports

Namespace SdkLibV71.ComSequence

#Region "CSdkSequence"

    ''' <summary>
    ''' Sequence Baseクラス.
    ''' </summary>
    Partial Public MustInherit Class CSdkSequence

#Region "Declaration"
        '変数宣言

        ' 対象MFP情報およびAPIのREQ/レスポンス用パラメーター宣言

        ' Logger

#End Region '"Declaration"

#Region "BodyMethods"
        '共通部分メソッド

#Region "utilMethods"
        '機能レベル判定

        ''' <summary>
        ''' allowUserAuthDevice対応判定メソッド.
        ''' </summary>
        ''' <returns>allowUserAuthDeviceに対応しているMFPならTrue.</returns>
        Protected Function isSupportAuthDevice() As Boolean
            ' Result is True only when the permanent admin setting names BiometricAuth or CardAuth
            ' as DeviceAuthMethod and the AuthType is not DeviceAndExtServer. The AuthType test
            ' runs first, so that mode reports False even when a card or biometric method is
            ' configured. GetPackageUserAuthData and its card variants use this as their gate.
            Dim authtype = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            ' VB's = on strings treats Nothing as an empty string, so a missing AuthType does not
            ' throw here and simply falls through to the method checks.
            If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer") Then
                Return False
            End If
            Dim authMethod = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType

            ' String.Equals is case-sensitive, so only the exact values BiometricAuth and CardAuth
            ' give True; any other spelling ends in False like an unknown method.
            If (authtype Is Nothing OrElse "".Equals(authtype)) Then
                '機種によってデータなし
                Return False
            ElseIf (authtype.Equals("BiometricAuth")) Then
                Return True
            ElseIf (authtype.Equals("CardAuth")) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Returns the AuthDataType enum straight from the permanent auth-device setting, with no
        ''' capability check, so it reports whatever the device data holds even when no auth device
        ''' is in use.
        ''' </summary>
        Protected Function GetAuthDataType() As DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
        End Function

        ''' <summary>
        ''' Same as GetAuthDataType but for the second card slot, read from AuthDataCardType2.
        ''' </summary>
        Protected Function GetAuthDataType2() As DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataCardType2
        End Function

        ''' <summary>
        ''' Narrower form of isSupportAuthDevice that is True only for BiometricAuth and does not
        ''' look at AuthType. GetPackageUserAuthData tests it first to pick the biometric request
        ''' form.
        ''' </summary>
        Protected Function isSupportAuthDeviceBiometric() As Boolean
            Dim authtype = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            If (authtype Is Nothing OrElse "".Equals(authtype)) Then
                '機種によってデータなし
                Return False
            ElseIf (authtype.Equals("BiometricAuth")) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' True only when DeviceAuthMethod is exactly CardAuth. Like the biometric check it ignores
        ''' AuthType; every caller in this class runs isSupportAuthDevice beforehand, and that is
        ''' what excludes DeviceAndExtServer.
        ''' </summary>
        Protected Function isSupportAuthDeviceCard() As Boolean
            Dim authtype = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            If (authtype Is Nothing OrElse "".Equals(authtype)) Then
                '機種によってデータなし
                Return False
            ElseIf (authtype.Equals("CardAuth")) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Gives the card type of the first card setting, or an empty string whenever the method is
        ''' missing, BiometricAuth or anything other than CardAuth. An empty result makes
        ''' GetPackageUserAuthData return True without sending a request.
        ''' </summary>
        Protected Function getCardType() As String
            Dim ReturnValue As String
            Dim authtype = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            If (authtype Is Nothing OrElse "".Equals(authtype)) Then
                '機種によってデータなし
                ReturnValue = ""
            ElseIf (authtype.Equals("BiometricAuth")) Then
                ReturnValue = ""
            ElseIf (authtype.Equals("CardAuth")) Then
                ' The value is passed through unchecked; if it is Nothing, the = comparison in
                ' GetPackageUserAuthData treats it like an empty string and the fetch is skipped.
                ReturnValue = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
            Else
                ReturnValue = ""
            End If

            Return ReturnValue
        End Function

        ''' <summary>
        ''' Mirror of getCardType for the second card setting. GetPackageUserAuthDataForCardType2
        ''' takes its card type from here.
        ''' </summary>
        Protected Function getCardType2() As String
            Dim ReturnValue As String
            Dim authtype = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod

            If (authtype Is Nothing OrElse "".Equals(authtype)) Then
                '機種によってデータなし
                ReturnValue = ""
            ElseIf (authtype.Equals("BiometricAuth")) Then
                ReturnValue = ""
            ElseIf (authtype.Equals("CardAuth")) Then
                ' A Nothing CardType2 is returned as Nothing; in
                ' GetPackageUserAuthDataForCardType2 that makes strtype.Length throw, and that
                ' method returns False.
                ReturnValue = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType2
            Else
                ReturnValue = ""
            End If

            Return ReturnValue
        End Function


        ''' <summary>
        ''' allowCounter対応判定メソッド.
        ''' </summary>
        ''' <returns>AuthTypeがNoneならFalse.</returns>
        Protected Function isSupportTrack() As Boolean

            ' Equals is case-sensitive, so only the exact value None disables tracking here. Any
            ' other TrackType, Password included, goes on to the simple-auth check.
            If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType.Equals("None")) Then
                Return False
            End If

            ' none選択時には使用不能となる
            If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.None) Then
                Return False
            End If

            Return True
        End Function


        ' Trackのtype判定
        Protected Function isTrackTypePasswordOnly() As Boolean

            ' Exact, case-sensitive match on Password; every other TrackType, including None,
            ' gives False.
            If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType.Equals("Password")) Then
                Return True
            End If
            Return False
        End Function

#End Region

#Region "Public Methods - GetUserAuthSetting"
        '参照と戻りの区分

        ''' <summary>
        ''' ユーザー情報取得メソッド.
        ''' </summary>
        ''' <returns>応答判定.</returns>
        Public Function GetUserAuthSetting() As Boolean

            ' A device without user support is reported as success so the caller's sequence can go
            ' on; UserCollection is not touched.
            If (isSupportUser() = False) Then
                Return True
            End If

            Dim ret As Boolean
            Dim username As String
            Dim Response As String
            ' subFuncNo and uptime are passed unchanged to m_Req.Request, and every other method
            ' in this file uses the same pair.
            Const subFuncNo As Integer = 0
            Const uptime As Integer = 1000
            Dim regUser As Integer
            ' Page size: each request asks for 100 users, and a page that returns fewer ends the
            ' loop.
            Const emUser As Integer = 100
            ' cngCount and flgFusen keep their initial values for the whole method. Start
            ' therefore depends only on the page number, and the loop ends only on a short page, a
            ' fault, an exception or the tenth request.
            Dim cngCount As Integer = 0
            Dim flgFusen As Boolean = False

            Try

                ' 最大10回ユーザー情報取得
                For no As Integer = 1 To 10

                    ' Start is 1-based: pages 1, 2 and 3 ask for entries 1, 101 and 201, each with
                    ' Length 100.
                    username = String.Format("<AppReqGetUserAuthSetting>" + _
                                             "<OperatorInfo>" + _
                                             "<AuthKey>{0}</AuthKey>" + _
                                             "</OperatorInfo>" + _
                                             "<UserListCondition>" + _
                                             "<UserType>User</UserType>" + _
                                             "<ObtainCondition>" + _
                                             "<Type>OffsetList</Type>" + _
                                             "<OffsetRange>" + _
                                             "<Start>{1}</Start>" + _
                                             "<Length>{2}</Length>" + _
                                             "</OffsetRange>" + _
                                             "</ObtainCondition>" + _
                                             "<BackUp>true</BackUp>" + _
                                             "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" + _
                                             "</UserListCondition>" + _
                                             "</AppReqGetUserAuthSetting>", m_AuthKey, (no - 1) * emUser + 1 + cngCount, emUser)
                    myLogger.XmlLog("GetUserAuthSetting_In", username)

                    ' The response is logged and copied to m_Response before it is checked, so
                    ' after a fault m_Response still holds the fault text for the caller.
                    Response = m_Req.Request("AppReqGetUserAuthSetting", subFuncNo, uptime, username)
                    myLogger.XmlLog("GetUserAuthSetting_Out", Response)

                    m_Response = Response

                    ' 応答が正しい場合
                    If (CMessageUtility.IsAck(Response, m_MessageNamespace)) Then

                        ' SetUserList is given the device's UserCollection and returns how many
                        ' users the page held; that count alone decides whether another page is
                        ' requested. Users stored from earlier pages stay in the collection if a
                        ' later page faults.
                        regUser = CMessageUtility.SetUserList(Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                        log(("GetUserAuthSetting"), True)

                        ' With 250 users the pages return 100, 100 and 50, and the 50 ends the
                        ' loop after three requests. With exactly 200 users a third request is
                        ' still sent, because only a count under 100 stops the loop.
                        If (flgFusen Or regUser < emUser) Then
                            Exit For
                        End If

                    Else

                        ' Every fault branch in this file stores the parsed fault in m_Fault
                        ' first, then calls GetOpenAPIError, then logs the failure.
                        m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                        GetOpenAPIError()
                        log(("GetUserAuthSetting"), False)
                        ' In DeviceAndExtServer mode a fault is reported as success, so users read
                        ' before it are kept and the sequence continues. In any other mode the
                        ' fault ends the method with False. No LastError is assigned here, unlike
                        ' in GetUserCounter.
                        If ("DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType)) Then
                            Return True
                        Else
                            Return False
                        End If

                    End If

                Next no

                ' Reached after a short page or after ten full pages. In the second case users
                ' past entry 1000 are never requested, yet the method still reports True.
                ret = True

            Catch ex As Exception
                ' Any exception, including one raised while parsing, is logged and reported as
                ' False; users added on earlier pages remain in UserCollection.
                log(("GetUserAuthSetting"), False)
                ret = False
            End Try

            Return ret
        End Function

        ''' <summary>
        ''' ユーザーカウンター情報取得メソッド.
        ''' </summary>
        ''' <returns>応答判定.</returns>
        Public Function GetUserCounter() As Boolean

            ' The lookup built below comes from the users already in UserCollection. The outcome
            ' therefore depends on users loaded earlier, for example by GetUserAuthSetting.
            If (isSupportUser() = False) Then
                Return True
            End If


            Dim ret As Boolean
            Dim username As String
            Dim Response As String
            Const subFuncNo As Integer = 0
            Const uptime As Integer = 1000
            Dim regUser As Integer
            Const emUser As Integer = 100
            ' Maps each user's AuthNo to that user's index in UserCollection. It is passed,
            ' together with the collection, to CMessageUtility.SetUserCounter.
            Dim htUserCouter As New Hashtable
            Dim cngCount As Integer = 0
            Dim flgFusen As Boolean = False

            Try
                For num As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    ' Assigning through the Hashtable indexer replaces an existing key, so if two
                    ' users share an AuthNo the later index wins. A Nothing AuthNo makes Hashtable
                    ' throw, and the Catch turns that into False before any request is sent.
                    htUserCouter(m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(num).AuthUserSetting.AuthNo) = num
                Next num


                ' Same paging as GetUserAuthSetting: Start runs 1, 101, 201 up to 901, and a page
                ' with fewer than 100 entries ends the loop.
                For no As Integer = 1 To 10
                    username = String.Format("<AppReqGetAuthCounter>" + _
                                             "<OperatorInfo>" + _
                                             "<AuthKey>{0}</AuthKey>" + _
                                             "</OperatorInfo>" + _
                                             "<UserCounterListCondition>" + _
                                             "<UserType>User</UserType>" + _
                                             "<ObtainCondition>" + _
                                             "<Type>OffsetList</Type>" + _
                                             "<OffsetRange>" + _
                                             "<Start>{1}</Start>" + _
                                             "<Length>{2}</Length>" + _
                                             "</OffsetRange>" + _
                                             "</ObtainCondition>" + _
                                             "</UserCounterListCondition>" + _
                                             "</AppReqGetAuthCounter>", m_AuthKey, (no - 1) * emUser + 1 + cngCount, emUser)
                    myLogger.XmlLog("GetUserCounter_In", username)

                    Response = m_Req.Request("AppReqGetAuthCounter", subFuncNo, uptime, username)
                    myLogger.XmlLog("GetUserCounter_Out", Response)

                    m_Response = Response

                    If (CMessageUtility.IsAck(Response, m_MessageNamespace)) Then

                        ' The returned count is the number of counter entries on this page and
                        ' drives the same short-page test as the user list.
                        regUser = CMessageUtility.SetUserCounter(Response, m_MessageNamespace, _
                                                                m_targetDevice.DeviceDataB02.Authentication.UserCollection, htUserCouter)

                        ' log出力
                        log(("GetUserCounter"), True)

                        If (flgFusen Or regUser < emUser) Then
                            Exit For
                        End If

                    Else

                        ' Fault応答

                        m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                        GetOpenAPIError()
                        ' A fault here always returns False, whatever the auth mode. LastError is
                        ' assigned after GetOpenAPIError runs, so GETAUTH_USER_COUNTER is the
                        ' value it holds when the method returns.
                        LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                        log(("GetUserCounter"), False)
                        ' ユーザー情報未取得 
                        ret = False
                        Return ret

                    End If

                Next no
                ' 正常応答
                ret = True

            Catch ex As Exception
                ' Whatever earlier pages wrote into UserCollection stays there when an exception
                ' ends the method with False.
                log(("GetUserCounter"), False)
                ret = False
            End Try

            Return ret
        End Function

        ''' <summary>
        ''' ユーザーカウンター情報設定メソッド.
        ''' </summary>
        ''' <param name="_UserInfoCollection">設定するユーザー情報.</param>
        ''' <returns>応答判定.</returns>
        Public Function SetUserCounter(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

            ' Writes counters back to the device, one request per user in collection order. An
            ' empty collection sends nothing and returns True.
            If (isSupportUser() = False) Then
                Return True
            End If

            Dim ret As Boolean
            Dim username As String
            Dim Response As String
            Const subFuncNo As Integer = 0
            Const uptime As Integer = 1000

            Try
                Dim strCounter As String

                For num As Integer = 0 To _UserInfoCollection.Count - 1
                    With _UserInfoCollection.Item(num)
                        ' CMessageUtility.GetUserCounter turns one user into the XML fragment
                        ' inserted as {2}, after the BackUp and LockKey elements. m_LockKey is
                        ' sent exactly as it stands when this method runs.
                        strCounter = CMessageUtility.GetUserCounter(_UserInfoCollection.Item(num))
                        username = String.Format("<AppReqSetAuthCounter>" + _
                                                 "<OperatorInfo>" + _
                                                 "<AuthKey>{0}</AuthKey>" + _
                                                 "</OperatorInfo>" + _
                                                 "<BackUp>true</BackUp>" + _
                                                 "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" + _
                                                 "<LockKey>{1}</LockKey>" + _
                                                 "{2}" + _
                                                 "</AppReqSetAuthCounter>", m_AuthKey, m_LockKey, strCounter)
                        myLogger.XmlLog("SetUserCounter_In", username)

                        Response = m_Req.Request("AppReqSetAuthCounter", subFuncNo, uptime, username)
                        myLogger.XmlLog("SetUserCounter_Out", Response)

                        m_Response = Response

                        ' Requests are not batched. The first fault stops the loop with False;
                        ' users before it were already acknowledged by the device, and users after
                        ' it are never sent.
                        If (CMessageUtility.IsAck(Response, m_MessageNamespace)) Then
                            ' log出力
                            log(("SetUserCounter"), True, .AuthUserSetting.UserName)
                        Else
                            ' Fault応答
                            m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                            GetOpenAPIError()
                            log(("SetUserCounter"), False, .AuthUserSetting.UserName)
                            ret = False
                            Return ret
                        End If
                    End With
                Next num

                ' 正常応答
                ret = True

            Catch ex As Exception
                ' An exception is logged with the literal text Exception in place of a user name
                ' and reported as False.
                log(("SetUserCounter"), False, "Exception")
                ret = False
            End Try

            Return ret
        End Function

        ''' <summary>
        ''' TRACKカウンター情報設定メソッド.
        ''' </summary>
        ''' <param name="_TrackInfoCollection">設定するtrack情報.</param>
        ''' <returns>応答判定.</returns>
        Public Function SetTrackCounter(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            ' trackが未対応の端末の場合
            If (isSupportTrack() = False) Then
                ' A device without track support, with TrackType None, or with simple auth mode
                ' None is treated as success and nothing is sent.
                Return True
            End If

            Dim ret As Boolean
            Dim trackname As String
            Dim Response As String
            Const subFuncNo As Integer = 0
            Const uptime As Integer = 1000

            Try
                Dim strCounter As String

                For num As Integer = 0 To _TrackInfoCollection.Count - 1
                    With _TrackInfoCollection.Item(num)
                        ' One AppReqSetTrackCounter request per track, built from the
                        ' CMessageUtility.GetTrackCounter fragment, in collection order. An empty
                        ' collection sends nothing and returns True.
                        strCounter = CMessageUtility.GetTrackCounter(_TrackInfoCollection.Item(num))
                        trackname = String.Format("<AppReqSetTrackCounter>" + _
                                                  "<OperatorInfo>" + _
                                                  "<AuthKey>{0}</AuthKey>" + _
                                                  "</OperatorInfo>" + _
                                                  "<BackUp>true</BackUp>" + _
                                                  "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" + _
                                                  "<LockKey>{1}</LockKey>" + _
                                                  "{2}" + _
                                                  "</AppReqSetTrackCounter>", m_AuthKey, m_LockKey, strCounter)
                        myLogger.XmlLog("SetTrackCounter_In", trackname)

                        Response = m_Req.Request("AppReqSetTrackCounter", subFuncNo, uptime, trackname)
                        myLogger.XmlLog("SetTrackCounter_Out", Response)

                        m_Response = Response

                        ' As in SetUserCounter, the first fault stops the loop with False. Tracks
                        ' earlier in the collection were already acknowledged, and nothing
                        ' reverses them.
                        If (CMessageUtility.IsAck(Response, m_MessageNamespace)) Then
                            ' log出力
                            log(("SetTrackCounter"), True, .TrackSetting.TrackName)
                        Else
                            ' Fault応答
                            m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                            GetOpenAPIError()
                            log(("SetTrackCounter"), False, .TrackSetting.TrackName)
                            ret = False
                            Return ret
                        End If
                    End With
                Next num

                ' 正常応答
                ret = True

            Catch ex As Exception
                log(("SetTrackCounter"), False, "Exception")
                ret = False
            End Try

            Return ret
        End Function

        ''' <summary>
        ''' TRACKカウンター情報取得(追加分)メソッド.
        ''' </summary>
        ''' <returns>応答判定.</returns>
        Public Function GetTrackCounter() As Boolean

            ' trackが未対応の端末の場合
            If (isSupportTrack() = False) Then
                Return True
            End If

            Dim ret As Boolean
            Const subFuncNo As Integer = 0
            Const uptime As Integer = 1000
            Dim regTrack As Integer
            Dim Response As String
            Dim trackname As String
            Const emTrack As Integer = 100
            ' Lookup from TrackID to index in TrackCollection, passed with the collection to
            ' CMessageUtility.SetTrackCounter. Only tracks already in TrackCollection when the
            ' call starts have an entry.
            Dim htTrackCouter As New Hashtable

            Try
                ' trackIDから要素番号を引く変換テーブルを作成.
                For num As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
                    ' A duplicate TrackID keeps the last index. A Nothing TrackID throws inside
                    ' Hashtable, and the Catch reports it as False.
                    htTrackCouter(m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Item(num).TrackSetting.TrackID) = num
                Next num
                ' 最大10回trackカウンター情報取得
                ' ※track情報毎に応答が変わるため要求回数を2回以上に.
                For no As Integer = 1 To 10
                    ' Only Private tracks are requested, 100 per page from Start 1, 101, 201 and
                    ' so on. Ten pages reach at most track 1000.
                    trackname = String.Format("<AppReqGetTrackCounterInfo>" + _
                                                 "<OperatorInfo>" + _
                                                 "<AuthKey>{0}</AuthKey>" + _
                                                  "</OperatorInfo>" + _
                                                 "<TrackCounterListCondition>" + _
                                                    "<TrackType>Private</TrackType>" + _
                                                    "<ObtainCondition>" + _
                                                        "<Type>OffsetList</Type>" + _
                                                        "<OffsetRange>" + _
                                                            "<Start>{1}</Start>" + _
                                                            "<Length>{2}</Length>" + _
                                                        "</OffsetRange>" + _
                                                    "</ObtainCondition>" + _
                                                 "</TrackCounterListCondition>" + _
                                             "</AppReqGetTrackCounterInfo>", m_AuthKey, (no - 1) * emTrack + 1, emTrack)
                    myLogger.XmlLog("GetTrackCounter_In", trackname)

                    Response = m_Req.Request("AppReqGetTrackCounterInfo", subFuncNo, uptime, trackname)
                    myLogger.XmlLog("GetTrackCounter_Out", Response)

                    m_Response = Response

                    If (CMessageUtility.IsAck(Response, m_MessageNamespace)) Then

                        regTrack = CMessageUtility.SetTrackCounter(Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection, htTrackCouter)

                        ' log出力
                        log(("GetTrackCounter"), True)

                        ' Only a short page ends the loop early; a full page of 100 always leads
                        ' to the next request, up to the tenth.
                        If (regTrack < emTrack) Then
                            Exit For
                        End If
                    Else

                        ' Fault応答

                        m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                        GetOpenAPIError()
                        ' This is the same GETAUTH_USER_COUNTER value that GetUserCounter sets, so
                        ' LastError alone cannot tell a track-counter fault from a user-counter
                        ' fault.
                        LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                        log(("GetTrackCounter"), False)
                        ' trackカウンター情報未取得 
                        ret = False
                        Return ret
                    End If
                Next no
                ' 正常応答
                ret = True

            Catch ex As Exception
                log(("GetTrackCounter"), False)
                ret = False
            End Try
            Return ret
        End Function


        ''' <summary>
        ''' PublicUser情報取得メソッド.
        ''' </summary>
        ''' <returns>応答判定.</returns>
        Public Function GetPublicUserAuthSetting() As Boolean

            ' public user未対応の場合は実行させない
            If (isSupportPublicUser() = False) Then
                ' Skipped with True when the device has no public user support.
                Return True
            End If

            Dim ret As Boolean
            Dim username As String
            Dim Response As String
            Const subFuncNo As Integer = 0
            Const uptime As Integer = 1000

            Try
                '  最初の１件取得するようにする

                ' USERの取得 
                username = String.Format("<AppReqGetUserAuthSetting>" + _
                                         "<OperatorInfo>" + _
                                         "<AuthKey>{0}</AuthKey>" + _
                                         "</OperatorInfo>" + _
                                         "<UserListCondition>" + _
                                         "<UserType>Public</UserType>" + _
                                         "<ObtainCondition>" + _
                                         "<Type>OffsetList</Type>" + _
                                         "<OffsetRange>" + _
                                         "<Start>1</Start>" + _
                                         "<Length>1</Length>" + _
                                         "</OffsetRange>" + _
                                         "</ObtainCondition>" + _
                                         "<BackUp>true</BackUp>" + _
                                         "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" + _
                                         "</UserListCondition>" + _
                                         "</AppReqGetUserAuthSetting>", m_AuthKey)
                ' Only one Public-type entry is read, with Start 1 and Length 1; there is no
                ' paging loop.
                myLogger.XmlLog("GetPublicUserAuthSetting_In", username)

                Response = m_Req.Request("AppReqGetUserAuthSetting", subFuncNo, uptime, username)
                myLogger.XmlLog("GetPublicUserAuthSetting_Out", Response)

                m_Response = Response

                ' 応答が正しい場合
                If (CMessageUtility.IsAck(Response, m_MessageNamespace)) Then
                    '  Set Public User
                    Dim setResult As Boolean = CMessageUtility.SetPublicUser(Response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting)

                    ' Any acknowledged response counts as success. SetPublicUser is given
                    ' AuthSetting, not UserCollection.
                    log(("GetPublicUserAuthSetting"), True)
                Else
                    ' A fault here returns False in every auth mode and assigns no LastError of
                    ' its own.
                    m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                    GetOpenAPIError()
                    log(("GetPublicUserAuthSetting"), False)
                    ret = False

                    Return ret
                End If

                ' 正常応答
                ret = True

            Catch ex As Exception
                log(("GetPublicUserAuthSetting"), False)
                ret = False
            End Try

            Return ret
        End Function


        ''' <summary>
        ''' ユーザー認証データ取得(パッケージ版)メソッド.
        ''' </summary>
        ''' <returns>応答判定.</returns>
        Public Function GetPackageUserAuthData() As Boolean

            ' strtype and strContent are filled only on the card path, and BioType and BioContent
            ' only on the biometric path. The pair not in use stays empty and adds nothing to the
            ' request.
            Dim strtype As String = ""
            Dim strContent As String = ""

            Dim BioType As String = ""
            Dim BioContent As String = ""

            ' Both gates return True, so a device without user support, or without a card or
            ' biometric auth device, skips this fetch as a success.
            If (isSupportUser() = False) Then
                Return True
            End If

            If (isSupportAuthDevice() = False) Then
                Return True
            End If

            Dim ret As Boolean
            Dim usernameS As String = ""
            Dim Response As String = ""
            Const subFuncNo As Integer = 0
            Const uptime As Integer = 1000
            Dim regUser As Integer
            Const emUser As Integer = 100

            Dim strBasetype As String
            Dim subUiPattern As Integer = 0
            Dim flgFusen As Boolean = False


            Try
                ' Biometric is checked before card. On this path the request carries a
                ' BiometricAuthDeviceType element built from GetBioAuthType, called with
                ' subUiPattern 0, and no CardType element.
                If (isSupportAuthDeviceBiometric()) Then
                    strBasetype = "BiometricAuth"

                    BioType = GetBioAuthType(subUiPattern)

                    BioContent = String.Format("<BiometricAuthDeviceType>{0}</BiometricAuthDeviceType>", BioType)

                ElseIf (isSupportAuthDeviceCard() = True) Then
                    ' On the card path the request carries the configured CardType and no
                    ' biometric element, and BioType reaches the parser empty.
                    strBasetype = "CardAuth"

                    strtype = getCardType()
                    strContent = String.Format("<CardType>{0}</CardType>", strtype)

                    ' With no configured card type there is nothing to ask for, so True is
                    ' returned before any request. VB's = treats a Nothing card type the same as
                    ' an empty one.
                    If strtype = String.Empty Then Return True
                Else
                    Return False
                End If

                ' Same ten-page loop of 100 entries as the other list reads: Start is 1, 101, 201
                ' and so on.
                For no As Integer = 1 To 10
                    If Not (strBasetype.Equals("")) Then
                        Try
                            ' {4} and {5} hold the CardType and BiometricAuthDeviceType fragments.
                            ' Exactly one of them is non-empty, chosen by the branch above.
                            usernameS = String.Format("<AppReqGetPackageUserAuthData>" + _
                                                     "<OperatorInfo>" + _
                                                     "<AuthKey>{0}</AuthKey>" + _
                                                     "</OperatorInfo>" + _
                                                     "<ObtainCondition>" + _
                                                        "<Type>OffsetList</Type>" + _
                                                        "<OffsetRange>" + _
                                                            "<Start>{1}</Start>" + _
                                                            "<Length>{2}</Length>" + _
                                                        "</OffsetRange>" + _
                                                     "</ObtainCondition>" + _
                                                     "<DeviceAuthMethod>{3}</DeviceAuthMethod>" +
                                                     "{4}" +
                                                     "{5}" +
                                                     "</AppReqGetPackageUserAuthData>", m_AuthKey, (no - 1) * emUser + 1, emUser, strBasetype, strContent, BioContent)
                            myLogger.XmlLog("GetPackageUserAuthData_In", usernameS)

                            Response = m_Req.Request("AppReqGetPackageUserAuthData", subFuncNo, uptime, usernameS)
                            myLogger.XmlLog("GetPackageUserAuthData_Out", Response)

                            m_Response = Response

                            ' The log entries use the name GetUserAuthData with the page number,
                            ' so this method and both card variants log under the same name and
                            ' differ only by page.
                            If (CMessageUtility.IsAck(Response, m_MessageNamespace)) Then

                                '--------------------------------------------------
                                log(("GetUserAuthData"), True, (no))
                                '--------------------------------------------------

                                regUser = CMessageUtility.SetUserPackageAuthDataList(
                                    strBasetype,
                                    strtype,
                                    Response,
                                    m_MessageNamespace,
                                    m_targetDevice.DeviceDataB02.Authentication.UserCollection,
                                    BioType)

                                ' The parser receives both strtype and BioType, and on each path
                                ' the one not in use is empty. A page with fewer than 100 entries
                                ' ends the loop.
                                If (flgFusen Or regUser < emUser) Then
                                    Exit For
                                End If

                            Else

                                ' A fault or exception inside the loop returns False at once;
                                ' users stored from earlier pages remain in UserCollection.
                                m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                                GetOpenAPIError()

                                '--------------------------------------------------
                                log(("GetUserAuthData"), False, (no))
                                '--------------------------------------------------

                                ' ユーザー情報未取得 
                                Return False

                            End If

                        Catch ex As Exception
                            '--------------------------------------------------
                            log(("GetUserAuthData"), False, (no))
                            '--------------------------------------------------
                            Return False
                        End Try
                    End If

                Next no

                ' 正常応答
                ret = True

            Catch ex As Exception
                ' Exceptions outside the inner Try, such as from GetBioAuthType or getCardType,
                ' end up here and return False without a log entry.
                ret = False

            End Try

            Return ret
        End Function ' GetPackageUserAuthData

        ''' <summary>
        ''' Second-card-slot form of GetPackageUserAuthData. It handles card authentication only,
        ''' takes the card type from CardType2, and sends no biometric element.
        ''' </summary>
        Public Function GetPackageUserAuthDataForCardType2() As Boolean
            If (isSupportUser() = False) Then
                Return True
            End If


            If (isSupportAuthDevice() = False) Then
                Return True
            End If

            Dim ret As Boolean
            Dim strtype As String
            Dim usernameS As String
            Const subFuncNo As Integer = 0
            Const uptime As Integer = 1000
            Dim regUser As Integer
            Const emUser As Integer = 100
            Dim strBasetype As String
            Dim flgFusen As Boolean = False

            Try
                ' allowUserAuthDeviceを確認
                strtype = "Felica"

                ' The Felica default never reaches a request. A card-capable device overwrites it
                ' with getCardType2's result, and any other device returns True first.
                If (isSupportAuthDeviceCard()) Then
                    strBasetype = "CardAuth"
                    strtype = getCardType2()
                Else
                    Return True
                End If

                For no As Integer = 1 To 10
                    ' An empty CardType2 fails this test on every pass, so all ten iterations send
                    ' nothing and the method returns True. A Nothing value makes Length throw, and
                    ' the outer Catch returns False.
                    If (strBasetype.Equals("CardAuth") AndAlso strtype.Length > 0) Then
                        Try
                            usernameS = String.Format("<AppReqGetPackageUserAuthData>" + _
                                                     "<OperatorInfo>" + _
                                                     "<AuthKey>{0}</AuthKey>" + _
                                                     "</OperatorInfo>" + _
                                                     "<ObtainCondition>" + _
                                                        "<Type>OffsetList</Type>" + _
                                                        "<OffsetRange>" + _
                                                            "<Start>{1}</Start>" + _
                                                            "<Length>{2}</Length>" + _
                                                        "</OffsetRange>" + _
                                                     "</ObtainCondition>" + _
                                                     "<DeviceAuthMethod>{3}</DeviceAuthMethod>" +
                                                     "<CardType>{4}</CardType>" +
                                                     "</AppReqGetPackageUserAuthData>", m_AuthKey, (no - 1) * emUser + 1, emUser, strBasetype, strtype)
                            myLogger.XmlLog("GetPackageUserAuthDataForCardType2_In", usernameS)

                            Dim Response = m_Req.Request("AppReqGetPackageUserAuthData", subFuncNo, uptime, usernameS)
                            myLogger.XmlLog("GetPackageUserAuthDataForCardType2_Out", Response)

                            m_Response = Response

                            If (CMessageUtility.IsAck(Response, m_MessageNamespace)) Then

                                '--------------------------------------------------
                                log(("GetUserAuthData"), True, (no))
                                '--------------------------------------------------

                                regUser = CMessageUtility.SetUserPackageAuthDataList(
                                    strBasetype,
                                    strtype,
                                    Response,
                                    m_MessageNamespace,
                                    m_targetDevice.DeviceDataB02.Authentication.UserCollection,
                                    "")

                                ' The parser gets an empty BioType here; each page of 100 is
                                ' handled as in GetPackageUserAuthData.
                                If (flgFusen Or regUser < emUser) Then
                                    Exit For
                                End If

                            Else

                                m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                                GetOpenAPIError()

                                '--------------------------------------------------
                                log(("GetUserAuthData"), False, (no))
                                '--------------------------------------------------

                                ' ユーザー情報未取得 
                                Return False

                            End If

                        Catch ex As Exception
                            '--------------------------------------------------
                            log(("GetUserAuthData"), False, (no))
                            '--------------------------------------------------
                            Return False
                        End Try
                    End If

                Next no

                ' 正常応答
                ret = True

            Catch ex As Exception
                ' Exceptions outside the inner Try, such as from getCardType2 or the Length test,
                ' return False without a log entry.
                ret = False

            End Try

            Return ret
        End Function ' GetPackageUserAuthDataForCardType2

        ''' <summary>
        ''' The card type comes from the caller rather than from device settings, so the fetch can
        ''' run once per card type. The device must still report the CardAuth method; otherwise True
        ''' is returned and nothing is sent.
        ''' </summary>
        Public Function GetPackageUserAuthDataForMultipleCards(strCardType As String) As Boolean
            If (isSupportUser() = False) Then
                Return True
            End If


            If (isSupportAuthDevice() = False) Then
                Return True
            End If

            Dim ret As Boolean
            Dim usernameS As String
            Dim Response As String
            Const subFuncNo As Integer = 0
            Const uptime As Integer = 1000
            Dim regUser As Integer
            Const emUser As Integer = 100
            Dim strBasetype As String
            Dim flgFusen As Boolean = False
            ' The card type is inserted into these log names, giving each type its own pair. For
            ' example, with strCardType Felica the request is logged as
            ' GetPackageUserAuthDataForCardType_FelicaIn.
            Dim reqLog As String = "GetPackageUserAuthDataForCardType_{0}In"
            Dim resultLog As String = "GetPackageUserAuthDataForCardType_{0}Out"

            Try
                ' allowUserAuthDeviceを確認
                If (isSupportAuthDeviceCard()) Then
                    strBasetype = "CardAuth"
                Else
                    Return True
                End If

                For no As Integer = 1 To 10
                    ' An empty strCardType skips the body on all ten passes and yields True. A
                    ' Nothing strCardType makes Length throw, and the outer Catch returns False.
                    If (strBasetype.Equals("CardAuth") AndAlso strCardType.Length > 0) Then
                        Try
                            usernameS = String.Format("<AppReqGetPackageUserAuthData>" + _
                                                     "<OperatorInfo>" + _
                                                     "<AuthKey>{0}</AuthKey>" + _
                                                     "</OperatorInfo>" + _
                                                     "<ObtainCondition>" + _
                                                        "<Type>OffsetList</Type>" + _
                                                        "<OffsetRange>" + _
                                                            "<Start>{1}</Start>" + _
                                                            "<Length>{2}</Length>" + _
                                                        "</OffsetRange>" + _
                                                     "</ObtainCondition>" + _
                                                     "<DeviceAuthMethod>{3}</DeviceAuthMethod>" +
                                                     "<CardType>{4}</CardType>" +
                                                     "</AppReqGetPackageUserAuthData>", m_AuthKey, (no - 1) * emUser + 1, emUser, strBasetype, strCardType)
                            myLogger.XmlLog(String.Format(reqLog, strCardType), usernameS)

                            Response = m_Req.Request("AppReqGetPackageUserAuthData", subFuncNo, uptime, usernameS)
                            myLogger.XmlLog(String.Format(resultLog, strCardType), Response)

                            m_Response = Response

                            If (CMessageUtility.IsAck(Response, m_MessageNamespace)) Then

                                '--------------------------------------------------
                                log(("GetUserAuthData"), True, (no))
                                '--------------------------------------------------

                                regUser = CMessageUtility.SetUserPackageAuthDataList(
                                    strBasetype,
                                    strCardType,
                                    Response,
                                    m_MessageNamespace,
                                    m_targetDevice.DeviceDataB02.Authentication.UserCollection,
                                    "")

                                ' Results for every card type go into the same UserCollection, and
                                ' a page under 100 entries ends the loop for this card type.
                                If (flgFusen Or regUser < emUser) Then
                                    Exit For
                                End If

                            Else

                                m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)

                                GetOpenAPIError()

                                '--------------------------------------------------
                                log(("GetUserAuthData"), False, (no))
                                '--------------------------------------------------

                                ' ユーザー情報未取得 
                                Return False
                            End If

                        Catch ex As Exception
                            '--------------------------------------------------
                            log(("GetUserAuthData"), False, (no))
                            '--------------------------------------------------
                            Return False
                        End Try
                    End If

                Next no
                ' 正常応答
                ret = True

            Catch ex As Exception
                ret = False
            End Try
            Return ret
        End Function 


        ''' <summary>
        ''' Chooses how user auth data is read. PKI-mode devices skip it with True. Devices listing
        ''' AppReqGetPackageUserAuthData in m_SupportApiList use the paged package request, and all
        ''' others use GetUserAuthData.
        ''' </summary>
        Public Function GetUserAuthDataSelect() As Boolean

            If (IsPKIModeDev()) Then
                Return True
            End If

            ' The choice depends only on whether m_SupportApiList holds that API name when this
            ' runs, so the list has to be filled before this call for the package path to be
            ' taken.
            If (m_SupportApiList.Contains("AppReqGetPackageUserAuthData")) Then
                Return GetPackageUserAuthData()
            Else
                Return GetUserAuthData()
            End If

        End Function

        ''' <summary>
        ''' Same choice for the second card slot. PKI mode returns True, package-capable devices use
        ''' GetPackageUserAuthDataForCardType2, and the rest use GetUserAuthDataForCardType2.
        ''' </summary>
        Public Function GetUserAuthDataSelectForCardType2() As Boolean

            If (IsPKIModeDev()) Then
                Return True
            End If

            If (m_SupportApiList.Contains("AppReqGetPackageUserAuthData")) Then
                Return GetPackageUserAuthDataForCardType2()
            Else
                Return GetUserAuthDataForCardType2()
            End If

        End Function


#End Region 'Public Methods - GetUserAuthSetting


#End Region

    End Class

#End Region 'CSdkSequence

End Namespace
