' Sends a device one XML request per item to create public shared boxes, write user authentication
' card or biometric data, and clear per-user or per-track counters, and holds two string checks
' for IDs and keys. Each bulk method checks what it needs first, raises NowExcutingStatus with an
' "n/total" progress text, fills the request from the shared m_AuthKey and m_LockKey, logs it with
' the AuthKey value replaced by ***, sends it through m_Req.Request, and stores the reply in
' m_Response. An ACK reply moves on to the next item. A FAULT reply is read into m_Fault through
' CMessageUtility.GetFault and GetOpenApiError and, except during a restore in WriteUserAuthData,
' ends the whole run with False. WriteUserAuthData relies on ConvertAuthDataType to choose the
' card or biometric branch, and it writes the auth bytes to a temporary attachment file that it
' deletes after the request.
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.Common.Base
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box

Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Resource
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV62.ComSequence
    Partial Public MustInherit Class CSdkSequence

        '/// <summary>処理対象機器</summary>

        '/// <summary>リクエスター</summary>
        '/// <summary>デバイスからの応答</summary>
        '/// <summary>現在の認証鍵</summary>
        '/// <summary>現在のリザーブキー</summary>
        '/// <summary>メッセージの名前空間</summary>
        '/// <summary>エラーフォルト</summary>
        '/// <summary>リストア用データフォルダ</summary>
        '/// <summary>ロガー</summary>
        '/// <summary>乱数生成器</summary>

#Region "共通イベント"
        '/// <summary>動作ステータスが変わった際に発生するイベント</summary>
#End Region

#Region "ローカルユーザ"

#Region " SetBoxInfo "

