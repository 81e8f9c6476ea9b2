' Sends XML requests to the target device through m_Req and checks each reply with
' CMessageUtility.IsAck, to read per-user card or biometric login data, to write user auth
' settings, and to write network settings group by group. Every request carries m_AuthKey, and
' every write also carries m_LockKey. Each reply is stored in m_Response, and on a Nak m_Fault is
' filled and GetOpenApiError is called, so after a failed call callers can inspect the last reply
' and fault. WriteNetworkSetting is the entry point for network writes: it calls the per-kind
' writers in a fixed order and stops at the first one that fails.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Serialize
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Utility
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV71.ComSequence
   Partial Public MustInherit Class CSdkSequence

#Region "Property/Field"

      ''' <summary>
      ''' Raised only by RegistUserAuthSetting, once before each user is sent, with text such as the
      ''' resource message followed by "2/5" for the second of five users.
      ''' </summary>
      Public Event NowExcutingStatus As NowExcutingStatusEventHandler

#End Region

#Region "CSdk Generated Contents through ViewModel"

        ''' <summary>
        ''' Reads stored card or biometric login data for each user on the device and hands it to
        ''' that user's record. Returns True when the device does not support users or auth devices,
        ''' so callers treat that as nothing to do. A Nak reply or an exception for one user stops the
        ''' loop and returns False.
        ''' </summary>
        Public Function GetUserAuthData() As Boolean

            Dim PostData As String
            Dim TimeOutValue As Integer = 0
            Dim ProgressValue As Integer = 1000
            Dim RetryFlag As Boolean = False
            ' Despite its name, this holds the full path of one temporary .bin file per user, not
            ' a folder.
            Dim AttachmentFileFolder As String = ""
            Dim AuthData As String

            '未対応デバイスの場合True返却
            If Not isSupportUser() Then
                Return True
            End If

            If Not isSupportAuthDevice() Then
                Return True
            End If

            'Device情報取得
            Dim cardType As String
            cardType = getCardType()

            '適用可能なシーケンスのAuthDataがあれば取得
            Dim OK_APP_User As CUserInfo
            Dim authMethod As String

            AttachmentFileFolder = ""

            Try

                ' Walks the users already loaded into DeviceDataB02 by index; one request is sent
                ' per user that has stored login data.
                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1

                    '対象となるユーザー
                    OK_APP_User = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)

                    ' Reset for every user so that the previous user's method cannot carry over to
                    ' a user with no data.
                    authMethod = ""

                    ' Biometric data is checked first, so a user whose BiometricAuthData and
                    ' CardAuthData are both "Exist" is requested as BiometricAuth only. Calling
                    ' Equals on the literal means a Nothing field compares False instead of
                    ' throwing.
                    If "Exist".Equals(OK_APP_User.AuthUserSetting.BiometricAuthData) Then
                        authMethod = "BiometricAuth"
                    ElseIf "Exist".Equals(OK_APP_User.AuthUserSetting.CardAuthData) Then
                        authMethod = "CardAuth"
                    End If

                    ' Users with neither flag set to "Exist" get no request and do not affect the
                    ' result.
                    If Not authMethod.Equals("") Then

                        Try
                            '添付ファイルパスを作成
                            AttachmentFileFolder = String.Format(m_DataFolder & "\authtemp_{0}_{1}.bin", OK_APP_User.AuthUserSetting.AuthNo, m_rnd.Next())

                            If System.IO.File.Exists(AttachmentFileFolder) Then
                                System.IO.File.Delete(AttachmentFileFolder)
                            End If

                            PostData = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>", m_AuthKey, OK_APP_User.AuthUserSetting.AuthNo, authMethod)
                            myLogger.XmlLog("GetUserAuthData_In", PostData)

                            ' The same attachment path is later handed to SetAuthData, so the auth
                            ' data for this user is expected at that path once the reply is an
                            ' Ack.
                            AuthData = m_Req.Request("AppReqGetUserAuthData", TimeOutValue, ProgressValue, PostData, AttachmentFileFolder, RetryFlag)
                            myLogger.XmlLog("GetUserAuthData_Out", AuthData)

                            '※テンポラリで設定
                            m_Response = AuthData
                            myLogger.log(AttachmentFileFolder, "GetUserAuthData_AttachmentFile", "")

                            ' On Ack, the reply and the attachment file are passed to SetAuthData
                            ' together with this user's record, which is where the read data ends
                            ' up.
                            If CMessageUtility.IsAck(AuthData, m_MessageNamespace) Then
                                log("GetUserAuthData", True, OK_APP_User.AuthUserSetting.AuthNo)
                                CMessageUtility.SetAuthData(AuthData, m_MessageNamespace, AttachmentFileFolder, OK_APP_User)
                            Else
                                'Faultの取得
                                m_Fault = CMessageUtility.GetFault(AuthData, m_MessageNamespace)
                                'もしWebサービスでエラーならOpenApiエラーなので付加情報を取得する
                                GetOpenApiError()
                                log("GetUserAuthData", False)
                                Return False
                            End If

                        Catch ex As Exception
                            log("GetUserAuthData", False)        '履歴採取
                            Return False
                        Finally
                            ''認証データのファイルが作成されていたら、削除する
                            If System.IO.File.Exists(AttachmentFileFolder) Then
                                System.IO.File.Delete(AttachmentFileFolder)
                            End If
                        End Try

                    End If
                Next
                ' Reached when every user was skipped or succeeded. A Nak reply or an exception
                ' gives False.
                Return True
            Catch ex As Exception
                log("GetUserAuthData", False)        '履歴採取
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 　認証データ情報の取得(AuthType=0x02用)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetUserAuthDataForCardType2() As Boolean

            Dim PostData As String
            Dim TimeOutValue As Integer = 0
            Dim ProgressValue As Integer = 1000
            Dim RetryFlag As Boolean = False
            Dim AttachmentFileFolder As String = ""
            Dim AuthData As String

            '未対応デバイスの場合True返却
            If Not isSupportUser() Then
                Return True
            End If

            If Not isSupportAuthDevice() Then
                Return True
            End If

            'Device情報取得
            Dim cardType As String
            ' Unlike GetUserAuthData, the card type read here gates the loop: no user is requested
            ' unless it is non-empty.
            cardType = getCardType2()

            '適用可能なシーケンスのAuthDataがあれば取得
            Dim OK_APP_User As CUserInfo
            Dim authMethod As String

            AttachmentFileFolder = ""

            Try

                ' Same loop as GetUserAuthData, but only card users are fetched and the log tags
                ' stay "GetUserAuthData".
                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Authentication.UserCollection.Count - 1

                    '対象となるユーザー
                    OK_APP_User = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)

                    authMethod = ""

                    If "Exist".Equals(OK_APP_User.AuthUserSetting.BiometricAuthData) Then
                        authMethod = "BiometricAuth"
                    ElseIf "Exist".Equals(OK_APP_User.AuthUserSetting.CardAuthData) Then
                        authMethod = "CardAuth"
                    End If

                    ' Because biometric data wins the check above, a user with both biometric and
                    ' card data gets BiometricAuth and is skipped here. Only users whose sole
                    ' stored data is card data are requested.
                    If authMethod.Equals("CardAuth") AndAlso cardType.Length > 0 Then

                        Try
                            '添付ファイルパスを作成
                            AttachmentFileFolder = String.Format(m_DataFolder & "\authtemp_{0}_{1}.bin", OK_APP_User.AuthUserSetting.AuthNo, m_rnd.Next())

                            If System.IO.File.Exists(AttachmentFileFolder) Then
                                System.IO.File.Delete(AttachmentFileFolder)
                            End If

                            PostData = String.Format("<AppReqGetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AuthNo>{1}</AuthNo><DeviceAuthMethod>{2}</DeviceAuthMethod></AppReqGetUserAuthData>", m_AuthKey, OK_APP_User.AuthUserSetting.AuthNo, authMethod)
                            myLogger.XmlLog("GetUserAuthData_In", PostData)

                            ' The attachment path is passed to Request and then to SetAuthData on
                            ' Ack.
                            AuthData = m_Req.Request("AppReqGetUserAuthData", TimeOutValue, ProgressValue, PostData, AttachmentFileFolder, RetryFlag)
                            myLogger.XmlLog("GetUserAuthData_Out", AuthData)

                            '※テンポラリで設定
                            m_Response = AuthData
                            myLogger.log(AttachmentFileFolder, "GetUserAuthData_AttachmentFile", "")

                            ' On Ack, the card data from the reply and the attachment is stored
                            ' into this user's record.
                            If CMessageUtility.IsAck(AuthData, m_MessageNamespace) Then
                                log("GetUserAuthData", True, OK_APP_User.AuthUserSetting.AuthNo)
                                CMessageUtility.SetAuthData(AuthData, m_MessageNamespace, AttachmentFileFolder, OK_APP_User)
                            Else
                                'Faultの取得
                                m_Fault = CMessageUtility.GetFault(AuthData, m_MessageNamespace)
                                'もしWebサービスでエラーならOpenApiエラーなので付加情報を取得する
                                GetOpenApiError()
                                log("GetUserAuthData", False)
                                Return False
                            End If

                        Catch ex As Exception
                            ' Returning from here still runs the Finally, which removes the
                            ' temporary file.
                            log("GetUserAuthData", False)        '履歴採取
                            Return False
                        Finally
                            ''認証データのファイルが作成されていたら、削除する
                            If System.IO.File.Exists(AttachmentFileFolder) Then
                                System.IO.File.Delete(AttachmentFileFolder)
                            End If
                        End Try

                    End If
                Next
                ' Also reached when no user qualified, for example when every user has biometric
                ' data or none has card data.
                Return True
            Catch ex As Exception
                log("GetUserAuthData", False)        '履歴採取
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 　認証ユーザー情報の更新(重複時は更新)
        ''' </summary>
        ''' <param name="_UserInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthSettingForUpdate(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As CAuthMode) As Boolean

            Dim PostData As String
            Dim TimeOutValue As Integer = 0
            Dim ProgressValue As Integer = 1000
            Dim RetMessage As String
            ' These flags are fixed, so every request here goes out as Auto "false" and OverWrite
            ' "false"/"true" after ToString.ToLower, that is, Auto false and OverWrite true. Each
            ' user is updated in place rather than created.
            Dim isCreateOnly As Boolean = False
            Dim isOverWrite As Boolean = True
            Dim settingMessage As String
            Dim lCount As Integer = 0

            ' An unsupported device or an empty or Nothing collection counts as success and sends
            ' nothing.
            If Not isSupportUser() Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim user As CUserInfo

            Try

                For i As Integer = 0 To _UserInfoCollection.Count - 1

                    user = _UserInfoCollection.Item(i)

                    ' Only users marked Modified are sent; users with any other EditFlag are
                    ' skipped silently.
                    If user.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        ' The user part of the request is built from AuthUserSetting. The two
                        ' flags decide whether the user-auth-and-track data is included and
                        ' whether the password is sent for deletion under the given auth mode.
                        settingMessage = CMessageUtility.GetAuthUserSettingMessage(user.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack, IsDeletePassword(_AuthMode))

                        ' The lock key goes into every write, so the device lock must already be
                        ' held when this is called.
                        PostData = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", _
                                                     m_AuthKey, _
                                                     isCreateOnly.ToString.ToLower, _
                                                     isOverWrite.ToString.ToLower, _
                                                     m_LockKey, _
                                                     settingMessage)
                        myLogger.XmlLog("WriteUserAuthSettingForUpdate_In", PostData)

                        ' Requests are sent one user at a time, each waiting for its own reply
                        ' before the next user is built.
                        RetMessage = m_Req.Request("AppReqSetUserAuthSetting", TimeOutValue, ProgressValue, PostData)
                        myLogger.XmlLog("WriteUserAuthSettingForUpdate_Out", RetMessage)

                        m_Response = RetMessage

                        If CMessageUtility.IsAck(RetMessage, m_MessageNamespace) Then
                            lCount = lCount + 1
                            log("RegistUserAuthSetting", True, user.AuthUserSetting.UserName)
                        Else
                            ' Fault parsing is wrapped so that a reply that cannot be parsed still
                            ' ends in the logged False below, rather than in the outer Catch
                            ' without a log.
                            Try
                                'Faultの取得
                                m_Fault = CMessageUtility.GetFault(RetMessage, m_MessageNamespace)
                                'もしWebサービスでエラーならOpenApiエラーなので付加情報を取得する
                                GetOpenApiError()
                            Catch ex As Exception

                            End Try

                            ''ErrorDetailを取得できたなら、詳細なエラー内容を取得する
                            Dim msgErrorDetail As String = ""

                            If Not m_Fault Is Nothing Then
                                msgErrorDetail = m_Fault.detail.Result.ErrorDetails
                            End If

                            log("RegistUserAuthSetting", False, user.AuthUserSetting.UserName)        '履歴採取
                            ' The loop stops at the first Nak. Users earlier in the collection
                            ' have already been written and stay written on the device.
                            Return False
                        End If
                    End If
                Next

                Return True

            Catch ex As Exception
                ' Exceptions end the sequence with False and without a log entry.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 　認証ユーザー情報の設定
        ''' </summary>
        ''' <param name="_UserInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function RegistUserAuthSetting(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As CAuthMode) As Boolean

            Dim PostData As String
            Dim TimeOutValue As Integer = 0
            Dim ProgressValue As Integer = 1000
            Dim RetMessage As String
            Dim isCreateOnly As Boolean = False
            Dim isOverWrite As Boolean = True
            Dim settingMessage As String
            Dim lCount As Integer = 0

            If Not isSupportUser() Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim user As CUserInfo

            ' The progress text is built once. For three users the event receives the message
            ' followed by "1/3", "2/3" and "3/3".
            Dim CurrentMsg As String = CResourceUtility.GetResourceMessage("RegistUserAuthSettingMsg")
            Dim TotalMsg As String = "/" & _UserInfoCollection.Count

            Try

                For i As Integer = 0 To _UserInfoCollection.Count - 1

                    user = _UserInfoCollection.Item(i)
                    '採番申請する。
                    If Not isGoodId(user.AuthUserSetting.AuthNo) Then
                        '採番申請した。
                        isCreateOnly = True         '新規作成
                        isOverWrite = False        '登録済みデータの上書きしない
                        ' A user without a usable number is sent as a new entry with AuthNo "0",
                        ' Auto true and OverWrite false. The record passed in is changed in place
                        ' before the request goes out.
                        user.AuthUserSetting.AuthNo = "0"
                    Else
                        isCreateOnly = False        '更新作成
                        ' A user with a valid number is sent with Auto false and OverWrite true,
                        ' so the existing entry on the device is replaced.
                        isOverWrite = True        '登録済みデータの上書きする
                    End If

                    ' Raised before the request, so listeners see the user being sent, counted
                    ' from 1, even if that request then fails.
                    RaiseEvent NowExcutingStatus(CurrentMsg & CStr(i + 1) & TotalMsg)
                    settingMessage = CMessageUtility.GetAuthUserSettingMessage(user.AuthUserSetting, m_MessageNamespace, isSupportUserAuthAndTrack, IsDeletePassword(_AuthMode))

                    PostData = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", _
                                             m_AuthKey, _
                                             isCreateOnly.ToString.ToLower, _
                                             isOverWrite.ToString.ToLower, _
                                             m_LockKey, _
                                             settingMessage)
                    myLogger.XmlLog("RegistUserAuthSetting_In", PostData)

                    ' Each user waits for its own reply; a Nak stops the loop before later users
                    ' are sent.
                    RetMessage = m_Req.Request("AppReqSetUserAuthSetting", TimeOutValue, ProgressValue, PostData)
                    myLogger.XmlLog("RegistUserAuthSetting_Out", RetMessage)

                    m_Response = RetMessage

                    If CMessageUtility.IsAck(RetMessage, m_MessageNamespace) Then
                        lCount = lCount + 1

                        ' On Ack, the number from the reply replaces AuthNo in the caller's
                        ' collection. For a new user this turns "0" into the number returned by
                        ' the device.
                        _UserInfoCollection.Item(i).AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(RetMessage, m_MessageNamespace)
                        log("RegistUserAuthSetting", True, user.AuthUserSetting.UserName)
                    Else
                        ' Fault parsing is shielded so that a reply that cannot be parsed still
                        ' takes the logged failure path.
                        Try
                            'Faultの取得
                            m_Fault = CMessageUtility.GetFault(RetMessage, m_MessageNamespace)
                            'もしWebサービスでエラーならOpenApiエラーなので付加情報を取得する
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try

                        ''ErrorDetailを取得できたなら、詳細なエラー内容を取得する
                        Dim msgErrorDetail As String = ""

                        If Not m_Fault Is Nothing Then
                            msgErrorDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("RegistUserAuthSetting", False, user.AuthUserSetting.UserName)        '履歴採取
                        ' Users before this one keep the numbers they received, and their settings
                        ' remain on the device.
                        Return False
                    End If

                Next

                Return True

            Catch ex As Exception
                ' Exceptions end the sequence with False and without a log entry.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 　ネットワーク設定情報の書き込み
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function WriteNetworkSetting() As Boolean

            ' Each kind is written only when isModifiedNetworkSetting reports it changed, in the
            ' fixed order below. The first writer that fails returns False, so later kinds are not
            ' sent while earlier ones stay applied.
            If isModifiedNetworkSetting(ENetworkKind.Snmp) Then
                If Not WriteNetworkSnmpSetting() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.TcpipGeneral) Then
                If Not WriteNetworkTcpipGeneralSequence() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Lpr) Then
                If Not WriteNetworkLpr() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.RawPort) Then
                If Not WriteNetworkRawPort() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Ipp) Then
                If Not WriteNetworkIpp() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Ftpd) Then
                If Not WriteNetworkFtpd() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.FtpClient) Then
                If Not WriteNetworkFtpClient() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Http) Then
                If Not WriteNetworkHttp() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.MailSend) Then
                If Not WriteNetworkMailSend() Then
                    Return False
                End If
            End If

            ' Before mail receive settings are written, a public box may have to be created so
            ' that the compulsory box setting can refer to it.
            If isModifiedNetworkSetting(ENetworkKind.MailReceive) Then
                ' V4.8対応
                If (m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsEnable AndAlso
                    (m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber.Length = 0 And
                    m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName.Length > 0)) Then
                    'ボックス番号が未設定でボックス名が設定されている場合に、ボックスの生成を行う
                    Dim boxInfo = New CBoxInfo()
                    ' CreatePublicBox takes a list, so the single box built from the
                    ' compulsory-box fields is wrapped in one.
                    Dim boxInfoList As CUserBoxList = New CUserBoxList

                    boxInfo.ComInf.BoxName = CStr(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName)
                    boxInfo.IsGenFormatAutoCnv = CBool(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsGenFormatAutoCnv)
                    boxInfo.IsSmbEncryption = CBool(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsSmbEncryption)
                    boxInfo.Password = CStr(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.Password)
                    boxInfoList.Add(boxInfo)

                    '公共ボックスとして作成する
                    If Not CreatePublicBox(boxInfoList, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber) Then
                        ' On failure, LastError records the box-creation error and the mail
                        ' receive settings are not written.
                        LastError = ESDKLIBERROR.CREATE_BOX_PUBLIC
                        Return False
                    End If
                End If

                ' Runs whether or not a box was needed, and only after any box creation has
                ' succeeded.
                If Not WriteNetworkMailReceive() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Slp) Then
                If Not WriteNetworkSlp() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Ldap) Then
                If Not WriteNetworkLdap() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.OpenApi) Then
                If Not WriteNetworkOpenApi() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Filtering) Then
                If Not WriteNetworkFiltering() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Ntp) Then
                If Not WriteNetworkNtp() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.WindowsNetwork) Then
                If Not WriteNetworkWindowsNetwork() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.TcpSocket) Then
                If Not WriteNetworkTcpSocket() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Bonjour) Then
                If Not WriteNetworkBonjour() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.MailReceiveSmtp) Then
                If Not WriteNetworkMailReceiveSmtp() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.Smime) Then
                If Not WriteNetworkSmime() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.WebDav) Then
                If Not WriteNetworkWebDav() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.WebService) Then
                If Not WriteNetworkWebService() Then
                    Return False
                End If
            End If

            If isModifiedNetworkSetting(ENetworkKind.SingleSignOn) Then
                If Not WriteNetworkSingleSignOnService() Then
                    Return False
                End If
            End If

            ' Also returned when no kind was modified and nothing was sent.
            Return True

        End Function

        ''' <summary>
        ''' Bonjour設定の書き込み
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkBonjour() As Boolean

            Dim PostData As String
            Dim RetMessage As String
            Dim TimeOutValue As Integer = 0
            ' ProgressValue is 0 for the network writes here, while the user sequences above pass
            ' 1000.
            Dim ProgressValue As Integer = 0

            Try
                '申請メッセージ
                Dim SettingSubMsg As String
                ' The Bonjour part is built from the whole NetworkSetting object, and the writer
                ' picks the fields it needs.
                SettingSubMsg = CMessageUtility.GetDeviceNetworkSetting_Bonjour(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ' RequestItem tells the device which settings group this AppReqSetDeviceInfoDetail
                ' carries. The sub-message is inserted directly after LockKey.
                PostData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Bonjour</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, SettingSubMsg)
                myLogger.XmlLog("WriteNetworkBonjour_In", PostData)

                RetMessage = m_Req.Request("AppReqSetDeviceInfoDetail", TimeOutValue, ProgressValue, PostData)
                myLogger.XmlLog("WriteNetworkBonjour_Out", RetMessage)

                'MFPからのレスポンス
                m_Response = RetMessage

                '応答確認
                If CMessageUtility.IsAck(RetMessage, m_MessageNamespace) Then
                    log("WriteNetworkBonjour", True)  '履歴採取
                Else
                    ' A fault that cannot be parsed is ignored so that the method still logs and
                    ' returns False for the Nak.
                    Try
                        'Faultの取得
                        m_Fault = CMessageUtility.GetFault(RetMessage, m_MessageNamespace)
                        'もしWebサービスでエラーならOpenApiエラーなので付加情報を取得する
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    log("WriteNetworkBonjour", False)        '履歴採取
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions return False without a log entry, unlike a Nak.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' IP Filtering設定の書き込み
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkFiltering() As Boolean

            Dim PostData As String
            Dim RetMessage As String
            Dim TimeOutValue As Integer = 0
            Dim ProgressValue As Integer = 0

            Try

                ' The device is asked to check the filter rules only while packet filtering is
                ' enabled. A failed check returns False before anything is written.
                If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.IsPacketFilteringEnable Then
                    If Not ValidatePacketFilteringData() Then
                        Return False
                    End If
                End If

                '申請メッセージ
                Dim SettingSubMsg As String
                ' The filtering part is built from NetworkSetting after any check, so check
                ' results stored on IPFiltering are already in place.
                SettingSubMsg = CMessageUtility.GetDeviceNetworkSetting_Filtering(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ' Unlike Bonjour and FtpClient, the sub-message here is wrapped in a Filtering
                ' element inside the request.
                PostData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>Filtering</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Filtering>{2}</Filtering></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, SettingSubMsg)
                myLogger.XmlLog("WriteNetworkFiltering_In", PostData)

                RetMessage = m_Req.Request("AppReqSetDeviceInfoDetail", TimeOutValue, ProgressValue, PostData)
                myLogger.XmlLog("WriteNetworkFiltering_Out", RetMessage)

                'MFPからのレスポンス
                m_Response = RetMessage

                '応答確認
                If CMessageUtility.IsAck(RetMessage, m_MessageNamespace) Then
                    log("WriteNetworkFiltering", True)  '履歴採取
                Else
                    ' The Nak path logs and returns False even if fault parsing throws.
                    Try
                        'Faultの取得
                        m_Fault = CMessageUtility.GetFault(RetMessage, m_MessageNamespace)
                        'もしWebサービスでエラーならOpenApiエラーなので付加情報を取得する
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    log("WriteNetworkFiltering", False)        '履歴採取
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions return False without a log entry.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends the current packet filter rules to the device for checking without writing them,
        ''' so this needs the auth key but no lock key. It returns True only when the device accepts
        ''' the rules or reports no NG entries.
        ''' </summary>
        Public Function ValidatePacketFilteringData() As Boolean

            Dim PostData As String
            Dim RetMessage As String
            Dim TimeOutValue As Integer = 0
            Dim ProgressValue As Integer = 0

            Try
                Dim PacketFilteringDataStatus As String

                ' The rules are serialized from IPFiltering into the status text placed inside the
                ' PacketFiltering element.
                PacketFilteringDataStatus = CMessageUtility.GetPacketFilteringDataStatus(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering)

                PostData = String.Format("<AppReqCheckPacketFilter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><PacketFiltering>{1}</PacketFiltering></AppReqCheckPacketFilter>", m_AuthKey, PacketFilteringDataStatus)
                myLogger.XmlLog("GetPacketFilteringDataStatus_In", PostData)

                RetMessage = m_Req.Request("AppReqCheckPacketFilter", TimeOutValue, ProgressValue, PostData)
                myLogger.XmlLog("GetPacketFilteringDataStatus_Out", RetMessage)

                'MFPからのレスポンス
                m_Response = RetMessage

                '応答確認
                If CMessageUtility.IsAck(RetMessage, m_MessageNamespace) Then

                    'フィルタリング項目のチェック結果を格納
                    If CMessageUtility.GetPacketFilteringDataValidationResponse(RetMessage, m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering) Then

                        'フィルタリング設定不正の場合、NG項目をログに出力する
                        If m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.GetPacketFilteringTotalOKData.IndexList.Count <> 100 Then
                            Dim NgList As CPacketFilterDataCheck = m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting.IPFiltering.GetPacketFilteringTotalNGData

                            ' An NG list with no entries is accepted as a pass even though the OK
                            ' count was not 100.
                            If Not NgList.IndexList.Count > 0 Then
                                Return True
                            End If

                            For Each NgIndex As Integer In NgList.IndexList
                                ' Each NG index fills the {0} placeholder of the
                                ' "CheckPacketFilterError" message, so every failing rule gets its
                                ' own report line.
                                rptlog(String.Format(GetMessageResource("CheckPacketFilterError"), NgIndex), False)
                            Next

                            Return False

                        Else
                            'フィルタリング設定正常
                            log("CheckPacketFilterData", True)

                            ' This is the only path that logs a successful check.
                            Return True
                        End If
                    Else
                        'フィルタリング設定・チェックに何らかの不備があった場合はFalseを返却する
                        log("CheckPacketFilterData", False)        '履歴採取
                        Return False
                    End If
                Else
                    Try
                        'Faultの取得
                        m_Fault = CMessageUtility.GetFault(RetMessage, m_MessageNamespace)
                        'もしWebサービスでエラーならOpenApiエラーなので付加情報を取得する
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    ' A Nak from the check request is treated like a failed check, so
                    ' WriteNetworkFiltering sends nothing.
                    log("CheckPacketFilterData", False)        '履歴採取
                    Return False
                End If

            Catch ex As Exception
                ' Exceptions return False without a log entry.
                Return False
            End Try

        End Function

        ''' <summary>
        ''' FTP Client設定の書き込み
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkFtpClient() As Boolean

            Dim PostData As String
            Dim RetMessage As String
            Dim TimeOutValue As Integer = 0
            Dim ProgressValue As Integer = 0

            Try
                '申請メッセージ
                Dim SettingSubMsg As String
                ' The FTP client part is built from the whole NetworkSetting object.
                SettingSubMsg = CMessageUtility.GetDeviceNetworkSetting_FtpClient(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

                ' Like Bonjour, the sub-message is inserted directly after LockKey, with
                ' RequestItem set to FtpClient.
                PostData = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>FtpClient</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, SettingSubMsg)
                myLogger.XmlLog("WriteNetworkFtpClient_In", PostData)

                ' Sent once with no retry flag, unlike the auth data requests above.
                RetMessage = m_Req.Request("AppReqSetDeviceInfoDetail", TimeOutValue, ProgressValue, PostData)
                myLogger.XmlLog("WriteNetworkFtpClient_Out", RetMessage)

                'MFPからのレスポンス
                m_Response = RetMessage

                '応答確認
                If CMessageUtility.IsAck(RetMessage, m_MessageNamespace) Then
                    log("WriteNetworkFtpClient", True)  '履歴採取
                Else
                    ' The Nak path still logs and returns False when fault parsing throws.
                    Try
                        'Faultの取得
                        m_Fault = CMessageUtility.GetFault(RetMessage, m_MessageNamespace)
                        'もしWebサービスでエラーならOpenApiエラーなので付加情報を取得する
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try
                    log("WriteNetworkFtpClient", False)        '履歴採取
                    Return False
                End If

                ' True only after an Ack from the device.
                Return True

            Catch ex As Exception
                ' Exceptions return False without a log entry.
                Return False
            End Try

        End Function

#End Region

    End Class
End Namespace
