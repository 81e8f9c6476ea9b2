' Sends a set of request sequences to a device as XML messages through m_Req.Request: creating
' public user boxes, writing user authentication data as an attached binary file, and clearing
' per-user authentication counters. Each public method loops over its input collection, raises
' NowExcutingStatus with a "message n/total" string, builds a request that carries m_AuthKey and
' m_LockKey, logs the request and reply, and keeps the raw reply in m_Response. A reply is judged
' by CMessageUtility.IsAck against m_MessageNamespace. The first non-ACK reply fills m_Fault,
' calls GetOpenApiError and ends the loop with False. Any exception is logged and also returns
' False.
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.OpenAPISDK.BaseLayer


Namespace SdkLibV521.ComSequence
Partial Public MustInherit Class CSdkSequence
    '----------------------------------------------------------------------
    '   フィールド
    '----------------------------------------------------------------------

#Region "スタブLib移行時不要な処理"

#Region "パブリックボックス作成時にユーザへの所有権を持たせないためのメソッド"
    ''' <summary>
    ''' Creates one public box per entry of _UserBoxList and writes each device-assigned BoxID back
    ''' onto its list item. Returns True without sending anything when abbreviations or boxes are
    ''' not supported, and also when the list is empty, because the loop never runs. Boxes are
    ''' created in list order. If one box is refused, the boxes before it stay created and the later
    ''' ones are never attempted.
    ''' </summary>
    Public Function CreatePublicBox(ByVal _UserBoxList As Device.Box.CUserBoxList) As Boolean
        ' 2012/04/17 時点で パブリックボックス作成後のユーザ指定の設定を行っていることろはないので、私的ボックスの有無は考慮しない。（凹む)
        Dim _ret As Boolean
        Dim _UserBoxListCount As Integer
        Dim _UserBox1 As Device.Box.CBoxInfo
        Dim _UserBoxID As String


        ' 不要なシーケンスの終了判定
        If Me.isSupportAbbr = False Then
            ' 略語 未サポート
            Return True
        End If

        If Me.isSupportBox = False Then
            ' Box未サポート
            Return True
        End If

        '----------------------------------------------------------------------
        '   処理開始
        '----------------------------------------------------------------------
        Dim _NodeId As Integer = 0
        Dim _task_id As Integer
        ' This value goes unchanged to every Request call in the loop.
        Dim _timeout As Integer = 1000
        ' message_Idを初期化する。
        _task_id = 0

        ' 例外対応
        _ret = True

        ' 実行結果を初期化
        _ret = False

        ' 正常処理件数を初期化する
        _UserBoxListCount = 0

        Dim _xml As String
        Dim _res As String

        ' アイコン表示する文字を生成
        Dim _strUserBoxListCount As String = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")

        ' 処理総件数を生成する
        Dim _total As String = "/" & _UserBoxList.Count

        ' The Try spans the whole loop, so any exception, whether from building the message, from
        ' Request or from reading a list item, ends the method with False.
        Try
            ' ----------------------------------------------------------------
            ' UserBoxの数だけ、UserBoxを作成します。
            ' ----------------------------------------------------------------
            For _UserBoxListCount = 0 To _UserBoxList.Count - 1

                ' RaiseEventを呼び出し、アイコンに表示する文字を設定する。
                RaiseEvent NowExcutingStatus(_strUserBoxListCount & (_UserBoxListCount + 1) & _total)

                ' データ設定
                _UserBox1 = _UserBoxList.Item(_UserBoxListCount)

                ' ----------------------------------------------------------------
                '   メッセージ作成
                ' ----------------------------------------------------------------
                ' メッセージ(XML)作成
                _xml = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>Public</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><GenFormatAutoCnv>{4}</GenFormatAutoCnv></BoxInfo></AppReqCreateUserBox>", Me.m_AuthKey, Me.m_LockKey, CMessageUtility.ToSafeHtml(_UserBox1.ComInf.BoxName), CMessageUtility.ToSafeHtml(_UserBox1.ComInf.BoxName), _UserBox1.GenFormatAutoCnv)
                ' The request is logged under CreatePublicBox_In and the reply under
                ' CreatePublicBox_Out, so each pair can be matched in the XML log.
                myLogger.XmlLog("CreatePublicBox_In", _xml)

                ' ----------------------------------------------------------------
                '   実行
                ' ----------------------------------------------------------------
                ' メッセージ送信

                _res = m_Req.Request("AppReqCreateUserBox", _NodeId, _timeout, _xml)
                ' m_Response keeps only the last reply, so after a failure it holds the refused
                ' request's reply that GetFault reads.
                myLogger.XmlLog("CreatePublicBox_Out", _res)

                ' 通信結果取得
                m_Response = _res

                ' ----------------------------------------------------------------
                '   応答チェック
                ' ----------------------------------------------------------------
                ' 共通応答チェック
                If CMessageUtility.IsAck(_res, Me.m_MessageNamespace) Then

                    ' ----------------------------------------------------------------
                    '   ACK時の処理
                    ' ----------------------------------------------------------------
                    ' BoxID格納
                    _UserBoxID = CMessageUtility.ExtractBoxID(_res, Me.m_MessageNamespace)
                    ' The ID is stored on the item taken from the list, so the caller's box entry
                    ' carries the ID the device chose, not the fixed BoxID 1 sent in the request.
                    _UserBox1.BoxID = _UserBoxID

                    ' ログ出力
                    log("CreatePublicBox", True, _UserBox1.ComInf.BoxName)
                Else

                    ' ---------------------------------------------------------------------
                    '   NAK時の処理
                    ' ---------------------------------------------------------------------
                    ' エラー情報取得
                    Try
                        ' GetFault and GetOpenApiError sit in a Try with an empty Catch, so a
                        ' reply that cannot be parsed still reaches the log call and the False
                        ' return. If GetFault throws, m_Fault keeps the value it held before.
                        m_Fault = CMessageUtility.GetFault(_res, Me.m_MessageNamespace)
                        ' Fault情報　設定
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try

                    Dim _ErrorMsg As String = ""
                    If Not m_Fault Is Nothing Then
                        _ErrorMsg = m_Fault.detail.Result.ErrorDetails
                    End If


                    ' ログ出力
                    log("CreatePublicBox", False, _UserBox1.ComInf.BoxName)

                    ' 戻り値の設定 
                    _ret = False

                    ' Returns on the first refused box.
                    Return _ret

                End If

                ' ----------------------------------------------------------------
                '   Sleep
                ' 20回単位にSleep ← レスポンスが戻る前にアップロードされる事象対策
                ' ----------------------------------------------------------------

                If _UserBoxListCount Mod 20 = 0 Then
                    ' The pause runs when the zero-based index is a multiple of 20, so the first
                    ' pause follows the very first box. For 45 boxes it runs after indices 0, 20
                    ' and 40, three pauses of 500 ms in all.
                    System.Threading.Thread.Sleep(500)
                End If

            Next

            ' 戻り値の設定
            _ret = True

            ' Reached only when every box in the list got an ACK.
            Return _ret

        Catch ex As Exception
            ' ログ出力
            log("CreatePublicBox", False, "Exception")

            ' 戻り値の設定
            _ret = False

            Return _ret

        Finally

        End Try


    End Function
#End Region
#End Region

#Region "パブリックボックスの作成を行う"
    ''' <summary>
    ''' Same sequence as the overload above, but it also copies each created BoxID into the ByRef
    ''' _UserBoxId. With several boxes, _UserBoxId ends up holding the ID of the last box that was
    ''' created. On a refusal it keeps the last successful ID, or the caller's value if none
    ''' succeeded. An empty list leaves it untouched.
    ''' </summary>
    Public Function CreatePublicBox(ByVal _UserBoxList As Device.Box.CUserBoxList, ByRef _UserBoxId As String) As Boolean
        ' 2012/04/17 時点で パブリックボックス作成後のユーザ指定の設定を行っていることろはないので、私的ボックスの有無は考慮しない。（凹む)
        Dim _ret As Boolean
        Dim _UserBoxListCount As Integer
        Dim _UserBox1 As Device.Box.CBoxInfo
        Dim _CreatedBoxID As String


        ' 不要なシーケンスの終了判定
        If Me.isSupportAbbr = False Then
            ' 略語 未サポート
            Return True
        End If

        If Me.isSupportBox = False Then
            ' Box未サポート
            Return True
        End If

        '----------------------------------------------------------------------
        '   処理開始
        '----------------------------------------------------------------------
        Dim _NodeId As Integer = 0
        Dim _task_id As Integer
        Dim _timeout As Integer = 1000
        ' message_Idを初期化する。
        _task_id = 0

        ' 例外対応
        _ret = True

        ' 実行結果を初期化
        _ret = False

        ' 正常処理件数を初期化する
        _UserBoxListCount = 0

        Dim _xml As String
        Dim _res As String

        ' アイコン表示する文字を生成
        Dim _strUserBoxListCount As String = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")

        ' 処理総件数を生成する
        Dim _total As String = "/" & _UserBoxList.Count

        ' Exceptions anywhere in the loop return False, and _UserBoxId keeps whatever was written
        ' before the failure.
        Try
            ' ----------------------------------------------------------------
            ' UserBoxの数だけ、UserBoxを作成します。
            ' ----------------------------------------------------------------
            For _UserBoxListCount = 0 To _UserBoxList.Count - 1

                ' RaiseEventを呼び出し、アイコンに表示する文字を設定する。
                RaiseEvent NowExcutingStatus(_strUserBoxListCount & (_UserBoxListCount + 1) & _total)

                ' データ設定
                _UserBox1 = _UserBoxList.Item(_UserBoxListCount)

                ' ----------------------------------------------------------------
                '   メッセージ作成
                ' ----------------------------------------------------------------
                ' メッセージ(XML)作成
                _xml = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>Public</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><GenFormatAutoCnv>{4}</GenFormatAutoCnv></BoxInfo></AppReqCreateUserBox>", Me.m_AuthKey, Me.m_LockKey, CMessageUtility.ToSafeHtml(_UserBox1.ComInf.BoxName), CMessageUtility.ToSafeHtml(_UserBox1.ComInf.BoxName), _UserBox1.GenFormatAutoCnv)
                ' The box name is escaped with ToSafeHtml before being placed in both UserName and
                ' Name, so markup characters in a name cannot break the XML.
                myLogger.XmlLog("CreatePublicBox_In", _xml)

                ' ----------------------------------------------------------------
                '   実行
                ' ----------------------------------------------------------------
                ' メッセージ送信
                _res = m_Req.Request("AppReqCreateUserBox", _NodeId, _timeout, _xml)
                ' The reply is logged before it is checked, so refused replies also appear in the
                ' log.
                myLogger.XmlLog("CreatePublicBox_Out", _res)

                ' 通信結果取得
                m_Response = _res

                ' ----------------------------------------------------------------
                '   応答チェック
                ' ----------------------------------------------------------------
                ' 共通応答チェック
                If CMessageUtility.IsAck(_res, Me.m_MessageNamespace) Then

                    ' ----------------------------------------------------------------
                    '   ACK時の処理
                    ' ----------------------------------------------------------------
                    ' BoxID格納
                    _CreatedBoxID = CMessageUtility.ExtractBoxID(_res, Me.m_MessageNamespace)
                    ' The ID is written both onto the list item and into the ByRef result, so the
                    ' two always agree after each successful box.
                    _UserBox1.BoxID = _CreatedBoxID
                    ' Boxid
                    _UserBoxId = _CreatedBoxID

                    ' ログ出力
                    log("CreatePublicBox", True, _UserBox1.ComInf.BoxName)
                Else

                    ' ---------------------------------------------------------------------
                    '   NAK時の処理
                    ' ---------------------------------------------------------------------
                    ' エラー情報取得
                    Try
                        ' A fault that cannot be parsed is swallowed here, so the method still
                        ' logs and returns False rather than falling into the outer Catch.
                        m_Fault = CMessageUtility.GetFault(_res, Me.m_MessageNamespace)
                        ' Fault情報　設定
                        GetOpenApiError()
                    Catch ex As Exception

                    End Try

                    Dim _ErrorMsg As String = ""
                    If Not m_Fault Is Nothing Then
                        _ErrorMsg = m_Fault.detail.Result.ErrorDetails
                    End If

                    ' ログ出力
                    log("CreatePublicBox", False, _UserBox1.ComInf.BoxName)

                    ' 戻り値の設定 
                    _ret = False

                    ' Returns on the first refusal. Boxes created earlier in this call are not
                    ' removed.
                    Return _ret

                End If

                ' ----------------------------------------------------------------
                '   Sleep
                ' 20回単位にSleep ← レスポンスが戻る前にアップロードされる事象対策
                ' ----------------------------------------------------------------

                If _UserBoxListCount Mod 20 = 0 Then
                    ' Same cadence as the other overload: the pause follows indices 0, 20, 40 and
                    ' so on.
                    System.Threading.Thread.Sleep(500)
                End If

            Next

            ' 戻り値の設定
            _ret = True

            Return _ret

        Catch ex As Exception
            ' ログ出力
            log("CreatePublicBox", False, "Exception")

            ' 戻り値の設定
            _ret = False

            Return _ret

        Finally

        End Try


    End Function

#End Region

#Region "ユーザ認証情報の書込を行う"
    ''' <summary>
    ''' Rejects Nothing, the empty string and "0", and accepts every other string as it is. For
    ''' example, "0" is rejected, while " 0" and "00" are accepted because the comparisons are exact
    ''' string matches with no trimming or numeric parse.
    ''' </summary>
    Protected Function isGoodId(ByVal id As String) As Boolean
        ' NULL チェック
        If (id Is Nothing) Then
            Return False
        End If

        ' String.Equals here is an exact, case-sensitive comparison, so a string made only of
        ' spaces passes this check.
        If ("".Equals(id)) Then
            Return False
        End If

        ' IDが０の場合は、未登録として判断する
        If ("0".Equals(id)) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Same as isGoodId without the "0" rule, so a key of "0" is accepted.
    ''' </summary>
    Protected Function isGoodKey(ByVal key As String) As Boolean
        ' NULL チェック
        If (key Is Nothing) Then
            Return False
        End If

        If ("".Equals(key)) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Maps a user's auth data type onto the device setting enum. When the device setting is
    ''' BIOMETRIC, the result is BIOMETRIC whatever the user's type is. Otherwise the first argument
    ''' is not used, and the user's type is mapped to the device enum member with the same name.
    ''' </summary>
    Private Function ConvertAuthDataType(ByVal oDeviceType As DataObjectV521.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, ByVal oUserDeviceType As DataObjectV521.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum) As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
        ' Stays NONE for any user type that the Select does not list.
        Dim DeviceType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.NONE

        ' 機器が生体認証の場合は、生体認証でConvert
        If (oDeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.BIOMETRIC) Then
            Return Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.BIOMETRIC
        End If

        ' Each Case maps to the same-named member, so adding a card type means adding a Case here
        ' and a matching Case in WriteUserAuthData.
        Select Case oUserDeviceType
            Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.BIOMETRIC
                DeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.BIOMETRIC
            Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfCampus
                DeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
            Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FcfGeneral
                DeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
            Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FELICA
                DeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FELICA
            Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.FelicaPrivate
                DeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
            Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HID
                DeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID
            Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.HidIClass
                DeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
            Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.LegicPid
                DeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
            Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MIFARE
                DeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MIFARE
            Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.MifarePid
                DeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
            Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.SSFC
                DeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC
            Case Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.ExtraCardType
                DeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
            ' Any user type not listed above, including the user enum's own NONE, becomes NONE.
            ' WriteUserAuthData then leaves _authDataType empty for that user.
            Case Else
                DeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.NONE
        End Select

        Return DeviceType
    End Function

    ''' <summary>
    ''' Writes each user's authentication data to the device. For every user it works out the auth
    ''' method, card type and data size, writes the data into a temporary .bin file in m_DataFolder,
    ''' and sends AppReqSetUserAuthData with that file attached. The file is deleted right after the
    ''' request. Users with no usable data are skipped, the first refusal stops the loop, and when
    ''' users or auth devices are unsupported the method returns True without sending anything.
    ''' </summary>
    Public Function WriteUserAuthData(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection) As Boolean
        ' ユーザ認証情報の書込を行う

        ' 不要なシーケンスの終了判定
        If Me.isSupportUser = False Then
            ' ユーザ 未サポート
            Return True
        End If

        If Me.isSupportAuthDevice = False Then
            ' 多機能装置認証機器情報セットアップ(AppSetAuthDevice) 未サポート
            Return True
        End If

        Dim _ret As Boolean
        ' This first value is replaced for each user at the start of the loop.
        Dim _DeviceType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum = GetAuthDataType()
        Dim _UserInfo As Device.UserAuth.CUserInfo
        Dim _DeviceCnt As Integer
        Dim _xml As String
        Dim _AuthData As String
        Dim _res As String

        '----------------------------------------------------------------------
        '   処理開始
        '----------------------------------------------------------------------
        Dim _task_id As Integer
        Dim _NodeId As Integer = 0
        Dim _timeout As Integer = 1000

        Dim _DeviceType2 As String = ""

        ' 実行結果を初期化
        _ret = False

        Dim _ExecCnt As Integer = 0

        ' The size is set per case below and is not reset between users. It is both the byte count
        ' of the attached file and the AuthDataSize element.
        Dim _AuthDataSize As Integer
        ' _auth_type fills the BiometricAuthDeviceType element for every user, card users
        ' included. It stays Au102 until a biometric user in the same call replaces it through
        ' GetBioAuthType, and the new value then carries over to the users after it.
        Dim _auth_type As String = "Au102"

        Dim _authDeviceType2 As String
        Dim _authDataType As String

        ' アイコン表示する文字を生成
        Dim _strAuthUserInfoCount As String = CResourceUtility.GetResourceMessage("SetUserAuthDataMsg")

        ' 処理総件数を生成する
        Dim _strTotalAuthUserInfoCount As String = "/" & _UserInfoCollection.Count


        Try
            For _authUserInfoCount = 0 To _UserInfoCollection.Count - 1

                ' データ設定
                _UserInfo = _UserInfoCollection(_authUserInfoCount)

                ' Cleared for each user, so a type with no matching Case below leaves it empty,
                ' which the skip test relies on.
                _authDataType = ""

                ' GetAuthDataType is read again for each user, so a device set to biometric forces
                ' every user onto the biometric branch.
                _DeviceType = ConvertAuthDataType(GetAuthDataType(), _UserInfo.UserAuthData.AuthDataType)

                ' Picks the XML values for each type. Card types send CardAuth with a card type
                ' name and a fixed byte size, either 16 or 272. Biometric sends BiometricAuth with
                ' an empty card type and asks GetBioAuthType for the device type.
                Select Case _DeviceType
                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.BIOMETRIC
                        _authDataType = "BiometricAuth"
                        _DeviceType2 = ""
                        _auth_type = GetBioAuthType(_AuthDataSize)

                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FELICA
                        _authDataType = "CardAuth"
                        _DeviceType2 = "Felica"
                        _AuthDataSize = 16

                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MIFARE
                        _authDataType = "CardAuth"
                        _DeviceType2 = "Mifare"
                        _AuthDataSize = 16

                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HID
                        _authDataType = "CardAuth"
                        _DeviceType2 = "Hid"
                        _AuthDataSize = 16

                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfGeneral
                        _authDataType = "CardAuth"
                        _DeviceType2 = "FcfGeneral"
                        _AuthDataSize = 272

                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FcfCampus
                        _authDataType = "CardAuth"
                        _DeviceType2 = "FcfCampus"
                        _AuthDataSize = 272

                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.SSFC
                        _authDataType = "CardAuth"
                        _DeviceType2 = "Ssfc"
                        _AuthDataSize = 272

                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                        _authDataType = "CardAuth"
                        _DeviceType2 = "LegicPid"
                        _AuthDataSize = 16

                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                        _authDataType = "CardAuth"
                        _DeviceType2 = "MifarePid"
                        _AuthDataSize = 16

                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                        _authDataType = "CardAuth"
                        _DeviceType2 = "HidIClass"
                        _AuthDataSize = 16

                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                        _authDataType = "CardAuth"
                        _DeviceType2 = "FelicaPrivate"
                        _AuthDataSize = 16

                    Case Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                        _authDataType = "CardAuth"
                        ' For this type, the card type name comes from the device's permanent card
                        ' auth setting, not from the user's data.
                        _DeviceType2 = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType

                        If _UserInfo.UserAuthData.AuthData IsNot Nothing Then
                            ' AuthData is a hex string, so its byte size is half its length, using
                            ' integer division. For example, 10 characters give 5 bytes and 9
                            ' characters give 4.
                            _AuthDataSize = _UserInfo.UserAuthData.AuthData.Length \ 2
                        End If

                End Select

                ' A user whose type matched nothing, or who has no AuthData, is skipped unless the
                ' user has non-empty AuthData2, or has non-empty AuthData together with a
                ' non-Nothing AuthData2. For example, AuthData Nothing with AuthData2 "" is
                ' skipped, while AuthData Nothing with AuthData2 "AB" goes on to be sent.
                If _authDataType.Equals("") OrElse _UserInfo.UserAuthData.AuthData Is Nothing Then
                    ' 一致するデータがない場合は対象外

                    If (_UserInfo.UserAuthData.AuthData IsNot Nothing AndAlso _UserInfo.UserAuthData.AuthData.Length > 0 AndAlso _UserInfo.UserAuthData.AuthData2 IsNot Nothing) OrElse _
                        (_UserInfo.UserAuthData.AuthData2 IsNot Nothing AndAlso _UserInfo.UserAuthData.AuthData2.Length > 0) Then
                    Else
                        ' Skipped users raise no status event, so the displayed n/total can jump,
                        ' for example from 1/5 to 3/5.
                        Continue For
                    End If
                End If

                ' RaiseEventを呼び出し、アイコンに表示する文字を設定する。
                RaiseEvent NowExcutingStatus(_strAuthUserInfoCount & _authUserInfoCount + 1 & _strTotalAuthUserInfoCount)

                ' ----------------------------------------------------------------
                '   認証情報生成
                ' ----------------------------------------------------------------
                _AuthData = String.Format(Me.m_DataFolder & "\authtemp_{0}{1}.bin", _UserInfo.AuthUserSetting.AuthNo, Me.m_rnd.Next())

                ' AuthDataArea decides whether AuthData or AuthData2 is padded and written. The
                ' padding is stored back on the caller's CUserAuthData. Any other area value
                ' writes no file.
                If _UserInfo.UserAuthData.AuthDataArea.Equals("FirstArea") Then
                    ' Pads the hex string with 'F' to twice the byte size. With size 16, "1234"
                    ' becomes "1234" followed by 28 Fs, 32 characters in all. PadRight never
                    ' shortens a string that is already longer.
                    _UserInfo.UserAuthData.AuthData = _UserInfo.UserAuthData.AuthData.PadRight(_AuthDataSize * 2, "F"c)
                    ' The padded hex string and the byte count go to MakeAttachDataFile, which
                    ' writes the temporary file sent as the attachment.
                    CMessageUtility.MakeAttachDataFile(_AuthData, _UserInfo.UserAuthData.AuthData, _AuthDataSize)
                ElseIf _UserInfo.UserAuthData.AuthDataArea.Equals("SecondArea") Then
                    _UserInfo.UserAuthData.AuthData2 = _UserInfo.UserAuthData.AuthData2.PadRight(_AuthDataSize * 2, "F"c)
                    CMessageUtility.MakeAttachDataFile(_AuthData, _UserInfo.UserAuthData.AuthData2, _AuthDataSize)
                End If

                ' ----------------------------------------------------------------
                '   メッセージ作成
                ' ----------------------------------------------------------------

                ' メッセージ(XML)作成
                'RXと文書上のサンプルが同じであることを確認済
                _xml = String.Format("<AppReqSetUserAuthData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AuthNo>{2}</AuthNo><DeviceAuthMethod>{3}</DeviceAuthMethod><CardType>{4}</CardType><BiometricAuthDeviceType>{5}</BiometricAuthDeviceType><AuthDataArea>{6}</AuthDataArea><AuthDataSize>{7}</AuthDataSize></AppReqSetUserAuthData>", _
                                     Me.m_AuthKey, Me.m_LockKey, _UserInfo.AuthUserSetting.AuthNo, _
                                     _authDataType, _DeviceType2, _auth_type, _UserInfo.UserAuthData.AuthDataArea, _AuthDataSize)

                ' Biometric users have an empty _DeviceType2, so the empty CardType element is
                ' removed from the request. Card users keep it filled.
                If _DeviceType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.BIOMETRIC Then
                    _xml = _xml.Replace("<CardType></CardType>", "")
                End If

                '添付データを添付ファイルとして送信
                _ret = True
                ' _ret is set to True just before it is handed to Request as its last argument,
                ' together with the attachment path.
                myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_In", _xml)
                ' This Request overload takes the temporary file path, so the file must exist when
                ' the call is made and is only deleted after it returns.
                _res = m_Req.Request("AppReqSetUserAuthData", _NodeId, _timeout, _xml, _AuthData, _ret)
                myLogger.XmlLog("WriteUserAuthData_with_UserInfoCollection_Out", _res)

                ' 通信結果取得
                m_Response = _res

                ' The attachment path is logged before deletion so the request can be traced to
                ' its file name.
                myLogger.log(_AuthData, "WriteUserAuthData_with_UserInfoCollection_AttachmentFile", "")
                Try
                    ' The temporary file is deleted whether the reply is an ACK or not, before the
                    ' reply is checked. A failed delete is ignored so that it cannot affect the
                    ' result.
                    If System.IO.File.Exists(_AuthData) Then
                        System.IO.File.Delete(_AuthData)
                    End If
                Catch ex As Exception
                End Try
                ' ----------------------------------------------------------------
                '   応答チェック
                ' ----------------------------------------------------------------
                ' 共通応答チェック
                If CMessageUtility.IsAck(_res, Me.m_MessageNamespace) Then

                    ' ----------------------------------------------------------------
                    '   ACK時の処理
                    ' ----------------------------------------------------------------

                    ' 機器Noをカウントアップ
                    _ExecCnt = _ExecCnt + 1

                    ' ログ出力
                    log("SetUserAuthData", True, _UserInfoCollection(_authUserInfoCount).AuthUserSetting.UserName)
                Else

                    ' ----------------------------------------------------------------
                    '   NAK時の処理
                    ' ----------------------------------------------------------------
                    ' エラー情報取得
                    Try
                        ' As in CreatePublicBox, a fault that cannot be parsed is swallowed so
                        ' that the refusal path still runs.
                        m_Fault = CMessageUtility.GetFault(_res, Me.m_MessageNamespace)
                        ' Fault情報　設定
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    Dim _ErrorMsg As String = ""
                    If Not m_Fault Is Nothing Then
                        _ErrorMsg = m_Fault.detail.Result.ErrorDetails
                    End If

                    ' ログ出力
                    log("SetUserAuthData", False, _UserInfoCollection(_authUserInfoCount).AuthUserSetting.UserName)

                    ' 戻り値の設定
                    _ret = False

                    ' Stops at the first refusal. Users already written keep their data on the
                    ' device.
                    Return _ret

                End If

            Next

            ' 戻り値の設定
            _ret = True

            ' Reached after every user has been either skipped or acknowledged.
            Return _ret

        Catch ex As Exception
            ' ログ出力
            log("SetUserAuthData", False, "Exception")

            Try
                ' Removes the temporary file of the user that was in progress when the exception
                ' occurred. _AuthData is still Nothing if the exception came before the first path
                ' was built.
                If _AuthData IsNot Nothing AndAlso System.IO.File.Exists(_AuthData) Then
                    System.IO.File.Delete(_AuthData)
                End If
            Catch
            End Try

            ' 戻り値の設定
            _ret = False

            Return _ret

        Finally
            ' Runs on every exit path, including the Returns inside the loop.
            _UserInfo = Nothing
        End Try
    End Function

#End Region

#Region "ユーザーカウンタをクリアします"
    ' ユーザーカウンタをクリアします

    Public Function ClearUserCounter(ByVal _UserInfoCollection As Device.UserAuth.CUserInfoCollection) As Boolean

        ' null や０件の場合は処理せずtrueで戻す。
        If _UserInfoCollection Is Nothing OrElse _UserInfoCollection.Count = 0 Then
            ' Unlike the other sequences, this one checks no support flags. A Nothing or empty
            ' collection simply returns True.
            Return True
        End If

        Dim _ret As Boolean

        Dim _UserInfo As Device.UserAuth.CUserInfo

        Dim _UserInfoCount As Integer
        Dim _xml As String
        Dim _res As String

        '----------------------------------------------------------------------
        '   処理開始
        '----------------------------------------------------------------------
        Dim _NodeId As Integer = 0
        Dim _task_id As Integer
        ' This value is passed unchanged to every AppReqClearAuthCounter request.
        Dim _timeout As Integer = 1000

        ' 実行結果を初期化
        _ret = False

        ' 正常処理件数を初期化する
        Dim _ExecCnt As Integer = 0


        ' アイコン表示する文字を生成
        Dim _strAuthUserInfoCount As String = CResourceUtility.GetResourceMessage("ClearAuthCounterMsg")
        ' 処理総件数を生成する
        Dim _strTotalAuthUserInfoCount As String = "/" & _UserInfoCollection.Count

        ' ----------------------------------------------------------------
        '   UserInfoの数だけ、ユーザーカウンタをクリアします。
        ' ----------------------------------------------------------------
        Try

            ' Sends one AppReqClearAuthCounter per flagged user, using AllItem false and the
            ' user's AuthNo, so only that user's counter is cleared.
            For _UserInfoCount = 0 To _UserInfoCollection.Count - 1

                ' Users without IsExecuteCounterClear get no request and no status event. The
                ' n/total string still uses the user's position in the whole collection.
                If (_UserInfoCollection(_UserInfoCount).IsExecuteCounterClear) Then

                    ' データ設定
                    _UserInfo = _UserInfoCollection(_UserInfoCount)

                    ' RaiseEventを呼び出し、アイコンに表示する文字を設定する。
                    RaiseEvent NowExcutingStatus(_strAuthUserInfoCount & _UserInfoCount + 1 & _strTotalAuthUserInfoCount)

                    ' ----------------------------------------------------------------
                    '   メッセージ作成
                    ' ----------------------------------------------------------------
                    ' メッセージ(XML)作成
                    _xml = String.Format( _
                        "<AppReqClearAuthCounter>" & _
                          "<OperatorInfo>" & _
                            "<AuthKey>{0}</AuthKey>" & _
                          "</OperatorInfo>" & _
                          "<UserType>User</UserType>" & _
                          "<LockKey>{1}</LockKey>" & _
                          "<AllItem>false</AllItem>" & _
                          "<AuthNo>{2}</AuthNo>" & _
                        "</AppReqClearAuthCounter>", _
                          Me.m_AuthKey, Me.m_LockKey, _
                          _UserInfo.AuthUserSetting.AuthNo)
                    ' The request is logged under ClearUserCounter_In and the reply under
                    ' ClearUserCounter_Out.
                    myLogger.XmlLog("ClearUserCounter_In", _xml)

                    ' ----------------------------------------------------------------
                    '   実行
                    ' ----------------------------------------------------------------

                    ' メッセージ送信 
                    _res = m_Req.Request("AppReqClearAuthCounter", _NodeId, _timeout, _xml)
                    ' The reply is logged before the ACK check, so refused replies are kept too.
                    myLogger.XmlLog("ClearUserCounter_Out", _res)

                    ' 通信結果取得
                    m_Response = _res

                    ' ----------------------------------------------------------------
                    '   応答チェック
                    ' ----------------------------------------------------------------
                    ' 共通応答チェック
                    If CMessageUtility.IsAck(_res, Me.m_MessageNamespace) Then

                        ' ----------------------------------------------------------------
                        '   ACK時の処理
                        ' ----------------------------------------------------------------

                        ' 機器Noをカウントアップ
                        _ExecCnt = _ExecCnt + 1


                        ' ログ出力
                        log("ClearUserCounter", True, _UserInfoCollection(_UserInfoCount).AuthUserSetting.UserName)

                    Else

                        ' ----------------------------------------------------------------
                        '   NAK時の処理
                        ' ----------------------------------------------------------------
                        ' エラー情報取得
                        m_Fault = CMessageUtility.GetFault(_res, Me.m_MessageNamespace)

                        ' Fault情報　設定
                        GetOpenApiError()

                        ' ログ出力
                        log("ClearUserCounter", False, _UserInfoCollection(_UserInfoCount).AuthUserSetting.UserName)

                        ' 戻り値の設定
                        _ret = False

                        ' Here GetFault and GetOpenApiError are not wrapped in their own Try. A
                        ' reply that cannot be parsed falls into the outer Catch and is logged as
                        ' "Exception" instead of under the user's name, but the method still
                        ' returns False.
                        Return _ret

                    End If

                End If

            Next


            ' 戻り値の設定
            _ret = True

            ' Reached when every flagged user got an ACK, or when no user was flagged at all.
            Return _ret

        Catch ex As Exception
            ' ログ出力
            log("ClearUserCounter", False, "Exception")

            ' 戻り値の設定
            _ret = False

            Return _ret

        Finally

        End Try

    End Function

#End Region

End Class
End Namespace