#Region " CreatePublicBox "
        '/// <summary>
        '/// パブリックユーザーの共有BOX作成
        '/// </summary>
        '/// <param name="_UserBoxList">ユーザーボックス情報のリスト</param>
        '/// <returns>成否</returns>
        Public Function CreatePublicBox(ByVal _UserBoxList As Device.Box.CUserBoxList,
                                        ByRef _UserBoxId As String) As Boolean

            '機能サポートをチェック 
            If (Not isSupportAbbr()) Then Return True
            ' Both feature checks return True without sending anything, so callers see an
            ' unsupported device the same way as a successful run, and _UserBoxId stays unchanged.
            If (Not isSupportBox()) Then Return True

            ' iLoopCount and iTimeOut are passed unchanged to every m_Req.Request call in the
            ' loop.
            Dim iLoopCount As Integer = 0                   'ループカウンター
            Dim iMaxLoopCount As Integer = 0                'ループ上限
            Dim iTimeOut As Integer = 1000                  'タイムアウト設定秒数（デフォルト：20秒）
            Dim bAttachDataFlag As Boolean = True           '付属データの有無
            Dim bBoxSetResult As Boolean = False
            Dim userBoxCounter As Integer = 0
            Dim box As Device.Box.CBoxInfo
            Dim boxId As String
            Dim userBoxCount As String
            Dim exeText As String = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")

            ' The progress text is exeText, then (i + 1), then this suffix; for example, the third
            ' of five boxes shows exeText followed by "3/5".
            userBoxCount = "/" & _UserBoxList.Count
            Try
                ' An empty list skips the loop and returns True with _UserBoxId untouched. Boxes
                ' are sent in list order and a fault stops the loop, so boxes created before the
                ' fault stay on the device.
                For i As Integer = 0 To _UserBoxList.Count - 1
                    RaiseEvent NowExcutingStatus(exeText & (i + 1) & userBoxCount)
                    box = _UserBoxList.Item(i)

                    ' The template asks for a Public user box owned by a Public user on track 1,
                    ' with Auto true and OverWrite false. The literal BoxID 1 is sent, and the ID
                    ' actually used is taken from the reply below.
                    Dim req As String =
                        "<AppReqCreateUserBox>" &
                            "<OperatorInfo>" &
                                "<AuthKey>{0}</AuthKey>" &
                            "</OperatorInfo>" &
                            "<LockKey>{1}</LockKey>" &
                            "<OwnerInfo>" &
                            "<UserType>Public</UserType>" &
                            "<UserName>{2}</UserName>" &
                            "<TrackID>1</TrackID>" &
                            "</OwnerInfo>" &
                            "<CreateCondition>" &
                            "<Auto>true</Auto>" &
                            "<OverWrite>false</OverWrite>" &
                            "</CreateCondition>" &
                            "<BoxInfo>" &
                                "<BoxID>1</BoxID>" &
                                "<BoxAttribute>" &
                                    "<Category>Functional</Category>" &
                                    "<Type>User</Type>" &
                                    "<Attribute>Public</Attribute>" &
                                "</BoxAttribute>" &
                                "<Name>{3}</Name>" &
                                "<SearchKey>Other</SearchKey>" &
                                "<GenFormatAutoCnv>{4}</GenFormatAutoCnv>" &
                            "</BoxInfo>" &
                        "</AppReqCreateUserBox>"
                    ' Placeholders {2} and {3} both receive the box name, so the owner UserName
                    ' and the box Name carry the same text. Both go through ToSafeHtml, while
                    ' GenFormatAutoCnv is inserted as it is.
                    req = String.Format(req,
                                             m_AuthKey,
                                             m_LockKey,
                                             CMessageUtility.ToSafeHtml(box.ComInf.BoxName),
                                             CMessageUtility.ToSafeHtml(box.ComInf.BoxName),
                                             box.GenFormatAutoCnv
                                        )
                    ' Only the exact text <AuthKey>value</AuthKey> is replaced with ***, so the
                    ' log keeps the lock key and every other field as sent.
                    myLogger.XmlLog("CreatePublicBox_In", req.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))

                    Dim res As String = m_Req.Request("AppReqCreateUserBox", iLoopCount, iTimeOut, req)
                    myLogger.XmlLog("CreatePublicBox_Out", res)

                    ' m_Response keeps the last raw reply, so after the method returns it holds
                    ' the reply for the last box that succeeded or for the one that failed.
                    m_Response = res
                    If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                        ' The returned ID is written into the CBoxInfo in the caller's list and
                        ' into _UserBoxId. Because _UserBoxId is ByRef and overwritten on each
                        ' ACK, after several boxes it holds only the last box's ID.
                        boxId = CMessageUtility.ExtractBoxID(res, m_MessageNamespace)
                        box.BoxID = boxId
                        _UserBoxId = boxId
                        log("CreatePublicBox", True, box.ComInf.BoxName)
                    Else
                        'FAULT発生

                        'エラー詳細取得
                        Try
                            ' Errors while reading the fault are swallowed so the method still
                            ' logs and returns False. If GetFault throws, m_Fault keeps whatever
                            ' it held before.
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        Dim errorDetails As String = ""
                        If Not (m_Fault Is Nothing) Then
                            errorDetails = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("CreatePublicBox", False, box.ComInf.BoxName)
                        Return False
                    End If
                    '大量処理の負荷軽減
                    If 0 = i Mod 20 Then
                        ' i Mod 20 is 0 for i = 0, 20, 40 and so on, so the 500 ms pause follows
                        ' the first box and every twentieth one after it; a list of 45 boxes
                        ' pauses three times.
                        System.Threading.Thread.Sleep(500)
                    End If
                Next
                Return True
            Catch ex As Exception
                ' Any exception, including one from m_Req.Request, is logged only as "Exception"
                ' and turned into False. _UserBoxId keeps the ID of the last box created before
                ' the exception.
                log("CreatePublicBox", False, "Exception")
                Return False
            Finally
            End Try
        End Function
