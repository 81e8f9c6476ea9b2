' Reads user-authentication data from a device and writes user settings back to it, using XML
' request strings sent through m_Req.Request. Each method follows the same path: it builds the
' request with m_AuthKey, logs the request and the response, keeps the raw response in m_Response,
' and on an acknowledged response passes it to CMessageUtility to fill the collections under
' m_targetDevice.DeviceDataB02.Authentication. On a non-acknowledged response the method stores
' the fault in m_Fault, calls GetOpenApiError and returns False. When the device lacks a feature,
' the method returns True so a calling sequence carries on. The paged reads ask for windows of 100
' items, at most ten times, and stop at the first short page. The per-user reads walk
' UserCollection, so that collection must already hold the users before they are called.
Imports system.Management
Imports system.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataConvertV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Namespace SdkLibV521.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "トラックカウンタ情報"
    ''' <summary>
    ''' トラックカウンタ情報
    ''' </summary>
    Public Function GetTrackCounter() As Boolean

        ' An unsupported feature counts as success, so a sequence that chains these reads does not
        ' stop here.
        If Not isSupportTrack() Then Return True

        Dim ret As Boolean
        Dim actual As Integer
        Dim count As Integer = 0
        Dim timeout As Integer = 1000
        ' Page size is 100. With the ten offsets of the loop below, at most 1000 counters are
        ' read.
        Dim totalnum As Integer = 10 * 10

        'トラックID一覧取得
        Dim trackIdList As New Hashtable

        Dim request As String
        Dim response As String

        Dim TCoffset As Integer
        Try
            ' Builds a TrackID-to-index map so SetTrackCounter can place each returned counter on
            ' its matching entry in TrackCollection. If two tracks share a TrackID, the later
            ' index replaces the earlier one in the Hashtable.
            For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
                trackIdList(m_targetDevice.DeviceDataB02.Authentication.TrackCollection(i).TrackSetting.TrackID) = i
            Next

            ' Each pass requests one window. TCoffset 1 gives Start 1, TCoffset 2 gives Start 101,
            ' and TCoffset 10 gives Start 901, each with Length 100.
            For TCoffset = 1 To 10
                'リクエスト文字列作成
                request = String.Format("<AppReqGetTrackCounterInfo>" + _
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
                                        "</AppReqGetTrackCounterInfo>", m_AuthKey, (TCoffset - 1) * totalnum + 1, totalnum)

                myLogger.XmlLog("GetTrackCounter_In", request)

                ' リクエスト発行（リクエストヘッダは内部で自動的に作成されるようにする）
                response = m_Req.Request("AppReqGetTrackCounterInfo", count, timeout, request)
                myLogger.XmlLog("GetTrackCounter_Out", response)

                ' m_Response is overwritten on every page, so after the loop it holds only the
                ' last response.
                m_Response = response

                '応答がOKの場合トラックカウンタ情報をクラスに設定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    '実カウント数取得
                    actual = CMessageUtility.SetTrackCounter(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection, trackIdList)
                    log("GetTrackCounter", True)

                    ' A page with fewer than 100 entries means the list has ended. With 250
                    ' counters, the pages return 100, 100 and 50, and the loop stops after the
                    ' third. With exactly 100 counters, a second request returns 0 and ends the
                    ' loop.
                    If actual < totalnum Then
                        Exit For
                    End If
                Else
                    'エラー時
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                    log("GetTrackCounter", False)
                    Return False
                End If
            Next TCoffset

            Return True
        Catch ex As Exception
            log("GetTrackCounter", False)
            Return False
        End Try

    End Function
#End Region

#Region "公開ユーザ情報"
    ''' <summary>
    ''' 公開ユーザ情報
    ''' </summary>
    Public Function GetPublicUserAuthSetting() As Boolean

        ' Public-user settings are skipped, with success, when the device does not support them.
        If Not isSupportPublicUser() Then Return True

        Dim ret As Boolean
        Dim count As Integer = 0
        Dim timeout As Integer = 1000

        Dim request As String
        Dim response As String

        Try
            'リクエスト文字列作成
            request = String.Format("<AppReqGetUserAuthSetting>" + _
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

            myLogger.XmlLog("GetPublicUserAuthSetting_In", request)

            ' リクエスト発行（リクエストヘッダは内部で自動的に作成されるようにする）
            response = m_Req.Request("AppReqGetUserAuthSetting", count, timeout, request)
            myLogger.XmlLog("GetPublicUserAuthSetting_Out", response)

            m_Response = response

            '応答がOKの場合公開ユーザー情報をクラスに設定
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' The single public user's settings are written into AuthSetting. Success is
                ' decided by the acknowledgement alone.
                ret = CMessageUtility.SetPublicUser(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting)
                log("GetPublicUserAuthSetting", True)
            Else
                'エラー時
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("GetPublicUserAuthSetting", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            log("GetPublicUserAuthSetting", False)
            Return False
        End Try
    End Function
#End Region

#Region "個人認証データ一括"
    ''' <summary>
    ''' 個人認証データの一括取得
    ''' </summary>
    Public Function GetPackageUserAuthData() As Boolean

        ' Both user support and authentication-device support are required. Missing either one is
        ' treated as nothing to do and returns True.
        If Not isSupportUser() Then Return True

        If Not isSupportAuthDevice() Then Return True

        Dim ret As Boolean
        Dim actual As Integer
        Dim count As Integer = 0
        Dim timeout As Integer = 1000
        Dim totalnum As Integer = 10 * 10
        ' parCardType and parBioAuthType stay empty unless the matching device type is detected
        ' below. Their XML fragments are then empty too and add nothing to the request.
        Dim parCardType As String = "" '指定する場合Nothing以外の文字列
        Dim parCardTypeXml As String = ""
        Dim parBioAuthType As String = ""
        Dim parBioAuthTypeXml As String = ""

        Dim authtype As Integer = 0
        Const maxPartConverter As Integer = 10

        Dim limitKind As String
        Dim request As String
        Dim response As String

        Try
            ' Biometric takes precedence over card. Only one method is ever requested, and the
            ' matching fragment becomes the only extra element after DeviceAuthMethod.
            If (isSupportAuthDeviceBiometric()) Then
                limitKind = "BiometricAuth"
                parBioAuthType = GetBioAuthType(authtype)
                parBioAuthTypeXml = String.Format("<BiometricAuthDeviceType>{0}</BiometricAuthDeviceType>", parBioAuthType)
            ElseIf (isSupportAuthDeviceCard()) Then
                limitKind = "CardAuth"
                parCardType = getCardType()
                parCardTypeXml = String.Format("<CardType>{0}</CardType>", parCardType)

                ' A card device that reports no card type leaves nothing to query, so the method
                ' returns True without sending a request.
                If (parCardType = [String].Empty) Then
                    Return True
                End If
            Else
                ' Unlike the support checks above, a device that supports authentication but
                ' neither biometric nor card input is reported as failure.
                Return False
            End If

            ' Up to ten pages of 100 users are read, starting at offsets 1, 101, 201 and so on.
            For i2 As Integer = 1 To maxPartConverter
                If (Not limitKind.Equals("")) Then
                    Try
                        'リクエスト文字列作成
                        request = String.Format("<AppReqGetPackageUserAuthData>" + _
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
                                                "<DeviceAuthMethod>{3}</DeviceAuthMethod>{4}{5}</AppReqGetPackageUserAuthData>", m_AuthKey, (i2 - 1) * totalnum + 1, totalnum, limitKind, parCardTypeXml, parBioAuthTypeXml)

                        myLogger.XmlLog("GetPackageUserAuthData_In", request)

                        ' リクエスト発行（リクエストヘッダは内部で自動的に作成されるようにする）
                        response = m_Req.Request("AppReqGetPackageUserAuthData", count, timeout, request)
                        myLogger.XmlLog("GetPackageUserAuthData_Out", response)

                        m_Response = response

                        '応答がOKの場合個人認証情報をクラスに設定
                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            ' 個人認証データを一括設定
                            log("GetUserAuthData", True, i2)

                            ' Merges this page's users into UserCollection and returns how many
                            ' entries the page held. That count drives the stop test below.
                            actual = CMessageUtility.SetUserPackageAuthDataList _
                              (limitKind, parCardType, response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, parBioAuthType)
                            ' 取得数が満杯に達しなかったとき
                            If (actual < totalnum) Then
                                ' A short page ends the read early. For example, 130 users give
                                ' pages of 100 and 30, so only two requests are sent.
                                Exit For
                            End If
                        Else
                            'エラー時
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                            log("GetUserAuthData", False, i2)
                            Return False
                        End If

                    Catch ex As Exception
                        log("GetUserAuthData", False, i2)
                        Return False
                    End Try
                End If
            Next i2

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 個人認証データの一括取得
    ''' </summary>
    Public Function GetPackageUserAuthDataForCardType2() As Boolean

        If Not isSupportUser() Then Return True

        If Not isSupportAuthDevice() Then Return True

        Dim ret As Boolean
        Dim actual As Integer
        Dim count As Integer = 0
        Dim timeout As Integer = 1000
        Dim totalnum As Integer = 10 * 10
        ' The initial value is replaced by getCardType2 before any use when card input is
        ' supported. Otherwise the method returns before using it.
        Dim parCardType As String = "Felica"

        Dim authtype As Integer = 0

        Dim limitKind As String
        Dim request As String
        Dim response As String

        Try
            If (isSupportAuthDeviceCard()) Then
                limitKind = "CardAuth"
                parCardType = getCardType2()
            Else
                ' This variant handles card authentication only. A device without card support is
                ' treated as nothing to do, and biometric data is never requested here.
                Return True
            End If

            For i2 As Integer = 1 To 10
                ' If getCardType2 returned an empty string, every pass is skipped, no request is
                ' sent, and the method returns True.
                If (limitKind.Equals("CardAuth") AndAlso parCardType.Length > 0) Then
                    Try
                        'リクエスト文字列作成
                        request = String.Format("<AppReqGetPackageUserAuthData>" + _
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
                                                "<DeviceAuthMethod>{3}</DeviceAuthMethod>" + _
                                                "<CardType>{4}</CardType>" + _
                                                "</AppReqGetPackageUserAuthData>", m_AuthKey, (i2 - 1) * totalnum + 1, totalnum, limitKind, parCardType)

                        myLogger.XmlLog("GetPackageUserAuthDataForCardType2_In", request)

                        ' リクエスト発行（リクエストヘッダは内部で自動的に作成されるようにする）
                        response = m_Req.Request("AppReqGetPackageUserAuthData", count, timeout, request)
                        myLogger.XmlLog("GetPackageUserAuthDataForCardType2_Out", response)

                        m_Response = response

                        '応答がOKの場合個人認証情報をクラスに設定
                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            ' 個人認証データを一括設定
                            log("GetUserAuthData", True, i2)

                            ' The biometric type is passed as empty because this variant only ever
                            ' requests CardAuth data.
                            actual = CMessageUtility.SetUserPackageAuthDataList _
                              (limitKind, parCardType, response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.UserCollection, "")
                            ' 取得数が満杯に達しなかったとき
                            If (actual < totalnum) Then
                                Exit For
                            End If
                        Else
                            'エラー時
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                            log("GetUserAuthData", False, i2)
                            Return False
                        End If

                    Catch ex As Exception
                        log("GetUserAuthData", False, i2)
                        Return False
                    End Try
                End If
            Next i2

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''.Batに取得方法を切り替える
    Public Function GetUserAuthDataSelect() As Boolean
        ' If the device lists the bulk API in m_SupportApiList, the paged bulk read is used.
        ' Otherwise the method falls back to one request per user.
        If (m_SupportApiList.Contains("AppReqGetPackageUserAuthData")) Then
            Return GetPackageUserAuthData()
        End If

        Return GetUserAuthData()
    End Function

    ''.Batに取得方法を切り替える
    Public Function GetUserAuthDataSelectForCardType2() As Boolean
        ' Same choice as above for the second card type. It falls back to the per-user variant
        ' that filters on card users.
        If (m_SupportApiList.Contains("AppReqGetPackageUserAuthData")) Then
            Return GetPackageUserAuthDataForCardType2()
        End If

        Return GetUserAuthDataForCardType2()
    End Function
#End Region

#Region "個人認証データ"
    ''' <summary>
    ''' 個人認証データ
    ''' </summary>
    Public Function GetUserAuthData() As Boolean

        If Not isSupportUser() Then Return True

        If Not isSupportAuthDevice() Then Return True

        Dim ret As Boolean
        Dim count As Integer = 0
        Dim timeout As Integer = 1000
        Dim totalnum As Integer = 10 * 10
        Dim parCardType As String = getCardType()
        Dim userinfo As CUserInfo
        Dim tempfile As String = ""

        Dim request As String
        Dim response As String

        ret = False
        Try
            ' Works only on users already present in UserCollection. An empty collection sends
            ' nothing and returns True.
            For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                userinfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)
                Dim limitKind As String = ""
                ' The match is against the exact string "Exist". When both biometric and card data
                ' exist, biometric wins. A user with neither is skipped.
                If ("Exist".Equals(userinfo.AuthUserSetting.BiometricAuthData)) Then
                    limitKind = "BiometricAuth"
                ElseIf ("Exist".Equals(userinfo.AuthUserSetting.CardAuthData)) Then
                    limitKind = "CardAuth"
                End If

                If (Not limitKind.Equals("")) Then
                    Try
                        ' The random suffix from m_rnd keeps names distinct between users and
                        ' runs. For example, AuthNo 12 and a random value of 345 give
                        ' authtemp_12_345.bin in m_DataFolder.
                        tempfile = String.Format(m_DataFolder + "\authtemp_{0}_{1}.bin", userinfo.AuthUserSetting.AuthNo, Me.m_rnd.Next())
                        ' 一時認証ファイルを削除してから取得
                        If System.IO.File.Exists(tempfile) Then
                            ' Removes any stale file at that path, so the data read afterwards
                            ' comes only from this request.
                            System.IO.File.Delete(tempfile)
                        End If


                        'リクエスト文字列作成
                        request = String.Format("<AppReqGetUserAuthData>" + _
                                                "<OperatorInfo>" + _
                                                "<AuthKey>{0}</AuthKey>" + _
                                                "</OperatorInfo>" + _
                                                "<AuthNo>{1}</AuthNo>" + _
                                                "<DeviceAuthMethod>{2}</DeviceAuthMethod>" + _
                                                "</AppReqGetUserAuthData>", m_AuthKey, userinfo.AuthUserSetting.AuthNo, limitKind)

                        myLogger.XmlLog("GetUserAuthData_In", request)

                        ' リクエスト発行（リクエストヘッダは内部で自動的に作成されるようにする）
                        response = m_Req.Request("AppReqGetUserAuthData", count, timeout, request, tempfile, ret)
                        myLogger.XmlLog("GetUserAuthData_Out", response)

                        m_Response = response
                        myLogger.log(tempfile, "GetUserAuthData_AttachmentFile", "")

                        '応答がOKの場合個人認証情報をクラスに設定
                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            ' 個人認証データを設定
                            log("GetUserAuthData", True, userinfo.AuthUserSetting.AuthNo)

                            ' SetAuthData fills this user's entry from the response and the file
                            ' at tempfile, before the Finally block deletes that file.
                            CMessageUtility.SetAuthData(response, m_MessageNamespace, tempfile, userinfo)
                        Else
                            'エラー時
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            ' A non-acknowledged response stops the whole loop and returns False.
                            ' The Finally block still deletes the temp file.
                            GetOpenApiError()
                            log("GetUserAuthData", False)
                            Return False
                        End If

                    Catch ex As Exception
                        ' An exception for one user is only logged. The loop continues with the
                        ' next user, and the method can still return True.
                        log("GetUserAuthData", False)
                    Finally
                        ' 一時認証ファイルを削除
                        If System.IO.File.Exists(tempfile) Then
                            ' Runs on every exit path, including the early Return False, so no
                            ' per-user temp file is left in m_DataFolder.
                            System.IO.File.Delete(tempfile)
                        End If
                    End Try
                End If
            Next i
            Return True
        Catch ex As Exception
            log("GetUserAuthData", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' 個人認証データ
    ''' </summary>
    Public Function GetUserAuthDataForCardType2() As Boolean

        If Not isSupportUser() Then Return True

        If Not isSupportAuthDevice() Then Return True

        Dim ret As Boolean
        Dim count As Integer = 0
        Dim timeout As Integer = 1000
        Dim totalnum As Integer = 10 * 10
        ' The card type is read once. If it is empty, the card filter below rejects every user.
        Dim parCardType As String = getCardType2()
        Dim userinfo As CUserInfo
        Dim tempfile As String = ""

        Dim request As String
        Dim response As String

        ret = False
        Try
            For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                userinfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)
                Dim limitKind As String = ""
                If ("Exist".Equals(userinfo.AuthUserSetting.BiometricAuthData)) Then
                    limitKind = "BiometricAuth"
                ElseIf ("Exist".Equals(userinfo.AuthUserSetting.CardAuthData)) Then
                    limitKind = "CardAuth"
                End If

                ' Only users resolved to CardAuth are fetched. A user whose biometric and card
                ' data both Exist resolves to BiometricAuth above and is therefore skipped here.
                If (limitKind.Equals("CardAuth") AndAlso parCardType.Length > 0) Then
                    Try
                        tempfile = String.Format(m_DataFolder + "\authtemp_{0}_{1}.bin", userinfo.AuthUserSetting.AuthNo, Me.m_rnd.Next())
                        ' 一時認証ファイルを削除してから取得
                        If System.IO.File.Exists(tempfile) Then
                            System.IO.File.Delete(tempfile)
                        End If


                        'リクエスト文字列作成
                        request = String.Format("<AppReqGetUserAuthData>" + _
                                                "<OperatorInfo>" + _
                                                "<AuthKey>{0}</AuthKey>" + _
                                                "</OperatorInfo>" + _
                                                "<AuthNo>{1}</AuthNo>" + _
                                                "<DeviceAuthMethod>{2}</DeviceAuthMethod>" + _
                                                "</AppReqGetUserAuthData>", m_AuthKey, userinfo.AuthUserSetting.AuthNo, limitKind)

                        myLogger.XmlLog("GetUserAuthData_In", request)

                        ' リクエスト発行（リクエストヘッダは内部で自動的に作成されるようにする）
                        response = m_Req.Request("AppReqGetUserAuthData", count, timeout, request, tempfile, ret)
                        myLogger.XmlLog("GetUserAuthData_Out", response)

                        m_Response = response
                        myLogger.log(tempfile, "GetUserAuthData_AttachmentFile", "")

                        '応答がOKの場合個人認証情報をクラスに設定
                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            ' 個人認証データを設定
                            log("GetUserAuthData", True, userinfo.AuthUserSetting.AuthNo)

                            CMessageUtility.SetAuthData(response, m_MessageNamespace, tempfile, userinfo)
                        Else
                            'エラー時
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                            log("GetUserAuthData", False)
                            Return False
                        End If

                    Catch ex As Exception
                        ' As in GetUserAuthData, a per-user exception is logged and the loop moves
                        ' on to the next user.
                        log("GetUserAuthData", False)
                    Finally
                        ' 一時認証ファイルを削除
                        If System.IO.File.Exists(tempfile) Then
                            System.IO.File.Delete(tempfile)
                        End If
                    End Try
                End If
            Next i
            Return True
        Catch ex As Exception
            log("GetUserAuthData", False)
            Return False
        End Try

    End Function
#End Region

#Region "認証ユーザ情報"
    ''' <summary>
    ''' 認証ユーザ情報
    ''' </summary>
    ''' <param name="_UserInfoCollection">ユーザコレクション</param>
    Public Function WriteUserAuthSettingForUpdate(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection, ByVal _AuthMode As Device.UserAuth.Parameter.CAuthMode) As Boolean
        ' サポートしていない場合trueを返す
        If Not isSupportUser() Then Return True

        ' A null or empty collection needs no requests and counts as success.
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        Dim ret As Boolean
        Dim count As Integer = 0
        Dim timeout As Integer = 1000
        ' Auto false with OverWrite true asks the device to update the user under the AuthNo
        ' already held in the setting.
        Dim autoApply As Boolean = False
        Dim overWrite As Boolean = True
        Dim actual As Integer = 0

        Dim request As String
        Dim response As String
        Dim userInfo As CUserInfo

        Try
            For i As Integer = 0 To _UserInfoCollection.Count - 1

                userInfo = _UserInfoCollection.Item(i)

                ' Only users whose EditFlag is Appended are sent. All other entries are passed
                ' over without a request.
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then

                    ' The user XML depends on whether the device supports user authentication with
                    ' tracks and on whether _AuthMode calls for deleting the password.
                    Dim userSettingStr As String = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))

                    'リクエスト文字列作成
                    request = String.Format("<AppReqSetUserAuthSetting>" + _
                                            "<OperatorInfo>" + _
                                            "<AuthKey>{0}</AuthKey>" + _
                                            "</OperatorInfo>" + _
                                            "<CreateCondition>" + _
                                            "<Auto>{1}</Auto>" + _
                                            "<OverWrite>{2}</OverWrite>" + _
                                            "</CreateCondition>" + _
                                            "<LockKey>{3}</LockKey>" + _
                                            "{4}" + _
                                            "</AppReqSetUserAuthSetting>", m_AuthKey, autoApply.ToString.ToLower, overWrite.ToString.ToLower, m_LockKey, userSettingStr)

                    myLogger.XmlLog("WriteUserAuthSettingForUpdate_In", request)

                    ' リクエスト発行（リクエストヘッダは内部で自動的に作成されるようにする）
                    response = m_Req.Request("AppReqSetUserAuthSetting", count, timeout, request)
                    myLogger.XmlLog("WriteUserAuthSettingForUpdate_Out", response)

                    m_Response = response

                    '応答がOKの場合ユーザー設定情報をクラスに設定
                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        actual = actual + 1
                        log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)
                    Else
                        Dim detail As String = ""

                        ' Errors while reading the fault are swallowed, so a rejected user still
                        ' ends in the logged False result below.
                        Try
                            'エラー時
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch exLocal As Exception
                        End Try

                        If m_Fault IsNot Nothing Then
                            detail = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("RegistUserAuthSetting", False, userInfo.AuthUserSetting.UserName)
                        ' Stops at the first rejected user. Users sent before it remain written on
                        ' the device.
                        Return False
                    End If

                End If

            Next i

            Return True

        Catch ex As Exception
            ' An exception returns False without logging. Users already sent stay applied.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 認証ユーザ情報
    ''' </summary>
    ''' <param name="_UserInfoCollection">ユーザコレクション</param>
    Public Function RegistUserAuthSetting(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection, ByVal _AuthMode As Device.UserAuth.Parameter.CAuthMode) As Boolean

        ' サポートしていない場合trueを返す
        If Not isSupportUser() Then Return True

        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        Dim ret As Boolean
        Dim count As Integer = 0
        Dim timeout As Integer = 1000
        Dim autoApply As Boolean = False
        Dim overWrite As Boolean = True
        Dim actual As Integer = 0

        Dim request As String
        Dim response As String
        Dim userInfo As CUserInfo

        ' 進捗ステータスイベント
        Dim excutingString As String = CResourceUtility.GetResourceMessage("RegistUserAuthSettingMsg")
        ' The progress suffix holds the total count. With three users, the events read the message
        ' followed by 1/3, 2/3 and 3/3.
        Dim excutingSuffix As String = "/" & _UserInfoCollection.Count


        Try
            For i As Integer = 0 To _UserInfoCollection.Count - 1
                userInfo = _UserInfoCollection.Item(i)
                ' A user whose AuthNo fails isGoodId is sent with Auto true, OverWrite false and
                ' AuthNo "0", so the device creates a new entry. A valid AuthNo overwrites the
                ' existing entry. Both flags are set in each branch, so no value carries over from
                ' the previous user.
                If (Not isGoodId(userInfo.AuthUserSetting.AuthNo)) Then
                    autoApply = True
                    overWrite = False
                    userInfo.AuthUserSetting.AuthNo = "0"
                Else
                    autoApply = False
                    overWrite = True
                End If

                ' 進捗ステータスイベント発行
                RaiseEvent NowExcutingStatus(excutingString & CStr(i + 1) & excutingSuffix)

                Dim userSettingStr As String = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack(), IsDeletePassword(_AuthMode))


                'リクエスト文字列作成
                request = String.Format("<AppReqSetUserAuthSetting>" + _
                                        "<OperatorInfo>" + _
                                        "<AuthKey>{0}</AuthKey>" + _
                                        "</OperatorInfo>" + _
                                        "<CreateCondition>" + _
                                        "<Auto>{1}</Auto>" + _
                                        "<OverWrite>{2}</OverWrite>" + _
                                        "</CreateCondition>" + _
                                        "<LockKey>{3}</LockKey>" + _
                                        "{4}" + _
                                        "</AppReqSetUserAuthSetting>", m_AuthKey, autoApply.ToString.ToLower, overWrite.ToString.ToLower, m_LockKey, userSettingStr)

                myLogger.XmlLog("RegistUserAuthSetting_In", request)

                ' リクエスト発行（リクエストヘッダは内部で自動的に作成されるようにする）
                response = m_Req.Request("AppReqSetUserAuthSetting", count, timeout, request)
                myLogger.XmlLog("RegistUserAuthSetting_Out", response)

                m_Response = response

                '応答がOKの場合ユーザー設定情報をクラスに設定
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    actual = actual + 1
                    ' Copies the AuthNo from the response back into the caller's collection. Newly
                    ' created users thereby get the number the device assigned, and later calls
                    ' can address them by it.
                    _UserInfoCollection.Item(i).AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(response, m_MessageNamespace)
                    log("RegistUserAuthSetting", True, userInfo.AuthUserSetting.UserName)
                Else
                    Dim detail As String = ""

                    Try
                        'エラー時
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch exLocal As Exception
                    End Try

                    If m_Fault IsNot Nothing Then
                        detail = m_Fault.detail.Result.ErrorDetails
                    End If

                    log("RegistUserAuthSetting", False, userInfo.AuthUserSetting.UserName)
                    ' The first rejection ends the loop. Earlier users stay registered, and their
                    ' AuthNo values in the collection are already updated.
                    Return False
                End If

            Next i

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

End Class
End Namespace
