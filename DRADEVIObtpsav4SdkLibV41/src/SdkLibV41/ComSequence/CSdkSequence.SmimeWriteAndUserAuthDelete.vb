' Pushes address-book and program-key S/MIME certificates and address-book photos to the device
' one entry at a time, deletes user authentication data one user at a time, and uploads a whole
' user collection of authentication data as one package. Every request carries m_AuthKey and
' m_LockKey, is logged with the auth key masked, goes through m_Req.Request, and leaves its raw
' reply in m_Response. A reply that is not an ack is parsed into m_Fault and passed to
' GetOpenApiError before the method logs a failure and returns False. The per-entry loops stop at
' the first rejected entry, and anything already accepted stays applied on the device. An
' unsupported feature or empty input counts as success.
Imports DRADEVIO.bt.psa.v4.SdkLibV41
Imports DRADEVIO.bt.psa.v4.SdkLibV41.ComSequence.MyException
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Finishing.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Plugin
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Plugin.Print
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Finishing.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Main.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Jog.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.ErrorMessage
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.SystemOptionSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Scanner.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Paper.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Main
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Main.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Copy.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Main.Print.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Socket
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Socket.Com
Imports DRADEVIO.bt.psa.v4.SdkLibV41.ComSequence.SupportStatus
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV41.ComSequence
    Partial Public MustInherit Class CSdkSequence

        'アドレス帳送信系
        Public Function WriteAbbrSmime(ByVal SMimeList As DataObjectV41.Device.Address.Parameter.CSMimeSettingList) As Boolean

            'サポートのチェック
            If Not isSupportAbbr() Then
                ' A device without address-book support is reported as success, so a caller
                ' running several write steps in a row does not stop here.
                Return True
            End If

            If Not isSupportSetSmime() Then
                Return True
            End If

            ' Both an absent list and an empty list end here with True before any temp file or
            ' request is made, so the Finally block never runs for them.
            If SMimeList Is Nothing Then
                Return True
            End If

            If SMimeList.Count = 0 Then
                Return True
            End If

            Dim bExecuted As Boolean
            Dim iAuthMethod As Integer = 0
            Dim intAuthNo As Integer
            Dim bufferSize As Integer = 1000
            Dim cSmimaSetting As DataObjectV41.Device.Address.Parameter.CSMimeSetting
            Dim tempFile As String = Nothing
            Dim XmlMessage As String
            Dim ResponseXML As String
            Dim Message As String
            Dim RenameFileSize As Integer
            bExecuted = False
            Dim executedCount As Integer
            intAuthNo = 0

            ' The progress text is the resource message plus a position counter; for the third of
            ' five entries the event text ends in "3/5".
            Dim strResource As String = CResourceUtility.GetResourceMessage("SetSMimeMsg")
            Dim strCountResource As String = "/" + CStr(SMimeList.Count)
            Try
                For intAuthNo = 0 To SMimeList.Count - 1
                    RaiseEvent NowExcutingStatus(strResource & CStr(intAuthNo + 1) & strCountResource)
                    cSmimaSetting = SMimeList(intAuthNo)

                    '添付ファイルを仮作成
                    tempFile = String.Format(m_DataFolder & "\abbrcerttemp_{0}{1}.bin", cSmimaSetting.AddressNo, m_rnd.Next)
                    ' The certificate data is written to a uniquely named temp file, and its size
                    ' comes back through RenameFileSize, which goes into CertSize. With AddressNo
                    ' 7 and a random value of 123 the file is abbrcerttemp_7123.bin.
                    CMessageUtility.MakeAttachDataFile(tempFile, cSmimaSetting.CertData, RenameFileSize)

                    'サーバーにXMLメッセージを送信する
                    XmlMessage = String.Format("<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo><CertSize>{4}</CertSize></AppReqSetSMime>", m_AuthKey, m_LockKey, cSmimaSetting.AddressType, cSmimaSetting.AddressNo, RenameFileSize)

                    ' The auth key is replaced by "****" in the log, and only when it is set,
                    ' because String.Replace rejects an empty search string.
                    myLogger.XmlLog("WriteAbbrSmime_In", If(String.IsNullOrEmpty(m_AuthKey), XmlMessage, XmlMessage.Replace(m_AuthKey, "****")))
                    bExecuted = True
                    ' The temp file goes with the XML as the attachment, so it must exist until
                    ' this call returns.
                    ResponseXML = m_Req.Request("AppReqSetSMime", iAuthMethod, bufferSize, XmlMessage, tempFile, bExecuted)
                    myLogger.XmlLog("WriteAbbrSmime_Out", ResponseXML)
                    ' Only the most recent reply is kept in m_Response; each loop pass overwrites
                    ' it.
                    m_Response = ResponseXML

                    'ファイルの存在チェック
                    myLogger.log(tempFile, "WriteAbbrSmime_AttachmentFile", "")
                    ' The temp file is removed as soon as the request is done, so the loop does
                    ' not collect one file per entry. A failed delete is ignored so that cleanup
                    ' cannot abort the upload.
                    Try
                        If System.IO.File.Exists(tempFile) Then
                            System.IO.File.Delete(tempFile)
                        End If
                    Catch ex As Exception

                    End Try


                    '想定外のエラー
                    If CMessageUtility.IsAck(ResponseXML, m_MessageNamespace) Then
                        '正常応答
                        log("Regist_SMIME", True, cSmimaSetting.AddressNo)
                        executedCount = executedCount + 1
                    Else
                        '異常応答
                        Try
                            ' Fault parsing is wrapped so that a reply that cannot be parsed still
                            ' leads to the failure log and the False return below, rather than to
                            ' the outer Catch.
                            m_Fault = CMessageUtility.GetFault(ResponseXML, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        Dim errorDetails As String = ""
                        If (Not m_Fault Is Nothing) Then
                            errorDetails = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("Regist_SMIME", False, cSmimaSetting.AddressNo)
                        ' The first rejected certificate ends the whole run, and the entries after
                        ' it are never sent.
                        Return False
                    End If
                Next
                ' True is reached only when every entry in the list was acknowledged.
                Return True
            Catch ex As Exception
                Message = ex.Message
                log("WriteAbbrSmime", False, "Exception")
                ' Any exception, for example from writing the temp file or from the request, is
                ' logged under a generic tag and reported as False.
                Return False
            Finally
                cSmimaSetting = Nothing
                ' This covers an exception thrown after the temp file was created but before the
                ' in-loop delete ran. File.Exists returns False for Nothing, so it is harmless
                ' when no file was ever made.
                Try
                    If System.IO.File.Exists(tempFile) Then
                        System.IO.File.Delete(tempFile)
                    End If
                Catch ex As Exception

                End Try
            End Try

        End Function

        ''' <summary>
        ''' Uploads address photos only for entries whose photo was added or changed, using the same
        ''' temp-file, request and cleanup pattern as the certificate upload.
        ''' </summary>
        Public Function WriteAbbrPhotoData(ByVal abbrList As DataObjectV41.Device.Address.CAbbrCollection) As Boolean

            'サポートのチェック
            If Not isSupportAbbr() Then
                Return True
            End If
            If Not isSupportPhotoData() Then
                Return True
            End If

            Dim bExecuted As Boolean
            Dim iAuthMethod As Integer = 0
            Dim intAuthNo As Integer
            Dim bufferSize As Integer = 1000
            Dim cAbbr As DataObjectV41.Device.Address.CAbbr
            Dim tempFile As String = Nothing
            Dim XmlMessage As String
            Dim ResponseXML As String
            Dim Message As String
            Dim RenameFileSize As Integer
            bExecuted = False
            Dim executedCount As Integer
            intAuthNo = 0

            Dim Photo As String = CResourceUtility.GetResourceMessage("SetPhotoDataMsg")
            ' The counter's total is the full list size, including entries that are skipped below.
            Dim strCountResource As String = "/" + CStr(abbrList.Count)

            Try
                For intAuthNo = 0 To abbrList.Count - 1

                    cAbbr = abbrList(intAuthNo)
                    ' Only Appended or Modified photo flags lead to an upload; every other flag
                    ' skips the entry without a request or a progress event.
                    Select Case cAbbr.SendConfiguration.AddressInfo.PhotoEditFlag
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                            Dim data As String = cAbbr.SendConfiguration.AddressInfo.PhotoData
                            ' A flagged entry with empty photo data is also skipped, so a flag
                            ' alone is not enough to send a photo.
                            If data IsNot Nothing AndAlso data.Length > 0 Then
                                ' The position is the list index, not a count of uploads, so if
                                ' only entry 4 of 10 is sent the text ends in "4/10".
                                RaiseEvent NowExcutingStatus(Photo & CStr(intAuthNo + 1) & strCountResource)
                                '添付ファイルを仮作成
                                tempFile = String.Format(m_DataFolder & "\abbrphototemp_{0}{1}.bin", cAbbr.AbbrNo, m_rnd.Next)
                                ' RenameFileSize receives the size of the written photo file and
                                ' becomes PhotoSize; AddressKind is always sent as Public.
                                CMessageUtility.MakeAttachDataFile(tempFile, data, RenameFileSize)

                                'サーバーにXMLメッセージを送信する
                                XmlMessage = String.Format("<AppReqSetPhotoData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressKind>Public</AddressKind><AddressNo>{2}</AddressNo><PhotoSize>{3}</PhotoSize></AppReqSetPhotoData>", m_AuthKey, m_LockKey, cAbbr.AbbrNo, RenameFileSize)
                                bExecuted = True
                                myLogger.XmlLog("WriteAbbrPhotoData_In", If(String.IsNullOrEmpty(m_AuthKey), XmlMessage, XmlMessage.Replace(m_AuthKey, "****")))
                                ResponseXML = m_Req.Request("AppReqSetPhotoData", iAuthMethod, bufferSize, XmlMessage, tempFile, bExecuted)
                                myLogger.XmlLog("WriteAbbrPhotoData_Out", ResponseXML)

                                m_Response = ResponseXML

                                myLogger.log(tempFile, "WriteAbbrPhotoData_AttachmentFile", "")
                                ' The in-loop delete means at most one photo temp file exists at a
                                ' time; the Finally block handles the exception path.
                                Try
                                    If System.IO.File.Exists(tempFile) Then
                                        System.IO.File.Delete(tempFile)
                                    End If
                                Catch ex As Exception

                                End Try


                                '想定外のエラー
                                If CMessageUtility.IsAck(ResponseXML, m_MessageNamespace) Then
                                    '正常応答
                                    executedCount = executedCount + 1
                                    log("WriteAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))
                                Else
                                    '異常応答
                                    Try
                                        m_Fault = CMessageUtility.GetFault(ResponseXML, m_MessageNamespace)
                                        GetOpenApiError()
                                    Catch ex As Exception
                                    End Try
                                    Dim errorDetails As String = ""
                                    If (Not m_Fault Is Nothing) Then
                                        errorDetails = m_Fault.detail.Result.ErrorDetails
                                    End If
                                    log("WriteAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                                    ' Returning here skips the remaining photos; any photos
                                    ' already uploaded are not rolled back.
                                    Return False
                                End If
                            End If
                    End Select
                Next
                Return True
            Catch ex As Exception
                Message = ex.Message

                log("WriteAbbrPhoto", False, "Exception")
                Return False

            Finally
                ' The delete uses the last temp file name assigned; any earlier files were already
                ' removed inside the loop.
                Try
                    If System.IO.File.Exists(tempFile) Then
                        System.IO.File.Delete(tempFile)
                    End If
                Catch ex As Exception

                End Try
            End Try


        End Function
        '登録処理（設定値設定用）


        Public Function WriteProgramKeySmime(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
            'サポートのチェック
            If Not isSupportProgramKey() Then
                ' Returns True without touching executedCount when program keys or their S/MIME
                ' setting are unsupported, so the caller's counter keeps whatever value it had
                ' before the call.
                Return True
            End If
            If Not isSupportSetSmimeForProramKey() Then
                Return True
            End If
            Dim bExecuted As Boolean
            Dim iAuthMethod As Integer = 0
            Dim intAuthNo As Integer
            Dim bufferSize As Integer = 1000
            Dim cProgramKey As DataObjectV41.Device.Address.CProgramKey
            Dim tempFile As String = Nothing
            Dim XmlMessage As String
            Dim ResponseXML As String
            Dim renameFileSize As Integer
            bExecuted = False
            ' The ByRef counter is reset here and increased once per acknowledged key, so even
            ' after a False return the caller learns how many keys were stored.
            executedCount = 0
            intAuthNo = 0

            Try
                ' The keys come from the target device's own ProgramKeyCollection, not from an
                ' argument, so that collection must be filled and edited before this is called.
                For intAuthNo = 0 To m_targetDevice.DeviceData.Address.ProgramKeyCollection.Count - 1
                    cProgramKey = m_targetDevice.DeviceData.Address.ProgramKeyCollection(intAuthNo)
                    ' Keys are sent only when added or modified and when their certificate data is
                    ' not empty; all others are passed over quietly.
                    If cProgramKey.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended OrElse cProgramKey.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        Dim data As String = cProgramKey.SendConfiguration.AddressInfo.CertificationData
                        If data IsNot Nothing AndAlso data.Length > 0 Then
                            '添付ファイルを仮作成
                            tempFile = String.Format(m_DataFolder & "\progrcerttemp_{0}{1}.bin", cProgramKey.KeyNo, m_rnd.Next)
                            ' The same AppReqSetSMime request as for the address book is used, but
                            ' with AddressType fixed to ProgramKey and the key number as
                            ' AddressNo; renameFileSize becomes CertSize.
                            CMessageUtility.MakeAttachDataFile(tempFile, data, renameFileSize)

                            'サーバーにXMLメッセージを送信する
                            XmlMessage = String.Format("<AppReqSetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>ProgramKey</AddressType><AddressNo>{2}</AddressNo><CertSize>{3}</CertSize></AppReqSetSMime>", m_AuthKey, m_LockKey, cProgramKey.KeyNo, renameFileSize)

                            bExecuted = True
                            myLogger.XmlLog("WriteProgramKeySmime_In", If(String.IsNullOrEmpty(m_AuthKey), XmlMessage, XmlMessage.Replace(m_AuthKey, "****")))
                            ' No progress event is raised for program keys, unlike the
                            ' address-book writers.
                            ResponseXML = m_Req.Request("AppReqSetSMime", iAuthMethod, bufferSize, XmlMessage, tempFile, bExecuted)
                            myLogger.XmlLog("WriteProgramKeySmime_Out", ResponseXML)
                            m_Response = ResponseXML

                            myLogger.log(tempFile, "WriteProgramKeySmime_AttachmentFile", "")
                            Try
                                If System.IO.File.Exists(tempFile) Then
                                    System.IO.File.Delete(tempFile)
                                End If
                            Catch ex As Exception

                            End Try


                            '想定外のエラー
                            If CMessageUtility.IsAck(ResponseXML, m_MessageNamespace) Then
                                '正常応答
                                executedCount = executedCount + 1
                                log("WriteProgramKeySmime", True, cProgramKey.KeyNo)

                            Else
                                '異常応答
                                Try
                                    m_Fault = CMessageUtility.GetFault(ResponseXML, m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception
                                End Try
                                Dim errorDetails As String = ""
                                If (Not m_Fault Is Nothing) Then
                                    errorDetails = m_Fault.detail.Result.ErrorDetails
                                End If
                                log("WriteProgramKeySmime", False, cProgramKey.KeyNo)
                                ' The first rejected key stops the loop; executedCount then holds
                                ' the number of keys accepted before it.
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
                Try
                    If System.IO.File.Exists(tempFile) Then
                        System.IO.File.Delete(tempFile)
                    End If
                Catch ex As Exception

                End Try
            End Try


        End Function

#Region "ユーザー認証情報"

        ''' <summary>
        ''' Removes device-stored authentication data for each user whose AuthNo is numeric and is
        ''' found in the target device's user collection. The delete method sent to the device is
        ''' chosen from the authentication data type.
        ''' </summary>
        Public Function DeleteUserAuthData(ByVal _UserInfoCollection As DataObjectV41.Device.UserAuth.CUserInfoCollection) As Boolean
            Dim requestValue As String
            Dim responseMessage As String
            If Not isSupportUser() Then
                Return True
            End If
            If Not isSupportAuthDevice() Then
                Return True
            End If

            ' This starts as the device-wide type, but inside the loop each user's own converted
            ' type replaces it.
            Dim _AuthDataType As DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()

            Dim _UserAuthDataAuthDataType As DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum


            Dim _execType As Integer = 0
            Dim executedNumber As Integer
            Dim bufferSize As Integer = 1000

            Dim ProgressInterval As Integer = 100
            Dim executedCount As Integer = 0

            Dim strResource As String = CResourceUtility.GetResourceMessage("DeleteUserAuthDataMsg")
            Dim strCountResource As String = "/" + CStr(_UserInfoCollection.Count)

            _UserAuthDataAuthDataType = DataObjectV41.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None

            Dim cpAuthNo As Integer = 0
            Try

                Dim cUserinfo As DataObjectV41.Device.UserAuth.CUserInfo
                Dim cUserinfo_ As DataObjectV41.Device.UserAuth.CUserInfo
                ' Users skipped below still advance intAuthNo, so the progress counter shows list
                ' positions rather than deletions.
                For intAuthNo As Integer = 0 To _UserInfoCollection.Count - 1

                    cUserinfo = _UserInfoCollection.Item(intAuthNo)
                    '認証種別を判定する必要あり



                    Dim DeviceAuthMethod As String = ""

                    ' A non-numeric AuthNo cannot be looked up on the device, so the entry is
                    ' passed over without a request. "12" gives cpAuthNo 12, while "abc" is
                    ' skipped.
                    If Not Integer.TryParse(cUserinfo.AuthUserSetting.AuthNo, cpAuthNo) Then
                        'AuthNoが設定されたIDかである場合
                        '無効なデータはスキップ
                        Continue For

                    End If

                    ' The device-side user gives the stored data type; a user the device does not
                    ' know is skipped rather than treated as a failure.
                    cUserinfo_ = m_targetDevice.DeviceDataB01.Authentication.UserCollection.ItemByAuthNo(cpAuthNo)

                    If cUserinfo_ Is Nothing Then
                        Continue For
                    End If

                    ' Each user is converted from the device's type (GetAuthDataType), not from the user before.
                    _AuthDataType = ConvertAuthDataType(GetAuthDataType(), cUserinfo_.UserAuthData.AuthDataType)

                    ' Biometric becomes BiometricAuth and every listed card type becomes CardAuth.
                    ' Any other type, such as None, leaves the method empty, and the user is then
                    ' skipped.
                    Select Case _AuthDataType
                        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            DeviceAuthMethod = "BiometricAuth"
                        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            DeviceAuthMethod = "CardAuth"
                        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            DeviceAuthMethod = "CardAuth"
                        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            DeviceAuthMethod = "CardAuth"
                        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            DeviceAuthMethod = "CardAuth"

                        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid, DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc, DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral, DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            DeviceAuthMethod = "CardAuth"

                        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            DeviceAuthMethod = "CardAuth"


                        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            DeviceAuthMethod = "CardAuth"

                        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            DeviceAuthMethod = "CardAuth"

                        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            DeviceAuthMethod = "CardAuth"

                        Case DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            DeviceAuthMethod = "CardAuth"

                    End Select

                    ' Only users with a resolved delete method get a progress event and a request.
                    If Not DeviceAuthMethod.Equals("") Then


                        '引数設定
                        RaiseEvent NowExcutingStatus(strResource & CStr(intAuthNo + 1) & strCountResource)


                        '1行ずつ処理
                        '認証情報設定メッセージ作成

                        'サーバーにXMLメッセージを送信する
                        requestValue = String.Format("<AppReqDeleteUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod></AppReqDeleteUserAuthData>", m_AuthKey, m_LockKey, cUserinfo.AuthUserSetting.AuthNo, DeviceAuthMethod)

                        myLogger.XmlLog("DeleteUserAuthData_In", If(String.IsNullOrEmpty(m_AuthKey), requestValue, requestValue.Replace(m_AuthKey, "****")))

                        ' The original AuthNo text, not the parsed integer, is sent, so the
                        ' request matches what the user entry holds.
                        responseMessage = m_Req.Request("AppReqDeleteUserAuthData", _execType, bufferSize, requestValue)

                        myLogger.XmlLog("DeleteUserAuthData_Out", responseMessage)

                        m_Response = responseMessage

                        Dim errorMessage As String = ""

                        '成否判定
                        If (CMessageUtility.IsAck(responseMessage, m_MessageNamespace)) Then
                            '成功
                            executedNumber = executedNumber + 1
                            log("DeleteUserAuthData", True, cUserinfo.AuthUserSetting.UserName)
                        Else
                            '失敗
                            Try
                                m_Fault = CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            If (Not m_Fault Is Nothing) Then
                                errorMessage = m_Fault.detail.Result.ErrorDetails
                            End If
                            log("DeleteUserAuthData", False, cUserinfo.AuthUserSetting.UserName)
                            ' A rejected delete stops the loop, and users deleted before it stay
                            ' deleted.
                            Return False
                        End If
                    End If

                Next
                ' True also covers the case where every user was skipped and no request was sent.
                Return True
            Catch ex As Exception
                log("DeleteUserAuthData", False, "Exception")
                Return False
            Finally
            End Try
        End Function


#End Region

        '############################
#Region " プライベートメソッド "
        '############################

#Region "パッケージ転送用"

        ''' <summary>
        ''' Reads the biometric device type from the target device's permanent admin settings; the
        ''' package builder takes it as an argument.
        ''' </summary>
        Protected Function GetBioType() As String
            Return m_targetDevice.DeviceDataB01.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
        End Function


        ''' <summary>
        ''' Sends the whole user collection in one AppReqSetPackageData request with a packaged
        ''' attachment, instead of one request per user. The device is told where to report back,
        ''' and the package's file ID is registered in m_HashTableFileID.
        ''' </summary>
        Public Function WriteUserAuthDataByPackage(ByVal _UserInfoCollection As DataObjectV41.Device.UserAuth.CUserInfoCollection) As Boolean

            If Not isSupportUser() Then
                Return True
            End If
            If Not isSupportAuthDevice() Then
                Return True
            End If

            ' Unlike the delete method, this checks for an absent or empty collection and returns
            ' success before any file or request is made.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            ' Both the primary and the secondary authentication data types are passed to the
            ' package builder.
            Dim _AuthDataType As DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
            Dim _AuthDataType2 As DataObjectV41.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType2()

            Dim iAuthMethod As Integer = 0
            Dim bufferSize As Integer = 1000
            Dim isAllCloumn As Boolean = True


            Dim message As Utility.Message.CAppReqSetPackageData
            Dim message_xml As String


            Dim ht As Hashtable
            Dim ht_msg As Hashtable

            Dim execNo As Integer = 0
            Dim iCounter As Integer = 0

            ' The attachment name is fixed before the Try so that the Finally block can remove it
            ' on every path.
            Dim zipped_fname As String = getAttachFileName("tmppkgz0")
            '#################################ここから初期処理

            message = New Utility.Message.CAppReqSetPackageData()
            ht = New Hashtable()
            ht_msg = New Hashtable()


            Try

                message.OperatorInfo.AuthKey = m_AuthKey
                message.LockKey = m_LockKey
                ' Biometric selects biometric data and None ends with True before any request.
                ' Every other type is sent as card authentication data.
                Select Case _AuthDataType
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                        message.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.BiometricAuthData
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                        Return True
                    Case Else
                        message.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.CardAuthData
                End Select
                ' Reporting is switched on with this program's address and callback port, so the
                ' device can report to this listener.
                message.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
                message.ReportInfo.Address = m_MyAddress
                message.ReportInfo.PortNo = m_CurrentCallbackPort
                message.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Add
                message.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
                message.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
                '認証オプション
                m_FileID = m_FileID + 1
                ' m_FileID is increased before use, so each package gets a new ID, which is also
                ' the key stored in m_HashTableFileID below.
                message.FileID = m_FileID


                '添付名
                message_xml = Utility.CXmlSerializeUtility.GetSerializedXml(message, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

                ' The serialized XML is already built; this call writes the package to
                ' zipped_fname and fills ht, using the protocol version, product name, user
                ' collection, both data types and the biometric device type.
                CMessageUtility.MakeAuthDataPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, zipped_fname, _UserInfoCollection, _AuthDataType, _AuthDataType2, GetBioType(), ht)

                myLogger.XmlLog("WriteUserAuthDataByPackage_In", If(String.IsNullOrEmpty(m_AuthKey), message_xml, message_xml.Replace(m_AuthKey, "****")))
                ' isAllCloumn, which is always True here, takes the slot where the other writers
                ' pass bExecuted.
                Dim responseMessage As String = m_Req.Request("AppReqSetPackageData", iAuthMethod, bufferSize, message_xml, zipped_fname, isAllCloumn)
                myLogger.XmlLog("WriteUserAuthDataByPackage_Out", responseMessage)
                m_Response = responseMessage

                myLogger.log(zipped_fname, "WriteUserAuthDataByPackage_AttachmentFile", "")
                ' The per-package table is stored under SetUserAuthDataMsg and registered by file
                ' ID before the ack check, so the entry exists even when the device rejects the
                ' package.
                ht_msg.Add("SetUserAuthDataMsg", ht)
                m_HashTableFileID.Item(m_FileID) = ht_msg


                If CMessageUtility.IsAck(responseMessage, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("UserAuthData"))
                Else
                    ' Here fault parsing is not wrapped, so a parsing exception goes to the outer
                    ' Catch, which still logs the failure and returns False.
                    m_Fault = CMessageUtility.GetFault(responseMessage, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("UserAuthData"))

                    Return False
                End If

                Return True

            Catch _e As Exception
                log("SetPackageData", False, GetMessageResource("UserAuthData"))

                Return False


            Finally
                '一時ファイルの削除

                If System.IO.File.Exists(zipped_fname) Then
                    ' The package file is removed on every path out of the Try, including the
                    ' early True return for type None, where it was never created.
                    System.IO.File.Delete(zipped_fname)
                End If


            End Try

        End Function


#End Region

#End Region

    End Class


End Namespace
