' Writes settings to the device through request/reply messages: Windows network and WebDav network
' settings, user authentication entries (one at a time or as a CSV package), the public user, and
' per-user card or biometric authentication data. Every write builds an XML request that carries
' the shared m_AuthKey and m_LockKey and logs it with an _In tag. It then sends it through
' m_Req.Request, logs the reply with an _Out tag and keeps it in m_Response before checking for an
' acknowledgement. A reply that is not an acknowledgement is parsed into m_Fault, GetOpenApiError
' is called and False is returned. WriteUserAuthSettingForAppend writes the device-assigned AuthNo
' back into each appended user, and WriteUserAuthData sends each user's AuthNo. When both work on
' the same user objects, the append has to run first.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.SdkLibV55.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message


Namespace SdkLibV55.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Shared Variables"

#Region "m_CurrentCallbackPort"
#End Region

#Region "m_targetDevice"
#End Region

#Region "m_Req OfferingServiceへリクエストを処理するためのオブジェクト"
#End Region

#Region "m_Response OfferingServiceからの応答電文"

#End Region

#Region "m_AuthKey 認証キー"
#End Region

#Region "m_LockKey ロックキー"
#End Region

#Region "m_OapVersion"
#End Region

#Region "m_MessageNamespace メッセージを取り扱う時の名前空間"

#End Region

#Region "m_Fault"

#End Region

#Region "m_DataFolder"

#End Region

#Region "myLogger 処理ログ、ダンプログを記録するオブジェクト"
#End Region

#Region "m_FileID"
#End Region

#Region "m_rnd AuthType=None処理で必要"
#End Region

#Region "A4300-1072対応"
#End Region

