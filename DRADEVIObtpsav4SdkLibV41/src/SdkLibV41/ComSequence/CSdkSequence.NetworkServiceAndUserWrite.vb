' Writes settings from this SDK sequence to a device through XML requests: the WebDav network
' setting, added users, the shared (public) user, a user list sent as a CSV package, and per-user
' card or biometric authentication data sent as binary attachments. Each method builds a request
' body that carries m_AuthKey and m_LockKey, logs it with those keys masked, sends it with
' m_Req.Request, logs the reply and stores it in m_Response. It then checks the reply with IsAck.
' A rejected reply is parsed into m_Fault and passed to GetOpenApiError before the method logs the
' failure and returns False. Exceptions are logged and turned into False, and capability checks
' that fail return True without sending anything.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Errorhandling
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports System.Security.Cryptography
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.NetworkSetting
Imports DRADEVIO.bt.psa.v4.Enum
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Alert
Imports System.IO.Compression

Namespace SdkLibV41.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Fields"

#End Region

#Region "Methods"

    ''' <summary>
    ''' ログ出力用にAuthKeyとLockKeyを伏せる
    ''' </summary>
    Private Shared Function MaskKeysForLog(ByVal message As String) As String
        ' Nothing or an empty message is returned unchanged, so Regex.Replace is never given a
        ' null input.
        If String.IsNullOrEmpty(message) Then
            Return message
        End If
        ' The backreference \1 makes the closing tag match the opening one, and [^<]* matches only
        ' plain text with no nested tags. For example, "<AuthKey>abc</AuthKey>" becomes
        ' "<AuthKey>********</AuthKey>". An empty element such as "<LockKey></LockKey>" is also
        ' masked, because * allows zero characters.
        Return Regex.Replace(message, "<(AuthKey|LockKey)>[^<]*</\1>", "<$1>********</$1>")
    End Function

    ''' <summary>
    ''' WebDav
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteNetworkWebDav() As Boolean
        ' These two counters are passed as the two numeric arguments of m_Req.Request. Here both
        ' are 0, while the other requests in this class pass 1000 as the second one.
        Dim startCount As Integer = 0
        Dim execCount As Integer = 0
        Try

            Dim msgNetwork As String
            ' The WebDav fragment is built from the target device's network setting and is placed
            ' inside the envelope as {2}.
            msgNetwork = CMessageUtility.GetDeviceNetworkSetting_WebDav(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            Dim sendMessage As String
            sendMessage = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WebDav</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                        m_AuthKey, m_LockKey, msgNetwork)
            ' Only the log gets the masked copy; the unmasked sendMessage is what goes to the
            ' device.
            myLogger.XmlLog("WriteNetworkWebDav_In", MaskKeysForLog(sendMessage))

            Dim rtnMsg As String
            rtnMsg = m_Req.Request("AppReqSetDeviceInfoDetail", startCount, execCount, sendMessage)

            myLogger.XmlLog("WriteNetworkWebDav_Out", rtnMsg)
            ' The raw reply is kept in m_Response whether or not it is an acknowledgement, so
            ' callers can inspect it after a failure.
            m_Response = rtnMsg

            If CMessageUtility.IsAck(rtnMsg, m_MessageNamespace) Then
                log("WriteNetworkWindowsNetwork", True)
            Else

                ' Fault parsing has its own empty Catch, so a reply that cannot be parsed still
                ' ends in a logged False rather than reaching the outer handler.
                Try
                    m_Fault = CMessageUtility.GetFault(rtnMsg, m_MessageNamespace)
                    Me.GetOpenApiError()
                Catch ex As Exception
                End Try

                log("WriteNetworkWindowsNetwork", False)
                Return False
            End If
            Return True
        Catch e As Exception
            log("WriteNetworkWindowsNetwork", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' ユーザー設定反映（追加）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteUserAuthSettingForAppend(ByVal _UserInfoCollection As CUserInfoCollection, ByVal _AuthMode As CAuthMode) As Boolean

        ' Unsupported users, a Nothing collection or an empty collection all count as success:
        ' nothing is sent and True is returned.
        Dim UserCount As Integer

        ' SupportUserでない場合　終了
        If Me.isSupportUser = False Then
            Return True
        End If

        ' ユーザー情報がない場合
        If _UserInfoCollection Is Nothing = True OrElse _UserInfoCollection.Count = 0 Then
            Return True
        Else
            UserCount = _UserInfoCollection.Count
        End If

        ' 開始件数
        Dim execCount As Integer = 0
        ' 実行件数
        Dim etime As Integer = 0
        ' The request is called with execCount (0) and overtime (1000) as its numeric arguments,
        ' the same pair used for each user in the loop.
        Dim overtime As Integer = 1000

        ' Auto
        Dim _auto As Boolean = True
        ' OverWrite
        Dim _overwrite As Boolean = False
        ' 登録成功件数
        Dim sucessCnt As Integer = 0

        Dim indexCount As Integer = 0

        Try

            Dim msguser As String
            Dim sendMessage As String
            Dim rtnMsg As String
            ' Every item is visited, but only items flagged Appended produce a request; Modified
            ' or unchanged items are skipped without any log entry.
            For indexCount = 0 To _UserInfoCollection.Count - 1

                ' デバイスユーザー
                Dim user As CUserInfo = _UserInfoCollection.Item(indexCount)

                ' ユーザー追加の場合を処理
                If user.EditFlag = CEnumDefine.EEditFlag.Appended Then

                    ' The caller's own user object is changed here. AuthNo is set to "0" before
                    ' the message is built, and on acknowledgement it is overwritten with the
                    ' number read from the reply.
                    user.AuthUserSetting.AuthNo = "0"

                    ' The last argument comes from IsDeletePassword. For example, an auth mode
                    ' whose AuthType is "Server" gives True, and "Device" gives False.
                    msguser = CMessageUtility.GetAuthUserSettingMessage(user.AuthUserSetting, m_MessageNamespace, Me.isSupportUserAuthAndTrack, Me.IsDeletePassword(_AuthMode))

                    ' Boolean.ToString gives "True" or "False", and ToLower turns it into "true"
                    ' or "false" for the XML. For an append, Auto is true and OverWrite is false.
                    sendMessage = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", _
                                                m_AuthKey, _auto.ToString.ToLower, _overwrite.ToString.ToLower, m_LockKey, msguser)

                    myLogger.XmlLog("WriteUserAuthSettingForAppend_In", MaskKeysForLog(sendMessage))

                    rtnMsg = m_Req.Request("AppReqSetUserAuthSetting", execCount, overtime, sendMessage)
                    myLogger.XmlLog("WriteUserAuthSettingForAppend_Out", rtnMsg)

                    m_Response = rtnMsg

                    ' The first rejected user stops the loop and the method returns False. Users
                    ' sent earlier in the same call stay registered on the device and keep the
                    ' AuthNo they received.
                    If CMessageUtility.IsAck(rtnMsg, m_MessageNamespace) = True Then
                        ' ユーザー設定反映（追加）成功
                        user.AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(rtnMsg, m_MessageNamespace)

                        ' sucessCnt counts acknowledged users but is not returned or stored by
                        ' this method.
                        sucessCnt += 1

                        log("RegistUserAuthSetting", True, user.AuthUserSetting.UserName)

                    Else
                        ' ユーザー設定反映（追加）失敗
                        Try
                            m_Fault = CMessageUtility.GetFault(rtnMsg, m_MessageNamespace)
                            Me.GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        Dim detail As String = ""

                        If Not (m_Fault Is Nothing) Then
                            detail = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("RegistUserAuthSetting", False, user.AuthUserSetting.UserName)

                        Return False
                    End If
                End If
            Next

            ' True means every Appended user was acknowledged, or that the collection held no
            ' Appended users.
            Return True

        Catch e As Exception
            ' An exception part-way through leaves the users already processed with their updated
            ' AuthNo values.
            log("RegistUserAuthSetting", False, "Exception")
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Device Userから優先するユーザーをパッケージファイルにより反映する
    ''' </summary>
    ''' <param name="_UserInfoCollection">反映するユーザー情報</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteUserByPackage(ByVal _UserInfoCollection As CUserInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean
        ' SupportUserでない場合　終了
        If Me.isSupportUser = False Then
            ' These early returns happen before the Try, so executedCount keeps whatever value the
            ' caller passed in; only the Finally below assigns it.
            Return True
        End If

        ' ユーザー情報がない場合
        If _UserInfoCollection Is Nothing = True OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        ' 予約済命令実行関連
        ' 開始件数
        Dim execCount As Integer = 0
        Dim intervalTime As Integer = 1000
        ' 書き込み件数
        Dim dataCount As Integer = 0
        Dim etime As Integer = 0
        ' multipleFlag is passed as the final argument of the attachment request.
        Dim multipleFlag As Boolean = True

        ' pData is serialized into the request body, while the user list itself travels in the
        ' separate attachment file named below.
        Dim pData As New CAppReqSetPackageData

        ' The temporary attachment file is deleted in the Finally on every path once the Try has
        ' been entered.
        Dim attachFileName As String = Me.getAttachFileName("tmppkgu0")
        ' pkguserhash is passed to MakeUserPackageData and then stored, keyed by
        ' "RegistUserAuthSettingMsg", under this request's file ID.
        Dim pkguserhash As New Hashtable
        Dim fileIDhash As New Hashtable

        Try
            ' OperatorInfoを作成
            pData.OperatorInfo.AuthKey = m_AuthKey
            ' LockKey
            pData.LockKey = m_LockKey
            ' リクエスト項目
            pData.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
            ' 通知設定を作成
            ' 処理終了時のイベント通知設定 Setting notification of event when process completed
            pData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            ' The notification address and port are read from instance state, so m_MyAddress and
            ' m_CurrentCallbackPort must be set before this method is called.
            pData.ReportInfo.Address = m_MyAddress
            pData.ReportInfo.PortNo = m_CurrentCallbackPort
            ' 動作区分
            pData.Operation = CAppReqSetPackageData.OperationEnum.Add
            ' ファイル種類
            pData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            ' 開始フラグ（カレンダーの予約）は未使用
            pData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            ' 添付したデータのファイルID
            m_FileID = m_FileID + 1
            ' The counter is raised before use, so each package call gets a new ID, even when the
            ' request later fails. For example, if m_FileID is 4, the request carries FileID 5 and
            ' the entry m_HashTableFileID(5) is written.
            pData.FileID = m_FileID


            ' Serialization happens after FileID is assigned, so the new ID is included in the
            ' body.
            Dim strPkgData As String = CXmlSerializeUtility.GetSerializedXml(pData, GetType(CAppReqSetPackageData), m_MessageNamespace)
            ' 添付したデータの作成（この場合User）
            CMessageUtility.MakeUserPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachFileName, _UserInfoCollection, pkguserhash)

            myLogger.XmlLog("WriteUserByPackage_In", MaskKeysForLog(strPkgData))
            ' The attachment file created by MakeUserPackageData above must already exist at this
            ' point, because its name is passed with the request.
            Dim strRtn As String = m_Req.Request("AppReqSetPackageData", execCount, intervalTime, strPkgData, attachFileName, multipleFlag)
            myLogger.XmlLog("WriteUserByPackage_Out", strRtn)

            m_Response = strRtn

            ' 添付ファイルデータのログを書き込み
            myLogger.log(attachFileName, "WriteUserByPackage_AttachmentFile", "")

            ' ファイルIDとメッセージの一覧を追加
            fileIDhash.Add("RegistUserAuthSettingMsg", pkguserhash)
            ' Assigning through the indexer adds a new entry or replaces an existing one with the
            ' same ID. The mapping is stored before the reply is checked, so it is kept even when
            ' the device rejects the package.
            m_HashTableFileID(m_FileID) = fileIDhash

            If CMessageUtility.IsAck(strRtn, m_MessageNamespace) Then
                Me.log("SetPackageData", True, GetMessageResource("UserSetting"))
            Else
                ' Unlike the other methods, fault parsing here is not wrapped in its own Try. If
                ' it throws, the outer Catch writes a log entry and returns False.
                m_Fault = CMessageUtility.GetFault(strRtn, m_MessageNamespace)
                Me.GetOpenApiError()
                Me.log("SetPackageData", False, GetMessageResource("UserSetting"))
                Return False
            End If

            Return True

        Catch e As Exception
            ' An exception writes a log entry and returns False.
            Me.log("SetPackageData", False, GetMessageResource("UserSetting"))
            Return False

        Finally
            ' 書き込み件数を取得

            executedCount = dataCount

            ' 一時ファイルを削除
            If File.Exists(attachFileName) Then
                ' Deleting in the Finally removes the package file after success, a rejected reply
                ' or an exception alike.
                File.Delete(attachFileName)
            End If
        End Try
    End Function

    ''' <summary>
    ''' 共有ユーザーの設定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WritePublicUser() As Boolean

        ' When the public setting is not on, nothing is sent and the method reports success.
        If Me.isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = False Then
            Return True
        End If

        ' 開始件数
        Dim startIndex As Integer = 0
        Dim overtime As Integer = 1000

        ' Auto
        Dim _auto As Boolean = False
        ' OverWrite
        Dim _overwrite As Boolean = True

        ' Unlike the append path, this request sends Auto false and OverWrite true.
        Try
            Dim pubUserInfo As New CUserInfo
            ' The setting is taken through PublicUserSetting.Copy and wrapped in a new CUserInfo
            ' so that it can be passed to the message builder.
            pubUserInfo.AuthUserSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy

            Dim msguser As String
            ' The password flag is derived from the device's own auth mode, unlike the overload
            ' below, which always passes True.
            msguser = CMessageUtility.GetAuthUserSettingMessage(pubUserInfo.AuthUserSetting, m_MessageNamespace, Me.isSupportUserAuthAndTrack, Me.IsDeletePassword(m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode))

            Dim sendMessage As String
            sendMessage = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", _
                                        m_AuthKey, _auto.ToString.ToLower, _overwrite.ToString.ToLower, m_LockKey, msguser)

            myLogger.XmlLog("WritePublicUser_In", MaskKeysForLog(sendMessage))

            'Request
            Dim rtnMsg As String
            rtnMsg = m_Req.Request("AppReqSetUserAuthSetting", startIndex, overtime, sendMessage)

            myLogger.XmlLog("WritePublicUser_Out", rtnMsg)
            m_Response = rtnMsg

            ' On acknowledgement no value is read back from the reply, unlike the append path,
            ' which reads AuthNo.
            If CMessageUtility.IsAck(rtnMsg, m_MessageNamespace) Then
                log("RegistPublicUserSetting", True)
            Else
                Try
                    m_Fault = CMessageUtility.GetFault(rtnMsg, m_MessageNamespace)
                    Me.GetOpenApiError()
                Catch ex As Exception
                End Try

                Dim detail As String = ""
                If Not (m_Fault Is Nothing) Then
                    detail = m_Fault.detail.Result.ErrorDetails
                End If

                log("RegistPublicUserSetting", False)
                Return False
            End If
            Return True
        Catch e As Exception
            log("RegistPublicUserSetting", False)
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Maps the auth type string to the password flag used when building user messages. "Device"
    ''' and any value not listed give False, while "MiddleServer", "Server" and "None" give True.
    ''' </summary>
    Private Function IsDeletePassword(ByVal AuthType As CAuthMode) As Boolean
        Select Case AuthType.AuthType
            Case "Device"
                Return False
            Case "MiddleServer", "Server", "None"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 共有ユーザーの設定。ユーザー情報を引数で渡す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WritePublicUser(ByVal _publicUserInfo As CUserInfo) As Boolean

        ' This overload checks isSupportPublicUser rather than whether the device's public setting
        ' is on.
        If isSupportPublicUser() = False Then
            Return True
        End If

        ' 開始件数
        Dim startIndex As Integer = 0
        Dim overtime As Integer = 1000

        ' Auto
        Dim _auto As Boolean = False
        ' OverWrite
        Dim _overwrite As Boolean = True

        Try

            Dim pubUserInfo As New CUserInfo
            ' If _publicUserInfo is Nothing, the call to Copy throws, and the outer Catch turns
            ' that into a logged False.
            pubUserInfo = _publicUserInfo.Copy

            Dim msguser As String
            ' The password flag is fixed at True here, whatever the device's auth mode is.
            msguser = CMessageUtility.GetAuthUserSettingMessage(pubUserInfo.AuthUserSetting, m_MessageNamespace, Me.isSupportUserAuthAndTrack, True)

            Dim sendMessage As String
            sendMessage = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", _
                                        m_AuthKey, _auto.ToString.ToLower, _overwrite.ToString.ToLower, m_LockKey, msguser)

            myLogger.XmlLog("WritePublicUser_with_UserInfo_In", MaskKeysForLog(sendMessage))

            'Request
            Dim rtnMsg As String
            rtnMsg = m_Req.Request("AppReqSetUserAuthSetting", startIndex, overtime, sendMessage)

            myLogger.XmlLog("WritePublicUser_with_UserInfo_Out", rtnMsg)
            m_Response = rtnMsg

            If CMessageUtility.IsAck(rtnMsg, m_MessageNamespace) Then
                log("RegistPublicUserSetting", True)
            Else
                Try
                    m_Fault = CMessageUtility.GetFault(rtnMsg, m_MessageNamespace)
                    Me.GetOpenApiError()
                Catch ex As Exception
                End Try

                Dim detail As String = ""
                If Not (m_Fault Is Nothing) Then
                    detail = m_Fault.detail.Result.ErrorDetails
                End If

                log("RegistPublicUserSetting", False)
                Return False
            End If
            Return True
        Catch e As Exception
            log("RegistPublicUserSetting", False)
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' ユーザー毎の認証情報を書き込む
    ''' </summary>
    ''' <returns>Is exist user info?</returns>
    ''' <remarks></remarks>
    Public Function WriteUserAuthData(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean

        ' 書き込み資源にユーザーがいない場合
        If Me.isSupportUser = False Then
            ' Like the other early returns, this one leaves executedCount unchanged, because the
            ' Finally that assigns it is never reached.
            Return True
        End If

        ' 認証デバイスがない場合
        If Me.isSupportAuthDevice = False Then
            Return True
        End If

        ' The data type is read once and decides the method, the card type and the data length for
        ' every user in this call.
        Dim AUTHDATATYPE As CAuthDeviceSetting.AuthDataTypeEnum = Me.GetAuthDataType


        ' 開始件数
        Dim execCount As Integer = 0
        Dim intervalTime As Integer = 1000
        Dim etime As Integer = 0
        Dim overtime As Integer = 1000


        ' bmp画像データの最大バイト数[単位：KB]
        Dim iImgMax As Integer = 100

        ' V1Password付加版
        ' 常にTrue
        Dim multipleFlag As Boolean = False

        Dim accessUser As CUserInfo
        Dim accessUserB02 As CUserInfo
        Dim DeviceAuthMethod As String

        Dim errorDetail As String = ""
        Dim dataCount As Integer = 0

        Dim BodyMessage As String
        Dim FileName As String

        Dim BID_length As Integer

        Dim outputOpeCount As String
        Dim tmpCount As String

        ' These two strings build the progress text sent at each write. For example, with 10 users
        ' in the collection, the third user produces the message prefix followed by "3/10".
        outputOpeCount = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")

        tmpCount = "/" & m_targetDevice.DeviceData.Authentication.UserCollection.Count

        Dim cardType As String = ""

        ' Card types keep this default, and it is sent in the BiometricAuthDeviceType element;
        ' only the biometric case replaces it with the GetBioAuthType result.
        FileName = "Au101"

        Try

            ' The same index i also reads the B02 collection, so the code relies on the two user
            ' collections matching entry for entry.
            For i As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1

                accessUser = m_targetDevice.DeviceData.Authentication.UserCollection.Item(i)
                accessUserB02 = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)

                ' A user is written when it is Appended and has data, or when it is Modified with
                ' data that differs from its B02 counterpart. For example, a Modified user whose
                ' AuthData "AB12" equals the B02 value is skipped. VB's And evaluates both sides;
                ' string comparison treats Nothing as an empty string.
                If (accessUser.EditFlag = CEnumDefine.EEditFlag.Appended And Not accessUser.UserAuthData.AuthData Is Nothing) OrElse _
                        (accessUser.EditFlag = CEnumDefine.EEditFlag.Modified And Not accessUser.UserAuthData.AuthData Is Nothing And Not accessUser.UserAuthData.AuthData = accessUserB02.UserAuthData.AuthData) Then

                    ' The method is reset for each user. A data type that no Case below handles
                    ' leaves it empty, so that user is skipped by the check that follows the
                    ' Select.
                    DeviceAuthMethod = ""

                    Select Case AUTHDATATYPE

                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            ' 生態認証データ
                            DeviceAuthMethod = "BiometricAuth"
                            cardType = ""
                            ' BID_length counts units that are each written as two hex characters.
                            ' The data is padded to twice this length, and the value itself is
                            ' sent as AuthDataSize.
                            BID_length = 376

                            FileName = Me.GetBioAuthType(BID_length)

                        Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            ' 認証デバイスはカードリーダー。方式はフェリカ
                            DeviceAuthMethod = "CardAuth"
                            ' Card種類
                            cardType = "Felica"
                            BID_length = 16

                        Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            ' 認証デバイスはカードリーダー。方式はミフェア
                            DeviceAuthMethod = "CardAuth"
                            ' Card種類
                            cardType = "Mifare"
                            BID_length = 16

                        Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            ' Hid DeviceAuthMethod
                            DeviceAuthMethod = "CardAuth"
                            ' Card種類
                            cardType = "Hid"
                            BID_length = 16

                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            ' Felica_CardFelica_Card_Fileのデータは文字列形式。サイズは272文字（ヘッダなし）。
                            ' BioAuth_Dataのデータは小文字の16進数形式。サイズは、544文字
                            DeviceAuthMethod = "CardAuth"
                            cardType = "FcfGeneral"
                            BID_length = 272

                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            ' Felica_CardFelica_Card_Fileのデータは文字列形式。サイズは272文字（ヘッダなし）。
                            ' BioAuth_Dataのデータは小文字の16進数形式。サイズは、544文字
                            DeviceAuthMethod = "CardAuth"
                            cardType = "FcfCampus"
                            BID_length = 272

                        Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            ' Ssfc_CardSsfc_Card_Fileのデータは文字列形式。サイズは272文字（ヘッダなし）。
                            ' BioAuth_Dataのデータは小文字の16進数形式。サイズは、544文字
                            DeviceAuthMethod = "CardAuth"
                            cardType = "Ssfc"
                            BID_length = 272

                        Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            'PID mode card
                            DeviceAuthMethod = "CardAuth"
                            cardType = "LegicPid"
                            BID_length = 16

                        Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            'MIFARE PID mode card
                            DeviceAuthMethod = "CardAuth"
                            cardType = "MifarePid"
                            BID_length = 16

                        Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            'HID iClass
                            DeviceAuthMethod = "CardAuth"
                            cardType = "HidIClass"
                            BID_length = 16

                    End Select

                    ' An empty AuthData string is not written, even for a user that passed the
                    ' edit check.
                    If Not DeviceAuthMethod.Equals("") AndAlso accessUser.UserAuthData.AuthData IsNot Nothing AndAlso accessUser.UserAuthData.AuthData.Length > 0 Then

                        RaiseEvent NowExcutingStatus(outputOpeCount & CStr(i + 1) & tmpCount)

                        ' PadRight only lengthens the string and never truncates it, and the
                        ' padded value replaces the user's stored AuthData. For example, Felica
                        ' data "1234" becomes 32 characters: "1234" followed by 28 "F" characters.
                        ' FcfGeneral data is padded to 544 characters.
                        accessUser.UserAuthData.AuthData = accessUser.UserAuthData.AuthData.PadRight(BID_length * 2, "F"c)

                        ' 添付データファイル
                        Dim attachFileName As String
                        ' Each user gets its own temporary file in m_DataFolder, named from the
                        ' AuthNo plus a number from m_rnd.
                        attachFileName = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", accessUser.AuthUserSetting.AuthNo, m_rnd.Next)
                        CMessageUtility.MakeAttachDataFile(attachFileName, accessUser.UserAuthData.AuthData, BID_length)

                        BodyMessage = String.Format("<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataSize>{6}</AuthDataSize></AppReqSetUserAuthData>",
                                                    m_AuthKey, _
                                                    m_LockKey, _
                                                    accessUser.AuthUserSetting.AuthNo, _
                                                    DeviceAuthMethod, _
                                                    cardType, _
                                                    FileName, _
                                                    BID_length)

                        ' 認証デバイスが生態認証で書き込みようのデバイスの場合の為にCardTypeのが空の場合は
                        If AUTHDATATYPE = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                            ' For biometric data cardType is empty, so the empty CardType element
                            ' is removed from the body instead of being sent blank.
                            BodyMessage = BodyMessage.Replace("<CardType></CardType>", "")
                        End If

                        myLogger.XmlLog("WriteUserAuthData_In", MaskKeysForLog(BodyMessage))
                        Dim strRtn As String
                        ' If the request throws, the temporary file is deleted before the
                        ' exception is rethrown, and the outer Catch then logs it and returns
                        ' False.
                        Try
                            strRtn = m_Req.Request("AppReqSetUserAuthData", execCount, intervalTime, BodyMessage, attachFileName, True)
                        Catch
                            If File.Exists(attachFileName) Then
                                File.Delete(attachFileName)
                            End If
                            Throw
                        End Try
                        myLogger.XmlLog("WriteUserAuthData_Out", strRtn)

                        m_Response = strRtn


                        ' 添付ファイルデータのログを書き込み
                        myLogger.log(attachFileName, "WriteUserAuthData_AttachmentFile", "")

                        ' A failure to delete the file is ignored, so an acknowledged write is not
                        ' turned into a failure.
                        Try
                            ' 一時ファイルを削除
                            If File.Exists(attachFileName) Then
                                File.Delete(attachFileName)
                            End If
                        Catch ex As Exception
                        End Try

                        If CMessageUtility.IsAck(strRtn, m_MessageNamespace) Then
                            ' dataCount counts acknowledged users and reaches the caller through
                            ' executedCount. For example, if three users are acknowledged and the
                            ' fourth is rejected, executedCount is 3 and the method returns False.
                            dataCount += 1
                            Me.log("SetUserAuthData", True, accessUser.AuthUserSetting.UserName)

                        Else

                            Try
                                m_Fault = CMessageUtility.GetFault(strRtn, m_MessageNamespace)
                                Me.GetOpenApiError()
                            Catch ex As Exception
                            End Try

                            Dim detail As String = ""

                            If Not (m_Fault Is Nothing) Then
                                detail = m_Fault.detail.Result.ErrorDetails
                            End If
                            Me.log("SetUserAuthData", False, accessUser.AuthUserSetting.UserName)

                            ' The first rejection stops the loop, so users after this one are not
                            ' written in this call.
                            Return False

                        End If
                    End If
                End If
            Next

            Return True

        Catch e As Exception
            Me.log("SetUserAuthData", False, "Exception")
            Return False
        Finally
            ' executedCount is set on success, on rejection and on exception alike, and always
            ' reflects the users written before the method stopped.
            executedCount = dataCount
        End Try
    End Function

#End Region

End Class
End Namespace
