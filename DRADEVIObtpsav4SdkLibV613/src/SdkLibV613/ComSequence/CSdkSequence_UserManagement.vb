' Sends user-management data to a device as XML requests through m_Req: a public user's
' authentication setting, each user's card or biometric authentication data, and S/MIME
' certificates and photos for address-book entries and program keys. Each write method first
' checks the device support flags. When a feature is absent it returns True without sending, so
' callers can run every method without checking support themselves. The attachment writers share
' one pattern: write the payload to a temporary .bin file under m_DataFolder, send it with the
' request, log it, delete the file, then test the reply with CMessageUtility.IsAck. On a negative
' reply they store the parsed fault in m_Fault, call GetOpenApiError, log the failure and stop at
' that item, so later items are not sent. Each reply is kept in m_Response.
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger

Namespace SdkLibV613.ComSequence
Partial Public MustInherit Class CSdkSequence


#Region "公開用ユーザー情報書き込み"
    ''' <summary>公開用ユーザー情報書き込み</summary>
    ''' <param name="_publicUserInfo">書き込みを行う公開用ユーザー情報</param>
    ''' <returns>成否</returns>
    ''' <remarks>none</remarks>
    Public Function WritePublicUser(ByVal _publicUserInfo As CUserInfo) As Boolean
        'サポートしてない場合は常にTrue
        If Me.isSupportPublicUser = False Then
            Return (True)
        End If

        ' StartIndex and MaxCount are passed to m_Req.Request unchanged; this method sends a
        ' single request and does no paging.
        Dim StartIndex As Integer = 0
        Dim MaxCount As Integer = 1000
        ' Auto false and OverWrite true fill CreateCondition; they are lowercased in the format
        ' call because Boolean.ToString gives "True" and "False", so the XML carries "false" and
        ' "true".
        Dim auto As Boolean = False
        Dim overwrite As Boolean = True

        Try
            Dim res As String
            Dim tmpuserInfo As New CUserInfo
            tmpuserInfo = _publicUserInfo.Copy
            ' GetAuthUserSettingMessage turns the AuthUserSetting of the copy returned by Copy
            ' into an XML fragment, which is inserted at {4}, after LockKey and inside
            ' AppReqSetUserAuthSetting.
            Dim rgst As String = CMessageUtility.GetAuthUserSettingMessage(tmpuserInfo.AuthUserSetting, m_MessageNamespace, Me.isSupportUserAuthAndTrack, True)
            ' Placeholders: {0} is m_AuthKey, {1} Auto, {2} OverWrite, {3} m_LockKey and {4} the
            ' user-setting fragment; for example, overwrite True becomes
            ' <OverWrite>true</OverWrite>.
            Dim req As String = String.Format("<AppReqSetUserAuthSetting>" + _
                                              "<OperatorInfo>" + _
                                                "<AuthKey>{0}</AuthKey>" + _
                                              "</OperatorInfo>" + _
                                              "<CreateCondition>" + _
                                                  "<Auto>{1}</Auto>" + _
                                                  "<OverWrite>{2}</OverWrite>" + _
                                              "</CreateCondition>" + _
                                              "<LockKey>{3}</LockKey>" + _
                                                "{4}" + _
                                            "</AppReqSetUserAuthSetting>", m_AuthKey, auto.ToString.ToLower, overwrite.ToString.ToLower, m_LockKey, rgst)
            Me.myLogger.XmlLog("WritePublicUser_with_UserInfo_In", req)
            ' No attachment file goes with this request, unlike the other writers in this file, so
            ' the four-argument Request call is used and no temp file needs cleanup.
            res = Me.m_Req.Request("AppReqSetUserAuthSetting", StartIndex, MaxCount, req)
            Me.myLogger.XmlLog("WritePublicUser_with_UserInfo_Out", res)
            ' The raw reply is stored in m_Response before it is checked, so other members of the
            ' class can read it whether the write succeeded or not.
            Me.m_Response = res
            If CMessageUtility.IsAck(res, Me.m_MessageNamespace) = True Then
                log("RegistPublicUserSetting", True)
            Else
                ' Fault parsing is wrapped so that a reply that cannot be parsed still reaches the
                ' logged False return below, not the outer Catch.
                Try
                    Me.m_Fault = CMessageUtility.GetFault(res, Me.m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                Dim errorMsg As String = ""
                ' m_Fault is checked for Nothing before its detail is read, so a missing fault
                ' does not throw here.
                If Not m_Fault Is Nothing Then
                    errorMsg = Me.m_Fault.detail.Result.ErrorDetails
                End If
                log("RegistPublicUserSetting", False)
                Return (False)
            End If
            Return (True)
        Catch ex As Exception
            ' Any exception while building, sending or checking the request is logged as a failed
            ' registration and returned as False; nothing is rethrown to the caller.
            log("RegistPublicUserSetting", False)
            Return (False)
        Finally
        End Try

    End Function
#End Region


#Region "認証用データの書き込み"
    ''' <summary>
    ''' Writes the authentication data of every user in m_targetDevice's user collection, one
    ''' request with an attachment per user. It returns True when every sent request is acknowledged
    ''' or when nothing needs to be sent. executedCount receives the number of acknowledged users.
    ''' </summary>
    Public Function WriteUserAuthData(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean
        ' The method needs both user support and auth-device support. If either is missing, it
        ' returns True before the Try, so the Finally does not run and executedCount keeps the
        ' value the caller passed in.
        If Me.isSupportUser = False Then
            Return True
        End If
        If Me.isSupportAuthDevice = False Then
            Return True
        End If

        ' The auth data type is read once and applies to every user, so all users in one call
        ' share the same DeviceAuthMethod, CardType and data size.
        Dim authDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()

        Dim StartIndex As Integer = 0
        Dim MaxCount As Integer = 1000
        Dim activeJobCheck As Boolean = False
        ' Starting at Nothing lets the Catch test this name safely; File.Exists returns False for
        ' Nothing when the failure comes before any file is named.
        Dim attatchFileName As String = Nothing
        ' biometricauthDeviceType keeps this initial value for card types and is still sent in the
        ' BiometricAuthDeviceType element; only the Biometric case replaces it.
        Dim biometricauthDeviceType As String = "Au101"
        Dim temp As String
        Dim authDataSize As Integer
        Dim cardType As String = ""
        Dim successcount As Integer = 0
        Dim str_executing As String = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
        ' strtotal is the "/N" suffix of the progress text; with 10 users the third status is the
        ' resource message followed by "3/10".
        Dim strtotal As String = "/" + Me.m_targetDevice.DeviceData.Authentication.UserCollection.Count.ToString
        Try
            For ii As Integer = 0 To Me.m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                Dim userinfo As CUserInfo = Me.m_targetDevice.DeviceData.Authentication.UserCollection(ii)
                ' Status is raised for each user before its data is checked, so users that are
                ' skipped still advance the counter.
                RaiseEvent NowExcutingStatus(str_executing + CStr(ii + 1) + strtotal)

                ' temp is reset to empty on each pass. It first holds the DeviceAuthMethod value
                ' and is then reused for the whole request XML.
                temp = ""
                ' Maps the type to a method, a card type and a maximum data size. Biometric uses
                ' the biometric maximum and derives the device type from it. FcfGeneral, FcfCampus
                ' and Ssfc use GetFcfAuthDataSizeMax, and the other card types use
                ' GetAuthDataSizeMax. A type not listed leaves temp empty, so every user is
                ' skipped and True is returned with a count of 0.
                Select Case authDataType
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        temp = "BiometricAuth"
                        cardType = ""
                        authDataSize = Me.GetBioAuthDataSizeMax()
                        biometricauthDeviceType = Me.GetBioAuthType(authDataSize)
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        temp = "CardAuth"
                        cardType = "Felica"
                        authDataSize = Me.GetAuthDataSizeMax()
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        temp = "CardAuth"
                        cardType = "Mifare"
                        authDataSize = Me.GetAuthDataSizeMax()
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        temp = "CardAuth"
                        cardType = "Hid"
                        authDataSize = Me.GetAuthDataSizeMax()
                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                        temp = "CardAuth"
                        cardType = "FcfGeneral"
                        authDataSize = Me.GetFcfAuthDataSizeMax()
                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                        temp = "CardAuth"
                        cardType = "FcfCampus"
                        authDataSize = Me.GetFcfAuthDataSizeMax()
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                        temp = "CardAuth"
                        cardType = "Ssfc"
                        authDataSize = Me.GetFcfAuthDataSizeMax()
                    Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                        temp = "CardAuth"
                        cardType = "LegicPid"
                        authDataSize = Me.GetAuthDataSizeMax()
                    Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                        temp = "CardAuth"
                        cardType = "MifarePid"
                        authDataSize = Me.GetAuthDataSizeMax()
                    Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                        temp = "CardAuth"
                        cardType = "HidIClass"
                        authDataSize = Me.GetAuthDataSizeMax()
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                        temp = "CardAuth"
                        cardType = "Android"
                        authDataSize = Me.GetAuthDataSizeMax()
                End Select
                ' A user is sent only when a method was chosen and the user has non-empty
                ' AuthData; other users are skipped without counting as a failure.
                If temp.Equals("") = False AndAlso userinfo.UserAuthData.AuthData IsNot Nothing AndAlso userinfo.UserAuthData.AuthData.Length > 0 Then
                    '認証データを書き込む
                    userinfo.UserAuthData.AuthData = userinfo.UserAuthData.AuthData.PadRight((authDataSize * 2), "F"c)
                    ' The line above pads AuthData in place on the stored user object with "F" up
                    ' to twice authDataSize characters. With authDataSize 8, "1234" becomes "1234"
                    ' followed by twelve "F"s. PadRight never shortens, so longer data is kept as
                    ' it is. The temp name joins AuthNo and a random number, so repeated sends for
                    ' one AuthNo rarely share a file.
                    attatchFileName = String.Format(Me.m_DataFolder & "\authtemp_{0}{1}.bin", userinfo.AuthUserSetting.AuthNo, m_rnd.Next())

                    ' CardType "ExtraCardType_117" gets its attachment from a dedicated writer and
                    ' all others use MakeAttachDataFile, both with the padded data and the same
                    ' size. A Nothing CardType throws here and ends the method through the outer
                    ' Catch.
                    If userinfo.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                        CMessageUtility.MakeAttachDataFileExtraCardType_117(attatchFileName, userinfo.UserAuthData.AuthData, authDataSize)
                    Else
                        CMessageUtility.MakeAttachDataFile(attatchFileName, userinfo.UserAuthData.AuthData, authDataSize)
                    End If

                    ' temp is overwritten with the request XML, and its earlier value becomes
                    ' DeviceAuthMethod at {3}. {6} repeats authDataSize, the same size given to
                    ' the attachment writer.
                    temp = String.Format("<AppReqSetUserAuthData>" + _
                                                  "<OperatorInfo>" + _
                                                    "<AuthKey>{0}</AuthKey>" + _
                                                  "</OperatorInfo>" + _
                                                  "<LockKey>{1}</LockKey>" + _
                                                  "<AuthNo>{2}</AuthNo>" + _
                                                  "<DeviceAuthMethod>{3}</DeviceAuthMethod>" + _
                                                  "<CardType>{4}</CardType>" + _
                                                  "<BiometricAuthDeviceType>{5}</BiometricAuthDeviceType>" + _
                                                  "<AuthDataSize>{6}</AuthDataSize>" + _
                                                  "</AppReqSetUserAuthData>", m_AuthKey, m_LockKey, userinfo.AuthUserSetting.AuthNo, temp, cardType, biometricauthDeviceType, authDataSize)
                    '生体認証の場合は、CardタイプはAppReqSetUserAuthDataから削除する
                    If authDataType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                        ' For Biometric the card type is empty, so the empty CardType element is
                        ' removed from the request instead of being sent blank.
                        temp = temp.Replace("<CardType></CardType>", "")
                    End If
                    Me.myLogger.XmlLog("WriteUserAuthData_In", temp)
                    ' activeJobCheck is set to True just before the Request that carries the
                    ' attachment, as in every attachment sender in this file.
                    activeJobCheck = True
                    Dim response As String = Me.m_Req.Request("AppReqSetUserAuthData", StartIndex, MaxCount, temp, attatchFileName, activeJobCheck)
                    Me.myLogger.XmlLog("WriteUserAuthData_Out", response)
                    Me.m_Response = response

                    ' The attachment path is logged before the file is deleted. Deletion errors
                    ' are swallowed, so a leftover temp file cannot turn an acknowledged write
                    ' into a failure.
                    Me.myLogger.log(attatchFileName, "WriteUserAuthData_AttachmentFile", "")
                    Try
                        If System.IO.File.Exists(attatchFileName) Then
                            System.IO.File.Delete(attatchFileName)
                        End If
                    Catch ex As Exception
                    End Try

                    ' Only an acknowledged reply counts toward successcount, which becomes
                    ' executedCount.
                    If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                        successcount += 1
                        log("SetUserAuthData", True, userinfo.AuthUserSetting.UserName)
                    Else
                        ' The fault is parsed inside its own Try so that a malformed reply still
                        ' leads to the logged False return for this user.
                        Try
                            Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                            GetOpenApiError()

                            Exit Try
                        Catch ex As Exception
                        End Try
                        Dim errorMsg As String = ""
                        If Me.m_Fault Is Nothing = False Then
                            errorMsg = Me.m_Fault.detail.Result.ErrorDetails
                        End If

                        log("SetUserAuthData", False, userinfo.AuthUserSetting.UserName)
                        ' The first rejected user ends the whole call; later users are not sent,
                        ' and executedCount holds only the users acknowledged before it.
                        Return False

                    End If

                End If
            Next ii
            Return True
        Catch ex As Exception
            ' The current attachment is removed first, because the per-user delete may not have
            ' been reached. Only after that is the failure logged and False returned.
            Try
                If System.IO.File.Exists(attatchFileName) Then
                    System.IO.File.Delete(attatchFileName)
                End If
            Catch
            End Try
            log("SetUserAuthData", False, "Exception")
            Return False
        Finally
            ' This runs on every exit from the Try, including the early Return False and the
            ' Catch, so the caller's count matches the acknowledged users.
            executedCount = successcount

        End Try

    End Function
#End Region



#Region "アドレス帳　SMIME証明書の書き込み"
    ''' <summary>アドレス帳　SMIME証明書の書き込み</summary>
    ''' <param name="SMimeList">書き込むがSMIME証明書のクラス</param>
    ''' <returns>成否(True:成功,False:失敗)</returns>
    ''' <remarks>none</remarks>
    Public Function WriteAbbrSmime(ByVal SMimeList As List(Of CSMimeSetting), ByRef bActiveJobChk As Boolean) As Boolean
        ' The method returns True without sending when the address book or S/MIME setting is
        ' unsupported, or when the list is Nothing or empty. The support checks come first, so a
        ' Nothing list is harmless on devices without support.
        If Not Me.isSupportAbbr Then
            Return True
        End If
        If Not Me.isSupportSetSmime Then
            Return True
        End If
        If SMimeList Is Nothing Then
            Return True
        End If
        If SMimeList.Count = 0 Then
            Return True
        End If
        Dim StartIndex As Integer = 0
        Dim MaxCount As Integer = 1000
        Dim activeJobCheck As Boolean = False
        Dim fileName As String = ""
        ' certSize starts at 0 and is passed to MakeAttachDataFile before it is written into the
        ' CertSize element of the request.
        Dim certSize As Integer = 0
        Dim certElement As CSMimeSetting
        Dim success As Integer = 0
        Dim str_executing As String = CResourceUtility.GetResourceMessage("SetSMimeMsg")
        ' The progress suffix is "/" plus the list count; a list of 4 shows "1/4" through "4/4",
        ' one step per certificate.
        Dim strtotal As String = "/" + SMimeList.Count.ToString
        Try
            For ii As Integer = 0 To SMimeList.Count - 1
                RaiseEvent NowExcutingStatus(str_executing + CStr(ii + 1) + strtotal)
                certElement = SMimeList(ii)
                ' Each certificate gets its own temp file under m_DataFolder, named from AddressNo
                ' plus a random number.
                fileName = String.Format(Me.m_DataFolder + "\abbrcerttemp_{0}{1}.bin", certElement.AddressNo, m_rnd.Next())
                CMessageUtility.MakeAttachDataFile(fileName, certElement.CertData, certSize)
                Dim req As String
                ' bActiveJobChk selects the request form. True sends ActiveJobCheck set to true in
                ' place of LockKey, and False sends m_LockKey. Both forms carry the element's own
                ' AddressType and AddressNo. The method only reads the ByRef flag.
                If bActiveJobChk Then
                    req = String.Format("<AppReqSetSMime>" + _
                                           "<OperatorInfo>" + _
                                        "<AuthKey>{0}</AuthKey>" + _
                                           "</OperatorInfo>" + _
                                           "<ActiveJobCheck>{1}</ActiveJobCheck>" + _
                                           "<AddressType>{2}</AddressType>" + _
                                           "<AddressNo>{3}</AddressNo>" + _
                                           "<CertSize>{4}</CertSize>" + _
                                           "</AppReqSetSMime>", m_AuthKey, "true", certElement.AddressType, certElement.AddressNo, certSize)
                Else
                    req = String.Format("<AppReqSetSMime>" + _
                                           "<OperatorInfo>" + _
                                        "<AuthKey>{0}</AuthKey>" + _
                                           "</OperatorInfo>" + _
                                           "<LockKey>{1}</LockKey>" + _
                                           "<AddressType>{2}</AddressType>" + _
                                           "<AddressNo>{3}</AddressNo>" + _
                                           "<CertSize>{4}</CertSize>" + _
                                           "</AppReqSetSMime>", m_AuthKey, m_LockKey, certElement.AddressType, certElement.AddressNo, certSize)
                End If

                Me.myLogger.XmlLog("WriteAbbrSmime_In", req)


                ' The activeJobCheck value passed to Request is True whatever bActiveJobChk is;
                ' the caller's flag only changes the XML body.
                activeJobCheck = True
                Dim res As String = Me.m_Req.Request("AppReqSetSMime", StartIndex, MaxCount, req, fileName, activeJobCheck)
                Me.myLogger.XmlLog("WriteAbbrSmime_Out", res)
                Me.m_Response = res

                ' The path is logged, then the file is removed before the reply is judged, so a
                ' rejected certificate leaves no temp file behind.
                Me.myLogger.log(fileName, "WriteAbbrSmime_AttachmentFile", "")
                Try
                    If System.IO.File.Exists(fileName) Then
                        System.IO.File.Delete(fileName)
                    End If
                Catch ex As Exception
                End Try

                ' An acknowledged reply logs success under the AddressNo and adds to the local
                ' success count.
                If CMessageUtility.IsAck(res, Me.m_MessageNamespace) = True Then
                    log("Regist_SMIME", True, certElement.AddressNo)
                    success += 1
                Else
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(res, Me.m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    Dim errorMsg As String = ""
                    If Not m_Fault Is Nothing Then
                        errorMsg = Me.m_Fault.detail.Result.ErrorDetails
                    End If
                    log("Regist_SMIME", False, certElement.AddressNo)
                    ' The first rejected certificate ends the loop, and the list items after it
                    ' are not sent.
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            ' Any exception, including one raised while the attachment file is created, is logged
            ' as an Exception failure and returned as False.
            Dim errorMsg As String = ex.Message
            log("WriteAbbrSmime", False, "Exception")
            Return False
        Finally
            certElement = Nothing
        End Try
    End Function

#End Region

#Region "アドレス帳及びプログラムキー　写真の書き込み"
    ''' <summary>アドレス帳　写真の書き込み</summary>
    ''' <param name="abbrList">書き込むがアドレス帳(のリスト</param>
    ''' <returns>成否(True:成功,False:失敗)</returns>
    ''' <remarks>none</remarks>
    Public Function WriteAbbrPhotoData(ByVal abbrList As CAbbrCollection) As Boolean
        ' Photos are written only when both the address book and photo data are supported;
        ' otherwise True is returned and nothing is sent.
        If Me.isSupportAbbr = False Then
            Return True
        End If
        If isSupportPhotoData() = False Then
            Return True
        End If

        Dim StartIndex As Integer = 0
        Dim MaxCount As Integer = 1000
        Dim abbrtmp As CAbbr
        Dim fileName As String
        ' Every photo is sent with this fixed size. It goes both to MakeAttachDataFile and into
        ' PhotoSize, whatever the length of PhotoData.
        Dim photoDataSize As Integer = 249720
        Dim temp As String
        Dim bPhotoCheck As Boolean
        Dim temp_photo As String
        Dim bActiveJobchk As Boolean = False
        Dim success As Integer = 0

        Dim str_executing As String = CResourceUtility.GetResourceMessage("SetPhotoDataMsg")
        ' abbrList.Count is read here, before the Try, so a Nothing list throws to the caller
        ' instead of returning False.
        Dim strtotal As String = "/" + abbrList.Count.ToString
        Try
            For ii As Integer = 0 To abbrList.Count - 1
                abbrtmp = abbrList(ii)
                ' Only entries whose PhotoEditFlag is Appended or Modified are considered; entries
                ' with other flags are skipped without a status event.
                Select Case abbrtmp.SendConfiguration.AddressInfo.PhotoEditFlag
                    Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                        temp_photo = abbrtmp.SendConfiguration.AddressInfo.PhotoData
                        ' An Appended or Modified entry with empty or Nothing PhotoData is also
                        ' skipped with no status, so the shown count can jump, for example from
                        ' 2/10 to 5/10.
                        bPhotoCheck = (temp_photo IsNot Nothing AndAlso temp_photo.Length > 0)

                        If bPhotoCheck Then
                            RaiseEvent NowExcutingStatus(str_executing + CStr(ii + 1) + strtotal)
                            fileName = String.Format(Me.m_DataFolder + "\abbrphototemp_{0}{1}.bin", abbrtmp.AbbrNo, m_rnd.Next())
                            CMessageUtility.MakeAttachDataFile(fileName, temp_photo, photoDataSize)
                            ' AddressKind is fixed to Public, and the lock key is always sent in
                            ' photo requests.
                            temp = String.Format("<AppReqSetPhotoData>" + _
                                               "<OperatorInfo>" + _
                                        "<AuthKey>{0}</AuthKey>" + _
                                               "</OperatorInfo>" + _
                                               "<LockKey>{1}</LockKey>" + _
                                               "<AddressKind>Public</AddressKind>" + _
                                               "<AddressNo>{2}</AddressNo>" + _
                                               "<PhotoSize>{3}</PhotoSize>" + _
                                               "</AppReqSetPhotoData>", m_AuthKey, m_LockKey, abbrtmp.AbbrNo, photoDataSize)
                            ' bActiveJobchk becomes True before the first photo request and stays
                            ' True for the rest of the loop.
                            bActiveJobchk = True
                            Me.myLogger.XmlLog("WriteAbbrPhotoData_In", temp)
                            Dim response As String = Me.m_Req.Request("AppReqSetPhotoData", StartIndex, MaxCount, temp, fileName, bActiveJobchk)
                            Me.myLogger.XmlLog("WriteAbbrPhotoData_Out", response)
                            Me.m_Response = response

                            ' The file is deleted right after the request, before the reply is
                            ' checked, and any delete error is ignored.
                            Me.myLogger.log(fileName, "WriteAbbrPhotoData_AttachmentFile", "")
                            Try
                                If System.IO.File.Exists(fileName) Then
                                    System.IO.File.Delete(fileName)
                                End If
                            Catch ex As Exception
                            End Try


                            ' Success is logged with the localized "Photo" label, not with the
                            ' address number.
                            If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                                success += 1
                                log("WriteAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))
                            Else
                                Try
                                    Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception
                                End Try
                                Dim errorMsg As String = ""
                                If Not m_Fault Is Nothing Then
                                    errorMsg = Me.m_Fault.detail.Result.ErrorDetails
                                End If
                                log("WriteAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                                ' The first rejected photo stops the loop; entries after it keep
                                ' their unsent photos.
                                Return False
                            End If
                        End If

                End Select

            Next
            Return True
        Catch ex As Exception
            ' Exceptions from file creation, the request or the checks are logged and turned into
            ' False rather than rethrown.
            Dim errorMsg As String = ex.Message
            log("WriteAbbrPhoto", False, "Exception")
            Return False
        Finally
        End Try
    End Function
#End Region

#Region "プログラムキー　SMIME証明書の書き込み"
    ''' <summary>プログラムキー　SMIME証明書の書き込み</summary>
    ''' <param name="executedCount"></param>
    ''' <param name="dProgressValue"></param>
    ''' <returns>成否(True:成功,False:失敗)</returns>
    ''' <remarks>none</remarks>
    Public Function WriteProgramKeySmime(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean
        ' Needs program-key support and S/MIME support for program keys. Without either it returns
        ' True before the Try, and executedCount keeps the value the caller passed in.
        If Me.isSupportProgramKey = False Then
            Return True
        End If
        If Me.isSupportSetSmimeForProramKey = False Then
            Return True
        End If
        Dim StartIndex As Integer = 0
        Dim MaxCount As Integer = 1000
        ' certSize starts at 0 and is handed to MakeAttachDataFile before it is written into
        ' CertSize, as in the address-book certificate writer.
        Dim certSize As Integer = 0
        Dim programkeytemp As CProgramKey
        Dim fileName As String
        Dim temp As String
        Dim bActiveJobChk As Boolean
        Dim success As Integer = 0
        Try
            ' Walks m_targetDevice's program-key collection rather than a parameter. An entry is
            ' sent only when EditFlag is Modified or Appended and its CertificationData is not
            ' empty.
            For jj As Integer = 0 To Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection.Count - 1
                programkeytemp = Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection(jj)

                If programkeytemp.EditFlag = CEnumDefine.EEditFlag.Modified OrElse programkeytemp.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If programkeytemp.SendConfiguration.AddressInfo.CertificationData IsNot Nothing AndAlso programkeytemp.SendConfiguration.AddressInfo.CertificationData.Length > 0 Then
                        ' The temp name joins KeyNo and a random number under m_DataFolder.
                        fileName = String.Format(Me.m_DataFolder + "\progrcerttemp_{0}{1}.bin", programkeytemp.KeyNo, m_rnd.Next())
                        CMessageUtility.MakeAttachDataFile(fileName, programkeytemp.SendConfiguration.AddressInfo.CertificationData, certSize)
                        ' AddressType is fixed to ProgramKey and LockKey is always sent; this
                        ' writer has no ActiveJobCheck form of the request.
                        temp = String.Format("<AppReqSetSMime>" + _
                                                     "<OperatorInfo>" + _
                                        "<AuthKey>{0}</AuthKey>" + _
                                                     "</OperatorInfo>" + _
                                                     "<LockKey>{1}</LockKey>" + _
                                                     "<AddressType>ProgramKey</AddressType>" + _
                                                     "<AddressNo>{2}</AddressNo>" + _
                                                     "<CertSize>{3}</CertSize>" + _
                                                     "</AppReqSetSMime>", m_AuthKey, m_LockKey, programkeytemp.KeyNo, certSize)
                        ' bActiveJobChk is set to True just before the request that carries the
                        ' attachment.
                        bActiveJobChk = True
                        Me.myLogger.XmlLog("WriteProgramKeySmime_In", temp)
                        Dim response As String = Me.m_Req.Request("AppReqSetSMime", StartIndex, MaxCount, temp, fileName, bActiveJobChk)
                        Me.myLogger.XmlLog("WriteProgramKeySmime_Out", response)
                        Me.m_Response = response

                        ' The attachment path is logged, then the file is deleted with errors
                        ' ignored, before the reply decides the result.
                        Me.myLogger.log(fileName, "WriteProgramKeySmime_AttachmentFile", "")
                        Try
                            If System.IO.File.Exists(fileName) Then
                                System.IO.File.Delete(fileName)
                            End If
                        Catch ex As Exception
                        End Try

                        ' Only an acknowledged reply is counted, and the count becomes
                        ' executedCount.
                        If CMessageUtility.IsAck(response, Me.m_MessageNamespace) = True Then
                            success += 1
                            log("WriteProgramKeySmime", True, programkeytemp.KeyNo)
                        Else
                            Try
                                Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            Dim errorMsg As String = ""
                            If Not m_Fault Is Nothing Then
                                errorMsg = Me.m_Fault.detail.Result.ErrorDetails
                            End If
                            log("WriteProgramKeySmime", False, programkeytemp.KeyNo)
                            ' The first rejection stops the walk. Keys after it are not sent, and
                            ' executedCount reports only the acknowledged ones.
                            Return False
                        End If

                    End If

                End If
            Next jj
            Return True
        Catch ex As Exception
            ' Exceptions are logged with the "Exception" label and returned as False; the Finally
            ' still copies the count.
            log("WriteProgramKeySmime", False, "Exception")
            Return False
        Finally
            ' This runs on every exit from the Try, so the caller always receives the number of
            ' keys written before the stop.
            executedCount = success
        End Try

    End Function
#End Region

End Class

End Namespace
