' Sends administrator data to the device as OpenAPI XML requests: user authentication data with a
' binary attachment file, per-user and per-track counter clears, and the batch of modified device
' settings. The user and track methods walk their collection in index order. Before each request
' they raise NowExcutingStatus with a resource prefix plus "index/count", log the request and
' response XML, and keep the last response in m_Response. On a non-ack they read m_Fault and call
' GetOpenApiError. Each request carries the shared m_AuthKey and m_LockKey. WriteAdminData runs
' each Write method only when its isModified flag is set, in a fixed order.
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger

Namespace SdkLibV67.ComSequence

    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' AuthDataTypeの変換を行う
        ''' </summary>
        ''' <param name="oDeviceType">デバイスの設定</param>
        ''' <param name="oUserDeviceType">ユーザの設定</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Private Function ConvertAuthDataType(ByVal oDeviceType As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum,
                                      ByVal oUserDeviceType As DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum) _
                               As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum

            ' The result starts as None. The device's own type only gates the conversion: when it
            ' is anything but None, the user's card type is mapped to the device enum member with
            ' the same name. For example, device Felica and user Mifare gives Mifare.
            Dim oDeviceSettingUserType As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None

            ' A device with no card authentication configured always yields None, whatever card
            ' type the user record holds. None sends the caller down the biometric path.
            If oDeviceType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                Return DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
            End If

            ' Each listed user type maps one-to-one to the same-named device type. A user value
            ' outside the list falls to Case Else and becomes None, which the caller treats as
            ' biometric authentication.
            Select Case oUserDeviceType
                Case DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None
                    oDeviceSettingUserType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                Case DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus
                    oDeviceSettingUserType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                Case DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral
                    oDeviceSettingUserType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                Case DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc
                    oDeviceSettingUserType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                Case DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica
                    oDeviceSettingUserType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                Case DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FelicaPrivate
                    oDeviceSettingUserType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                Case DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare
                    oDeviceSettingUserType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                Case DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Hid
                    oDeviceSettingUserType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                Case DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid
                    oDeviceSettingUserType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                Case DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid
                    oDeviceSettingUserType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                Case DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass
                    oDeviceSettingUserType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                Case DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Multiple
                    oDeviceSettingUserType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                Case DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Android
                    oDeviceSettingUserType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                Case DataObjectV67.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.ExtraCardType
                    oDeviceSettingUserType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                Case Else
                    oDeviceSettingUserType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
            End Select

            Return oDeviceSettingUserType

        End Function

        ''' <summary>
        ''' Write User Authentication and Track Information,　add track's authdata to the authdata 
        ''' </summary>
        ''' <param name="_UserInfoCollection">user collection data and track collection data</param>
        ''' <returns>True or False</returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthData(ByVal _UserInfoCollection As DataObjectV67.Device.UserAuth.CUserInfoCollection,
                                          Optional ByVal isRestore As Boolean = False) As Boolean
            ' Missing user or auth-device support counts as success, so a restore batch carries on
            ' instead of failing.
            If isSupportUser() = False Then
                Return True
            End If

            If isSupportAuthDevice() = False Then
                Return True
            End If

            Dim oDeviceSettingAuthType As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum

            ' The device-wide auth type is read once before the loop. oDeviceAuthType keeps that
            ' value while oDeviceSettingAuthType is overwritten per user.
            oDeviceSettingAuthType = GetAuthDataType()
            Dim oDeviceAuthType As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = oDeviceSettingAuthType

            'Variable
            Dim authdatasize As Integer
            Dim i As Integer
            Dim timelimit As Integer = 0
            Dim attachlimit As Integer = 1000
            Dim maxapilimit As Integer = 100
            Dim bfilepath As Boolean = False
            Dim attachfilepath As String = Nothing
            Dim tmpSdkLibError As String
            Dim request, response As String
            Dim cardidentify As String = ""
            Dim customerror As Integer = 0
            Dim myUserInfo As DataObjectV67.Device.UserAuth.CUserInfo
            Dim bio_auth_type As String
            Dim DeviceAuthMethod As String
            Dim strRestoreMode As String

            ' The prefix is combined with the index and tmpSdkLibError below. For example, the
            ' third of five users shows as prefix & "3/5".
            strRestoreMode = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
            ' バッチ中のインデックス表示に利用する文字列
            tmpSdkLibError = "/" & _UserInfoCollection.Count

            ' This is the default BiometricAuthDeviceType sent in every request, card users
            ' included. A None-path user replaces it with GetBioAuthType's result, and later users
            ' keep that replaced value.
            bio_auth_type = "Au102"

            Try
                ' Users are processed in collection order, one request and one attachment file per
                ' user. Progress numbering counts skipped users too.
                For i = 0 To _UserInfoCollection.Count - 1
                    myUserInfo = _UserInfoCollection.Item(i)
                    DeviceAuthMethod = ""

                    ' 本体の認証種類に応じて、送信する Auth Type を変換する
                    oDeviceSettingAuthType = ConvertAuthDataType(oDeviceAuthType, myUserInfo.UserAuthData.AuthDataType)

                    'Set the Authentication
                    Select Case oDeviceSettingAuthType
                        ' Biometric users send an empty CardType, and their size and device type
                        ' come from GetBioAuthType. authdatasize is not set in this branch, so the
                        ' value passed in is 0 on the first user or whatever an earlier user left.
                        Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                            DeviceAuthMethod = "BiometricAuth"
                            cardidentify = ""
                            bio_auth_type = GetBioAuthType(authdatasize)
                        Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            DeviceAuthMethod = "CardAuth"
                            cardidentify = "Felica"
                            ' Sizes are in bytes. The hex string sent is twice as long, so 16
                            ' bytes pads to 32 characters below.
                            authdatasize = 16
                        Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            DeviceAuthMethod = "CardAuth"
                            cardidentify = "Mifare"
                            authdatasize = 16
                        Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            DeviceAuthMethod = "CardAuth"
                            cardidentify = "Hid"
                            authdatasize = 16
                        Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            DeviceAuthMethod = "CardAuth"
                            cardidentify = "FcfGeneral"
                            ' The Fcf and Ssfc card types use a 272-byte area, so their data is
                            ' padded to 544 hex characters.
                            authdatasize = 272
                        Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            DeviceAuthMethod = "CardAuth"
                            cardidentify = "FcfCampus"
                            authdatasize = 272
                        Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            DeviceAuthMethod = "CardAuth"
                            cardidentify = "Ssfc"
                            authdatasize = 272
                        Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            DeviceAuthMethod = "CardAuth"
                            cardidentify = "LegicPid"
                            authdatasize = 16
                        Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            DeviceAuthMethod = "CardAuth"
                            cardidentify = "MifarePid"
                            authdatasize = 16
                        Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            DeviceAuthMethod = "CardAuth"
                            cardidentify = "HidIClass"
                            authdatasize = 16
                        Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            DeviceAuthMethod = "CardAuth"
                            cardidentify = "FelicaPrivate"
                            authdatasize = 16
                        Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            DeviceAuthMethod = "CardAuth"
                            cardidentify = "Multiple"
                            If (myUserInfo.UserAuthData.AuthData Is Nothing) = False Then
                                ' The size is taken from the data itself, two hex characters per
                                ' byte, using integer division. For example, 40 characters gives
                                ' 20 and 41 also gives 20.
                                authdatasize = myUserInfo.UserAuthData.AuthData.Length \ 2 'OPENAPI文字列長に合わせる
                            End If
                        Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                            DeviceAuthMethod = "CardAuth"
                            cardidentify = "Android"
                            authdatasize = 16
                        Case DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            DeviceAuthMethod = "CardAuth"
                            ' The card type name sent for ExtraCardType is read from the device's
                            ' current card auth setting, not from the user record.
                            cardidentify = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                            If (myUserInfo.UserAuthData.AuthData Is Nothing) = False Then
                                authdatasize = myUserInfo.UserAuthData.AuthData.Length \ 2 'OPENAPI文字列長に合わせる
                            End If
                    End Select


                    'add condition if we do not save auth data
                    If DeviceAuthMethod.Equals("") = False AndAlso (myUserInfo.UserAuthData.AuthData Is Nothing) = False Then
                    Else
                        If myUserInfo.UserAuthData.AuthData.Length > 0 AndAlso (myUserInfo.UserAuthData.AuthData2 Is Nothing) = False OrElse myUserInfo.UserAuthData.AuthData2.Length > 0 Then
                        Else
                            Continue For

                        End If
                    End If
                    RaiseEvent NowExcutingStatus(strRestoreMode & (i + 1).ToString & tmpSdkLibError)

                    ' The file name joins AuthNo and a random number with no separator. For
                    ' example, AuthNo 12 and random 345 gives "authtemp_12345.bin" in
                    ' m_DataFolder.
                    attachfilepath = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", myUserInfo.AuthUserSetting.AuthNo, m_rnd.Next)

                    ' AuthDataArea chooses which string is padded and written: AuthData for
                    ' FirstArea, AuthData2 for SecondArea. Any other value writes no file, but the
                    ' request is still sent with the same attachment path.
                    If (myUserInfo.UserAuthData.AuthDataArea.Equals("FirstArea")) Then
                        ' The string is padded with "F" to exactly twice the byte size. For
                        ' example, "0123ABCD" for a 16-byte Felica card becomes "0123ABCD"
                        ' followed by 24 F characters. The padded value is written back into the
                        ' caller's user object.
                        myUserInfo.UserAuthData.AuthData = myUserInfo.UserAuthData.AuthData.PadRight(authdatasize * 2, "F"c)
                        ' The CardType "ExtraCardType_117" has its own file builder. All other
                        ' card types use MakeAttachDataFile with the same string and size.
                        If myUserInfo.UserAuthData.CardType.Equals("ExtraCardType_117") = True Then
                            Utility.CMessageUtility.MakeAttachDataFileExtraCardType_117(attachfilepath, myUserInfo.UserAuthData.AuthData, authdatasize)
                        Else
                            Utility.CMessageUtility.MakeAttachDataFile(attachfilepath, myUserInfo.UserAuthData.AuthData, authdatasize)

                        End If

                    ElseIf (myUserInfo.UserAuthData.AuthDataArea.Equals("SecondArea")) Then
                        myUserInfo.UserAuthData.AuthData2 = myUserInfo.UserAuthData.AuthData2.PadRight(authdatasize * 2, "F"c)
                        If myUserInfo.UserAuthData.CardType.Equals("ExtraCardType_117") = True Then
                            Utility.CMessageUtility.MakeAttachDataFileExtraCardType_117(attachfilepath, myUserInfo.UserAuthData.AuthData2, authdatasize)
                        Else
                            Utility.CMessageUtility.MakeAttachDataFile(attachfilepath, myUserInfo.UserAuthData.AuthData2, authdatasize)

                        End If


                    End If

                    'expand MULTIPLE Card Type
                    If (cardidentify = "Multiple") Then
                        cardidentify = "ExtraCardType_143"
                    End If

                    ' A single request sets one user's one area. AuthDataSize is the byte count,
                    ' not the hex string length.
                    request = String.Format( _
                        "<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataArea>{6}</AuthDataArea><AuthDataSize>{7}</AuthDataSize></AppReqSetUserAuthData>" _
                        , m_AuthKey, m_LockKey, myUserInfo.AuthUserSetting.AuthNo, DeviceAuthMethod, cardidentify, bio_auth_type, myUserInfo.UserAuthData.AuthDataArea, authdatasize)

                    ' Biometric users carry an empty CardType, so that element is removed from the
                    ' XML entirely rather than sent empty.
                    If oDeviceSettingAuthType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                        request = request.Replace("<CardType></CardType>", "")
                    End If

                    bfilepath = True

                    myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_In", request)
                    ' The request is sent with the temporary file attached, because bfilepath is
                    ' always True on this path.
                    response = m_Req.Request("AppReqSetUserAuthData", timelimit, attachlimit, request, attachfilepath, bfilepath)
                    myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_Out", response)
                    m_Response = response
                    myLogger.log(attachfilepath, "WriteUserAuthData_with_UserInfoCollection_AttachmentFile", "")

                    Try
                        ' The temporary file is removed after every request, whatever the outcome.
                        ' A failed delete is ignored, so it cannot end the batch.
                        If IO.File.Exists(attachfilepath) Then IO.File.Delete(attachfilepath)
                    Catch ex As Exception
                    End Try

                    ' On an ack, the user's name is logged as a success and the counter is
                    ' incremented.
                    If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        customerror = customerror + 1

                        log("SetUserAuthData", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                    Else
                        ' 情報取得のstatus＝NGの場合
                        Try
                            ' Reading the fault is guarded, so a response that cannot be parsed
                            ' still reaches the failure log and the isRestore decision.
                            m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        Dim ErrorDetail As String = ""
                        If m_Fault IsNot Nothing Then
                            ErrorDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("SetUserAuthData", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)

                        ' In normal mode, the first rejected user stops the batch. In restore
                        ' mode, the failure is logged and the loop goes on to the next user.
                        If isRestore = False Then
                            Return False
                        Else
                            customerror = customerror + 1
                        End If
                    End If

                Next

                ' In restore mode True is returned even when some users were rejected. Only the
                ' per-user log records those failures.
                Return True
            Catch ex As Exception
                ' Any exception in the loop deletes the current user's temporary file, if one was
                ' created, and ends the whole batch with False.
                Try
                    If System.IO.File.Exists(attachfilepath) Then
                        System.IO.File.Delete(attachfilepath)
                    End If
                Catch
                End Try
                log("SetUserAuthData", False, "Exception")
                Return False
            Finally
                myUserInfo = Nothing
            End Try

        End Function
        ''' <summary>
        ''' Clear User Counter
        ''' </summary>
        ''' <param name="_UserInfoCollection">user collection data and track collection data</param>
        ''' <returns>True or False</returns>
        ''' <remarks></remarks>
        Public Function ClearUserCounter(ByVal _UserInfoCollection As DataObjectV67.Device.UserAuth.CUserInfoCollection) As Boolean
            ' A Nothing or empty collection means nothing to clear, which counts as success.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If
            ' 結果を格納する変数
            Dim bResult As Boolean
            ' ログメッセージに出力する時間制御
            Dim timelimit As Integer = 0
            ' ログメッセージに出力する添付サイズ
            Dim attachlimit As Integer = 1000
            Dim adminOnly As Boolean = False
            ' ループカウンタ
            Dim i As Integer
            ' 書き込み結果をチェックするフラグ
            Dim IsSuccess As Boolean = True
            ' 書き込み成功をカウントする変数
            Dim customerror As Integer = 0
            ' 書き込み対象のユーザーの参照用変数
            Dim myUserInfo As DataObjectV67.Device.UserAuth.CUserInfo
            Dim Request As String
            Dim Response As String
            Dim strRestoreMode As String
            Dim tmpSdkLibError As String

            strRestoreMode = CResourceUtility.GetResourceMessage("ClearAuthCounterMsg")
            ' バッチ中のインデックス表示に利用する文字列
            tmpSdkLibError = "/" & _UserInfoCollection.Count

            Try
                For i = 0 To _UserInfoCollection.Count - 1
                    ' Only users flagged IsExecuteCounterClear get a request. Progress numbering
                    ' still uses the position in the whole collection.
                    If _UserInfoCollection.Item(i).IsExecuteCounterClear = True Then
                        myUserInfo = _UserInfoCollection.Item(i)
                        RaiseEvent NowExcutingStatus(strRestoreMode & (i + 1).ToString & tmpSdkLibError)

                        ' Each request clears one user's counter by AuthNo. UserType is fixed to
                        ' User and AllItem to false.
                        Request = String.Format("<AppReqClearAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserType>User</UserType><LockKey>{1}</LockKey><AllItem>false</AllItem><AuthNo>{2}</AuthNo></AppReqClearAuthCounter>", m_AuthKey, m_LockKey, myUserInfo.AuthUserSetting.AuthNo)
                        myLogger.XmlLog("ClearUserCounter_In", Request)
                        Response = m_Req.Request("AppReqClearAuthCounter", timelimit, attachlimit, Request)
                        myLogger.XmlLog("ClearUserCounter_Out", Response)
                        m_Response = Response

                        If (Utility.CMessageUtility.IsAck(Response, m_MessageNamespace)) Then
                            ' カウンタクリアに成功した場合
                            customerror = customerror + 1
                            log("ClearUserCounter", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                        Else
                            ' 情報取得のstatus＝NGの場合
                            m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
                            GetOpenApiError()
                            ' カウンタクリアに失敗した場合
                            log("ClearUserCounter", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                            ' The first rejected clear stops the loop, and later flagged users are
                            ' left untouched.
                            Return False
                        End If
                    End If
                Next

                Return True
            Catch ex As Exception
                ' On an exception the failure is logged and bResult stays False, which is what the
                ' final Return gives back.
                log("ClearUserCounter", False, "Exception")
                bResult = False
            Finally
            End Try

            Return bResult
        End Function
        ''' <summary>
        ''' Clear Track Counter
        ''' </summary>
        ''' <param name="_TrackInfoCollection">Track List</param>
        ''' <returns>True or False</returns>
        ''' <remarks></remarks>
        Public Function ClearTrackCounter(ByVal _TrackInfoCollection As DataObjectV67.Device.UserAuth.CTrackInfoCollection) As Boolean
            ' Devices without track support count as success and send no requests.
            If isSupportTrack() = False Then
                Return True
            End If

            'Variables
            Dim Result As Boolean
            Dim timelimit As Integer = 0
            Dim attachlimit As Integer = 1000
            Dim adminOnly As Boolean = False
            Dim i As Integer
            Dim IsSuccess As Boolean = True
            Dim myTrackInfo As DataObjectV67.Device.UserAuth.CTrackInfo
            Dim Request As String
            Dim Response As String
            Dim strRestoreMode As String
            Dim tmpSdkLibError As String

            strRestoreMode = CResourceUtility.GetResourceMessage("ClearTrackCounterMsg")
            ' バッチ中のインデックス表示に利用する文字列
            tmpSdkLibError = "/" & _TrackInfoCollection.Count

            Try
                For i = 0 To _TrackInfoCollection.Count - 1
                    ' Only tracks flagged IsExecuteCounterClear are cleared, one TrackID per
                    ' request.
                    If _TrackInfoCollection.Item(i).IsExecuteCounterClear = True Then
                        RaiseEvent NowExcutingStatus(strRestoreMode & (i + 1).ToString & tmpSdkLibError)
                        myTrackInfo = _TrackInfoCollection.Item(i)

                        ' TrackType is fixed to Private and AllItem to false, so only the named
                        ' track's counter is reset.
                        Request = String.Format("<AppReqClearTrackCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackType>Private</TrackType><LockKey>{1}</LockKey><AllItem>false</AllItem><TrackID>{2}</TrackID></AppReqClearTrackCounter>", m_AuthKey, m_LockKey, myTrackInfo.TrackSetting.TrackID)
                        myLogger.XmlLog("ClearTrackCounter_In", Request)
                        Response = m_Req.Request("AppReqClearTrackCounter", timelimit, attachlimit, Request)
                        myLogger.XmlLog("ClearTrackCounter_Out", Response)
                        m_Response = Response

                        If (Utility.CMessageUtility.IsAck(Response, m_MessageNamespace)) Then
                            'success
                            If _TrackInfoCollection.Item(i).TrackSetting.TrackName IsNot Nothing AndAlso (_TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") = False) Then
                                log("ClearTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                            Else
                                log("ClearTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                            End If

                        Else
                            m_Fault = Utility.CMessageUtility.GetFault(Response, m_MessageNamespace)
                            GetOpenApiError()
                            'failed
                            If _TrackInfoCollection.Item(i).TrackSetting.TrackName IsNot Nothing AndAlso (_TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") = False) Then
                                log("ClearTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                            Else
                                log("ClearTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                            End If

                            ' The first rejected track stops the loop and returns False.
                            Return False
                        End If

                    End If
                Next

                Return True
            Catch ex As Exception
                'failed
                log("ClearTrackCounter", False, "Exception")
                ' An exception leaves Result False, and that value is returned after the Try
                ' block.
                Result = False

            Finally
            End Try

            Return Result
        End Function

        ''' <summary>
        ''' 管理者権限によるデバイス設定
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Protected Function WriteAdminData() As Boolean
            ' A failure in the general setting only records LastError. The remaining sections are
            ' still written and can still return True.
            If Me.isModifiedDeviceGeneralSetting Then
                If Not WriteDeviceGeneralSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                End If
            End If


            ' Permanent option Setting
            If Me.isModifiedAdminPermanentSetting = True Then
                ' From here on, each modified section that fails sets its own LastError code and
                ' returns False at once, so later sections are not written.
                If WriteAdminPermanentSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            '//[Modified: 2014/10/29 NOTES: Add new feature Min Cap model]  Start
            If Me.isModifiedScanSetting = True Then
                If WriteScanSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If
            '//[Modified: 2014/10/29 NOTES: Add new feature Min Cap model]  End

            ' Power Setting
            If Me.isModifiedPowerSetting = True Then
                If WritePowerSetting() = False Then
                    LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If
            End If

            ' Scan and Fax Setting
            If Me.isModifiedFaxSetting = True Then
                If WriteFaxSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            ' Common Paper Handling Setting
            If Me.isModifiedCommonPaperHandlingSetting = True Then
                ' A failure in common paper handling also only records LastError and does not stop
                ' the sequence.
                If WriteCommonPaperHandlingSetting() = False Then

                    LastError = ESDKLIBERROR.GET_COMMONPAPERHANDLING
                End If
            End If

            ' Weekly Timer Setting
            If Me.isModifiedWeeklyTimerSetting = True Then
                If WriteWeeklyTimerSetting() = False Then
                    LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    Return False
                End If
            End If

            ' Working Day Setting
            If Me.isModifiedWorkingDaySetting = True Then
                If WriteWorkingDaySetting() = False Then
                    LastError = ESDKLIBERROR.GET_WORKINGDAY
                    Return False
                End If
            End If

            ' Refer Licence Setting
            If Me.isModifiedReferLicenceSetting = True Then
                If WriteDevicePermanentSetting_ReferLicence() = False Then
                    LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                    Return False
                End If
            End If

            ' NetworkSetting
            If Me.isModifiedNetworkSetting = True Then
                If WriteNetworkSetting() = False Then

                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            ' PanelSetting
            If Me.isModifiedPanelSetting = True Then
                ' Panel and all later OpenAPI and panel-menu failures report GET_NETWORKSETTING.
                ' LastError alone cannot tell these sections apart.
                If WritePanelSetting() = False Then

                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            ' OpenAPI_App SETTING open api app list.
            If Me.isModifiedOpenapiAppList = True Then
                ' The order is fixed: write the app list, then delete the app icons, then write
                ' the app icons. A failure at any step skips the steps after it.
                If WriteOpenapiAppList() = False Then

                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                '/*Processing with openapi app glag*/
                If Not Me.DeleteOpenapiAppIcon_App Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If


                If Not Me.WriteOpenapiAppIcon_App Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False

                End If
            End If
            ' OpenAPI_GROUP_LIST Settings
            If Me.isModifiedOpenapiAppGroupList = True Then
                If WriteOpenapiAppGroupList() = False Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                ' Each group is handled after the group list is written. Groups flagged
                ' IsIconRegistration get their icon written, and every other group has its icon
                ' deleted, by group index.
                For Each oAppGroup As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup In m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList

                    If oAppGroup.IsIconRegistration = True Then
                        If WriteOpenapiAppIcon_Group(oAppGroup.Index) = False Then
                            LastError = ESDKLIBERROR.GET_NETWORKSETTING
                            Return False

                        End If
                    Else

                        '/*Processing with openapi app group flag*/
                        If Not Me.DeleteOpenapiAppIcon_Group(oAppGroup.Index) Then
                            LastError = ESDKLIBERROR.GET_NETWORKSETTING
                            Return False
                        End If
                    End If

                Next
            End If
            ' GROUP_AFFILIATION_APP_LIST
            If Me.isModifiedGroupAffiliationAppList = True Then
                If WriteGroupAffiliationAppList() = False Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            '   PANEL_TOP_MENU_LIST
            If Me.isModifiedPanelTopMenuList = True Then
                ' The top menu list is deleted before it is written. If the delete fails, the
                ' write is not attempted.
                If DeletePanelTopMenuList() Then

                    If WritePanelTopMenuList() = False Then
                        LastError = ESDKLIBERROR.GET_NETWORKSETTING
                        Return False
                    End If
                Else
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

            End If

            ' Box Permanent Setting
            If Me.isModifiedBoxPermanentSetting = True Then
                If WriteBoxPermanentSetting() = False Then
                    LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If
            End If

            ' ANDROID Panel Permanent Setting
            If Me.isModifiedAndroidPanel = True Then
                If WriteAndroidPanelPermanentSetting() = False Then
                    LastError = ESDKLIBERROR.GET_ANDROIDPANEL
                    Return False
                End If
            End If
            ' True means every modified section that returns on failure succeeded. It can still
            ' hide a recorded general-setting or paper-handling failure in LastError.
            Return True
        End Function

#Region "Event(NowExcutingStatus)"
#End Region

    End Class

End Namespace
