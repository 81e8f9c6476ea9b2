' Writes per-user authentication data, address S/MIME certificates, address photos and program-key
' S/MIME certificates to the target device. Each writer runs the same cycle. It writes the payload
' to a temporary .bin file under m_DataFolder and builds an AppReq XML message carrying m_AuthKey
' and m_LockKey. It then logs the message, sends it through m_Req.Request with the file attached,
' stores the reply in m_Response, deletes the file and checks the reply with
' CMessageUtility.IsAck. The first reply that is not an acknowledgement stops the loop, fills
' m_Fault through GetFault and GetOpenApiError, and makes the method return False; an unsupported
' feature makes it return True without sending anything. The two methods with an executedCount
' argument report through it how many items were acknowledged.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV67.ComSequence
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports Device = DRADEVIO.bt.psa.v4.DataObjectV67.Device

#Disable Warning BC42105 ' 関数は値をすべての制御パスで返すとは限りません
#Disable Warning BC42105 ' 関数は値をすべての制御パスで返すとは限りません
#Disable Warning BC42105 ' 関数は値をすべての制御パスで返すとは限りません
#Disable Warning BC42105 ' 関数は値をすべての制御パスで返すとは限りません
#Disable Warning BC42105 ' 関数は値をすべての制御パスで返すとは限りません
#Disable Warning BC42105 ' 関数は値をすべての制御パスで返すとは限りません
#Disable Warning BC42105 ' 関数は値をすべての制御パスで返すとは限りません
Namespace SdkLibV67.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "変数宣言"


