' Reads and writes authentication data and usage counters for users and tracks on the target
' device. Each method builds an XML request string, sends it through m_Req.Request, logs both
' directions and parses acknowledged replies with CMessageUtility into the collections under
' m_targetDevice.DeviceDataB02.Authentication. The list readers fetch pages of 100 entries, for at
' most 10 pages, and stop at the first page that returns fewer than 100. The counter writers send
' one request per collection item and stop at the first fault. Every request stores its raw reply
' in m_Response, and every non-acknowledged reply fills m_Fault and calls GetOpenApiError before
' returning.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Data.Plugin
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Finisher
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.JobType
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.JobHold
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.SystemSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Setting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Paper
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.StoredJob
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.ImageFile
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.ImagePositionTone
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.ExternalAccount
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Plugin
Imports DRADEVIO.bt.psa.v4.DataObjectV613.JobType
Imports DRADEVIO.bt.psa.v4.DataObjectV613.JobHold
Imports DRADEVIO.bt.psa.v4.DataObjectV613.ScanImageSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Data.DataAccess
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports ICSharpCode.SharpZipLib.Zip

Imports DRADEVIO.bt.psa.v4.DataConvertV613.Convert

Imports DRADEVIO.bt.psa.v4.SdkLibV613.CardPluginLibrary
Imports DRADEVIO.bt.psa.v4.SdkLibV613.CardPluginLibrary.CardPlugin


Namespace SdkLibV613.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region " 内部変数宣言 "

#End Region

#Region "部門管理サポート判定"

        ''' <summary>
        ''' 部門管理をサポートしているか.
        ''' </summary>
        Protected Function isSupportTrack() As Boolean
            ' Track support needs two things: a track type other than "None", and a simple
            ' authentication mode other than UserAuth. Any other combination is reported as
            ' supported.
            Dim trackType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            If (trackType.Equals("None")) Then
                Return False
            End If
            ' Even when a track type is configured, the user-only simple mode turns tracking off.
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuth Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' 部門管理がパスワードのみか.
        ''' </summary>
        Protected Function isTrackTypePasswordOnly() As Boolean
            Dim trackType As String = m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType
            ' String.Equals is an ordinal, case-sensitive comparison, so only the exact value
            ' "Password" counts as password-only.
            If (trackType.Equals("Password")) Then
                Return True
            End If
            Return False
        End Function

#End Region

