' Sends administrative writes to a device: per-user authentication data uploads, per-user and
' per-track counter clears, and a write of admin settings driven by a before/after comparison.
' Each request builds an XML string with m_AuthKey and m_LockKey, logs it, sends it through
' m_Req.Request, stores the raw reply in m_Response and tests it with CMessageUtility.IsAck. On a
' negative reply it fills m_Fault through GetFault and calls GetOpenApiError. Progress goes out
' through NowExcutingStatus as the resource message followed by "position/count". WriteAdminData
' compares m_BeforeDeviceData with m_AfterDeviceData through the isModified functions and calls a
' writer only for each section that differs, in a fixed order.
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataConvertV74
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Util

Namespace SdkLibV74.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "各種フィールド・プロパティ"

#End Region

#Region "Event"
#End Region

#Region "メソッド"

#Region "ユーザー・DeviceDataのセット関連"

#Region "ユーザー情報書込み関連"

        ''' <summary>
        ''' Returns True without sending anything when the device supports neither users nor an auth
        ''' device. Otherwise, for each user, it picks the request kind, card type and byte length
        ''' from the resolved auth type. It writes the user's hex data to a temporary file and sends
        ''' AppReqSetUserAuthData with that file attached. On a negative reply it returns False at
        ''' once unless isRestore is set. With isRestore it logs the failure and carries on, so the
        ''' method still returns True at the end. Users written before a failure stay written.
        ''' </summary>
        Public Function WriteUserAuthData(ByVal _UserInfoCollection As CUserInfoCollection, Optional ByVal isRestore As Boolean = False) As Boolean

            If (Not isSupportUser()) Then
                Return True
            End If

            If (Not isSupportAuthDevice()) Then
                Return True
            End If

            ' The device-level type read here is replaced for each user inside the loop before it
            ' is used.
            Dim AuthenticationType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
            ' This is the byte count sent as AuthDataSize and used to size the hex padding. It is
            ' not reset per user, so a case that leaves it unassigned keeps the previous user's
            ' value, or 0 for the first user.
            Dim AuthenticationDataLength As Integer
            Dim res As String
            Dim req As String
            ' Both timeouts go to m_Req.Request as its connect and response arguments, the same
            ' pair used by the counter-clear methods below.
            Const TIMEOUT_CONNECT = 0
            Const TIMEOUT_RESPONSE = 1000
            Dim AuthUser As CUserInfo
            Dim ActionType As String
            ' Stays empty for biometric users so that the empty CardType element can be stripped
            ' from the request.
            Dim CardType As String = ""
            Dim OverWriteFlag As Boolean = False
            Dim AttachmentFilePath As String
            ' Sent in BiometricAuthDeviceType for every user. Card users keep this default, or
            ' whatever value the last biometric user got.
            Dim bioauthType As String = "Au102"

            Const CardAuth = "CardAuth"
            Const BioAuth = "BiometricAuth"

            ' The progress text joins msg, the 1-based position and targetMsg. For example, the
            ' third of 10 users shows msg followed by "3/10".
            Dim msg As String = Logger.CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
            ' This line is outside the Try block, so a Nothing collection throws to the caller
            ' here instead of returning False.
            Dim targetMsg As String = "/" & _UserInfoCollection.Count()
            Dim cnt As Integer

            'セットするユーザー数分ループ
            Try
                ' An empty collection skips the loop and returns True.
                For i = 0 To _UserInfoCollection.Count() - 1
                    AuthUser = _UserInfoCollection.Item(i)         'セットするユーザー情報を取り出す
                    ActionType = ""
                    ' The effective type comes from ConvertAuthDataType, given the device type and
                    ' the user's own AuthDataType. A type with no Case below leaves ActionType
                    ' empty, and the user is then skipped.
                    AuthenticationType = ConvertAuthDataType(GetAuthDataType(), AuthUser.UserAuthData.AuthDataType)
                    Select Case AuthenticationType
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            ActionType = BioAuth
                            CardType = ""
                            ' This case assigns no length of its own. The current
                            ' AuthenticationDataLength is handed to GetBioAuthType, whose result
                            ' becomes the BiometricAuthDeviceType value.
                            bioauthType = GetBioAuthType(AuthenticationDataLength)
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FeliCa
                            ActionType = CardAuth
                            CardType = "Felica"
                            ' A fixed length of 16 bytes means the hex data is padded to 32
                            ' characters. The 272-byte types below pad to 544.
                            AuthenticationDataLength = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            ActionType = CardAuth
                            CardType = "Mifare"
                            AuthenticationDataLength = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID
                            ActionType = CardAuth
                            CardType = "Hid"
                            AuthenticationDataLength = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            ActionType = CardAuth
                            CardType = "FcfGeneral"
                            AuthenticationDataLength = 272
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            ActionType = CardAuth
                            CardType = "FcfCampus"
                            AuthenticationDataLength = 272
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                            ActionType = CardAuth
                            CardType = "Ssfc"
                            AuthenticationDataLength = 272
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPID
                            ActionType = CardAuth
                            CardType = "LegicPid"
                            AuthenticationDataLength = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePID
                            ActionType = CardAuth
                            CardType = "MifarePid"
                            AuthenticationDataLength = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIclass
                            ActionType = CardAuth
                            CardType = "HidIClass"
                            AuthenticationDataLength = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            ActionType = CardAuth
                            CardType = "FelicaPrivate"
                            AuthenticationDataLength = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            ActionType = CardAuth
                            CardType = "Multiple"
                            If (Not AuthUser.UserAuthData.AuthData Is Nothing) Then
                                ' The byte length comes from the hex string length halved with
                                ' integer division. "0123ABCD" gives 4, and a 9-character string
                                ' also gives 4. When AuthData is Nothing, the previous value is
                                ' kept.
                                AuthenticationDataLength = AuthUser.UserAuthData.AuthData.Length() \ 2
                            End If
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                            ActionType = CardAuth
                            CardType = "Android"
                            AuthenticationDataLength = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            ActionType = CardAuth
                            ' The card type sent is the one configured on the target device, read
                            ' from DeviceDataB02, rather than a fixed name.
                            CardType = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                            If (Not AuthUser.UserAuthData.AuthData Is Nothing) Then
                                AuthenticationDataLength = AuthUser.UserAuthData.AuthData.Length() \ 2
                            End If


                    End Select

                    '対象ユーザー情報がCard/Bio認証でない場合やカード認証データの入ったファイルが存在しない場合は次のユーザーを処理
                    If (Not ActionType.Equals("")) AndAlso ((Not AuthUser.UserAuthData.AuthData Is Nothing AndAlso AuthUser.UserAuthData.AuthData.Length() > 0) OrElse (Not AuthUser.UserAuthData.AuthData2 Is Nothing AndAlso AuthUser.UserAuthData.AuthData2.Length() > 0)) Then

                        '進捗表示用イベント
                        RaiseEvent NowExcutingStatus(msg & (i + 1) & targetMsg)

                        'カード認証データが存在するファイルの設定
                        AttachmentFilePath = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", AuthUser.AuthUserSetting.AuthNo, m_rnd.Next())
                        ' The attachment path is m_DataFolder\authtemp_ followed by the AuthNo and
                        ' a number from m_rnd, so names vary between users and calls. AuthDataArea
                        ' decides which string is written: AuthData for "FirstArea", AuthData2 for
                        ' "SecondArea". Any other value creates no file, but the request is still
                        ' sent with the path. PadRight fills with "F" up to twice the byte length
                        ' and never truncates. Length 16 turns "1234" into "1234" plus 28 F's. The
                        ' padded value is stored back into the caller's user object.
                        If (AuthUser.UserAuthData.AuthDataArea.Equals("FirstArea")) Then
                            'CardAuthの場合

                            AuthUser.UserAuthData.AuthData = AuthUser.UserAuthData.AuthData.PadRight(AuthenticationDataLength * 2, "F"c)

                            '添付ファイルを作成する
                            If (AuthUser.UserAuthData.CardType.Equals("ExtraCardType_117")) Then
                                ' The choice of file writer tests the user's own
                                ' UserAuthData.CardType, not the local CardType chosen above.
                                CMessageUtility.MakeAttachDataFileExtraCardType_117(AttachmentFilePath, AuthUser.UserAuthData.AuthData, AuthenticationDataLength)

                            Else
                                ' The file receives the padded hex string together with the byte
                                ' length.
                                CMessageUtility.MakeAttachDataFile(AttachmentFilePath, AuthUser.UserAuthData.AuthData, AuthenticationDataLength)

                            End If
                        ElseIf (AuthUser.UserAuthData.AuthDataArea.Equals("SecondArea")) Then
                            'CardAuthの場合

                            AuthUser.UserAuthData.AuthData2 = AuthUser.UserAuthData.AuthData2.PadRight(AuthenticationDataLength * 2, "F"c)

                            '添付ファイルを作成する
                            If (AuthUser.UserAuthData.CardType.Equals("ExtraCardType_117")) Then
                                CMessageUtility.MakeAttachDataFileExtraCardType_117(AttachmentFilePath, AuthUser.UserAuthData.AuthData2, AuthenticationDataLength)
                            Else
                                CMessageUtility.MakeAttachDataFile(AttachmentFilePath, AuthUser.UserAuthData.AuthData2, AuthenticationDataLength)
                            End If
                        End If

                        ' "Multiple" is renamed only for the request text. Every Case sets
                        ' CardType again, so the next user starts from its own value.
                        If CardType = "Multiple" Then
                            CardType = "ExtraCardType_143"
                        End If
                        'リクエストメッセージの作成
                        req = String.Format("<AppReqSetUserAuthData>" & _
                                             "<OperatorInfo>" & _
                                             "<AuthKey>{0}</AuthKey>" & _
                                             "</OperatorInfo>" & _
                                             "<LockKey>{1}</LockKey>" & _
                                             "<AuthNo>{2}</AuthNo>" & _
                                             "<DeviceAuthMethod>{3}</DeviceAuthMethod>" & _
                                             "<CardType>{4}</CardType>" & _
                                             "<BiometricAuthDeviceType>{5}</BiometricAuthDeviceType>" & _
                                             "<AuthDataArea>{6}</AuthDataArea>" & _
                                             "<AuthDataSize>{7}</AuthDataSize>" & _
                                             "</AppReqSetUserAuthData>", m_AuthKey, m_LockKey, AuthUser.AuthUserSetting.AuthNo, ActionType, CardType, bioauthType, AuthUser.UserAuthData.AuthDataArea, AuthenticationDataLength)

                        ' A biometric user has an empty CardType, so String.Format produced an
                        ' empty CardType element, and it is removed here.
                        If AuthenticationType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                            req = req.Replace("<CardType></CardType>", "")
                        End If

                        OverWriteFlag = True    'ファイルがそれぞれあるので、上書き常にTrue
                        myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_In", req)
                        '1.Requestの発行

                        res = m_Req.Request("AppReqSetUserAuthData", TIMEOUT_CONNECT, TIMEOUT_RESPONSE, req, AttachmentFilePath, OverWriteFlag)
                        ' The reply is logged before the ACK test, so failures appear in the XML
                        ' log as well.
                        myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_Out", res)
                        ' m_Response holds only the latest reply and is overwritten for each user
                        ' sent.
                        m_Response = res
                        ' The attachment path is logged before the file is deleted, so the log
                        ' names a file that no longer exists afterwards.
                        myLogger.log(AttachmentFilePath, "WriteUserAuthData_with_UserInfoCollection_AttachmentFile", "")
                        Try
                            ' The temporary file is deleted after every request, acknowledged or
                            ' not. A failed delete is ignored and can leave the file in
                            ' m_DataFolder.
                            If System.IO.File.Exists(AttachmentFilePath) Then
                                System.IO.File.Delete(AttachmentFilePath)
                            End If
                        Catch ex As Exception
                        End Try

                        'ACKであるか。
                        If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                            ' cnt counts acknowledged users here and also failed users under
                            ' isRestore. The return value does not depend on it.
                            cnt = cnt + 1
                            log("SetUserAuthData", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                        Else

                            ' If parsing the fault throws, the exception is dropped, and m_Fault
                            ' stays cleared.
                            m_Fault = Nothing
                            Try

                                ' If GetFault throws, GetOpenApiError is skipped as well, because
                                ' both calls share the Try block.
                                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                                GetOpenApiError()


                            Catch ex As Exception
                            End Try

                            ' ErrorDetails is only read when a fault was parsed.
                            If Not m_Fault Is Nothing Then
                                Dim ErrDetail As String = m_Fault.detail.Result.ErrorDetails

                            End If
                            ' The failure is logged under the user's name before the decision to
                            ' stop or continue.
                            log("SetUserAuthData", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                            ' Without isRestore, the first negative reply ends the run and later
                            ' users are never sent.
                            If Not isRestore Then
                                Return False

                            End If
                            cnt = cnt + 1
                        End If
                    End If


                Next i
                ' 処理成功ならば１件でもTRUEを返す
                Return True

            Catch ex As Exception
                ' An exception is logged with "Exception" in place of a user name.
                log("SetUserAuthData", False, "Exception")
                Try
                    ' File.Exists returns False for Nothing, so an exception raised before any
                    ' path was built skips the delete.
                    If System.IO.File.Exists(AttachmentFilePath) Then
                        System.IO.File.Delete(AttachmentFilePath)
                    End If
                Catch
                End Try
                Return False
            Finally
                ' Finally runs on every exit path, including the early Return False, and clears
                ' the loop's current user.
                AuthUser = Nothing
            End Try
        End Function

#End Region

#Region "ユーザーカウンタークリア関連"

        ''' <summary>
        ''' Nothing or an empty collection returns True at once. Only users flagged
        ''' IsExecuteCounterClear are sent, but progress still counts against the full collection
        ''' size. For example, the fifth of 8 users shows "5/8" even if earlier users were skipped.
        ''' </summary>
        Public Function ClearUserCounter(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count() = 0 Then
                Return True
            End If

            Dim req As String
            Dim res As String
            Const TIMEOUT_CONNECT = 0
            Const TIMEOUT_RESPONSE = 1000
            Dim AuthUser As CUserInfo
            Dim cnt As Integer
            Dim msg As String = Logger.CResourceUtility.GetResourceMessage("ClearAuthCounterMsg")
            ' The denominator is the whole collection size, including users that will not be sent.
            Dim targetMsg As String = "/" & _UserInfoCollection.Count()

            Try
                ' Each flagged user gets its own request. The first negative reply returns False,
                ' leaving earlier clears done and later ones unsent.
                For i = 0 To _UserInfoCollection.Count() - 1

                    If _UserInfoCollection.Item(i).IsExecuteCounterClear Then

                        AuthUser = _UserInfoCollection.Item(i)

                        'イベント呼び出し
                        RaiseEvent NowExcutingStatus(msg & (i + 1) & targetMsg)

                        ' AllItem is false and UserType is User, so each request clears the
                        ' counter of the one AuthNo given.
                        req = String.Format("<AppReqClearAuthCounter>" & _
                                             "<OperatorInfo>" & _
                                             "<AuthKey>{0}</AuthKey>" & _
                                             "</OperatorInfo>" & _
                                             "<UserType>User</UserType>" & _
                                             "<LockKey>{1}</LockKey>" & _
                                             "<AllItem>false</AllItem>" & _
                                             "<AuthNo>{2}</AuthNo>" & _
                                             "</AppReqClearAuthCounter>", m_AuthKey, m_LockKey, AuthUser.AuthUserSetting.AuthNo)

                        myLogger.XmlLog("ClearUserCounter_In", req)

                        ' No attachment is passed, unlike the auth data upload, so the
                        ' four-argument form of Request is used.
                        res = m_Req.Request("AppReqClearAuthCounter", TIMEOUT_CONNECT, TIMEOUT_RESPONSE, req)
                        myLogger.XmlLog("ClearUserCounter_Out", res)

                        m_Response = res
                        If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                            cnt = cnt + 1
                            log("ClearUserCounter", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                        Else
                            ' GetFault is not guarded here. If it throws, the outer Catch logs
                            ' "Exception" and returns False instead of logging the user name.
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                            GetOpenApiError()


                            log("ClearUserCounter", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)

                            Return False
                        End If
                    End If

                Next
                ' True covers both cases: every flagged user was acknowledged, or no user was
                ' flagged.
                Return True

            Catch ex As Exception
                log("ClearUserCounter", False, "Exception")
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Returns True when the device does not support tracks. Otherwise it sends
        ''' AppReqClearTrackCounter for each track flagged IsExecuteCounterClear and returns False
        ''' at the first negative reply. There is no Nothing check, and the progress text is built
        ''' outside the Try block, so a Nothing collection throws to the caller.
        ''' </summary>
        Public Function ClearTrackCounter(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            If Not isSupportTrack() Then

                Return True
            End If

            Dim req As String
            Dim res As String
            Const TIMEOUT_CONNECT = 0
            Const TIMEOUT_RESPONSE = 1000
            Dim trackInfo As CTrackInfo
            Dim msg As String = Logger.CResourceUtility.GetResourceMessage("ClearTrackCounterMsg")
            ' Progress uses the full collection size, the same way as the user counter clear.
            Dim targetMsg As String = "/" & _TrackInfoCollection.Count()

            Try
                For i = 0 To _TrackInfoCollection.Count() - 1
                    If _TrackInfoCollection.Item(i).IsExecuteCounterClear() Then
                        'イベント呼び出し
                        RaiseEvent NowExcutingStatus(msg & (i + 1) & targetMsg)

                        trackInfo = _TrackInfoCollection.Item(i)

                        ' TrackType is Private and AllItem is false, so only the TrackID given is
                        ' cleared.
                        req = String.Format("<AppReqClearTrackCounter>" & _
                                             "<OperatorInfo>" & _
                                             "<AuthKey>{0}</AuthKey>" & _
                                             "</OperatorInfo>" & _
                                             "<TrackType>Private</TrackType>" & _
                                             "<LockKey>{1}</LockKey>" & _
                                             "<AllItem>false</AllItem>" & _
                                             "<TrackID>{2}</TrackID>" & _
                                             "</AppReqClearTrackCounter>", m_AuthKey, m_LockKey, trackInfo.TrackSetting.TrackID)

                        myLogger.XmlLog("ClearTrackCounter_In", req)

                        ' Each track is a separate request with the same timeouts as the user
                        ' methods.
                        res = m_Req.Request("AppReqClearTrackCounter", TIMEOUT_CONNECT, TIMEOUT_RESPONSE, req)
                        myLogger.XmlLog("ClearTrackCounter_Out", res)

                        ' m_Response keeps only the latest reply.
                        m_Response = res
                        If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                            ' The log names the track by TrackName when it is set and non-empty,
                            ' and otherwise by TrackInfo.
                            If (Not _TrackInfoCollection.Item(i).TrackSetting.TrackName Is Nothing) AndAlso (Not _TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("")) Then
                                log("ClearTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                            Else
                                log("ClearTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                            End If
                        Else
                            ' As in ClearUserCounter, a throw from GetFault falls into the outer
                            ' Catch.
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                            GetOpenApiError()


                            ' The failure log uses the same name choice as the success log.
                            If (Not _TrackInfoCollection.Item(i).TrackSetting.TrackName Is Nothing) AndAlso (Not _TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("")) Then
                                log("ClearTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                            Else
                                log("ClearTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                            End If

                            Return False
                        End If
                    End If
                Next


                ' Reached when every flagged track was acknowledged, or when no track was flagged.
                Return True

            Catch ex As Exception
                ' The exception path logs "Exception" in place of a track name and returns False.
                log("ClearTrackCounter", False, "Exception")
                Return False
            End Try

        End Function

#End Region

#End Region

#Region "書込み処理関連"
        ''' <summary>
        ''' Writes each settings section whose after-copy differs from its before-copy, in the order
        ''' shown. Most write failures set LastError and return False, leaving sections already
        ''' written in place. A failure of the general info or paper handling write only sets
        ''' LastError and continues. A later failure then replaces that code, and if nothing else
        ''' fails the method still returns True.
        ''' </summary>
        Protected Function WriteAdminData() As Boolean

            'CDeviceGeneralInfoの書き込み
            If isModifiedDeviceGeneralSetting() Then
                ' A failure here records GET_OPTION but does not stop the sequence.
                If Not WriteDeviceGeneralSetting() Then
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                End If
            End If

            'カウンター閾値の書き込み
            If isModifiedAdminPermanentSetting() Then
                ' From this section on, a failed write sets LastError and returns False at once.
                If Not WriteAdminPermanentSetting() Then
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            'スキャン設定の書込
            If isModifiedScanSetting() Then
                If Not WriteScanSetting() Then
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            'Power設定の書込
            If isModifiedPowerSetting() Then
                '書き込み成功なら
                If Not WritePowerSetting() Then
                    ' Power is the one section here that reports GET_POWER.
                    Me.LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If
            End If

            'Fax設定の書込
            If isModifiedFaxSetting() Then
                '書き込み成功なら
                If Not WriteFaxSetting() Then
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            'CommonPaperHandlingSettingの書込み
            If isModifiedCommonPaperHandlingSetting() Then
                'CommonPaperHandlingSetting書込み成功なら

                If Not WriteCommonPaperHandlingSetting() Then
                    ' Like the general info section, this failure sets LastError and continues.
                    Me.LastError = ESDKLIBERROR.GET_COMMONPAPERHANDLING
                End If
            End If

            'WeeklyTimerSettingの書込み
            If isModifiedWeeklyTimerSetting() Then
                '書き込み成功なら

                If Not WriteWeeklyTimerSetting() Then
                    Me.LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    ' The sections after this one are not written once this returns.
                    Return False
                End If
            End If

            'WorkingDaySettingの書込み
            If isModifiedWorkingDaySetting() Then
                '書き込み成功なら

                If Not WriteWorkingDaySetting() Then
                    Me.LastError = ESDKLIBERROR.GET_WORKINGDAY
                    Return False
                End If
            End If

            'ReferLicenceSettingの書込み
            If isModifiedReferLicenceSetting() Then
                '書き込み成功なら

                If Not WriteDevicePermanentSetting_ReferLicence() Then
                    ' The referral licence setting is written through
                    ' WriteDevicePermanentSetting_ReferLicence and reports
                    ' SET_REFERLICENCESETTING.
                    Me.LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                    Return False
                End If
            End If

            'NetworkSettingの書き込み
            If isModifiedNetworkSetting() Then
                ' The network write comes after all of the permanent-setting sections above.
                If Not WriteNetworkSetting() Then
                    Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            ' True when the application key differs, or when the key is equal but the softkey list
            ' differs.
            If isModifiedPanelSetting() Then
                If Not WritePanelSetting() Then
                    Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            ' Three steps run in order: the app list is written, the app icons are deleted, and
            ' then icons are written. A failure at any step skips the steps after it.
            If isModifiedOpenapiAppList() Then
                If Not WriteOpenapiAppList() Then
                    Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                If Not DeleteOpenapiAppIcon_App() Then
                    Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                If Not WriteOpenapiAppIcon_App() Then
                    Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            ' The group list is written first. Only after that succeeds are the per-group icons
            ' handled.
            If isModifiedOpenapiAppGroupList() Then
                If Not WriteOpenapiAppGroupList() Then
                    Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                ' The groups are taken from m_targetDevice.DeviceData, not from m_AfterDeviceData.
                ' Each group either gets its icon written or deleted, according to
                ' IsIconRegistration. The first failure leaves the remaining groups untouched.
                For Each appGroup As AdminSetting.Permanent.Parameter.COpenapiAppGroup In Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                    If appGroup.IsIconRegistration Then
                        If Not WriteOpenapiAppIcon_Group(appGroup.Index) Then
                            Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                            Return False
                        End If
                    Else
                        If Not DeleteOpenapiAppIcon_Group(appGroup.Index) Then
                            Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                            Return False
                        End If
                    End If
                Next
            End If

            ' Written after the group list and its icons.
            If isModifiedGroupAffiliationAppList() Then
                If Not WriteGroupAffiliationAppList() Then
                    Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            ' The current top menu list is deleted before the new one is written. The write runs
            ' only if the delete succeeded.
            If isModifiedPanelTopMenuList() Then
                If (Not DeletePanelTopMenuList()) Then
                    ''↓このメソッド内でエラーならサポート機種限定なので削除していない可能性   
                    Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False

                Else
                    If Not WritePanelTopMenuList() Then
                        'この近辺で全て修正可能なので削除済みのはず                         
                        Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                        Return False
                    End If
                End If
            End If

            'Box設定の書込み
            If isModifiedBoxPermanentSetting() Then
                ' Box settings are written after all panel-related sections.
                If Not WriteBoxPermanentSetting() Then
                    Me.LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If
            End If

            'AndroidPanel設定の書込み
            If isModifiedAndroidPanel() Then
                ' The Android panel is the last section written.
                If Not WriteAndroidPanelPermanentSetting() Then
                    Me.LastError = ESDKLIBERROR.GET_ANDROIDPANEL
                    Return False
                End If
            End If

            ' Reached when no section returned False. LastError may still hold a code from a
            ' section that does not stop the sequence.
            Return True

        End Function

#Region "Modified関連の関数"

        'Adminの書込み関連
        Protected Function isModifiedAdminPermanentSetting() As Boolean
            ' Every isModified function reads the same section from m_BeforeDeviceData and
            ' m_AfterDeviceData and reports a change when Equals returns False. The result
            ' therefore depends on how each section type implements Equals.
            Dim beforeAdmin As AdminSetting.Permanent.CAdmin = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Dim afterAdmin As AdminSetting.Permanent.CAdmin = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Return Not (beforeAdmin.Equals(afterAdmin))
        End Function

        Protected Function isModifiedDeviceGeneralSetting() As Boolean
            ' Decides whether WriteDeviceGeneralSetting runs. That write is the first step of
            ' WriteAdminData.
            Dim beforeDeviceGeneral As AdminSetting.DetailInfo.CDeviceGeneralInfo = Me.m_BeforeDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim afterDeviceGeneral As AdminSetting.DetailInfo.CDeviceGeneralInfo = Me.m_AfterDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Return Not (beforeDeviceGeneral.Equals(afterDeviceGeneral))
        End Function

        'Fax設定の書込み関連
        Protected Function isModifiedFaxSetting() As Boolean
            ' Compares the permanent fax section.
            Dim beforeFaxSetting As AdminSetting.Permanent.CPermanentFax = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Dim afterFaxSetting As AdminSetting.Permanent.CPermanentFax = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Return Not (beforeFaxSetting.Equals(afterFaxSetting))
        End Function

        'Power設定の修正に関する関数
        Protected Function isModifiedPowerSetting() As Boolean
            ' Compares the permanent power section. A difference makes WriteAdminData call
            ' WritePowerSetting.
            Dim beforePowerSetting As AdminSetting.Permanent.CPower = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Power
            Dim afterPowerSetting As AdminSetting.Permanent.CPower = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Power
            Return Not (beforePowerSetting.Equals(afterPowerSetting))

        End Function

        Protected Function isModifiedScanSetting() As Boolean
            ' Compares the permanent scan section.
            Dim beforeScanSetting As AdminSetting.Permanent.CScan = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Dim afterScanSetting As AdminSetting.Permanent.CScan = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Return Not (beforeScanSetting.Equals(afterScanSetting))
        End Function

        Protected Function isModifiedWeeklyTimerSetting() As Boolean
            ' Compares the weekly timer section.
            Dim beforeWeeklyTimerSetting As AdminSetting.Permanent.CWeeklyTimer = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Dim afterWeeklyTimerSetting As AdminSetting.Permanent.CWeeklyTimer = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Return Not (beforeWeeklyTimerSetting.Equals(afterWeeklyTimerSetting))

        End Function

        Protected Function isModifiedWorkingDaySetting() As Boolean
            ' Compares the working day section.
            Dim beforeWorkingDaySetting As AdminSetting.Permanent.CWorkingDaySetting = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Dim afterWorkingDaySetting As AdminSetting.Permanent.CWorkingDaySetting = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Return Not (beforeWorkingDaySetting.Equals(afterWorkingDaySetting))

        End Function

        Protected Function isModifiedReferLicenceSetting() As Boolean
            ' Compares the referral licence section.
            Dim beforeReferLicenceSetting As AdminSetting.Permanent.CReferLicenceSetting = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            Dim afterReferLicenceSetting As AdminSetting.Permanent.CReferLicenceSetting = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            Return Not (beforeReferLicenceSetting.Equals(afterReferLicenceSetting))

        End Function


        'Physicalの書込み関連
        Protected Function isModifiedNetworkSetting() As Boolean
            ' The network setting sits directly under DeviceAdminSetting, not under
            ' PermanentSetting like the sections above.
            Dim beforeNetwork As AdminSetting.CDeviceNetworkSetting = Me.m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            Dim afterNetwork As AdminSetting.CDeviceNetworkSetting = Me.m_AfterDeviceData.DeviceAdminSetting.NetworkSetting
            Return Not (beforeNetwork.Equals(afterNetwork))

        End Function

        'Panelの書込み関連
        Protected Function isModifiedPanelSetting() As Boolean
            ' Only the application key and the softkey list count as panel changes. The app lists,
            ' group lists and top menu have their own checks below.
            Dim beforeApplicationKey As AdminSetting.Permanent.Parameter.CApplicationKey = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey
            Dim afterApplicationKey As AdminSetting.Permanent.Parameter.CApplicationKey = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey
            Dim PanelModifiedFlag As Boolean = Not (beforeApplicationKey.Equals(afterApplicationKey))
            'Softkey_list内に更新があればtrueが返る
            If Not PanelModifiedFlag Then
                ' The softkey lists are compared only when the application keys matched, since a
                ' key difference already decides the result.
                Dim beforesoftkeyList As AdminSetting.Permanent.Parameter.CSoftKeyCollection = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList
                Dim aftersoftkeyList As AdminSetting.Permanent.Parameter.CSoftKeyCollection = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList
                PanelModifiedFlag = Not beforesoftkeyList.Equals(aftersoftkeyList)
            End If
            Return PanelModifiedFlag

        End Function

        Protected Function isModifiedOpenapiAppList() As Boolean
            ' A difference triggers the list write and both icon steps in WriteAdminData.
            Dim beforeOpenapiAppList As AdminSetting.Permanent.COpenapiAppList = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList
            Dim afterOpenapiAppList As AdminSetting.Permanent.COpenapiAppList = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList
            Return Not (beforeOpenapiAppList.Equals(afterOpenapiAppList))
        End Function


        Protected Function isModifiedOpenapiAppGroupList() As Boolean
            ' A difference triggers the group list write and the icon handling for every group.
            Dim beforeOpenapiAppGroupList As AdminSetting.Permanent.COpenapiAppGroupList = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
            Dim afterOpenapiAppGroupList As AdminSetting.Permanent.COpenapiAppGroupList = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
            Return Not (beforeOpenapiAppGroupList.Equals(afterOpenapiAppGroupList))
        End Function

        Protected Function isModifiedGroupAffiliationAppList() As Boolean
            ' Compares the group affiliation app list under the panel section.
            Dim beforeGroupAffiliationAppList As AdminSetting.Permanent.CGroupAffiliationAppList = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
            Dim afterGroupAffiliationAppList As AdminSetting.Permanent.CGroupAffiliationAppList = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList
            Return Not (beforeGroupAffiliationAppList.Equals(afterGroupAffiliationAppList))
        End Function

        Protected Function isModifiedPanelTopMenuList() As Boolean
            Dim beforePanelTopmenuList As AdminSetting.Permanent.CPanelTopMenuList
            Dim afterPanelTopMenuList As AdminSetting.Permanent.CPanelTopMenuList
            ' A difference causes WriteAdminData to delete the device's top menu list and then
            ' write the new one.
            beforePanelTopmenuList = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList
            afterPanelTopMenuList = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList
            Return Not (beforePanelTopmenuList.Equals(afterPanelTopMenuList))
        End Function
#End Region

#End Region

#End Region

    End Class
End Namespace