#End Region

        'Runnning Progress

        Public Function WriteUserAuthData(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
            ' Sends the authentication data of every appended or changed user in m_targetDevice to
            ' the device, one AppReqSetUserAuthData request per user, and returns False at the
            ' first rejected request or exception. executedCount receives the number of
            ' acknowledged users through the Finally block, but only once the Try has been
            ' entered; the early return for unsupported user or auth-device features leaves the
            ' caller's value as it was.
            Dim authdataType As CAuthDeviceSetting.AuthDataTypeEnum
            Dim authdatasize As Integer
            Dim i As Integer
            If isSupportUser() = False OrElse isSupportAuthDevice() = False Then
                Return True
            End If
            ' The auth data type is read once and applies to every user in the loop, so all users
            ' are sent with the same card type, padded length and biometric type.
            authdataType = GetAuthDataType()

            ' These retry and delay values go to m_Req.Request; the other three writers in this
            ' class pass a retry count of 0 instead of 100.
            Dim delaytime As Integer = 1000
            Dim resendcount As Integer = 100

            Dim result As Boolean = False
            Dim req As DRADEVIO.OpenAPISDK.BaseLayer.AppRequest.AppRequest
            Dim attachfilename As String = Nothing
            Dim res As String
            Dim userinfo As CUserInfo
            Dim userinfob02 As CUserInfo
            Dim msg As String
            Dim cardtype As String = ""
            Dim successCount = 0
            Dim bMakeAttachmentFile As Boolean

            Dim cardTypeforlog As String
            Dim tmpAuthDataSize As Integer
            ' Default sent in BiometricAuthDeviceType for card types; only the Biometric case
            ' replaces it through GetBioAuthType.
            Dim bioAuthType As String = "Au101"
            Dim OpeSet = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
            ' Built once from the user count, so with 10 users the third status message ends in
            ' "3/10".
            Dim SetCount = "/" & m_targetDevice.DeviceData.Authentication.UserCollection.Count
            Try
                For i = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                    userinfo = m_targetDevice.DeviceData.Authentication.UserCollection.Item(i)
                    ' Reads the user at the same index in DeviceDataB02, so that collection must
                    ' hold at least as many users as DeviceData and in the same order; it is the
                    ' comparison copy that decides whether a Modified user's data has changed.
                    userinfob02 = m_targetDevice.DeviceDataB02.Authentication.UserCollection.Item(i)
                    ' A user is sent when appended with data, or when modified with data that
                    ' differs from the B02 copy. And and Or evaluate every operand, so the B02
                    ' value is read for appended users too; in VB a string compared with Nothing
                    ' by <> treats Nothing as an empty string.
                    If (userinfo.EditFlag = CEnumDefine.EEditFlag.Appended And userinfo.UserAuthData.AuthData Is Nothing = False) Or
                       (userinfo.EditFlag = CEnumDefine.EEditFlag.Modified And userinfo.UserAuthData.AuthData Is Nothing = False And userinfo.UserAuthData.AuthData <> userinfob02.UserAuthData.AuthData) Then
                        cardTypeforlog = ""
                        ' Each case fixes the log label, the CardType element text and the padded
                        ' length: Biometric 94*2*2 = 376 characters, FcfGeneral, FcfCampus and
                        ' Ssfc 67*2*2 = 268, and the other card types 8*2 = 16. A type not listed
                        ' leaves cardTypeforlog empty, so the user is skipped at the next check.
                        Select Case authdataType
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                cardTypeforlog = "BiometricAuth"
                                cardtype = ""
                                tmpAuthDataSize = 94 * 2 * 2
                                bioAuthType = GetBioAuthType(tmpAuthDataSize)
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                                cardTypeforlog = "CardAuth"
                                cardtype = "Felica"
                                tmpAuthDataSize = 8 * 2
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                cardTypeforlog = "CardAuth"
                                cardtype = "Mifare"
                                tmpAuthDataSize = 8 * 2
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                                cardTypeforlog = "CardAuth"
                                cardtype = "Hid"
                                tmpAuthDataSize = 8 * 2
                            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                                cardTypeforlog = "CardAuth"
                                cardtype = "FcfGeneral"
                                tmpAuthDataSize = 67 * 2 * 2
                            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                                cardTypeforlog = "CardAuth"
                                cardtype = "FcfCampus"
                                tmpAuthDataSize = 67 * 2 * 2
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                                cardTypeforlog = "CardAuth"
                                cardtype = "Ssfc"
                                tmpAuthDataSize = 67 * 2 * 2
                            Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                cardTypeforlog = "CardAuth"
                                cardtype = "LegicPid"
                                tmpAuthDataSize = 8 * 2
                            Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                cardTypeforlog = "CardAuth"
                                cardtype = "MifarePid"
                                tmpAuthDataSize = 8 * 2
                            Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                cardTypeforlog = "CardAuth"
                                cardtype = "HidIClass"
                                tmpAuthDataSize = 8 * 2
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                                cardTypeforlog = "CardAuth"
                                cardtype = "Android"
                                tmpAuthDataSize = 8 * 2
                        End Select
                        ' Besides catching an unmatched auth data type, this repeats the non-empty
                        ' AuthData test, so only users with actual data produce a progress message
                        ' and a request.
                        If Not cardTypeforlog.Equals("") AndAlso userinfo.UserAuthData.AuthData IsNot Nothing AndAlso userinfo.UserAuthData.AuthData.Length > 0 Then
                            RaiseEvent NowExcutingStatus(OpeSet & CStr(i + 1) & SetCount)

                            ' Pads on the right with "F" up to the fixed length, so Felica data
                            ' "1234ABCD" becomes "1234ABCDFFFFFFFF"; data already at or above that
                            ' length is left as it is by PadRight. The padded value replaces the
                            ' user's stored AuthData, so later comparisons against the B02 copy
                            ' see it.
                            userinfo.UserAuthData.AuthData = userinfo.UserAuthData.AuthData.PadRight(tmpAuthDataSize, "F")

                            ' The temporary file name combines AuthNo and a random number, e.g.
                            ' AuthNo 5 with 812 gives authdatatemp_5_812.bin, which makes a clash
                            ' with a file left by an earlier attempt unlikely.
                            attachfilename = String.Format(m_DataFolder & "\authdatatemp_{0}_{1}.bin", userinfo.AuthUserSetting.AuthNo, m_rnd.Next)

                            ' Users whose CardType is "ExtraCardType_117" get their attachment
                            ' built by a separate helper; all others go through
                            ' MakeAttachDataFile.
                            If userinfo.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                                CMessageUtility.MakeAttachDataFileExtraCardType_117(attachfilename, userinfo.UserAuthData.AuthData, authdatasize)

                            Else
                                CMessageUtility.MakeAttachDataFile(attachfilename, userinfo.UserAuthData.AuthData, authdatasize)
                            End If
                            ' AuthDataSize carries tmpAuthDataSize, the padded length chosen
                            ' above, and DeviceAuthMethod carries the log label, either
                            ' "BiometricAuth" or "CardAuth".
                            msg = String.Format("<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                          "<LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataSize>{6}</AuthDataSize></AppReqSetUserAuthData>",
                                                          m_AuthKey,
                                                          m_LockKey,
                                                          userinfo.AuthUserSetting.AuthNo,
                                                          cardTypeforlog,
                                                          cardtype, bioAuthType, tmpAuthDataSize)
                            ' For biometric data cardtype is empty, so the empty CardType element
                            ' is removed from the message rather than sent blank.
                            If authdataType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                                msg = msg.Replace("<CardType></CardType>", "")
                            End If
                            myLogger.XmlLog("WriteUserAuthData_In", msg)

                            bMakeAttachmentFile = True
                            res = m_Req.Request("AppReqSetUserAuthData", resendcount, delaytime, msg, attachfilename, bMakeAttachmentFile)
                            myLogger.XmlLog("WriteUserAuthData_Out", res)
                            'シーケンスクラスのレスポンス保持用内部変数にAppRequest()の結果をセットする
                            m_Response = res
                            myLogger.log(attachfilename, "WriteUserAuthData_AttachmentFile", "")
                            ' The temporary file is deleted right after the request whatever the
                            ' reply; deletion errors are swallowed so they cannot change the
                            ' outcome.
                            Try
                                If IO.File.Exists(attachfilename) = True Then
                                    IO.File.Delete(attachfilename)
                                End If
                            Catch ex As Exception

                            End Try

                            ' Each acknowledged reply adds one to the count later handed to
                            ' executedCount and logs the user name.
                            If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                                successCount += 1
                                log("SetUserAuthData", True, userinfo.AuthUserSetting.UserName)

                            Else
                                ' Fault extraction is wrapped so that a reply which cannot be
                                ' parsed still reaches the failure log and return; if GetFault
                                ' throws, m_Fault keeps whatever value it held before.
                                Try
                                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception

                                End Try
                                Dim Detail = ""
                                If m_Fault IsNot Nothing Then
                                    Detail = m_Fault.detail.Result.ErrorDetails
                                End If
                                log("SetUserAuthData", False, userinfo.AuthUserSetting.UserName)
                                ' Stops at the first rejected user, so later users are not sent;
                                ' executedCount still receives the successes counted so far
                                ' through Finally.
                                Return False

                            End If

                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                ' On an exception the most recent temporary file is removed here, because the
                ' normal deletion step may not have been reached.
                Try
                    If System.IO.File.Exists(attachfilename) Then
                        System.IO.File.Delete(attachfilename)
                    End If
                Catch
                End Try
                'fatal
                log("SetUserAuthData", False, "Exception")
                Return False
            Finally
                ' Runs on every exit from the Try, including both Return False paths.
                executedCount = successCount
            End Try

        End Function


        ''' <summary>
        ''' Sends the certificate of each entry in SMimeList with AppReqSetSMime, in list order, and
        ''' returns True when all are acknowledged or when nothing needs sending. Unlike the other
        ''' writers it has no edit-flag filter and no check for empty CertData, so every entry is
        ''' sent.
        ''' </summary>
        Public Function WriteAbbrSmime(ByVal SMimeList As CSMimeSettingList) As Boolean
            Dim i As Integer
            Dim addrS As CSMimeSetting
            Dim attachfilename As String
            Dim certdatasize As Integer
            Dim delaytime As Integer = 1000
            Dim resendcount As Integer = 0
            Dim result As Boolean = False
            Dim req As DRADEVIO.OpenAPISDK.BaseLayer.AppRequest.AppRequest
            Dim msg As String
            Dim res As String
            Dim successCount = 0
            Dim excuteOrskip As Boolean

            ' Missing Abbr support, missing S/MIME support, a Nothing list and an empty list each
            ' end the method with True before any request.
            If isSupportAbbr() = False Then
                Return True

            End If
            If isSupportSetSmime() = False Then
                Return True
            End If
            If SMimeList Is Nothing Then
                Return True
            End If
            If SMimeList.Count = 0 Then
                Return True
            End If

            Dim OpeSet = CResourceUtility.GetResourceMessage("SetSMimeMsg")
            Dim SetCount = "/" & SMimeList.Count
            Try
                For i = 0 To SMimeList.Count - 1
                    ' The progress status is raised for every entry; the second of four shows the
                    ' resource text followed by "2/4".
                    RaiseEvent NowExcutingStatus(OpeSet & CStr(i + 1) & SetCount)
                    addrS = SMimeList(i)
                    ' There is no separator between AddressNo and the random number, so address 12
                    ' with 345 gives abbrcerttemp_12345.bin.
                    attachfilename = String.Format(m_DataFolder & "\abbrcerttemp_{0}{1}.bin", addrS.AddressNo, m_rnd.Next())

                    ' The CertSize element below carries whatever certdatasize holds after this
                    ' call returns.
                    CMessageUtility.MakeAttachDataFile(attachfilename, addrS.CertData, certdatasize)

                    msg = String.Format("<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                            "<LockKey>{1}</LockKey><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo><CertSize>{4}</CertSize></AppReqSetSMime>",
                                            m_AuthKey, m_LockKey, addrS.AddressType, addrS.AddressNo, certdatasize)

                    myLogger.XmlLog("WriteAbbrSmime_In", msg)
                    excuteOrskip = True
                    res = m_Req.Request("AppReqSetSMime", resendcount, delaytime, msg, attachfilename, excuteOrskip)
                    myLogger.XmlLog("WriteAbbrSmime_Out", res)
                    'シーケンスクラスのレスポンス保持用内部変数にAppRequest()の結果をセットする
                    m_Response = res
                    myLogger.log(attachfilename, "WriteAbbrSmime_AttachmentFile", "")
                    Try
                        If IO.File.Exists(attachfilename) = True Then
                            IO.File.Delete(attachfilename)
                        End If

                    Catch ex As Exception

                    End Try

                    ' Success and failure are both logged under the entry's AddressNo.
                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        log("Regist_SMIME", True, addrS.AddressNo)
                        successCount = successCount + 1


                    Else
                        Try
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        Dim Detail = ""
                        If m_Fault IsNot Nothing Then
                            Detail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("Regist_SMIME", False, addrS.AddressNo)
                        ' The first rejection ends the loop; entries after it are not sent, and
                        ' the failed entry's attachment has already been deleted.
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                'fatal
                Dim megss = ex.Message
                log("WriteAbbrSmime", False, "Exception")
                Return False
            Finally
                addrS = Nothing

            End Try

        End Function

        ''' <summary>
        ''' Sends the photo of each address entry in abbrList whose PhotoEditFlag is Appended or
        ''' Modified and whose PhotoData is not empty, one AppReqSetPhotoData each, and returns
        ''' False at the first rejection or exception. abbrList must not be Nothing, because its
        ''' Count is read before the Try block.
        ''' </summary>
        Public Function WriteAbbrPhotoData(ByVal abbrList As CAbbrCollection) As Boolean
            Dim i As Integer
            Dim abbrInfo As CAbbr
            Dim photoData As String
            Dim attachfilename As String
            Dim certdatasize As Integer
            Dim delaytime As Integer = 1000
            Dim resendcount As Integer = 0
            Dim result As Boolean = False
            Dim req As DRADEVIO.OpenAPISDK.BaseLayer.AppRequest.AppRequest
            Dim msg As String
            Dim res As String
            Dim successCount = 0
            Dim excuteOrskip As Boolean

            ' Either unsupported feature returns True with nothing sent.
            If isSupportAbbr() = False Then
                Return True

            End If
            If isSupportPhotoData() = False Then
                Return True
            End If

            Dim OpeSet = CResourceUtility.GetResourceMessage("SetPhotoDataMsg")
            Dim SetCount = "/" & abbrList.Count
            Try
                For i = 0 To abbrList.Count - 1
                    abbrInfo = abbrList.Item(i)
                    ' Only Appended and Modified photos are sent; any other flag value falls
                    ' through the Select, so the entry is skipped without a progress message.
                    Select Case abbrInfo.SendConfiguration.AddressInfo.PhotoEditFlag
                        Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                            photoData = abbrInfo.SendConfiguration.AddressInfo.PhotoData
                            If photoData IsNot Nothing AndAlso photoData.Length > 0 Then
                                ' Progress counts by position in abbrList, so skipped entries
                                ' leave gaps: with 5 entries where only the fourth is sent, the
                                ' single status shows "4/5".
                                RaiseEvent NowExcutingStatus(OpeSet & CStr(i + 1) & SetCount)

                                attachfilename = String.Format(m_DataFolder & "\abbrphototemp_{0}_{1}.bin", abbrInfo.AbbrNo, m_rnd.Next)
                                CMessageUtility.MakeAttachDataFile(attachfilename, photoData, certdatasize)

                                ' AddressKind is always Public here, AddressNo is the entry's
                                ' AbbrNo, and PhotoSize is certdatasize as left by
                                ' MakeAttachDataFile.
                                msg = String.Format("<AppReqSetPhotoData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                               "<LockKey>{1}</LockKey><AddressKind>Public</AddressKind><AddressNo>{2}</AddressNo><PhotoSize>{3}</PhotoSize></AppReqSetPhotoData>",
                                               m_AuthKey, m_LockKey, abbrInfo.AbbrNo, certdatasize)
                                excuteOrskip = True

                                myLogger.XmlLog("WriteAbbrPhotoData_In", msg)

                                res = m_Req.Request("AppReqSetPhotoData", resendcount, delaytime, msg, attachfilename, excuteOrskip)
                                myLogger.XmlLog("WriteAbbrPhotoData_Out", res)
                                'シーケンスクラスのレスポンス保持用内部変数にAppRequest()の結果をセットする
                                m_Response = res
                                myLogger.log(attachfilename, "WriteAbbrPhotoData_AttachmentFile", "")

                                Try
                                    If IO.File.Exists(attachfilename) = True Then
                                        IO.File.Delete(attachfilename)
                                    End If

                                Catch ex As Exception

                                End Try

                                ' Both the success log and the failure log name the resource text
                                ' "Photo" rather than the address number.
                                If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                                    successCount = successCount + 1
                                    log("WriteAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))


                                Else
                                    Try
                                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                                        GetOpenApiError()
                                    Catch ex As Exception

                                    End Try
                                    Dim Detail = ""
                                    If m_Fault IsNot Nothing Then
                                        Detail = m_Fault.detail.Result.ErrorDetails
                                    End If
                                    log("WriteAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                                    ' The first rejected photo ends the method, so later entries
                                    ' in abbrList are not sent.
                                    Return False
                                End If
                            End If

                    End Select

                Next
                Return True
            Catch ex As Exception
                'fatal
                Dim megss = ex.Message


                log("WriteAbbrPhoto", False, "Exception")
                Return False
            Finally

            End Try

        End Function


        ''' <summary>
        ''' Sends the S/MIME certificate of each appended or modified program key in
        ''' m_targetDevice's ProgramKeyCollection with AppReqSetSMime and AddressType ProgramKey,
        ''' the same operation WriteAbbrSmime uses for addresses. Keys without certificate data are
        ''' skipped and no progress event is raised; executedCount receives the number of
        ''' acknowledged keys once the Try is entered.
        ''' </summary>
        Public Function WriteProgramKeySmime(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
            Dim i As Integer

            ' These support checks come before the Try, so returning here leaves executedCount
            ' unchanged.
            If isSupportProgramKey() = False Then
                Return True
            End If
            If isSupportSetSmimeForProramKey() = False Then
                Return True
            End If
            Dim progKey As CProgramKey

            Dim certData As String
            Dim attachfilename As String
            Dim certdatasize As Integer
            Dim delaytime As Integer = 1000
            Dim resendcount As Integer = 0
            Dim result As Boolean = False
            Dim req As DRADEVIO.OpenAPISDK.BaseLayer.AppRequest.AppRequest
            Dim msg As String
            Dim res As String
            Dim successCount = 0
            Dim excuteOrskip As Boolean
            Try
                For i = 0 To m_targetDevice.DeviceData.Address.ProgramKeyCollection.Count - 1
                    progKey = m_targetDevice.DeviceData.Address.ProgramKeyCollection.Item(i)
                    ' Keys with any other edit flag are skipped without a request.
                    If (progKey.EditFlag = CEnumDefine.EEditFlag.Appended) OrElse (progKey.EditFlag = CEnumDefine.EEditFlag.Modified) Then

                        certData = progKey.SendConfiguration.AddressInfo.CertificationData
                        If certData IsNot Nothing AndAlso certData.Length > 0 Then
                            ' The temporary file name combines KeyNo and a random number, e.g. key
                            ' 3 with 77 gives progrcerttemp_3_77.bin.
                            attachfilename = String.Format(m_DataFolder & "\progrcerttemp_{0}_{1}.bin", progKey.KeyNo, m_rnd.Next())

                            CMessageUtility.MakeAttachDataFile(attachfilename, certData, certdatasize)

                            ' AddressNo carries the program key's KeyNo, and CertSize is
                            ' certdatasize as left by MakeAttachDataFile.
                            msg = String.Format("<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                               "<LockKey>{1}</LockKey><AddressType>ProgramKey</AddressType><AddressNo>{2}</AddressNo><CertSize>{3}</CertSize></AppReqSetSMime>",
                                               m_AuthKey, m_LockKey, progKey.KeyNo, certdatasize)

                            myLogger.XmlLog("WriteProgramKeySmime_In", msg)
                            excuteOrskip = True
                            res = m_Req.Request("AppReqSetSMime", resendcount, delaytime, msg, attachfilename, excuteOrskip)
                            myLogger.XmlLog("WriteProgramKeySmime_Out", res)
                            'シーケンスクラスのレスポンス保持用内部変数にAppRequest()の結果をセットする
                            m_Response = res
                            myLogger.log(attachfilename, "WriteProgramKeySmime_AttachmentFile", "")
                            ' The attachment is removed whatever the reply, and deletion errors
                            ' are ignored.
                            Try
                                If IO.File.Exists(attachfilename) = True Then
                                    IO.File.Delete(attachfilename)
                                End If
                            Catch ex As Exception

                            End Try

                            If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                                successCount = successCount + 1

                                log("WriteProgramKeySmime", True, progKey.KeyNo)


                            Else
                                Try
                                    m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception

                                End Try
                                Dim Detail = ""
                                If m_Fault IsNot Nothing Then
                                    Detail = m_Fault.detail.Result.ErrorDetails
                                End If
                                log("WriteProgramKeySmime", False, progKey.KeyNo)
                                ' The first rejected key stops the loop; later keys are not sent,
                                ' and executedCount holds the count so far through Finally.
                                Return False
                            End If
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                log("WriteProgramKeySmime", False, "Exception")
                Return False
            Finally
                ' Runs on every exit from the Try, so the caller sees the successes even when a
                ' key fails or an exception is caught.
                executedCount = successCount
            End Try

        End Function

    End Class
End Namespace
