' Sends per-user authentication data, S/MIME certificates for abbreviated addresses and program
' keys, and address photos to the device, and deletes per-user authentication data, each as one
' request per item through m_Req. Each write method returns True at once when the device lacks the
' feature, then walks a collection and, for each item that qualifies, writes the payload to a
' temporary .bin file in m_DataFolder. It builds an XML request carrying m_AuthKey (plus m_LockKey
' or an active-job flag), sends it with the file attached, deletes the file, and checks the reply
' with IsAck. The first rejected reply stops the loop and returns False after GetFault and
' GetOpenApiError have run, and m_Response keeps the raw reply last received. Progress goes out
' through the NowExcutingStatus event as the status message followed by "n/total".
Imports System.IO
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer.Log
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Utility.CMessageUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device

Namespace SdkLibV74.ComSequence
Partial Public MustInherit Class CSdkSequence

    '基本的にCDeviceだけを参照させる
#Region "メンバ"

#End Region

#Region "デバイスデータセットおよびユーザー認証(HDD暗号化キー設定含む)"
    ''' <summary>
    ''' Writes changed authentication data for users in m_targetDevice.DeviceData, comparing each
    ''' with the entry at the same index in DeviceDataB02. Returns False on the first rejected reply
    ''' or any exception. executedCount receives the number of users the device accepted before that
    ''' point.
    ''' </summary>
    Public Function WriteUserAuthData(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

        ' These early returns come before the Try, so the Finally never runs and executedCount
        ' keeps whatever value the caller passed in.
        If Not isSupportUser() Then
            Return True
        End If

        If Not isSupportAuthDevice() Then
            Return True
        End If

        Dim requestMessage As String
        Dim responseMessage As String
        Dim attachFilePath As String = Nothing
        Dim size As Integer

        Dim requestTimeout As Integer = 0 '図10のMDT
        Dim polltime As Integer = 1000

        ' The device's authentication type is read once, and every user in this call is written
        ' with the same DeviceAuthMethod, CardType and size.
        Dim authDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
        Dim adt As String

        Dim hasAttachData As Boolean = False

        Dim cardType As String = ""

        Dim executedNum As Integer = 0
        Dim strExcutingStatus As String = Logger.CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
        ' The total counts every user, including those skipped, so progress shows the user's
        ' position in the list rather than a count of writes, for example "4/10" even when it is
        ' the first request sent.
        Dim savetotalNum As String = "/" & CType(m_targetDevice.DeviceData.Authentication.UserCollection.Count, String)

        ' msgID changes only in the Biometric case, so for every card type each request sends
        ' "Au101" as BiometricAuthDeviceType.
        Dim msgID As String = "Au101"
        Dim userInfo As CUserInfo
        Dim userInfoB02 As CUserInfo
        Try
            ' Indexes DeviceDataB02's UserCollection with the same idx, so that collection must be
            ' at least as long as DeviceData's; if it is shorter, the lookup throws and the outer
            ' Catch returns False.
            For idx As Integer = 0 To m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1

                userInfo = m_targetDevice.DeviceData.Authentication.UserCollection(idx)
                userInfoB02 = m_targetDevice.DeviceDataB02.Authentication.UserCollection(idx)

                ' A user qualifies when newly appended with AuthData present, or when already
                ' registered and its AuthData differs from the DeviceDataB02 copy; unchanged
                ' registered users and other edit states send nothing.
                If (userInfo.EditFlag = EEditFlag.Appended And userInfo.UserAuthData.AuthData IsNot Nothing) OrElse _
                    (userInfo.EditFlag = EEditFlag.Registered And userInfo.UserAuthData.AuthData IsNot Nothing And userInfo.UserAuthData.AuthData <> userInfoB02.UserAuthData.AuthData) Then


                    adt = ""
                    ' Chooses the method name, card type and data size in bytes for the request.
                    ' Biometric uses 376 bytes, FcfGeneral, FcfCampus and Ssfc use 272, and every
                    ' other listed card uses 16.
                    Select Case authDataType
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            adt = "BiometricAuth"
                            cardType = ""
                            size = 376
                            ' The returned value becomes msgID and is sent as
                            ' BiometricAuthDeviceType.
                            msgID = GetBioAuthType(size)
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            adt = "CardAuth"
                            cardType = "Felica"
                            size = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            adt = "CardAuth"
                            cardType = "Mifare"
                            size = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            adt = "CardAuth"
                            cardType = "Hid"
                            size = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            adt = "CardAuth"
                            cardType = "FcfGeneral"
                            size = 272
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            adt = "CardAuth"
                            cardType = "FcfCampus"
                            size = 272
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            adt = "CardAuth"
                            cardType = "Ssfc"
                            size = 272
                        Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            adt = "CardAuth"
                            cardType = "LegicPid"
                            size = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            adt = "CardAuth"
                            cardType = "MifarePid"
                            size = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            adt = "CardAuth"
                            cardType = "HidIClass"
                            size = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                            adt = "CardAuth"
                            cardType = "Android"
                            size = 16
                    End Select

                    ' An authentication type with no case above, such as ExtraCardType, leaves adt
                    ' empty, so the user is skipped with no request and no progress event.
                    If Not adt.Equals("") Then
                        ' The outer condition tests only for Nothing, so this is where an empty
                        ' AuthData string gets skipped.
                        If userInfo.UserAuthData.AuthData IsNot Nothing AndAlso userInfo.UserAuthData.AuthData.Length > 0 Then
                            RaiseEvent NowExcutingStatus(strExcutingStatus & CType(idx + 1, String) & savetotalNum)

                            ' Pads with 'F' to twice the byte size. For a Felica card (size 16), a
                            ' 20-character AuthData gains 12 'F's to reach 32, and a string
                            ' already 32 or longer is left as it is. The padded value is stored
                            ' back into userInfo, so the model keeps the padded form after this
                            ' call.
                            userInfo.UserAuthData.AuthData = userInfo.UserAuthData.AuthData.PadRight(size * 2, "F"c)

                            ' The number from m_rnd.Next is appended after AuthNo, so repeated
                            ' writes for the same AuthNo get different file names.
                            attachFilePath = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", userInfo.AuthUserSetting.AuthNo, m_rnd.Next)
                            ' Users whose stored CardType is exactly "ExtraCardType_117" have
                            ' their attachment built by a separate routine, with the same path,
                            ' data and size.
                            If userInfo.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                                MakeAttachDataFileExtraCardType_117(attachFilePath, userInfo.UserAuthData.AuthData, size)
                            Else
                                MakeAttachDataFile(attachFilePath, userInfo.UserAuthData.AuthData, size)
                            End If

                            requestMessage = String.Format(
                                              "<AppReqSetUserAuthData>" +
                                                    "<OperatorInfo>" +
                                                        "<AuthKey>{0}</AuthKey>" +
                                                        "</OperatorInfo>" +
                                                    "<LockKey>{1}</LockKey>" +
                                                    "<AuthNo>{2}</AuthNo>" +
                                                    "<DeviceAuthMethod>{3}</DeviceAuthMethod>" +
                                                    "<CardType>{4}</CardType>" +
                                                    "<BiometricAuthDeviceType>{5}</BiometricAuthDeviceType>" +
                                                    "<AuthDataSize>{6}</AuthDataSize>" +
                                                "</AppReqSetUserAuthData>",
                                            m_AuthKey, m_LockKey, userInfo.AuthUserSetting.AuthNo, adt, cardType, msgID, size)

                            ' cardType is empty for Biometric, so the formatted request holds an
                            ' empty CardType element, and it is removed here.
                            If authDataType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                                requestMessage = requestMessage.Replace("<CardType></CardType>", "")
                            End If

                            myLogger.XmlLog("WriteUserAuthData_In", requestMessage)
                            hasAttachData = True
                            ' Sends the request with the temporary file attached; requestTimeout
                            ' and polltime are passed through unchanged.
                            responseMessage = m_Req.Request("AppReqSetUserAuthData", requestTimeout, polltime, requestMessage, attachFilePath, hasAttachData)
                            myLogger.XmlLog("WriteUserAuthData_Out", responseMessage)
                            m_Response = responseMessage
                            ' The temporary file is deleted before the response is checked, so it
                            ' is removed on both success and failure. A failed delete is ignored
                            ' and leaves the file in m_DataFolder. An exception thrown by Request
                            ' jumps to the outer Catch, which deletes the file there.
                            myLogger.log(attachFilePath, "WriteUserAuthData_AttachmentFile", "")
                            Try
                                If File.Exists(attachFilePath) Then
                                    File.Delete(attachFilePath)
                                End If
                            Catch ex As Exception

                            End Try

                            ' A rejected user ends the whole run. If the third of five qualifying
                            ' users fails, the first two stay written on the device, the method
                            ' returns False, and executedCount is 2.
                            If IsAck(responseMessage, m_MessageNamespace) Then
                                executedNum += 1
                                log("SetUserAuthData", True, userInfo.AuthUserSetting.UserName)
                            Else
                                Try
                                    ' Errors while parsing the fault are swallowed so the failure
                                    ' is still logged and reported. If GetFault throws, m_Fault
                                    ' keeps whatever value it held before.
                                    m_Fault = GetFault(responseMessage, m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception
                                End Try

                                Dim eMessage As String = ""
                                If (m_Fault IsNot Nothing) Then
                                    eMessage = m_Fault.detail.Result.ErrorDetails
                                End If

                                log("SetUserAuthData", False, userInfo.AuthUserSetting.UserName)
                                Return False
                            End If
                        End If
                    End If

                End If
            Next

            Return True
        Catch ex As Exception
            ' The outer Catch logs "Exception" instead of a user name, so the log does not show
            ' which user was being processed.
            log("SetUserAuthData", False, "Exception")
            Try
                If File.Exists(attachFilePath) Then
                    File.Delete(attachFilePath)
                End If
            Catch
            End Try
            Return False
        Finally
            ' Runs on every path inside the Try, including the early Return False, so the caller
            ' always learns how many writes were acknowledged.
            executedCount = executedNum
        End Try

    End Function

#End Region

#Region "デバイスデータセット"
    ''' <summary>
    ''' 略称Sメールアドレスの証明書を書きこむ(comImportの為、0始まり)
    ''' </summary>
    ''' <param name="SMimeList">登録されているSメール証明書リスト</param>
    ''' <returns>○／×</returns>
    ''' <remarks></remarks>
    Public Function WriteAbbrSmime(SMimeList As DataObjectV74.Device.Address.Parameter.CSMimeSettingList, ByRef bActiveJobChk As Boolean) As Boolean
        ' An unsupported feature, a Nothing list or an empty list counts as success with nothing
        ' sent.
        If Not isSupportAbbr() Then    ' BTMFP-3013(Abbrの仕様変更対応)
            Return True
        End If

        If Not isSupportSetSmime() Then
            Return True
        End If

        If SMimeList Is Nothing Then
            Return True
        End If
        If SMimeList.Count = 0 Then
            Return True
        End If

        Dim requestMessage As String
        Dim responseMessage As String
        Dim attachFilePath As String
        Dim attachFileSize As Integer

        Dim requestTimeout As Integer = 0
        Dim polltime As Integer = 1000

        Dim sMimeSet As DataObjectV74.Device.Address.Parameter.CSMimeSetting
        Dim hasAttachData As Boolean = False
        Dim executedNum As Integer = 0
        Dim strExcutingStatus As String = Logger.CResourceUtility.GetResourceMessage("SetSMimeMsg")
        ' Every entry in SMimeList is sent, with no edit-flag filter, so the progress total equals
        ' the number of requests made.
        Dim savetotalNum As String = "/" & CType(SMimeList.Count, String)

        Try
            For i As Integer = 0 To SMimeList.Count - 1
                ' The status is raised before the file is built, so the last message shown names
                ' the certificate that failed.
                RaiseEvent NowExcutingStatus(strExcutingStatus & CType(i + 1, String) & savetotalNum)
                sMimeSet = SMimeList.Item(i)

                ' The file name combines AddressNo with a number from m_rnd.Next, and the file is
                ' written from CertData. attachFileSize is then sent as CertSize.
                attachFilePath = String.Format(m_DataFolder & "\abbrcerttemp_{0}{1}.bin", sMimeSet.AddressNo, m_rnd.Next)
                MakeAttachDataFile(attachFilePath, sMimeSet.CertData, attachFileSize)

                ' With bActiveJobChk set, the request carries ActiveJobCheck "true" in place of
                ' LockKey. Otherwise it sends m_LockKey, as the other writers in this class do.
                If bActiveJobChk Then
                    requestMessage = _
                    String.Format( _
                                "<AppReqSetSMime>" + _
                                     "<OperatorInfo>" + _
                                        "<AuthKey>{0}</AuthKey>" + _
                                     "</OperatorInfo>" + _
                                     "<ActiveJobCheck>{1}</ActiveJobCheck>" + _
                                         "<AddressType>{2}</AddressType>" + _
                                     "<AddressNo>{3}</AddressNo>" + _
                                     "<CertSize>{4}</CertSize>" + _
                                "</AppReqSetSMime>", _
                            m_AuthKey, "true", sMimeSet.AddressType, sMimeSet.AddressNo, attachFileSize)
                Else
                    requestMessage = _
                    String.Format( _
                                "<AppReqSetSMime>" + _
                                     "<OperatorInfo>" + _
                                        "<AuthKey>{0}</AuthKey>" + _
                                     "</OperatorInfo>" + _
                                     "<LockKey>{1}</LockKey>" + _
                                    "<AddressType>{2}</AddressType>" + _
                                     "<AddressNo>{3}</AddressNo>" + _
                                     "<CertSize>{4}</CertSize>" + _
                                "</AppReqSetSMime>", _
                            m_AuthKey, m_LockKey, sMimeSet.AddressType, sMimeSet.AddressNo, attachFileSize)
                End If

                myLogger.XmlLog("WriteAbbrSmime_In", requestMessage)
                hasAttachData = True
                ' Goes out under the same request name, AppReqSetSMime, that WriteProgramKeySmime
                ' uses. The two differ only in AddressType and in where the address number comes
                ' from.
                responseMessage = m_Req.Request("AppReqSetSMime", requestTimeout, polltime, requestMessage, attachFilePath, hasAttachData)
                myLogger.XmlLog("WriteAbbrSmime_Out", responseMessage)
                m_Response = responseMessage
                myLogger.log(attachFilePath, "WriteAbbrSmime_AttachmentFile", "")
                ' The file is deleted before the reply is checked, so it is removed whether the
                ' device accepted the certificate or not; a failed delete is ignored.
                Try
                    If File.Exists(attachFilePath) Then
                        File.Delete(attachFilePath)
                    End If
                Catch ex As Exception

                End Try

                ' The first rejected certificate returns False, and certificates earlier in the
                ' list stay registered.
                If IsAck(responseMessage, m_MessageNamespace) Then
                    log("Regist_SMIME", True, sMimeSet.AddressNo)
                    executedNum = executedNum + 1
                Else
                    Try
                        m_Fault = GetFault(responseMessage, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    Dim eMessage As String = ""
                    If (m_Fault IsNot Nothing) Then
                        eMessage = m_Fault.detail.Result.ErrorDetails
                    End If

                    log("Regist_SMIME", False, sMimeSet.AddressNo)
                    Return False
                End If
            Next

            Return True
        Catch ex As Exception
            Dim errmsg As String = ex.Message
            log("WriteAbbrSmime", False, "Exception")
            Try
                If System.IO.File.Exists(attachFilePath) Then
                    System.IO.File.Delete(attachFilePath)
                End If
            Catch
            End Try
            Return False
        Finally
            ' Clears the loop variable on every exit path, success, rejection or exception alike.
            sMimeSet = Nothing
        End Try
    End Function

    ''' <summary>
    ''' 略称写真データを書きこむ
    ''' </summary>
    ''' <returns>○／×</returns>
    ''' <remarks></remarks>
    Public Function WriteAbbrPhotoData(abbrList As DataObjectV74.Device.Address.CAbbrCollection) As Boolean
        If Not isSupportAbbr() Then    ' BTMFP-3013(Abbrの仕様変更対応)
            Return True
        End If

        If Not isSupportPhotoData() Then
            Return True
        End If


        Dim requestMessage As String
        Dim responseMessage As String
        Dim attachFilePath As String
        Dim attachFileSize As Integer

        Dim requestTimeout As Integer = 0
        Dim polltime As Integer = 1000

        Dim hasAttachData As Boolean = False
        Dim executedNum As Integer = 0
        Dim strExcutingStatus As String = Logger.CResourceUtility.GetResourceMessage("SetPhotoDataMsg")
        ' abbrList.Count is read here, outside the Try, so a Nothing list throws to the caller
        ' instead of returning False.
        Dim savetotalNum As String = "/" & CType(abbrList.Count, String)

        Dim abr As DataObjectV74.Device.Address.CAbbr
        Dim photoData As String
        Dim editFlag As EEditFlag

        Try
            For iCnt As Integer = 0 To abbrList.Count - 1
                abr = abbrList.Item(iCnt)
                ' Only PhotoEditFlag is tested, not the address's own edit flag, so a photo change
                ' is sent even when the rest of the address is unchanged.
                editFlag = abr.SendConfiguration.AddressInfo.PhotoEditFlag

                ' Entries in any state other than Registered or Appended are skipped, with no
                ' progress event.
                If editFlag <> EEditFlag.Registered AndAlso _
                    editFlag <> EEditFlag.Appended Then
                    Continue For
                End If

                '新規登録データで、写真データ未設定の場合は書き込みしない
                photoData = abr.SendConfiguration.AddressInfo.PhotoData
                ' An entry that is Registered or Appended but has no photo data is skipped as
                ' well, so progress numbers can jump, for example from "2/10" to "5/10".
                If photoData Is Nothing OrElse photoData.Length = 0 Then
                    Continue For
                End If

                RaiseEvent NowExcutingStatus(strExcutingStatus & CType(iCnt + 1, String) & savetotalNum)

                attachFilePath = String.Format(m_DataFolder & "\abbrphototemp_{0}{1}.bin", abr.AbbrNo, m_rnd.Next)
                MakeAttachDataFile(attachFilePath, photoData, attachFileSize)

                ' AddressKind is always Public, and AbbrNo is sent as AddressNo.
                requestMessage = _
                String.Format( _
                     "<AppReqSetPhotoData>" + _
                         "<OperatorInfo>" + _
                            "<AuthKey>{0}</AuthKey>" + _
                         "</OperatorInfo>" + _
                        "<LockKey>{1}</LockKey>" + _
                         "<AddressKind>Public</AddressKind>" + _
                         "<AddressNo>{2}</AddressNo>" + _
                         "<PhotoSize>{3}</PhotoSize>" + _
                     "</AppReqSetPhotoData>", _
                     m_AuthKey, m_LockKey, abr.AbbrNo, attachFileSize)

                hasAttachData = True
                myLogger.XmlLog("WriteAbbrPhotoData_In", requestMessage)
                responseMessage = m_Req.Request("AppReqSetPhotoData", requestTimeout, polltime, requestMessage, attachFilePath, hasAttachData)
                myLogger.XmlLog("WriteAbbrPhotoData_Out", responseMessage)
                m_Response = responseMessage
                ' The attachment path is logged before the file is deleted, whatever the reply
                ' turns out to be.
                myLogger.log(attachFilePath, "WriteAbbrPhotoData_AttachmentFile", "")
                Try
                    If File.Exists(attachFilePath) Then
                        File.Delete(attachFilePath)
                    End If
                Catch ex As Exception

                End Try

                ' Success is logged with the localized "Photo" text rather than the address
                ' number, so log lines do not say which address each photo belonged to.
                If IsAck(responseMessage, m_MessageNamespace) Then
                    executedNum = executedNum + 1
                    log("WriteAbbrPhoto", True, Logger.CResourceUtility.GetResourceMessage("Photo"))
                Else
                    Try
                        m_Fault = GetFault(responseMessage, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    Dim eMessage As String = ""
                    If (m_Fault IsNot Nothing) Then
                        eMessage = m_Fault.detail.Result.ErrorDetails
                    End If

                    log("WriteAbbrPhoto", False, Logger.CResourceUtility.GetResourceMessage("Photo"))
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Dim errmsg As String = ex.Message
            log("WriteAbbrPhoto", False, "Exception")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' プログラム Sメールアドレスの証明書を書きこむ
    ''' </summary>
    ''' <returns>○／×</returns>
    ''' <remarks></remarks>
    Public Function WriteProgramKeySmime(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
        ' These early returns come before the Try, so executedCount is left as the caller passed
        ' it.
        If Not isSupportProgramKey() Then
            Return True
        End If
        If Not isSupportSetSmimeForProramKey() Then
            Return True
        End If


        Dim requestMessage As String
        Dim responseMessage As String
        Dim attachFilePath As String
        Dim attachFileSize As Integer

        Dim requestTimeout As Integer = 0
        Dim polltime As Integer = 1000

        Dim progKey As DataObjectV74.Device.Address.CProgramKey
        Dim certData As String

        Dim hasAttachData As Boolean = False
        Dim executedNum As Integer = 0

        Try
            For idx As Integer = 0 To m_targetDevice.DeviceData.Address.ProgramKeyCollection.Count - 1
                progKey = m_targetDevice.DeviceData.Address.ProgramKeyCollection.Item(idx)
                ' Keys in any other edit state are skipped entirely, without a request.
                If ((progKey.EditFlag = EEditFlag.Appended) OrElse (progKey.EditFlag = EEditFlag.Registered)) Then

                    'プログラムキー無効やSmime無効などの設定オフのときには証明書を登録できないので送らない
                    certData = progKey.SendConfiguration.AddressInfo.CertificationData
                    ' Keys with no certificate data, whether Nothing or empty, are skipped, which
                    ' matches the note above that such settings cannot hold a certificate.
                    If (certData IsNot Nothing) AndAlso (certData.Length > 0) Then

                        ' The file name uses KeyNo plus a number from m_rnd.Next, and KeyNo also
                        ' becomes AddressNo in the request.
                        attachFilePath = String.Format(m_DataFolder & "\progrcerttemp_{0}{1}.bin", progKey.KeyNo, m_rnd.Next)
                        MakeAttachDataFile(attachFilePath, certData, attachFileSize)

                        ' AddressType is fixed to ProgramKey here, whereas WriteAbbrSmime takes it
                        ' from each CSMimeSetting.
                        requestMessage = _
                        String.Format( _
                                    "<AppReqSetSMime>" + _
                                         "<OperatorInfo>" + _
                                            "<AuthKey>{0}</AuthKey>" + _
                                         "</OperatorInfo>" + _
                                         "<LockKey>{1}</LockKey>" + _
                                        "<AddressType>ProgramKey</AddressType>" + _
                                         "<AddressNo>{2}</AddressNo>" + _
                                         "<CertSize>{3}</CertSize>" + _
                                    "</AppReqSetSMime>", _
                                m_AuthKey, m_LockKey, progKey.KeyNo, attachFileSize)

                        hasAttachData = True
                        myLogger.XmlLog("WriteProgramKeySmime_In", requestMessage)
                        responseMessage = m_Req.Request("AppReqSetSMime", requestTimeout, polltime, requestMessage, attachFilePath, hasAttachData)
                        myLogger.XmlLog("WriteProgramKeySmime_Out", responseMessage)
                        m_Response = responseMessage
                        myLogger.log(attachFilePath, "WriteProgramKeySmime_AttachmentFile", "")
                        ' Deletion follows the same rule as the other writers: it happens before
                        ' the reply is checked, and a failed delete is ignored.
                        Try
                            If File.Exists(attachFilePath) Then
                                File.Delete(attachFilePath)
                            End If
                        Catch ex As Exception

                        End Try

                        ' A rejected key returns False at once. The Finally still copies the
                        ' count, so a failure on the third qualifying key reports 2.
                        If IsAck(responseMessage, m_MessageNamespace) Then
                            executedNum = executedNum + 1
                            log("WriteProgramKeySmime", True, progKey.KeyNo)
                        Else
                            Try
                                m_Fault = GetFault(responseMessage, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try

                            Dim eMessage As String = ""
                            If (m_Fault IsNot Nothing) Then
                                eMessage = m_Fault.detail.Result.ErrorDetails
                            End If
                            log("WriteProgramKeySmime", False, progKey.KeyNo)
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
            ' Set on every path through the Try, including exceptions.
            executedCount = executedNum
        End Try
    End Function

    ''' <summary>
    ''' Deletes authentication data on the device for each user in the given collection, matched by
    ''' AuthNo against DeviceDataB01. No attachment is sent. Returns False on the first rejected
    ''' reply or any exception.
    ''' </summary>
    Public Function DeleteUserAuthData(_UserInfoCollection As CUserInfoCollection) As Boolean

        If Not isSupportUser() Then
            Return True
        End If

        If Not isSupportAuthDevice() Then
            Return True
        End If

        Dim requestMessage As String
        Dim responseMessage As String

        Dim requestTimeout As Integer = 0 '図10のMDT
        Dim polltime As Integer = 1000
        Dim executedNum As Integer = 0


        ' This initial value is replaced for every user that reaches the Select, using that user's
        ' stored type.
        Dim authDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()

        Dim userInfo As CUserInfo
        Dim adt As String

        Dim strExcutingStatus As String = Logger.CResourceUtility.GetResourceMessage("DeleteUserAuthDataMsg")
        ' _UserInfoCollection.Count is read before the Try, so a Nothing collection throws to the
        ' caller.
        Dim savetotalNum As String = "/" & CType(_UserInfoCollection.Count, String)

        Dim userIdx As Integer = 0
        Dim userInfoB01 As CUserInfo
        Try

            For idx As Integer = 0 To _UserInfoCollection.Count - 1
                userInfo = _UserInfoCollection.Item(idx)

                adt = ""

                ' AuthNo must parse as an integer; a user whose AuthNo does not, such as an empty
                ' one, is skipped with no request.
                If Not Integer.TryParse(userInfo.AuthUserSetting.AuthNo, userIdx) Then
                    Continue For
                End If
                ' The parsed number selects the DeviceDataB01 user by AuthNo, not by position; a
                ' user with no match there is skipped.
                userInfoB01 = m_targetDevice.DeviceDataB01.Authentication.UserCollection.ItemByAuthNo(userIdx)
                If userInfoB01 Is Nothing Then
                    Continue For
                End If
                ' B.01・B.02の認証方法の定数が異なる場合の対応
                authDataType = ConvertAuthDataType(GetAuthDataType(), userInfoB01.UserAuthData.AuthDataType)

                ' Unlike the write path, ExtraCardType maps to CardAuth here, so users with that
                ' type can be deleted even though WriteUserAuthData never writes them.
                Select Case authDataType
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        adt = "BiometricAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                        adt = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                        adt = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        adt = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                        adt = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                        adt = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                        adt = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                        adt = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                        adt = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                        adt = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        adt = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                        adt = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                        adt = "CardAuth"
                    Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                        adt = "CardAuth"
                End Select

                ' A type that maps to no method leaves adt empty; the user is skipped, and no
                ' progress is shown for it.
                If Not adt.Equals("") Then
                    RaiseEvent NowExcutingStatus(strExcutingStatus & CType(idx + 1, String) & savetotalNum)
                    ' AuthDataArea comes from the caller's userInfo, not from the DeviceDataB01
                    ' entry used for the type lookup.
                    requestMessage = _
                                          String.Format( _
                                                "<AppReqDeleteUserAuthData>" + _
                                                        "<OperatorInfo>" + _
                                                            "<AuthKey>{0}</AuthKey>" + _
                                                        "</OperatorInfo>" + _
                                                        "<LockKey>{1}</LockKey>" + _
                                                        "<AuthNo>{2}</AuthNo>" + _
                                                        "<DeviceAuthMethod>{3}</DeviceAuthMethod>" + _
                                                        "<AuthDataArea>{4}</AuthDataArea>" + _
                                              "</AppReqDeleteUserAuthData>", _
                                                m_AuthKey, m_LockKey, userInfo.AuthUserSetting.AuthNo, adt, userInfo.UserAuthData.AuthDataArea)

                    myLogger.XmlLog("DeleteUserAuthData_In", requestMessage)
                    ' Uses the Request overload without an attachment, since deletion sends only
                    ' the XML.
                    responseMessage = m_Req.Request("AppReqDeleteUserAuthData", requestTimeout, polltime, requestMessage)
                    myLogger.XmlLog("DeleteUserAuthData_Out", responseMessage)
                    m_Response = responseMessage

                    ' executedNum is counted here but not returned, so callers only see the
                    ' Boolean result.
                    If IsAck(responseMessage, m_MessageNamespace) Then
                        executedNum += 1
                        log("DeleteUserAuthData", True, userInfo.AuthUserSetting.UserName)
                    Else
                        Try
                            m_Fault = GetFault(responseMessage, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        Dim eMessage As String = ""
                        If (m_Fault IsNot Nothing) Then
                            eMessage = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("DeleteUserAuthData", False, userInfo.AuthUserSetting.UserName)
                        ' Users earlier in the collection stay deleted when a later one is
                        ' rejected.
                        Return False
                    End If
                End If
            Next

            Return True


        Catch ex As Exception
            log("DeleteUserAuthData", False, "Exception")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the BiometricAuthDeviceType from the admin settings in DeviceDataB01 as the
    ''' biometric device ID string.
    ''' </summary>
    Protected Function GetBioType() As String
        Dim msgId As String = m_targetDevice.DeviceDataB01.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
        Return msgId
    End Function
#End Region

End Class
End Namespace
