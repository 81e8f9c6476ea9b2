' Writes changes to a device through OpenAPI request messages: administrator settings that differ
' between a sequence's before and after device snapshots, plus per-user authentication data and
' user and track counter clears. Each request method builds an XML request string with the shared
' m_AuthKey and m_LockKey and logs it with the AuthKey masked. It then sends it through
' m_Req.Request, stores the raw reply in m_Response and checks it with CMessageUtility.IsAck
' against m_MessageNamespace. On a negative reply it stores the fault in m_Fault and calls
' GetOpenApiError. The batch methods raise NowExcutingStatus with an "n/total" progress suffix for
' each item they act on. WriteAdminData sends the setting categories in a fixed order, each only
' when its isModified check finds the snapshots unequal.
Imports System.IO
Imports DRADEVIO.OpenAPISDK.BaseLayer

Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV613.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "変数"

        '
        '対象デバイス情報
        '

        '
        'Payload制御前デバイス情報
        '

        '
        'Payload制御後デバイス情報
        '

        '

        '
        'レスポンスオブジェクト
        '

        '
        '機密保持キー
        '

        '
        'ロックキー
        '
        'ユーザー情報未取得対応 start -------------------------------------------------
        'Messageの名前空間格納用
        'SDKLiborigin のListDeviceFunctionInfoによって名前空間の取り方が異なる可能性がある
        'ユーザー情報未取得対応 end   -------------------------------------------------

        '
        'フォール
        '

        'データ取得先フォルダ

        'Sequence毎のLoggerを保持

        'Sequence毎の乱数発生器
#End Region

#Region "イベント宣言(public)"

#End Region