#Region "ユーザ認証情報取得"

        ''' <summary>
        ''' ユーザ認証情報取得.
        ''' </summary>
        Public Function GetUserAuthSetting() As Boolean
            ' サポートしていなければ何もせず終了する
            If (Not isSupportUser()) Then
                ' An unsupported device returns True, so callers treat "nothing to read" as
                ' success rather than as an error.
                Return True
            End If

            Dim iRetry As Integer = 0                   'リトライ回数.
            Dim iAns As Integer                         ' ユーザー数.

            Dim loop_flag As Boolean = False

            Const iMFPIndex As Integer = 0              'MFP Index
            Const iMFPtimeout As Integer = 1000         'MFP error wait time

            ' The page size is used twice: as the Length sent in each request and as the threshold
            ' that decides whether another page is needed.
            Const PageSize = 100

            Try
                Dim start As Integer
                ' At most 10 pages are requested, so no more than 1000 user entries are read by
                ' one call.
                For start = 1 To 10
                    ' The Start offset is ((start - 1) * PageSize) + 1 + iRetry. With iRetry at 0,
                    ' pages begin at 1, 101, 201 and so on, up to 901 on the tenth pass.
                    Dim Req = String.Format("<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserListCondition><UserType>User</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></UserListCondition></AppReqGetUserAuthSetting>", m_AuthKey, (((start - 1) * PageSize) + 1) + iRetry, PageSize)
                    myLogger.XmlLog("GetUserAuthSetting_In", Req)
                    Dim res = m_Req.Request("AppReqGetUserAuthSetting", iMFPIndex, iMFPtimeout, Req)
                    myLogger.XmlLog("GetUserAuthSetting_Out", res)
                    'Exceptionが発生した時にも前回の値を残すために退避
                    m_Response = res
                    If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                        ' SetUserList merges this page into UserCollection. Its return value is
                        ' treated as the number of users on the page and drives the paging
                        ' decision below.
                        iAns = CMessageUtility.SetUserList(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection)
                        log("GetUserAuthSetting", True)

                        '応答件数がMAXに達していなかったら終了.
                        If (Not loop_flag) Then
                            ' loop_flag is False, so a short page ends the loop. Example: with 250
                            ' users the pages hold 100, 100 and 50, and the loop exits after the
                            ' third request. With exactly 100 users, a second request returns 0
                            ' and then exits.
                            If (iAns < PageSize) Then
                                Exit For
                            End If
                        End If
                    Else
                        ' The fault is parsed from this same reply and kept in m_Fault before
                        ' GetOpenApiError is called; every fault path in this file keeps that
                        ' order.
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        GetOpenApiError()

                        log("GetUserAuthSetting", False)
                        ' When the auth type is DeviceAndExtServer, a fault is reported as
                        ' success. Any pages already merged into UserCollection on earlier passes
                        ' stay there.
                        If "DeviceAndExtServer".Equals(m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType) Then
                            ' サーバー時は失敗(ログインNG時のFault発生)があり得る
                            Return True
                        Else
                            Return False
                        End If
                    End If
                Next

            Catch ex As Exception
                ' An exception from the request or from parsing returns False. m_Response still
                ' holds the last reply that was assigned.
                log("GetUserAuthSetting", False)
                Return False
            End Try

            Return True
        End Function


        ''' <summary>
        ''' ユーザ別の使用量情報取得
        ''' </summary>
        Public Function GetUserCounter() As Boolean
            ' The success entry is logged before the support check, so an unsupported device still
            ' produces a True log line for this method.
            log("GetUserCounter", True)
            ' サポートしていなければ何もせず終了する
            If (Not isSupportUser()) Then
                Return True
            End If
            Const iMFPIndex As Integer = 0              'MFP Index
            Const iMFPtimeout As Integer = 1000         'MFP error wait time
            Const iRetryMax As Integer = 10            '最大リトライ回数.
            Const iRetryInterval As Integer = 1000      'リトライ感覚(mSec).
            Const iAnsMax As Integer = 100              'レスポンスの最大値(もっと値を上げても良い).
            Dim iRetry As Integer = 0                   'リトライ回数.
            Dim iAns As Integer                         ' ユーザー数.

            'カウンタが上限に達したらTrue
            Dim counterIsOutOfRange As Boolean = (iRetry > iRetryMax)

            Const PageSize As Integer = 100

            ' Maps each user's AuthNo to its position in UserCollection, so that counter replies
            ' can be matched to entries that are already loaded.
            Dim MFPAuthNoIndexDic As New Hashtable
            Try
                Dim i As Integer
                'デバイスにもってるユーザーIDを格納
                If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") Then
                End If
                For i = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    ' With a duplicate AuthNo, the Hashtable indexer overwrites the earlier entry,
                    ' so the last index wins. A Nothing key makes the indexer throw, and the Catch
                    ' below turns that into False.
                    MFPAuthNoIndexDic(m_targetDevice.DeviceDataB02.Authentication.UserCollection(i).AuthUserSetting.AuthNo) = i
                Next
                Dim start As Integer

                For start = 1 To 10
                    ' Uses the same paging offsets as GetUserAuthSetting: 1, 101, 201 and onward,
                    ' 100 entries per request.
                    Dim Req = String.Format("<AppReqGetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserCounterListCondition><UserType>User</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></UserCounterListCondition></AppReqGetAuthCounter>", m_AuthKey, (((start - 1) * PageSize) + 1) + iRetry, PageSize)
                    myLogger.XmlLog("GetUserCounter_In", Req)
                    Dim res = m_Req.Request("AppReqGetAuthCounter", iMFPIndex, iMFPtimeout, Req)
                    myLogger.XmlLog("GetUserCounter_Out", res)
                    'Exceptionが発生した時にも前回の値を残すために退避
                    m_Response = res
                    If (CMessageUtility.IsAck(res, m_MessageNamespace)) Then
                        ' The AuthNo-to-index lookup goes with the reply so that counters are
                        ' written into matching users. The returned count decides whether another
                        ' page is fetched.
                        iAns = CMessageUtility.SetUserCounter(res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, MFPAuthNoIndexDic)
                        log("GetUserCounter", True)
                        '応答件数がMAXに達していなかったら終了.
                        If (iAns < PageSize) Then
                            ' A page shorter than 100 is taken as the end of the device list, and
                            ' no further request is made.
                            Exit For
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        GetOpenApiError()
                        ' This path records an error code in LastError in addition to m_Fault;
                        ' GetUserAuthSetting does not.
                        LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER

                        log("GetUserCounter", False)
                        ' Unlike GetUserAuthSetting, a fault here always fails, whatever the auth
                        ' type.
                        Return False
                    End If
                Next
            Catch ex As Exception
                log("GetUserCounter", False)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' ユーザ別の使用量情報の反映
        ''' </summary>
        Public Function SetUserCounter(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            ' サポートしていなければ何もせず終了する
            If (Not isSupportUser()) Then
                ' The write is skipped with success when user management is unsupported, so
                ' callers can pass collected data without checking support themselves.
                Return True
            End If

            Const iMFPIndex As Integer = 0              'MFP Index
            Const iMFPtimeout As Integer = 1000         'MFP error wait time
            Const iRetryMax As Integer = 10             '最大リトライ回数.
            Const iRetryInterval As Integer = 1000      'リトライ感覚(mSec).
            Const iAnsMax As Integer = 100              'レスポンスの最大値(もっと値を上げても良い).
            Dim iRetry As Integer = 0                   'リトライ回数.
            Dim Req As String                           'リクエスト用
            Dim Res As String                           'レスポンス用
            Dim i As Integer

            'カウンタが上限に達したらTrue
            Dim counterIsOutOfRange As Boolean = (iRetry > iRetryMax)

            Try
                ' An empty collection sends no request and returns True.
                For i = 0 To _UserInfoCollection.Count - 1

                    Dim userData As CUserInfo = _UserInfoCollection(i)
                    ' CMessageUtility builds the counter XML fragment for this one user. It is
                    ' inserted verbatim as the body of the request.
                    Dim collectname As String = CMessageUtility.GetUserCounter(_UserInfoCollection(i))

                    ' Write requests carry m_LockKey as well as m_AuthKey; the read requests in
                    ' this file send only the AuthKey.
                    Req = String.Format("<AppReqSetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword><LockKey>{1}</LockKey>{2}</AppReqSetAuthCounter>", m_AuthKey, m_LockKey, collectname)
                    myLogger.XmlLog("SetUserCounter_In", Req)
                    ' One request is sent per user. If a later user fails, the counters already
                    ' written for earlier users remain on the device.
                    Res = m_Req.Request("AppReqSetAuthCounter", iMFPIndex, iMFPtimeout, Req)
                    myLogger.XmlLog("SetUserCounter_Out", Res)
                    m_Response = Res
                    If (CMessageUtility.IsAck(Res, m_MessageNamespace)) Then
                        ' The user name is logged with each result, so a failure can be traced to
                        ' the user whose request was refused.
                        log("SetUserCounter", True, userData.AuthUserSetting.UserName)
                    Else
                        m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)
                        GetOpenApiError()
                        log("SetUserCounter", False, userData.AuthUserSetting.UserName)
                        Return False
                    End If
                    userData = Nothing
                Next i
                Return True
            Catch ex As Exception
                ' An exception is logged with the fixed text "Exception" instead of a user name,
                ' so the failing entry is not identified in this log line.
                log("SetUserCounter", False, "Exception")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 部門別の使用量情報の反映
        ''' </summary>
        Public Function SetTrackCounter(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
            ' サポートしていなければ何もせず終了する
            If (Not isSupportTrack()) Then
                ' The track writer is gated by isSupportTrack, not isSupportUser. It is therefore
                ' skipped when the track type is "None" or the simple mode is user-only.
                Return True
            End If

            Const iMFPIndex As Integer = 0              'MFP Index
            Const iMFPtimeout As Integer = 1000         'MFP error wait time
            Const iRetryMax As Integer = 10             '最大リトライ回数.
            Const iRetryInterval As Integer = 1000      'リトライ感覚(mSec).
            Const iAnsMax As Integer = 100              'レスポンスの最大値(もっと値を上げても良い).
            Dim iRetry As Integer = 0                   'リトライ回数.
            Dim Req As String                           'リクエスト用
            Dim Res As String                           'レスポンス用
            Dim i As Integer

            'カウンタが上限に達したらTrue
            Dim counterIsOutOfRange As Boolean = (iRetry > iRetryMax)

            Try
                For i = 0 To _TrackInfoCollection.Count - 1

                    Dim TrackInfoCollection As CTrackInfo = _TrackInfoCollection(i)
                    ' CMessageUtility builds the track counter fragment from this entry, and it is
                    ' placed as element {2} of the request.
                    Dim collectname As String = CMessageUtility.GetTrackCounter(_TrackInfoCollection(i))

                    Req = String.Format("<AppReqSetTrackCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword><LockKey>{1}</LockKey>{2}</AppReqSetTrackCounter>", m_AuthKey, m_LockKey, collectname)
                    myLogger.XmlLog("SetTrackCounter_In", Req)
                    ' One request is sent per track, and the loop stops at the first refused
                    ' track. Tracks sent earlier are not rolled back.
                    Res = m_Req.Request("AppReqSetTrackCounter", iMFPIndex, iMFPtimeout, Req)
                    myLogger.XmlLog("SetTrackCounter_Out", Res)
                    m_Response = Res
                    If (CMessageUtility.IsAck(Res, m_MessageNamespace)) Then
                        log("SetTrackCounter", True, TrackInfoCollection.TrackSetting.TrackName)
                    Else
                        m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)
                        GetOpenApiError()
                        log("SetTrackCounter", False, TrackInfoCollection.TrackSetting.TrackName)
                        Return False
                    End If
                    TrackInfoCollection = Nothing
                Next i
                Return True
            Catch ex As Exception
                log("SetTrackCounter", False, "Exception")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads track counters page by page into TrackCollection. It follows the same pattern as
        ''' GetUserCounter, but matches replies by TrackID instead of AuthNo.
        ''' </summary>
        Public Function GetTrackCounter() As Boolean
            log("GetTrackCounter", True)
            ' サポートしていなければ何もせず終了する
            If (Not isSupportTrack()) Then
                Return True
            End If

            Const iMFPIndex As Integer = 0              'MFP Index
            Const iMFPtimeout As Integer = 1000         'MFP error wait time
            Const iRetryMax As Integer = 10            '最大リトライ回数.
            Const iRetryInterval As Integer = 1000      'リトライ感覚(mSec).
            Const iAnsMax As Integer = 100              'レスポンスの最大値(もっと値を上げても良い).
            Dim iRetry As Integer = 0                   'リトライ回数.
            Dim iAns As Integer                         ' ユーザー数.

            'カウンタが上限に達したらTrue
            Dim counterIsOutOfRange As Boolean = (iRetry > iRetryMax)

            Const PageSize = 100

            Dim MFPTrackNoIndexDic As New Hashtable
            Try
                Dim i As Integer

                'デバイスにもってるユーザーIDを格納
                For i = 0 To m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
                    ' Maps TrackID to its position in TrackCollection. Duplicate IDs keep the last
                    ' index, and a Nothing ID throws into the Catch, which returns False.
                    MFPTrackNoIndexDic(m_targetDevice.DeviceDataB02.Authentication.TrackCollection(i).TrackSetting.TrackID) = i
                Next
                Dim start As Integer
                Dim Req As String
                Dim Res As String

                For start = 1 To 10
                    ' Only tracks of type Private are requested, with the same 1, 101, 201 paging
                    ' offsets as the user readers.
                    Req = String.Format("<AppReqGetTrackCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackCounterListCondition><TrackType>Private</TrackType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></TrackCounterListCondition></AppReqGetTrackCounterInfo>", m_AuthKey, (((start - 1) * PageSize) + 1) + iRetry, PageSize)

                    myLogger.XmlLog("GetTrackCounter_In", Req)

                    Res = m_Req.Request("AppReqGetTrackCounterInfo", iMFPIndex, iMFPtimeout, Req)
                    myLogger.XmlLog("GetTrackCounter_Out", Res)
                    'Exceptionが発生した時にも前回の値を残すために退避
                    m_Response = Res
                    If (CMessageUtility.IsAck(Res, m_MessageNamespace)) Then
                        ' SetTrackCounter writes the page into the matching tracks through the ID
                        ' lookup. The returned count is compared with PageSize to decide whether
                        ' to continue.
                        iAns = CMessageUtility.SetTrackCounter(Res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection, MFPTrackNoIndexDic)
                        log("GetTrackCounter", True)
                        '応答件数がMAXに達していなかったら終了.
                        If (iAns < PageSize) Then
                            Exit For
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)
                        GetOpenApiError()
                        LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER

                        log("GetTrackCounter", False)
                        ' Any fault ends the read with False. Counters merged from earlier pages
                        ' are left in TrackCollection.
                        Return False
                    End If
                Next


            Catch ex As Exception
                log("GetTrackCounter", False)
                Return False
            End Try

            Return True
        End Function

