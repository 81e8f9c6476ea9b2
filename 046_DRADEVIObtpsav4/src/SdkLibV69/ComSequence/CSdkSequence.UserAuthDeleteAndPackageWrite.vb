' Sends user-authentication and S/MIME changes to the target device as request messages. Every
' method follows the same path. It first checks device support and treats an unsupported feature
' as success. It then builds the request XML, either from a format string or by serializing a
' CAppReqSetPackageData. It logs and sends the request through m_Req.Request, stores the raw reply
' in m_Response, and tests it with CMessageUtility.IsAck. A rejected reply fills m_Fault, calls
' GetOpenApiError and returns False. The package methods also write a temporary attachment file
' and advance the shared m_FileID counter, then file their per-item response table in
' m_HashTableFileID under that ID.
Imports System.IO
Imports System.Xml.Serialization
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AddressBook
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppResult
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AddressBook
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Advanced
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV69.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message

Namespace SdkLibV69.ComSequence

#Region "Partial Class"


    Partial Public MustInherit Class CSdkSequence

#Region "フィールド"

#End Region

#Region "機能別の実装"

        ''' <summary>
        ''' Sends one AppReqDeleteUserAuthData request for each caller user that also exists on the
        ''' device and whose auth type maps to a known method. It returns True when every request it
        ''' sent was acknowledged, which includes the case where none was sent. It returns False at
        ''' the first rejection or on any exception inside the loop.
        ''' </summary>
        Public Function DeleteUserAuthData(_UserInfoCollection As CUserInfoCollection) As Boolean
            ' The two support gates come first, so a device without user or auth-device support
            ' reports success and a caller chaining several steps carries on.
            If Not isSupportUser() Then
                Return True
            End If
            If Not isSupportAuthDevice() Then
                Return True
            End If
            Dim ret As Boolean

            ' デバイスサポート対象の認証装置と一致していること
            Dim AuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()

            ' ユーザー情報があるかないかのチェックも含む

            Dim delAuthDataType As CUserAuthData.AuthDataTypeEnum
            Dim TotalCnt As Integer = 0
            ' These two values are handed to m_Req.Request as its count and time arguments; what
            ' they limit is decided inside Request.
            Dim MaxProcessTime2 As Integer = 1000
            Dim TmpMaxProcessTime As Integer = 100
            Dim SuccessCount As Integer = 0
            Dim selectedNO As Integer = 0

            Dim searchUserInfo As CUserInfo
            Dim deleteUserInfo As CUserInfo
            Dim UserSelect As String
            Dim tmpStr As String
            Dim title As String = CResourceUtility.GetResourceMessage("DeleteUserAuthDataMsg")
            ' Suffix for the progress text; with 5 users the third iteration raises title & "3/5".
            tmpStr = "/" & _UserInfoCollection.Count
            'デバイスの認証方法
            delAuthDataType = CUserAuthData.AuthDataTypeEnum.None
            ' Receives the AuthNo parsed by Integer.TryParse inside the loop.
            Dim i = 0
            Try
                ' tmpAuthType is reset to empty at the start of each iteration, so a method chosen
                ' for one user never carries over to the next.
                For hoge As Integer = 0 To _UserInfoCollection.Count - 1
                    searchUserInfo = _UserInfoCollection.Item(hoge)


                    Dim tmpAuthType As String = ""

                    '認証装置がバイオメトリックス、カードに対応しているかを確認する
                    If Integer.TryParse(searchUserInfo.AuthUserSetting.AuthNo, i) Then
                        ' The lookup goes against the device's own user collection, not the
                        ' caller's data; for example AuthNo "12" looks up ItemByAuthNo(12). A
                        ' non-numeric AuthNo fails TryParse, and that user is skipped without a
                        ' request.
                        deleteUserInfo = m_targetDevice.DeviceDataB01.Authentication.UserCollection.ItemByAuthNo(i)
                        ' A user unknown to the device is skipped rather than counted as a
                        ' failure.
                        If deleteUserInfo Is Nothing Then
                            Continue For
                        End If
                        ' 認証装置のミックス の場合は、登録されているデータの認証方法に応じる。
                        Dim userAuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = ConvertAuthDataType(AuthDataType, deleteUserInfo.UserAuthData.AuthDataType)

                        'デバイスからユーザー認証を取得する場合、取得データの認証方法を使用する
                        'どれにも当てはまらない場合は削除処理に移行しない 
                        Select Case userAuthDataType
                            ' Only Biometric maps to "BiometricAuth".
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                tmpAuthType = "BiometricAuth"
                            ' The listed card-type values all map to "CardAuth". Any value not
                            ' listed here, such as None, leaves tmpAuthType empty, so no request
                            ' is sent for that user.
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Felica,
                                CAuthDeviceSetting.AuthDataTypeEnum.Mifare,
                                CAuthDeviceSetting.AuthDataTypeEnum.Hid,
                                CAuthDeviceSetting.AuthDataTypeEnum.MifarePid,
                                CAuthDeviceSetting.AuthDataTypeEnum.LegicPid,
                                CAuthDeviceSetting.AuthDataTypeEnum.Ssfc,
                                CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral,
                                CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus,
                                CAuthDeviceSetting.AuthDataTypeEnum.HidIClass,
                                CAuthDeviceSetting.AuthDataTypeEnum.Multiple,
                                CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate,
                                CAuthDeviceSetting.AuthDataTypeEnum.Android,
                                CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                                tmpAuthType = "CardAuth"
                        End Select

                        ' Only users whose auth type matched a case reach the device.
                        If Not tmpAuthType.Equals("") Then

                            ' 認証装置に送信
                            RaiseEvent NowExcutingStatus(title & (hoge + 1) & tmpStr)

                            ' Request template; the placeholders are filled positionally by
                            ' String.Format on the next line.
                            Dim msg As String =
                                    "<AppReqDeleteUserAuthData>" _
                                    & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                    & "<LockKey>{1}</LockKey>" _
                                    & "<AuthNo>{2}</AuthNo>" _
                                    & "<DeviceAuthMethod>{3}</DeviceAuthMethod>" _
                                    & "<AuthDataArea>{4}</AuthDataArea>" _
                                    & "</AppReqDeleteUserAuthData>"
                            ' AuthNo and AuthDataArea come from the caller's record, while the
                            ' auth method was chosen from the matching device record's auth data
                            ' type.
                            Dim dispMsg As String = String.Format(msg, m_AuthKey, m_LockKey, searchUserInfo.AuthUserSetting.AuthNo, tmpAuthType, searchUserInfo.UserAuthData.AuthDataArea)

                            ' The request text is logged before sending, and the reply is logged
                            ' straight after, under a paired In/Out name.
                            myLogger.XmlLog("DeleteUserAuthData_In", dispMsg)

                            ' TotalCnt sits in the position where the other methods pass their
                            ' retryCount.
                            Dim res As String = m_Req.Request("AppReqDeleteUserAuthData", TotalCnt, MaxProcessTime2, dispMsg)

                            myLogger.XmlLog("DeleteUserAuthData_Out", res)
                            ' m_Response is overwritten for each user, so after the method returns
                            ' it holds the reply to the last request sent.
                            m_Response = res

                            ' Success is judged only by whether the reply is an acknowledgement in
                            ' m_MessageNamespace.
                            If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                                ' 成功したら、OK
                                SuccessCount = SuccessCount + 1

                                ' SuccessCount is incremented on each acknowledgement, and success
                                ' is logged under the user's name.
                                log("DeleteUserAuthData", True, searchUserInfo.AuthUserSetting.UserName)

                            Else
                                ' 失敗したら、エラー個所
                                Try
                                    ' Fault extraction has its own Try, so a reply that cannot be
                                    ' parsed still ends in the failure log and a False result. If
                                    ' GetFault throws, m_Fault keeps whatever value it held
                                    ' before.
                                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception
                                End Try
                                Dim tmpError As String = ""
                                ' The guard avoids dereferencing m_Fault when no fault object is
                                ' present.
                                If m_Fault IsNot Nothing Then
                                    tmpError = m_Fault.detail.Result.ErrorDetails
                                End If
                                log("DeleteUserAuthData", False, searchUserInfo.AuthUserSetting.UserName)
                                ' The method stops at the first rejected user. Users after it are
                                ' not attempted, and deletions already acknowledged remain in
                                ' effect.
                                Return False

                            End If

                        End If
                    End If
                Next
                ' This return is also reached when the collection is empty or every user was
                ' skipped.
                Return True

            Catch ex As Exception
                ' An exception inside the Try is logged with "Exception" in place of a user name.
                log("DeleteUserAuthData", False, "Exception")
                Return False

            Finally

            End Try

        End Function

        ''' <summary>
        ''' Returns the biometric device type string from the device's permanent auth-device
        ''' settings. WriteUserAuthDataByPackage passes it to the package builder.
        ''' </summary>
        Protected Function GetBioType() As String
            Return m_targetDevice.DeviceDataB01.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
        End Function
        ''' <summary>
        ''' Sends the auth data of every user in the collection as one AppReqSetPackageData with a
        ''' CSV attachment, rather than one request per user. It returns True for unsupported
        ''' features, for a Nothing or empty collection and for auth type None. It returns False on
        ''' rejection or exception.
        ''' </summary>
        Public Function WriteUserAuthDataByPackage(_UserInfoCollection As CUserInfoCollection) As Boolean
            If Not isSupportUser() Then
                Return True
            End If
            If Not isSupportAuthDevice() Then
                Return True
            End If
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            ' authType picks the request item below; both types are passed on to the attachment
            ' builder.
            Dim authType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
            Dim authType2 As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType2()
            Dim opReq As CAppReqSetPackageData

            Dim ret As Boolean
            Dim strResponse As String
            Dim ListAttachResponse As Hashtable
            Dim tmpReq As String

            Dim SMimeResp As Hashtable
            Dim SMimeResp2 As Hashtable

            Dim setAuthData As Boolean

            Dim TotalCnt As Integer = 0
            Dim retryCount As Integer = 0

            ' Passed to m_Req.Request together with retryCount as its count and time arguments.
            Dim MaxProcessTime As Integer = 1000
            Dim SuccessCount As Integer = 0
            Dim selectedNO As Integer = 0
            setAuthData = True

            opReq = New CAppReqSetPackageData

            'tempファイル名決定
            Dim attachFilename = getAttachFileName("tmppkgz0")

            ' SMimeResp is filled by the package builder; SMimeResp2 wraps it under a message key
            ' before it is stored by file ID.
            SMimeResp = New Hashtable
            SMimeResp2 = New Hashtable

            Try
                ' Here the lock key is always sent; the S/MIME variants can swap it for an
                ' active-job check.
                opReq.OperatorInfo.AuthKey = m_AuthKey
                opReq.LockKey = m_LockKey

                '認証の種類によって分岐
                Select Case authType
                    ' Biometric selects BiometricAuthData and None returns early. Every other
                    ' type, including each card type, selects CardAuthData.
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        '生体認証
                        opReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    ' This return happens before m_FileID is advanced or any file is written; the
                    ' Finally block still runs its existence check.
                    Case CAuthDeviceSetting.AuthDataTypeEnum.None
                        '設定無しの場合は送信せず
                        Return True

                    Case Else
                        'カード認証
                        opReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select

                ' ReportInfo carries this host's address and callback port, so the request names
                ' where the device should send its report.
                opReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                opReq.ReportInfo.Address = m_MyAddress
                opReq.ReportInfo.PortNo = m_CurrentCallbackPort

                ' The package always adds entries, uses CSV format and is sent with StartFlag Off.
                opReq.Operation = CAppReqSetPackageData.OperationEnum.Add
                opReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                opReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' The counter is advanced before use, so each package request gets a new ID; if
                ' m_FileID is 3, the request carries 4 and the response table is stored under key
                ' 4.
                m_FileID = m_FileID + 1
                opReq.FileID = m_FileID

                ' The request object is serialized with the same namespace that IsAck and GetFault
                ' use on the reply.
                tmpReq = CXmlSerializeUtility.GetSerializedXml(opReq,
                                                               GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' Writes the attachment file at attachFilename from the users and both auth types,
                ' and fills SMimeResp. The OAP major and minor versions are passed as strings.
                CMessageUtility.MakeAuthDataPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachFilename, _UserInfoCollection, authType, authType2, GetBioType(), SMimeResp)

                '送信
                myLogger.XmlLog("WriteUserAuthDataByPackage_In", tmpReq)
                ' The attachment path travels with the request; setAuthData is passed as True.
                strResponse = m_Req.Request("AppReqSetPackageData",
                                            retryCount,
                                            MaxProcessTime,
                                            tmpReq,
                                            attachFilename,
                                            setAuthData)

                myLogger.XmlLog("WriteUserAuthDataByPackage_Out", strResponse)

                m_Response = strResponse
                ' Records which attachment file was sent.
                myLogger.log(attachFilename, "WriteUserAuthDataByPackage_AttachmentFile", "")

                ' The response table is stored before the ack check, so it is kept under this file
                ' ID even when the device rejects the request. Assigning through the indexer
                ' replaces any earlier entry with the same ID.
                SMimeResp2.Add("SetUserAuthDataMsg", SMimeResp)
                m_HashTableFileID(m_FileID) = SMimeResp2

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("UserAuthData"))
                Else
                    ' A rejected package sets m_Fault and the OpenAPI error state before the
                    ' failure is logged.
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("UserAuthData"))
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' Exceptions from serializing, building the attachment or sending all end here as
                ' a logged failure.
                log("SetPackageData", False, GetMessageResource("UserAuthData"))
                Return False
            Finally
                '一時ファイルを削除する
                If IO.File.Exists(attachFilename) Then
                    ' Deleting here removes the temporary file after success, rejection, exception
                    ' or the early None return.
                    IO.File.Delete(attachFilename)
                End If
            End Try
        End Function


        ''' <summary>
        ''' Sends S/MIME settings for abbreviation entries as one package request. The flow matches
        ''' the user-auth package, except that bActiveJobChk chooses between the lock key and an
        ''' active-job check. It returns True when the feature is unsupported or the list is Nothing
        ''' or empty.
        ''' </summary>
        Public Function WriteAbbrSmimeByPackage(SMimeList As CSMimeSettingList, bActiveJobChk As Boolean) As Boolean
            If Not isSupportAbbr() Then
                Return True
            End If
            If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
                Return True
            End If

            Dim opReq As CAppReqSetPackageData

            Dim ret As Boolean
            Dim strResponse As String
            Dim tmpReq As String
            Dim SMimeResp As Hashtable
            Dim SMimeResp2 As Hashtable
            Dim TotalCnt As Integer = 0
            Dim MaxProcessTime As Integer = 1000
            Dim SuccessCount As Integer = 0
            Dim selectedNO As Integer = 0
            ret = True

            opReq = New CAppReqSetPackageData

            'tempファイル名決定
            Dim attachFilename = getAttachFileName("tmppkgsa0")

            SMimeResp = New Hashtable
            SMimeResp2 = New Hashtable

            Try
                opReq.OperatorInfo.AuthKey = m_AuthKey
                ' With bActiveJobChk set, LockKey is Nothing and ActiveJobCheck is True; otherwise
                ' the stored lock key is sent and ActiveJobCheck is False.
                If bActiveJobChk Then
                    opReq.LockKey = Nothing
                    opReq.ActiveJobCheck = True
                Else
                    opReq.LockKey = m_LockKey
                    opReq.ActiveJobCheck = False
                End If
                ' The request item is fixed to AbbrSmime; Operation, FileFormat and StartFlag are
                ' the same as in the user-auth package.
                opReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime
                opReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                opReq.ReportInfo.Address = m_MyAddress
                opReq.ReportInfo.PortNo = m_CurrentCallbackPort

                opReq.Operation = CAppReqSetPackageData.OperationEnum.Add
                opReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                opReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' This is the same shared counter as in the other package methods, so IDs stay
                ' distinct across all kinds of package request.
                m_FileID = m_FileID + 1
                opReq.FileID = m_FileID

                tmpReq = CXmlSerializeUtility.GetSerializedXml(opReq,
                                                               GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The builder receives the device's current abbreviation collection from
                ' DeviceData, not DeviceDataB01, alongside the requested S/MIME list.
                CMessageUtility.MakeAbbrSmimePackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachFilename, SMimeList, m_targetDevice.DeviceData.Address.AbbrCollection, SMimeResp)

                myLogger.XmlLog("WriteAbbrSmimeByPackage_In", tmpReq)

                Dim retryCount As Integer = 0
                Dim setAuthData As Boolean = True
                strResponse = m_Req.Request("AppReqSetPackageData",
                                            retryCount,
                                            MaxProcessTime,
                                            tmpReq,
                                            attachFilename,
                                            setAuthData)

                myLogger.XmlLog("WriteAbbrSmimeByPackage_Out", strResponse)

                m_Response = strResponse

                ' The response table is stored under "SetSMimeMsg" before the ack check, with the
                ' same by-ID storage as the user-auth package.
                SMimeResp2.Add("SetSMimeMsg", SMimeResp)
                m_HashTableFileID(m_FileID) = SMimeResp2

                myLogger.log(attachFilename, "WriteAbbrSmimeByPackage_AttachmentFile", "")

                ' On acknowledgement, success is logged under the AbbrSmime resource name.
                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then '<SetSMimeRes>
                    log("SetPackageData", True, GetMessageResource("AbbrSmime"))
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("AbbrSmime"))
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' Unlike the user-auth package, an exception here returns False without logging;
                ' the temporary file is still removed in Finally.
                Return False
            Finally
                If IO.File.Exists(attachFilename) Then
                    IO.File.Delete(attachFilename)
                End If
            End Try
        End Function


        ''' <summary>
        ''' Same flow as the abbreviation variant, but the request item is ProgramSmime, the temp
        ''' prefix is "tmppkgsp0" and the builder works against the device's program-key collection.
        ''' It returns True when program keys are unsupported or the list is Nothing or empty.
        ''' </summary>
        Public Function WriteProgramKeySmimeByPackage(SMimeList As CSMimeSettingList, bActiveJobChk As Boolean) As Boolean
            If Not isSupportProgramKey() Then
                Return True
            End If
            If SMimeList Is Nothing OrElse SMimeList.Count = 0 Then
                Return True
            End If

            Dim opReq As CAppReqSetPackageData

            Dim ret As Boolean
            Dim strResponse As String
            Dim tmpReq As String
            Dim SMimeResp As Hashtable
            Dim SMimeResp2 As Hashtable
            Dim TotalCnt As Integer = 0
            Dim MaxProcessTime As Integer = 1000
            Dim SuccessCount As Integer = 0
            Dim selectedNO As Integer = 0
            ret = True

            opReq = New CAppReqSetPackageData

            'tempファイル名決定
            Dim attachFilename = getAttachFileName("tmppkgsp0")

            SMimeResp = New Hashtable
            SMimeResp2 = New Hashtable

            Try
                opReq.OperatorInfo.AuthKey = m_AuthKey
                ' The active-job flag replaces the lock key exactly as in the abbreviation
                ' variant.
                If bActiveJobChk Then
                    opReq.LockKey = Nothing
                    opReq.ActiveJobCheck = True
                Else
                    opReq.LockKey = m_LockKey
                    opReq.ActiveJobCheck = False
                End If
                opReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                opReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                opReq.ReportInfo.Address = m_MyAddress
                opReq.ReportInfo.PortNo = m_CurrentCallbackPort

                opReq.Operation = CAppReqSetPackageData.OperationEnum.Add
                opReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                opReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                m_FileID = m_FileID + 1
                opReq.FileID = m_FileID

                tmpReq = CXmlSerializeUtility.GetSerializedXml(opReq,
                                                               GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' The program-key collection comes from DeviceData, and the builder fills
                ' SMimeResp for the table stored below.
                CMessageUtility.MakeProgramKeySmimePackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, attachFilename, SMimeList, m_targetDevice.DeviceData.Address.ProgramKeyCollection, SMimeResp)

                myLogger.XmlLog("WriteProgramKeySmimeByPackage_In", tmpReq)
                Dim retryCount As Integer = 0
                Dim setAuthData As Boolean = True
                strResponse = m_Req.Request("AppReqSetPackageData",
                                            retryCount,
                                            MaxProcessTime,
                                            tmpReq,
                                            attachFilename,
                                            setAuthData)

                myLogger.XmlLog("WriteProgramKeySmimeByPackage_Out", strResponse)
                m_Response = strResponse

                ' Uses the same "SetSMimeMsg" key as the abbreviation variant; the file ID keeps
                ' the two apart in m_HashTableFileID.
                SMimeResp2.Add("SetSMimeMsg", SMimeResp)
                m_HashTableFileID(m_FileID) = SMimeResp2

                myLogger.log(attachFilename, "WriteProgramKeySmimeByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then '<SetSMimeRes>
                    log("SetPackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If
                Return True

            Catch ex As Exception
                ' Exceptions return False without logging, and the Finally block still removes the
                ' file.
                Return False
            Finally
                If IO.File.Exists(attachFilename) Then
                    IO.File.Delete(attachFilename)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Deletes user settings one request per user, with AllItem false and each user's AuthNo
        ''' and BoxOperation. Only user support is checked, not auth-device support. It returns True
        ''' for a Nothing or empty collection or when every request is acknowledged, and False at
        ''' the first rejection or exception.
        ''' </summary>
        Public Function DeleteUserAuthSetting(_UserInfoCollection As CUserInfoCollection) As Boolean
            If Not isSupportUser() Then
                Return True
            End If
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim ret As Boolean
            Dim strResponse As String
            Dim TotalCnt As Integer = 0
            Dim MaxProcessTime As Integer = 1000
            Dim retryCount As Integer = 0
            Dim delUserInfo As CUserInfo

            Dim SuccessCount As Integer = 0

            ret = False

            Dim title As String = CResourceUtility.GetResourceMessage("DeleteUserAuthSettingMsg")
            ' Progress suffix; with 3 users the messages run "1/3", "2/3", "3/3".
            Dim tmpStr As String = "/" & _UserInfoCollection.Count

            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    delUserInfo = _UserInfoCollection.Item(i)
                    ' Progress is raised before each send, so a listener sees the item that is
                    ' about to be processed.
                    RaiseEvent NowExcutingStatus(title & (i + 1) & tmpStr)

                    Dim msg As String =
                        "<AppReqDeleteUserAuthSetting>" _
                        & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                        & "<LockKey>{1}</LockKey>" _
                        & "<AllItem>false</AllItem>" _
                        & "<AuthNo>{2}</AuthNo>" _
                        & "<BoxOperation>{3}</BoxOperation>" _
                        & "</AppReqDeleteUserAuthSetting>"
                    ' BoxOperation comes from each user's own setting, so different users can be
                    ' given different box handling.
                    Dim dispMsg As String = String.Format(msg, m_AuthKey, m_LockKey, delUserInfo.AuthUserSetting.AuthNo, delUserInfo.AuthUserSetting.BoxOperation)

                    myLogger.XmlLog("DeleteUserAuthSetting_In", dispMsg)

                    Dim res As String = m_Req.Request("AppReqDeleteUserAuthSetting", retryCount, MaxProcessTime, dispMsg)

                    myLogger.XmlLog("DeleteUserAuthSetting_Out", res)

                    ' m_Response holds the reply to the last request sent, which is the failing
                    ' one if the loop stopped early.
                    m_Response = res

                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then  'OK
                        SuccessCount = SuccessCount + 1
                        log("DeleteUser", True, delUserInfo.AuthUserSetting.UserName)
                    Else
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteUser", False, delUserInfo.AuthUserSetting.UserName)
                        ' Stops at the first rejection; users earlier in the collection stay
                        ' deleted.
                        Return False
                    End If
                Next
                '(5)終了 
                Return True
            Catch ex As Exception
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Deletes every user with a single AppReqDeleteUserAuthSetting request using AllItem true
        ''' and no AuthNo. IsBoxDelete chooses the BoxOperation value: "Delete" when True, and
        ''' "Public" by default. It returns True when user support is absent or the request is
        ''' acknowledged.
        ''' </summary>
        Public Function DeleteUserAll(Optional IsBoxDelete As Boolean = False) As Boolean
            Dim ret As Boolean
            Dim strResponse As String
            Dim myMsg As String
            Dim TotalCnt As Integer = 0
            Dim MaxProcessTime As Integer = 1000
            Dim retryCount As Integer = 0
            '(1)ユーザー削除要求
            If Not isSupportUser() Then
                Return True
            End If
            Try
                ' The two messages differ only in the BoxOperation value substituted for {2}.
                If IsBoxDelete Then
                    myMsg = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, "Delete")
                Else
                    myMsg = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, "Public")
                End If

                myLogger.XmlLog("DeleteUserAll_In", myMsg)

                ' Sent without an attachment; retryCount and MaxProcessTime are passed as in the
                ' per-user deletion.
                strResponse = m_Req.Request("AppReqDeleteUserAuthSetting", retryCount, MaxProcessTime, myMsg)

                myLogger.XmlLog("DeleteUserAll_Out", strResponse)

                m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                    log("DeleteUserAll", True)
                Else
                    ' A rejection sets m_Fault and the OpenAPI error state before the failure is
                    ' logged.
                    m_Fault = CMessageUtility.GetFault(strResponse, m_MessageNamespace)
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


    End Class

#End Region 'Partial Class
End Namespace