#Region "OpenAPI同期処理(Protected)"

        ''' <summary>
        ''' ユーザ認証度書き込み
        ''' </summary>
        ''' <param name="_UserInfoCollection"></param>
        ''' <param name="isRestore"></param>
        ''' <returns></returns>
        Public Function WriteUserAuthData(ByVal _UserInfoCollection As CUserInfoCollection, Optional ByVal isRestore As Boolean = False) As Boolean

            'ユーザー認証データを設定できる条件（ユーザー管理パーミッション、ログインあり）かどうか
            If isSupportUser() = False Then
                ' When the device or login state does not allow user data to be set, nothing is
                ' sent and the call still counts as a success, so callers cannot tell a skip from
                ' a completed write by the return value.
                Return True
            End If

            'AuthenticationDevice対応 start-------------------------------------------------
            If isSupportAuthDevice() = False Then
                ' A device without authentication-device support is likewise skipped with a True
                ' result.
                Return True
            End If
            'AuthenticationDevice対応 end  -------------------------------------------------
            Dim AuthDataType As CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType

            ' Passed as the size argument to every request in this method; it stays 0, and the
            ' card data itself travels in the attachment file.
            Dim BioAuthInformationSize As Integer = 0     '認証情報サイズ(byte数)
            ' Wait time in milliseconds handed to each m_Req.Request call.
            Dim Timeout As Integer = 1000   '送信待ちタイムアウト(ms)
            Dim TryCount As Integer = 100   '送信待ちトライ回数

            ' Set to True before each send so that the attachment file is sent with the request.
            Dim AttachmentFlag As Boolean = False
            Dim AttachmentDataFile As String

            ' Byte length of the auth data. It is declared outside the loop, so a branch that does
            ' not assign it leaves the value from the previous user in place.
            Dim CardSize As Integer

            Dim loopcnt As Integer = 0
            Dim sRes As String
            Dim uric As String
            Dim sigCommString As String
            Dim errordetails As String
            ' cardType is also declared outside the loop; every branch except Case Else assigns
            ' it, and it goes into the CardType element of the request.
            Dim cardType As String = ""
            ' Only the Biometric branch changes this, so card users send the initial value, or the
            ' value from an earlier biometric user, in the BiometricAuthDeviceType element.
            Dim ProductType As String = "Au102"
            Dim targetUserInfo As CUserInfo

            ' The resource text plus "(i + 1)/Count" forms the progress message, for example the
            ' message followed by "3/10" for the third of ten users.
            Dim pa_WriteUserAuthData As String = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
            Dim Numtotal As String = "/" & _UserInfoCollection.Count.ToString

            ' Any exception, including one rethrown from the request below, lands in the outer
            ' Catch, which ends the whole batch with False. Users already written stay written.
            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1

                    targetUserInfo = _UserInfoCollection(i)
                    uric = ""

                    ' Each user is converted from the device's type (GetAuthDataType), not from the user before.
                    AuthDataType = ConvertAuthDataType(GetAuthDataType(), targetUserInfo.UserAuthData.AuthDataType)

                    ' The converted type selects uric, the DeviceAuthMethod value ("BiometricAuth"
                    ' or "CardAuth"), and the card type and byte size used for padding and the
                    ' attachment.
                    Select Case AuthDataType
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Biometric
                            uric = "BiometricAuth"
                            cardType = ""
                            ' For biometric users the product type comes from GetBioAuthType,
                            ' which receives CardSize; the card type is cleared so that its
                            ' element can be stripped from the request later.
                            ProductType = GetBioAuthType(CardSize)

                        Case CAuthDeviceSetting.AuthDataTypeEnum.FeliCa
                            uric = "CardAuth"
                            cardType = "Felica"
                            ' Fixed-size cards use 16 bytes; the three Fcf/Ssfc types below use
                            ' 272. The size is sent as AuthDataSize and also sets the padded
                            ' length.
                            CardSize = 16

                        Case CAuthDeviceSetting.AuthDataTypeEnum.MIFARE
                            uric = "CardAuth"
                            cardType = "Mifare"
                            CardSize = 16

                        Case CAuthDeviceSetting.AuthDataTypeEnum.HID
                            uric = "CardAuth"
                            cardType = "Hid"
                            CardSize = 16

                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            uric = "CardAuth"
                            cardType = "FcfGeneral"
                            CardSize = 272

                        Case CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            uric = "CardAuth"
                            cardType = "FcfCampus"
                            CardSize = 272

                        Case CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                            uric = "CardAuth"
                            cardType = "Ssfc"
                            CardSize = 272

                        Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            uric = "CardAuth"
                            cardType = "LegicPid"
                            CardSize = 16

                        Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            uric = "CardAuth"
                            cardType = "MifarePid"
                            CardSize = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            uric = "CardAuth"
                            cardType = "HidIClass"
                            CardSize = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            uric = "CardAuth"
                            cardType = "FelicaPrivate"
                            CardSize = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            uric = "CardAuth"
                            ' Multiple is sent to the device under the card type name
                            ' "ExtraCardType_143", which is swapped in after the attachment file
                            ' is made.
                            cardType = "Multiple"

                            If (targetUserInfo.UserAuthData.AuthData IsNot Nothing) Then

                                ' The size is taken from the data itself at two characters per
                                ' byte. For example, a 40-character AuthData gives CardSize = 20.
                                ' With no AuthData, CardSize keeps its earlier value.
                                CardSize = targetUserInfo.UserAuthData.AuthData.Length \ 2
                            End If

                        Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                            uric = "CardAuth"
                            cardType = "Android"
                            CardSize = 16
                        Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            uric = "CardAuth"
                            ' For this type the card type string is read from the target device's
                            ' card authentication setting rather than from the user.
                            cardType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType

                            If (targetUserInfo.UserAuthData.AuthData IsNot Nothing) Then

                                CardSize = targetUserInfo.UserAuthData.AuthData.Length \ 2
                            End If
                        ' Unlisted types leave uric empty. Such a user is sent only if one of the
                        ' AuthData/AuthData2 conditions below still holds.
                        Case Else

                    End Select
                    'カードタイプ不正は処理を抜ける
                    If Not uric.Equals("") AndAlso targetUserInfo.UserAuthData.AuthData IsNot Nothing Then

                    Else

                        ' A user goes on to be sent when uric is set and AuthData exists, or when
                        ' AuthData is non-empty and AuthData2 exists, or when AuthData2 is
                        ' non-empty. This check runs only when the first condition fails.
                        If targetUserInfo.UserAuthData.AuthData IsNot Nothing AndAlso targetUserInfo.UserAuthData.AuthData.Length > 0 AndAlso targetUserInfo.UserAuthData.AuthData2 IsNot Nothing Then

                        Else


                            If targetUserInfo.UserAuthData.AuthData2 IsNot Nothing AndAlso targetUserInfo.UserAuthData.AuthData2.Length > 0 Then

                            Else

                                ' Skipped users raise no progress event and write no log line. For
                                ' example, an unlisted type with AuthData Nothing and AuthData2 ""
                                ' lands here.
                                Continue For

                            End If

                        End If
                    End If


                    ' Progress uses the position in the full collection, so skipped users leave
                    ' gaps in the sequence of numbers shown.
                    RaiseEvent NowExcutingStatus(pa_WriteUserAuthData & (i + 1) & Numtotal)

                    ' The temporary file name joins AuthNo and a random number from the sequence's
                    ' generator. For example, AuthNo 5 and 123 give "authtemp_5123.bin" in
                    ' m_DataFolder.
                    AttachmentDataFile = String.Format(m_DataFolder & "\authtemp_{0}{1}.bin", targetUserInfo.AuthUserSetting.AuthNo, m_rnd.Next)

                    ' AuthDataArea chooses which of the two data fields is written to the file.
                    ' For any other value no file is made here, but the request is still sent with
                    ' the attachment flag set.
                    If targetUserInfo.UserAuthData.AuthDataArea.Equals("FirstArea") Then
                        ' Right-pads the hex text with "F" to two characters per byte. For
                        ' example, FeliCa (16 bytes) with "1234" becomes "1234" followed by 28
                        ' "F"s, 32 characters in all. The padded value replaces the user's
                        ' AuthData, so the caller's object is changed.
                        targetUserInfo.UserAuthData.AuthData = targetUserInfo.UserAuthData.AuthData.PadRight(CardSize * 2, "F"c)

                        'カードタイプ：任意//////////////////////////////////////'
                        'カードタイプ：任意のシーケンス追加

                        If targetUserInfo.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                            ' This choice uses the user's own UserAuthData.CardType string, not
                            ' the local cardType chosen above.
                            CMessageUtility.MakeAttachDataFileExtraCardType_117(AttachmentDataFile, targetUserInfo.UserAuthData.AuthData, CardSize)

                        Else
                            CMessageUtility.MakeAttachDataFile(AttachmentDataFile, targetUserInfo.UserAuthData.AuthData, CardSize)

                        End If
                        'カードタイプ：任意方式対応 end  ------------------------------'

                    ElseIf targetUserInfo.UserAuthData.AuthDataArea.Equals("SecondArea") Then
                        ' Same padding as for the first area, applied to AuthData2 and written
                        ' back to the user object.
                        targetUserInfo.UserAuthData.AuthData2 = targetUserInfo.UserAuthData.AuthData2.PadRight(CardSize * 2, "F"c)
                        'カードタイプ：任意//////////////////////////////////////'
                        'カードタイプ：任意のシーケンス追加

                        If targetUserInfo.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                            CMessageUtility.MakeAttachDataFileExtraCardType_117(AttachmentDataFile, targetUserInfo.UserAuthData.AuthData2, CardSize)

                        Else
                            CMessageUtility.MakeAttachDataFile(AttachmentDataFile, targetUserInfo.UserAuthData.AuthData2, CardSize)

                        End If
                        'カードタイプ：任意方式対応 end  ------------------------------'
                    End If
                    ' The rename happens after the file is made, so only the request XML carries
                    ' the "ExtraCardType_143" name.
                    If cardType = "Multiple" Then
                        cardType = "ExtraCardType_143"
                    End If

                    ' Placeholders 0 to 7 map to AuthKey, LockKey, AuthNo, DeviceAuthMethod
                    ' (uric), CardType, BiometricAuthDeviceType, AuthDataArea and AuthDataSize, in
                    ' that order.
                    sigCommString = String.Format("<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataArea>{6}</AuthDataArea><AuthDataSize>{7}</AuthDataSize></AppReqSetUserAuthData>", m_AuthKey, m_LockKey, targetUserInfo.AuthUserSetting.AuthNo, uric, cardType, ProductType, targetUserInfo.UserAuthData.AuthDataArea, CardSize)

                    If AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                        ' Biometric requests had an empty card type, so the empty CardType element
                        ' is removed from the request entirely.
                        sigCommString = sigCommString.Replace("<CardType></CardType>", "")
                    End If

                    AttachmentFlag = True

                    'XML出力
                    myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_In", sigCommString.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>****</AuthKey>"))               'version4.0

                    'リクエスト送出
                    Try
                        ' The attachment file name is sent with the request so that the prepared
                        ' binary data goes along with the XML.
                        sRes = m_Req.Request("AppReqSetUserAuthData", BioAuthInformationSize, Timeout, sigCommString, AttachmentDataFile, AttachmentFlag)
                    Catch
                        '   認証者情報を格納したファイルを削除
                        If File.Exists(AttachmentDataFile) Then
                            ' On a failed send the file holding the auth data is removed before
                            ' the exception is passed on to the outer handler.
                            File.Delete(AttachmentDataFile)
                        End If
                        Throw
                    End Try

                    'XML出力
                    myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_Out", sRes)                  'version4.0

                    ' Only the reply to the most recent user is kept in m_Response.
                    m_Response = sRes

                    '一時ファイル削除
                    myLogger.log(AttachmentDataFile, "WriteUserAuthData_with_UserInfoCollection_AttachmentFile", "")        'version4.0
                    ' Deleting the file after a reply is best effort; a failure to delete is
                    ' swallowed so that it cannot turn a sent request into an error.
                    Try
                        '   認証者情報を格納したファイルを削除
                        If File.Exists(AttachmentDataFile) Then
                            File.Delete(AttachmentDataFile)
                        End If
                    Catch ex As Exception

                    End Try
                    '送信結果取得
                    If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                        'ACKの場合
                        loopcnt += 1
                        '送信結果文字列設定
                        log("SetUserAuthData", True, _UserInfoCollection(i).AuthUserSetting.UserName)
                    Else
                        'NACKの場合

                        Try
                            'エラー情報取得
                            m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                            ' If GetFault or GetOpenApiError throws, the exception is swallowed.
                            ' m_Fault then keeps whatever value it held before this reply.
                            GetOpenApiError()
                        Catch ex2 As Exception

                        End Try

                        errordetails = ""
                        If m_Fault IsNot Nothing Then
                            ' Reads the error details from the fault's result when a fault object
                            ' is present.
                            errordetails = m_Fault.detail.Result.ErrorDetails
                        End If
                        '送信結果文字列設定
                        log("SetUserAuthData", False, _UserInfoCollection(i).AuthUserSetting.UserName)

                        If Not isRestore Then
                            ' In a normal write the first negative reply stops the batch and
                            ' returns False; the users already sent keep their data.
                            Return False
                        Else
                            ' In restore mode a negative reply is logged as a failure and the loop
                            ' moves on to the next user, so the method can still return True.
                            loopcnt += 1
                        End If

                    End If

                Next

                ' Reached when every user was sent or skipped without an exception; in restore
                ' mode negative replies do not change this result.
                Return True

            Catch ex As Exception
                log("SetUserAuthData", False, "Exception")
                Return False
            Finally
                ' Clears the per-user reference on every exit path.
                targetUserInfo = Nothing
            End Try

        End Function

        ''' <summary>
        ''' ユーザーカウンタクリア
        ''' </summary>
        ''' <param name="_UserInfoCollection"></param>
        ''' <returns></returns>
        Public Function ClearUserCounter(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean

            ' An empty or missing collection means there is nothing to clear, which counts as
            ' success.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim sigCommString As String
            Dim sRes As String

            Dim BioAuthInformationSize As Integer = 0     '認証情報サイズ(byte数)
            Dim Timeout As Integer = 1000   '送信待ちタイムアウト(ms)

            Dim Attachment_Flag As Boolean = False

            Dim boo_WriteCounter As Boolean = True

            Dim argcount As Integer = 0

            Dim targetUserInfo As CUserInfo
            Dim Numtotal As String

            ' Progress text is the resource message plus "(i + 1)/Count" for each user that is
            ' actually cleared.
            Dim pa_ClearAuthCounter As String = CResourceUtility.GetResourceMessage("ClearAuthCounterMsg")
            Numtotal = "/" & _UserInfoCollection.Count.ToString

            Try

                For i As Integer = 0 To _UserInfoCollection.Count - 1

                    ' Only users flagged for a counter clear are sent. Unflagged users are passed
                    ' over silently, but they still count toward the progress total.
                    If _UserInfoCollection.Item(i).IsExecuteCounterClear = True Then

                        targetUserInfo = _UserInfoCollection.Item(i)

                        ' For example, with three users where only the second is flagged, a single
                        ' event is raised, ending in "2/3".
                        RaiseEvent NowExcutingStatus(pa_ClearAuthCounter & (i + 1) & Numtotal)

                        ' AllItem false together with one AuthNo limits the clear to this single
                        ' user's counter rather than to all users.
                        sigCommString = String.Format("<AppReqClearAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserType>User</UserType><LockKey>{1}</LockKey><AllItem>false</AllItem><AuthNo>{2}</AuthNo></AppReqClearAuthCounter>", m_AuthKey, m_LockKey, targetUserInfo.AuthUserSetting.AuthNo)

                        'XML出力
                        myLogger.XmlLog("ClearUserCounter_In", sigCommString.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>****</AuthKey>"))

                        'リクエスト送出
                        sRes = m_Req.Request("AppReqClearAuthCounter", BioAuthInformationSize, Timeout, sigCommString)

                        'XML出力
                        myLogger.XmlLog("ClearUserCounter_Out", sRes)

                        ' Keeps the latest reply for callers that inspect m_Response after the
                        ' batch.
                        m_Response = sRes

                        '送信結果取得
                        If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                            'ACKの場合
                            argcount += 1
                            '送信結果文字列設定
                            log("ClearUserCounter", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                        Else
                            '   NACKの場合
                            m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                            ' Unlike WriteUserAuthData, fault parsing here is not wrapped, so an
                            ' exception from it goes to the outer Catch and also yields False.
                            GetOpenApiError()

                            '送信結果文字列設定
                            log("ClearUserCounter", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                            ' The first refused clear stops the batch; the counters of users
                            ' cleared before it stay cleared.
                            Return False
                        End If

                    End If

                Next

                ' True means every flagged user was acknowledged, or no user was flagged.
                Return True

            Catch ex As Exception
                log("ClearUserCounter", False, "Exception")
                Return False
            Finally

            End Try

        End Function

        ''' <summary>
        ''' トラックカウンタークリア
        ''' </summary>
        ''' <returns></returns>
        Public Function ClearTrackCounter(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean


            ' Devices without track support are skipped, and the skip counts as success.
            If Not isSupportTrack() Then
                Return True
            End If


            Dim retResult As Boolean = False
            Dim sigCommString As String
            Dim sRes As String
            Dim BioAuthInformationSize As Integer = 0     '認証情報サイズ(byte数)
            Dim Timeout As Integer = 1000   '送信待ちタイムアウト(ms)
            Dim boo_WriteCounter As Boolean = True

            Dim targetTrackInfo As CTrackInfo

            Dim Numtotal As String

            Dim pa_ClearTrackCounter As String = CResourceUtility.GetResourceMessage("ClearTrackCounterMsg")
            ' The collection's Count is read here and in the loop, so the caller must pass a
            ' collection object.
            Numtotal = "/" & _TrackInfoCollection.Count.ToString

            Try

                For i As Integer = 0 To _TrackInfoCollection.Count - 1

                    ' Only tracks flagged for a counter clear are sent; the progress numbers still
                    ' count against the full collection.
                    If _TrackInfoCollection.Item(i).IsExecuteCounterClear = True Then

                        RaiseEvent NowExcutingStatus(pa_ClearTrackCounter & (i + 1) & Numtotal)
                        '
                        targetTrackInfo = _TrackInfoCollection.Item(i)
                        '
                        sigCommString = String.Format("<AppReqClearTrackCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackType>Private</TrackType><LockKey>{1}</LockKey><AllItem>false</AllItem><TrackID>{2}</TrackID></AppReqClearTrackCounter>", m_AuthKey, m_LockKey, targetTrackInfo.TrackSetting.TrackID)

                        'XML出力
                        myLogger.XmlLog("ClearTrackCounter_In", sigCommString.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>****</AuthKey>"))              'version4.0

                        'リクエスト送出
                        sRes = m_Req.Request("AppReqClearTrackCounter", BioAuthInformationSize, Timeout, sigCommString)

                        'XML出力
                        myLogger.XmlLog("ClearTrackCounter_Out", sRes)                  'version4.0

                        ' Holds the reply of the last track sent.
                        m_Response = sRes

                        '送信結果取得
                        If CMessageUtility.IsAck(sRes, m_MessageNamespace) Then
                            'ACKの場合

                            'トラック名称が設定されていればそちらを使う。
                            If (_TrackInfoCollection.Item(i).TrackSetting.TrackName Is Nothing) OrElse (_TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") = True) Then
                                ' The log label falls back to TrackInfo when TrackName is Nothing
                                ' or empty, and uses TrackName otherwise.
                                log("ClearTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                            Else
                                log("ClearTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                            End If

                        Else
                            'NACKの場合

                            m_Fault = CMessageUtility.GetFault(sRes, m_MessageNamespace)
                            ' Records the device's fault and error state before the failure is
                            ' logged and the batch ends.
                            GetOpenApiError()

                            'トラック名称が設定されていればそちらを使う。
                            If (_TrackInfoCollection.Item(i).TrackSetting.TrackName Is Nothing) OrElse (_TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") = True) Then
                                log("ClearTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                            Else
                                log("ClearTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                            End If

                            ' Stops at the first refused track; tracks cleared earlier keep their
                            ' cleared counters.
                            Return False

                        End If

                    End If

                Next

                ' True means every flagged track was acknowledged, or the device does not support
                ' tracks.
                Return True

            Catch ex As Exception
                log("ClearTrackCounter", False, "Exception")
                Return False
            Finally
            End Try

        End Function

#End Region

#Region "サブルーチン(Protected)"


        ''' <summary>
        ''' Sends each changed setting category in a fixed order: general, admin permanent, scan,
        ''' power, fax, paper handling, weekly timer, working day, licence reference, network,
        ''' panel, app lists and icons, group affiliation, top menu, box and Android panel. Most
        ''' failures set LastError and return False at once, leaving later categories unsent.
        ''' Categories already written stay on the device.
        ''' </summary>
        Protected Function WriteAdminData() As Boolean

            If isModifiedDeviceGeneralSetting() AndAlso Not WriteDeviceGeneralSetting() Then
                ' A failed general-setting write only records LastError; the sequence carries on,
                ' and the method can still return True with LastError set.
                LastError = ESDKLIBERROR.GET_OPTION
            End If

            If isModifiedAdminPermanentSetting() Then
                If Not WriteAdminPermanentSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If isModifiedScanSetting() Then
                If Not WriteScanSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If isModifiedPowerSetting() Then
                If Not WritePowerSetting() Then
                    LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If
            End If

            If isModifiedFaxSetting() AndAlso Not WriteFaxSetting() Then
                'v3.2 ここから----------------------------------------------
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
                'v3.2 ここまで----------------------------------------------
            End If

            ' A failed paper-handling write is recorded in LastError but does not stop the later
            ' categories.
            If isModifiedCommonPaperHandlingSetting() AndAlso Not WriteCommonPaperHandlingSetting() Then
                'v3.2 ここから----------------------------------------------
                LastError = ESDKLIBERROR.GET_COMMONPAPERHANDLING
                'v3.2 ここまで----------------------------------------------
            End If

            If isModifiedWeeklyTimerSetting() Then
                If Not WriteWeeklyTimerSetting() Then
                    LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    Return False
                End If
            End If

            If isModifiedWorkingDaySetting() AndAlso Not WriteWorkingDaySetting() Then
                LastError = ESDKLIBERROR.GET_WORKINGDAY
                Return False
            End If
            'v3.1ここから-------------------------------------------------
            If isModifiedReferLicenceSetting() Then

                '通信処理（PrivateDataを含む・・・ver2.0以降）
                If Not WriteDevicePermanentSetting_ReferLicence() Then
                    LastError = ESDKLIBERROR.SET_REFERLICENCESETTING
                    Return False
                End If

            End If
            'v3.1ここまで-------------------------------------------------

            If isModifiedNetworkSetting() Then

                '通信処理
                If Not WriteNetworkSetting() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            'Panel設定変更確認
            'PanelModeはWriteしない。
            If isModifiedPanelSetting() Then
                If Not WritePanelSetting() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            ' After the app list is written, the app icons are first deleted and then written
            ' again; a failure at any of these three steps stops the sequence.
            If isModifiedOpenapiAppList() Then
                '通信処理
                If Not WriteOpenapiAppList() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If


                If Not DeleteOpenapiAppIcon_App() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                If Not WriteOpenapiAppIcon_App() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            ' Once the group list is written, each group either has its icon written, when marked
            ' for registration, or deleted. The groups are read from the target device's data.
            If isModifiedOpenapiAppGroupList() Then
                '通信処理
                If Not WriteOpenapiAppGroupList() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

                '
                'グループアイコン登録解除:2012/6/28
                For Each openappgroup As COpenapiAppGroup In m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList
                    If openappgroup.IsIconRegistration = True Then
                        If Not WriteOpenapiAppIcon_Group(openappgroup.Index) Then
                            LastError = ESDKLIBERROR.GET_NETWORKSETTING
                            Return False
                        End If

                    Else
                        If Not DeleteOpenapiAppIcon_Group(openappgroup.Index) Then
                            LastError = ESDKLIBERROR.GET_NETWORKSETTING
                            Return False
                        End If
                    End If
                Next
            End If

            If isModifiedGroupAffiliationAppList() Then
                '通信処理
                If Not WriteGroupAffiliationAppList() Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If

            End If


            ' The top menu is replaced by deleting the whole list first; if the delete fails,
            ' nothing is written and the method returns False.
            If isModifiedPanelTopMenuList() Then

                'まず、すべて削除
                If DeletePanelTopMenuList() Then

                    '通信処理
                    If Not WritePanelTopMenuList() Then
                        LastError = ESDKLIBERROR.GET_NETWORKSETTING
                        Return False
                    End If
                Else
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False

                End If
            End If

            If isModifiedBoxPermanentSetting() Then

                '通信処理
                If Not WriteBoxPermanentSetting() Then
                    LastError = ESDKLIBERROR.GET_BOX
                    Return False
                End If
            End If

            ' Android panel settings are the last category; reaching the return below means every
            ' changed category was accepted.
            If isModifiedAndroidPanel() Then

                '通信処理
                If Not WriteAndroidPanelPermanentSetting() Then
                    LastError = ESDKLIBERROR.GET_ANDROIDPANEL
                    Return False
                End If
            End If

            Return True

        End Function

        ''' <summary>
        ''' Like each isModified check here, this compares the same section of m_BeforeDeviceData
        ''' and m_AfterDeviceData, and the result is whatever the type's Equals reports. Both
        ''' snapshots must hold the section, or the Equals call fails.
        ''' </summary>
        Protected Function isModifiedAdminPermanentSetting() As Boolean
            Dim before_value As CAdmin = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Dim after_value As CAdmin = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Admin
            Dim retboo As Boolean = Not before_value.Equals(after_value)
            Return retboo
        End Function


        ''' <summary>
        ''' The general info comes from DeviceDetailInfo rather than from PermanentSetting, unlike
        ''' most of the other checks.
        ''' </summary>
        Protected Function isModifiedDeviceGeneralSetting() As Boolean
            Dim before_value As CDeviceGeneralInfo = m_BeforeDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim after_value As CDeviceGeneralInfo = m_AfterDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
            Dim retboo As Boolean = Not before_value.Equals(after_value)
            Return retboo
        End Function

        'v3.2 ここから----------------------------------------------

        Protected Function isModifiedFaxSetting() As Boolean
            Dim before_value As CPermanentFax = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Dim after_value As CPermanentFax = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Fax
            Dim retboo As Boolean = Not before_value.Equals(after_value)
            Return retboo
        End Function


        'v3.2 ここまで-----------------------------------------
        'v3.4_2 端末制御項目追加 START -----------------------------------------

        Protected Function isModifiedPowerSetting() As Boolean
            Dim before_value As CPower = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Power
            Dim after_value As CPower = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Power
            Dim retboo As Boolean = Not before_value.Equals(after_value)
            Return retboo
        End Function

        'v3.4_2 端末制御項目追加 END -----------------------------------------


        Protected Function isModifiedScanSetting() As Boolean
            Dim before_value As CScan = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Dim after_value As CScan = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Scan
            Dim retboo As Boolean = Not before_value.Equals(after_value)
            Return retboo
        End Function


        Protected Function isModifiedWeeklyTimerSetting() As Boolean
            Dim before_value As CWeeklyTimer = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Dim after_value As CWeeklyTimer = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer
            Dim retboo As Boolean = Not before_value.Equals(after_value)
            Return retboo
        End Function

        Protected Function isModifiedWorkingDaySetting() As Boolean
            Dim before_value As CWorkingDaySetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Dim after_value As CWorkingDaySetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Dim retboo As Boolean = Not before_value.Equals(after_value)
            Return retboo
        End Function

        'v3.3 ここから----------------------------------------------
        'LifeGuardによる、クライアント証明書の設定変更をし、ReferLicenceSettingを参照して、機能制御を行うため【機能変更】2013.05.07 (検証貼付No.19)

        Protected Function isModifiedReferLicenceSetting() As Boolean

            ' The licence-reference settings are compared as a whole; any difference makes
            ' WriteAdminData send them.
            Dim beforeReferLicenceSetting As CReferLicenceSetting = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting
            Dim afterReferLicenceSetting As CReferLicenceSetting = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting

            Dim retboo As Boolean = Not beforeReferLicenceSetting.Equals(afterReferLicenceSetting)

            Return retboo

        End Function
        'v3.3 ここまで----------------------------------------------


        Protected Function isModifiedNetworkSetting() As Boolean
            ' Network settings sit directly under DeviceAdminSetting, outside PermanentSetting.
            Dim before_value As CDeviceNetworkSetting = m_BeforeDeviceData.DeviceAdminSetting.NetworkSetting
            Dim after_value As CDeviceNetworkSetting = m_AfterDeviceData.DeviceAdminSetting.NetworkSetting
            Dim retboo As Boolean = Not before_value.Equals(after_value)
            Return retboo
        End Function

        ''' <summary>
        ''' The panel counts as changed when its application key differs. The soft-key list is
        ''' compared only when the keys are equal, since one difference is enough for a True result.
        ''' </summary>
        Protected Function isModifiedPanelSetting() As Boolean

            Dim before_Key As CApplicationKey = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey
            Dim after_Key As CApplicationKey = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.ApplicationKey
            Dim retboo As Boolean = Not before_Key.Equals(after_Key)
            If (retboo = False) Then
                Dim before_SoftKeyList As CSoftKeyCollection = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList
                Dim after_SoftKeyList As CSoftKeyCollection = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Panel.SoftKeySetting.SoftkeyList
                retboo = Not before_SoftKeyList.Equals(after_SoftKeyList)
            End If

            Return retboo
        End Function

#End Region


    End Class
End Namespace
