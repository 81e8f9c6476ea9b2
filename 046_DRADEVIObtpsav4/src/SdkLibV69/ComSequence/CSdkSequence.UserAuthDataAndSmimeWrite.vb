' These methods push user authentication settings, per-user authentication data, S/MIME
' certificates for abbreviated addresses and program keys, and address photos to the target device
' as XML requests. Every writer first checks the device's support flags and returns True when a
' feature is unsupported, so callers treat it as nothing to do. For each eligible entry a writer
' builds the request with m_AuthKey, and in most cases m_LockKey. It logs the request through
' MaskKeysForLog, sends it with m_Req.Request, stores the reply in m_Response and deletes any
' temporary attachment file written under m_DataFolder. An ACK moves on to the next entry; any
' other reply fills m_Fault, calls GetOpenApiError, logs the failure and stops with False, and an
' exception also ends in False.
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Namespace SdkLibV69.ComSequence
    Partial Public MustInherit Class CSdkSequence


        ''' <summary>
        ''' ログ出力用に AuthKey と LockKey を伏せる
        ''' </summary>
        Private Function MaskKeysForLog(ByVal xml As String) As String
            ' Null or empty input is returned unchanged, so callers can pass any request body
            ' straight through.
            If String.IsNullOrEmpty(xml) Then
                Return xml
            End If
            Dim masked As String = xml
            ' An empty key is skipped because String.Replace throws ArgumentException when the old
            ' value is empty; with m_AuthKey "abc", "<AuthKey>abc</AuthKey>" becomes
            ' "<AuthKey>****</AuthKey>".
            If Not String.IsNullOrEmpty(Me.m_AuthKey) Then
                ' Replace hits every occurrence of the key text anywhere in the body, not only
                ' inside the AuthKey or LockKey element.
                masked = masked.Replace(Me.m_AuthKey, "****")
            End If
            If Not String.IsNullOrEmpty(Me.m_LockKey) Then
                masked = masked.Replace(Me.m_LockKey, "****")
            End If
            Return masked
        End Function

#Region " WritePublicUser "

        ''' <summary>
        ''' 対象機器に Public User を書く
        ''' </summary>
        ''' <param name="_publicUserInfo">指定 Public User 情報</param>
        ''' <returns>処理結果</returns>
        ''' <remarks>INDEX 自動採番で書く</remarks>
        Public Function WritePublicUser(ByVal _publicUserInfo As CUserInfo) As Boolean
            ' An unsupported device sends nothing and still reports success, so a caller running
            ' several writers in a row carries on.
            If Not Me.isSupportPublicUser() Then
                Return True
            End If

            Dim autoIndex As Boolean
            Dim overWriteIndex As Boolean
            Dim executedCount As Integer = 0
            Dim timeOutValue As Integer = 1000

            autoIndex = False '手動で指定する
            overWriteIndex = True '上書きの設定をする

            Try
                Dim publicUserInfo As New CUserInfo
                ' The request is built from the Copy result, so the caller's object is only read
                ' here.
                publicUserInfo = _publicUserInfo.Copy

                ' The setting fragment returned here is inserted verbatim after LockKey, so its
                ' element names and namespace come entirely from CMessageUtility.
                Dim authUserSetting As String = CMessageUtility.GetAuthUserSettingMessage(publicUserInfo.AuthUserSetting, Me.m_MessageNamespace, Me.isSupportUserAuthAndTrack(), True)

                Dim reqBody As String
                ' Boolean.ToString gives "False" or "True", and ToLower turns them into the
                ' "false" and "true" values written into CreateCondition.
                reqBody = "<AppReqSetUserAuthSetting>" & _
                          "<OperatorInfo>" & _
                           "<AuthKey>" & Me.m_AuthKey & "</AuthKey>" & _
                          "</OperatorInfo>" & _
                          "<CreateCondition>" & _
                           "<Auto>" & autoIndex.ToString.ToLower & "</Auto>" & _
                           "<OverWrite>" & overWriteIndex.ToString.ToLower & "</OverWrite>" & _
                          "</CreateCondition>" & _
                           "<LockKey>" & Me.m_LockKey & "</LockKey>" & _
                              authUserSetting & _
                          "</AppReqSetUserAuthSetting>"

                ' Only the outgoing body is masked; the reply at the next XmlLog is logged as
                ' received.
                myLogger.XmlLog("WritePublicUser_with_UserInfo_In", MaskKeysForLog(reqBody))

                Dim resBody As String
                resBody = m_Req.Request("AppReqSetUserAuthSetting", executedCount, timeOutValue, reqBody)

                myLogger.XmlLog("WritePublicUser_with_UserInfo_Out", resBody)
                ' m_Response always holds the last raw reply, whether it was an ACK or not, so
                ' callers can inspect it after a False result.
                Me.m_Response = resBody

                If (CMessageUtility.IsAck(resBody, Me.m_MessageNamespace)) Then
                    ' 成功した
                    Me.log("RegistPublicUserSetting", True)
                Else
                    ' Fault parsing is wrapped so that a reply that cannot be parsed still ends in
                    ' a logged False rather than the outer exception path; if GetFault throws,
                    ' m_Fault keeps its earlier value and GetOpenApiError is not called.
                    Try
                        Me.m_Fault = CMessageUtility.GetFault(resBody, Me.m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try
                    Dim errDetail As String = ""
                    If (Not (Me.m_Fault Is Nothing)) Then
                        ' This assumes that a non-null m_Fault also has detail and Result filled;
                        ' a null there throws inside the outer Try and still returns False.
                        errDetail = Me.m_Fault.detail.Result.ErrorDetails
                    End If

                    Me.log("RegistPublicUserSetting", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' This path also covers a Nothing argument, because calling Copy on it throws
                ' NullReferenceException.
                Me.log("RegistPublicUserSetting", False)
                Return False

            Finally
            End Try
        End Function

#End Region

#Region " WriteUserAuthData "


        ''' <summary>
        ''' デバイスに指定データをセットし、機器の指定スロットに書き込む
        ''' </summary>
        ''' <param name="executedCount">実際に書かれた AuthData の数</param>
        ''' <returns>処理結果</returns>
        ''' <remarks></remarks>
        Public Function WriteUserAuthData(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean

            ' Both early returns come before executedCount is reset, so when support is missing
            ' the caller's variable keeps whatever it held before the call.
            If Not Me.isSupportUser() Then
                Return True
            End If
            If Not Me.isSupportAuthDevice() Then
                Return True
            End If


            ' The type is read once, so every user in the loop is sent with the same method, card
            ' type and size.
            Dim authDataType = GetAuthDataType()

            ' リトライ前提としてもこの回数(1000回)で失敗するならそれはもはやタイムアウト
            Dim executeCount As Integer = 0
            Const timeOutValue As Integer = 1000
            Dim interval As Integer = 100
            Dim isAttachmentFile As Boolean = False
            Dim userInfo As CUserInfo
            Dim userInfoB02 As CUserInfo
            Dim authDataFile As String = Nothing
            Dim cardTypeString As String = ""

            ' From here on, executedCount counts only users the device acknowledged; after a
            ' failure it tells the caller how many were written before the stop.
            executedCount = 0
            Dim authDataSize As Integer
            Dim reqBody As String
            Dim resBody As String
            ' Card types never overwrite this value, so their requests still carry Au101 in
            ' BiometricAuthDeviceType.
            Dim bioAuthType As String = "Au101"
            Dim nowExecutingStatusMessage As String
            nowExecutingStatusMessage = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")

            '   処理対象：デバイス管理ユーザ
            '      [処理を行う条件]
            '        ・デバイス管理ユーザ.AuthData が登録可能（Not Null）の場合
            Dim UserProgressMaximumString As String = "/" & CStr(Me.m_targetDevice.DeviceData.Authentication.UserCollection.Count)

            Try
                ' The loop walks the whole collection, and the progress counter below uses the
                ' collection index, so skipped users still advance the shown position.
                For intIndex As Integer = 0 To Me.m_targetDevice.DeviceData.Authentication.UserCollection.Count - 1
                    userInfo = Me.m_targetDevice.DeviceData.Authentication.UserCollection(intIndex)
                    ' This relies on the same index pointing to the same user in DeviceDataB02,
                    ' the copy compared against to detect changed data.
                    userInfoB02 = Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection(intIndex)

                    ' Appended users are sent whenever AuthData is not Nothing, but Modified users
                    ' only when the value differs from the B02 copy; for example, Modified with
                    ' "12AB" against "12AB" is skipped. Because And does not short-circuit, every
                    ' operand in a clause is evaluated.
                    If (userInfo.EditFlag = CEnumDefine.EEditFlag.Appended And Not (userInfo.UserAuthData.AuthData Is Nothing)) _
                    OrElse (userInfo.EditFlag = CEnumDefine.EEditFlag.Modified And Not (userInfo.UserAuthData.AuthData Is Nothing) And Not (userInfo.UserAuthData.AuthData = userInfoB02.UserAuthData.AuthData)) Then
                        Dim DeviceAuthMethod As String = ""

                        Dim maxSize As Integer
                        ' The selected case sets the request method, the card type text and
                        ' maxSize, the size in bytes used both for padding and for AuthDataSize.
                        Select Case authDataType
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                                DeviceAuthMethod = "BiometricAuth"
                                cardTypeString = ""
                                maxSize = 376

                                ' For biometric data the device type is obtained from
                                ' GetBioAuthType with maxSize 376, replacing the default Au101.
                                bioAuthType = GetBioAuthType(maxSize)
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                                DeviceAuthMethod = "CardAuth"
                                cardTypeString = "Felica"
                                ' Most card types use a single 16-byte block.
                                maxSize = 1 * 16
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                DeviceAuthMethod = "CardAuth"
                                cardTypeString = "Mifare"
                                maxSize = 1 * 16
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                                DeviceAuthMethod = "CardAuth"
                                cardTypeString = "Hid"
                                maxSize = 1 * 16
                                'Ver.6.3 System Setting Start
                            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                                DeviceAuthMethod = "CardAuth"
                                cardTypeString = "FcfGeneral"
                                ' FcfGeneral, FcfCampus and Ssfc use 17 blocks of 16, that is 272
                                ' bytes.
                                maxSize = 17 * 16
                            Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                                DeviceAuthMethod = "CardAuth"
                                cardTypeString = "FcfCampus"
                                maxSize = 17 * 16
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                                DeviceAuthMethod = "CardAuth"
                                cardTypeString = "Ssfc"
                                maxSize = 17 * 16
                                'Ver.6.3 System Setting End
                            Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                DeviceAuthMethod = "CardAuth"
                                cardTypeString = "LegicPid"
                                maxSize = 1 * 16
                            Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                DeviceAuthMethod = "CardAuth"
                                cardTypeString = "MifarePid"
                                maxSize = 1 * 16
                            Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                DeviceAuthMethod = "CardAuth"
                                cardTypeString = "HidIClass"
                                maxSize = 1 * 16
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                                DeviceAuthMethod = "CardAuth"
                                cardTypeString = "Android"
                                maxSize = 1 * 16
                        End Select
                        ' A type with no matching case leaves DeviceAuthMethod empty, and the user
                        ' is skipped without a request or a count.
                        If (Not (DeviceAuthMethod.Equals(""))) Then
                            ' An Appended user with an empty string passes the earlier check but
                            ' stops here, because only non-empty data is sent.
                            If Not (userInfo.UserAuthData.AuthData Is Nothing) AndAlso (userInfo.UserAuthData.AuthData.Length > 0) Then
                                ' The progress text is the resource message followed by position
                                ' and total, for example the message plus "3/10" for the third of
                                ' ten users.
                                RaiseEvent NowExcutingStatus(nowExecutingStatusMessage & (intIndex + 1) & UserProgressMaximumString)
                                Dim readData As String = userInfo.UserAuthData.AuthData
                                ' The data is padded with F to maxSize*2 characters, two per byte:
                                ' "0123" for a 16-byte card becomes "0123" followed by 28 F
                                ' characters. Longer input is left as it is by PadRight.
                                readData = readData.PadRight((maxSize) * 2, "F"c)
                                ' The random number appended to AuthNo makes it unlikely that two
                                ' temporary files in m_DataFolder share a name.
                                authDataFile = Me.m_DataFolder + "\" + "authtemp_" + userInfo.AuthUserSetting.AuthNo + CStr(Me.m_rnd.Next) + ".bin"
                                ' CardType is compared with Equals on the instance, so a Nothing
                                ' CardType throws and the whole method returns False through the
                                ' outer Catch.
                                If (userInfo.UserAuthData.CardType.Equals("ExtraCardType_117")) Then
                                    ''CardType が 117の場合
                                    CMessageUtility.MakeAttachDataFileExtraCardType_117(authDataFile, readData, maxSize)
                                Else
                                    CMessageUtility.MakeAttachDataFile(authDataFile, readData, maxSize)
                                End If

                                ' AuthDataSize carries maxSize, the padded size, not the length of
                                ' the original data.
                                reqBody = "<AppReqSetUserAuthData>" & _
                                  "<OperatorInfo>" & _
                                  "<AuthKey>" & Me.m_AuthKey & "</AuthKey>" & _
                                  "</OperatorInfo>" & _
                                  "<LockKey>" & Me.m_LockKey & "</LockKey>" & _
                                  "<AuthNo>" & userInfo.AuthUserSetting.AuthNo & "</AuthNo>" & _
                                  "<DeviceAuthMethod>" & DeviceAuthMethod & "</DeviceAuthMethod>" & _
                                  "<CardType>" & cardTypeString & "</CardType>" & _
                                  "<BiometricAuthDeviceType>" & bioAuthType & "</BiometricAuthDeviceType>" & _
                                  "<AuthDataSize>" & maxSize & "</AuthDataSize>" & _
                                  "</AppReqSetUserAuthData>"
                                '生体認証の場合は CardType を送らない
                                If (authDataType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric) Then
                                    ' For biometric data cardTypeString is empty, so the element
                                    ' is exactly "<CardType></CardType>" and this Replace removes
                                    ' it.
                                    reqBody = reqBody.Replace("<CardType></CardType>", "")
                                End If
                                myLogger.XmlLog("WriteUserAuthData_In", MaskKeysForLog(reqBody))
                                isAttachmentFile = True

                                ' The same request path as the other writers is used, with the
                                ' temporary file path and the attachment flag added.
                                resBody = Me.m_Req.Request("AppReqSetUserAuthData", executeCount, timeOutValue, reqBody, authDataFile, isAttachmentFile)

                                myLogger.XmlLog("WriteUserAuthData_Out", resBody)
                                Me.m_Response = resBody

                                ' The attachment path is logged before the file is removed, so the
                                ' log still names the file that was sent.
                                Me.myLogger.log(authDataFile, "WriteUserAuthData_AttachmentFile", "")

                                '添付していたファイル削除
                                Try
                                    ' The file is deleted whatever the reply was, and a failed
                                    ' delete is swallowed so cleanup never changes the result.
                                    If (System.IO.File.Exists(authDataFile)) Then
                                        System.IO.File.Delete(authDataFile)
                                    End If
                                Catch ex2 As Exception
                                End Try

                                If (CMessageUtility.IsAck(resBody, Me.m_MessageNamespace)) Then
                                    ' 成功した
                                    executedCount = executedCount + 1
                                    log("SetUserAuthData", True, userInfo.AuthUserSetting.UserName)

                                Else
                                    Try
                                        ' On a non-ACK, fault details are gathered the same way as
                                        ' in WritePublicUser before the method stops.
                                        Me.m_Fault = CMessageUtility.GetFault(resBody, Me.m_MessageNamespace)
                                        GetOpenApiError()
                                    Catch ex As Exception
                                    End Try
                                    Dim errDetail As String = ""
                                    If (Not (Me.m_Fault Is Nothing)) Then
                                        errDetail = Me.m_Fault.detail.Result.ErrorDetails
                                    End If

                                    log("SetUserAuthData", False, userInfo.AuthUserSetting.UserName)
                                    ' The first rejected user ends the whole run; later users are
                                    ' not attempted.
                                    Return False
                                End If

                            End If
                        End If
                    End If
                Next
                ' True is also returned when no user qualified and nothing was sent.
                Return True
            Catch ex As Exception
                Try
                    ' authDataFile holds the path of the last file created, or Nothing if none was
                    ' made; File.Exists returns False for Nothing, so no delete is attempted then.
                    If System.IO.File.Exists(authDataFile) Then
                        System.IO.File.Delete(authDataFile)
                    End If
                Catch
                End Try
                Try
                    If (System.IO.File.Exists(authDataFile)) Then
                        System.IO.File.Delete(authDataFile)
                    End If
                Catch ex2 As Exception
                End Try
                ' The log line names "Exception" instead of a user, because the failing user is
                ' not tracked here.
                log("SetUserAuthData", False, "Exception")
                Return False
            Finally
            End Try
        End Function
#End Region

#Region " WriteAbbrSmime "

        Public Function WriteAbbrSmime(ByVal SMimeList As CSMimeSettingList, ByRef bActiveJobChk As Boolean) As Boolean
            ' Unsupported features, a Nothing list and an empty list all count as success with
            ' nothing sent.
            If Not Me.isSupportAbbr() Then
                Return True
            End If

            If Not Me.isSupportSetSmime() Then
                Return True
            End If

            If (SMimeList Is Nothing) Then
                Return True
            End If

            If (SMimeList.Count = 0) Then
                Return True
            End If

            Dim executeCount As Integer = 0
            Const timeOutValue As Integer = 1000
            Dim isAttachmentFile As Boolean = False
            Dim certSize As Integer
            Dim certDataFile As String
            Dim SMime As CSMimeSetting
            Dim reqBody As String
            Dim resBody As String
            Dim executedCount As Integer = 0

            Dim nowExecutingStatusMessage As String
            nowExecutingStatusMessage = CResourceUtility.GetResourceMessage("SetSMimeMsg")
            Dim UserProgressMaximumString As String
            ' The total shown in progress is the full list count, and every entry is sent, so the
            ' position matches the request order.
            UserProgressMaximumString = "/" + (SMimeList.Count).ToString
            Try
                'SMime情報設定
                For i As Integer = 0 To SMimeList.Count - 1
                    ' Progress is raised before the file is built, so it also shows for an entry
                    ' whose processing then throws.
                    RaiseEvent NowExcutingStatus(nowExecutingStatusMessage + (i + 1).ToString + UserProgressMaximumString)

                    SMime = SMimeList.Item(i)
                    ' The file name combines AddressNo with a random number, for example
                    ' abbrcerttemp_ followed by the address number and the random value, then
                    ' .bin.
                    certDataFile = String.Format(Me.m_DataFolder + "\abbrcerttemp_{0}{1}.bin", SMime.AddressNo, Me.m_rnd.Next)
                    ' certSize is passed to MakeAttachDataFile and then sent as CertSize in the
                    ' request.
                    CMessageUtility.MakeAttachDataFile(certDataFile, SMime.CertData, certSize)

                    ' With the active-job check, the request carries ActiveJobCheck true and no
                    ' LockKey; without it, LockKey is sent instead. The two bodies differ only in
                    ' that one element.
                    If bActiveJobChk Then
                        reqBody = String.Format( _
                                      "<AppReqSetSMime>" & _
                                          "<OperatorInfo>" & _
                                          "<AuthKey>{0}</AuthKey>" & _
                                          "</OperatorInfo>" & _
                                          "<ActiveJobCheck>{1}</ActiveJobCheck>" & _
                                          "<AddressType>{2}</AddressType>" & _
                                          "<AddressNo>{3}</AddressNo>" & _
                                          "<CertSize>{4}</CertSize>" & _
                                      "</AppReqSetSMime>", _
                                     Me.m_AuthKey, True.ToString().ToLower(), _
                                     SMime.AddressType, SMime.AddressNo, certSize.ToString)
                    Else
                        reqBody = String.Format( _
                                      "<AppReqSetSMime>" & _
                                          "<OperatorInfo>" & _
                                          "<AuthKey>{0}</AuthKey>" & _
                                          "</OperatorInfo>" & _
                                          "<LockKey>{1}</LockKey>" & _
                                          "<AddressType>{2}</AddressType>" & _
                                          "<AddressNo>{3}</AddressNo>" & _
                                          "<CertSize>{4}</CertSize>" & _
                                      "</AppReqSetSMime>", _
                                     Me.m_AuthKey, Me.m_LockKey, _
                                     SMime.AddressType, SMime.AddressNo, certSize.ToString)
                    End If
                    ' Only the request body is masked before logging; the reply is logged as
                    ' received.
                    myLogger.XmlLog("WriteAbbrSmime_In", MaskKeysForLog(reqBody))
                    isAttachmentFile = True
                    resBody = Me.m_Req.Request("AppReqSetSMime", executeCount, timeOutValue, reqBody, certDataFile, isAttachmentFile)

                    myLogger.XmlLog("WriteAbbrSmime_Out", resBody)

                    Me.m_Response = resBody

                    Me.myLogger.log(certDataFile, "WriteAbbrSmime_AttachmentFile", "")
                    Try
                        If (System.IO.File.Exists(certDataFile)) Then
                            System.IO.File.Delete(certDataFile)
                        End If
                    Catch ex2 As Exception
                    End Try

                    ' Each ACK is logged with the entry's AddressNo and then counted locally.
                    If (CMessageUtility.IsAck(resBody, Me.m_MessageNamespace)) Then
                        ' 成功した
                        log("Regist_SMIME", True, SMime.AddressNo)
                        executedCount = executedCount + 1
                    Else
                        Try
                            Me.m_Fault = CMessageUtility.GetFault(resBody, Me.m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        Dim errDetail As String = ""
                        If (Not (Me.m_Fault Is Nothing)) Then
                            errDetail = Me.m_Fault.detail.Result.ErrorDetails
                        End If

                        log("Regist_SMIME", False, SMime.AddressNo)
                        ' The first rejected certificate stops the loop, so later entries are
                        ' never sent.
                        Return False
                    End If

                Next

                Return True
            Catch ex As Exception
                Dim errMessage As String = ex.Message
                Try
                    ' certDataFile is Nothing if the exception came before the first file name was
                    ' set, and File.Exists then returns False.
                    If (System.IO.File.Exists(certDataFile)) Then
                        System.IO.File.Delete(certDataFile)
                    End If
                Catch ex2 As Exception
                End Try
                log("WriteAbbrSmime", False, "Exception")
                Return False
            Finally
                ' Clearing SMime runs on every exit path, including the early returns inside the
                ' Try.
                SMime = Nothing
            End Try
        End Function

#End Region

#Region " WriteAbbrPhotoData "

        Public Function WriteAbbrPhotoData(ByVal abbrList As CAbbrCollection) As Boolean

            ' Missing address-book or photo support returns True without touching abbrList.
            If Not Me.isSupportAbbr() Then
                Return True
            End If

            If Not Me.isSupportPhotoData() Then
                Return True
            End If

            Dim executeCount As Integer = 0
            Const timeOutValue As Integer = 1000
            Dim isAttachmentFile As Boolean = False
            Dim photoSize As Integer
            Dim photoFile As String
            Dim abbr As CAbbr
            Dim reqBody As String
            Dim resBody As String

            Dim executedCount As Integer = 0

            Try

                Dim photoData As String
                Dim nowExecutingStatusMessage As String
                nowExecutingStatusMessage = CResourceUtility.GetResourceMessage("SetPhotoDataMsg")
                Dim UserProgressMaximumString As String
                ' A Nothing abbrList throws here inside the Try, so the method logs "Exception"
                ' and returns False instead of True.
                UserProgressMaximumString = "/" + (abbrList.Count).ToString
                'photo情報設定
                For AbbrLp As Integer = 0 To abbrList.Count - 1
                    abbr = abbrList.Item(AbbrLp)
                    ' Only photos flagged Appended or Modified are sent; any other PhotoEditFlag
                    ' leaves the entry untouched.
                    Select Case abbr.SendConfiguration.AddressInfo.PhotoEditFlag
                        Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified

                            photoData = abbr.SendConfiguration.AddressInfo.PhotoData
                            ' An empty or Nothing photo is skipped even when flagged, and no
                            ' progress event is raised for it.
                            If Not (photoData Is Nothing) AndAlso (photoData.Length > 0) Then
                                RaiseEvent NowExcutingStatus(nowExecutingStatusMessage + (AbbrLp + 1).ToString + UserProgressMaximumString)
                                ' The temporary name uses AbbrNo plus a random number, so photos
                                ' for different entries get different files.
                                photoFile = String.Format(Me.m_DataFolder + "\abbrphototemp_{0}{1}.bin", abbr.AbbrNo, Me.m_rnd.Next)
                                CMessageUtility.MakeAttachDataFile(photoFile, photoData, photoSize)
                                ' AddressKind is always Public, and PhotoSize is whatever
                                ' photoSize holds after MakeAttachDataFile.
                                reqBody = String.Format("<AppReqSetPhotoData>" & _
                                  "<OperatorInfo>" & _
                                  "<AuthKey>{0}</AuthKey>" & _
                                  "</OperatorInfo>" & _
                                  "<LockKey>{1}</LockKey>" & _
                                  "<AddressKind>Public</AddressKind>" & _
                                  "<AddressNo>{2}</AddressNo>" & _
                                  "<PhotoSize>{3}</PhotoSize>" & _
                                  "</AppReqSetPhotoData>", Me.m_AuthKey, Me.m_LockKey, abbr.AbbrNo, photoSize)
                                isAttachmentFile = True
                                myLogger.XmlLog("WriteAbbrPhotoData_In", MaskKeysForLog(reqBody))
                                resBody = Me.m_Req.Request("AppReqSetPhotoData", executeCount, timeOutValue, reqBody, photoFile, isAttachmentFile)

                                myLogger.XmlLog("WriteAbbrPhotoData_Out", resBody)

                                Me.m_Response = resBody

                                Me.myLogger.log(photoFile, "WriteAbbrPhotoData_AttachmentFile", "")
                                Try
                                    ' The photo file is removed before the reply is checked, so
                                    ' both the success and failure paths leave no temporary file
                                    ' behind.
                                    If (System.IO.File.Exists(photoFile)) Then
                                        System.IO.File.Delete(photoFile)
                                    End If
                                Catch ex2 As Exception
                                End Try

                                ' Success and failure are logged with the resource text for Photo
                                ' rather than the entry number.
                                If (CMessageUtility.IsAck(resBody, Me.m_MessageNamespace)) Then
                                    ' 成功した
                                    executedCount = executedCount + 1
                                    Me.log("WriteAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))
                                Else
                                    Try
                                        Me.m_Fault = CMessageUtility.GetFault(resBody, Me.m_MessageNamespace)
                                        GetOpenApiError()
                                    Catch ex As Exception
                                    End Try
                                    Dim errDetail As String = ""
                                    If (Not (Me.m_Fault Is Nothing)) Then
                                        errDetail = Me.m_Fault.detail.Result.ErrorDetails
                                    End If

                                    log("WriteAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                                    ' The first rejection ends the run and the remaining entries
                                    ' are not sent.
                                    Return False
                                End If
                            End If
                    End Select
                Next
                ' Reaching here means every flagged, non-empty photo was acknowledged, or none
                ' qualified.
                Return True
            Catch ex As Exception
                Me.log("WriteAbbrPhoto", False, "Exception")
                Return False
            Finally
            End Try
        End Function

#End Region

#Region " WriteProgramKeySmime "

        Public Function WriteProgramKeySmime(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean
            ' Both support checks come before executedCount is reset, so on an unsupported device
            ' the caller's variable is left as it was.
            If Not Me.isSupportProgramKey() Then
                Return True
            End If
            If Not Me.isSupportSetSmimeForProramKey() Then
                Return True
            End If

            Dim executeCount As Integer = 0
            Const timeOutValue As Integer = 1000
            Dim isAttachmentFile As Boolean = False
            Dim certSize As Integer
            Dim certDataFile As String
            Dim abbr As CProgramKey
            Dim reqBody As String
            Dim resBody As String

            ' The ByRef count tracks acknowledged program keys, and after a failure it holds the
            ' number written before the stop.
            executedCount = 0

            Try

                Dim certData As String

                'ProgramKey情報設定
                For AbbrLp As Integer = 0 To Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection.Count - 1
                    ' The source is the device's own ProgramKeyCollection rather than a passed
                    ' list, so callers must have filled m_targetDevice first.
                    abbr = Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection.Item(AbbrLp)
                    ' Only Appended or Modified program keys are considered; the flag checked is
                    ' the key's EditFlag, not a photo or certificate flag.
                    If ((abbr.EditFlag = CEnumDefine.EEditFlag.Appended) _
                        OrElse (abbr.EditFlag = CEnumDefine.EEditFlag.Modified)) Then
                        certData = abbr.SendConfiguration.AddressInfo.CertificationData
                        ' A key with no certificate data is skipped without a request and is not
                        ' counted.
                        If Not (certData Is Nothing) AndAlso (certData.Length > 0) Then
                            certDataFile = String.Format(Me.m_DataFolder + "\progrcerttemp_{0}{1}.bin", abbr.KeyNo, Me.m_rnd.Next)
                            CMessageUtility.MakeAttachDataFile(certDataFile, certData, certSize)
                            ' The same AppReqSetSMime request as WriteAbbrSmime is used, with
                            ' AddressType fixed to ProgramKey, KeyNo as AddressNo and LockKey
                            ' always present; this writer has no active-job variant and raises no
                            ' progress event.
                            reqBody = String.Format( _
                                          "<AppReqSetSMime>" & _
                                              "<OperatorInfo>" & _
                                              "<AuthKey>{0}</AuthKey>" & _
                                              "</OperatorInfo>" & _
                                              "<LockKey>{1}</LockKey>" & _
                                              "<AddressType>ProgramKey</AddressType>" & _
                                              "<AddressNo>{2}</AddressNo>" & _
                                              "<CertSize>{3}</CertSize>" & _
                                          "</AppReqSetSMime>", _
                                         Me.m_AuthKey, Me.m_LockKey, _
                                         abbr.KeyNo, certSize)
                            isAttachmentFile = True
                            myLogger.XmlLog("WriteProgramKeySmime_In", MaskKeysForLog(reqBody))
                            resBody = Me.m_Req.Request("AppReqSetSMime", executeCount, timeOutValue, reqBody, certDataFile, isAttachmentFile)

                            myLogger.XmlLog("WriteProgramKeySmime_Out", resBody)

                            Me.m_Response = resBody

                            Me.myLogger.log(certDataFile, "WriteProgramKeySmime_AttachmentFile", "")
                            Try
                                If (System.IO.File.Exists(certDataFile)) Then
                                    System.IO.File.Delete(certDataFile)
                                End If
                            Catch ex2 As Exception
                            End Try

                            ' An ACK increments the caller's count and is logged with the KeyNo.
                            If (CMessageUtility.IsAck(resBody, Me.m_MessageNamespace)) Then
                                ' 成功した
                                executedCount = executedCount + 1
                                log("WriteProgramKeySmime", True, abbr.KeyNo)
                            Else
                                Try
                                    Me.m_Fault = CMessageUtility.GetFault(resBody, Me.m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception
                                End Try
                                Dim errDetail As String = ""
                                If (Not (Me.m_Fault Is Nothing)) Then
                                    errDetail = Me.m_Fault.detail.Result.ErrorDetails
                                End If

                                log("WriteProgramKeySmime", False, abbr.KeyNo)
                                ' The first rejected key stops the loop, leaving later keys
                                ' unsent.
                                Return False
                            End If
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception

                ' Unlike the other attachment writers, this Catch does not delete a temporary
                ' file, so one created before the exception can remain in m_DataFolder.
                Me.log("WriteProgramKeySmime", False, "Exception")
                Return False
            Finally

            End Try
        End Function

#End Region

    End Class

End Namespace
