' Sends user-authentication data to a device as XML requests through the shared m_Req channel. It
' covers per-user settings, counters, device-wide authentication settings and per-user card or
' biometric data, and every request is tagged with NetworkType NW2. Nearly every method first
' checks isSupportUserVLAN and returns True without sending anything when it fails, so an
' unsupported device looks like success to callers. Each request embeds the class-held m_AuthKey
' and m_LockKey, which must be valid before any call. Each response is logged, stored in
' m_Response and tested with IsAck; a negative reply fills m_Fault and calls GetOpenApiError
' before returning False. The registration methods write the device-assigned AuthNo back into the
' collection, and WriteUserAuthDataVLAN later sends that AuthNo with each user's data.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.Common
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV71.ComSequence
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip.Compression.Streams
Imports DRADEVIO.bt.psa.v4.Common
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Utility
Imports DRADEVIO.bt.psa.v4.Common.CommonUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV2.Device.UserAuth


Namespace SdkLibV71.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "イベント"
#End Region

#Region "認証設定登録"

        ''' <summary>
        ''' Sends one AppReqSetUserAuthSetting per user whose EditFlag is Modified and stops at the
        ''' first rejected user. Users sent before that failure stay written on the device. A
        ''' Nothing or empty collection, or an unsupported device, returns True without any request.
        ''' </summary>
        Public Function WriteUserAuthSettingForUpdateVLAN(ByVal _UserInfoCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection, ByVal _AuthMode As DataObjectV71.Device.UserAuth.Parameter.CAuthMode) As Boolean

            Dim ReponseXml As String
            Dim RequestXml As String

            ' AppType and ResponceTimeOut are passed unchanged to m_Req.Request for every user in
            ' the loop.
            Dim AppType As Integer = 0
            Dim ResponceTimeOut As Integer = 1000
            ' Update always asks for Auto false and OverWrite true. ToString.ToLower turns True
            ' into "true", the lowercase form placed in the XML.
            Dim createDataAuto As Boolean = False
            Dim createDataOverWrite As Boolean = True

            ' An unsupported device is reported as success so the caller's sequence can carry on.
            If Not isSupportUserVLAN Then
                Return True
            End If

            ' OrElse short-circuits, so Count is never read on a Nothing collection.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim WwwAuth As DataObjectV71.Device.UserAuth.CUserInfo

            Dim count As Integer = 0

            Try

                For r = 0 To _UserInfoCollection.Count - 1
                    Dim sUserSettingXML As String

                    WwwAuth = _UserInfoCollection.Item(r)

                    ' Only Modified entries produce a request. Entries with any other flag match
                    ' no Case and are skipped silently.
                    Select Case WwwAuth.EditFlag

                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Builds the user-setting XML fragment from AuthUserSetting.
                            ' IsDeletePassword(_AuthMode) decides the last argument, so the auth
                            ' mode affects how the password part is written.
                            sUserSettingXML = CMessageUtility.GetAuthUserSettingMessageVLAN(WwwAuth.AuthUserSetting, Me.m_MessageNamespace, False, Me.IsDeletePassword(_AuthMode))

                            ' The fragment goes in verbatim as {4}, so it must already be
                            ' well-formed XML in the message namespace.
                            RequestXml = String.Format("<AppReqSetUserAuthSetting>" &
                                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                        "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" &
                                        "<LockKey>{3}</LockKey>" &
                                        "{4}" &
                                        "<NetworkType>{5}</NetworkType>" &
                                        "</AppReqSetUserAuthSetting>",
                                        Me.m_AuthKey, createDataAuto.ToString.ToLower, createDataOverWrite.ToString.ToLower, Me.m_LockKey, sUserSettingXML, "NW2")

                            myLogger.XmlLog("WriteUserAuthSettingForUpdateVLAN_In", RequestXml)
                            ReponseXml = m_Req.Request("AppReqSetUserAuthSetting", AppType, ResponceTimeOut, RequestXml)
                            myLogger.XmlLog("WriteUserAuthSettingForUpdateVLAN_Out", ReponseXml)
                            ' m_Response keeps only the latest reply, so after a failure it holds
                            ' the rejecting response for the caller to inspect.
                            m_Response = ReponseXml

                            If CMessageUtility.IsAck(ReponseXml, Me.m_MessageNamespace) Then
                                count = count + 1
                                'アプリケーションメッセージログ（成功）出力
                                log("RegistUserAuthSetting", True, New Object() {WwwAuth.AuthUserSetting.UserName})
                            Else
                                ' Fault parsing is wrapped so a reply that cannot be parsed does
                                ' not escape. If GetFault throws, m_Fault keeps whatever value it
                                ' had before.
                                Try
                                    m_Fault = CMessageUtility.GetFault(ReponseXml, Me.m_MessageNamespace)
                                    GetOpenApiError()

                                Catch ex As Exception
                                End Try

                                ' Guards the detail read, since m_Fault can be Nothing when
                                ' parsing failed or produced no fault.
                                If Not m_Fault Is Nothing Then

                                    Dim err As String = m_Fault.detail.Result.ErrorDetails
                                End If
                                'アプリケーションメッセージログ（失敗）出力
                                log("RegistUserAuthSetting", False, New Object() {WwwAuth.AuthUserSetting.UserName})

                                ' The first failure ends the whole method, so later Modified users
                                ' are not sent.
                                Return False
                            End If

                    End Select


                Next

                ' Reached only when every Modified user was acknowledged, or none were Modified.
                Return True


            Catch ex As Exception
                ' Any exception, for example from Request or a Nothing AuthUserSetting, becomes
                ' False here without a log entry.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends every user in the collection, whatever its EditFlag. Each user is created or
        ''' overwritten depending on whether its AuthNo passes isGoodId, and progress is raised per
        ''' user. On acknowledgement, the AuthNo returned by the device is stored back on the item.
        ''' </summary>
        Public Function RegistUserAuthSettingVLAN(ByVal _UserInfoCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection, ByVal _AuthMode As DataObjectV71.Device.UserAuth.Parameter.CAuthMode) As Boolean

            Dim ReponseXml As String
            Dim RequestXml As String

            Dim AppType As Integer = 0
            Dim ResponceTimeOut As Integer = 1000
            Dim createDataAuto As Boolean = False
            Dim createDataOverWrite As Boolean = True

            If Not isSupportUserVLAN() Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim WwwAuth As DataObjectV71.Device.UserAuth.CUserInfo

            Dim count As Integer = 0

            ' Progress text is the resource message, then the 1-based index, then "/" and the
            ' total. For example, with 3 users the second one shows the message followed by "2/3".
            Dim Str As String = CResourceUtility.GetResourceMessage("RegistUserAuthSettingMsg")
            Dim Str2 As String = "/" & _UserInfoCollection.Count

            Try

                For r = 0 To _UserInfoCollection.Count - 1
                    Dim sUserSettingXML As String

                    WwwAuth = _UserInfoCollection.Item(r)

                    ' Both flags are set on each pass so one user's choice never carries into the
                    ' next. A rejected id switches to Auto true, OverWrite false and resets AuthNo
                    ' to "0" before the fragment is built, so the fragment carries "0".
                    If Not isGoodId(WwwAuth.AuthUserSetting.AuthNo) Then
                        createDataAuto = True
                        createDataOverWrite = False
                        WwwAuth.AuthUserSetting.AuthNo = "0"
                    Else
                        createDataAuto = False
                        createDataOverWrite = True
                    End If

                    ' The event is raised before the request is sent, so listeners see which user
                    ' is being written.
                    RaiseEvent NowExcutingStatus(Str & (r + 1) & Str2)
                    ' Built after the AuthNo reset so a new entry's fragment contains "0" rather
                    ' than the invalid id.
                    sUserSettingXML = CMessageUtility.GetAuthUserSettingMessageVLAN(WwwAuth.AuthUserSetting, Me.m_MessageNamespace, False, Me.IsDeletePassword(_AuthMode))

                    RequestXml = String.Format("<AppReqSetUserAuthSetting>" &
                                "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" &
                                "<LockKey>{3}</LockKey>" &
                                "{4}" &
                                "<NetworkType>{5}</NetworkType>" &
                                "</AppReqSetUserAuthSetting>",
                                Me.m_AuthKey, createDataAuto.ToString.ToLower, createDataOverWrite.ToString.ToLower, Me.m_LockKey, sUserSettingXML, "NW2")

                    myLogger.XmlLog("RegistUserAuthSettingVLAN_In", RequestXml)
                    ReponseXml = m_Req.Request("AppReqSetUserAuthSetting", AppType, ResponceTimeOut, RequestXml)
                    myLogger.XmlLog("RegistUserAuthSettingVLAN_Out", ReponseXml)
                    m_Response = ReponseXml

                    If CMessageUtility.IsAck(ReponseXml, Me.m_MessageNamespace) Then
                        count = count + 1
                        ' Replaces the "0" of a new entry with the number the device assigned.
                        ' WriteUserAuthDataVLAN sends this value as AuthNo. The item is the same
                        ' object as WwwAuth.
                        _UserInfoCollection.Item(r).AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(ReponseXml, Me.m_MessageNamespace)
                        'アプリケーションメッセージログ（成功）出力
                        log("RegistUserAuthSetting", True, New Object() {WwwAuth.AuthUserSetting.UserName})
                    Else
                        Try
                            m_Fault = CMessageUtility.GetFault(ReponseXml, Me.m_MessageNamespace)
                            GetOpenApiError()

                        Catch ex As Exception
                        End Try

                        If Not m_Fault Is Nothing Then

                            Dim err As String = m_Fault.detail.Result.ErrorDetails
                        End If
                        'アプリケーションメッセージログ（失敗）出力
                        log("RegistUserAuthSetting", False, New Object() {WwwAuth.AuthUserSetting.UserName})

                        ' Stops at the first rejection. Earlier users keep their new AuthNo values
                        ' in the collection.
                        Return False
                    End If

                Next

                Return True


            Catch ex As Exception
                ' Exceptions end the method with False and no log entry.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 追加ユーザーの認証設定登録
        ''' </summary>
        Public Function WriteUserAuthSettingForAppendVLAN(ByVal _UserInfoCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection, ByVal _AuthMode As DataObjectV71.Device.UserAuth.Parameter.CAuthMode) As Boolean


            ' Appended users are always created: Auto true and OverWrite false for every request.
            Dim ReponseXml As String
            Dim RequestXml As String

            Dim AppType As Integer = 0
            Dim ResponceTimeOut As Integer = 1000
            ' Fixed for the whole loop because only new entries are sent.
            Dim createDataAuto As Boolean = True
            Dim createDataOverWrite As Boolean = False

            If Not isSupportUserVLAN Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim WwwAuth As DataObjectV71.Device.UserAuth.CUserInfo

            Dim count As Integer = 0

            Try

                For r = 0 To _UserInfoCollection.Count - 1
                    Dim sUserSettingXML As String

                    WwwAuth = _UserInfoCollection.Item(r)

                    ' Only Appended entries produce a request. Other flags are skipped.
                    Select Case WwwAuth.EditFlag

                        Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' AuthNo is forced to "0" before the fragment is built, so any number
                            ' the object already carried is not sent.
                            WwwAuth.AuthUserSetting.AuthNo = "0"

                            sUserSettingXML = CMessageUtility.GetAuthUserSettingMessageVLAN(WwwAuth.AuthUserSetting, Me.m_MessageNamespace, False, Me.IsDeletePassword(_AuthMode))

                            RequestXml = String.Format("<AppReqSetUserAuthSetting>" &
                                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                        "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" &
                                        "<LockKey>{3}</LockKey>" &
                                        "{4}" &
                                        "<NetworkType>{5}</NetworkType>" &
                                        "</AppReqSetUserAuthSetting>",
                                        Me.m_AuthKey, createDataAuto.ToString.ToLower, createDataOverWrite.ToString.ToLower, Me.m_LockKey, sUserSettingXML, "NW2")

                            myLogger.XmlLog("WriteUserAuthSettingForAppendVLAN_In", RequestXml)
                            ReponseXml = m_Req.Request("AppReqSetUserAuthSetting", AppType, ResponceTimeOut, RequestXml)
                            myLogger.XmlLog("WriteUserAuthSettingForAppendVLAN_Out", ReponseXml)
                            m_Response = ReponseXml

                            If CMessageUtility.IsAck(ReponseXml, Me.m_MessageNamespace) Then
                                ' Stores the AuthNo returned in the acknowledgement, replacing "0"
                                ' on the collection item.
                                WwwAuth.AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(ReponseXml, Me.m_MessageNamespace)
                                count = count + 1
                                'アプリケーションメッセージログ（成功）出力
                                log("RegistUserAuthSetting", True, New Object() {WwwAuth.AuthUserSetting.UserName})
                            Else
                                Try
                                    m_Fault = CMessageUtility.GetFault(ReponseXml, Me.m_MessageNamespace)
                                    GetOpenApiError()

                                Catch ex As Exception
                                End Try

                                If Not m_Fault Is Nothing Then

                                    Dim err As String = m_Fault.detail.Result.ErrorDetails
                                End If
                                'アプリケーションメッセージログ（失敗）出力
                                log("RegistUserAuthSetting", False, New Object() {WwwAuth.AuthUserSetting.UserName})

                                ' The first failed append returns False. Earlier appended users
                                ' keep their device-assigned AuthNo.
                                Return False
                            End If

                    End Select


                Next

                Return True

            Catch ex As Exception
                ' Among the three setting writers, only this one logs an exception before
                ' returning False.
                log("RegistUserAuthSettingVLAN", False, New Object() {"Exception"})
                Return False
            End Try

        End Function

#End Region

#Region "認証カウンタ書込"

        ''' <summary>
        ''' ユーザー認証管理情報をデバイスより全件削除する
        ''' </summary>
        Public Function DeleteUserAllVLAN(Optional ByVal IsBoxDelete As Boolean = False) As Boolean
            ' Sends one AppReqDeleteUserAuthSetting with AllItem true, removing every user entry
            ' in one request.
            Dim ResponseXml As String
            Dim RequestXml As String
            Dim AppType As Integer = 0
            Dim ResponceTimeOut As Integer = 1000

            ' Unsupported devices report success without sending a delete.
            If Not isSupportUserVLAN() Then
                Return True
            End If

            Try

                ' The two branches differ only in the BoxOperation value: "Delete" when
                ' IsBoxDelete is True, "Public" otherwise (the default).
                If IsBoxDelete Then
                    RequestXml = String.Format(("<AppReqDeleteUserAuthSetting>" &
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                            "<LockKey>{1}</LockKey>" &
                            "<AllItem>true</AllItem>" &
                            "<BoxOperation>{2}</BoxOperation>" &
                            "<NetworkType>{3}</NetworkType>" &
                            "</AppReqDeleteUserAuthSetting>"), Me.m_AuthKey, Me.m_LockKey, "Delete", "NW2")
                Else
                    RequestXml = String.Format(("<AppReqDeleteUserAuthSetting>" &
                            "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                            "<LockKey>{1}</LockKey>" &
                            "<AllItem>true</AllItem>" &
                            "<BoxOperation>{2}</BoxOperation>" &
                            "<NetworkType>{3}</NetworkType>" &
                            "</AppReqDeleteUserAuthSetting>"), Me.m_AuthKey, Me.m_LockKey, "Public", "NW2")

                End If

                myLogger.XmlLog("DeleteUserAllVLAN_In", RequestXml)
                ResponseXml = m_Req.Request("AppReqDeleteUserAuthSetting", AppType, ResponceTimeOut, RequestXml)
                myLogger.XmlLog("DeleteUserAllVLAN_Out", ResponseXml)
                Me.m_Response = ResponseXml

                ' A single acknowledgement covers the whole deletion. There is no per-user result.
                If CMessageUtility.IsAck(ResponseXml, Me.m_MessageNamespace) Then
                    'アプリケーションメッセージログ（成功）出力
                    log("DeleteUserAll", True, New Object() {})
                Else
                    ' Here GetFault is not in its own Try, so a parse failure reaches the outer
                    ' Catch and still returns False, but without the failure log.
                    m_Fault = CMessageUtility.GetFault(m_Response, Me.m_MessageNamespace)
                    GetOpenApiError()

                    'アプリケーションメッセージログ（失敗）出力
                    log("DeleteUserAll", False, New Object() {})
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 認証カウンタ書込
        ''' </summary>
        Public Function SetUserCounterVLAN(ByVal _UserInfoCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection) As Boolean

            ' Writes each user's counters with one AppReqSetAuthCounter per user, built from
            ' GetUserCounter, and stops at the first rejection.
            Dim ReponseXml As String
            Dim RequestXml As String

            Dim AppType As Integer = 0
            Dim ResponceTimeOut As Integer = 1000

            ' Unlike the setting writers, there is no Nothing or empty check. An empty collection
            ' skips the loop and returns True.
            If Not isSupportUserVLAN() Then
                Return True
            End If

            Try

                ' A Nothing collection throws on Count inside the Try, which logs "Exception" and
                ' returns False.
                For r = 0 To _UserInfoCollection.Count - 1
                    Dim m_WwwAuth As DataObjectV71.Device.UserAuth.CUserInfo = _UserInfoCollection.Item(r)

                    ' The counter XML fragment is inserted verbatim as {2} between LockKey and
                    ' NetworkType.
                    Dim CounterXml As String = CMessageUtility.GetUserCounter(_UserInfoCollection.Item(r))

                    ' Every counter request carries fixed BackUp and BackUpPassword elements
                    ' alongside the usual keys.
                    RequestXml = String.Format(("<AppReqSetAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                            "<BackUp>true</BackUp><BackUpPassword>MYSKIMGS</BackUpPassword><LockKey>{1}</LockKey>{2}" &
                                            "<NetworkType>{3}</NetworkType>" &
                                            "</AppReqSetAuthCounter>"), Me.m_AuthKey, Me.m_LockKey, CounterXml, "NW2")

                    myLogger.XmlLog("SetUserCounterVLAN_In", RequestXml)
                    ReponseXml = m_Req.Request("AppReqSetAuthCounter", AppType, ResponceTimeOut, RequestXml)
                    myLogger.XmlLog("SetUserCounterVLAN_Out", ReponseXml)
                    Me.m_Response = ReponseXml

                    If CMessageUtility.IsAck(ReponseXml, Me.m_MessageNamespace) Then
                        'アプリケーションメッセージログ（成功）出力
                        log("SetUserCounter", True, New Object() {m_WwwAuth.AuthUserSetting.UserName})
                    Else
                        m_Fault = CMessageUtility.GetFault(m_Response, Me.m_MessageNamespace)
                        GetOpenApiError()

                        'アプリケーションメッセージログ（失敗）出力
                        log("SetUserCounter", False, New Object() {m_WwwAuth.AuthUserSetting.UserName})
                        ' The first rejected counter returns False. Counters already written stay
                        ' on the device.
                        Return False
                    End If

                    ' Clears the per-user reference. It is reassigned at the top of the next pass
                    ' anyway.
                    m_WwwAuth = Nothing
                Next

                Return True

            Catch ex As Exception
                log("SetUserCounter", False, New Object() {"Exception"})

                Return False
            End Try

        End Function

#End Region

#Region "認証設定"


        ''' <summary>
        ''' Sends the device-wide authentication settings from DeviceDataVLAN in one
        ''' AppReqSetDevicePermanentSetting. This method has no support check and runs on every
        ''' call.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_AuthenticationVLAN() As Boolean

            Dim ResponseXml As String
            Dim RequestXml As String
            Dim AppType As Integer = 0
            ' A timeout of 0 is passed here, where the other requests in this class pass 1000.
            Dim ResponceTimeOut As Integer = 0

            Try

                ' The IP-filter flag comes from DeviceData's support functions, while the settings
                ' themselves come from DeviceDataVLAN. A Nothing anywhere in either chain throws
                ' and returns False.
                Dim IsResetIPFilter As Boolean = m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting
                Dim messageAuthSetting As String = CMessageUtility.GetAuthSettingMessage(Me.m_targetDevice.DeviceDataVLAN.Authentication.AuthSetting, Me.m_MessageNamespace, IsResetIPFilter)

                RequestXml = String.Format(("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                                        "<LockKey>{1}</LockKey>" &
                                        "<RequestItem>Authentication</RequestItem>" &
                                        "{2}" &
                                        "</AppReqSetDevicePermanentSetting>"), Me.m_AuthKey, Me.m_LockKey, messageAuthSetting)

                Dim device As DataObjectV71.CDevice = m_targetDevice

                Dim ServerSettingList = device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.ServerSetting
                ' When the fragment contains an empty ReusableTimeV2 element (IndexOf above 1; -1
                ' means absent), delTag strips the ActiveDirectoryTicket element from the request.
                If messageAuthSetting.IndexOf("<ReusableTimeV2 />") > 1 Then
                    RequestXml = delTag(RequestXml, "<ActiveDirectoryTicket>")
                End If

                ' NetworkType is added by text replacement just before each closing AuthSetting
                ' tag. A fragment without that tag gets no NetworkType.
                RequestXml = RequestXml.Replace("</AuthSetting>", "<NetworkType>NW2</NetworkType></AuthSetting>")

                myLogger.XmlLog("WriteDevicePermanentSetting_AuthenticationVLAN_In", RequestXml)
                ResponseXml = m_Req.Request("AppReqSetDevicePermanentSetting", AppType, ResponceTimeOut, RequestXml)
                myLogger.XmlLog("WriteDevicePermanentSetting_AuthenticationVLAN_Out", ResponseXml)
                Me.m_Response = ResponseXml

                If CMessageUtility.IsAck(ResponseXml, Me.m_MessageNamespace) Then
                    'アプリケーションメッセージログ（成功）出力
                    log("SetAuthPermanentSetting", True, New Object() {})
                Else
                    ' As in the delete request, fault parsing is unguarded, so a parse error falls
                    ' to the outer Catch.
                    m_Fault = CMessageUtility.GetFault(m_Response, Me.m_MessageNamespace)
                    GetOpenApiError()

                    'アプリケーションメッセージログ（失敗）出力
                    log("SetAuthPermanentSetting", False, New Object() {})
                    Return False
                End If


                Return True

            Catch ex As Exception

                Return False
            End Try

        End Function

#End Region

#Region "認証データ書込"
        ''' <summary>
        ''' Uploads each user's card or biometric data as a temporary file attached to
        ''' AppReqSetUserAuthData. The data type, size and card name are chosen per user from the
        ''' device setting and the user's own data type. With isRestore set, failures are logged and
        ''' skipped instead of ending the run.
        ''' </summary>
        Public Function WriteUserAuthDataVLAN(ByVal _UserInfoCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection, Optional ByVal isRestore As Boolean = False) As Boolean

            If Not isSupportUserVLAN() Then
                Return True
            End If

            ' Both user VLAN support and auth-device VLAN support are required. Either one missing
            ' returns True with nothing sent.
            If Not isSupportAuthDeviceVLAN() Then
                Return True
            End If

            ''認証機能種類を取得する
            Dim AuthDType As DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            ' This first value is overwritten for each user inside the loop, where
            ' ConvertAuthDataType combines it with the user's data type.
            AuthDType = GetAuthDataTypeVLAN()

            Dim ResponseXml As String
            Dim RequestXml As String
            Dim sAttachDataPath As String

            Dim AppType As Integer = 0
            Dim ResponceTimeOut As Integer = 1000

            Dim WwwAuth As DataObjectV71.Device.UserAuth.CUserInfo

            Dim sAuthType As String
            Dim attachFlg As Boolean = False

            ' AuthDataSize is not reset between users. A branch that does not assign it, or
            ' Multiple with no data, reuses the previous user's size, which starts at 0.
            Dim AuthDataSize As Integer
            Dim BioAuthDeviceType As String = ""

            Dim count As Integer = 0

            Dim Str As String = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
            ' Read before the Try, so a Nothing collection throws straight to the caller instead
            ' of returning False.
            Dim Str2 As String = "/" & _UserInfoCollection.Count

            ' Default sent in the BiometricAuthDeviceType element. Only the Biometric branch
            ' changes it, and the new value then persists for later users.
            Dim cardType As String = "Au102"

            Try

                For r = 0 To _UserInfoCollection.Count - 1
                    WwwAuth = _UserInfoCollection.Item(r)
                    sAuthType = ""

                    'サーバーから取得したドライバーVLAN設定の認証機能で登録するデータ種類を変換する
                    AuthDType = ConvertAuthDataType(GetAuthDataTypeVLAN(), WwwAuth.UserAuthData.AuthDataType)

                    ' Each case sets DeviceAuthMethod (sAuthType), the card name and AuthDataSize.
                    ' Data is later padded to AuthDataSize * 2 characters. For Felica, size 16
                    ' pads "1234" with 28 F characters to length 32.
                    Select Case AuthDType

                        Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            sAuthType = "BiometricAuth"
                            BioAuthDeviceType = ""
                            ' BioAuthDeviceType is left empty, so the CardType element is empty
                            ' and is removed before sending.
                            cardType = GetBioAuthTypeVLAN(AuthDataSize)

                        Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            sAuthType = "CardAuth"
                            BioAuthDeviceType = "Felica"
                            AuthDataSize = 16

                        Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            sAuthType = "CardAuth"
                            BioAuthDeviceType = "Mifare"
                            AuthDataSize = 16

                        Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            sAuthType = "CardAuth"
                            BioAuthDeviceType = "Hid"
                            AuthDataSize = 16

                        Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral

                            sAuthType = "CardAuth"
                            BioAuthDeviceType = "FcfGeneral"
                            ' FcfGeneral, FcfCampus and Ssfc use 272. The other fixed card types
                            ' use 16, which gives 544 and 32 padded characters respectively.
                            AuthDataSize = 272

                        Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            sAuthType = "CardAuth"
                            BioAuthDeviceType = "FcfCampus"
                            AuthDataSize = 272

                        Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            sAuthType = "CardAuth"
                            BioAuthDeviceType = "Ssfc"
                            AuthDataSize = 272

                        Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            sAuthType = "CardAuth"
                            BioAuthDeviceType = "LegicPid"
                            AuthDataSize = 16

                        Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid

                            sAuthType = "CardAuth"
                            BioAuthDeviceType = "MifarePid"
                            AuthDataSize = 16

                        Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            sAuthType = "CardAuth"
                            BioAuthDeviceType = "HidIClass"
                            AuthDataSize = 16
                        Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            sAuthType = "CardAuth"
                            BioAuthDeviceType = "FelicaPrivate"
                            AuthDataSize = 16
                        Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            sAuthType = "CardAuth"
                            BioAuthDeviceType = "Multiple"
                            ' Size is half the string length, so the padding adds nothing. For
                            ' example, 40 characters gives size 20 and a padded length of 40.
                            If Not WwwAuth.UserAuthData.AuthData Is Nothing Then
                                'デバイスの仕様値*2にするためのもの
                                AuthDataSize = WwwAuth.UserAuthData.AuthData.Length() \ 2
                            End If
                        Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                            sAuthType = "CardAuth"
                            BioAuthDeviceType = "Android"
                            AuthDataSize = 16
                        Case DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            sAuthType = "CardAuth"
                            ' The card name comes from the device's own card-auth setting rather
                            ' than from the user data.
                            BioAuthDeviceType = m_targetDevice.DeviceDataB02VLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType

                            If Not WwwAuth.UserAuthData.AuthData Is Nothing Then
                                'デバイスの仕様値*2にするためのもの
                                AuthDataSize = WwwAuth.UserAuthData.AuthData.Length() \ 2
                            End If
                        ' Unknown types leave sAuthType empty. Such users are sent only through
                        ' the AuthData/AuthData2 clauses of the next condition.
                        Case Else

                    End Select


                    ' A request is sent when a known type has AuthData, when AuthData is non-empty
                    ' and AuthData2 exists, or when AuthData2 is non-empty. Any other user is
                    ' skipped without a request or a log entry.
                    If (Not sAuthType.Equals("") AndAlso Not WwwAuth.UserAuthData.AuthData Is Nothing) OrElse ((Not WwwAuth.UserAuthData.AuthData Is Nothing AndAlso WwwAuth.UserAuthData.AuthData.Length > 0 AndAlso Not WwwAuth.UserAuthData.AuthData2 Is Nothing) OrElse (Not WwwAuth.UserAuthData.AuthData2 Is Nothing AndAlso WwwAuth.UserAuthData.AuthData2.Length > 0)) Then

                        RaiseEvent NowExcutingStatus(Str & (r + 1) & Str2)
                        ' The name combines AuthNo with a random number to avoid clashes in
                        ' m_DataFolder. For example, AuthNo 12 with random 345 yields
                        ' authtemp_12345.bin.
                        sAttachDataPath = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", WwwAuth.AuthUserSetting.AuthNo, m_rnd.Next())

                        ' AuthDataArea selects the field: "FirstArea" uses AuthData, "SecondArea"
                        ' uses AuthData2. Any other value writes no file, yet the request is still
                        ' sent with attachFlg set. A Nothing area throws to the outer Catch.
                        If WwwAuth.UserAuthData.AuthDataArea.Equals("FirstArea") Then
                            ' PadRight never truncates, so data longer than AuthDataSize * 2 is
                            ' passed through at full length. The padded string is stored back on
                            ' the user object.
                            WwwAuth.UserAuthData.AuthData = WwwAuth.UserAuthData.AuthData.PadRight(AuthDataSize * 2, "F")

                            ' ExtraCardType_117 data goes through its own file builder, while all
                            ' other cards share MakeAttachDataFile.
                            If WwwAuth.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                                CMessageUtility.MakeAttachDataFileExtraCardType_117(sAttachDataPath, WwwAuth.UserAuthData.AuthData, AuthDataSize)
                            Else
                                CMessageUtility.MakeAttachDataFile(sAttachDataPath, WwwAuth.UserAuthData.AuthData, AuthDataSize)

                            End If

                        Else
                            If WwwAuth.UserAuthData.AuthDataArea.Equals("SecondArea") Then
                                WwwAuth.UserAuthData.AuthData2 = WwwAuth.UserAuthData.AuthData2.PadRight(AuthDataSize * 2, "F")

                                If WwwAuth.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                                    CMessageUtility.MakeAttachDataFileExtraCardType_117(sAttachDataPath, WwwAuth.UserAuthData.AuthData2, AuthDataSize)
                                Else
                                    CMessageUtility.MakeAttachDataFile(sAttachDataPath, WwwAuth.UserAuthData.AuthData2, AuthDataSize)
                                End If

                            End If
                        End If

                        ' Multiple is sent to the device under the name ExtraCardType_143.
                        If BioAuthDeviceType = "Multiple" Then
                            BioAuthDeviceType = "ExtraCardType_143"
                        End If

                        ' BioAuthDeviceType fills the CardType element {4}, and cardType fills
                        ' BiometricAuthDeviceType {5}.
                        RequestXml = String.Format(("<AppReqSetUserAuthData>" &
                        "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" &
                        "<LockKey>{1}</LockKey>" &
                        "<AuthNo>{2}</AuthNo>" &
                        "<DeviceAuthMethod>{3}</DeviceAuthMethod>" &
                        "<CardType>{4}</CardType>" &
                        "<BiometricAuthDeviceType>{5}</BiometricAuthDeviceType>" &
                        "<AuthDataArea>{6}</AuthDataArea>" &
                        "<AuthDataSize>{7}</AuthDataSize>" &
                        "<NetworkType>{8}</NetworkType>" &
                        "</AppReqSetUserAuthData>"), Me.m_AuthKey, Me.m_LockKey, WwwAuth.AuthUserSetting.AuthNo, sAuthType, BioAuthDeviceType, cardType, WwwAuth.UserAuthData.AuthDataArea, AuthDataSize, "NW2")

                        ' Biometric users carry an empty BioAuthDeviceType, so their empty
                        ' CardType element is dropped entirely.
                        If AuthDType = DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                            RequestXml = RequestXml.Replace("<CardType></CardType>", "")
                        End If

                        ' Tells Request to send the file at sAttachDataPath with the message.
                        attachFlg = True

                        myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollectionVLAN_In", RequestXml)
                        ResponseXml = m_Req.Request("AppReqSetUserAuthData", AppType, ResponceTimeOut, RequestXml, sAttachDataPath, attachFlg)
                        myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollectionVLAN_Out", ResponseXml)
                        Me.m_Response = ResponseXml
                        myLogger.log(sAttachDataPath, "WriteUserAuthData_with_UserInfoCollectionVLAN_AttachmentFile", "")

                        ' The temporary file is removed whatever the reply was, and any deletion
                        ' error is ignored so it cannot change the result.
                        Try
                            If System.IO.File.Exists(sAttachDataPath) Then
                                System.IO.File.Delete(sAttachDataPath)
                            End If
                        Catch ex As Exception

                        End Try

                        If CMessageUtility.IsAck(ResponseXml, Me.m_MessageNamespace) Then
                            count = count + 1
                            'アプリケーションメッセージログ（成功）出力
                            log("SetUserAuthData", True, New Object() {_UserInfoCollection.Item(r).AuthUserSetting.UserName})
                        Else
                            Try
                                m_Fault = CMessageUtility.GetFault(ResponseXml, Me.m_MessageNamespace)
                                GetOpenApiError()

                            Catch ex As Exception
                            End Try

                            If Not m_Fault Is Nothing Then

                                Dim err As String = m_Fault.detail.Result.ErrorDetails
                            End If
                            'アプリケーションメッセージログ（失敗）出力
                            log("SetUserAuthData", False, New Object() {_UserInfoCollection.Item(r).AuthUserSetting.UserName})

                            ' Outside a restore, the first failure returns False. During a
                            ' restore, the failure is counted and the loop moves on to the next
                            ' user.
                            If Not isRestore Then
                                Return False
                            Else
                                count = count + 1
                            End If
                        End If

                    End If


                Next
                ' Reached after every user was acknowledged, skipped, or (when restoring) failed.
                Return True

            Catch ex As Exception
                log("SetUserAuthDataVLAN", False, New Object() {"Exception"})
                ' Cleans up the file of the user being processed when an exception hit. If no path
                ' was built yet, File.Exists(Nothing) returns False and nothing is deleted.
                Try
                    If System.IO.File.Exists(sAttachDataPath) Then
                        System.IO.File.Delete(sAttachDataPath)
                    End If
                Catch
                End Try
                Return False
            Finally
                ' Runs on every exit path, including the early returns inside the loop.
                WwwAuth = Nothing
            End Try
        End Function
#End Region

    End Class
End Namespace
