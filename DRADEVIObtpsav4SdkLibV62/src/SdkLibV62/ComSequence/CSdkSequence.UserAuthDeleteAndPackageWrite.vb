' Sends user-authentication, S/MIME and track-history requests to the target device as XML request
' and reply exchanges through m_Req. Each method first checks a support predicate and returns
' True, without sending anything, when the feature is unsupported or there is nothing to process.
' It then builds the request, either as inline formatted XML or as a serialized
' CAppReqSetPackageData, and logs the request and the reply. The raw reply is kept in m_Response,
' and a non-Ack reply puts the parsed fault in m_Fault and calls GetOpenApiError before the method
' returns False. The three package writers share one pattern: they take a new ID from m_FileID,
' have CMessageUtility build the package for a temporary attachment path, send it, store the
' package hashtable under that ID in m_HashTableFileID, and delete the temporary file in Finally.
Imports System.IO

Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger

Namespace SdkLibV62.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Setting Eneble & Disable"

#Region "3.15 認証ユーザー登録関連"

        ''' <summary>
        ''' 認証データ削除処理を実行します。
        ''' </summary>
        ''' <param name="_UserInfoCollection">削除対象ユーザーコレクション</param>
        ''' <returns>True:成功 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function DeleteUserAuthData(_UserInfoCollection As Device.UserAuth.CUserInfoCollection) As Boolean

            ' A device without user support counts as success: the method returns True and sends
            ' no request.
            If Not isSupportUser() Then
                Return True
            End If
            ' The same applies when the auth device is unsupported: the method returns True and
            ' nothing is deleted.
            If Not isSupportAuthDevice() Then
                Return True
            End If

            ' Any exception inside this block is caught at the bottom and turns into a logged
            ' False. This includes a Nothing collection, which throws when its Count is read for
            ' the progress suffix.
            Try
                ' This starting value is only a default; each user's loop pass replaces it at the
                ' conversion step before the Select Case reads it.
                Dim _AuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
                Dim authDataType2 As Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum
                Dim timeOut As Integer = 0
                Dim requestInterval As Integer = 1000
                Dim getResultCount As Integer = 100
                Dim userInfo As Device.UserAuth.CUserInfo
                Dim deviceUserInfo As Device.UserAuth.CUserInfo
                ' Progress text is the resource message followed by the 1-based index and "/" and
                ' the total. With 3 users, the second one raises base & "2/3". The index follows
                ' the position in the collection, so a skipped user still uses up a number.
                Dim notifyMsgBase As String = CResourceUtility.GetResourceMessage("DeleteUserAuthDataMsg")
                Dim notifyMsgSuffix As String = "/" & _UserInfoCollection.Count
                Dim appReqDeleteUserAuthData As String
                Dim appAckDeleteUserAuthData As String
                Dim AddCount As Integer = 0
                Dim authDownMethod As String
                Dim errDetail As String = ""
                Dim AuthNo As Integer = 0

                authDataType2 = Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric

                'ユーザ数分編集してリクエスト送信後取得結果セットに設定する
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    ' userInfo supplies the values sent in the request. deviceUserInfo, looked up
                    ' below, only decides whether the user is processed and which auth data type
                    ' is used.
                    userInfo = _UserInfoCollection(i)
                    authDownMethod = ""

                    'レスポンス解釈用
                    If Not Integer.TryParse(userInfo.AuthUserSetting.AuthNo, AuthNo) Then
                        Continue For
                    End If
                    ' The user must already exist in the cached DeviceDataB01 user collection
                    ' under the same number. Users missing from that cache are skipped without a
                    ' request.
                    deviceUserInfo = Me.m_targetDevice.DeviceDataB01.Authentication.UserCollection.ItemByAuthNo(AuthNo)
                    If deviceUserInfo Is Nothing Then
                        Continue For
                    End If
                    ''★3.19対応
                    ''バージョンアップに伴う操作ではUserAuthDataタイプ. Typeが 4(USBKey)の値で送信し、それ以外で「-21023:パラメータエラー」
                    _AuthDataType = ConvertAuthDataType(GetAuthDataType(), deviceUserInfo.UserAuthData.AuthDataType)
                    ' Only the first matching Case runs. Biometric maps to "BiometricAuth";
                    ' ExtraCardType, Felica and Multiple map to "CardAuth". Any other value leaves
                    ' authDownMethod empty.
                    Select Case _AuthDataType
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            authDownMethod = "BiometricAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            authDownMethod = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            authDownMethod = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            authDownMethod = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            authDownMethod = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            authDownMethod = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            authDownMethod = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            authDownMethod = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            authDownMethod = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            authDownMethod = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            authDownMethod = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            authDownMethod = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            authDownMethod = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            authDownMethod = "CardAuth"
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            authDownMethod = "CardAuth"
                    End Select
                    ' A user whose type did not match any Case is skipped before the progress
                    ' event and the request. Skipping does not count as a failure.
                    If authDownMethod.Equals("") Then
                        Continue For
                    End If

                    '通知メッセージを表示する 
                    RaiseEvent NowExcutingStatus(notifyMsgBase & (i + 1) & notifyMsgSuffix)

                    ' The request XML is put together by string formatting with no escaping.
                    ' AuthKey, LockKey, the original AuthNo text, the method name and AuthDataArea
                    ' must therefore already be valid element text. AuthNo is sent as the user's
                    ' own string, not as the parsed integer.
                    appReqDeleteUserAuthData = String.Format("<AppReqDeleteUserAuthData>" _
                                                                  & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                                  & "<LockKey>{1}</LockKey>" _
                                                                  & "<AuthNo>{2}</AuthNo>" _
                                                                  & "<DeviceAuthMethod>{3}</DeviceAuthMethod>" _
                                                                  & "<AuthDataArea>{4}</AuthDataArea>" _
                                                                  & "</AppReqDeleteUserAuthData>", m_AuthKey, m_LockKey, userInfo.AuthUserSetting.AuthNo, authDownMethod, userInfo.UserAuthData.AuthDataArea)

                    ' The request and the reply are both logged under paired _In and _Out names,
                    ' so one exchange can be matched up in the XML log.
                    myLogger.XmlLog("DeleteUserAuthData_In", appReqDeleteUserAuthData)

                    ' There is one device round trip per user, sent in collection order. The call
                    ' returns the reply as a string, which the Ack test below reads.
                    appAckDeleteUserAuthData = m_Req.Request("AppReqDeleteUserAuthData", timeOut, requestInterval, appReqDeleteUserAuthData)

                    myLogger.XmlLog("DeleteUserAuthData_Out", appAckDeleteUserAuthData)
                    ' m_Response is overwritten on every pass, so after the loop it holds only the
                    ' last user's reply.
                    m_Response = appAckDeleteUserAuthData

                    ' Success is decided only by whether the reply is an Ack in
                    ' m_MessageNamespace; the reply body is not read further on success.
                    If CMessageUtility.IsAck(appAckDeleteUserAuthData,
                                         m_MessageNamespace) Then
                        '成功
                        AddCount += 1

                        ' Each successful delete is logged with the user's name, so the log shows
                        ' which users were done before any failure.
                        log("DeleteUserAuthData", True, userInfo.AuthUserSetting.UserName)
                    Else

                        '失敗
                        Try
                            ' Fault parsing sits in its own empty Try so that a reply that cannot
                            ' be parsed still reaches the failure log and the False result. In
                            ' that case m_Fault keeps whatever an earlier call left there.
                            m_Fault = CMessageUtility.GetFault(appAckDeleteUserAuthData,
                                                               m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        errDetail = ""
                        If Not m_Fault Is Nothing Then
                            ' 詳細エラー情報を取得
                            errDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("DeleteUserAuthData", False, userInfo.AuthUserSetting.UserName)
                        ' The first refused user ends the whole method. Deletions already made for
                        ' earlier users stay on the device, and later users are not attempted.
                        Return False
                    End If
                Next

                ' The method also returns True when every user was skipped, for example because
                ' none of them are in the device cache.
                Return True
            Catch ex As Exception
                ' On an exception the log gets "Exception" in place of a user name, so it cannot
                ' say which user was being processed.
                log("DeleteUserAuthData", False, "Exception")
                Return False
            Finally
            End Try

        End Function

        ''' <summary>
        ''' 生体認証機種タイプを返す
        ''' </summary>
        ''' <returns></returns>
        Protected Function GetBioType() As String
            ' Reads the biometric device type from the cached permanent admin settings of
            ' DeviceDataB01. WriteUserAuthDataByPackage passes it to the auth package builder.
            Return Me.m_targetDevice.DeviceDataB01.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
        End Function

        ''' <summary>
        ''' 認証ユーザー登録処理を実行します。
        ''' </summary>
        ''' <param name="_UserInfoCollection">対象ユーザーコレクション</param>
        ''' <returns>True:成功 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthDataByPackage(_UserInfoCollection As Device.UserAuth.CUserInfoCollection) As Boolean

            ' An unsupported feature or an empty input returns True before the temporary file path
            ' is created, so there is nothing to clean up.
            If Not isSupportUser() Then
                Return True
            End If
            If Not isSupportAuthDevice() Then
                Return True
            End If

            ' A Nothing collection and an empty collection are both treated as nothing to write.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim setPackagData As CAppReqSetPackageData
            ' The first type chooses the request item below. Both types are also passed to the
            ' package builder, which uses them to shape the attached data.
            Dim _AuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
            Dim authDataType2 As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType2()
            Dim timeOut As Integer = 0
            Dim requestInterval As Integer = 1000
            Dim count As Integer = 0
            Dim i As Integer = 0
            Dim reqPackageRes As Boolean
            Dim appReqSetPackageData As String
            Dim appAckSetPackageData As String

            reqPackageRes = True

            ' One package request covers the whole collection, unlike the per-user delete loops in
            ' this class.
            setPackagData = New CAppReqSetPackageData

            ' The temporary attachment path is made from a prefix specific to this method. The
            ' outer Finally deletes the file on every exit path.
            Dim attachFilePkg As String = getAttachFileName("tmppkgz0")
            ' PkgData goes to the package builder and is then stored under the file ID.
            ' FileIDHashTable wraps it under a message key.
            Dim PkgData As Hashtable = New Hashtable
            Dim FileIDHashTable As Hashtable = New Hashtable

            ' The outer Try/Finally covers the early Return True for NONE, the normal returns and
            ' the inner Catch, so the temporary file is removed in every case.
            Try
                Try
                    setPackagData.OperatorInfo.AuthKey = m_AuthKey
                    setPackagData.LockKey = m_LockKey

                    ' Biometric asks for BiometricAuthData. NONE returns True before anything is
                    ' sent or m_FileID changes. Every other type, including card types, asks for
                    ' CardAuthData.
                    Select Case _AuthDataType
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            setPackagData.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                        Case CAuthDeviceSetting.AuthDataTypeEnum.NONE
                            '対象の機種ではない場合はtrue
                            Return True
                        Case Else
                            setPackagData.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                    End Select

                    ' Reporting is switched on and pointed at m_MyAddress and
                    ' m_CurrentCallbackPort. Operation Add, CSV format and StartFlag Off are set
                    ' the same way in all three package writers here.
                    setPackagData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                    setPackagData.ReportInfo.Address = m_MyAddress
                    setPackagData.ReportInfo.PortNo = m_CurrentCallbackPort
                    setPackagData.Operation = CAppReqSetPackageData.OperationEnum.Add
                    setPackagData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                    setPackagData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                    ' m_FileID is incremented before use, so each package request gets a fresh ID;
                    ' for example, 5 becomes 6. The same value keys m_HashTableFileID below, and
                    ' the counter is shared by all three package writers.
                    m_FileID += 1
                    setPackagData.FileID = m_FileID

                    ' The request XML is serialized before the package is built. It carries only
                    ' the header settings, while the user data travels in the attachment.
                    appReqSetPackageData = CXmlSerializeUtility.GetSerializedXml(setPackagData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                    ' The builder receives the major and minor numbers of m_OapVersion as strings,
                    ' the product name, the attachment path, the users, both auth data types and
                    ' the biometric device type.
                    CMessageUtility.MakeAuthDataPackageData(m_OapVersion.Major.ToString(),
                                                            m_OapVersion.Minor.ToString(),
                                                            m_ProductName,
                                                            attachFilePkg,
                                                            _UserInfoCollection,
                                                            _AuthDataType,
                                                            authDataType2,
                                                            GetBioType(),
                                                            PkgData)

                    myLogger.XmlLog("WriteUserAuthDataByPackage_In", appReqSetPackageData)

                    ' This Request overload also takes the attachment path and reqPackageRes, so
                    ' the package file is sent along with the XML.
                    appAckSetPackageData = m_Req.Request("AppReqSetPackageData",
                                                         timeOut,
                                                         requestInterval,
                                                         appReqSetPackageData,
                                                         attachFilePkg,
                                                         reqPackageRes)

                    myLogger.XmlLog("WriteUserAuthDataByPackage_Out", appAckSetPackageData)
                    ' The reply is stored before the Ack check, so m_Response also holds refused
                    ' replies.
                    m_Response = appAckSetPackageData

                    ' The attachment is logged here because the file still exists; the Finally
                    ' block deletes it.
                    myLogger.log(attachFilePkg,
                                 "WriteUserAuthDataByPackage_AttachmentFile",
                                 "")

                    ' The package data is registered under the new file ID before the Ack check,
                    ' so an entry exists even when the device refuses. Assigning by index replaces
                    ' any earlier entry with the same ID.
                    FileIDHashTable.Add("SetUserAuthDataMsg", PkgData)
                    m_HashTableFileID(m_FileID) = FileIDHashTable

                    If CMessageUtility.IsAck(appAckSetPackageData, m_MessageNamespace) Then
                        '成功
                        log("SetPackageData", True, GetMessageResource("UserAuthData"))
                    Else
                        '失敗
                        m_Fault = CMessageUtility.GetFault(appAckSetPackageData, m_MessageNamespace)
                        GetOpenApiError()

                        log("SetPackageData", False, GetMessageResource("UserAuthData"))
                        Return False
                    End If

                    ' True means the device sent an Ack for the package request.
                    Return True
                Catch ex As Exception
                    ' Exceptions anywhere in the request path, including while building the
                    ' package, are logged with the user-auth resource name and return False.
                    log("SetPackageData", False, GetMessageResource("UserAuthData"))
                    Return False
                End Try
            Finally
                ' The temporary package file is deleted whether the method succeeded, failed or
                ' returned early.
                If (File.Exists(attachFilePkg)) Then
                    File.Delete(attachFilePkg)
                End If
            End Try

        End Function

        ''' <summary>
        ''' 短縮宛先アドレス登録処理を実行します。
        ''' </summary>
        ''' <param name="SMimeList">対象短縮宛先SMimeリスト</param>
        ''' <returns>True:成功 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteAbbrSmimeByPackage(SMimeList As Device.Address.Parameter.CSMimeSettingList) As Boolean

            ' Without abbreviated-address support, or with no S/MIME entries, the method returns
            ' True and nothing is sent.
            If Not isSupportAbbr() Then
                Return True
            End If

            If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
                Return True
            End If

            Dim setPackagData As CAppReqSetPackageData

            Dim timeOut As Integer = 0
            Dim requestInterval As Integer = 1000
            Dim count As Integer = 0

            Dim i As Integer = 0
            Dim reqPackageRes As Boolean
            Dim appReqSetPackageData As String
            Dim appAckSetPackageData As String

            reqPackageRes = True

            setPackagData = New CAppReqSetPackageData

            ' The prefix differs from the other package writers, so their temporary file names are
            ' kept apart.
            Dim attachFilePkg As String = getAttachFileName("tmppkgsa0")
            Dim PkgData As Hashtable = New Hashtable
            Dim FileIDHashTable As Hashtable = New Hashtable

            Try
                Try
                    setPackagData.OperatorInfo.AuthKey = m_AuthKey
                    setPackagData.LockKey = m_LockKey

                    ' The request item is always AbbrSmime; no auth data type is consulted in this
                    ' method.
                    setPackagData.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime

                    setPackagData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                    setPackagData.ReportInfo.Address = m_MyAddress
                    setPackagData.ReportInfo.PortNo = m_CurrentCallbackPort
                    setPackagData.Operation = CAppReqSetPackageData.OperationEnum.Add
                    setPackagData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                    setPackagData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                    ' The same shared counter as the user-auth writer is used, so IDs stay unique
                    ' across all three package kinds.
                    m_FileID += 1
                    setPackagData.FileID = m_FileID

                    appReqSetPackageData = CXmlSerializeUtility.GetSerializedXml(setPackagData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                    ' Besides the S/MIME list, the builder receives the device's cached
                    ' abbreviated-address collection. That cache should be loaded before this
                    ' call.
                    CMessageUtility.MakeAbbrSmimePackageData(m_OapVersion.Major.ToString(),
                                                       m_OapVersion.Minor.ToString(),
                                                       m_ProductName,
                                                       attachFilePkg,
                                                       SMimeList,
                                                       m_targetDevice.DeviceData.Address.AbbrCollection,
                                                       PkgData)

                    myLogger.XmlLog("WriteAbbrSmimeByPackage_In", appReqSetPackageData)

                    appAckSetPackageData = m_Req.Request("AppReqSetPackageData",
                                                         timeOut,
                                                         requestInterval,
                                                         appReqSetPackageData,
                                                         attachFilePkg,
                                                         reqPackageRes)

                    myLogger.XmlLog("WriteAbbrSmimeByPackage_Out", appAckSetPackageData)
                    m_Response = appAckSetPackageData

                    ' The key is the same one the program-key writer uses, so entries can only be
                    ' told apart by their file ID.
                    FileIDHashTable.Add("SetSMimeMsg", PkgData)
                    m_HashTableFileID(m_FileID) = FileIDHashTable

                    ' The attachment is logged after the registration but still before Finally
                    ' deletes the file.
                    myLogger.log(attachFilePkg,
                                 "WriteAbbrSmimeByPackage_AttachmentFile",
                                 "")

                    ' Success and failure are logged with the AbbrSmime resource name, following
                    ' the same Ack and fault path as the user-auth writer.
                    If CMessageUtility.IsAck(appAckSetPackageData, m_MessageNamespace) Then
                        '成功
                        log("SetPackageData", True, GetMessageResource("AbbrSmime"))
                    Else
                        '失敗
                        m_Fault = CMessageUtility.GetFault(appAckSetPackageData, m_MessageNamespace)
                        GetOpenApiError()

                        log("SetPackageData", False, GetMessageResource("AbbrSmime"))
                        Return False
                    End If

                    Return True
                Catch ex As Exception
                    ' Unlike the user-auth writer, an exception here returns False without writing
                    ' a failure log entry.
                    Return False
                End Try
            Finally
                ' The temporary file is removed on every exit path.
                If (File.Exists(attachFilePkg)) Then
                    File.Delete(attachFilePkg)
                End If
            End Try
        End Function

        ''' <summary>
        ''' プログラムキーSMIME方式登録処理を実行します。
        ''' </summary>
        ''' <param name="SMimeList">プログラムキーSMimeリスト</param>
        ''' <returns>True:成功 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function WriteProgramKeySmimeByPackage(SMimeList As Device.Address.Parameter.CSMimeSettingList) As Boolean

            ' Without program-key support, or with no S/MIME entries, the method returns True and
            ' sends nothing.
            If Not isSupportProgramKey() Then
                Return True
            End If

            If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
                Return True
            End If

            Dim setPackagData As CAppReqSetPackageData

            Dim timeOut As Integer = 0
            Dim requestInterval As Integer = 1000
            Dim count As Integer = 0

            Dim i As Integer = 0
            Dim reqPackageRes As Boolean
            Dim appReqSetPackageData As String
            Dim appAckSetPackageData As String

            reqPackageRes = True

            setPackagData = New CAppReqSetPackageData

            ' This method has its own temporary file prefix, separate from the abbreviated-address
            ' writer.
            Dim attachFilePkg As String = getAttachFileName("tmppkgsp0")
            Dim PkgData As Hashtable = New Hashtable
            Dim FileIDHashTable As Hashtable = New Hashtable

            Try
                Try
                    setPackagData.OperatorInfo.AuthKey = m_AuthKey
                    setPackagData.LockKey = m_LockKey

                    ' The request item is always ProgramSmime; apart from this value the header
                    ' matches the abbreviated-address writer.
                    setPackagData.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime

                    setPackagData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                    setPackagData.ReportInfo.Address = m_MyAddress
                    setPackagData.ReportInfo.PortNo = m_CurrentCallbackPort
                    setPackagData.Operation = CAppReqSetPackageData.OperationEnum.Add
                    setPackagData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                    setPackagData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                    ' A fresh ID comes from the shared m_FileID counter and is used both in the
                    ' request and as the registration key.
                    m_FileID += 1
                    setPackagData.FileID = m_FileID

                    appReqSetPackageData = CXmlSerializeUtility.GetSerializedXml(setPackagData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                    ' The builder receives the device's cached program-key collection together
                    ' with the S/MIME list.
                    CMessageUtility.MakeProgramKeySmimePackageData(m_OapVersion.Major.ToString(),
                                                             m_OapVersion.Minor.ToString(),
                                                             m_ProductName,
                                                             attachFilePkg,
                                                             SMimeList,
                                                             m_targetDevice.DeviceData.Address.ProgramKeyCollection,
                                                             PkgData)

                    myLogger.XmlLog("WriteProgramKeySmimeByPackage_In", appReqSetPackageData)

                    appAckSetPackageData = m_Req.Request("AppReqSetPackageData",
                                                         timeOut,
                                                         requestInterval,
                                                         appReqSetPackageData,
                                                         attachFilePkg,
                                                         reqPackageRes)

                    myLogger.XmlLog("WriteProgramKeySmimeByPackage_Out", appAckSetPackageData)
                    m_Response = appAckSetPackageData

                    ' This reuses the "SetSMimeMsg" key, so the entry is identified by m_FileID
                    ' alone.
                    FileIDHashTable.Add("SetSMimeMsg", PkgData)
                    m_HashTableFileID(m_FileID) = FileIDHashTable

                    myLogger.log(attachFilePkg,
                                 "WriteProgramKeySmimeByPackage_AttachmentFile",
                                 "")

                    ' An Ack logs success under the ProgramKeySmime resource name. A refusal
                    ' stores the fault and returns False.
                    If CMessageUtility.IsAck(appAckSetPackageData, m_MessageNamespace) Then
                        '成功
                        log("SetPackageData", True, GetMessageResource("ProgramKeySmime"))
                    Else
                        '失敗
                        m_Fault = CMessageUtility.GetFault(appAckSetPackageData, m_MessageNamespace)
                        GetOpenApiError()

                        log("SetPackageData", False, GetMessageResource("ProgramKeySmime"))
                        Return False
                    End If

                    Return True
                Catch ex As Exception
                    ' An exception returns False without a log entry.
                    Return False
                End Try

            Finally
                ' The temporary file is removed whatever the outcome.
                If (File.Exists(attachFilePkg)) Then
                    File.Delete(attachFilePkg)
                End If
            End Try

        End Function

        ''' <summary>
        ''' デバイスからユーザー認証設定を削除する処理を実行します。
        ''' </summary>
        ''' <param name="_UserInfoCollection">削除対象ユーザーコレクション</param>
        ''' <returns>True:成功 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function DeleteUserAuthSetting(_UserInfoCollection As Device.UserAuth.CUserInfoCollection) As Boolean

            ' Only user support is checked here; unlike DeleteUserAuthData, auth device support
            ' plays no part.
            If Not isSupportUser() Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim AllDeleteFlg As Boolean = False
            ' DeleteRes starts as True and becomes False only when the device refuses a user, so
            ' an empty pass through the loop reports success.
            Dim DeleteRes As Boolean = True
            Dim timeOut As Integer = 0
            Dim requestInterval As Integer = 1000
            Dim AddCount As Integer = 0
            Dim i As Integer
            Dim userInfo As Device.UserAuth.CUserInfo
            ' The progress text follows the "index/total" form, for example base & "1/4" for the
            ' first of four users.
            Dim notifyMsgBase As String = CResourceUtility.GetResourceMessage("DeleteUserAuthSettingMsg")
            Dim notifyMsgSuffix As String = "/" & _UserInfoCollection.Count
            Dim appReqDeleteUserAuthSetting As String
            Dim appAckDeleteUserAuthSetting As String

            Try
                'ユーザ数分編集してリクエスト送信後取得結果セットに設定する
                For i = 0 To _UserInfoCollection.Count - 1
                    userInfo = _UserInfoCollection(i)

                    '通知メッセージを表示する 
                    RaiseEvent NowExcutingStatus(notifyMsgBase & (i + 1) & notifyMsgSuffix)

                    ' AllItem false limits the delete to the single AuthNo. BoxOperation is taken
                    ' from each user's own setting. Values are inserted unescaped, so they must be
                    ' valid element text.
                    appReqDeleteUserAuthSetting = String.Format("<AppReqDeleteUserAuthSetting>" _
                                                              & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                              & "<LockKey>{1}</LockKey>" _
                                                              & "<AllItem>false</AllItem>" _
                                                              & "<AuthNo>{2}</AuthNo>" _
                                                              & "<BoxOperation>{3}</BoxOperation>" _
                                                              & "</AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, userInfo.AuthUserSetting.AuthNo, userInfo.AuthUserSetting.BoxOperation)

                    myLogger.XmlLog("DeleteUserAuthSetting_In", appReqDeleteUserAuthSetting)

                    ' There is one request per user, sent in collection order, with no parsing of
                    ' AuthNo and no device-cache lookup first.
                    appAckDeleteUserAuthSetting = m_Req.Request("AppReqDeleteUserAuthSetting", timeOut, requestInterval, appReqDeleteUserAuthSetting)

                    myLogger.XmlLog("DeleteUserAuthSetting_Out", appAckDeleteUserAuthSetting)
                    ' Only the last reply survives in m_Response.
                    m_Response = appAckDeleteUserAuthSetting

                    ' Only an Ack counts as success; each result is logged with the user's name.
                    If CMessageUtility.IsAck(appAckDeleteUserAuthSetting,
                                             m_MessageNamespace) Then
                        '成功
                        AddCount += 1

                        log("DeleteUser", True, userInfo.AuthUserSetting.UserName)
                    Else

                        '失敗
                        m_Fault = CMessageUtility.GetFault(appAckDeleteUserAuthSetting,
                                                           m_MessageNamespace)
                        ' Unlike DeleteUserAuthData, GetFault is unguarded here. If it throws, the
                        ' outer Catch returns False.
                        GetOpenApiError()

                        log("DeleteUser", False, userInfo.AuthUserSetting.UserName)
                        ' The first refusal stops the loop. Users deleted before it stay deleted,
                        ' and the rest are not attempted.
                        DeleteRes = False
                        Exit For
                    End If
                Next

                Return DeleteRes
            Catch ex As Exception
                ' Exceptions return False without a log entry.
                Return False
            Finally

            End Try
        End Function

        ''' <summary>
        ''' デバイスの認証に登録されている全てのユーザーと認証データを削除する処理を実行します。
        ''' </summary>
        ''' <returns>True:成功 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function DeleteUserAll(Optional IsBoxDelete As Boolean = False) As Boolean

            ' Only user support is checked. There is no list, so one request covers every user.
            If Not isSupportUser() Then
                Return True
            End If

            Dim timeOut As Integer = 0
            Dim requestInterval As Integer = 1000
            Dim appReqDeleteUserAuthSetting As String
            Dim appAckDeleteUserAuthSetting As String

            Try
                ' AllItem true deletes every user without an AuthNo. IsBoxDelete chooses
                ' BoxOperation "Delete" when True and "Public" otherwise.
                If IsBoxDelete = True Then
                    appReqDeleteUserAuthSetting = String.Format("<AppReqDeleteUserAuthSetting>" _
                                                              & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                              & "<LockKey>{1}</LockKey>" _
                                                              & "<AllItem>true</AllItem>" _
                                                              & "<BoxOperation>{2}</BoxOperation>" _
                                                              & "</AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, "Delete")
                Else
                    appReqDeleteUserAuthSetting = String.Format("<AppReqDeleteUserAuthSetting>" _
                                                              & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                              & "<LockKey>{1}</LockKey>" _
                                                              & "<AllItem>true</AllItem>" _
                                                              & "<BoxOperation>{2}</BoxOperation>" _
                                                              & "</AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, "Public")
                End If

                ' The request and reply are logged under the DeleteUserAll names.
                myLogger.XmlLog("DeleteUserAll_In", appReqDeleteUserAuthSetting)

                ' This is a single round trip; its reply alone decides the result.
                appAckDeleteUserAuthSetting = m_Req.Request("AppReqDeleteUserAuthSetting", timeOut, requestInterval, appReqDeleteUserAuthSetting)

                myLogger.XmlLog("DeleteUserAll_Out", appAckDeleteUserAuthSetting)
                ' The reply is kept in m_Response for callers whether or not it is an Ack.
                m_Response = appAckDeleteUserAuthSetting

                ' An Ack logs success with no user detail, since the operation covers all users.
                If CMessageUtility.IsAck(appAckDeleteUserAuthSetting,
                                         m_MessageNamespace) Then
                    '成功
                    log("DeleteUserAll", True)
                Else

                    '失敗
                    m_Fault = CMessageUtility.GetFault(appAckDeleteUserAuthSetting,
                                                       m_MessageNamespace)
                    ' The fault is stored and translated before the failure log and the False
                    ' result.
                    GetOpenApiError()

                    log("DeleteUserAll", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions return False without logging.
                Return False
            Finally

            End Try
        End Function

#End Region

#Region "3.36 取引履歴上書きチェック方式"

        ''' <summary>
        ''' 取引履歴設定情報を取得します。
        ''' </summary>
        ''' <returns>True:成功 False:失敗</returns>
        ''' <remarks></remarks>
        Public Function GetTrackSetting() As Boolean

            ' Without track support, the method returns True and the track collection is left
            ' unchanged.
            If Not isSupportTrack() Then
                Return True
            End If

            Dim appReqGetTrackSetting As String
            Dim appAckGetTrackSetting As String
            Dim timeOut As Integer = 0
            Dim requestInterval As Integer = 1000
            Dim retryCnt As Integer
            Dim getResultCount As Integer = 100
            Dim trackCount As Integer

            Try
                ' The loop fetches up to 10 pages of getResultCount (100) entries each, so at most
                ' 1000 entries are requested.
                For retryCnt = 1 To 10
                    ' The 1-based start offset is (retryCnt - 1) * 100 + 1. Passes 1, 2 and 3
                    ' request offsets 1, 101 and 201, each with Length 100.
                    appReqGetTrackSetting = String.Format("<AppReqGetTrackSetting>" _
                                                & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                & "<TrackListCondition>" _
                                                & "<TrackType>Private</TrackType>" _
                                                & "<ObtainCondition>" _
                                                & "<Type>OffsetList</Type>" _
                                                & "<OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange>" _
                                                & "</ObtainCondition>" _
                                                & "<BackUp>true</BackUp>" _
                                                & "<BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword>" _
                                                & "</TrackListCondition>" _
                                                & "</AppReqGetTrackSetting>", m_AuthKey, ((retryCnt - 1) * getResultCount) + 1, getResultCount)

                    myLogger.XmlLog("GetTrackSetting_In", appReqGetTrackSetting)

                    ' Each page is a separate round trip, and m_Response keeps only the latest
                    ' page's reply.
                    appAckGetTrackSetting = m_Req.Request("AppReqGetTrackSetting", timeOut, requestInterval, appReqGetTrackSetting)

                    myLogger.XmlLog("GetTrackSetting_Out", appAckGetTrackSetting)
                    m_Response = appAckGetTrackSetting

                    If CMessageUtility.IsAck(appAckGetTrackSetting, m_MessageNamespace) Then
                        '成功
                        trackCount = CMessageUtility.SetTrackList(appAckGetTrackSetting, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection)
                        ' A short page marks the end. For example, 250 entries come back as 100,
                        ' 100 and 50, and the loop stops after the third request. With exactly 200
                        ' entries, a third request returns 0 and ends the loop.
                        If trackCount < getResultCount Then
                            'すべての取引履歴の取得が完了したため終了する
                            Exit For
                        End If
                    Else

                        '失敗
                        m_Fault = CMessageUtility.GetFault(appAckGetTrackSetting,
                                                           m_MessageNamespace)
                        GetOpenApiError()

                        ' A refusal on any page returns False. Pages already passed to
                        ' SetTrackList are not undone here.
                        Return False
                    End If

                Next

                ' True is also returned after all 10 full pages, even if the device holds more
                ' entries.
                Return True
            Catch ex As Exception
                ' Exceptions, including one from parsing a page, return False without logging.
                Return False
            End Try

        End Function

#End Region

#End Region

    End Class

End Namespace