#End Region


#Region " Public ユーザー認証情報取得 [2.0.2]"

        ''' <summary>
        ''' ユーザー認証情報取得(Public).
        ''' </summary>
        Public Function GetPublicUserAuthSetting() As Boolean
            ' Public-user support is checked separately from isSupportUser, and no support returns
            ' success.
            If (Not isSupportPublicUser()) Then
                Return True
            End If

            Const iMFPIndex As Integer = 0              'MFP Index
            Const iMFPtimeout As Integer = 1000         'MFP error wait time
            Dim Req As String                           'リクエスト用.
            Dim Res As String                           'レスポンス用.
            Dim iAns As Boolean

            Try
                ' Asks for a single Public-type entry (Start 1, Length 1), so there is no paging
                ' loop.
                Req = String.Format("<AppReqGetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserListCondition><UserType>Public</UserType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>1</Start><Length>1</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></UserListCondition></AppReqGetUserAuthSetting>", m_AuthKey)
                myLogger.XmlLog("GetPublicUserAuthSetting_In", Req)
                Res = m_Req.Request("AppReqGetUserAuthSetting", iMFPIndex, iMFPtimeout, Req)
                myLogger.XmlLog("GetPublicUserAuthSetting_Out", Res)
                'Exceptionが発生した時にも前回の値を残すために退避
                m_Response = Res
                If (CMessageUtility.IsAck(Res, m_MessageNamespace)) Then
                    ' The parsed public-user data is stored in AuthSetting rather than in
                    ' UserCollection.
                    iAns = CMessageUtility.SetPublicUser(Res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
                    log("GetPublicUserAuthSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)
                    GetOpenApiError()

                    log("GetPublicUserAuthSetting", False)
                    Return False
                End If

            Catch ex As Exception
                log("GetPublicUserAuthSetting", False)
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Fetches users' device-authentication data in bulk, either biometric or card, and merges
        ''' it into UserCollection. It needs both user management and an authentication device; if
        ''' either is missing it returns True without sending anything.
        ''' </summary>
        Public Function GetPackageUserAuthData() As Boolean
            ' サポートしていなければ何もせず終了する
            If (Not isSupportUser()) Then
                Return True
            End If
            If (Not isSupportAuthDevice()) Then
                Return True
            End If

            Dim carAuthName As String
            Dim carTypeName As String = ""
            Dim Req_cardtype As String = ""
            Const iMFPIndex As Integer = 0              'MFP Index
            Const iMFPtimeout As Integer = 1000         'MFP error wait time
            Dim Req As String                           'リクエスト用.
            Dim Res As String                           'レスポンス用.
            Dim iAns As Integer                         ' ユーザー数.
            Dim bioDeviceType As String = ""
            Dim Req_biotype As String = ""
            Dim isLimitLoop As Boolean = False
            Dim deviceStatus As Integer = 0

            Const PageSize As Integer = 100

            Try
                ' Biometric is checked first, so a device that supports both biometric and card is
                ' read as biometric. Only one of Req_biotype and Req_cardtype gets a value; the
                ' other stays "". As a result, {4}{5} always inserts exactly one extra element.
                If isSupportAuthDeviceBiometric() = True Then
                    carAuthName = "BiometricAuth"
                    bioDeviceType = GetBioAuthType(deviceStatus)
                    Req_biotype = String.Format("<BiometricAuthDeviceType>{0}</BiometricAuthDeviceType>", bioDeviceType)
                Else
                    If (isSupportAuthDeviceCard()) Then
                        carAuthName = "CardAuth"
                        carTypeName = getCardType()
                        Req_cardtype = String.Format("<CardType>{0}</CardType>", carTypeName)

                        ' An empty card type ends the call with success before any request is
                        ' sent, even though the card fragment was already built.
                        If carTypeName = String.Empty Then
                            Return True
                        End If
                    Else
                        ' Having neither biometric nor card support returns False. This differs
                        ' from the unsupported cases above, which return True.
                        Return False
                    End If
                End If
                Dim start As Integer

                For start = 1 To 10
                    ' carAuthName is "BiometricAuth" or "CardAuth" by this point, so every pass
                    ' sends a request.
                    If (Not carAuthName.Equals("")) Then
                        Try
                            ' This offset has no retry term: pages start at 1, 101, 201, up to
                            ' 901.
                            Req = String.Format("<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod>{4}{5}</AppReqGetPackageUserAuthData>", m_AuthKey, ((start - 1) * PageSize) + 1, PageSize, carAuthName, Req_cardtype, Req_biotype)
                            myLogger.XmlLog("GetPackageUserAuthData_In", Req)
                            Res = m_Req.Request("AppReqGetPackageUserAuthData", iMFPIndex, iMFPtimeout, Req)
                            myLogger.XmlLog("GetPackageUserAuthData_Out", Res)
                            'Exceptionが発生した時にも前回の値を残すために退避
                            m_Response = Res
                            If (CMessageUtility.IsAck(Res, m_MessageNamespace)) Then
                                log("GetUserAuthData", True, start)
                                ' SetUserPackageAuthDataList merges the page into UserCollection
                                ' using the method, card type and biometric type. Its count
                                ' decides whether the next page is requested.
                                iAns = CMessageUtility.SetUserPackageAuthDataList(carAuthName, carTypeName, Res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, bioDeviceType)

                                '応答件数がMAXに達していなかったら終了.
                                If (isLimitLoop = False) Then
                                    ' isLimitLoop stays False, so the short-page test always
                                    ' applies. A full page of 100 falls through the empty branch
                                    ' and continues to the next offset.
                                    If (iAns >= PageSize) Then
                                    Else
                                        Exit For
                                    End If
                                End If
                            Else
                                m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)
                                GetOpenApiError()
                                ' The page number is logged instead of a user name, which shows
                                ' how far the paging got before the fault.
                                log("GetUserAuthData", False, start)
                                Return False
                            End If

                        Catch ex As Exception
                            ' The inner Catch logs the failing page. The outer Catch further down
                            ' only covers exceptions from detecting the auth type and returns
                            ' False without a log entry.
                            log("GetUserAuthData", False, start)
                            Return False
                        End Try
                    End If
                Next

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

