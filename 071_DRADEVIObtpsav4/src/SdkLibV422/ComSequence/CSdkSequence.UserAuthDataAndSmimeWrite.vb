' Writes user authentication data, public-user settings, per-user authentication data, S/MIME
' certificates and address photos to the device, each as XML request and reply exchanges through
' m_Req. Each write method first checks a support or state test and returns True without sending
' when the feature is off or there is nothing to write. Otherwise it builds an XML request that
' carries m_AuthKey and m_LockKey, logs it, sends it, keeps the raw reply in m_Response and checks
' the reply for an acknowledgement. A reply without an acknowledgement is parsed into m_Fault,
' GetOpenApiError is called, a failure is logged and False is returned at once, so later items in
' a loop are never sent. Binary payloads go through temporary files in m_DataFolder, which are
' attached to the request and deleted after it.
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Imports kARP = DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Namespace SdkLibV422.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "Member"

        ''' <summary>
        ''' Callback port written into ReportInfo.PortNo of package requests, paired with
        ''' m_MyAddress, so that the receiver of the request is told where to report back.
        ''' </summary>
        Protected m_CurrentCallbackPort As Integer

        '' ログイン失敗情報
        '' フォルト

        Protected m_FileID As Integer
        ''' <summary>
        ''' Address written into ReportInfo.Address of package requests; it must be set before
        ''' WriteUserByPackage builds its request.
        ''' </summary>
        Protected m_MyAddress As String
        ''' <summary>
        ''' Maps a package FileID to a Hashtable whose "RegistUserAuthSettingMsg" entry holds the
        ''' file table filled while the package was built; the indexer assignment replaces any
        ''' earlier entry with the same id.
        ''' </summary>
        Protected m_HashTableFileID As Hashtable
        '' 実行されているシーケンスのパーセンテージを示すイベント
#End Region

#Region "UserAuth"
        ''' <summary>
        ''' ユーザー認証情報をパッケージデータで書き込む
        ''' </summary>
        ''' <param name="_UserInfoCollection">更新、新規作成するユーザーの一覧</param>
        ''' <returns>true 成功　　false失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteUserByPackage(ByVal _UserInfoCollection As DataObjectV422.Device.UserAuth.CUserInfoCollection, _
                                            ByRef executedCount As Integer, _
                                            Optional ByVal dProgressValue As Double = 0) As Boolean
            ' Unsupported users and an empty or Nothing collection both count as success, so a
            ' caller running several steps in a row does not treat a skipped step as a failure.
            If Me.isSupportUser = False Then Return True
            '	Userが0人なら、実行する必要なし
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then Return True

            ' Starts as True and is passed to Request together with the attachment path, in the
            ' same way the other attachment-sending methods pass their own flag.
            Dim bRetSuccess As Boolean
            Dim hashFiles As Hashtable
            Dim hashTmp As Hashtable

            Dim total As Integer = 0
            Dim executedIndex As Integer = 0
            ' executedIndex 0 and interval 1000 are the same values every request in this file
            ' passes to Request.
            Dim executingInterval As Integer = 1000
            bRetSuccess = True

            ' 通信用画像ファイル
            Dim pkgImage As String
            ' 通信用XMLテキスト
            Dim pkgXML As String
            '戻り値XML
            Dim retXml As String
            ' The fields set below describe the package operation and are then serialised into the
            ' XML body.
            Dim objReq As New Utility.Message.CAppReqSetPackageData

            ' Path of the temporary CSV package; the Finally block deletes it whether the request
            ' succeeds, fails or throws.
            Dim packageUserFile As String = Me.getAttachFileName("tmppkgu0")

            hashFiles = New Hashtable()
            hashTmp = New Hashtable()
            Try
                objReq.OperatorInfo.AuthKey = m_AuthKey
                objReq.LockKey = m_LockKey
                objReq.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.UserAuth
                ' Reporting is switched on and pointed at m_MyAddress and m_CurrentCallbackPort.
                objReq.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
                objReq.ReportInfo.Address = Me.m_MyAddress
                objReq.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                ' The package is sent as an Add operation in CSV format with StartFlag Off.
                objReq.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
                objReq.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                objReq.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
                ' The counter is bumped before use, so each package gets a new id: if m_FileID is
                ' 3, the request carries 4 and the file table is stored under key 4. The bump also
                ' happens when the request later fails, so ids are never reused.
                Me.m_FileID = Me.m_FileID + 1
                objReq.FileID = Me.m_FileID
                ' The request is serialised with m_MessageNamespace, the same namespace used later
                ' by IsAck and GetFault to read the reply.
                pkgXML = Utility.CXmlSerializeUtility.GetSerializedXml(objReq, GetType(Utility.Message.CAppReqSetPackageData), Me.m_MessageNamespace)
                'パッケージデータにユーザー認証機能情報を追加
                Utility.CMessageUtility.MakeUserPackageData(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, Me.m_ProductName, packageUserFile, _UserInfoCollection, hashFiles)
                ' MakeUserPackageData has already written packageUserFile from the user collection
                ' and filled hashFiles; it has to run before Request because that file is sent as
                ' the attachment.
                Me.myLogger.XmlLog("WriteUserByPackage_In", pkgXML)
                ' The serialised request goes out with the package file attached.
                retXml = Me.m_Req.Request("AppReqSetPackageData", executedIndex, executingInterval, pkgXML, packageUserFile, bRetSuccess)
                Me.myLogger.XmlLog("WriteUserByPackage_Out", retXml)
                ' m_Response keeps only the latest raw reply; every request in this file
                ' overwrites it.
                Me.m_Response = retXml

                ' The attachment name is logged here, before the Finally block deletes the file.
                Me.myLogger.log(packageUserFile, "WriteUserByPackage_AttachmentFile", "")

                ' The file table is stored under the new FileID before the acknowledgement check,
                ' so it is kept even when the device rejects the package.
                hashTmp.Add("RegistUserAuthSettingMsg", hashFiles)
                Me.m_HashTableFileID(Me.m_FileID) = hashTmp
                'レスポンス確認
                If Utility.CMessageUtility.IsAck(retXml, Me.m_MessageNamespace) Then
                    Me.log("SetPackageData", True, GetMessageResource("UserSetting"))
                Else
                    ' GetFault is not wrapped in its own Try here, so if parsing throws, control
                    ' goes to the outer Catch and returns False without the failure log.
                    Me.m_Fault = Utility.CMessageUtility.GetFault(retXml, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("SetPackageData", False, GetMessageResource("UserSetting"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Any exception, including one from building or sending the package, ends in False
                ' with no log entry in this method.
                Return False
            Finally
                ' Because it is in Finally, executedCount is assigned from total on every path,
                ' including the early Return statements inside the Try.
                executedCount = total

                ' The File.Exists check keeps the delete from running when the package file was
                ' never created.
                If IO.File.Exists(packageUserFile) Then IO.File.Delete(packageUserFile)
            End Try
        End Function

        ''' <summary>
        ''' Sends the device's own public-user setting from m_targetDevice as
        ''' AppReqSetUserAuthSetting; when isPublicOn reports the public user is off for that auth
        ''' setting, it returns True without sending anything.
        ''' </summary>
        Public Function WritePublicUser() As Boolean
            If isPublicOn(Me.m_targetDevice.DeviceData.Authentication.AuthSetting) = False Then Return True
            '設定対象外の機種であれば、何もせずにreturn
            Dim iExecuteIndex As Integer = 0
            Dim iExecuteInterval As Integer = 1000
            ' Auto False and OverWrite True go into CreateCondition in lower case, because
            ' Boolean.ToString gives "False" and "True".
            Const bAuto As Boolean = False
            Const bOverWrite As Boolean = True
            Dim strRes As String
            Dim strReq As String
            Dim strAuthUserSettingMessage As String
            Dim pubAuthUserInfo As DataObjectV422.Device.UserAuth.CUserInfo

            Try
                pubAuthUserInfo = New DataObjectV422.Device.UserAuth.CUserInfo
                ' The message is built from a copy of PublicUserSetting rather than from the
                ' device model object itself.
                pubAuthUserInfo.AuthUserSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy()
                ' The last argument comes from IsDeletePassword on the current auth mode: True for
                ' server-based modes and None, False for Device.
                strAuthUserSettingMessage = Utility.CMessageUtility.GetAuthUserSettingMessage(pubAuthUserInfo.AuthUserSetting, Me.m_MessageNamespace, _
                                                                                            Me.isSupportUserAuthAndTrack, _
                                                                                            Me.IsDeletePassword(Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode))
                'AppReqSetUserAuthSetting要求作成
                strReq = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", _
                                       Me.m_AuthKey, _
                                       bAuto.ToString.ToLower, _
                                       bOverWrite.ToString.ToLower, _
                                       Me.m_LockKey, _
                                       strAuthUserSettingMessage)
                Me.myLogger.XmlLog("WritePublicUser_In", strReq)
                ' This request has no attachment, so only the XML body is passed to Request.
                strRes = Me.m_Req.Request("AppReqSetUserAuthSetting", iExecuteIndex, iExecuteInterval, strReq)
                Me.myLogger.XmlLog("WritePublicUser_Out", strRes)
                Me.m_Response = strRes
                ' An acknowledgement logs success. Any other reply falls through to fault handling
                ' and returns False.
                If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    Me.log("RegistPublicUserSetting", True)
                Else
                    Dim strErrDetails As String
                    Try
                        ' Fault parsing sits in its own empty Try, so a reply that cannot be
                        ' parsed still reaches the failure log and the False return.
                        Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception

                    End Try

                    strErrDetails = ""
                    ' If GetFault threw, m_Fault was not reassigned and can still hold a fault
                    ' from an earlier request; the Nothing check only guards the property read.
                    If Me.m_Fault IsNot Nothing Then
                        strErrDetails = Me.m_Fault.detail.Result.ErrorDetails
                    End If
                    Me.log("RegistPublicUserSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions while building or sending are logged under the same key as a rejected
                ' reply.
                Me.log("RegistPublicUserSetting", False)
                Return False
            Finally
            End Try
        End Function
        ''' <summary>
        ''' Maps the AuthType string to the delete-password flag: "Device" gives False;
        ''' "MiddleServer", "Server" and "None" give True; any other value also gives False.
        ''' </summary>
        Private Function IsDeletePassword(ByVal AuthType As DataObjectV422.Device.UserAuth.Parameter.CAuthMode) As Boolean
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
        ''' Overload that sends a public user supplied by the caller. It is gated by
        ''' isSupportPublicUser instead of the device's public-user state, and it always passes True
        ''' as the delete-password flag.
        ''' </summary>
        Public Function WritePublicUser(ByVal _publicUserInfo As DataObjectV422.Device.UserAuth.CUserInfo) As Boolean
            If isSupportPublicUser() = False Then Return True
            '設定対象外の機種であれば、何もせずにreturn
            Dim iExecuteIndex As Integer = 0
            Dim iExecuteInterval As Integer = 1000
            Const bAuto As Boolean = False
            Const bOverWrite As Boolean = True
            Dim strRes As String
            Dim strReq As String
            Dim strAuthUserSettingMessage As String
            Dim pubAuthUserInfo As DataObjectV422.Device.UserAuth.CUserInfo

            Try
                pubAuthUserInfo = New DataObjectV422.Device.UserAuth.CUserInfo
                ' The new instance is replaced straight away by a copy of the argument. A Nothing
                ' argument throws here and ends in the Catch, which logs and returns False.
                pubAuthUserInfo = _publicUserInfo.Copy()
                strAuthUserSettingMessage = Utility.CMessageUtility.GetAuthUserSettingMessage(pubAuthUserInfo.AuthUserSetting, Me.m_MessageNamespace, isSupportUserAuthAndTrack, True)
                'AppReqSetUserAuthSetting要求作成
                strReq = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", _
                                       Me.m_AuthKey, _
                                       bAuto.ToString.ToLower, _
                                       bOverWrite.ToString.ToLower, _
                                       Me.m_LockKey, _
                                       strAuthUserSettingMessage)

                ' The log keys differ from the parameterless overload so the two kinds of call can
                ' be told apart in the XML log.
                Me.myLogger.XmlLog("WritePublicUser_with_UserInfo_In", strReq)
                strRes = Me.m_Req.Request("AppReqSetUserAuthSetting", iExecuteIndex, iExecuteInterval, strReq)
                Me.myLogger.XmlLog("WritePublicUser_with_UserInfo_Out", strRes)
                Me.m_Response = strRes
                If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                    Me.log("RegistPublicUserSetting", True)
                Else
                    Dim strErrDetails As String
                    Try
                        Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                        Me.GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    strErrDetails = ""
                    If Me.m_Fault IsNot Nothing Then
                        strErrDetails = Me.m_Fault.detail.Result.ErrorDetails
                    End If
                    Me.log("RegistPublicUserSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Me.log("RegistPublicUserSetting", False)
                Return False
            Finally
            End Try
        End Function

#End Region

#Region "Write Auth Data"


        ''' <summary>
        ''' AuthDataを書き込む
        ''' </summary>
        ''' <param name="executedCount"></param>
        ''' <param name="dProgressValue"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthData(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

            ' Both user support and auth-device support must hold; if either is missing the method
            ' reports success without sending.
            If isSupportUser() = False Then Return True
            If isSupportAuthDevice() = False Then Return True

            ' The auth data type is read once and applies to every user in the loop, so all users
            ' are sent with the same method, card type and size.
            Dim aduth_DataType As DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()

            Dim exceuteIndex As Integer = 0
            Dim exceuteInterval As Integer = 1000

            '	終了数
            Dim iPropMaxProgress As Integer = 100
            Dim bAdd As Boolean = False
            Dim objNewModeUser As DataObjectV422.Device.UserAuth.CUserInfo
            Dim objOldModeUser As DataObjectV422.Device.UserAuth.CUserInfo

            Dim strReq As String
            Dim strRes As String

            Dim strFileName As String
            Dim strCardType As String = ""
            '	サイズ
            Dim lSize As Integer
            '	成功数
            Dim iSuccessTimes As Integer = 0
            Dim strErrDetails As String
            ' Bioの種類でプログレスバーの表示をかえる
            Dim strProgressMsg As String = ""
            ' Default biometric device type. It is also sent for card types, and it is replaced
            ' only in the Biometric branch through GetBioAuthType.
            Dim sBioAuth As String = "Au101"

            ' ステータスメッセージを送る
            Dim strStatusMsg As String = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
            ' Suffix for the progress text; with 5 users, the third status line is the resource
            ' message followed by "3/5".
            Dim strNowCountMsg As String = "/" & m_targetDevice.DeviceData.Authentication.UserCollection.Count
            Try
                ' Fixed size used for biometric data; it is both the size sent in the request and
                ' the input to GetBioAuthType.
                Const MAX_BIOAUTHSIZE = 376
                ' Index i is used on both the new-mode and the DeviceDataB02 collections, so the
                ' index must exist in both; if the older collection is shorter, Item throws and
                ' the Catch returns False.
                For i As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1

                    objNewModeUser = m_targetDevice.DeviceData.Authentication.UserCollection.Item(i)
                    objOldModeUser = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i) '20120301 Add

                    ' A user is sent when it is Modified with non-Nothing AuthData, or Registered
                    ' with non-Nothing AuthData that differs from the older model's value. A
                    ' Registered user whose data is "1234" in both models is skipped, and so is
                    ' any other edit flag.
                    If (objNewModeUser.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified And Not objNewModeUser.UserAuthData.AuthData Is Nothing) OrElse _
                       (objNewModeUser.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered And Not objNewModeUser.UserAuthData.AuthData Is Nothing And Not objNewModeUser.UserAuthData.AuthData = objOldModeUser.UserAuthData.AuthData) Then
                        ' Reset for each user, so a data type not listed below leaves it empty and
                        ' the user is skipped at the check that follows the Select.
                        strProgressMsg = ""
                        Select Case aduth_DataType
                            Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                'パターン認証では「サイズ」にパターンサイズを入れ、NewModeProperty内のF2はパターンデータの0詰めの配列を送る必要がある
                                strProgressMsg = "BiometricAuth"
                                strCardType = ""
                                ' For biometric data the size is the fixed maximum, and the device
                                ' type is taken from GetBioAuthType using that size.
                                lSize = MAX_BIOAUTHSIZE
                                sBioAuth = Me.GetBioAuthType(lSize)
                            Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                                strProgressMsg = "CardAuth"
                                strCardType = "Felica"
                                ' Card types are sent with a size of 16 or 272, depending on the
                                ' card type; strProgressMsg also becomes the DeviceAuthMethod
                                ' value in the request.
                                lSize = 16
                            Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                strProgressMsg = "CardAuth"
                                strCardType = "Mifare"
                                lSize = 16
                            Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID
                                strProgressMsg = "CardAuth"
                                strCardType = "Hid"
                                lSize = 16
                            Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FCFgeneral
                                strProgressMsg = "CardAuth"
                                strCardType = "FcfGeneral"
                                lSize = 272
                            Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FCFcampus
                                strProgressMsg = "CardAuth"
                                strCardType = "FcfCampus"
                                lSize = 272
                            Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                                strProgressMsg = "CardAuth"
                                strCardType = "Ssfc"
                                lSize = 272
                            Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                strProgressMsg = "CardAuth"
                                strCardType = "LegicPid"
                                lSize = 16
                            Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                strProgressMsg = "CardAuth"
                                strCardType = "MifarePid"
                                lSize = 16
                            Case DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                strProgressMsg = "CardAuth"
                                strCardType = "HidIClass"
                                lSize = 16
                        End Select
                        ' An empty strProgressMsg means an unhandled data type; that user is
                        ' skipped silently and does not count as a failure.
                        If Not strProgressMsg.Equals("") Then
                            If Not objNewModeUser.UserAuthData.AuthData Is Nothing Then
                                If objNewModeUser.UserAuthData.AuthData.Length > 0 Then
                                    'ステータスメッセージを送る
                                    RaiseEvent NowExcutingStatus(strStatusMsg & CStr(i + 1) & strNowCountMsg)
                                    ' AuthData is padded with 'F' to twice lSize characters and
                                    ' written back into the user object, so the padded value stays
                                    ' in the model. With lSize 16, "12AB" becomes 32 characters;
                                    ' PadRight never shortens a longer value.
                                    objNewModeUser.UserAuthData.AuthData = objNewModeUser.UserAuthData.AuthData.PadRight(lSize * 2, "F"c)
                                    '0php Debug Copy File Path Error 20120528
                                    strFileName = String.Format(Me.m_DataFolder & "\authtemp_{0}{1}.bin", objNewModeUser.AuthUserSetting.AuthNo, Me.m_rnd.Next)
                                    ' The file name combines AuthNo with a random number from
                                    ' m_rnd so that repeated calls for the same user get different
                                    ' temporary paths.
                                    Utility.CMessageUtility.MakeAttachDataFile(strFileName, objNewModeUser.UserAuthData.AuthData, lSize)

                                    'AppReqSetUserAuthData要求
                                    strReq = String.Format("<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataSize>{6}</AuthDataSize></AppReqSetUserAuthData>", _
                                                           Me.m_AuthKey, _
                                                           Me.m_LockKey, _
                                                           objNewModeUser.AuthUserSetting.AuthNo, _
                                                           strProgressMsg, _
                                                           strCardType, _
                                                           sBioAuth, _
                                                           lSize)

                                    '2012/10/30 AuthDataType FCF/SSFC BasicRC No Response Issue 
                                    If aduth_DataType = DataObjectV422.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                                        ' For biometric data the empty CardType element is removed
                                        ' from the request, so it is not sent at all.
                                        strReq = strReq.Replace("<CardType></CardType>", "")
                                    End If


                                    ' The attachment flag is set True for each request and passed
                                    ' with the file path.
                                    Dim isAttached As Boolean = True

                                    Me.myLogger.XmlLog("WriteUserAuthData_In", strReq)
                                    ' The temporary auth-data file is sent as the attachment of
                                    ' this request.
                                    strRes = Me.m_Req.Request("AppReqSetUserAuthData", exceuteIndex, exceuteInterval, strReq, strFileName, isAttached)
                                    Me.myLogger.XmlLog("WriteUserAuthData_Out", strRes)
                                    Me.m_Response = strRes

                                    Me.myLogger.log(strFileName, "WriteUserAuthData_AttachmentFile", "")
                                    'temp処理を削除する↓
                                    Try
                                        ' Deletion has its own empty Try so that a file that
                                        ' cannot be deleted does not stop the loop or turn a good
                                        ' reply into a failure.
                                        If IO.File.Exists(strFileName) Then
                                            IO.File.Delete(strFileName)
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    'レスポンス確認
                                    If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                                        ' Counts acknowledged users; the Finally block copies this
                                        ' count into executedCount.
                                        iSuccessTimes += 1
                                        Me.log("SetUserAuthData", True, objNewModeUser.AuthUserSetting.UserName)
                                    Else
                                        Try
                                            Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                                            Me.GetOpenApiError()
                                        Catch ex As Exception

                                        End Try
                                        strErrDetails = ""
                                        If Me.m_Fault IsNot Nothing Then
                                            strErrDetails = Me.m_Fault.detail.Result.ErrorDetails
                                        End If
                                        Me.log("SetUserAuthData", False, objNewModeUser.AuthUserSetting.UserName)
                                        ' The first rejected user ends the whole loop, so the
                                        ' users after it are not sent; executedCount then shows
                                        ' how many were accepted before it.
                                        Return False
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                ' Reached when every matching user was acknowledged, or when no user needed
                ' sending.
                Return True
            Catch ex As Exception
                ' An exception, for example from the index lookup or from writing the file, is
                ' logged with "Exception" in place of a user name.
                Me.log("SetUserAuthData", False, "Exception")
                Return False
            Finally
                ' Assigned in Finally, so the success count is reported on success, on rejection
                ' and on exception.
                executedCount = iSuccessTimes
            End Try

        End Function

#End Region

#Region "Write Address Book"
        ''' <summary>
        ''' 送信用証明書ファイルを送信する (完了)
        ''' </summary>
        ''' <param name="SMimeList">証明書情報</param>
        ''' <remarks>複数の証明書を同時に送信できる</remarks>
        Public Function WriteAbbrSmime(ByVal SMimeList As DataObjectV422.Device.Address.Parameter.CSMimeSettingList) As Boolean
            ' 証明書ファイルを置くフォルダ名
            Dim strFileFolder As String
            ' 証明書ファイルを送る量
            Dim lSize As Integer
            ' Address-book support and S/MIME support are both required; when either is missing,
            ' or the list is Nothing or empty, the method returns True without sending.
            If isSupportAbbr() = False Then Return True
            If isSupportSetSmime() = False Then Return True
            If SMimeList Is Nothing Then Return True
            If SMimeList.Count = 0 Then Return True

            Dim exceuteIndex As Integer = 0
            Dim exceuteInterval As Integer = 1000
            Dim bRet As Boolean
            Dim strReq As String
            Dim strRes As String
            Dim sSmime As DataObjectV422.Device.Address.Parameter.CSMimeSetting

            ' Counts acknowledged certificates; it is not passed back to the caller.
            Dim iSuccessTimes As Integer
            Dim strErrDetails As String
            Dim strLogMessage As String

            bRet = False
            '	成功数
            iSuccessTimes = 0

            Dim strStatusMsg As String = CResourceUtility.GetResourceMessage("SetSMimeMsg")

            ' Suffix for the progress text, for example "/4" for four certificates, added after
            ' the 1-based position.
            strLogMessage = "/" & SMimeList.Count
            Try
                ' Each certificate is sent in its own AppReqSetSMime request with its own
                ' temporary file, in list order.
                For i As Integer = 0 To SMimeList.Count - 1
                    ' イベントに文字列を渡す
                    RaiseEvent NowExcutingStatus(strStatusMsg & CStr(i + 1) & strLogMessage)

                    sSmime = SMimeList(i)
                    ' The temporary name combines AddressNo with a random number, which keeps it
                    ' distinct between requests.
                    strFileFolder = String.Format(Me.m_DataFolder & "\abbrcerttemp_{0}{1}.bin", sSmime.AddressNo, Me.m_rnd.Next)
                    ' CertSize in the request is whatever lSize holds after MakeAttachDataFile
                    ' returns, since lSize is not assigned anywhere else in this method.
                    Utility.CMessageUtility.MakeAttachDataFile(strFileFolder, sSmime.CertData, lSize)
                    strReq = String.Format("<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo><CertSize>{4}</CertSize></AppReqSetSMime>", _
                                           Me.m_AuthKey, _
                                           Me.m_LockKey, _
                                           sSmime.AddressType, _
                                           sSmime.AddressNo, _
                                           lSize)
                    Me.myLogger.XmlLog("WriteAbbrSmime_In", strReq)
                    ' The attachment flag is reset to True before every request.
                    bRet = True
                    strRes = Me.m_Req.Request("AppReqSetSMime", exceuteIndex, exceuteInterval, strReq, strFileFolder, bRet)
                    Me.myLogger.XmlLog("WriteAbbrSmime_Out", strRes)
                    ' The reply is kept in m_Response before the temporary file is deleted and the
                    ' reply checked.
                    Me.m_Response = strRes
                    Me.myLogger.log(strFileFolder, "WriteAbbrSmime_AttachmentFile", "")
                    'temp処理を削除する↓
                    Try
                        ' Deletion errors are swallowed so that cleanup cannot change the outcome
                        ' of the certificate that was just sent.
                        If IO.File.Exists(strFileFolder) Then
                            IO.File.Delete(strFileFolder)
                        End If
                    Catch ex As Exception

                    End Try
                    ' An acknowledgement logs success under the address number and moves on to the
                    ' next certificate.
                    If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                        Me.log("Regist_SMIME", True, sSmime.AddressNo)
                        iSuccessTimes += 1
                    Else
                        Try
                            ' Fault parsing is guarded so a reply that cannot be parsed still ends
                            ' in the failure log.
                            Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                            Me.GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        strErrDetails = ""
                        If Me.m_Fault IsNot Nothing Then
                            strErrDetails = Me.m_Fault.detail.Result.ErrorDetails
                        End If
                        Me.log("Regist_SMIME", False, sSmime.AddressNo)
                        ' A rejected certificate stops the loop; the certificates after it are not
                        ' sent.
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                '	起きた例外を格納
                Dim sMessage As String = ex.Message
                ' Exceptions are logged under the method name and turned into False.
                Me.log("WriteAbbrSmime", False, "Exception")
                Return False
            Finally
                ' Clears the loop variable on every exit path.
                sSmime = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Set Photo Data (Completed ,But not Have Card Device to Test)
        ''' </summary>
        ''' <param name="abbrList">Abbr instance list</param>
        ''' <returns>Success or fail</returns>
        ''' <remarks>Send photo data to device</remarks>
        Public Function WriteAbbrPhotoData(ByVal abbrList As DataObjectV422.Device.Address.CAbbrCollection) As Boolean
            '	Photoサイズ
            Dim lSize As Integer
            ' Both address-book and photo-data support are required; otherwise the method returns
            ' True without sending.
            If isSupportAbbr() = False Then Return True
            If isSupportPhotoData() = False Then Return True

            Dim exceuteIndex As Integer = 0
            Dim exceuteInterval As Integer = 1000
            Dim bRet As Boolean
            Dim strReq As String
            Dim strRes As String
            Dim sAddress As DataObjectV422.Device.Address.CAbbr

            Dim strFileFolder As String
            Dim photoData As String

            ' ステータスメッセージを送る
            Dim strStatusMsg As String = CResourceUtility.GetResourceMessage("SetPhotoDataMsg")

            '	成功数
            Dim iSuccessTimes As Integer = 0
            Dim strErrDetails As String
            Dim strLogMessage As String
            ' abbrList.Count is read before the Try, so a Nothing list throws to the caller
            ' instead of returning False.
            strLogMessage = "/" & abbrList.Count
            bRet = False
            Try
                For i As Integer = 0 To abbrList.Count - 1
                    sAddress = abbrList.Item(i)

                    ' Only photos flagged Registered or Modified are sent; entries with any other
                    ' flag are skipped without a status event.
                    Select Case sAddress.SendConfiguration.AddressInfo.PhotoEditFlag
                        Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                            photoData = sAddress.SendConfiguration.AddressInfo.PhotoData
                            ' A Nothing or empty PhotoData is skipped and does not count as a
                            ' failure.
                            If Not photoData Is Nothing Then
                                If photoData.Length > 0 Then
                                    'ステータスメッセージを送る
                                    RaiseEvent NowExcutingStatus(strStatusMsg & CStr(i + 1) & strLogMessage)
                                    '0php Debug Copy File Path Error 20120528
                                    strFileFolder = String.Format(Me.m_DataFolder & "\abbrphototemp_{0}{1}.bin", sAddress.AbbrNo, Me.m_rnd.Next)
                                    ' PhotoSize in the request is whatever lSize holds after
                                    ' MakeAttachDataFile returns, because the method assigns it
                                    ' nowhere else.
                                    Utility.CMessageUtility.MakeAttachDataFile(strFileFolder, photoData, lSize)
                                    ' AddressKind is fixed to Public, and AbbrNo is used as the
                                    ' address number.
                                    strReq = String.Format("<AppReqSetPhotoData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressKind>Public</AddressKind><AddressNo>{2}</AddressNo><PhotoSize>{3}</PhotoSize></AppReqSetPhotoData>", _
                                                           Me.m_AuthKey, _
                                                           Me.m_LockKey, _
                                                           sAddress.AbbrNo, _
                                                           lSize)
                                    ' The attachment flag is reset to True before every request.
                                    bRet = True
                                    Me.myLogger.XmlLog("WriteAbbrPhotoData_In", strReq)
                                    strRes = Me.m_Req.Request("AppReqSetPhotoData", exceuteIndex, exceuteInterval, strReq, strFileFolder, bRet)
                                    Me.myLogger.XmlLog("WriteAbbrPhotoData_Out", strRes)
                                    Me.m_Response = strRes
                                    Me.myLogger.log(strFileFolder, "WriteAbbrPhotoData_AttachmentFile", "")
                                    'temp処理を削除する↓
                                    Try
                                        ' The temporary photo file is removed whatever the reply,
                                        ' and deletion errors are ignored.
                                        If IO.File.Exists(strFileFolder) Then
                                            IO.File.Delete(strFileFolder)
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    'レスポンス確認
                                    If Utility.CMessageUtility.IsAck(strRes, Me.m_MessageNamespace) Then
                                        ' Counts acknowledged photos; the count is not returned to
                                        ' the caller.
                                        iSuccessTimes += 1
                                        Me.log("WriteAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))
                                    Else
                                        Try
                                            Me.m_Fault = Utility.CMessageUtility.GetFault(strRes, Me.m_MessageNamespace)
                                            Me.GetOpenApiError()
                                        Catch ex As Exception

                                        End Try
                                        strErrDetails = ""
                                        If Me.m_Fault IsNot Nothing Then
                                            strErrDetails = Me.m_Fault.detail.Result.ErrorDetails
                                        End If
                                        Me.log("WriteAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                                        ' The first rejected photo ends the loop, so the entries
                                        ' after it are left unsent.
                                        Return False
                                    End If
                                End If
                            End If
                    End Select
                Next
                ' Reached when every eligible photo was acknowledged, or when none needed sending.
                Return True
            Catch ex As Exception
                '	起きた例外を格納
                Dim sMessage As String = ex.Message
                ' Exceptions inside the loop are logged under the photo log key and returned as
                ' False.
                Me.log("WriteAbbrPhoto", False, "Exception")
                Return False
            End Try

        End Function


#End Region


    End Class

End Namespace
