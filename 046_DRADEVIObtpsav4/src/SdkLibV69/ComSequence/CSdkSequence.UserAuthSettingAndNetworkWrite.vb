' Reads per-user authentication data from the device, writes user authentication settings back to
' it, and sends modified network settings, each as an XML request through m_Req. Every request
' follows the same path. The body is built from m_AuthKey, plus m_LockKey for writes, and logged
' with AuthKey, LockKey and Password values masked. The request is then sent, the reply is stored
' in m_Response, and the code branches on IsAck. On a negative reply the fault is parsed into
' m_Fault, GetOpenApiError runs, the step is logged as failed and False is returned. m_Response
' and m_Fault are shared members, so they hold the outcome of the most recent request, not of the
' whole sequence. WriteNetworkSetting calls the per-section writers in a fixed order and stops at
' the first one that fails.
Option Strict On
Imports System.Text.RegularExpressions

Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger

Namespace SdkLibV69.ComSequence
Partial Public MustInherit Class CSdkSequence
    '' <summary>通信対象のデバイス情報を保持する</summary>

    '' <summary>リクエスト内容を保持する</summary>
    '' <summary>レスポンス内容を保持する</summary>

    '' <summary>OpenAPI使用認証キーを保持する</summary>
    '' <summary>デバイス排他キーを保持する</summary>

    '' <summary>名前空間を保持する</summary>
    '' <summary>フォルト情報を保持する</summary>

    '' <summary>データフォルダを保持する</summary>

    '' <summary>実行中に、ユーザへ現在の状況を表示するためのイベント</summary>
    Public Event NowExcutingStatus As NowExcutingStatusEventHandler