#End Region

#Region "Card is divided by two layers"
        ''' <summary>
        ''' A card-only variant that asks getCardType2 for the card type. The "Felica" initial value
        ''' is replaced before use. If getCardType2 returns "", the condition inside the loop is
        ''' false on all 10 passes, so nothing is sent and True is returned.
        ''' </summary>
        Public Function GetPackageUserAuthDataForCardType2() As Boolean
            If (Not isSupportUser()) Then
                Return True
            End If

            If (Not isSupportAuthDevice()) Then
                Return True
            End If

            Dim carAuthName As String
            Dim carTypeName As String = "Felica"

            Const iMFPIndex As Integer = 0              'MFP Index
            Const iMFPtimeout As Integer = 1000         'MFP error wait time
            Dim Req As String                           'リクエスト用.
            Dim Res As String                           'レスポンス用.
            Dim iAns As Integer                         ' ユーザー数.
            Dim isLimitLoop As Boolean = False
            Dim deviceStatus As Integer = 0

            Const PageSize As Integer = 100

            Try
                If (isSupportAuthDeviceCard()) Then
                    carAuthName = "CardAuth"
                    carTypeName = getCardType2()
                Else
                    ' A device without card support returns True here, whereas
                    ' GetPackageUserAuthData returns False in that case.
                    Return True
                End If
                Dim start As Integer

                For start = 1 To 10
                    If (carAuthName.Equals("CardAuth")) AndAlso carTypeName.Length > 0 Then
                        Try
                            Req = String.Format("<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType></AppReqGetPackageUserAuthData>", _
                                                m_AuthKey, ((start - 1) * PageSize) + 1, PageSize, carAuthName, carTypeName)
                            myLogger.XmlLog("GetPackageUserAuthDataForCardType2_In", Req)
                            Res = m_Req.Request("AppReqGetPackageUserAuthData", iMFPIndex, iMFPtimeout, Req)
                            myLogger.XmlLog("GetPackageUserAuthDataForCardType2_Out", Res)
                            'Exceptionが発生した時にも前回の値を残すために退避
                            m_Response = Res
                            If (CMessageUtility.IsAck(Res, m_MessageNamespace)) Then
                                log("GetUserAuthData", True, start)
                                ' No biometric type applies to card data, so an empty string is
                                ' passed for it.
                                iAns = CMessageUtility.SetUserPackageAuthDataList(carAuthName, carTypeName, Res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, "")
                                '応答件数がMAXに達していなかったら終了.
                                If (isLimitLoop = False) Then
                                    If (iAns >= PageSize) Then
                                    Else
                                        Exit For
                                    End If
                                End If
                            Else
                                m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False, start)
                                Return False
                            End If

                        Catch ex As Exception
                            log("GetUserAuthData", False, start)
                            Return False
                        End Try
                    End If
                Next

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Reads packaged card data for a card type supplied by the caller. An empty strCardType
        ''' skips every pass and returns True. A Nothing strCardType throws at .Length inside the
        ''' outer Try, which returns False.
        ''' </summary>
        Public Function GetPackageUserAuthDataForMultipleCards(ByVal strCardType As String) As Boolean
            If (Not isSupportUser()) Then
                Return True
            End If
            If (Not isSupportAuthDevice()) Then
                Return True
            End If
            Dim carAuthName As String
            Const iMFPIndex As Integer = 0              'MFP Index
            Const iMFPtimeout As Integer = 1000         'MFP error wait time
            Dim Req As String                           'リクエスト用.
            Dim Res As String                           'レスポンス用.
            Dim iAns As Integer                         ' ユーザー数.
            Dim isLimitLoop As Boolean = False
            Dim deviceStatus As Integer = 0

            Const PageSize As Integer = 100

            ' The log tags embed the card type. For example, strCardType "X" gives
            ' "GetPackageUserAuthDataForCardType_XIn", so logs for several card types can be told
            ' apart.
            Const strLogReqOut As String = "GetPackageUserAuthDataForCardType_{0}In"
            Const strLogResOut As String = "GetPackageUserAuthDataForCardType_{0}Out"
            Try
                If (isSupportAuthDeviceCard()) Then
                    carAuthName = "CardAuth"
                Else
                    Return True
                End If

                Dim start As Integer

                For start = 1 To 10
                    If (carAuthName.Equals("CardAuth")) AndAlso strCardType.Length > 0 Then
                        Try
                            ' Same offsets as the other package readers: 1, 101, 201, with 100
                            ' entries per request.
                            Req = String.Format("<AppReqGetPackageUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType></AppReqGetPackageUserAuthData>", _
                                                m_AuthKey, ((start - 1) * PageSize) + 1, PageSize, carAuthName, strCardType)
                            myLogger.XmlLog(String.Format(strLogReqOut, strCardType), Req)
                            Res = m_Req.Request("AppReqGetPackageUserAuthData", iMFPIndex, iMFPtimeout, Req)
                            myLogger.XmlLog(String.Format(strLogResOut, strCardType), Res)
                            'Exceptionが発生した時にも前回の値を残すために退避
                            m_Response = Res
                            If (CMessageUtility.IsAck(Res, m_MessageNamespace)) Then
                                log("GetUserAuthData", True, start)
                                ' The caller's card type is passed through unchanged as the card
                                ' type recorded with the merged users.
                                iAns = CMessageUtility.SetUserPackageAuthDataList(carAuthName, strCardType, Res, m_MessageNamespace, _
                                                    m_targetDevice.DeviceDataB02.Authentication.UserCollection, "")
                                '応答件数がMAXに達していなかったら終了.
                                If (isLimitLoop = False) Then
                                    If (iAns >= PageSize) Then
                                    Else
                                        Exit For
                                    End If
                                End If
                            Else
                                m_Fault = CMessageUtility.GetFault(Res, m_MessageNamespace)
                                GetOpenApiError()
                                log("GetUserAuthData", False, start)
                                Return False
                            End If

                        Catch ex As Exception
                            log("GetUserAuthData", False, start)
                            Return False
                        End Try
                    End If
                Next
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function
#End Region

