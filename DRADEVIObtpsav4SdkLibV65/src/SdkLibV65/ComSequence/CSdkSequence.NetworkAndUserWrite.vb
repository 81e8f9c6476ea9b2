' Pushes network settings, user registrations, the public user and per-user card or biometric data
' to a device, one request-and-reply exchange at a time through m_Req.Request. Each method builds
' its request XML, logs it through MaskLogXml, sends it and keeps the raw reply in m_Response.
' When IsAck rejects the reply, the method stores the parsed fault in m_Fault, calls
' GetOpenApiError, logs the failure and returns False. Exceptions are caught and turned into False
' as well. Every request carries the shared m_AuthKey and m_LockKey, and WriteUserAuthData reads
' each user's AuthNo, the field that WriteUserAuthSettingForAppend fills from the device's reply.
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.MessageModels
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger
Imports System.Xml
Imports System.IO
Imports DRADEVIO.bt.psa.v4.SdkLibV65.GoogleAnalytics
Imports CardPluginLibrary
Imports System.Xml.Serialization
Imports System.Text.RegularExpressions
Imports DataObjectV2


Namespace SdkLibV65.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Field"
    'プラグインのMyAddress
#End Region

    ''' <summary>
    ''' Hides the text of any element whose tag name contains AuthKey, LockKey or Password before
    ''' the XML is logged. For example, "&lt;LockKey&gt;abc&lt;/LockKey&gt;" becomes
    ''' "&lt;LockKey&gt;***&lt;/LockKey&gt;". The \1 backreference makes the closing tag match the
    ''' opening one. An element that has attributes, or whose content holds child elements, does not
    ''' match and is left as it is. Nothing input comes back as Nothing.
    ''' </summary>
    Private Shared Function MaskLogXml(ByVal xml As String) As String
        If xml Is Nothing Then
            Return xml
        End If
        Return Regex.Replace(xml, "<(\w*(?:AuthKey|LockKey|Password)\w*)>[^<]*</\1>", "<$1>***</$1>")
    End Function

#Region "WriteNetworkInfo"
    Public Function WriteNetworkWindowsNetwork() As Boolean

        Dim ResourceBaseName As String = "WriteNetworkWindowsNetwork"

        'Open API仕様による固定値
        Dim RequestKind As Integer = 0
        ' Goes in the same argument position that the user-writing methods fill with TimeOutCount.
        Dim RequestSize As Integer = 0


        Try

            ' The PKI mode flag from the permanent security settings is passed along with the
            ' network settings, so the payload depends on both.
            Dim strWindowsNetwork As String = CMessageUtility.GetDeviceNetworkSetting_WindowsNetwork(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)

            Dim strReqXml As String
            ' The generated payload is wrapped in a WindowsNetwork element here, whereas
            ' WriteNetworkWebDav inserts its payload with no wrapper.
            strReqXml = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WindowsNetwork</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><WindowsNetwork>{2}</WindowsNetwork></AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, strWindowsNetwork)
            ' Only the request is masked; the reply at the next step is logged as received.
            myLogger.XmlLog("WriteNetworkWindowsNetwork_In", MaskLogXml(strReqXml))
            Dim strResXml As String = m_Req.Request("AppReqSetDeviceInfoDetail", RequestKind, RequestSize, strReqXml)
            myLogger.XmlLog("WriteNetworkWindowsNetwork_Out", strResXml)
            ' m_Response holds only the latest reply, and each write call overwrites it.
            m_Response = strResXml

            If CMessageUtility.IsAck(strResXml, m_MessageNamespace) Then
                log(ResourceBaseName, True)
            Else
                ' Problems while parsing the fault are swallowed so that the method still reaches
                ' the failure log and returns False. If GetFault throws, m_Fault keeps whatever
                ' value it held before.
                Try
                    m_Fault = CMessageUtility.GetFault(strResXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                Catch ex As Exception
                End Try
                log(ResourceBaseName, False)
                Return False
            End If

            Return True

        Catch ex As Exception
            ' Any exception, whether from building, sending or checking the reply, ends in a
            ' logged failure and False; the caller never sees the exception.
            log(ResourceBaseName, False)
            Return False
        End Try

    End Function

    Public Function WriteNetworkWebDav() As Boolean

        Dim ResourceBaseName As String = "WriteNetworkWindowsNetwork"

        'Open API仕様による固定値
        Dim RequestKind As Integer = 0
        Dim RequestSize As Integer = 0

        Try

            ' The WebDav payload goes into the request at the top level, directly after LockKey.
            Dim strWebDavSend As String = CMessageUtility.GetDeviceNetworkSetting_WebDav(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            Dim strReqXml As String
            strReqXml = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WebDav</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, strWebDavSend)

            myLogger.XmlLog("WriteNetworkWebDav_In", MaskLogXml(strReqXml))
            Dim strResXml As String = m_Req.Request("AppReqSetDeviceInfoDetail", RequestKind, RequestSize, strReqXml)
            myLogger.XmlLog("WriteNetworkWebDav_Out", strResXml)
            m_Response = strResXml

            If CMessageUtility.IsAck(strResXml, m_MessageNamespace) Then
                log(ResourceBaseName, True)
            Else
                Try
                    m_Fault = CMessageUtility.GetFault(strResXml, m_MessageNamespace)
                    Me.GetOpenApiError()
                Catch ex As Exception
                End Try
                log(ResourceBaseName, False)
                Return False
            End If

            Return True

        Catch ex As Exception
            log(ResourceBaseName, False)
            Return False
        End Try

    End Function
#End Region


#Region "WriteLoginUser"

    ''' <summary>
    ''' Registers only the users flagged as Appended, sending one request per user. Returns True
    ''' with no request when user settings are unsupported or the collection is Nothing or empty.
    ''' The loop stops at the first rejected user, and users sent before that point have already
    ''' been acknowledged.
    ''' </summary>
    Public Function WriteUserAuthSettingForAppend(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection, ByVal _AuthMode As Device.UserAuth.Parameter.CAuthMode) As Boolean

        If Me.isSupportUser() = False Then
            Return True
        End If

        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If

        Dim ResourceBaseName As String = "RegistUserAuthSetting"

        'Open API仕様による固定値
        Dim RequestKind As Integer = 0
        Dim TimeOutCount As Integer = 1000

        ' With Auto true and OverWrite false, the request asks the device to choose the number
        ' instead of replacing an existing entry. ToString().ToLower() turns True/False into
        ' "true"/"false".
        Dim bAutoID As Boolean = True
        Dim bOverWrite As Boolean = False

        Dim strTargetUserName As String


        Dim userCount As Integer = 0
        Dim userInfo As Device.UserAuth.CUserInfo


        Try
            For i As Integer = 0 To _UserInfoCollection.Count - 1
                userInfo = _UserInfoCollection.Item(i)

                ' Users with any other EditFlag are skipped without a request.
                If userInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended Then
                    userInfo.AuthUserSetting.AuthNo = "0"

                    ' Whether the password is dropped from the message depends on the auth mode
                    ' passed in; see IsDeletePassword.
                    strTargetUserName = CMessageUtility.GetAuthUserSettingMessage(userInfo.AuthUserSetting, m_MessageNamespace, Me.isSupportUserAuthAndTrack(), Me.IsDeletePassword(_AuthMode))

                    Dim strReqXml As String
                    strReqXml = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", m_AuthKey, bAutoID.ToString().ToLower(), bOverWrite.ToString().ToLower(), m_LockKey, strTargetUserName)
                    myLogger.XmlLog("WriteUserAuthSettingForAppend_In", MaskLogXml(strReqXml))

                    Dim strResXml As String = m_Req.Request("AppReqSetUserAuthSetting", RequestKind, TimeOutCount, strReqXml)
                    myLogger.XmlLog("WriteUserAuthSettingForAppend_Out", strResXml)
                    m_Response = strResXml

                    If CMessageUtility.IsAck(strResXml, m_MessageNamespace) Then
                        userInfo.AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(strResXml, m_MessageNamespace)
                        ' userCount counts acknowledged users, but it is not returned to the
                        ' caller.
                        userCount += 1
                        log(ResourceBaseName, True, userInfo.AuthUserSetting.UserName)
                    Else
                        Try
                            m_Fault = CMessageUtility.GetFault(strResXml, m_MessageNamespace)
                            Me.GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        Dim retStr As String = ""
                        If m_Fault IsNot Nothing Then
                            retStr = m_Fault.detail.Result.ErrorDetails 'エラーの場合、Fault_Status_Result_ErrorDetailsにエラーコードが入る
                        End If
                        log(ResourceBaseName, False, userInfo.AuthUserSetting.UserName)
                        Return False
                    End If
                End If
            Next

            Return True

        Catch ex As Exception
            ' When there is no user name to report, "Exception" takes its place in the log.
            log(ResourceBaseName, False, "Exception")
            Return False
        Finally
        End Try

    End Function


    ''' <summary>
    ''' Sends all users in one package request. The serialized CAppReqSetPackageData XML carries the
    ''' control fields, and the user records travel in a CSV file attached to the request. The reply
    ''' is checked the same way as in the single-user methods.
    ''' </summary>
    Public Function WriteUserByPackage(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection, ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

        If Me.isSupportUser() = False Then
            Return True
        End If

        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            Return True
        End If


        Dim ResourceBaseName As String = "SetPackageData"

        'Open API仕様による固定値
        Dim RequestKind As Integer = 0
        Dim TimeOutCount As Integer = 1000

        ' ReportInfo turned On with m_MyAddress and m_CurrentCallbackPort gives the device an
        ' address and port for reporting back.
        Dim appReqSetPackageData As New CAppReqSetPackageData

        Dim executedTotalCount As Integer = 0
        Dim executedFileCount As Integer = 0


        Dim bExecute As Boolean = True

        'ファイル名設定（フルパス）
        Dim strAttachFileName As String = Me.getAttachFileName("tmppkgu0")

        ' 登録する情報をHashtable(基本部分)　このセクションは、確認用にExeにも利用(設定できなかった情報の通知)
        Dim htLoginUserInfo As New Hashtable
        ' 登録する情報をHashtable(認証ファイル部分) 
        Dim htAuthFileInfo As New Hashtable

        Dim strXml As String
        Try
            appReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey
            appReqSetPackageData.LockKey = m_LockKey
            appReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
            appReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
            appReqSetPackageData.ReportInfo.Address = m_MyAddress
            appReqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
            appReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
            appReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            '' 2.2.5
            appReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

            m_FileID += 1
            appReqSetPackageData.FileID = m_FileID

            strXml = CXmlSerializeUtility.GetSerializedXml(appReqSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

            'userinfo(of CDevice) から CsvFileの作成
            'CsvFileのファイル名(strAttachFileName)はXmlとは別に指定する
            'CsvFileの内容を作る為に、XMLに追加したUser情報を渡す
            CMessageUtility.MakeUserPackageData(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, m_ProductName, strAttachFileName, _UserInfoCollection, htLoginUserInfo)

            myLogger.XmlLog("WriteUserByPackage_In", MaskLogXml(strXml))
            Dim strRes As String = m_Req.Request("AppReqSetPackageData", RequestKind, TimeOutCount, strXml, strAttachFileName, bExecute)
            myLogger.XmlLog("WriteUserByPackage_Out", strRes)
            m_Response = strRes
            myLogger.log(strAttachFileName, "WriteUserByPackage_AttachmentFile", "")

            '' 2.2.5
            '取得したHashtableを次に渡す情報と結合し、新たなHashtableとする
            htAuthFileInfo.Add("RegistUserAuthSettingMsg", htLoginUserInfo)
            ' The details are stored before the ack check, so an entry under this FileID remains
            ' even when the device rejects the package.
            Me.m_HashTableFileID.Item(Me.m_FileID) = htAuthFileInfo

            If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                log(ResourceBaseName, True, GetMessageResource("UserSetting"))
            Else
                ' Unlike the other methods, fault parsing here is not wrapped in its own Try. An
                ' exception from it reaches the outer Catch, which returns False without logging.
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                Me.GetOpenApiError()
                log(ResourceBaseName, False, GetMessageResource("UserSetting"))
                Return False
            End If


            Return True

        Catch ex As Exception
            Return False
        Finally
            ' Runs on success, rejection and exception alike, so the temporary CSV never remains
            ' after the call.
            executedCount = executedTotalCount
            If File.Exists(strAttachFileName) Then
                File.Delete(strAttachFileName)
            End If


        End Try

    End Function


    ''' <summary>
    ''' Writes the stored public user only when isPublicOn reports it enabled for the device's auth
    ''' setting; otherwise it returns True without sending anything.
    ''' </summary>
    Public Function WritePublicUser() As Boolean

        If Not isPublicOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) Then
            Return True
        End If

        Dim ResourceBaseName As String = "RegistPublicUserSetting"

        'Open API仕様による固定値
        Dim RequestKind As Integer = 0
        Dim TimeOutCount As Integer = 1000

        ' Auto false with OverWrite true asks the device to use the given number and to replace
        ' any existing entry, in contrast to the append path.
        Dim bAutoID As Boolean = False
        Dim bOverWrite As Boolean = True

        Dim strTargetUserName As String


        Try
            Dim userinfo As Device.UserAuth.CUserInfo = New Device.UserAuth.CUserInfo()
            ' The message is built from the result of Copy() rather than from the device's stored
            ' PublicUserSetting itself.
            userinfo.AuthUserSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy()

            ' The password decision follows the device's own AuthMode here, whereas the overload
            ' below always passes True.
            strTargetUserName = CMessageUtility.GetAuthUserSettingMessage(userinfo.AuthUserSetting, m_MessageNamespace, Me.isSupportUserAuthAndTrack(), Me.IsDeletePassword(Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode))

            Dim strReqXml As String
            strReqXml = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", m_AuthKey, bAutoID.ToString().ToLower(), bOverWrite.ToString().ToLower(), m_LockKey, strTargetUserName)
            myLogger.XmlLog("WritePublicUser_In", MaskLogXml(strReqXml))
            Dim strResXml As String = m_Req.Request("AppReqSetUserAuthSetting", RequestKind, TimeOutCount, strReqXml)
            myLogger.XmlLog("WritePublicUser_Out", strResXml)
            m_Response = strResXml

            If CMessageUtility.IsAck(strResXml, m_MessageNamespace) Then
                log(ResourceBaseName, True)
            Else
                Try

                    m_Fault = CMessageUtility.GetFault(strResXml, m_MessageNamespace)
                    Me.GetOpenApiError()

                Catch ex As Exception
                End Try
                Dim retStr As String = ""
                If m_Fault IsNot Nothing Then
                    retStr = m_Fault.detail.Result.ErrorDetails 'エラーの場合、Fault_Status_Result_ErrorDetailsにエラーコードが入る
                End If
                log(ResourceBaseName, False)
                Return False
            End If

            Return True

        Catch ex As Exception
            log(ResourceBaseName, False)
            Return False
        Finally
        End Try

    End Function

    '追加機能でPublicUserを処理する為
    Private Function IsDeletePassword(ByVal AuthType As Device.UserAuth.Parameter.CAuthMode) As Boolean
        ' Maps the auth type string to whether the password is left out of user messages. "Device"
        ' gives False; "MiddleServer", "Server" and "None" give True; any other value gives False.
        ' If AuthType is Nothing, the exception surfaces inside the calling method's Try and
        ' becomes a False result there.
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
    ''' Gated by isSupportPublicUser instead of isPublicOn, and it writes the caller's user rather
    ''' than the stored public user. If _publicUserInfo is Nothing, Copy throws and the method
    ''' returns False.
    ''' </summary>
    Public Function WritePublicUser(ByVal _publicUserInfo As Device.UserAuth.CUserInfo) As Boolean

        If Not Me.isSupportPublicUser() Then
            Return True
        End If

        Dim ResourceBaseName As String = "RegistPublicUserSetting"

        'Open API仕様による固定値
        Dim RequestKind As Integer = 0
        Dim TimeOutCount As Integer = 1000

        Dim bAutoID As Boolean = False
        Dim bOverWrite As Boolean = True


        Try
            Dim userinfo As Device.UserAuth.CUserInfo = New Device.UserAuth.CUserInfo()
            userinfo = _publicUserInfo.Copy()

            ' The fourth argument is fixed at True, so the password handling here does not depend
            ' on the auth mode.
            Dim strTargetUserName As String = CMessageUtility.GetAuthUserSettingMessage(userinfo.AuthUserSetting, m_MessageNamespace, Me.isSupportUserAuthAndTrack(), True)

            Dim strReqXml As String
            strReqXml = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", m_AuthKey, bAutoID.ToString().ToLower(), bOverWrite.ToString().ToLower(), m_LockKey, strTargetUserName)
            myLogger.XmlLog("WritePublicUser_with_UserInfo_In", MaskLogXml(strReqXml))
            Dim strResXml As String = m_Req.Request("AppReqSetUserAuthSetting", RequestKind, TimeOutCount, strReqXml)
            myLogger.XmlLog("WritePublicUser_with_UserInfo_Out", strResXml)
            m_Response = strResXml

            If CMessageUtility.IsAck(strResXml, m_MessageNamespace) Then
                log(ResourceBaseName, True)
            Else
                Try

                    m_Fault = CMessageUtility.GetFault(strResXml, m_MessageNamespace)
                    Me.GetOpenApiError()

                Catch ex As Exception

                End Try
                Dim retStr As String = ""
                If m_Fault IsNot Nothing Then
                    retStr = m_Fault.detail.Result.ErrorDetails 'エラーの場合、Fault_Status_Result_ErrorDetailsにエラーコードが入る
                End If

                log(ResourceBaseName, False)
                Return False
            End If

            Return True

        Catch ex As Exception
            log(ResourceBaseName, False)
            Return False
        Finally
        End Try

    End Function


    ''' <summary>
    ''' Uploads card or biometric data for each of the device's users whose data is new or changed,
    ''' one request per user, each with a binary attachment. It returns True with no requests unless
    ''' both user support and auth-device support are present. executedCount reports how many
    ''' uploads were acknowledged.
    ''' </summary>
    Public Function WriteUserAuthData(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

        If Me.isSupportUser() = False Then
            Return True
        End If

        If Me.isSupportAuthDevice() = False Then
            Return True
        End If

        Dim ResourceBaseName As String = "SetUserAuthData"

        ' The auth data type is read once, so every user in this run is sent with the same method,
        ' card type and size.
        Dim AuthDataType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()

        'Open API仕様による固定値
        Dim RequestKind As Integer = 0
        Dim TimeOutCount As Integer = 1000

        Dim Size As Integer = 100
        Dim bExecute As Boolean = False

        Dim Filename As String = Nothing
        Dim TempUser As String = ""
        Dim userCount As Integer = 0

        Dim DataSize As Integer
        Dim User As Device.UserAuth.CUserInfo
        Dim UserB02 As Device.UserAuth.CUserInfo


        Dim xmlData As String = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
        ' Builds the "/total" suffix for progress messages. With 10 users, the third message is
        ' the resource text followed by "3/10".
        Dim DeviceUserCount As String = "/" & CStr(m_targetDevice.DeviceData.Authentication.UserCollection.Count)

        ''Image Replace BiometricAuthタグ値をしてする為
        Dim type As String = "Au101"

        'UserInfo.UserAuthData.AuthDataを暗号化してバイナリファイルを作成し、Xmlを作成
        Try
            For i As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                User = m_targetDevice.DeviceData.Authentication.UserCollection.Item(i)
                ' The user at the same index in DeviceDataB02 is the baseline for detecting
                ' changed data. If the B02 collection is shorter, Item(i) throws and the whole
                ' method returns False.
                UserB02 = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)

                ' And binds tighter than OrElse. A user qualifies if it is Appended with data, or
                ' Modified with data that differs from the B02 copy. Because And does not
                ' short-circuit, the B02 comparison is evaluated for every user that fails the
                ' first test.
                If User.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended And Not User.UserAuthData.AuthData Is Nothing OrElse
                    User.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified And (Not User.UserAuthData.AuthData Is Nothing And Not User.UserAuthData.AuthData = UserB02.UserAuthData.AuthData) Then

                    Dim VerifyAuthType As String = ""
                    Select Case AuthDataType
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            VerifyAuthType = "BiometricAuth"
                            'Image Replace
                            TempUser = ""
                            DataSize = 376 'Pre-defined, fixed value for touch point
                            type = GetBioAuthType(DataSize)
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            VerifyAuthType = "CardAuth"
                            TempUser = "Felica"
                            DataSize = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            VerifyAuthType = "CardAuth"
                            TempUser = "Mifare"
                            DataSize = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            VerifyAuthType = "CardAuth"
                            TempUser = "Hid"
                            DataSize = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            VerifyAuthType = "CardAuth"
                            TempUser = "FcfGeneral"
                            DataSize = 272
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            VerifyAuthType = "CardAuth"
                            TempUser = "FcfCampus"
                            DataSize = 272
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            VerifyAuthType = "CardAuth"
                            TempUser = "Ssfc"
                            DataSize = 272
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            VerifyAuthType = "CardAuth"
                            TempUser = "LegicPid"
                            DataSize = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            VerifyAuthType = "CardAuth"
                            TempUser = "MifarePid"
                            DataSize = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            VerifyAuthType = "CardAuth"
                            TempUser = "HidIClass"
                            DataSize = 16
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            VerifyAuthType = "CardAuth"
                            TempUser = "Android"
                            DataSize = 16
                    End Select

                    If Not (VerifyAuthType.Equals("")) Then
                        If Not User.UserAuthData.AuthData Is Nothing AndAlso User.UserAuthData.AuthData.Length > 0 Then

                            RaiseEvent NowExcutingStatus(xmlData & CStr(i + 1) & DeviceUserCount)

                            ' The data is padded with 'F' to twice DataSize characters, and the
                            ' padded value is written back into the user model. Felica, with
                            ' DataSize 16, pads "0123" to 32 characters. PadRight never shortens
                            ' data that is already longer.
                            User.UserAuthData.AuthData = User.UserAuthData.AuthData.PadRight(DataSize * 2, "F"c)

                            ' Combines the data folder, the user's AuthNo and a random number,
                            ' with no separator. AuthNo "5" with Next() = 123 gives
                            ' authtemp_5123.bin. The random part keeps repeated runs for one user
                            ' from reusing a name.
                            Filename = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", User.AuthUserSetting.AuthNo, m_rnd.Next())

                            ''FeliCaTemplete Replace
                            If User.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                                CMessageUtility.MakeAttachDataFileExtraCardType_117(Filename, User.UserAuthData.AuthData, DataSize)
                            Else
                                'バイナリファイル作成
                                CMessageUtility.MakeAttachDataFile(Filename, User.UserAuthData.AuthData, DataSize)
                            End If


                            ''FeliCaTemplete Replace
                            'リクエスト電文作成
                            Dim strReqXml As String
                            strReqXml = String.Format("<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataSize>{6}</AuthDataSize></AppReqSetUserAuthData>", m_AuthKey, m_LockKey, User.AuthUserSetting.AuthNo, VerifyAuthType, TempUser, type, DataSize)

                            ' The Biometric branch sets TempUser to "", which leaves an empty
                            ' CardType element; that element is removed here.
                            If (AuthDataType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric) Then
                                'Image Replace
                                strReqXml = strReqXml.Replace("<CardType></CardType>", "")
                            End If


                            myLogger.XmlLog("WriteUserAuthData_In", MaskLogXml(strReqXml))


                            ' Set to True just before each attachment request.
                            bExecute = True
                            Dim strResXml As String = m_Req.Request("AppReqSetUserAuthData", RequestKind, TimeOutCount, strReqXml, Filename, bExecute)
                            myLogger.XmlLog("WriteUserAuthData_Out", strResXml)
                            m_Response = strResXml
                            myLogger.log(Filename, "WriteUserAuthData_AttachmentFile", "")

                            ' The attachment is deleted straight after the request, before the ack
                            ' check, so both outcomes remove it. Delete errors are ignored so that
                            ' they cannot override the result.
                            Try
                                If File.Exists(Filename) Then
                                    File.Delete(Filename)
                                End If
                            Catch ex As Exception

                            End Try

                            If CMessageUtility.IsAck(strResXml, m_MessageNamespace) Then
                                userCount += 1
                                log(ResourceBaseName, True, User.AuthUserSetting.UserName)
                            Else
                                Try
                                    m_Fault = CMessageUtility.GetFault(strResXml, m_MessageNamespace)
                                    Me.GetOpenApiError()
                                Catch ex As Exception
                                End Try
                                Dim retStr As String = ""
                                If m_Fault IsNot Nothing Then
                                    retStr = m_Fault.detail.Result.ErrorDetails 'エラーの場合、Fault_Status_Result_ErrorDetailsにエラーコードが入る
                                End If
                                log(ResourceBaseName, False, User.AuthUserSetting.UserName)
                                ' Stops at the first rejected user. The Finally block still
                                ' reports the users acknowledged so far: three acks followed by a
                                ' rejection give executedCount 3.
                                Return False
                            End If
                        End If
                    End If
                End If

            Next

            Return True

        Catch ex As Exception
            ' Removes the attachment left behind when an exception struck between creating and
            ' deleting it. When no file was created yet, Filename is Nothing and File.Exists
            ' returns False.
            Try
                If System.IO.File.Exists(Filename) Then
                    System.IO.File.Delete(Filename)
                End If
            Catch
            End Try
            log(ResourceBaseName, False, "Exception")
            Return False
        Finally
            ' Runs on every path, so executedCount always equals the number of acknowledged
            ' uploads at the moment the method ends.
            executedCount = userCount
        End Try

    End Function


#End Region

End Class
End Namespace
