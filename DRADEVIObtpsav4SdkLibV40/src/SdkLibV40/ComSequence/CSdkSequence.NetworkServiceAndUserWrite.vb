Option Strict On

Imports System.Math
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Data

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Namespace SdkLibV40.ComSequence
#End If
    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' Sends the WebDav part of the target's network settings. It returns False when the reply
        ''' is not an ack or when anything throws; a fault that cannot be parsed does not change
        ''' that result.
        ''' </summary>
        Public Function WriteNetworkWebDav() As Boolean
            Dim RealTimeReceiveTime As Integer = 0
            Dim JobSucsessReceiveTime As Integer = 0
            Try
                'Send
                'create request
                Dim reqnw As String = CMessageUtility.GetDeviceNetworkSetting_WebDav(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
                Dim msg As String = String.Format("<AppReqSetDeviceInfoDetail><RequestItem>WebDav</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
                                   New Object() {m_AuthKey, m_LockKey, reqnw})
                myLogger.XmlLog("WriteNetworkWebDav_In", msg)
                Dim strResult As String = m_Req.Request("AppReqSetDeviceInfoDetail", RealTimeReceiveTime, JobSucsessReceiveTime, msg)
                myLogger.XmlLog("WriteNetworkWebDav_Out", strResult)

                m_Response = strResult

                If CMessageUtility.IsAck(strResult, m_MessageNamespace) Then
                    log("WriteNetworkWindowsNetwork", True)
                Else
                    ' Fault parsing may fail on an unexpected reply; it is only for diagnostics,
                    ' so its exception is dropped and the False result still stands.
                    Try
                        m_Fault = CMessageUtility.GetFault(strResult, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        '特にエラー処理しない
                    End Try
                    log("WriteNetworkWindowsNetwork", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Sends only users flagged Update, one request each. It stops at the first rejected user
        ''' and returns False, and the users already sent stay registered on the device. A null or
        ''' empty collection counts as success.
        ''' </summary>
        Public Function WriteUserAuthSettingForAppend(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            '書き込み対象がない場合は、何もせず Trueを返す
            If Me.isSupportUser = False Then
                Return True
            End If

            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim RealTimeReceiveTime As Integer = 0
            Dim JobSucsessReceiveTime As Integer = 0
            Dim ConnecTimeout As Integer = 1000
            Dim Auto As Boolean = True
            Dim OverWrite As Boolean = False

            Dim UserInfo As CUserInfo
            Dim successCount As Integer = 0

            Try


                'ユーザー情報を追加するだけ
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    UserInfo = _UserInfoCollection(i)
                    If UserInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        'HDコピー用抹消者設定に対するエラー状況を回避するための処理
                        'json送る時にauthNoを削除してしまうと、HDからデータが削除されてしまうので
                        'わざと送ることで対処

                        UserInfo.AuthUserSetting.AuthNo = "0"

                        Dim strAuthUser As String
                        strAuthUser = CMessageUtility.GetAuthUserSettingMessage(UserInfo.AuthUserSetting, Me.m_MessageNamespace, Me.isSupportUserAuthAndTrack)

                        ' Auto is true and OverWrite false here; both public-user writes send the
                        ' reverse, Auto false and OverWrite true.
                        Dim SendtoData As String = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", New Object() {Me.m_AuthKey, Auto.ToString.ToLower, OverWrite.ToString.ToLower, Me.m_LockKey, strAuthUser})
                        myLogger.XmlLog("WriteUserAuthSettingForAppend_In", SendtoData)
                        Dim Recievefromdata As String = Me.m_Req.Request("AppReqSetUserAuthSetting", RealTimeReceiveTime, ConnecTimeout, SendtoData)
                        myLogger.XmlLog("WriteUserAuthSettingForAppend_Out", Recievefromdata)
                        Me.m_Response = Recievefromdata
                        If CMessageUtility.IsAck(Recievefromdata, Me.m_MessageNamespace) Then
                            ' The placeholder "0" is replaced by the AuthNo from the ack.
                            ' WriteUserAuthData later puts AuthNo into its request and temporary
                            ' file name, so it must run after this.
                            UserInfo.AuthUserSetting.AuthNo = CMessageUtility.GetAuthNo(Recievefromdata, Me.m_MessageNamespace)
                            successCount += 1
                            log("RegistUserAuthSetting", True, UserInfo.AuthUserSetting.UserName)
                        Else
                            '失敗の場合に、関連スキーマのパースを試みているが該当スキーマがない場合 CMessageUtility.GetFault が null を返す
                            Try
                                Me.m_Fault = CMessageUtility.GetFault(Recievefromdata, Me.m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                                '特にエラー処理しない
                            End Try
                            Dim errorMessage As String = ""
                            ' m_Fault may still hold a fault from an earlier call if parsing
                            ' failed before the assignment, so this text is not guaranteed to
                            ' belong to this reply.
                            If Not Me.m_Fault Is Nothing Then
                                errorMessage = Me.m_Fault.detail.Result.ErrorDetails
                            End If
                            log("RegistUserAuthSetting", False, UserInfo.AuthUserSetting.UserName)

                            Return False
                        End If
                    End If
                Next
            Catch ex As Exception
                log("RegistUserAuthSetting", False, "Exception")
                Return False
            Finally

            End Try

            Return True
        End Function

        ''' <summary>
        ''' Sends the whole user collection as one CSV attachment rather than one request per user.
        ''' executedCount is written in Finally, so the caller gets a value on every path, including
        ''' exceptions.
        ''' </summary>
        Public Function WriteUserByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
            '書き込み対象がない場合は、何もせず Trueを返す
            If Me.isSupportUser = False Then
                Return True
            End If

            Dim RealTimeReceiveTime As Integer = 0
            Dim connecTimeout As Integer = 1000
            Dim successCount As Integer = 0

            Dim iFileIndex As Integer = 0
            Dim bOverWrite As Boolean = True
            Dim packageMsg As New CAppReqSetPackageData

            ' The CSV is written to this file and deleted in Finally, whether the request
            ' succeeds, fails or throws.
            Dim tmpFileName As String = getAttachFileName("tmppkgu0")
            Try
                packageMsg.OperatorInfo.AuthKey = m_AuthKey
                packageMsg.LockKey = m_LockKey
                packageMsg.RequestItem = CAppReqSetPackageData.RequestItemEnum.UserAuth
                packageMsg.ReportInfo.Enable = CReportInfo.EnableEnum.On
                packageMsg.ReportInfo.Address = m_MyAddress
                packageMsg.ReportInfo.PortNo = m_CurrentCallbackPort
                packageMsg.Operation = CAppReqSetPackageData.OperationEnum.Add
                packageMsg.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                packageMsg.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' Incremented before use, so the first package from a fresh instance with m_FileID
                ' at 0 goes out as FileID 1.
                m_FileID = m_FileID + 1
                packageMsg.FileID = m_FileID

                Dim serializedXml As String = CXmlSerializeUtility.GetSerializedXml(packageMsg, GetType(CAppReqSetPackageData), m_MessageNamespace)
                ' Built from the full UserCollection, not only from entries with an edit flag.
                CMessageUtility.MakeUserPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, tmpFileName, m_targetDevice.DeviceData.Authentication.UserCollection)

                myLogger.XmlLog("WriteUserByPackage_In", serializedXml)
                Dim strResult As String = m_Req.Request("AppReqSetPackageData", RealTimeReceiveTime, connecTimeout, serializedXml, tmpFileName, bOverWrite)
                myLogger.XmlLog("WriteUserByPackage_Out", strResult)

                m_Response = strResult

                If CMessageUtility.IsAck(strResult, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("UserSetting"))
                Else
                    ' Unlike the other writers, fault parsing here is not wrapped in its own Try.
                    ' An exception from it goes to the outer Catch, which returns False without
                    ' writing a log entry.
                    m_Fault = CMessageUtility.GetFault(strResult, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("UserSetting"))
                    Return False
                End If

            Catch ex As Exception
                Return False
            Finally
                executedCount = successCount
                If System.IO.File.Exists(tmpFileName) Then
                    System.IO.File.Delete(tmpFileName)
                End If
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Writes the public user held in the target's AuthSetting. When the public setting is off,
        ''' nothing is sent and the call counts as success.
        ''' </summary>
        Public Function WritePublicUser() As Boolean
            '書き込み対象がない場合は、何もせず Trueを返す
            If Me.isPublicOn(m_targetDevice.DeviceData.Authentication.AuthSetting) = False Then
                Return True
            End If

            Dim RealTimeReceiveTime As Integer = 0
            Dim ConnecTimeout As Integer = 1000
            ' Auto false and OverWrite true, the reverse of the append path.
            Dim Auto As Boolean = False
            Dim OverWrite As Boolean = True
            Dim publicUserInfo As CUserInfo

            Try

                'ユーザー情報ここから
                publicUserInfo = New CUserInfo
                publicUserInfo.AuthUserSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy

                Dim strAuthUser As String
                strAuthUser = CMessageUtility.GetAuthUserSettingMessage(publicUserInfo.AuthUserSetting, Me.m_MessageNamespace, Me.isSupportUserAuthAndTrack)

                Dim SendtoData As String = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", New Object() {Me.m_AuthKey, Auto.ToString.ToLower, OverWrite.ToString.ToLower, Me.m_LockKey, strAuthUser})
                myLogger.XmlLog("WritePublicUser_In", SendtoData)
                Dim Recievefromdata As String = Me.m_Req.Request("AppReqSetUserAuthSetting", RealTimeReceiveTime, ConnecTimeout, SendtoData)
                myLogger.XmlLog("WritePublicUser_Out", Recievefromdata)
                Me.m_Response = Recievefromdata

                If CMessageUtility.IsAck(Recievefromdata, Me.m_MessageNamespace) Then
                    log("RegistPublicUserSetting", True)
                Else
                    '失敗の場合に、関連スキーマのパースを試みているが該当スキーマがない場合 CMessageUtility.GetFault が null を返す
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(Recievefromdata, Me.m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        '特にエラー処理しない
                    End Try
                    Dim errorMessage As String = ""
                    If Not Me.m_Fault Is Nothing Then
                        errorMessage = Me.m_Fault.detail.Result.ErrorDetails
                    End If
                    log("RegistPublicUserSetting", False)
                    Return False
                End If
            Catch ex As Exception
                log("RegistPublicUserSetting", False)
                Return False
            Finally

            End Try

            Return True
        End Function


        ''' <summary>
        ''' Gated on device support for a public user rather than on the AuthSetting's public flag.
        ''' A null argument throws inside the Try and returns False.
        ''' </summary>
        Public Function WritePublicUser(ByVal _publicUserInfo As CUserInfo) As Boolean
            If isSupportPublicUser() = False Then
                Return True
            End If

            Dim RealTimeReceiveTime As Integer = 0
            Dim ConnecTimeout As Integer = 1000
            Dim Auto As Boolean = False
            Dim OverWrite As Boolean = True
            Dim publicUserInfo As CUserInfo

            Try
                publicUserInfo = New CUserInfo
                publicUserInfo = _publicUserInfo.Copy

                Dim strAuthUser As String
                strAuthUser = CMessageUtility.GetAuthUserSettingMessage(publicUserInfo.AuthUserSetting, Me.m_MessageNamespace, Me.isSupportUserAuthAndTrack)

                Dim SendtoData As String = String.Format("<AppReqSetUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetUserAuthSetting>", New Object() {Me.m_AuthKey, Auto.ToString.ToLower, OverWrite.ToString.ToLower, Me.m_LockKey, strAuthUser})
                myLogger.XmlLog("WritePublicUser_with_UserInfo_In", SendtoData)
                Dim Recievefromdata As String = Me.m_Req.Request("AppReqSetUserAuthSetting", RealTimeReceiveTime, ConnecTimeout, SendtoData)
                myLogger.XmlLog("WritePublicUser_with_UserInfo_Out", Recievefromdata)
                Me.m_Response = Recievefromdata

                If CMessageUtility.IsAck(Recievefromdata, Me.m_MessageNamespace) Then
                    log("RegistPublicUserSetting", True)
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(Recievefromdata, Me.m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        '特にエラー処理しない
                    End Try
                    Dim errorMessage As String = ""
                    If Not Me.m_Fault Is Nothing Then
                        errorMessage = Me.m_Fault.detail.Result.ErrorDetails
                    End If
                    log("RegistPublicUserSetting", False)
                    Return False
                End If
            Catch ex As Exception
                log("RegistPublicUserSetting", False)
                Return False
            Finally

            End Try

            Return True
        End Function

        ''' <summary>
        ''' Walks DeviceData and DeviceDataB02 user collections by the same index. Both must be the
        ''' same length and in the same order; a shorter B02 list throws and the call returns False.
        ''' </summary>
        Public Function WriteUserAuthData(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
            Dim iSize As Integer

            '書き込み対象がない場合は、何もせず Trueを返す
            If Me.isSupportUser = False Then
                Return True
            End If

            '対象装置以外は書き込みを行わない
            If Me.isSupportAuthDevice = False Then
                Return True
            End If

            Dim RealTimeReceiveTime As Integer = 0
            Dim JobSucsessReceiveTime As Integer = 0
            Dim ConnecTimeout As Integer = 1000
            Dim ProgressRate As Integer = CInt(dProgressValue * 0.8)
            Dim CurrentRate As Double = 0
            Dim successCount As Integer = 0
            Dim cardType As String = ""
            Dim execFlg As Boolean = False

            '認証データの種類を取得する
            Dim _EAuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = Me.GetAuthDataType

            Dim user As CUserInfo
            Dim userOrg As CUserInfo
            Dim filename As String = Nothing
            Try
                For i As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                    user = m_targetDevice.DeviceData.Authentication.UserCollection(i)
                    userOrg = m_targetDevice.DeviceDataB02.Authentication.UserCollection(i)

                    '更新データ、または元々の認証データと内容に差異がある場合
                    If (user.EditFlag = CEnumDefine.EEditFlag.Modified And Not (user.UserAuthData.AuthData Is Nothing)) OrElse _
                    (user.EditFlag = CEnumDefine.EEditFlag.Registered And Not (user.UserAuthData.AuthData Is Nothing) And _
                     Not (user.UserAuthData.AuthData = userOrg.UserAuthData.AuthData)) Then
                        Dim sendCardTypeXML As String = ""

                        ' An auth type not listed leaves sendCardTypeXML empty, so the user is
                        ' skipped below without a request and without counting as a failure.
                        Select Case _EAuthDataType
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                sendCardTypeXML = "BiometricAuth"
                                cardType = ""
                                iSize = 376
                            Case CAuthDeviceSetting.AuthDataTypeEnum.FeliCa
                                sendCardTypeXML = "CardAuth"
                                cardType = "Felica"
                                iSize = 16
                            Case CAuthDeviceSetting.AuthDataTypeEnum.MIFARE
                                sendCardTypeXML = "CardAuth"
                                cardType = "Mifare"
                                iSize = 16
                            Case CAuthDeviceSetting.AuthDataTypeEnum.HID
                                sendCardTypeXML = "CardAuth"
                                cardType = "Hid"
                                iSize = 16
                            Case Else
                                Exit Select
                        End Select

                        ' An empty AuthData string is skipped as well, so only users with data
                        ' reach the device.
                        If Not sendCardTypeXML.Equals("") AndAlso Not user.UserAuthData.AuthData Is Nothing AndAlso user.UserAuthData.AuthData.Length > 0 Then
                            'とりあえず補正する
                            user.UserAuthData.AuthData = user.UserAuthData.AuthData.PadRight(iSize * 2, "F"c)
                            ' The name uses the AuthNo that the device assigned, plus a random
                            ' suffix.
                            filename = String.Format(Me.m_DataFolder + "\authtemp_{0}{1}.bin", user.AuthUserSetting.AuthNo, m_rnd.Next)

                            CMessageUtility.MakeAttachDataFile(filename, user.UserAuthData.AuthData, iSize)

                            Dim strData As String = String.Format("<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><AuthDataSize>{5}</AuthDataSize></AppReqSetUserAuthData>", Me.m_AuthKey, Me.m_LockKey, user.AuthUserSetting.AuthNo, sendCardTypeXML, cardType, iSize)
                            ' Biometric requests carry no card type, so the empty CardType element
                            ' is removed rather than sent.
                            If (_EAuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric) Then
                                strData = strData.Replace("<CardType></CardType>", "")
                            End If

                            myLogger.XmlLog("WriteUserAuthData_In", strData)
                            execFlg = True
                            Dim Recievefromdata As String = Me.m_Req.Request("AppReqSetUserAuthData", RealTimeReceiveTime, ConnecTimeout, strData, filename, execFlg)
                            myLogger.XmlLog("WriteUserAuthData_Out", Recievefromdata)

                            Me.m_Response = Recievefromdata

                            ' The temporary file is removed before the reply is checked, so it is
                            ' gone even when the user fails. A failed delete is ignored and leaves
                            ' the file in m_DataFolder.
                            Try
                                If System.IO.File.Exists(filename) Then
                                    System.IO.File.Delete(filename)
                                End If
                            Catch ex As Exception
                                '特にエラー処理しない
                            End Try

                            If CMessageUtility.IsAck(Recievefromdata, Me.m_MessageNamespace) Then
                                successCount += 1
                                log("SetUserAuthData", True, user.AuthUserSetting.UserName)
                            Else
                                Try
                                    Me.m_Fault = CMessageUtility.GetFault(Recievefromdata, Me.m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception
                                    '特にエラー処理しない
                                End Try
                                Dim errorMessage As String = ""
                                If Not Me.m_Fault Is Nothing Then
                                    errorMessage = CStr(Me.m_Fault.detail.Result.ErrorDetails)
                                End If
                                log("SetUserAuthData", False, user.AuthUserSetting.UserName)
                                ' Stops at the first failed user. Finally still hands the count of
                                ' users sent so far back through executedCount.
                                Return False
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                Try
                    If System.IO.File.Exists(filename) Then
                        System.IO.File.Delete(filename)
                    End If
                Catch
                End Try
                log("SetUserAuthData", False, "Exception")
                Return False
            Finally
                executedCount = successCount
            End Try

            Return True
        End Function

        'SMIME設定更新

    End Class
End Namespace
