' Validates, counts and prepares the entries of a device's authentication user list, and builds
' the list view columns that display them. Validator is the core check: it runs the shared
' Validater rules, then the password policy, the track name, and user-name and IC-card uniqueness
' against the rest of the collection. It reports failure through the entry's EditFlag and an error
' resource key. AllValidator and ImportDataValidator first normalise limit values with
' InitLimitValue, then call Validator with each entry's position so that the entry leaves itself
' out of the duplicate arrays. AuthUser and GetPasteEnableData reshape imported or pasted users
' before they join a collection, while DataCount, GetMaxCount and the box counters derive the
' figures shown for a device.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define
Imports System.Windows.Forms

Namespace Utility


    ''' <summary>
    ''' Every member is Shared, so the class is used without an instance. Apart from the collections
    ''' and settings that callers pass in, the only state it touches is the error information kept
    ''' under the Validater name, which Validator both reads and writes.
    ''' </summary>
    Public Class CUser

#Region "定数定義"
        ''' <summary>
        ''' Each constant is a list view sub-item index, and CreateListColumns adds its columns in
        ''' this ascending order, so a new column needs an unused index here and a matching Add
        ''' there. SUBITEM_ENABLE_FILEUPLOAD also serves as a count in InitReferGroupList, where its
        ''' value 20 decides how many refer groups a new user gets. Renumbering these constants
        ''' therefore changes that list as well.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0 '編集モード
        Public Const SUBITEM_NAME As Integer = 1 'ユーザー名
        Public Const SUBITEM_ADDRESS As Integer = 2 'メールアドレス
        Public Const SUBITEM_PRINT_ENABLED As Integer = 3 '出力権限
        Public Const SUBITEM_ENABLED_COPY As Integer = 4 'コピー可
        Public Const SUBITEM_ENABLED_SCAN As Integer = 5 'スキャン可
        Public Const SUBITEM_ENABLED_FAX As Integer = 6 'Faxtx可
        Public Const SUBITEM_ENABLED_BOX As Integer = 7 'ボックス可
        Public Const SUBITEM_ENABLED_PRINT As Integer = 8 'プリント可
        Public Const SUBITEM_ENABLED_PRINT_SEND As Integer = 9 'カラープリントSend
        Public Const SUBITEM_TOTAL_LIMIT As Integer = 10 'トータル制限
        Public Const SUBITEM_COLOR_LIMIT_MANAGE As Integer = 11 'カラー制限集計
        Public Const SUBITEM_BW_LIMIT_MANAGE As Integer = 12 'モノクロ制限集計
        Public Const SUBITEM_BOX_OWNERNUMBER As Integer = 13 'Box登録数
        Public Const SUBITEM_BOX_LIMIT_MANAGE As Integer = 14 'Box制限集計
        Public Const SUBITEM_SCANTOUSB_LIMIT_MANAGE As Integer = 15 'ScanToUSBSend制限集計
        Public Const SUBITEM_ADDRESSMANUALINPUT_MANAGE As Integer = 16 'アドレス帳手入力利用
        Public Const SUBITEM_ENABLE_AUTHDEVICE As Integer = 17 '認証装置利用
        Public Const SUBITEM_MOBILE_PRINT As Integer = 18 'モバイルプリント
        Public Const SUBITEM_ENABLE_WEBBROWSER As Integer = 19 'WebBrowser利用
        Public Const SUBITEM_ENABLE_FILEUPLOAD As Integer = 20 'InternalFileUpload利用
        Public Const SUBITEM_ENABLE_FILEDOWNLOAD As Integer = 21 'InternalFileDownload利用
        Public Const SUBITEM_ENABLE_USBTOBOX As Integer = 22 'SaveUsbToBox
        Public Const SUBITEM_ACCOUNT_STOP As Integer = 23 'アカウント停止
#End Region

#Region "メソッド"
        ''' <summary>
        ''' 認証機能　各項目のチェックを行う。
        ''' </summary>
        ''' <param name="objUserInfo">対象ユーザー</param>
        ''' <param name="objSecurity">対象機能認証情報</param>
        ''' <param name="objAuthSetting">対象機能認証設定</param>
        ''' <param name="intListIndex"></param>
        ''' <param name="objUserCollection"></param>
        ''' <param name="objTrackCollection"></param>
        ''' <param name="blnDoTrackSetting"></param>
        ''' <param name="strErrorResource">エラー内容</param>
        ''' <param name="objDeviceInfo">装置情報</param>
        ''' <returns>True:編集可 False:編集不可</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Validator(ByRef objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo, _
                                                   ByVal objSecurity As DataObjectV62.Device.AdminSetting.Permanent.CSecurity, _
                                                   ByVal objAuthSetting As DataObjectV62.Device.UserAuth.CAuthSetting, _
                                                   ByVal intListIndex As Integer, _
                                                   ByVal objUserCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection, _
                                                   ByVal objTrackCollection As DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
                                                   ByVal blnDoTrackSetting As Boolean, _
                                                   ByRef strErrorResource As String, _
                                                   ByVal objDeviceInfo As DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean

            ' エラーのリソースID
            strErrorResource = ""
            ' チェックがOKであること
            If Not Validater.Execute(objUserInfo.AuthUserSetting) Then
                ' Only the first failed check is reported. Marking the user OnError is how
                ' callers that ignore the return value still see that it failed.
                objUserInfo.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
                ' The resource key is built from the status and format pattern that Validater
                ' recorded during Execute. It has to be read here, before any later validation
                ' call replaces them.
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If

            ' The password policy is checked only when the authentication mode is not server
            ' based; under server authentication the password is not judged by Validator at all.
            If Not objAuthSetting.AuthMode.IsAuthTypeServer Then
                'パスワードアグリーメント
                '此処から
                If Not SecurityValidator(objUserInfo, objSecurity) Then
                    ' Password is recorded as the error item so the caller can tell which field
                    ' failed. The resource key is a fixed string rather than one derived from
                    ' Validater's status, because SecurityValidator reports only pass or fail.
                    Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.Password
                    objUserInfo.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
                    strErrorResource = "Error_PasswordAgreement_Variable"
                    Return False
                End If
                '此処まで(copy from ScanToMe7.2)
            End If

            ' Track設定時
            If blnDoTrackSetting Then
                ' The user's track name must name an existing track only while track setting is
                ' on. An empty track name always passes, and the match is an exact string
                ' comparison against each track in objTrackCollection.
                With objUserInfo.AuthUserSetting
                    ' トラック名称が空白は処理なし
                    If .TrackName <> "" Then
                        '同一のトラック名称が存在するかチェック
                        Dim blnCheck As Boolean = False
                        For Each objTrackInfo As DataObjectV62.Device.UserAuth.CTrackInfo In objTrackCollection
                            If .TrackName = objTrackInfo.TrackSetting.TrackName Then
                                blnCheck = True
                                Exit For
                            End If
                        Next
                        ' 同一のトラック名称がない場合は、エラー
                        If blnCheck = False Then
                            ' With no matching track the entry is marked OnError and the
                            ' TrackNameNoEntry key is returned. For example, a name Sales passes
                            ' only if some track in the collection is named exactly Sales.
                            objUserInfo.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnError
                            strErrorResource = "ValidateError_TrackNameNoEntry"
                            Return False
                        End If
                    End If
                End With
            End If
            ' Both arrays are sized to the whole collection and filled by index, so every entry
            ' skipped below leaves a Nothing slot. Sorting and searching still work with those
            ' slots, because the default comparer orders Nothing before any string and never
            ' reports it equal to one.
            Dim strCheckUserName() As String = New String(objUserCollection.Count - 1) {}
            Dim strCheckIcCard() As String = New String(objUserCollection.Count - 1) {}
            Dim i As Integer
            Dim j As Integer
            For i = 0 To objUserCollection.Count - 1

                ' Only live local users other than the one being validated are collected. Deleted
                ' entries, the entry at intListIndex, entries with no user name and entries
                ' carrying a server name are all left out. An index outside the collection, such
                ' as -1, makes every qualifying entry count as another user.
                If Not objUserCollection(i).IsDeleted() AndAlso _
                    intListIndex <> i AndAlso _
                    objUserCollection(i).AuthUserSetting.UserName <> "" AndAlso _
                    objUserCollection(i).AuthUserSetting.ServerName.Equals("") Then
                    strCheckUserName(i) = objUserCollection(i).AuthUserSetting.UserName
                    ' IC card IDs are stored upper-cased, and the later search also upper-cases,
                    ' so IDs that differ only in letter case are treated as the same card.
                    strCheckIcCard(i) = objUserCollection(i).UserAuthData.AuthData.ToUpper()
                Else
                    '削除された場合を含む　この処理はユーザー名は重複エラーの時特定のユーザーを探すため
                    '処理中のユーザー名とIcカードの中身は独自でなければいけないというエラーはありえないので
                    '中身を格納しない。
                End If
            Next

            ' ユーザー名をソートする。
            Array.Sort(strCheckUserName)

            'ユーザー名重複チェック
            If objUserInfo.AuthUserSetting.ServerName.Equals("") Then
                ' BinarySearch depends on the Array.Sort just above and gives a non-negative index
                ' only on an exact match, so a name shared with any collected user fails. A user
                ' with a server name skips this check, just as such users were kept out of the
                ' array.
                i = Array.BinarySearch(strCheckUserName, objUserInfo.AuthUserSetting.UserName)
                If i > -1 Then
                    ' A name clash is marked OnErrorDuplicate rather than OnError, which gives
                    ' callers a separate flag for duplicates and for other failures.
                    objUserInfo.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    strErrorResource = "ValidateError_UserNameDuplicated"
                    'ユーザー名は重複のエラー
                    'エラーを通知する
                    Return False
                End If
            End If

            'ICカード重複チェック
            With objUserInfo
                ' The IC card checks run only on card authentication devices and only when the
                ' user has a card ID, so an empty ID passes. Unlike the earlier failures, these
                ' set the Validater error item and resource key but leave EditFlag as it was.
                If objDeviceInfo.DeviceAuthMethod = "CardAuth" AndAlso .UserAuthData.AuthData.Length > 0 Then
                    ' The card type decides the exact ID length that is required. For example, an
                    ' IsHid card with a 30 character ID fails here with ValidateError_Format,
                    ' while one with 32 characters goes on to the hex check below.
                    If .UserAuthData.IsHid Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ' Both IsFcfCampus and IsFcfGeneral cards require exactly 544 characters.
                    ElseIf .UserAuthData.IsFcfCampus OrElse .UserAuthData.IsFcfGeneral() Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ' IsSsfc cards share the 544 character length of the Fcf types.
                    ElseIf .UserAuthData.IsSsfc Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ' IsLegicPid, IsMifarePid, IsHidiClass, IsFelicaPrivate and IsAndroid cards
                    ' each require 32 characters, the same as IsHid.
                    ElseIf .UserAuthData.IsLegicPid Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .UserAuthData.IsMifarePid Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                        'Java Start=5
                    ElseIf .UserAuthData.IsHidiClass Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .UserAuthData.IsFelicaPrivate Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ' Because the outer test already requires a non-empty ID, the IsMultiple type
                    ' accepts any length here and is bounded only by the hex check below.
                    ElseIf .UserAuthData.IsMultiple Then ' ICカード汎用
                        If (objUserInfo.UserAuthData.AuthData.Length = 0) Then
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .UserAuthData.IsAndroid Then 'サボタージュ対応 モバイルSP用Android
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If

                    ' Among the extra card types only ExtraCardType_117 is constrained, to at most
                    ' 256 characters; any other extra type passes this block at any length.
                    ElseIf .UserAuthData.IsExtraCardType Then
                        If .UserAuthData.CardType = "ExtraCardType_117" Then
                            If (objUserInfo.UserAuthData.AuthData.Length > 256) Then
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        End If
                    ElseIf (.UserAuthData.CardType = "Felica") Then
                        ' This CardType string test needs 48 characters. It comes after the
                        ' IsFelicaPrivate branch, so a card matching that flag is judged there and
                        ' never here.
                        If (objUserInfo.UserAuthData.AuthData.Length <> 48) Then
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                        'Java end=5
                    ElseIf .UserAuthData.AuthData.Length <> 8 Then
                        ' Any card type not matched above falls back to requiring exactly 8
                        ' characters.
                        Define.Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                        strErrorResource = "ValidateError_Format"
                        Return False
                    End If

                    ' ICカード汎用以外
                    If .UserAuthData.CardType <> "ExtraCardType_117" Then
                        ' Except for ExtraCardType_117, the ID must be hex text: an even length,
                        ' with each two-character pair parsable as a hex byte. For example, 0A1F
                        ' passes as two pairs, 0A1 fails on its odd length and 0G fails the parse,
                        ' both with ValidateError_HexFormat.
                        If objUserInfo.UserAuthData.AuthData.Length > 0 Then
                            If (objUserInfo.UserAuthData.AuthData.Length Mod 2) <> 0 Then
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_HexFormat"
                                Return False
                            End If
                            Dim strHex As String = objUserInfo.UserAuthData.AuthData
                            Dim bt As Byte
                            Dim l As Integer
                            ' The loop walks the ID pair by pair. The parsed byte in bt is not
                            ' used afterwards; only whether each pair parses matters.
                            For l = 0 To strHex.Length \ 2 - 1
                                If Not Byte.TryParse(strHex.Substring(l * 2, 1) + strHex.Substring(l * 2 + 1, 1), Globalization.NumberStyles.AllowHexSpecifier, Nothing, bt) Then
                                    Define.Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                                    strErrorResource = "ValidateError_HexFormat"
                                    Return False
                                End If
                            Next
                        End If
                    End If
                    ' 入力されたICカードIDは編集中のユーザー以外のユーザーと重複してはいけない。
                    ' 重複している場合はエラーを返す
                    Array.Sort(strCheckIcCard)
                    ' The upper-cased ID is searched among the other users' sorted upper-cased
                    ' IDs, so 0a1f clashes with another user's 0A1F. Card type is not compared
                    ' here, unlike IsDuplicate_IcCard, so equal IDs still clash when their card
                    ' types differ.
                    j = Array.BinarySearch(strCheckIcCard, objUserInfo.UserAuthData.AuthData.ToUpper)
                    If j > -1 Then
                        Define.Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                        strErrorResource = "Message_IcCard_Repeat_Error"
                        Return False
                    End If
                End If
            End With

            ' Reaching here means every check that applied has passed. Validator does not set
            ' EditFlag on success, so choosing the new flag is left to the caller, as the second
            ' AllValidator does.
            Return True
        End Function

        ''' <summary>
        ''' トラック設定が可能かをチェックする。
        ''' </summary>
        ''' <param name="objDeviceInfo">
        ''' 装置情報
        ''' </param>
        ''' <returns>
        ''' True:設定可 False:設定不可
        ''' </returns>
        Public Shared Function IsVisibleTrackSetting(ByVal objDeviceInfo As DataObjectV62.CDevice) As Boolean

            ' The track tab shows only when tracking with authentication is on and the device data
            ' actually holds a track collection. A Nothing collection hides the tab even while the
            ' setting is on.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.IsTrackWithAuthentication Then
                'トラック設定がOFFの場合、全てのトラックの内容はNULLのはず。
                ' 通常はOFFの場合、トラック情報は削除されるため、データとして無い。
                ' ただし、一時的に装置から取得する場合にデータを持っている場合があるため。（古い仕様の※２ ##Track01##と言った仕様を基かの設計記載）
                If objDeviceInfo.DeviceData.Authentication.TrackCollection Is Nothing Then
                    'トラックタブは表示しない
                    Return False
                Else
                    'トラックタブは表示する
                    Return True
                End If
            Else
                ' With tracking off the tab stays hidden whatever track data is present.
                Return False
            End If
        End Function

        ''' <summary>
        ''' すべてのユーザー情報をチェックする。
        ''' </summary>
        ''' <param name="objUserCollection">
        ''' チェックするユーザー情報
        ''' </param>
        ''' <param name="objSecurity">
        ''' セキュリティ情報
        ''' </param>
        ''' <param name="objAuthSetting">
        ''' 認証設定
        ''' </param>
        ''' <param name="objTrackCollection">
        ''' トラック情報
        ''' </param>
        ''' <param name="blnDoTrackSetting">
        ''' トラック設定ON/OFF状態　
        ''' </param>
        ''' <param name="objDeviceInfo">
        ''' 装置情報 　今回の規定にはない!!!  JAVAより後における変更
        ''' </param>
        ''' <remarks></remarks>
        Public Overloads Shared Sub ImportDataValidator(ByVal objUserCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection, _
                                                        ByVal objSecurity As DataObjectV62.Device.AdminSetting.Permanent.CSecurity, _
                                                        ByVal objAuthSetting As DataObjectV62.Device.UserAuth.CAuthSetting, _
                                                        ByVal objTrackCollection As DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
                                                        ByVal blnDoTrackSetting As Boolean, _
                                                        ByVal objDeviceInfo As DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting, _
                                                        ByVal IsMonochrome As Boolean)
            Dim strErrorResource As String = ""
            ' strErrorResource is passed to every call and overwritten each time, so after the
            ' loop it holds at most the key from the last Validator call. The result for each user
            ' is read from that entry's EditFlag instead.
            Dim intListIndex As Integer = 0

            ' Only users flagged Appended are limit-reset and validated. intListIndex still counts
            ' every entry, so it stays equal to the user's position in the collection and
            ' Validator skips the right user.
            For Each objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo In objUserCollection
                ' Entries with any flag other than Appended are neither normalised nor validated
                ' and stay exactly as they were.
                Select Case objUserInfo.EditFlag
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                        If Not objUserInfo Is Nothing Then
                            With objUserInfo
                                ' Limits are normalised before validation, so every disabled limit
                                ' reads 0 and, on a monochrome device, both colour-dependent
                                ' limits are off.
                                InitLimitValue(.AuthUserSetting, IsMonochrome)
                            End With
                        End If
                        ' The return value is discarded. A failing user shows up only through the
                        ' error flag Validator wrote, or through the Validater error item when an
                        ' IC card check failed.
                        Validator(objUserInfo, objSecurity, objAuthSetting, intListIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)
                End Select
                intListIndex += 1
            Next
        End Sub

        ''' <summary>
        ''' すべてのユーザー情報をチェックする。
        ''' </summary>
        ''' <param name="objUserCollection">
        ''' チェックするユーザー情報
        ''' </param>
        ''' <param name="objSecurity">
        ''' セキュリティ情報
        ''' </param>
        ''' <param name="objAuthSetting">
        ''' 認証設定 ' 通常は管理ユーザータブ
        ''' </param>
        ''' <param name="objTrackCollection">
        ''' 'トラック情報
        ''' </param>
        ''' <param name="blnDoTrackSetting">
        ''' トラック設定ON/OFF状態　
        ''' </param>
        ''' <remarks></remarks>
        Public Overloads Shared Sub AllValidator(ByVal objUserCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection, _
                                                 ByVal objSecurity As DataObjectV62.Device.AdminSetting.Permanent.CSecurity, _
                                                 ByVal objAuthSetting As DataObjectV62.Device.UserAuth.CAuthSetting, _
                                                 ByVal objTrackCollection As DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
                                                 ByVal blnDoTrackSetting As Boolean, _
                                                 ByVal objDeviceInfo As DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting, _
                                                 ByVal IsMonochrome As Boolean)
            ' Unlike the other two loops, this one normalises and validates every entry whatever
            ' its EditFlag, deleted ones included, and never sets a new flag after a pass.
            Dim strErrorResource As String = ""
            Dim intListIndex As Integer = 0

            For Each objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo In objUserCollection
                If Not objUserInfo Is Nothing Then
                    With objUserInfo
                        InitLimitValue(.AuthUserSetting, IsMonochrome)
                    End With
                End If
                ' intListIndex advances once per entry, so it always equals the current position
                ' and Validator leaves exactly this entry out of the duplicate arrays.
                Validator(objUserInfo, objSecurity, objAuthSetting, intListIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)
                intListIndex += 1
            Next
        End Sub

        ''' <summary>
        ''' すべてのユーザー情報をチェックする。
        ''' </summary>
        ''' <param name="objAuthSetting">
        ''' 認証設定
        ''' </param>
        ''' <param name="objSecurity">
        ''' セキュリティ情報
        ''' </param>
        ''' <param name="objTrackCollection">
        ''' トラック情報
        ''' </param>
        ''' <param name="blnDoTrackSetting">
        ''' トラック設定ON/OFF状態
        ''' </param>
        ''' <param name="objUserCollection">
        ''' チェックするユーザー情報
        ''' </param>
        ''' <param name="objOriginalUserCollection">
        ''' オリジナルのユーザー情報
        ''' </param>
        ''' <param name="objDeviceInfo">
        ''' 装置情報
        ''' </param>
        ''' <remarks></remarks>
        Public Overloads Shared Sub AllValidator(ByVal objAuthSetting As DataObjectV62.Device.UserAuth.CAuthSetting, _
                                                 ByVal objSecurity As DataObjectV62.Device.AdminSetting.Permanent.CSecurity, _
                                                 ByVal objTrackCollection As DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
                                                 ByVal blnDoTrackSetting As Boolean, _
                                                 ByVal objUserCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection, _
                                                 ByVal objOriginalUserCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection, _
                                                 ByVal objDeviceInfo As DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting, _
                                                 ByVal IsMonochrome As Boolean)
            Dim strErrorResource As String = ""
            Dim intListIndex As Integer = 0

            With objUserCollection
                ' Looping by index instead of For Each gives the position needed both for
                ' Validator's self-exclusion and for the comparison with the same index in
                ' objOriginalUserCollection.
                For intListIndex = 0 To .Count - 1
                    If Not .Item(intListIndex) Is Nothing Then
                        With .Item(intListIndex)
                            ' Each non-Nothing entry is normalised before the deleted check, so
                            ' deleted entries also get their limits reset even though they are not
                            ' validated.
                            InitLimitValue(.AuthUserSetting, IsMonochrome)
                        End With
                    End If
                    ' Users flagged Deleted are neither validated nor re-flagged. A user that fails
                    ' keeps the error flag that Validator set.
                    If objUserCollection(intListIndex).EditFlag <> DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        ' Only a user that passes gets a fresh flag. One that fails keeps the
                        ' OnError or OnErrorDuplicate flag Validator wrote, or its previous flag
                        ' when only an IC card check failed.
                        If Validator(.Item(intListIndex), objSecurity, objAuthSetting, intListIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo) Then
                            ' The new flag depends on position: entries beyond the original
                            ' collection's length are treated as new. For example, with 5 original
                            ' users and 7 now, indexes 5 and 6 become Appended. This assumes existing
                            ' users keep the same index in both collections.
                            If (intListIndex > objOriginalUserCollection.Count - 1) Then
                                objUserCollection(intListIndex).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                            ElseIf objUserCollection(intListIndex).Equals(objOriginalUserCollection(intListIndex)) Then
                                ' When Equals reports the entry equal to the original at the same
                                ' index it becomes Registered, and any other passing entry within
                                ' the original length becomes Modified.
                                objUserCollection(intListIndex).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                            Else
                                objUserCollection(intListIndex).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                            End If
                        End If
                    End If
                Next
            End With
        End Sub

        ''' <summary>
        ''' ユーザー名重複チェック（追加・編集用）
        ''' </summary>
        ''' <param name="objUserInfo">対象ユーザー</param>
        ''' <param name="intListIndex">編集モード番号</param>
        ''' <param name="objUserDataCollection">ユーザ情報</param>
        ''' <param name="objAuthSetting">認証設定</param>
        ''' <returns>True:重複エラー False:重複なし</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function IsDuplicate(ByVal objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo,
                                                     ByVal intListIndex As Integer,
                                                     ByVal objUserDataCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection,
                                                     ByVal objAuthSetting As DataObjectV62.Device.UserAuth.CAuthSetting) As Boolean
            ' Under server authentication no name is reported as a duplicate, so this check always
            ' passes.
            If (objAuthSetting.AuthMode.AuthType = "Server") Then
                Return False
            End If

            Dim blnResult As Boolean = False
            Dim i As Integer
            With objUserDataCollection
                For i = 0 To .Count - 1
                    With .Item(i)
                        ' A match needs another position, a non-deleted entry, and a non-empty
                        ' name equal to the incoming one, so an empty incoming name never matches.
                        ' GetPasteEnableData passes -1, which compares against every entry of the
                        ' target collection.
                        If i <> intListIndex AndAlso _
                            Not .IsDeleted AndAlso _
                            .AuthUserSetting.UserName <> "" AndAlso _
                            .AuthUserSetting.UserName = objUserInfo.AuthUserSetting.UserName Then
                            ' The loop stops at the first match. True here means duplicate, the
                            ' opposite sense of Validator's return value.
                            blnResult = True
                            Exit For
                        End If
                    End With
                Next
            End With
            Return blnResult
        End Function

        ''' <summary>
        ''' データ数を計算する。
        ''' </summary>
        ''' <param name="objAuthentication">
        ''' 対象認証機能情報
        ''' </param>
        ''' <param name="intMaxCount"></param>
        ''' <param name="intEntryCount"></param>
        ''' <param name="intEmptyCount"></param>
        ''' <param name="intErrorCount"></param>
        ''' <remarks></remarks>
        Public Shared Sub DataCount(ByVal objAuthentication As DataObjectV62.Device.CAuthentication, _
                                    ByRef intMaxCount As Integer, _
                                    ByRef intEntryCount As Integer, _
                                    ByRef intEmptyCount As Integer, _
                                    ByRef intErrorCount As Integer)
            '登録可能数の算出
            intMaxCount = GetMaxCount(objAuthentication)

            '装置とｻｰﾊﾞを連携するか否かでの条件の違いを吸収
            If objAuthentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                With objAuthentication.AuthSetting
                    ' For device-and-external-server authentication the maximum is replaced by the
                    ' count the server assigned, whatever GetMaxCount returned.
                    intMaxCount = .AuthMode.AssignedAuthUser '装置の場合ｻｰﾊﾞが割り当てた数を表示する
                End With
            End If

            ' All three counters are reset here, so whatever values the caller passed in are
            ' ignored; intMaxCount was already set above.
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            ' Empty is derived as maximum minus entries minus errors. With a maximum of 100, 40
            ' entries and 3 errors the result is 57. Nothing clamps it, so more users than the
            ' maximum gives a negative count.
            With objAuthentication
                '登録済み数とエラー数の計算
                For Each objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo In .UserCollection
                    With objUserInfo
                        ' 登録済み数の計算
                        If .IsEntry Then
                            ' IsEntry and IsError are counted independently, so a user that is
                            ' both is added to each total and reduces the empty count twice.
                            intEntryCount += 1
                        End If
                        ' エラー数の計算
                        If .IsError Then
                            intErrorCount += 1
                        End If
                    End With
                Next

                '空き数の計算
                intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
            End With
        End Sub

        ''' <summary>
        ''' OKデータ数を計算する。
        ''' </summary>
        ''' <param name="objAuthentication">
        ''' 対象認証機能情報
        ''' </param>
        ''' <param name="intOKCount"></param>
        ''' <remarks></remarks>
        Public Shared Sub OKDataCount(ByVal objAuthentication As DataObjectV62.Device.CAuthentication, _
                                      ByRef intOKCount As Integer)
            ' intOKCount is only incremented and never reset, so the caller must pass 0 to get a
            ' plain count. A user counts only when it is an entry, is not in error and is not
            ' deleted.
            With objAuthentication
                'OKデータ数の計算
                For Each objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo In .UserCollection
                    With objUserInfo
                        ' OKデータ数の計算
                        If .IsEntry And Not .IsError And Not .IsDeleted Then
                            intOKCount += 1
                        End If
                    End With
                Next
            End With
        End Sub

        ''' <summary>
        ''' ユーザー　登録可能数を算出する。
        ''' </summary>
        ''' <param name="objAuthentication">
        ''' 対象認証機能情報
        ''' </param>
        ''' <returns>
        ''' ユーザー登録可能数
        ''' </returns>
        Public Shared Function GetMaxCount(ByVal objAuthentication As DataObjectV62.Device.CAuthentication) As Integer

            Dim intMaxCount As Integer = 0

            With objAuthentication.AuthSetting
                ' Without authentication the maximum is 0 whatever the track mode, so the first
                ' two branches give the same result. With authentication but no tracking the
                ' device capability MaxEntry is used; with both on, the server-assigned
                ' AssignedAuthUser is used.
                If .AuthMode.AuthType = "None" AndAlso .TrackMode.TrackType = "None" Then
                    ' 認証・トラックなし設定時
                    intMaxCount = 0
                ElseIf .AuthMode.AuthType = "None" Then
                    intMaxCount = 0
                ElseIf .TrackMode.TrackType = "None" Then
                    'ユーザー数を表示する
                    intMaxCount = objAuthentication.AuthCapability.MaxEntry
                Else
                    intMaxCount = .AuthMode.AssignedAuthUser
                End If
            End With

            Return intMaxCount
        End Function

        ''' <summary>
        ''' 本Pluginの機能でUserCollectionを変更したかをかえす。
        ''' </summary>
        ''' <param name="objUserCollection">
        ''' 対象ユーザーコレクション
        ''' </param>
        ''' <returns>
        ''' True:編集あり False:編集なし
        ''' </returns>
        Public Overloads Shared Function IsEdited(ByVal objUserCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection) As Boolean
            ' Both this and IsError only pass through the collection's own property and add no
            ' logic of their own.
            Return objUserCollection.IsEdited
        End Function


        ''' <summary>
        ''' エラー発生中ならTrueを返す　（CollectionクラスのISmodifiedと同様）
        ''' </summary>
        ''' <param name="objUserCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function IsError(ByVal objUserCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection) As Boolean
            Return objUserCollection.IsError
        End Function

        ''' <summary>
        ''' Import時のオリジナルユーザーを作成する。
        ''' </summary>
        ''' <param name="objFromData">
        ''' インポート基となるユーザーコレクション
        ''' </param>
        ''' <param name="objToData">
        ''' インポート結果を返すユーザーコレクション
        ''' </param>
        ''' <param name="blnDoEnableInit"></param>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function AuthUser(ByVal objFromData As DataObjectV62.Device.UserAuth.CUserInfoCollection, _
                                    ByVal objToData As DataObjectV62.Device.UserAuth.CUserInfoCollection, _
                                    ByVal blnDoEnableInit As Boolean, _
                                    ByVal objDeviceInfo As DataObjectV62.CDevice) As Integer

            Dim intCount As Integer = 0
            Dim i As Integer = 0

            ' Each source user is reset and then handed to objToData.Add, so the returned count
            ' always equals objFromData.Count.
            For i = 0 To objFromData.Count - 1
                ' Every imported user starts flagged Appended, whatever flag it carried before.
                objFromData(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended '編集区分の初期化
                ' InitReferGroupList fills only a missing or empty refer group list, so imported
                ' users that already carry groups keep them.
                InitReferGroupList(objFromData(i))

                ' With blnDoEnableInit, output permissions and the six function permissions below
                ' are switched on and counters stay as imported. Without it, permissions stay as
                ' imported and every counter in the five counter lists is set to 0.
                If blnDoEnableInit Then
                    '出力権限有効及び制限無効は読み込んだユーザーは基本すべて有効のため
                    With objFromData(i).AuthUserSetting
                        .BwPrint.IsPrint = True
                        .ColorPrint.IsPrint = True
                        .ColorSend.IsSend = True

                        With .FunctionLimit
                            .IsEnableBox = True
                            .IsEnableCopy = True
                            .IsEnableFaxSend = True
                            .IsEnablePrint = True
                            .IsEnablePrintSend = True
                            .IsEnableScan = True
                        End With
                    End With
                Else
                    '出力権限有効以外はインポートされたので、
                    '初期化の場合は、カウントを０クリアする（仕様書是）
                    With objFromData(i).AuthCounter
                        Dim objTypeCounter As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
                        For Each objTypeCounter In .CopyCounterList
                            ' Counts are held as strings, so zero is written as the text 0.
                            objTypeCounter.Count = "0"
                        Next
                        For Each objTypeCounter In .PrintCounterList
                            objTypeCounter.Count = "0"
                        Next
                        For Each objTypeCounter In .ScanFaxCounterList
                            objTypeCounter.Count = "0"
                        Next
                        For Each objTypeCounter In .TotalCounterList
                            objTypeCounter.Count = "0"
                        Next
                        For Each objTypeCounter In .TotalSizeCounterList
                            objTypeCounter.Count = "0"
                        Next
                    End With
                End If

                With objFromData(i).AuthUserSetting
                    ' The track ID is cleared in both branches. A track name survives only when
                    ' the device shows tracks and has a track with exactly that name; otherwise it
                    ' becomes an empty string.
                    If IsVisibleTrackSetting(objDeviceInfo) Then
                        .TrackID = ""
                        .TrackName = GetTrackName(.TrackName, objDeviceInfo.DeviceData.Authentication.TrackCollection)
                    Else
                        .TrackID = ""
                        .TrackName = ""
                    End If
                End With


                With objFromData(i)
                    'CSVインポート時に生体情報は削除
                    With .AuthUserSetting
                        .BiometricAuthData = "" '生体情報を空にする
                    End With

                    'CSV->インポート再度エクスポートの中でカードタイプ、カードデータが選択されたものによって
                    'エクスポートの仕様が異なったため以外にも修正を行う。
                    With .UserAuthData
                        ' A missing card ID becomes an empty string with size 0, so Validator's
                        ' later Length and ToUpper calls on this user do not meet Nothing.
                        If .AuthData Is Nothing Then
                            .AuthData = ""
                            .AuthDataSize = "0"
                        End If
                    End With
                End With

                ' objFromData(i) is changed in place before it is passed to objToData.Add, so the
                ' source collection's entries carry the same edits.
                objToData.Add(objFromData(i))
                intCount += 1
            Next

            Return intCount
        End Function

        ''' <summary>
        ''' 認証機能の残り登録可能数を算出する。
        ''' </summary>
        ''' <param name="objAuthentication">
        ''' 対象認証機能情報
        ''' </param>
        ''' <returns>
        ''' ユーザー登録可能数
        ''' </returns>
        Public Shared Function GetEmptyCount(ByVal objAuthentication As DataObjectV62.Device.CAuthentication) As Integer

            Dim intEmptyCount As Integer
            Dim intEntryCount As Integer
            Dim intMaxCount As Integer
            Dim intErrorCount As Integer

            ' Runs the full DataCount and returns only the empty count; the other three outputs
            ' are dropped.
            DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)
            Return intEmptyCount
        End Function

        ''' <summary>
        ''' リストビューの各列の定義を行う。
        ''' </summary>
        ''' <param name="IsMonochrom"></param>
        ''' <returns>列情報のコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateListColumns(ByVal IsMonochrom As Boolean) As MainControl.CListView.CListColumnCollection
            ' Columns are added in constant order, with the status column first and mostly fixed
            ' pixel widths. With IsMonochrom the two colour-dependent limit columns are left out,
            ' so from the box number column onwards each column's position is two less than its
            ' sub-item constant.
            Dim columns As New MainControl.CListView.CListColumnCollection
            With columns
                .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, _
                                                        CResource.GetResource("ListColumn_Status", "", ""), _
                                                        65, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, _
                                                        CResource.GetResource("ListColumn_UserName", "", ""), _
                                                        100, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ADDRESS, _
                                                        CResource.GetResource("ListColumn_UserAddress", "", ""), _
                                                        90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_PRINT_ENABLED, _
                                                        CResource.GetResource("ListColumn_FunctionLimit", "", ""), _
                                                        -2, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_COPY, _
                                                        CResource.GetResource("EnableCopy", "", ""), _
                                                        90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_SCAN, _
                                                        CResource.GetResource("EnableScan", "", ""), _
                                                        90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_FAX, _
                                                        CResource.GetResource("EnableFaxSend", "", ""), _
                                                        90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_BOX, _
                                                        CResource.GetResource("EnableBox", "", ""), _
                                                        90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT, _
                                                        CResource.GetResource("EnablePrint", "", ""), _
                                                        90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT_SEND, _
                                                        CResource.GetResource("EnablePrintSend", "", ""), _
                                                        90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_TOTAL_LIMIT, _
                                                        CResource.GetResource("ListColumn_TotalLimit", "", ""), _
                                                        90, HorizontalAlignment.Left, True))

                ' Both limit columns depend on IsMonochrom, matching InitLimitValue, which turns
                ' those two limits off when its monochrome flag is set.
                If Not IsMonochrom Then
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_COLOR_LIMIT_MANAGE, _
                                                            CResource.GetResource("ListColumn_ColorLimit", "", ""), _
                                                            90, HorizontalAlignment.Left, True))
                    .Add(New MainControl.CListView.CListColumn(SUBITEM_BW_LIMIT_MANAGE, _
                                                            CResource.GetResource("ListColumn_BwLimit", "", ""), _
                                                            90, HorizontalAlignment.Left, True))
                End If
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_OWNERNUMBER, _
                                                        CResource.GetResource("ListColumn_BoxNumber", "", ""), _
                                                        90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_LIMIT_MANAGE, _
                                                        CResource.GetResource("ListColumn_BoxLimit", "", ""), _
                                                        90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_SCANTOUSB_LIMIT_MANAGE, _
                                                        CResource.GetResource("ListColumn_ScanToUSBSend", "", ""), _
                                                        90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ADDRESSMANUALINPUT_MANAGE, _
                                                        CResource.GetResource("EnableAddressManualInput", "", ""), _
                                                        90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLE_AUTHDEVICE, _
                                                        CResource.GetResource("ListColumn_EnableAuthDevice", "", ""), _
                                                        250, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_MOBILE_PRINT, _
                                                        CResource.GetResource("ListColumn_MobilePrint", "", ""), _
                                                        90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLE_WEBBROWSER, _
                                                        CResource.GetResource("ListColumn_EnableWebBrowser", "", ""), _
                                                        90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLE_FILEUPLOAD, _
                                                        CResource.GetResource("ListColumn_EnableFileUpload", "", ""), _
                                                        90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLE_FILEDOWNLOAD, _
                                                        CResource.GetResource("ListColumn_EnableFileDownload", "", ""), _
                                                        90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLE_USBTOBOX, _
                                                        CResource.GetResource("EnableUSBtoBox", "", ""), _
                                                        90, HorizontalAlignment.Center, False))

                .Add(New MainControl.CListView.CListColumn(SUBITEM_ACCOUNT_STOP, _
                                                        CResource.GetResource("AccountStop", "", ""), _
                                                        90, HorizontalAlignment.Center, False))
            End With


            Return columns
        End Function

        ''' <summary>
        ''' 指定されたリストビューの列設定を更新する。
        ''' </summary>
        ''' <param name="objListColumnCollection">関連付ける列情報のコレクション</param>
        ''' <param name="lstView">更新対象のListView</param>
        ''' <remarks></remarks>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)
            ' ListView.Clear removes every item as well as every column, so the list contents must
            ' be filled again after the columns are rebuilt. Each CListColumn then adds itself to
            ' the view's column collection in collection order.
            With lstView
                Dim columns As ListView.ColumnHeaderCollection

                '列を初期化する.
                .Clear()

                For Each listcolumn As MainControl.CListView.CListColumn In objListColumnCollection
                    columns = .Columns
                    listcolumn.AddColumn(columns)
                Next
            End With
        End Sub

        ''' <summary>
        ''' ユーザー情報が、セキュリティが高い設定の場合の制限に適合しているかをチェックする。
        ''' </summary>
        ''' <param name="objUserInfo">
        ''' チェックするユーザー情報
        ''' </param>
        ''' <param name="objSecurity">
        ''' セキュリティ設定
        ''' </param>
        ''' <returns>
        ''' True:制限範囲内 False:制限範囲外
        ''' </returns>
        Public Shared Function SecurityValidator(ByVal objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo, ByVal objSecurity As DataObjectV62.Device.AdminSetting.Permanent.CSecurity) As Boolean

            ' The password rules apply only when the security level is high or password agreement
            ' is on; otherwise any password passes, even an empty one.
            If objSecurity.IsSerurityLevelHigh OrElse objSecurity.IsPasswordAgreement Then
                Dim strPassword As String = objUserInfo.AuthUserSetting.Password
                ' パスワード長チェック
                If Not PasswordAgreementOk(strPassword, objSecurity.MinPasswordLength) Then
                    Return False
                End If
            End If
            Return True
        End Function
        ''' <summary>
        ''' Returns True only for a non-empty password that is at least the given minimum length and
        ''' is not a single character repeated. The minimum arrives as text and is parsed here.
        ''' </summary>
        Public Shared Function PasswordAgreementOk(ByVal _Password As String, ByVal sMinPasswordLength As String) As Boolean

            '最低文字数チェック
            Dim iMinPasswordLength As Integer
            ' If the minimum length text does not parse, TryParse leaves 0, so only the
            ' empty-password and same-character rules remain.
            Integer.TryParse(sMinPasswordLength, iMinPasswordLength)

            If _Password Is Nothing Then
                Return False
            End If
            ' An empty password fails even when the minimum is 0. With a minimum of 8, abc fails
            ' on length, aaaaaaaa fails because every character is the same, and abcdefgh passes.
            If _Password.Length < iMinPasswordLength OrElse _Password.Length = 0 Then
                Return False
            End If

            '全て同一文字チェック
            Dim strTest As Char
            ' Comparing with a string made by repeating the first character for the password's
            ' full length also rejects every one-character password, since one character is always
            ' uniform.
            strTest = _Password.Chars(0)
            If _Password.Equals(New String(strTest, _Password.Length)) Then
                Return False
            End If

            Return True
        End Function


        ''' <summary>
        ''' ペースト可能なユーザーのみを返却する。
        ''' </summary>
        ''' <param name="objClipDeviceManagementInfo">
        ''' ペースト対象のクリップボードにある装置管理情報
        ''' </param>
        ''' <param name="objClipUserCollection">
        ''' ペースト対象のクリップボードにある装置情報
        ''' </param>
        ''' <param name="objMyDeviceInfo">
        ''' 装置情報
        ''' </param>
        ''' <returns>
        ''' ペースト可能なユーザ一覧
        ''' </returns>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                  ByVal objClipUserCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection, _
                                                  ByVal objMyDeviceInfo As DataObjectV62.CDevice, _
                                                  ByVal objMyDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
                                                 ) As DataObjectV62.Device.UserAuth.CUserInfoCollection

            Dim objUserCollection As New DataObjectV62.Device.UserAuth.CUserInfoCollection

            For Each objClipUserInfo As DataObjectV62.Device.UserAuth.CUserInfo In objClipUserCollection
                ' ユーザーのペースト可能チェック
                With objClipUserInfo
                    ' 重複チェック
                    If Not IsDuplicate(objClipUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting) Then
                        ' ユーザー名のみ重複チェック　で　@ICカード重複チェック

                        ' コピー元認証機能のユーザー一覧にICカード[のカード種類](IcCard_ID_Input_Error_Variable) と 名前(ユーザー名)が存在した場合

                        If Not IsDuplicate_IcCard(objClipUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting) Then

                            ' 連携オリジナルのデータをコピー
                            Dim objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo = PasteItem(objClipUserInfo)

                            ' PasteItem builds a new object carrying only selected parts of the
                            ' clipboard user, so counters other than the authentication number and
                            ' user type are not taken from the clipboard.
                            If objUserInfo IsNot Nothing Then
                                ' 認証の設定が、サーバー連携認証の場合、復元する項目を「認証番号」、「ユーザータイプ」とする
                                ' それ以外を削除する。
                                If objMyDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                                    ' When the target uses server authentication, the pasted
                                    ' password is blanked.
                                    objUserInfo.AuthUserSetting.Password = ""

                                End If

                                ' トラック情報チェック
                                If IsVisibleTrackSetting(objMyDeviceInfo) Then
                                    ' The track name is kept only if the target shows tracks and
                                    ' has a track with exactly that name; otherwise it becomes
                                    ' empty.
                                    objUserInfo.AuthUserSetting.TrackName = GetTrackName(objUserInfo.AuthUserSetting.TrackName, objMyDeviceInfo.DeviceData.Authentication.TrackCollection)

                                Else
                                    objUserInfo.AuthUserSetting.TrackName = ""

                                End If

                                ' 認証機能の設定が異なる場合は、復元する項目を「認証番号」、「ユーザー種別」とする
                                ' それ以外を削除する。　

                                With objMyDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting

                                    '認証方式が異なる
                                    If .DeviceAuthMethod = "CardAuth" Then
                                        ' Card data is kept only when the target uses card
                                        ' authentication, the clipboard user also came from card
                                        ' authentication, and its card type equals one of the
                                        ' target's two configured card types. In every other case
                                        ' all five card fields are reset to empty, with size 0.
                                        If objClipUserInfo.UserAuthData.DeviceAuthMethod <> "CardAuth" Then
                                            objUserInfo.UserAuthData.AuthData = ""
                                            objUserInfo.UserAuthData.AuthData2 = ""
                                            objUserInfo.UserAuthData.CardType = ""
                                            objUserInfo.UserAuthData.AuthDataSize = "0"
                                            objUserInfo.UserAuthData.DeviceAuthMethod = ""
                                        Else
                                            'Javaの場合
                                            '特殊条件を追加　認証方式の種別が 設定してある2つのどれとも異なる場合
                                            If .CardAuthSetting.CardType <> objClipUserInfo.UserAuthData.CardType AndAlso _
                                                .CardAuthSetting.CardType2 <> objClipUserInfo.UserAuthData.CardType Then

                                                objUserInfo.UserAuthData.AuthData = ""
                                                objUserInfo.UserAuthData.AuthData2 = ""
                                                objUserInfo.UserAuthData.CardType = ""
                                                objUserInfo.UserAuthData.AuthDataSize = "0"
                                                objUserInfo.UserAuthData.DeviceAuthMethod = ""
                                            End If
                                        End If

                                    Else
                                        objUserInfo.UserAuthData.AuthData = ""
                                        objUserInfo.UserAuthData.AuthData2 = ""
                                        objUserInfo.UserAuthData.CardType = ""
                                        objUserInfo.UserAuthData.AuthDataSize = "0"
                                        objUserInfo.UserAuthData.DeviceAuthMethod = ""

                                    End If



                                End With


                                With objUserInfo
                                    ' Limits are normalised with the target device's monochrome
                                    ' flag, so colour-dependent limits copied from another device
                                    ' are switched off on a monochrome target.
                                    InitLimitValue(.AuthUserSetting, objMyDeviceInfo.IsMonoMachine)
                                End With

                                objUserCollection.Add(objUserInfo)
                            End If
                        End If
                    End If
                End With
            Next

            Return objUserCollection
        End Function

        ''' <summary>
        ''' トラック名称を返す。
        ''' </summary>
        ''' <param name="strClipTrackName">
        ''' クリップボードのトラック名称
        ''' </param>
        ''' <param name="objMyTrackCollection">
        ''' 自分自身のトラック情報
        ''' </param>
        ''' <returns>
        ''' トラック名称（値無しの場合あり）
        ''' </returns>
        Private Shared Function GetTrackName(ByVal strClipTrackName As String, ByVal objMyTrackCollection As DataObjectV62.Device.UserAuth.CTrackInfoCollection) As String
            Dim strResult As String = ""
            With objMyTrackCollection
                ' Returns the clipboard name only when a track with exactly that name exists; any
                ' other name becomes an empty string, so no pasted or imported user points to a
                ' track the device lacks.
                For Each objTrackInfo As DataObjectV62.Device.UserAuth.CTrackInfo In objMyTrackCollection
                    If objTrackInfo.TrackSetting.TrackName = strClipTrackName Then
                        strResult = strClipTrackName
                        Exit For
                    End If
                Next
            End With
            Return strResult
        End Function

        ''' <summary>
        ''' ペースト可能なデータを返す。
        ''' </summary>
        ''' <param name="objClipUserInfo">
        ''' 対象ユーザーオブジェクト
        ''' </param>
        ''' <returns>
        ''' ペーストするユーザー情報
        ''' </returns>
        Private Shared Function PasteItem(ByVal objClipUserInfo As DataObjectV62.Device.UserAuth.CUserInfo) As DataObjectV62.Device.UserAuth.CUserInfo
            ' A new CUserInfo is built that takes copies of the user setting and card data, the
            ' authentication number and user type, the edit flag and the counter clear flag from
            ' the clipboard user, and nothing else.
            Dim objUserInfo As New DataObjectV62.Device.UserAuth.CUserInfo
            With objUserInfo
                .AuthUserSetting = objClipUserInfo.AuthUserSetting.Copy
                .AuthCounter.AuthNo = objClipUserInfo.AuthCounter.AuthNo
                .AuthCounter.UserType = objClipUserInfo.AuthCounter.UserType
                .EditFlag = objClipUserInfo.EditFlag
                .ExecuteCounterClear = objClipUserInfo.ExecuteCounterClear
                .UserAuthData = objClipUserInfo.UserAuthData.Copy
            End With
            Return objUserInfo
        End Function

        ''' <summary>
        ''' リミット値未設定時の初期値設定
        ''' </summary>
        ''' <param name="objAuthUserSetting"></param>
        ''' <remarks></remarks>
        Private Shared Sub InitLimitValue(ByRef objAuthUserSetting As DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting, ByVal IsMonochrome As Boolean)
            With objAuthUserSetting
                ' A limit that is switched off is stored as 0, so a disabled limit never keeps an
                ' old number.
                If Not .TotalPrint.IsLimitOn Then .TotalPrint.Limit = "0"
                ' On a monochrome device the colour and black-and-white limits are forced off and
                ' zeroed even when they were on, while total and box limits ignore the flag. For
                ' example, a colour limit of 500 that is on becomes off with limit 0.
                If Not .ColorPrint.IsLimitOn Then
                    .ColorPrint.Limit = "0"
                ElseIf IsMonochrome Then
                    .ColorPrint.IsLimitOn = False
                    .ColorPrint.Limit = "0"
                End If
                If Not .BwPrint.IsLimitOn Then
                    .BwPrint.Limit = "0"
                ElseIf IsMonochrome Then
                    .BwPrint.IsLimitOn = False
                    .BwPrint.Limit = "0"
                End If
                If Not .BoxNumberLimit.IsLimitOn Then .BoxNumberLimit.Limit = "0"
            End With
        End Sub

        ''' <summary>
        ''' ユーザー情報が空の場合、該当項目にデフォルト値を設定する。<br/>
        ''' 「装置登録画面表示」イベントでのデフォルト値設定を行う。
        ''' </summary>
        ''' <param name="objUserCollection"></param>
        ''' <remarks></remarks>
        Public Shared Sub SettingDefaultCollection(ByVal objUserCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection)

            For Each objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo In objUserCollection
                ' Processing stops at the first Nothing entry, so every entry after it is left
                ' unchanged.
                If objUserInfo Is Nothing Then Exit Sub

                With objUserInfo.AuthUserSetting

                    ' Any limit that is not numeric, including an empty string, becomes 0; numeric
                    ' text is left as it is.
                    If Not IsNumeric(.TotalPrint.Limit) Then .TotalPrint.Limit = "0"
                    If Not IsNumeric(.ColorPrint.Limit) Then .ColorPrint.Limit = "0"
                    If Not IsNumeric(.BwPrint.Limit) Then .BwPrint.Limit = "0"
                    If Not IsNumeric(.BoxNumberLimit.Limit) Then .BoxNumberLimit.Limit = "0"

                End With

            Next objUserInfo
        End Sub

        ''' <summary>
        ''' 下位権限のレベルのコレクションを返す
        ''' </summary>
        ''' <param name="blnMultiEdit">マルチエディットであるか</param>
        ''' <returns>レベルのコレクション</returns>
        Public Shared Function GetReferLevelItemList(ByVal blnMultiEdit As Boolean) As ArrayList
            Dim objItemList As New ArrayList
            With objItemList
                ' For multi-edit a blank item with an empty value comes first. The six levels 0 to
                ' 5 always follow, each value paired with its resource text.
                If blnMultiEdit = True Then
                    .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("", ""))
                End If
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("0", CResource.GetResource("UserReferLevel_0", "", "")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("1", CResource.GetResource("UserReferLevel_1", "", "")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("2", CResource.GetResource("UserReferLevel_2", "", "")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("3", CResource.GetResource("UserReferLevel_3", "", "")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("4", CResource.GetResource("UserReferLevel_4", "", "")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("5", CResource.GetResource("UserReferLevel_5", "", "")))
            End With
            Return objItemList
        End Function

        ''' <summary>
        ''' ユーザーボックス数さしていたユーザーボックス数を返す
        ''' </summary>
        ''' <param name="strUserName">ユーザー名</param>
        ''' <param name="strServerName">サーバー名</param>
        ''' <param name="objUserBoxList">ユーザーボックスリスト</param>
        ''' <param name="blnAuthTypeServer">ServerAuthentication</param>
        ''' <returns>ユーザーボックス数</returns>
        ''' <remarks></remarks>
        Public Shared Function GetUserBoxCount(ByVal strUserName As String, ByVal strServerName As String, ByVal objUserBoxList As DataObjectV62.Device.Box.CUserBoxList, ByVal blnAuthTypeServer As Boolean) As Integer
            Dim intCount As Integer = 0
            With objUserBoxList
                For Each objBoxInfo As DataObjectV62.Device.Box.CBoxInfo In objUserBoxList
                    With objBoxInfo
                        ' Only private and private-and-public boxes created under the given user
                        ' name count. Under server authentication the box's server name must match
                        ' as well, so one user name on two servers gives separate counts;
                        ' otherwise the server name is ignored.
                        If .ComInf.BoxAttribute.Attribute = "Private" Or .ComInf.BoxAttribute.Attribute = "PrivateAndPublic" Then
                            If .CreateInf.UserName = strUserName Then
                                If blnAuthTypeServer Then
                                    If .ServerName = strServerName Then
                                        intCount += 1
                                    End If
                                Else
                                    intCount += 1
                                End If
                            End If
                        End If
                    End With
                Next
            End With

            Return intCount
        End Function

#Region "本体リストカウント数"
        ''' <summary>
        ''' 公有ボックスの数
        ''' </summary>
        ''' <param name="objUserBoxList">ユーザーボックスリスト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPublicBoxCount(ByVal objUserBoxList As DataObjectV62.Device.Box.CUserBoxList, ByVal blnAuthTypeServer As Boolean) As Integer
            Dim intCount As Integer = 0
            With objUserBoxList
                For Each objBoxInfo As DataObjectV62.Device.Box.CBoxInfo In objUserBoxList
                    With objBoxInfo
                        ' Only boxes whose attribute is exactly Public count, whoever created
                        ' them. Private-and-public boxes fall under GetUserBoxCount instead.
                        If .ComInf.BoxAttribute.Attribute = "Public" Then
                            intCount += 1
                        End If
                    End With
                Next
            End With

            Return intCount
        End Function
        ''' <summary>
        ''' 下位権限項目を初期化する
        ''' </summary>
        ''' <param name="objUserInfo">objUserInfo</param>
        ''' <remarks></remarks>
        Public Shared Sub InitReferGroupList(ByVal objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo)
            With objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting
                ' A missing list is created first, so the count check below never meets Nothing.
                If .ReferGroupList Is Nothing Then
                    .ReferGroupList = New DataObjectV62.Device.UserAuth.Parameter.CUserReferGroupCollection
                End If

                If .ReferGroupList.Count = 0 Then
                    ' An empty list is filled with groups numbered 1 to SUBITEM_ENABLE_FILEUPLOAD,
                    ' which gives 20 entries numbered 1 to 20 as text. A list that already has
                    ' entries is left alone.
                    For count As Integer = 1 To SUBITEM_ENABLE_FILEUPLOAD
                        Dim objReferLicenceGroup As New DataObjectV62.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        objReferLicenceGroup.ReferGroupNo = count.ToString
                        .ReferGroupList.Add(objReferLicenceGroup)
                    Next
                End If
            End With

        End Sub
#End Region

        ''' <summary>
        ''' 重複ICカードのチェック
        ''' </summary>
        ''' <param name="objUserInfo">対象ユーザー</param>
        ''' <param name="intListIndex">編集対象位置</param>
        ''' <param name="objUserDataCollection">ユーザー情報</param>
        ''' <param name="objAuthSetting">認証設定</param>
        ''' <returns>True:ICカード重複 False:ICカード重複無し</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function IsDuplicate_IcCard(ByVal objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo, _
                                                            ByVal intListIndex As Integer, _
                                                            ByVal objUserDataCollection As DataObjectV62.Device.UserAuth.CUserInfoCollection, _
                                                            ByVal objAuthSetting As DataObjectV62.Device.UserAuth.CAuthSetting) As Boolean
            Dim blnResult As Boolean = False
            Dim i As Integer
            With objUserDataCollection
                For i = 0 To .Count - 1
                    With .Item(i)
                        ' This only finds a duplicate when the incoming user uses card
                        ' authentication and both card IDs are non-empty. The IDs are compared
                        ' ignoring case, like the upper-casing that Validator applies, and
                        ' the card types must also match.
                        If i <> intListIndex AndAlso _
                            Not .IsDeleted AndAlso _
                            objUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth" AndAlso _
                            .UserAuthData.AuthData <> "" AndAlso _
                            String.Equals(.UserAuthData.AuthData, objUserInfo.UserAuthData.AuthData, StringComparison.OrdinalIgnoreCase) AndAlso _
                            .UserAuthData.CardType = objUserInfo.UserAuthData.CardType Then
                            ' The loop stops at the first clash. With intListIndex -1, as
                            ' GetPasteEnableData passes, every non-deleted entry is compared.
                            blnResult = True
                            Exit For
                        End If
                    End With
                Next
            End With
            Return blnResult
        End Function

        ''' <summary>
        ''' ICカード重複チェック（ペースト用）
        ''' </summary>
        ''' <param name="objFromData"></param>
        ''' <param name="objToData"></param>
        ''' <param name="DeviceAuthMethod"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function IsDuplicate_IcCard(ByVal objFromData As DataObjectV62.Device.UserAuth.CUserInfoCollection, _
                                                            ByRef objToData As DataObjectV62.Device.UserAuth.CUserInfoCollection, _
                                                            ByRef DeviceAuthMethod As String _
                                                            ) As Boolean
            Dim blnResult As Boolean = False
            Dim i As Integer
            Dim j As Integer
            With objFromData
                ' Every pair of source and target users is compared, with no early exit. Each
                ' non-deleted target whose upper-cased card ID and card type match a non-empty
                ' source ID has its ID cleared. True means at least one clash was found. When
                ' DeviceAuthMethod is not CardAuth, nothing matches and nothing changes.
                For i = 0 To .Count - 1
                    With .Item(i)
                        For j = 0 To objToData.Count - 1
                            With objToData(j)
                                If Not .IsDeleted Then
                                    If DeviceAuthMethod = "CardAuth" AndAlso objFromData(i).UserAuthData.AuthData <> "" AndAlso _
                                       objFromData(i).UserAuthData.AuthData.ToUpper = objToData(j).UserAuthData.AuthData.ToUpper AndAlso _
                                       objFromData(i).UserAuthData.CardType = objToData(j).UserAuthData.CardType Then
                                        blnResult = True
                                        ' The objToData entry loses its card ID while the source
                                        ' entry keeps its own, and later source users can still
                                        ' clear further targets.
                                        .UserAuthData.AuthData = ""
                                    End If
                                End If
                            End With
                        Next
                    End With
                Next
            End With
            Return blnResult
        End Function

        ''' <summary>
        ''' 取得データを「機能認証権限設定」に反映する
        ''' </summary>
        ''' <param name="objUserInfoList">approver purposer</param>
        ''' <param name="objReferLicenceSetting">机能認証权限设定</param>
        ''' <remarks></remarks>
        Public Shared Sub updateForReffer(ByVal objUserInfoList As DataObjectV62.Device.UserAuth.CUserInfoCollection, ByVal objReferLicenceSetting As DataObjectV62.Device.AdminSetting.Permanent.CReferLicenceSetting)

            For Each objUserInfo As DataObjectV62.Device.UserAuth.CUserInfo In objUserInfoList
                ' Users without refer settings or a group list are skipped. For the rest,
                ' group-based refer rights are folded into the refer level and then switched off.
                If Not objUserInfo.AuthUserSetting.ReferLicence Is Nothing AndAlso Not objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList Is Nothing Then
                    Dim intSelectCount As Integer = 0
                    Dim intLevel As Integer = 0
                    Dim intMax As Integer = 0
                    With objReferLicenceSetting
                        If objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel Then
                            ' intSelectCount records which options were on: 2 for level, plus 1
                            ' for groups. So 0 means neither, 1 groups only, 2 level only and 3
                            ' both.
                            intSelectCount = 2
                        End If

                        If objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.IsEnableReferGroup Then
                            intSelectCount += 1
                        End If

                        ' Group mode is turned off for every processed user whatever it was, and
                        ' the loop below disables each enabled group entry.
                        objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.IsEnableReferGroup = False

                        For intItemCnt As Integer = 0 To objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count - 1
                            If objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intItemCnt).IsEnable Then
                                objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intItemCnt).IsEnable = False
                                If IsNumeric(objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intItemCnt).ReferGroupNo) Then
                                    Dim intRefGroupNo As Integer = CType(objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intItemCnt).ReferGroupNo, Integer)

                                    'Java start=3  (Java bug 対応 2016.02.12)
                                    If objReferLicenceSetting.ReferLicenceGroupList.Count >= intRefGroupNo Then
                                        'java end-3


                                        If IsNumeric(objReferLicenceSetting.ReferLicenceGroupList(intItemCnt).ReferPossibleLevel) Then
                                            ' intMax ends as the highest numeric
                                            ' ReferPossibleLevel among the user's enabled groups.
                                            ' The level is read from the device list at the loop
                                            ' position intItemCnt, after that list's count is
                                            ' checked against the group number; non-numeric group
                                            ' numbers and levels are skipped.
                                            intLevel = CType(objReferLicenceSetting.ReferLicenceGroupList(intItemCnt).ReferPossibleLevel, Integer)
                                            If intMax < intLevel Then
                                                intMax = intLevel
                                            End If
                                        End If
                                    End If 'Java Start-6 
                                End If
                            End If
                        Next
                        ' Groups only: level mode is turned on with the highest group level, so
                        ' enabled groups allowing 2 and 4 give level 4, and none enabled gives 0.
                        ' Both on: the larger of the existing level and that maximum is kept, so
                        ' an existing 5 stays 5. Level only or neither: the level is unchanged.
                        If intSelectCount = 1 Then
                            objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = True
                            objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = CType(intMax, String)
                        ElseIf intSelectCount = 3 Then
                            If IsNumeric(objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel) Then
                                intLevel = CType(objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel, Integer)
                                If intMax < intLevel Then
                                    intMax = intLevel
                                End If
                            End If
                            objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = CType(intMax, String)
                        End If
                    End With
                End If
            Next
        End Sub
#End Region ' メソッド

    End Class 'CUser
End Namespace