#Region "ユーザー認証情報の取得"

    ''' <summary>
    ''' ユーザー認証情報を取得します.
    ''' </summary>
    ''' <returns>実行結果</returns>
    Public Function GetUserAuthData() As Boolean
        '----------------------------------------------------------------
        '事前条件の確認
        '----------------------------------------------------------------
        'ユーザー情報機能の対応状況
        If isSupportUser() = False Then
            'ユーザー情報機能に対応していない場合、ここで処理を終了する
            Return True
        End If
        '認証機能の対応状況
        If isSupportAuthDevice() = False Then
            '認証機能に対応していない場合、ここで処理を終了する
            Return True
        End If

        '----------------------------------------------------------------
        '対象バージョンの取得
        '----------------------------------------------------------------
        Dim effectiveVer As String = getCardType()

        ' requestStartNo 0 and maxCount 1000 are passed unchanged to every request in the loop;
        ' nothing in this method advances them.
        Dim requestStartNo As Integer = 0
        Dim maxCount As Integer = 1000
        Dim progress As Integer = 100
        ' Declared outside the loop so each iteration's Finally block deletes the path built in
        ' that same iteration.
        Dim tmpFilePath As String = ""


        ' Passed as False to every request made here.
        Dim useWSTrustAuth As Boolean = False
        Try
            'Pre Logic----------------------------------------------------
            'ユーザー情報をデバイスに対し設定値再設定を行う
            '----------------------------------------------------------------
            'ユーザー情報を対応する件数分繰り返し
            For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                'ユーザー情報
                Dim userInfo As CUserInfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)

                'ログインユーザーに付与されている認証機能の情報を設定
                '優先順位は生体情報 > カード情報
                Dim authType As String = ""
                ' Biometric data takes priority over card data. A user with both marked "Exist" is
                ' requested as BiometricAuth only, and a user with neither gets an empty authType
                ' and is skipped. The comparison is case-sensitive, so "exist" does not count.
                If "Exist".Equals(userInfo.AuthUserSetting.BiometricAuthData) Then
                    authType = "BiometricAuth"
                ElseIf "Exist".Equals(userInfo.AuthUserSetting.CardAuthData) Then
                    authType = "CardAuth"
                End If

                'ログインユーザー の認証情報に付与されている認証機能がある場合は処理を行う
                If Not authType.Equals("") Then

                    Try
                        ' The name combines the AuthNo and a random number, so each user's
                        ' attachment gets its own file. For example, folder C:\data, AuthNo 12 and
                        ' m_rnd.Next() returning 345 give C:\data\authtemp_12_345.bin.
                        tmpFilePath = String.Format(m_DataFolder & "\authtemp_{0}_{1}.bin", userInfo.AuthUserSetting.AuthNo, m_rnd.Next())
                        ' A leftover file with the same name is removed first, so SetAuthData can
                        ' only read what this request writes.
                        If IO.File.Exists(tmpFilePath) Then
                            IO.File.Delete(tmpFilePath)
                        End If
                        'リクエスト内容を作成
                        Dim reqContent As String = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>", m_AuthKey, userInfo.AuthUserSetting.AuthNo, authType)

                        'ユーザー情報取得のリクエストを行います。
                        myLogger.XmlLog("GetUserAuthData_In", Regex.Replace(reqContent, "<(AuthKey|LockKey|Password)>[^<]*</\1>", "<$1>***</$1>"))
                        ' The reply's attachment is written to tmpFilePath. The copy logged just
                        ' before masks tag contents (<AuthKey>abc</AuthKey> becomes
                        ' <AuthKey>***</AuthKey>), but the body sent here is the unmasked one.
                        Dim strRes As String = m_Req.Request("AppReqGetUserAuthData", requestStartNo, maxCount, reqContent, tmpFilePath, useWSTrustAuth)
                        myLogger.XmlLog("GetUserAuthData_Out", strRes)
                        ' Overwritten for each user, so after the loop it holds only the last
                        ' user's reply.
                        m_Response = strRes
                        myLogger.log(tmpFilePath, "GetUserAuthData_AttachmentFile", "")

                        ' On Ack the user's data is filled in and the loop continues. On NAck the
                        ' method returns False at once, and later users are not requested.
                        If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                            'Ack---------------------------------------------
                            '戻り値からユーザー情報を設定する
                            '-------------------------------------------------
                            log("GetUserAuthData", True, userInfo.AuthUserSetting.AuthNo)
                            ' Parses the reply together with the attachment file into the user
                            ' entry taken from the device's collection. The file must still exist
                            ' at this point, which is why deletion waits for Finally.
                            CMessageUtility.SetAuthData(strRes, m_MessageNamespace, tmpFilePath, userInfo)
                        Else
                            'NAck-------------------------------------------
                            'レスポンスのフォールトを解析し、メンバに格納
                            '-----------------------------------------------
                            Try
                                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                                ' m_Fault is assigned before this call, and the fault parse is
                                ' guarded, so an exception while parsing still reaches the False
                                ' return.
                                GetOpenApiError()
                            Catch exFault As Exception

                            End Try
                            ' Logged as failed whether or not the fault parse succeeded.
                            log("GetUserAuthData", False)

                            '処理失敗時にはFalseを返す
                            Return False
                        End If
                    Catch ex As Exception
                        ' An exception for one user is logged as a failure but does not end the
                        ' method. The loop moves on to the next user and can still return True.
                        log("GetUserAuthData", False)
                    Finally
                        ' Runs on every exit from the per-user Try, including the Return False on
                        ' NAck, so no temp file outlives its request.
                        If IO.File.Exists(tmpFilePath) Then
                            IO.File.Delete(tmpFilePath)
                        End If
                    End Try
                End If
            Next

            ' Reached when every user with an auth type either got an Ack or had its exception
            ' caught per user. Users without auth data do not affect the result.
            Return True

        Catch ex As Exception
            ' Catches failures outside the per-user Try, such as reading the device's user
            ' collection, and turns them into False.
            log("GetUserAuthData", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' ユーザー認証情報を取得します(カードtype2)
    ''' </summary>
    ''' <returns>実行結果</returns>
    Public Function GetUserAuthDataForCardType2() As Boolean
        '----------------------------------------------------------------
        '事前条件の確認
        '----------------------------------------------------------------
        'ユーザー情報機能の対応状況
        If isSupportUser() = False Then
            'ユーザー情報機能に対応していない場合、ここで処理を終了する
            Return True
        End If
        '認証機能の対応状況
        If isSupportAuthDevice() = False Then
            '認証機能に対応していない場合、ここで処理を終了する
            Return True
        End If

        '----------------------------------------------------------------
        '対象バージョンの取得
        '----------------------------------------------------------------
        Dim effectiveVer As String = getCardType2()

        ' Same paging values as GetUserAuthData, passed unchanged to each request.
        Dim requestStartNo As Integer = 0
        Dim maxCount As Integer = 1000
        Dim progress As Integer = 100
        Dim tmpFilePath As String = ""

        ' Passed as False to every request made here.
        Dim useWSTrustAuth As Boolean = False
        Try
            'Pre Logic----------------------------------------------------
            'ユーザー情報をデバイスし、対応する件数分繰り返し設定値再設定を行う
            '----------------------------------------------------------------
            'すべてのユーザー情報を対応する件数分繰り返し
            For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                'ユーザー情報
                Dim userInfo As CUserInfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)

                'ログインユーザーに付与されている認証機能の情報を設定
                '優先順位は生体情報 > カード情報
                Dim authType As String = ""
                ' Same priority as GetUserAuthData. A user holding both biometric and card data is
                ' therefore classed BiometricAuth and is left out by the card-only test below.
                If "Exist".Equals(userInfo.AuthUserSetting.BiometricAuthData) Then
                    authType = "BiometricAuth"
                ElseIf "Exist".Equals(userInfo.AuthUserSetting.CardAuthData) Then
                    authType = "CardAuth"
                End If

                'ログインユーザー の認証情報に付与されている認証機能がカード認証の場合は処理を行う
                If authType.Equals("CardAuth") AndAlso effectiveVer.Length > 0 Then

                    ' Reached only for CardAuth users, and only when getCardType2 returned a
                    ' non-empty string. If it is empty, the loop sends nothing and the method
                    ' returns True.
                    Try
                        'テンポラリファイルのパスを取得
                        tmpFilePath = String.Format(m_DataFolder & "\authtemp_{0}_{1}.bin", userInfo.AuthUserSetting.AuthNo, m_rnd.Next())
                        ' Same per-user temp file scheme as GetUserAuthData: stale file removed
                        ' first, fresh file deleted in Finally.
                        If IO.File.Exists(tmpFilePath) Then
                            IO.File.Delete(tmpFilePath)
                        End If

                        'リクエスト内容を作成
                        Dim reqContent As String = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>", m_AuthKey, userInfo.AuthUserSetting.AuthNo, authType)

                        'ユーザー情報取得のリクエストを行います。
                        myLogger.XmlLog("GetUserAuthData_In", Regex.Replace(reqContent, "<(AuthKey|LockKey|Password)>[^<]*</\1>", "<$1>***</$1>"))
                        ' Same request name and body shape as GetUserAuthData; only the choice of
                        ' users differs.
                        Dim strRes As String = m_Req.Request("AppReqGetUserAuthData", requestStartNo, maxCount, reqContent, tmpFilePath, useWSTrustAuth)
                        myLogger.XmlLog("GetUserAuthData_Out", strRes)
                        ' Overwritten per card user, so only the last reply remains afterwards.
                        m_Response = strRes
                        myLogger.log(tmpFilePath, "GetUserAuthData_AttachmentFile", "")

                        ' A single NAck stops the loop and returns False; Acks let it continue to
                        ' the next user.
                        If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                            'Ack---------------------------------------------
                            '戻り値からユーザー情報を設定する
                            '-------------------------------------------------
                            log("GetUserAuthData", True, userInfo.AuthUserSetting.AuthNo)
                            ' The attachment file written by the request above is still present
                            ' here and is read before Finally removes it.
                            CMessageUtility.SetAuthData(strRes, m_MessageNamespace, tmpFilePath, userInfo)
                        Else
                            'NAck-------------------------------------------
                            'レスポンスのフォールトを解析し、メンバに格納
                            '-----------------------------------------------
                            Try
                                ' Assigned before GetOpenApiError so that call sees this reply's
                                ' fault. A parse exception is swallowed, and the False return
                                ' still follows.
                                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                                GetOpenApiError()
                            Catch exFault As Exception

                            End Try
                            log("GetUserAuthData", False)

                            '処理失敗時にはFalseを返す
                            Return False
                        End If
                    Catch ex As Exception
                        ' As in GetUserAuthData, a per-user exception is logged and the loop
                        ' continues with the next user.
                        log("GetUserAuthData", False)
                    Finally
                        ' Also runs after the Return False on NAck, so the temp file is removed on
                        ' every path.
                        If IO.File.Exists(tmpFilePath) Then
                            IO.File.Delete(tmpFilePath)
                        End If
                    End Try
                End If
            Next

            ' True also when no user qualified for a card request.
            Return True

        Catch ex As Exception
            ' Only exceptions outside the per-user Try reach here.
            log("GetUserAuthData", False)
            Return False
        End Try

    End Function