#End Region


        '/// <summary>
        '/// 指定された文字列が機器に設定できる正しいIDであるか否か
        '/// </summary>
        '/// <param name="id">対象文字列</param>
        Protected Function isGoodId(ByVal id As String) As Boolean
            ' Returns False for Nothing, the empty string and exactly "0". Only exact string
            ' equality is checked, so "00" or " 0" returns True.
            If (id Is Nothing) Then Return False
            If ("".Equals(id)) Then Return False
            If ("0".Equals(id)) Then Return False
            Return True
        End Function

        '/// <summary>
        '/// 指定された文字列が機器に設定できるキー文字列（認証鍵、オーナー鍵等）であるか否か
        '/// </summary>
        '/// <param name="key">対象文字列</param>
        Protected Function isGoodKey(ByVal key As String) As Boolean
            ' Same as isGoodId except that "0" is accepted; only Nothing and the empty string are
            ' rejected, so a key made of spaces returns True.
            If (key Is Nothing) Then Return False
            If ("".Equals(key)) Then Return False
            Return True
        End Function

        '認証データタイプを閾値以下へ
        Private Function ConvertAuthDataType(ByVal oDeviceType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum,
                                             ByVal oUserDeviceType As Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum) As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum

            ' Returns the device-side enum member that matches the user's auth type whenever the
            ' device reports any type other than None. The device type is tested only for None, so
            ' the user's type passes through even when it differs from the device's. The result
            ' starts as None so that an unmatched user type falls back to it.
            Dim oCanDeviceType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
            'デバイスが生体認証非搭載 - 処理なし
            If oDeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                ' A device reporting None yields None for every user, and WriteUserAuthData then
                ' sends that user through its BiometricAuth branch.
                Return Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
            End If
            'ユーザー種別を閾値に丸める
            Select Case oUserDeviceType
                ' Each case maps a CUserAuthData member to the CAuthDeviceSetting member of the
                ' same name. The two enums are declared in different classes, so the mapping goes
                ' by name, not by numeric value.
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.None        '生体非搭載
                    oCanDeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None        '生体非搭載
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus     'G Campus
                    oCanDeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus     'G Campus
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral    'G General
                    oCanDeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral    'G General
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Felica   'FeliCa Type1
                    oCanDeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica   'FeliCa Type1
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FelicaPrivate              'FeliCa Private
                    oCanDeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate              'FeliCa Private
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Hid       'HID
                    oCanDeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid       'HID
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass     'HID-iClass
                    oCanDeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass     'HID-iClass
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid      'LEGIC-PID
                    oCanDeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid      'LEGIC-PID
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare        'Mifare
                    oCanDeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare        'Mifare
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid     'Mifare-PID
                    oCanDeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid     'Mifare-PID
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Ssfc          'Ssfc
                    oCanDeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc          'Ssfc
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.ExtraCardType         '拡張
                    oCanDeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType         '拡張
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Multiple      '複合
                    oCanDeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple      '複合
                Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Android       'Android
                    oCanDeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android       'Android
                ' Any other user type becomes None and is therefore written through the biometric
                ' branch.
                Case Else
                    oCanDeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None

            End Select
            Return oCanDeviceType

        End Function
        '認証時割り込み重複チェックなし版
        Public Overloads Function WriteUserAuthData(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection,
                                                    Optional ByVal isRestore As Boolean = False) As Boolean
            'ラベルによってリトライ時に同じデータが入った場合に同じ識別タイプと指定値となる情報だけは一度だけ差し込む
            'AU010での重複チェック対応付加分は"Au102"を設定する

            '機能サポートをチェック 
            If (Not isSupportUser()) Then Return True
            ' Writes each user's authentication data with one AppReqSetUserAuthData request plus a
            ' temporary binary attachment per user, and returns True once the loop ends. With
            ' isRestore False the first fault returns False; with isRestore True faults are logged
            ' and skipped. Users whose selected area holds no data are skipped with no request and
            ' no progress event.
            If (Not isSupportAuthDevice()) Then Return True

            'デバイスでサポートしている認証方式タイプを取得する
            Dim auth As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
            ' iPriBufferSize starts at 0 and is not reset per user. The biometric branch only
            ' passes it to GetBioAuthType, and the Multiple and ExtraCardType branches leave it
            ' alone when AuthData is Nothing, so those users carry the value left by the previous
            ' one.
            Dim iPriBufferSize As Integer
            Dim iLoopCount As Integer = 0                   'ループカウンター
            Dim iMaxLoopCount As Integer = 0                'ループ上限
            Dim iTimeOut As Integer = 1000                  'タイムアウト設定秒数（デフォルト：20秒）
            Dim iRequestInterval As Integer = 100           'リクエストインターバル秒数
            Dim bAttachDataFlag As Boolean = False          '付属データの有無
            Dim uInfo As Device.UserAuth.CUserInfo
            Dim tmpFileName As String
            Dim cardType As String = ""
            Dim successCount As Integer = 0
            Dim exeText As String = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")
            Dim userCount As String = "/" & _UserInfoCollection.Count
            ' headerName fills BiometricAuthDeviceType. It starts as "Au102", only the biometric
            ' branch changes it, and it is not reset per user, so card users after a biometric
            ' user send the value GetBioAuthType returned.
            Dim headerName As String = "Au102"

            Dim authDeviceMethod As String

            Dim req As String
            Dim res As String

            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    uInfo = _UserInfoCollection.Item(i)
                    authDeviceMethod = ""
                    '生体認証の種別を閾値以下にする    
                    auth = ConvertAuthDataType(GetAuthDataType(), uInfo.UserAuthData.AuthDataType)
                    ' Every value ConvertAuthDataType can return has a case here, so
                    ' authDeviceMethod ends up as BiometricAuth or CardAuth. Fixed card types set
                    ' iPriBufferSize to 16 or 272, which the padding below doubles into a
                    ' character count.
                    Select Case auth
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None
                            authDeviceMethod = "BiometricAuth"
                            cardType = ""
                            headerName = GetBioAuthType(iPriBufferSize)
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Felica
                            authDeviceMethod = "CardAuth"
                            cardType = "Felica"
                            iPriBufferSize = 8 * 2
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                            authDeviceMethod = "CardAuth"
                            cardType = "Mifare"
                            iPriBufferSize = 8 * 2
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Hid
                            authDeviceMethod = "CardAuth"
                            cardType = "Hid"
                            iPriBufferSize = 8 * 2
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                            authDeviceMethod = "CardAuth"
                            cardType = "FcfGeneral"
                            iPriBufferSize = 136 * 2
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                            authDeviceMethod = "CardAuth"
                            cardType = "FcfCampus"
                            iPriBufferSize = 136 * 2
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                            authDeviceMethod = "CardAuth"
                            cardType = "Ssfc"
                            iPriBufferSize = 136 * 2
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                            authDeviceMethod = "CardAuth"
                            cardType = "LegicPid"
                            iPriBufferSize = 8 * 2
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                            authDeviceMethod = "CardAuth"
                            cardType = "MifarePid"
                            iPriBufferSize = 8 * 2
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                            authDeviceMethod = "CardAuth"
                            cardType = "HidIClass"
                            iPriBufferSize = 8 * 2
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                            authDeviceMethod = "CardAuth"
                            cardType = "FelicaPrivate"
                            iPriBufferSize = 8 * 2
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                            authDeviceMethod = "CardAuth"
                            cardType = "Multiple"
                            If (Not uInfo.UserAuthData.AuthData Is Nothing) Then
                                ' For Multiple the size is half the length of AuthData, using
                                ' integer division: 20 characters give 10, and 21 characters also
                                ' give 10. The size comes from AuthData even when SecondArea is
                                ' selected.
                                iPriBufferSize = uInfo.UserAuthData.AuthData.Length \ 2
                            End If
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Android
                            authDeviceMethod = "CardAuth"
                            cardType = "Android"
                            iPriBufferSize = 8 * 2
                        Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                            authDeviceMethod = "CardAuth"
                            ' ExtraCardType sends the card type configured on the device in
                            ' DeviceDataB02 rather than a fixed name, and takes its size from
                            ' AuthData as Multiple does.
                            cardType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                            If (Not uInfo.UserAuthData.AuthData Is Nothing) Then
                                iPriBufferSize = uInfo.UserAuthData.AuthData.Length \ 2
                            End If
                    End Select
                    ' A request is sent only when the area named in AuthDataArea holds nonempty
                    ' data. Any other AuthDataArea text, or an empty selected area, skips the user
                    ' without counting it.
                    If Not authDeviceMethod.Equals("") AndAlso _
                            ((uInfo.UserAuthData.AuthDataArea.Equals("FirstArea") AndAlso Not String.IsNullOrEmpty(uInfo.UserAuthData.AuthData)) _
                            OrElse (uInfo.UserAuthData.AuthDataArea.Equals("SecondArea") AndAlso Not String.IsNullOrEmpty(uInfo.UserAuthData.AuthData2))) Then
                        RaiseEvent NowExcutingStatus(exeText & (i + 1).ToString & userCount)
                        ' m_rnd.Next() is appended directly after the AuthNo; for example, AuthNo
                        ' 12 and random 345 give authtemp_12345.bin under m_DataFolder.
                        tmpFileName = m_DataFolder & String.Format("\authtemp_{0}{1}.bin", uInfo.AuthUserSetting.AuthNo, m_rnd.Next())

                        If uInfo.UserAuthData.AuthDataArea.Equals("FirstArea") Then
                            ' PadRight adds 'F' up to iPriBufferSize * 2 characters and never
                            ' shortens. With a size of 16, "1234" becomes 1234 followed by 28 Fs,
                            ' 32 characters in all. The padded value is written back into the
                            ' caller's CUserAuthData.
                            uInfo.UserAuthData.AuthData = uInfo.UserAuthData.AuthData.PadRight((iPriBufferSize * 2), "F"c)
                            ' The user's own CardType, not the cardType chosen above, decides
                            ' whether the ExtraCardType_117 file format is used.
                            If uInfo.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                                CMessageUtility.MakeAttachDataFileExtraCardType_117(tmpFileName, uInfo.UserAuthData.AuthData, iPriBufferSize)
                            Else
                                CMessageUtility.MakeAttachDataFile(tmpFileName, uInfo.UserAuthData.AuthData, iPriBufferSize)
                            End If
                        ElseIf uInfo.UserAuthData.AuthDataArea.Equals("SecondArea") Then
                            ' Applies the same padding and file-format choice as the first area,
                            ' but to AuthData2.
                            uInfo.UserAuthData.AuthData2 = uInfo.UserAuthData.AuthData2.PadRight((iPriBufferSize * 2), "F"c)
                            If uInfo.UserAuthData.CardType.Equals("ExtraCardType_117") Then
                                CMessageUtility.MakeAttachDataFileExtraCardType_117(tmpFileName, uInfo.UserAuthData.AuthData2, iPriBufferSize)
                            Else
                                CMessageUtility.MakeAttachDataFile(tmpFileName, uInfo.UserAuthData.AuthData2, iPriBufferSize)
                            End If
                        End If
                        ' The rename happens after the attachment is built, so only the request's
                        ' CardType element shows ExtraCardType_143.
                        If cardType = "Multiple" Then
                            cardType = "ExtraCardType_143"
                        End If
                        req = ("<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>" &
                               "<AuthNo>{2}</AuthNo>" &
                               "<DeviceAuthMethod>{3}</DeviceAuthMethod>" &
                               "<CardType>{4}</CardType>" &
                               "<BiometricAuthDeviceType>{5}</BiometricAuthDeviceType>" _
                               + "<AuthDataArea>{6}</AuthDataArea>" _
                               + "<AuthDataSize>{7}</AuthDataSize></AppReqSetUserAuthData>")
                        ' The placeholders are, in order, AuthKey, LockKey, AuthNo,
                        ' DeviceAuthMethod, CardType, BiometricAuthDeviceType, AuthDataArea and
                        ' AuthDataSize. AuthDataSize is iPriBufferSize, which is half the padded
                        ' character count.
                        req = String.Format(req, m_AuthKey, m_LockKey, uInfo.AuthUserSetting.AuthNo, authDeviceMethod, cardType, headerName, uInfo.UserAuthData.AuthDataArea, iPriBufferSize)

                        If auth = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                            ' Biometric requests have an empty cardType, so the empty CardType
                            ' element is removed. BiometricAuthDeviceType stays in card requests
                            ' too.
                            req = req.Replace("<CardType></CardType>", "")
                        End If

                        bAttachDataFlag = True
                        myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_In", req.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))

                        Try
                            ' If the request throws, the temporary file is deleted and the
                            ' exception is rethrown to the outer Catch, which ends the run with
                            ' False even during a restore.
                            res = m_Req.Request("AppReqSetUserAuthData", iLoopCount, iTimeOut, req, tmpFileName, bAttachDataFlag)
                        Catch
                            If IO.File.Exists(tmpFileName) Then
                                IO.File.Delete(tmpFileName)
                            End If
                            Throw
                        End Try

                        myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_Out", res)

                        m_Response = res
                        ' The file path is logged before deletion, and a failed delete is ignored
                        ' so the reply is still evaluated.
                        myLogger.log(tmpFileName, "WriteUserAuthData_with_UserInfoCollection_AttachmentFile", "")
                        Try
                            If IO.File.Exists(tmpFileName) Then
                                IO.File.Delete(tmpFileName)
                            End If
                        Catch ex As Exception
                        End Try
                        ' successCount is incremented, but the result does not depend on it; True
                        ' is returned whenever the loop finishes.
                        If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                            successCount += 1
                            log("SetUserAuthData", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                        Else
                            'FAULT発生
                            'エラー詳細取得
                            Try
                                m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            Dim errorDetails As String = ""
                            If Not (m_Fault Is Nothing) Then
                                errorDetails = m_Fault.detail.Result.ErrorDetails
                            End If
                            log("SetUserAuthData", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                            ' During a restore a fault is logged and the next user is processed,
                            ' so the method can return True even after every user failed.
                            If Not isRestore Then
                                Return False
                            End If
                            successCount += 1 'リストアの時は失敗してもOKとする
                        End If
                    End If
                Next
                ' Reached after all users were processed, including when the collection is empty
                ' or every user was skipped.
                Return True
            Catch ex As Exception
                log("SetUserAuthData", False, "Exception")
                Return False
            Finally
                ' Only the local reference is cleared; the CUserInfo stays in the caller's
                ' collection with its padded data.
                If Not uInfo Is Nothing Then
                    uInfo = Nothing
                End If
            End Try
        End Function

        '/// <summary>
        '/// ユーザーのカウンタをクリア（複数ユーザー）
        '/// </summary>
        '/// <param name="_UserInfoCollection">ユーザー情報</param>
        '/// <returns>成否</returns>
        Public Function ClearUserCounter(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection) As Boolean

            ' Nothing and an empty collection both return True before any request. This method
            ' makes no feature support check.
            If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
                Return True
            End If

            Dim iLoopCount As Integer = 0                   'ループカウンター
            Dim iMaxLoopCount As Integer = 0                'ループ上限
            Dim iTimeOut As Integer = 1000                  'タイムアウト設定秒数（デフォルト：20秒）
            Dim bAttachDataFlag As Boolean = False          '付属データの有無
            Dim uInfo As Device.UserAuth.CUserInfo
            Dim iRetryCount As Integer = 0
            Dim successCount As Integer = 0
            Dim exeText As String = CResourceUtility.GetResourceMessage("ClearAuthCounterMsg")
            Dim userCount As String = "/" & _UserInfoCollection.Count

            Try
                For i As Integer = 0 To _UserInfoCollection.Count - 1
                    ' Only users with IsExecuteCounterClear set are sent, but progress numbers
                    ' count every position; with five users where the second and fourth are
                    ' flagged, the texts end in 2/5 and 4/5.
                    If _UserInfoCollection.Item(i).IsExecuteCounterClear Then
                        uInfo = _UserInfoCollection.Item(i)
                        RaiseEvent NowExcutingStatus(exeText & (i + 1).ToString & userCount)

                        ' AllItem false with a single AuthNo clears only this user's counter, and
                        ' UserType is fixed to User.
                        Dim req As String = (String.Format("<AppReqClearAuthCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><UserType>User</UserType><LockKey>{1}</LockKey><AllItem>false</AllItem><AuthNo>{2}</AuthNo></AppReqClearAuthCounter>",
                                                    m_AuthKey, m_LockKey, uInfo.AuthUserSetting.AuthNo))
                        myLogger.XmlLog("ClearUserCounter_In", req.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))

                        Dim res As String = m_Req.Request("AppReqClearAuthCounter", iLoopCount, iTimeOut, req)

                        myLogger.XmlLog("ClearUserCounter_Out", res)

                        m_Response = res
                        If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                            successCount += 1
                            log("ClearUserCounter", True, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                        Else
                            'FAULT発生
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)

                            'エラー詳細取得
                            GetOpenApiError()
                            ' GetFault and GetOpenApiError are not wrapped here, so if either
                            ' throws, the outer Catch logs "Exception" instead of the user name;
                            ' the result is False either way.
                            log("ClearUserCounter", False, _UserInfoCollection.Item(i).AuthUserSetting.UserName)
                            Return False
                        End If
                    End If
                Next

                ' Users cleared before a fault stay cleared; nothing is rolled back.
                Return True

            Catch ex As Exception
                log("ClearUserCounter", False, "Exception")
                Return False
            Finally

            End Try

        End Function


        '/// <summary>
        '/// トラック情報のカウンタをクリア（複数トラック）
        '/// </summary>
        '/// <param name="_TrackInfoCollection">トラック情報</param>
        '/// <returns>成否</returns>
        Public Function ClearTrackCounter(ByVal _TrackInfoCollection As Device.UserAuth.CTrackInfoCollection) As Boolean

            'サポートしてなければ処理なし
            If (Not isSupportTrack()) Then Return True

            ' Clears the counters of flagged tracks one request at a time and stops with False at
            ' the first fault. A device without track support returns True with nothing sent.
            Dim iLoopCount As Integer = 0                   'ループカウンター
            Dim iMaxLoopCount As Integer = 0                'ループ上限
            Dim iTimeOut As Integer = 1000                  'タイムアウト設定秒数（デフォルト：20秒）
            Dim bAttachDataFlag As Boolean = False          '付属データの有無
            Dim uInfo As Device.UserAuth.CTrackInfo
            Dim iRetryCount As Integer = 0
            Dim successCount As Integer = 0
            Dim exeText As String = CResourceUtility.GetResourceMessage("ClearTrackCounterMsg")
            ' Count is read before the Try, so the collection must not be Nothing at this point.
            Dim trackCount As String = "/" & _TrackInfoCollection.Count

            Try
                For i As Integer = 0 To _TrackInfoCollection.Count - 1
                    If _TrackInfoCollection.Item(i).IsExecuteCounterClear Then
                        ' As in ClearUserCounter, the progress number is the track's position in
                        ' the whole collection, not its position among the flagged tracks.
                        RaiseEvent NowExcutingStatus(exeText & (i + 1).ToString & trackCount)
                        uInfo = _TrackInfoCollection.Item(i)
                        ' TrackType is fixed to Private and AllItem is false, so each request
                        ' clears only the track whose TrackID is sent.
                        Dim req As String = (String.Format("<AppReqClearTrackCounter><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackType>Private</TrackType><LockKey>{1}</LockKey><AllItem>false</AllItem><TrackID>{2}</TrackID></AppReqClearTrackCounter>",
                                                    m_AuthKey, m_LockKey, uInfo.TrackSetting.TrackID))
                        myLogger.XmlLog("ClearTrackCounter_In", req.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))

                        Dim res As String = m_Req.Request("AppReqClearTrackCounter", iLoopCount, iTimeOut, req)

                        myLogger.XmlLog("ClearTrackCounter_Out", res)

                        m_Response = res
                        If CMessageUtility.IsAck(res, m_MessageNamespace) Then
                            ' The log label is TrackName when it is nonempty, otherwise TrackInfo;
                            ' the fault log below makes the same choice.
                            If _TrackInfoCollection.Item(i).TrackSetting.TrackName IsNot Nothing AndAlso _
                               Not _TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") Then
                                log("ClearTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                            Else
                                log("ClearTrackCounter", True, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                            End If
                        Else
                            'FAULT発生
                            m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                            'エラー詳細取得
                            GetOpenApiError()

                            If _TrackInfoCollection.Item(i).TrackSetting.TrackName IsNot Nothing AndAlso _
                               Not _TrackInfoCollection.Item(i).TrackSetting.TrackName.Equals("") Then
                                log("ClearTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackName)
                            Else
                                log("ClearTrackCounter", False, _TrackInfoCollection.Item(i).TrackSetting.TrackInfo)
                            End If
                            ' Tracks processed before the fault stay cleared.
                            Return False
                        End If
                    End If
                Next

                Return True

            Catch ex As Exception
                ' Exceptions, including ones from GetFault or GetOpenApiError, give False with
                ' only "Exception" in the log.
                log("ClearTrackCounter", False, "Exception")
                Return False
            Finally

            End Try

        End Function

#End Region


#End Region

    End Class



End Namespace