#Region "ダミー化ー"

        ''' <summary>
        ''' In PKI mode, user authentication data is not fetched at all, and the call returns True.
        ''' </summary>
        Public Function GetUserAuthDataSelect() As Boolean
            'PKIモードならUserAuthDataのとりにはいかない
            If IsPKIModeDev() Then
                Return True
            End If

            ' The bulk package request is used when the device lists AppReqGetPackageUserAuthData
            ' among its supported APIs. Otherwise the call falls back to GetUserAuthData.
            If (m_SupportApiList.Contains("AppReqGetPackageUserAuthData")) Then
                Return GetPackageUserAuthData()
            Else
                Return GetUserAuthData()
            End If
        End Function

        ''' <summary>
        ''' The same PKI check and API-list selection as GetUserAuthDataSelect, but routed to the
        ''' card-type-2 readers.
        ''' </summary>
        Public Function GetUserAuthDataSelectForCardType2() As Boolean
            'PKIモードならUserAuthDataのとりにはいかない
            If IsPKIModeDev() Then
                Return True
            End If

            If (m_SupportApiList.Contains("AppReqGetPackageUserAuthData")) Then
                Return GetPackageUserAuthDataForCardType2()
            Else
                Return GetUserAuthDataForCardType2()
            End If
        End Function

#End Region
    End Class
End Namespace