#End Region

#Region "ユーザー認証情報の編集"
    ''' <summary>
    ''' ユーザー認証設定更新処理シーケンス
    ''' </summary>
    ''' <param name="_UserInfoCollection">上書きを行うデータ</param>
    ''' <param name="_AuthMode">認証モード</param>
    ''' <returns>True=成功、False=失敗</returns>
    ''' <remarks></remarks>
    Public Function WriteUserAuthSettingForUpdate(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As CAuthMode) As Boolean
        '----------------------------------------------------------------
        '事前条件の確認
        '----------------------------------------------------------------
        'ユーザー情報機能の対応状況
        If isSupportUser() = False Then
            'ユーザー情報機能に対応していない場合、ここで処理を終了する
            Return True
        End If
        'ユーザー情報の有無確認
        If (_UserInfoCollection Is Nothing) _
            OrElse (_UserInfoCollection.Count = 0) Then
            '設定が無い場合、ここで処理を終了する
            Return True
        End If

        '----------------------------------------------------------------
        '対象バージョンの取得
        '----------------------------------------------------------------
        Dim requestStartNo As Integer = 0
        ' Passed unchanged to every request; nothing in the loop pages through results.
        Dim maxCount As Integer = 1000

        '----------------------------------------------------------------
        'Utility.CMessageUtilityから渡される値を定義する
        '----------------------------------------------------------------
        Dim auto As Boolean = False
        ' Unlike RegistUserAuthSetting, auto stays False and overWrite stays True for every user
        ' sent by this method.
        Dim overWrite As Boolean = True

        'Ack/NAckの成功数
        Dim succCount As Integer = 0

        Try
            ' One request per user, in collection order.
            For userIndex = 0 To _UserInfoCollection.Count - 1
                Dim userInfo As CUserInfo = _UserInfoCollection.Item(userIndex)


                ' Entries whose EditFlag is not Modified are skipped without a request. A
                ' collection with no modified users therefore returns True having sent nothing.
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then

                    Dim reqContentA12 As String
                    ' The user's part of the body is built from its AuthUserSetting, the device's
                    ' support for user auth and track, and whether the given auth mode calls for
                    ' deleting the password. It is placed after LockKey in the request.
                    reqContentA12 = CMessageUtility.GetAuthUserSettingMessage( _
                        userInfo.AuthUserSetting, _
                        Me.m_MessageNamespace, _
                        Me.isSupportUserAuthAndTrack(), _
                        Me.IsDeletePassword(_AuthMode))

                    'A-1-2
                    'リクエスト内容を作成
                    Dim reqContent As String = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", _
                                                             Me.m_AuthKey, auto.ToString.ToLower, overWrite.ToString.ToLower, Me.m_LockKey, reqContentA12)
                    ' Auto and OverWrite are written as lower-case text, so False.ToString.ToLower
                    ' gives "false". The log copy masks AuthKey and LockKey; the sent copy does
                    ' not.
                    myLogger.XmlLog("WriteUserAuthSettingForUpdate_In", Regex.Replace(reqContent, "<(AuthKey|LockKey|Password)>[^<]*</\1>", "<$1>***</$1>"))
                    Dim strRes As String = Me.m_Req.Request("AppReqSetUserAuthSetting", requestStartNo, maxCount, reqContent)
                    myLogger.XmlLog("WriteUserAuthSettingForUpdate_Out", strRes)

                    ' Overwritten per modified user, so after the loop only the last reply is
                    ' kept.
                    Me.m_Response = strRes

                    ' A NAck ends the method at once. Users written earlier in the loop stay
                    ' written, since nothing here undoes them.
                    If CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                        'Ack---------------------------------------------
                        '戻り値からユーザー情報を設定する
                        '-------------------------------------------------
                        succCount += 1
                        log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)
                    Else
                        'NAck-------------------------------------------
                        'レスポンスのフォールトを解析し、メンバに格納
                        '-----------------------------------------------
                        Try
                            ' Assigned before GetOpenApiError so that call sees this reply's
                            ' fault; a parse exception is swallowed.
                            Me.m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        Dim errorDetail As String = ""
                        ' The error details are read only when a fault object is present.
                        If (Not Me.m_Fault Is Nothing) Then
                            errorDetail = Me.m_Fault.detail.Result.ErrorDetails
                        End If
                        ' Logged under the RegistUserAuthSetting name, keyed by user name rather
                        ' than AuthNo.
                        log("RegistUserAuthSetting", False, userInfo.AuthUserSetting.UserName)
                        '処理失敗時にはFalseを返す
                        Return False
                    End If
                End If

            Next
            ' True once every Modified entry got an Ack, or when none were Modified.
            Return True
        Catch ex As Exception
            ' Any exception, including one while building the message, ends with False and no log
            ' entry from this method.
            Return False
        Finally
        End Try

    End Function


    ''' <summary>
    ''' ユーザー認証設定登録処理シーケンス
    ''' </summary>
    ''' <param name="_UserInfoCollection">登録対象のユーザー情報クラス</param>
    ''' <returns>True:成功した、False:失敗した</returns>
    ''' <remarks></remarks>
    Public Function RegistUserAuthSetting(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As CAuthMode) As Boolean
        '----------------------------------------------------------------
        '事前条件の確認
        '----------------------------------------------------------------
        'ユーザー情報機能の対応状況
        If isSupportUser() = False Then
            'ユーザー情報機能に対応していない場合、ここで処理を終了する
            Return True
        End If
        'ユーザー情報の有無確認
        If (_UserInfoCollection Is Nothing) _
            OrElse (_UserInfoCollection.Count = 0) Then
            '設定が無い場合、ここで処理を終了する
            Return True
        End If

        '----------------------------------------------------------------
        '対象バージョンの取得
        '----------------------------------------------------------------
        Dim requestStartNo As Integer = 0
        ' Passed unchanged to every request in the loop.
        Dim maxCount As Integer = 1000

        '----------------------------------------------------------------
        'Utility.CMessageUtilityから渡される値を定義する
        '----------------------------------------------------------------
        Dim auto As Boolean = False

        Dim overWrite As Boolean = True


        'Ack/NAckの成功数
        Dim succCount As Integer = 0

        ' Progress text is the resource prefix, the 1-based index, "/" and the total. For the
        ' second of three users that is the prefix followed by "2/3".
        Dim startMsg As String = CResourceUtility.GetResourceMessage("RegistUserAuthSettingMsg")
        ' Built once, because the total count does not change during the loop.
        Dim endMsg As String = "/" & CType(_UserInfoCollection.Count, String)

        Try
            For userIndex = 0 To _UserInfoCollection.Count - 1

                Dim userInfo As CUserInfo = _UserInfoCollection.Item(userIndex)
                ' Both branches set auto and overWrite, so one user's values never carry over to
                ' the next.
                If Not Me.isGoodId(userInfo.AuthUserSetting.AuthNo) Then
                    ' For an AuthNo that isGoodId rejects, the request asks for Auto true and
                    ' OverWrite false. The caller's entry is changed to "0" before sending.
                    auto = True
                    overWrite = False
                    userInfo.AuthUserSetting.AuthNo = "0"
                Else
                    ' A good AuthNo is sent as it is, with Auto false and OverWrite true, the same
                    ' pair WriteUserAuthSettingForUpdate always uses.
                    auto = False
                    overWrite = True
                End If
                ' Raised before the request, so listeners see which user is being sent even if
                ' that request then fails.
                RaiseEvent NowExcutingStatus(startMsg & (userIndex + 1) & endMsg)

                Dim reqContentA12 As String
                ' Built after AuthNo may have been set to "0", so the request carries that value.
                reqContentA12 = CMessageUtility.GetAuthUserSettingMessage( _
                    userInfo.AuthUserSetting, _
                    Me.m_MessageNamespace, _
                    Me.isSupportUserAuthAndTrack(), _
                    Me.IsDeletePassword(_AuthMode))

                'A-1-2
                'リクエスト内容を作成
                Dim reqContent As String = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", _
                                                         Me.m_AuthKey, auto.ToString.ToLower, overWrite.ToString.ToLower, Me.m_LockKey, reqContentA12)
                ' The log copy masks AuthKey and LockKey; the body actually sent is unmasked.
                myLogger.XmlLog("RegistUserAuthSetting_In", Regex.Replace(reqContent, "<(AuthKey|LockKey|Password)>[^<]*</\1>", "<$1>***</$1>"))
                ' Unlike the read methods, no attachment path is passed.
                Dim strRes As String = Me.m_Req.Request("AppReqSetUserAuthSetting", requestStartNo, maxCount, reqContent)
                myLogger.XmlLog("RegistUserAuthSetting_Out", strRes)
                ' Overwritten per user; after the loop it holds the last reply.
                Me.m_Response = strRes

                ' On Ack the device's number is stored and the loop goes on. On NAck the method
                ' returns False and later users are not sent.
                If CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    'Ack---------------------------------------------
                    '戻り値からユーザー情報を設定する
                    '-------------------------------------------------
                    succCount += 1
                    ' The AuthNo from the reply replaces the one that was sent. A user sent with
                    ' "0" therefore ends up holding the number returned by the device.
                    _UserInfoCollection.Item(userIndex).AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(strRes, Me.m_MessageNamespace)
                    log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)
                Else
                    'NAck-------------------------------------------
                    'レスポンスのフォールトを解析し、メンバに格納
                    '-----------------------------------------------
                    Try
                        ' Assigned before GetOpenApiError so that call sees this reply's fault; a
                        ' parse exception is swallowed.
                        Me.m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    Dim errorDetail As String = ""
                    ' Error details are read only when a fault object exists.
                    If (Not Me.m_Fault Is Nothing) Then
                        errorDetail = Me.m_Fault.detail.Result.ErrorDetails
                    End If
                    ' The failing user keeps AuthNo "0" if it was reset above. Earlier users keep
                    ' the numbers returned for them.
                    log("RegistUserAuthSetting", False, userInfo.AuthUserSetting.UserName)
                    '処理失敗時にはFalseを返す
                    Return False
                End If
            Next
            '処理成功時にはTrueを返す
            Return True
        Catch ex As Exception
            ' Exceptions give False with no log entry here.
            Return False
        Finally
        End Try

    End Function

#End Region

#Region "ネットワーク設定のContactとシリアルはみ出し部分"
    ''' <summary>
    ''' ネットワーク設定の書き込みをします。
    ''' </summary>
    ''' <returns>実行結果</returns>
    Protected Function WriteNetworkSetting() As Boolean

        ' Each section is written only when isModifiedNetworkSetting reports it changed. Sections
        ' run in this fixed order, and the first writer returning False ends the method, so
        ' earlier sections stay written and later ones are not sent.
        If isModifiedNetworkSetting(ENetworkKind.Snmp) Then
            If WriteNetworkSnmpSetting() = False Then Return False
        End If

        If isModifiedNetworkSetting(ENetworkKind.TcpipGeneral) Then
            If WriteNetworkTcpipGeneralSequence() = False Then Return False
        End If

        If isModifiedNetworkSetting(ENetworkKind.Lpr) Then
            If WriteNetworkLpr() = False Then Return False
        End If

        If isModifiedNetworkSetting(ENetworkKind.RawPort) Then
            If WriteNetworkRawPort() = False Then Return False
        End If

        If isModifiedNetworkSetting(ENetworkKind.Ipp) Then
            If WriteNetworkIpp() = False Then Return False
        End If

        If isModifiedNetworkSetting(ENetworkKind.Ftpd) Then
            If WriteNetworkFtpd() = False Then Return False
        End If

        If isModifiedNetworkSetting(ENetworkKind.FtpClient) Then
            If WriteNetworkFtpClient() = False Then Return False
        End If

        If isModifiedNetworkSetting(ENetworkKind.Http) Then
            If WriteNetworkHttp() = False Then Return False
        End If

        If isModifiedNetworkSetting(ENetworkKind.MailSend) Then
            If WriteNetworkMailSend() = False Then Return False
        End If
        If isModifiedNetworkSetting(ENetworkKind.MailReceive) Then
            ' A public box is created first when the compulsion box is enabled and has a name but
            ' no number. For example, enabled with number "" and name "Inbox" creates the box,
            ' while any non-empty number skips creation.
            If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsEnable = True _
                AndAlso (m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber.Length = 0 _
                And m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName.Length > 0) Then
                ' The new box copies its name, format conversion flag, SMB encryption flag and
                ' password from the compulsion box settings.
                Dim box As New Box.CBoxInfo
                Dim list As New Box.CUserBoxList
                box.ComInf.BoxName = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName
                box.IsGenFormatAutoCnv = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsGenFormatAutoCnv
                box.IsSmbEncryption = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsSmbEncryption
                box.Password = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.Password
                list.Add(box)

                ' The still-empty designation number is passed along. A creation failure sets
                ' LastError to CREATE_BOX_PUBLIC and stops before mail receive or any later
                ' section is written.
                If CreatePublicBox(list, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber) = False Then
                    LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                    Return False
                End If
            End If

            ' Runs whether or not a box was created above.
            If WriteNetworkMailReceive() = False Then Return False
        End If

        If isModifiedNetworkSetting(ENetworkKind.Slp) Then
            If WriteNetworkSlp() = False Then Return False
        End If
        '続き
        If isModifiedNetworkSetting(ENetworkKind.Ldap) Then
            If WriteNetworkLdap() = False Then Return False
        End If

        If isModifiedNetworkSetting(ENetworkKind.OpenApi) Then
            If WriteNetworkOpenApi() = False Then Return False
        End If

        '本体情報設定・管理者設定・ネットワーク設定-フィルタリング設定画面	2014/02/19追加
        If isModifiedNetworkSetting(ENetworkKind.Filtering) Then
            ' When packet filtering is enabled, this writer first asks the device to validate the
            ' entries and returns False without writing if that check fails.
            If WriteNetworkFiltering() = False Then Return False
        End If

        '続き
        If isModifiedNetworkSetting(ENetworkKind.Ntp) Then
            If WriteNetworkNtp() = False Then Return False
        End If

        If isModifiedNetworkSetting(ENetworkKind.WindowsNetwork) Then
            If WriteNetworkWindowsNetwork() = False Then Return False
        End If

        If isModifiedNetworkSetting(ENetworkKind.TcpSocket) Then
            If WriteNetworkTcpSocket() = False Then Return False
        End If

        'ProcessB031(Bonjour)
        If isModifiedNetworkSetting(ENetworkKind.Bonjour) Then
            If WriteNetworkBonjour() = False Then Return False
        End If

        If isModifiedNetworkSetting(ENetworkKind.MailReceiveSmtp) Then
            If WriteNetworkMailReceiveSmtp() = False Then Return False
        End If

        If isModifiedNetworkSetting(ENetworkKind.Smime) Then
            If WriteNetworkSmime() = False Then Return False
        End If

        If isModifiedNetworkSetting(ENetworkKind.WebDav) Then
            If WriteNetworkWebDav() = False Then Return False
        End If

        If isModifiedNetworkSetting(ENetworkKind.WebService) Then
            If WriteNetworkWebService() = False Then Return False
        End If

        If isModifiedNetworkSetting(ENetworkKind.SingleSignOn) Then
            If WriteNetworkSingleSignOnService() = False Then Return False
        End If

        ' True only when every modified section's writer returned True, or when nothing was
        ' modified.
        Return True
    End Function

    ''' <summary>
    ''' Sends the Bonjour part of the device's network settings as an AppReqSetDeviceInfoDetail with
    ''' RequestItem Bonjour, authorized by m_AuthKey and m_LockKey.
    ''' </summary>
    Public Function WriteNetworkBonjour() As Boolean
        Dim requestStartNo As Integer = 0
        ' maxCount is 0 here, unlike the 1000 used by the user authentication requests.
        Dim maxCount As Integer = 0

        'send message
        Try
            ' The generated fragment is placed directly after LockKey, without an extra wrapper
            ' element.
            Dim reqContentD02 As String = CMessageUtility.GetDeviceNetworkSetting_Bonjour(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)

            Dim reqContent As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Bonjour</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                                    Me.m_AuthKey, Me.m_LockKey, reqContentD02)
            myLogger.XmlLog("WriteNetworkBonjour_In", Regex.Replace(reqContent, "<(AuthKey|LockKey|Password)>[^<]*</\1>", "<$1>***</$1>"))
            Dim strRes As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", requestStartNo, maxCount, reqContent)
            myLogger.XmlLog("WriteNetworkBonjour_Out", strRes)
            Me.m_Response = strRes

            ' Only an Ack counts as success; any other reply leads to fault parsing and False.
            If CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                log("WriteNetworkBonjour", True)
            Else
                ' The fault is assigned before GetOpenApiError; a parse exception is swallowed so
                ' the False return still follows.
                Try
                    Me.m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception

                End Try
                log("WriteNetworkBonjour", False)
                Return False
            End If

            Return True
        Catch ex As Exception
            ' Exceptions give False without a log entry.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' フィルタリング設定の書き込みをします。
    ''' </summary>
    ''' <returns>true 正常、false 異常</returns>
    ''' <remarks></remarks>
    Public Function WriteNetworkFiltering() As Boolean
        Dim requestStartNo As Integer = 0
        Dim maxCount As Integer = 0

        'send message
        Try
            ' Validation is requested only when packet filtering is enabled. If it fails, the
            ' write request below is never sent.
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.IsPacketFilteringEnable Then
                If Me.ValidatePacketFilteringData() = False Then
                    Return False
                End If
            End If
            ' This fragment is wrapped in a Filtering element in the body, unlike the Bonjour
            ' fragment.
            Dim reqContentD02 As String = CMessageUtility.GetDeviceNetworkSetting_Filtering(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, Me.m_MessageNamespace)

            Dim reqContent As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Filtering</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Filtering>{2}</Filtering></AppReqSetDeviceInfoDetail>", _
                                                    Me.m_AuthKey, Me.m_LockKey, reqContentD02)
            myLogger.XmlLog("WriteNetworkFiltering_In", Regex.Replace(reqContent, "<(AuthKey|LockKey|Password)>[^<]*</\1>", "<$1>***</$1>"))
            Dim strRes As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", requestStartNo, maxCount, reqContent)
            myLogger.XmlLog("WriteNetworkFiltering_Out", strRes)
            ' Replaces the reply stored by ValidatePacketFilteringData, if that ran.
            Me.m_Response = strRes

            If CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                log("WriteNetworkFiltering", True)
            Else
                Try
                    ' Assigned before GetOpenApiError so that call sees this reply's fault.
                    Me.m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception

                End Try
                log("WriteNetworkFiltering", False)
                Return False
            End If

            Return True
        Catch ex As Exception
            ' Exceptions, including any from validation, give False without a log entry.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends the IPFiltering entries to the device in an AppReqCheckPacketFilter request before
    ''' they are written. The request carries m_AuthKey but no LockKey.
    ''' </summary>
    Public Function ValidatePacketFilteringData() As Boolean
        Dim requestStartNo As Integer = 0
        Dim maxCount As Integer = 0

        'send message
        Try
            ' Built from the IPFiltering settings only, not the whole network settings.
            Dim reqContentD02 As String = CMessageUtility.GetPacketFilteringDataStatus(Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering)

            Dim reqContent As String = String.Format("<AppReqCheckPacketFilter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><PacketFiltering>{1}</PacketFiltering></AppReqCheckPacketFilter>", _
                                                    Me.m_AuthKey, reqContentD02)
            myLogger.XmlLog("GetPacketFilteringDataStatus_In", Regex.Replace(reqContent, "<(AuthKey|LockKey|Password)>[^<]*</\1>", "<$1>***</$1>"))
            Dim strRes As String = Me.m_Req.Request("AppReqCheckPacketFilter", requestStartNo, maxCount, reqContent)
            myLogger.XmlLog("GetPacketFilteringDataStatus_Out", strRes)
            ' Stored in m_Response; WriteNetworkFiltering replaces it with the write reply if the
            ' check passes.
            Me.m_Response = strRes

            If CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                ' The reply is applied to the IPFiltering object. A False result fails validation
                ' before the counts below are looked at.
                If Not CMessageUtility.GetPacketFilteringDataValidationResponse(strRes, Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering) Then
                    log("CheckPacketFilterData", False)
                    Return False
                End If

                '入力されたフィルタリング設定数が設定可能件数以下かを確認する
                If Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.GetPacketFilteringTotalOKData.IndexList.Count <> 100 Then
                    Dim packetFilteringErrorList = Me.m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.GetPacketFilteringTotalNGData
                    If packetFilteringErrorList.IndexList.Count > 0 Then
                        ' Each rejected index is reported separately through the
                        ' CheckPacketFilterError resource message, with the index placed into the
                        ' message text.
                        For Each i In packetFilteringErrorList.IndexList
                            rptlog(String.Format(Me.GetMessageResource("CheckPacketFilterError"), i), False)
                        Next
                        ' Returns only after all rejected indexes have been reported.
                        Return False
                    End If
                Else
                    log("CheckPacketFilterData", True)
                End If
            Else
                Try
                    ' Assigned before GetOpenApiError so that call sees this reply's fault; a
                    ' parse exception is swallowed.
                    Me.m_Fault = CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception

                End Try
                log("CheckPacketFilterData", False)
                Return False
            End If

            ' Reached after an Ack whose validation response was accepted and whose NG list was
            ' empty or not consulted.
            Return True
        Catch ex As Exception
            ' Exceptions give False without a log entry, and WriteNetworkFiltering then returns
            ' False too.
            Return False
        End Try
    End Function

#End Region

End Class
End Namespace