#End Region

        ''' <summary>
        ''' ネットワーク設定を行う
        ''' </summary>
        ''' <returns>成功：True 失敗：False</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkWindowsNetwork() As Boolean
            ' Both connection values stay 0 here. They go to m_Req.Request as its second and third
            ' arguments in the order timeout, enable.
            Dim nocsTimeout As Integer = 0
            Dim nocsEnable As Integer = 0

            Try
                ' Builds the WindowsNetwork settings fragment from the target device's
                ' NetworkSetting. The PKI mode flag from the permanent security setting is passed
                ' in so the fragment can depend on it.
                Dim networkWindowsNetwork As String = CMessageUtility.GetDeviceNetworkSetting_WindowsNetwork( _
                    m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, _
                    m_MessageNamespace, _
                    m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsPkiMode)


                ' The fragment is wrapped in a WindowsNetwork element, and RequestItem names which
                ' part of the device detail is being set. AuthKey, LockKey and the fragment are
                ' inserted into the text exactly as they are.
                Dim request As String = String.Format("<AppReqSetDeviceInfoDetail>" _
                                                      & "<RequestItem>WindowsNetwork</RequestItem>" _
                                                      & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                      & "<LockKey>{1}</LockKey>" _
                                                      & "<WindowsNetwork>{2}</WindowsNetwork>" _
                                                      & "</AppReqSetDeviceInfoDetail>", _
                                                      m_AuthKey, _
                                                      m_LockKey, _
                                                      networkWindowsNetwork)
                myLogger.XmlLog("WriteNetworkWindowsNetwork_In", request)
                ' The returned reply string is the only input for the success check and the
                ' m_Fault parsing that follow.
                Dim response As String = m_Req.Request("AppReqSetDeviceInfoDetail", nocsTimeout, nocsEnable, request)
                myLogger.XmlLog("WriteNetworkWindowsNetwork_Out", response)
                ' Keeping the raw reply in m_Response lets callers inspect it after a rejection as
                ' well as after success.
                m_Response = response
                ' Only an acknowledgement counts as success. Any other reply takes the error
                ' branch and returns False.
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    log("WriteNetworkWindowsNetwork", True)
                Else
                    ' Parsing the error and calling GetOpenApiError are wrapped so that a reply
                    ' that cannot be parsed still ends in a logged False here, not in the outer
                    ' Catch.
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkWindowsNetwork", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception while building, sending or parsing ends here as a logged False and
                ' is not rethrown. If it happened before the reply arrived, m_Response still holds
                ' the previous call's reply.
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' ネットワーク設定を行う
        ''' </summary>
        ''' <returns>成功：True 失敗：False</returns>
        ''' <remarks></remarks>
        Public Function WriteNetworkWebDav() As Boolean
            ' Both values stay 0 and are passed in the same timeout, enable order as in the
            ' WindowsNetwork write.
            Dim nocsTimeout As Integer = 0
            Dim nocsEnable As Integer = 0

            Try
                ' Builds the WebDav fragment from the same NetworkSetting. Unlike the
                ' WindowsNetwork builder, no PKI flag is passed.
                Dim networkWebDav As String = CMessageUtility.GetDeviceNetworkSetting_WebDav( _
                    m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, _
                    m_MessageNamespace)

                ' Unlike the WindowsNetwork request, the fragment is inserted with no wrapper
                ' element. The request body therefore holds whatever elements the fragment itself
                ' supplies.
                Dim request As String = String.Format("<AppReqSetDeviceInfoDetail>" _
                                                      & "<RequestItem>WebDav</RequestItem>" _
                                                      & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                      & "<LockKey>{1}</LockKey>" _
                                                      & "{2}" _
                                                      & "</AppReqSetDeviceInfoDetail>", _
                                                      m_AuthKey, _
                                                      m_LockKey, _
                                                      networkWebDav)
                myLogger.XmlLog("WriteNetworkWebDav_In", request)
                ' The request name is the same as for WindowsNetwork. Only RequestItem and the
                ' inserted fragment tell the two writes apart.
                Dim response As String = m_Req.Request("AppReqSetDeviceInfoDetail", nocsTimeout, nocsEnable, request)
                myLogger.XmlLog("WriteNetworkWebDav_Out", response)
                m_Response = response
                ' An acknowledgement is logged as success. Anything else records m_Fault and
                ' returns False below.
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    log("WriteNetworkWebDav", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    log("WriteNetworkWebDav", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions are swallowed and reported only as False plus a log entry.
                log("WriteNetworkWebDav", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' ユーザー認証設定を行う
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthSettingForAppend(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection, ByVal _AuthMode As Device.UserAuth.Parameter.CAuthMode) As Boolean
            ' 対応機能かどうかチェックする
            '　非対応ならTrueを返す
            If Not isSupportUser() Then
                ' Devices without user support are treated as success so that a caller's chain of
                ' writes can continue. An empty or Nothing collection below is handled the same
                ' way.
                Return True
            End If

            ' データの存在チェック
            If (_UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0) Then
                ' データが無い場合は何もせずTrue
                Return True
            End If

            ' Boolean.ToString gives "True"/"False". ToLower later turns these into "true"/"false"
            ' for the Auto and OverWrite elements.
            Dim isAutomated As Boolean = True ' [auto number added]
            Dim overWrited As Boolean = False ' [over write]
            Dim nocsEnable As Integer = 0
            ' nocsEnable (0) and nocsTimeout (1000) go to m_Req.Request as its second and third
            ' arguments, in that order.
            Dim nocsTimeout As Integer = 1000
            Dim idx As Integer
            Dim successCount As Integer = 0

            Try
                ' Users are processed in collection order. The loop stops at the first rejected
                ' user, so users before it stay registered on the device and users after it are
                ' never sent.
                For idx = 0 To _UserInfoCollection.Count - 1
                    Dim targetUserInfo As Device.UserAuth.CUserInfo = _UserInfoCollection.Item(idx)

                    'Append の場合、編集フラグ = Add を対象とする
                    If targetUserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended Then
                        ' 命令パケット生成
                        targetUserInfo.AuthUserSetting.AuthNo = "0" 'ユーザー認証設定の採番はしないので、OAPIの仕様に従い 0を設定する
                        ' The message is built after AuthNo is reset, so the device receives 0.
                        ' The password flag comes from _AuthMode through IsDeletePassword; for
                        ' example, AuthType "Server" gives True.
                        Dim authSetting As String = CMessageUtility.GetAuthUserSettingMessage(targetUserInfo.AuthUserSetting, _
                                                                                              m_MessageNamespace, _
                                                                                              isSupportUserAuthAndTrack(), _
                                                                                              IsDeletePassword(_AuthMode))
                        Dim requestFormat As String = "<AppReqSetUserAuthSetting>" _
                            & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                            & "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" _
                            & "<LockKey>{3}</LockKey>" _
                            & "{4}" _
                            & "</AppReqSetUserAuthSetting>"
                        ' With Auto true and OverWrite false the CreateCondition becomes
                        ' <Auto>true</Auto><OverWrite>false</OverWrite>.
                        Dim request As String = String.Format(requestFormat, m_AuthKey, isAutomated.ToString.ToLower, overWrited.ToString.ToLower, m_LockKey, authSetting)
                        myLogger.XmlLog("WriteUserAuthSettingForAppend_In", request)
                        ' Each appended user costs one separate request and reply.
                        Dim response As String = m_Req.Request("AppReqSetUserAuthSetting", nocsEnable, nocsTimeout, request)
                        myLogger.XmlLog("WriteUserAuthSettingForAppend_Out", response)
                        m_Response = response

                        ' 正常応答なら
                        If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            ' The number returned in the reply replaces the 0 on the caller's own
                            ' user object, so later steps using that object see the device's
                            ' number. On a rejection AuthNo stays "0".
                            targetUserInfo.AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(response, m_MessageNamespace)
                            successCount += 1
                            ' Each success is logged under the user's name.
                            log("RegistUserAuthSetting", True, targetUserInfo.AuthUserSetting.UserName)
                        Else    ' 異常応答なら
                            Try
                                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try

                            Dim errorDetail As String = ""
                            If m_Fault IsNot Nothing Then
                                errorDetail = m_Fault.detail.Result.ErrorDetails
                            End If

                            log("RegistUserAuthSetting", False, targetUserInfo.AuthUserSetting.UserName)
                            ' Returns on the first rejection with no rollback of users already
                            ' registered in this loop.
                            Return False
                        End If
                    End If
                Next

                Return True
            Catch ex As Exception
                ' An exception is logged with the text "Exception" in place of a user name.
                log("RegistUserAuthSetting", False, "Exception")
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' ユーザー情報をパッケージで書き込む
        ''' </summary>
        ''' <param name="_UserInfoCollection"></param>
        ''' <param name="executedCount"></param>
        ''' <param name="dProgressValue"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteUserByPackage(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection, _
                                           ByRef executedCount As Integer, _
                          Optional ByVal dProgressValue As Double = 0) As Boolean
            ' 対応機能かどうかチェックする.
            ' 非対応ならTRUEを返す.
            If Not isSupportUser() Then
                ' As in the append method, unsupported devices count as success. These early
                ' returns come before the Try, so executedCount keeps the caller's value.
                Return True
            End If

            ' データの存在チェック.
            If (_UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0) Then
                ' データが無い場合は何もせずTRUEを返す.
                Return True
            End If

            Dim nocsEnable As Integer = 0
            ' nocsEnable (0) and nocsTimeout (1000) are passed as the second and third arguments,
            ' in that order.
            Dim nocsTimeout As Integer = 1000
            Dim successCount As Integer = 0
            Dim failedCount As Integer = 0
            Dim result As Boolean = True
            ' The package request object is serialized as the XML body. The user data itself
            ' travels separately as the attached CSV file.
            Dim setPackageData As New CAppReqSetPackageData
            ' The attachment path is chosen before the Try, so the Finally block can delete the
            ' file on every exit from the Try.
            Dim attachedFile As String = getAttachFileName("tmppkgu0")
            Dim dictionaryHashTable As New Hashtable
            Dim message As Hashtable = New Hashtable()

            Try
                setPackageData.OperatorInfo.AuthKey = m_AuthKey
                setPackageData.LockKey = m_LockKey
                setPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
                ' Reporting is switched on with this object's m_MyAddress and
                ' m_CurrentCallbackPort as the report destination. The operation is Add in CSV
                ' format with StartFlag Off.
                setPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                setPackageData.ReportInfo.Address = m_MyAddress
                setPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                setPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
                setPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                setPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' m_FileID is incremented before each package, so every package sent by this
                ' object gets a new FileID. That FileID is also the key into m_HashTableFileID
                ' below.
                m_FileID = m_FileID + 1
                setPackageData.FileID = m_FileID
                ' Serialization happens after every field is set, so nothing assigned later
                ' reaches the XML body.
                Dim CSVAppReq As String = CXmlSerializeUtility.GetSerializedXml(setPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' Writes the CSV attachment into attachedFile from the whole collection, using the
                ' OAP major and minor version and the product name. It also fills
                ' dictionaryHashTable, which is stored with the FileID below.
                CMessageUtility.MakeUserPackageData( _
                    Me.m_OapVersion.Major.ToString, _
                    Me.m_OapVersion.Minor.ToString, _
                    Me.m_ProductName, _
                    attachedFile, _
                    _UserInfoCollection, _
                    dictionaryHashTable)
                Me.myLogger.XmlLog("WriteUserByPackage_In", CSVAppReq)
                ' Sends the XML body together with the attachment file path. result (True) is
                ' passed as the last argument.
                Dim response As String = Me.m_Req.Request("AppReqSetPackageData", nocsEnable, nocsTimeout, CSVAppReq, attachedFile, result)
                Me.myLogger.XmlLog("WriteUserByPackage_Out", response)
                Me.m_Response = response
                ' The attachment path is logged while the file still exists; Finally deletes it
                ' afterwards.
                Me.myLogger.log(attachedFile, "WriteUserByPackage_AttachmentFile", "")
                ' The table is stored before the acknowledgement check, so an entry exists even
                ' when the device rejects the package. For example, FileID 3 gives
                ' m_HashTableFileID(3) holding "RegistUserAuthSettingMsg" mapped to
                ' dictionaryHashTable.
                message.Add("RegistUserAuthSettingMsg", dictionaryHashTable)
                m_HashTableFileID(m_FileID) = message

                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    Me.log("SetPackageData", True, GetMessageResource("UserSetting"))
                Else
                    ' Unlike the other writes, GetFault and GetOpenApiError are not wrapped here.
                    ' If either throws, the Catch below returns False without a log entry.
                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("SetPackageData", False, GetMessageResource("UserSetting"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions return False without any log entry.
                Return False
            Finally
                ' Finally runs for success, rejection and exception alike, so executedCount is
                ' always assigned and the attachment is always removed once the Try is entered.
                executedCount = successCount
                If File.Exists(attachedFile) Then
                    File.Delete(attachedFile)
                End If
            End Try

        End Function

        ''' <summary>
        ''' 公開ユーザーを装置へ書き込む
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WritePublicUser() As Boolean

            ' Authモードを取得 
            ' 公開ユーザー機能 非対応の機種はNone
            If Not isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) Then
                ' Returns True without sending anything when isPublicOn is False for the device's
                ' auth setting.
                Return True
            End If

            ' Automatic numbering is off and overwriting is on, the reverse of the append method.
            ' The request therefore writes onto the existing public user entry.
            Dim isAutomatic As Boolean = False
            Dim nocsTimeout As Integer = 1000
            Dim overWrited As Boolean = True
            Dim nocsEnable As Integer = 0

            Try
                Dim publicUserInfo As New Device.UserAuth.CUserInfo
                ' The message is built from what Copy returns, not from the device's stored
                ' PublicUserSetting object.
                publicUserInfo.AuthUserSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy()

                ' Athoで認証される機種の場合は,もともとの公開ユーザーのパスワードを送ってしまうが, デバイス側で無視されるので無視
                Dim authUserSettingMessage As String = CMessageUtility.GetAuthUserSettingMessage(publicUserInfo.AuthUserSetting, _
                                                                                                 m_MessageNamespace, _
                                                                                                 isSupportUserAuthAndTrack(), _
                                                                                                 IsDeletePassword(m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode))
                Dim requestFormat As String = "<AppReqSetUserAuthSetting>" _
                    & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                    & "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" _
                    & "<LockKey>{3}</LockKey>" _
                    & "{4}" _
                    & "</AppReqSetUserAuthSetting>"
                ' The result is, for example, <Auto>false</Auto><OverWrite>true</OverWrite> inside
                ' CreateCondition.
                Dim request As String = String.Format(requestFormat, m_AuthKey, isAutomatic.ToString.ToLower, overWrited.ToString.ToLower, m_LockKey, authUserSettingMessage)
                myLogger.XmlLog("WritePublicUser_In", request)
                ' The public user is sent with the same request name as ordinary users and differs
                ' only in the CreateCondition values.
                Dim response As String = m_Req.Request("AppReqSetUserAuthSetting", nocsEnable, nocsTimeout, request)
                myLogger.XmlLog("WritePublicUser_Out", response)
                m_Response = response
                ' The log key RegistPublicUserSetting is shared with the other overload. The
                ' XmlLog tags tell the two apart.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("RegistPublicUserSetting", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    Dim errorDetail As String = ""
                    If m_Fault IsNot Nothing Then
                        errorDetail = m_Fault.detail.Result.ErrorDetails
                    End If

                    ' A rejection is logged and reported as False. m_Fault keeps whatever GetFault
                    ' returned, for the caller to read.
                    log("RegistPublicUserSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions are reported only as False plus the log entry.
                log("RegistPublicUserSetting", False)
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Maps the AuthType text of an auth mode to the password flag passed to
        ''' GetAuthUserSettingMessage.
        ''' </summary>
        Private Function IsDeletePassword(AuthType As Device.UserAuth.Parameter.CAuthMode) As Boolean
            ' "Device" gives False and "MiddleServer", "Server" or "None" give True. Any other
            ' text, including an empty or Nothing value, falls to Case Else and gives False.
            Select Case AuthType.AuthType
                Case "Device"
                    Return False
                Case "MiddleServer", _
                    "Server", _
                    "None"
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' 公開ユーザーを装置へ書き込む
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WritePublicUser(ByVal _publicUserInfo As Device.UserAuth.CUserInfo) As Boolean
            ' This overload checks isSupportPublicUser, not isPublicOn of the device's auth
            ' setting.
            If Not isSupportPublicUser() Then
                Return True
            End If

            Dim isAutomatic As Boolean = False
            Dim nocsTimeout As Integer = 1000
            Dim overWrited As Boolean = True
            Dim nocsEnable As Integer = 0

            Try
                Dim publicUserInfo As New Device.UserAuth.CUserInfo
                ' The newly created instance is immediately replaced by the copy of the caller's
                ' user info, and the message is built from that copy.
                publicUserInfo = _publicUserInfo.Copy()

                ' The password flag is always True here, whatever the auth mode, unlike the
                ' parameterless overload, which derives it through IsDeletePassword.
                Dim authUserSettingMessage As String = CMessageUtility.GetAuthUserSettingMessage(publicUserInfo.AuthUserSetting, _
                                                                                                 m_MessageNamespace, _
                                                                                                 isSupportUserAuthAndTrack(), _
                                                                                                 True)
                Dim requestFormat As String = "<AppReqSetUserAuthSetting>" _
                    & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                    & "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" _
                    & "<LockKey>{3}</LockKey>" _
                    & "{4}" _
                    & "</AppReqSetUserAuthSetting>"
                Dim request As String = String.Format(requestFormat, m_AuthKey, isAutomatic.ToString.ToLower, overWrited.ToString.ToLower, m_LockKey, authUserSettingMessage)
                ' The distinct XmlLog tags separate this overload's traffic from the parameterless
                ' WritePublicUser.
                myLogger.XmlLog("WritePublicUser_with_UserInfo_In", request)
                Dim response As String = m_Req.Request("AppReqSetUserAuthSetting", nocsEnable, nocsTimeout, request)
                myLogger.XmlLog("WritePublicUser_with_UserInfo_Out", response)
                m_Response = response
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("RegistPublicUserSetting", True)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    Dim errorDetail As String = ""
                    If m_Fault IsNot Nothing Then
                        errorDetail = m_Fault.detail.Result.ErrorDetails
                    End If

                    ' A rejection returns False after logging. Error details stay available in
                    ' m_Fault.
                    log("RegistPublicUserSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("RegistPublicUserSetting", False)
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' 認証データを書き込む
        ''' </summary>
        ''' <param name="executedCount">実行した件数</param>
        ''' <param name="dProgressValue">進捗率が１つの処理の何％を占めるのか等を指示する数値</param>
        ''' <returns>成功 True 失敗 False</returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthData(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
            ' ログインユーザー一覧取得機能 非対応機種はダミーのTrue
            If Not isSupportUser() Then
                ' These early returns come before the Try, so executedCount keeps the caller's
                ' value.
                Return True
            End If

            ' 認証デバイス設定項目 非対応機種はダミーのTrue
            If Not isSupportAuthDevice() Then
                ' A device without auth-device settings also counts as success, with nothing sent.
                Return True
            End If


            ' 認証データ種別を取得
            Dim AuthType = GetAuthDataType()
            ' Passed as the second argument; nocsEnable (1000) is passed as the third.
            Dim nocsTimeOut As Integer = 0
            Dim successCount As Integer = 0
            Dim nocsEnable As Integer = 1000        'connection確立までの待ち時間(msec)
            Dim blockSize As Integer = 100

            Dim nocsWritable As Boolean = False
            Dim statusMessage As String = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
            ' Built once from the collection size, for example "/10" for ten users, and appended
            ' to each progress message.
            Dim countText As String = "/" & m_targetDevice.DeviceData.Authentication.UserCollection.Count
            Dim tempFilePath As String = Nothing
            Dim requestBody As String
            Dim responseBody As String

            ' 生体認証中連番だったらデフォルトをセット
            Dim attachmentDataLengthBitBody As String = "Au101"

            Try        ' 認証データを書き込む
                ' Iterates the source collection by index and reads DeviceDataB02 at the same
                ' index. Both collections must therefore hold the same users in the same order,
                ' with B02 at least as long.
                For idx As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                    Dim sourceUser As Device.UserAuth.CUserInfo = m_targetDevice.DeviceData.Authentication.UserCollection.Item(idx)
                    Dim targetUser As Device.UserAuth.CUserInfo = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(idx)
                    Dim bodyType As String = ""
                    Dim cardType As String = ""
                    Dim length As Integer

                    ' Sends appended users that have any auth data, and registered users whose
                    ' data differs from the B02 copy. A registered user with unchanged data, or a
                    ' user with any other edit flag, is skipped.
                    If ((sourceUser.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended) And (sourceUser.UserAuthData.AuthData IsNot Nothing)) _
                    OrElse ((sourceUser.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered) And ((sourceUser.UserAuthData.AuthData IsNot Nothing) And (sourceUser.UserAuthData.AuthData <> targetUser.UserAuthData.AuthData))) Then

                        ' Each case sets the element name, card type and attachment size: 8*2=16
                        ' for most cards, 136*2=272 for FcfGeneral, FcfCampus and Ssfc, and
                        ' 188*2=376 for biometric. Types not listed leave bodyType empty.
                        Select Case AuthType
                            Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                bodyType = "BiometricAuth"
                                cardType = ""
                                length = 188 * 2
                                ' Only the biometric case replaces the "Au101" default, using
                                ' GetBioAuthType(376). Because the type is fixed for the call,
                                ' card calls always send "Au101".
                                attachmentDataLengthBitBody = Me.GetBioAuthType(length)
                            Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                                bodyType = "CardAuth"
                                cardType = "Felica"
                                length = 8 * 2
                            Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                bodyType = "CardAuth"
                                cardType = "Mifare"
                                length = 8 * 2
                            Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                                bodyType = "CardAuth"
                                cardType = "Hid"
                                length = 8 * 2
                            Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                                bodyType = "CardAuth"
                                cardType = "FcfGeneral"
                                length = 136 * 2
                            Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                                bodyType = "CardAuth"
                                cardType = "FcfCampus"
                                length = 136 * 2
                            Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                                bodyType = "CardAuth"
                                cardType = "Ssfc"
                                length = 136 * 2
                            Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                bodyType = "CardAuth"
                                cardType = "LegicPid"
                                length = 8 * 2
                            Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                bodyType = "CardAuth"
                                cardType = "MifarePid"
                                length = 8 * 2
                            Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass  ' [Smart Enhancement] Add
                                bodyType = "CardAuth"
                                cardType = "HidIClass"
                                length = 8 * 2
                            Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android   ' [#906] Add
                                bodyType = "CardAuth"
                                cardType = "Android"
                                length = 8 * 2

                        End Select

                        '認証種類が未設定の場合は,再送信不要の為処理しない.
                        If bodyType.Equals("") Then
                            ' Because the type is the same for every user, an unlisted type skips
                            ' all users. The method then returns True with executedCount 0.
                            Continue For
                        End If



                        If sourceUser.UserAuthData.AuthData IsNot Nothing Then
                            ' Empty auth data is skipped too, with no request sent and nothing
                            ' counted.
                            If sourceUser.UserAuthData.AuthData.Length > 0 Then

                                ' The progress text uses the user's position in the collection,
                                ' not the number sent so far. For example, the third of ten users
                                ' shows statusMessage followed by "3/10".
                                RaiseEvent NowExcutingStatus(statusMessage & (idx + 1) & countText)
                                '最低限の桁数に満たない場合は,Fをうめる
                                sourceUser.UserAuthData.AuthData = sourceUser.UserAuthData.AuthData.PadRight(length * 2, "F"c)

                                ' The padding above is written back onto the source user, so the
                                ' data stays padded after this call. PadRight never shortens, so a
                                ' Felica value is padded to 32 characters but longer data passes
                                ' unchanged. The random m_rnd suffix keeps file names apart even
                                ' when users share an AuthNo such as "0".
                                tempFilePath = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", sourceUser.AuthUserSetting.AuthNo, m_rnd.Next())
                                ' The attachment is written with the same length that AuthDataSize
                                ' reports in the request.
                                CMessageUtility.MakeAttachDataFile(tempFilePath, sourceUser.UserAuthData.AuthData, length)

                                ' DeviceAuthMethod carries bodyType, and AuthDataSize carries the
                                ' byte length from the Select.
                                requestBody = String.Format("<AppReqSetUserAuthData>" _
                                            & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                            & "<LockKey>{1}</LockKey>" _
                                            & "<AuthNo>{2}</AuthNo>" _
                                            & "<DeviceAuthMethod>{3}</DeviceAuthMethod>" _
                                            & "<CardType>{4}</CardType>" _
                                            & "<BiometricAuthDeviceType>{5}</BiometricAuthDeviceType>" _
                                            & "<AuthDataSize>{6}</AuthDataSize>" _
                                            & "</AppReqSetUserAuthData>", _
                                            m_AuthKey, m_LockKey, sourceUser.AuthUserSetting.AuthNo, bodyType, cardType, attachmentDataLengthBitBody, length)

                                If AuthType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                                    ' For biometric the cardType is empty, so the empty CardType
                                    ' element is removed instead of being sent.
                                    requestBody = requestBody.Replace("<CardType></CardType>", "")
                                End If

                                myLogger.XmlLog("WriteUserAuthData_In", requestBody)

                                ' Set to True right before the call and passed as the last
                                ' argument together with the temp file path.
                                nocsWritable = True
                                'OpenApiCall
                                responseBody = m_Req.Request("AppReqSetUserAuthData", nocsTimeOut, nocsEnable, requestBody, tempFilePath, nocsWritable)

                                myLogger.XmlLog("WriteUserAuthData_Out", responseBody)
                                ' m_Response holds only the reply for the most recent user sent.
                                m_Response = responseBody
                                myLogger.log(tempFilePath, "WriteUserAuthData_AttachmentFile", "")

                                ' The temp file is deleted right after the reply and before the
                                ' acknowledgement check, so it is removed on both success and
                                ' rejection. Errors while deleting are ignored.
                                Try
                                    If File.Exists(tempFilePath) Then
                                        File.Delete(tempFilePath)
                                    End If
                                Catch ex As Exception
                                End Try

                                If CMessageUtility.IsAck(responseBody, m_MessageNamespace) Then
                                    ' Only acknowledged users are counted, and that count becomes
                                    ' executedCount.
                                    successCount += 1
                                    log("SetUserAuthData", True, sourceUser.AuthUserSetting.UserName)
                                Else
                                    Try
                                        ' 異常
                                        m_Fault = CMessageUtility.GetFault(responseBody, m_MessageNamespace)
                                        GetOpenApiError()
                                    Catch ex As Exception
                                    End Try

                                    Dim errorDetail As String = ""
                                    If m_Fault IsNot Nothing Then
                                        errorDetail = m_Fault.detail.Result.ErrorDetails
                                    End If

                                    log("SetUserAuthData", False, sourceUser.AuthUserSetting.UserName)
                                    ' The first rejection ends the call. Data already written for
                                    ' earlier users stays on the device, and executedCount reports
                                    ' how many were written.
                                    Return False
                                End If

                            End If
                        End If
                    End If
                Next
                ' True is also returned when no user needed sending.
                Return True
            Catch ex As Exception
                ' Only the most recent temp path can still exist, because earlier files were
                ' deleted after their own requests. File.Exists returns False when the path is
                ' Nothing.
                Try
                    If System.IO.File.Exists(tempFilePath) Then
                        System.IO.File.Delete(tempFilePath)
                    End If
                Catch
                End Try
                log("SetUserAuthData", False, "Exception")
                Return False
            Finally
                ' Runs on every exit from the Try, so success, rejection and exception all report
                ' the number of acknowledged users.
                executedCount = successCount    ' 実行に成功した件数
            End Try
        End Function
    End Class
End Namespace
