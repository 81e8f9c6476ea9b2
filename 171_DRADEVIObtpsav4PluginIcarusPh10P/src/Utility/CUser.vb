' Shared helpers for a device's user authentication list. They validate user entries, count
' entries against capacity, build list view columns and combo items, and prepare users that are
' copied or pasted between devices. Validator is the core check. ImportDataValidator and both
' AllValidator overloads run it over a collection, first normalizing limits with InitLimitValue
' and passing each entry's position so the entry is left out of its own duplicate search.
' Validator reports failures through its ByRef error resource string and, depending on the check,
' the entry's EditFlag or Validater's error item. The paste and copy paths, GetPasteEnableData and
' AuthUser, use IsDuplicate, IsDuplicate_IcCard, IsVisibleTrackSetting and GetTrackName to drop or
' clear data that would not fit the target device.
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.DataObjectInterfaceV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.MainControl.CListView

Namespace Utility
    ''' <summary>
    ''' ユーザ用ユーティリティークラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

#Region "定数定義"
        ''' <summary>編集状態のアイコン</summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        ''' <summary>名称のSubItemIndex</summary>
        Public Const SUBITEM_NAME As Integer = 1
        ''' <summary>場所のSubItemIndex</summary>
        Public Const SUBITEM_ADDRESS As Integer = 2
        ''' <summary>印刷可のフラグ</summary>
        Public Const SUBITEM_PRINT_ENABLED As Integer = 3
        ''' <summary>コピーのフラグ</summary>
        Public Const SUBITEM_ENABLED_COPY As Integer = 4
        ''' <summary>スキャンのフラグ</summary>
        Public Const SUBITEM_ENABLED_SCAN As Integer = 5
        ''' <summary>Faxのフラグ</summary>
        Public Const SUBITEM_ENABLED_FAX As Integer = 6
        ''' <summary>BOXのフラグ</summary>
        Public Const SUBITEM_ENABLED_BOX As Integer = 7
        ''' <summary>印刷のフラグ</summary>
        Public Const SUBITEM_ENABLED_PRINT As Integer = 8
        ''' <summary>プリントandスキャンのフラグ</summary>
        Public Const SUBITEM_ENABLED_PRINT_SEND As Integer = 9
        ''' <summary>トータルリミットのSubItemIndex</summary>
        Public Const SUBITEM_TOTAL_LIMIT As Integer = 10
        ''' <summary>カラーリミットのSubItemIndex</summary>
        Public Const SUBITEM_COLOR_LIMIT_MANAGE As Integer = 11
        ''' <summary>白黒リミットのSubItemIndex</summary>
        Public Const SUBITEM_BW_LIMIT_MANAGE As Integer = 12
        ''' <summary>BOX番号のSubItemIndex</summary>
        Public Const SUBITEM_BOX_OWNERNUMBER As Integer = 13
        ''' <summary>BOXリミットのSubItemIndex</summary>
        Public Const SUBITEM_BOX_LIMIT_MANAGE As Integer = 14
        ''' <summary>ScanToUSBのSubItemIndex</summary>
        Public Const SUBITEM_SCANTOUSB_LIMIT_MANAGE As Integer = 15
        ''' <summary>AddressManualInputをSubItemIndex</summary>
        Public Const SUBITEM_ADDRESSMANUALINPUT_MANAGE As Integer = 16

        ''' <summary>Enable Auth Device</summary>
        Public Const SUBITEM_ENABLE_AUTHDEVICE As Integer = 17
        ''' <summary>Mobile Print</summary>
        Public Const SUBITEM_MOBILE_PRINT As Integer = 18
        ''' <summary>USB to Box </summary>
        Public Const SUBITEM_ENABLE_USBTOBOX As Integer = 19
        ''' <summary>Account Stop</summary>
        Public Const SUBITEM_ACCOUNT_STOP As Integer = 20
#End Region

#Region "静的メソッド"
        ''' <summary>
        ''' 精査処理
        ''' </summary>
        ''' <param name="objUserInfo">対象となるユーザー情報</param>
        ''' <param name="objSecurity">セキュリティ設定</param>
        ''' <param name="objAuthSetting">認証設定</param>
        ''' <param name="intListIndex">リストビューのインデックス値</param>
        ''' <param name="objUserCollection">ユーザーリスト</param>
        ''' <param name="objTrackCollection">トラックＩＤリスト</param>
        ''' <param name="blnDoTrackSetting">トラック設定を行うかどうか</param>
        ''' <param name="strErrorResource">エラーリソース文字列出力用</param>
        ''' <param name="objDeviceInfo">MFP認証設定</param>
        ''' <returns>精査結果</returns>
        ''' <remarks></remarks>
        Public Shared Function Validator(ByRef objUserInfo As CUserInfo, _
                                         ByVal objSecurity As CSecurity, _
                                         ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting, _
                                         ByVal intListIndex As Integer, _
                                         ByVal objUserCollection As CUserInfoCollection, _
                                         ByVal objTrackCollection As CTrackInfoCollection, _
                                         ByVal blnDoTrackSetting As Boolean, _
                                         ByRef strErrorResource As String, _
                                         ByVal objDeviceInfo As CAuthDeviceSetting) As Boolean

            ' Runs the checks in a fixed order and returns False at the first failure: field rules
            ' in Validater, then password rules outside server authentication, then track name
            ' existence, then user name uniqueness among local users, and finally, only under
            ' context authentication, card ID format and uniqueness. True means every applicable
            ' check passed. intListIndex is the entry's own position in objUserCollection, so that
            ' slot is left out of the duplicate arrays; a value outside the list, such as -1,
            ' compares against every entry.
            Dim index As Integer
            Dim startIndex As Integer
            Dim bytHexVal As Byte
            Dim blnExists As Boolean
            Dim objUserSetting As CAuthUserSetting
            Dim blnIsValid As Boolean
            Dim objTrackInfo As CTrackInfo
            Dim strSortedNames() As String
            Dim strSortedIcCards() As String
            Dim intLocateIndex As Integer
            Dim intLocateCardIndex As Integer
            ' Cleared first, so a True result always leaves an empty resource string; each failure
            ' below sets it before returning.
            strErrorResource = ""


            ' Validater's error members are set by Execute and by the assignments further down
            ' rather than returned, so a caller must read them before the next entry is validated.
            If Not Validater.Execute(objUserInfo.AuthUserSetting) Then
                objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If

            ' Password rules apply only when users are authenticated on the device; under server
            ' authentication the password is not checked here.
            If Not objAuthSetting.AuthMode.IsAuthTypeServer Then
                If Not SecurityValidator(objUserInfo, objSecurity) Then
                    Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.Password
                    objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                    strErrorResource = Fixed.ERR_RESOURCE.PasswordAgreementCheck
                    Return False
                End If
            End If

            ' An empty track name is allowed; a non-empty one must equal the TrackName of some
            ' entry in objTrackCollection.
            If blnDoTrackSetting Then
                With objUserInfo.AuthUserSetting
                    If Not .TrackName = "" Then
                        blnExists = False
                        For Each objTrackInfo In objTrackCollection
                            If .TrackName = objTrackInfo.TrackSetting.TrackName Then
                                blnExists = True
                                Exit For
                            End If
                        Next
                        If Not blnExists Then
                            objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                            strErrorResource = Fixed.ERR_RESOURCE.TrackNameNoEntry
                            Return False
                        End If
                    End If
                End With
            End If


            'ユーザ名重複チェック回す
            ReDim strSortedNames(objUserCollection.Count - 1)
            ' Both arrays have one slot per list entry, and slots for skipped entries stay
            ' Nothing. Array.Sort places Nothing before every string, so the sorted arrays still
            ' work with BinarySearch, and a Nothing slot never matches a non-empty search value.
            ReDim strSortedIcCards(objUserCollection.Count - 1)
            For index = 0 To objUserCollection.Count - 1
                ' Only live entries other than the one under test, with a non-empty user name and
                ' an empty server name, take part, so server users are left out of both the name
                ' and the card comparison. Example: at index 3 with intListIndex 3, both slots
                ' stay Nothing.
                If Not (objUserCollection(index).IsDeleted) AndAlso _
                    (Not intListIndex = index) AndAlso _
                    (Not objUserCollection(index).AuthUserSetting.UserName = "") AndAlso _
                    (objUserCollection(index).AuthUserSetting.ServerName.Equals("")) Then
                    strSortedNames(index) = objUserCollection(index).AuthUserSetting.UserName
                    ' Card IDs are upper-cased so that the later search ignores case: "0a1f" and
                    ' "0A1F" collide. An entry with an empty card ID adds an empty string, which
                    ' cannot match because the card search runs only for a non-empty ID.
                    strSortedIcCards(index) = objUserCollection(index).UserAuthData.AuthData.ToUpper
                End If
            Next

            ' BinarySearch needs a sorted array. A non-negative result means an exact match was
            ' found; a negative one is the complement of the insertion point.
            Array.Sort(strSortedNames)
            ' Name uniqueness is enforced only for a local user; an entry with a server name skips
            ' this check.
            If objUserInfo.AuthUserSetting.ServerName.Equals("") Then
                intLocateIndex = Array.BinarySearch(strSortedNames, objUserInfo.AuthUserSetting.UserName)
                If intLocateIndex > -1 Then
                    objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                    strErrorResource = Fixed.ERR_RESOURCE.UserNameDuplicated
                    Return False
                End If
            End If
            With objUserInfo
                ' Card checks run only when the device uses context authentication and the entry
                ' has a card ID, so an empty ID passes all of them.
                If (objDeviceInfo.DeviceAuthMethod = Fixed.CONTEXT_AUTHENTICATION) Then
                    If .UserAuthData.AuthData.Length > 0 Then
                        ' The branches are tried in order, so the first card-type predicate that
                        ' holds picks the rule, and most types require the length to equal their
                        ' constant exactly. Failures in this block set
                        ' Validater.ErrorItem_AUTH_USER_SETTING and the resource string but leave
                        ' EditFlag as it was.
                        If (.UserAuthData.IsHid) Then
                            'HID
                            If Not (objUserInfo.UserAuthData.AuthData.Length = Define.Constant.Fixed.ICCARD_ID_HID_INPUT_LENGTH) Then
                                Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf (.UserAuthData.IsFcfCampus OrElse .UserAuthData.IsFcfGeneral) Then
                            'FCF General
                            If Not (objUserInfo.UserAuthData.AuthData.Length = Define.Constant.Fixed.ICCARD_ID_FCF_INPUT_LENGTH) Then
                                Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf (.UserAuthData.IsSsfc) Then
                            'Student Service FCF
                            If Not (objUserInfo.UserAuthData.AuthData.Length = Define.Constant.Fixed.ICCARD_ID_SSFC_INPUT_LENGTH) Then
                                Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf (.UserAuthData.IsLegicPid) Then
                            If Not (objUserInfo.UserAuthData.AuthData.Length = Define.Constant.Fixed.ICCARD_ID_LEGIC_PID_INPUT_LENGTH) Then
                                Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf (.UserAuthData.IsMifarePid) Then
                            'MIFARE(PID)
                            If Not (objUserInfo.UserAuthData.AuthData.Length = Define.Constant.Fixed.ICCARD_ID_MIFARE_PID_INPUT_LENGTH) Then
                                Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf (.UserAuthData.IsHidiClass()) Then
                            'Hid iClass
                            If Not (objUserInfo.UserAuthData.AuthData.Length = Define.Constant.Fixed.ICCARD_ID_HIDICLASS_INPUT_LENGTH) Then
                                Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf (.UserAuthData.IsFelicaPrivate()) Then
                            'FelicaPrivate
                            If Not (objUserInfo.UserAuthData.AuthData.Length = Define.Constant.Fixed.ICCARD_ID_FELICAPRIVATE_INPUT_LENGTH) Then
                                Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf (.UserAuthData.IsMultiple()) Then
                            'Multiple
                            If Not (objUserInfo.UserAuthData.AuthData.Length > Define.Constant.Fixed.ICCARD_ID_MULTIPLE_INPUT_MIN_LENGTH _
                                    AndAlso objUserInfo.UserAuthData.AuthData.Length <= Define.Constant.Fixed.ICCARD_ID_MULTIPLE_INPUT_MAX_LENGTH) Then
                                ' Reached when the length is at or below the minimum constant or
                                ' above the maximum constant: the Multiple range excludes its
                                ' lower bound and includes its upper bound.
                                Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf (.UserAuthData.IsAndroid()) Then
                            'Android
                            If Not (objUserInfo.UserAuthData.AuthData.Length = Define.Constant.Fixed.ICCARD_ID_ANDROID_INPUT_LENGTH) Then
                                Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        ElseIf (.UserAuthData.IsExtraCardType) Then
                            ' Inside the extra card branch only type 117 has a length rule, and
                            ' that rule is an upper bound rather than an exact length. Any other
                            ' extra card type passes this stage with any length.
                            If .UserAuthData.CardType = Fixed.ExtraCardType_117 Then
                                'ExtraCardType_117
                                If Not (objUserInfo.UserAuthData.AuthData.Length <= Define.Constant.Fixed.ICCARD_ID_EXTRA117_INPUT_LENGTH) Then
                                    Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                    strErrorResource = "ValidateError_Format"
                                    Return False
                                End If
                            End If
                        ' FeliCa is recognised by CardType equal to ICCARD_ID_TYPE_FELICA rather
                        ' than by a predicate. It is the one branch here that uses the
                        ' Validate_Format resource constant instead of the literal key.
                        ElseIf .UserAuthData.CardType = Fixed.ICCARD_ID_TYPE_FELICA Then
                            If Not (objUserInfo.UserAuthData.AuthData.Length = Fixed.ICCARD_ID_FELICA_INPUT_LENGTH) Then
                                Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = Fixed.ERR_RESOURCE.Validate_Format
                                Return False
                            End If
                        Else
                            ' Any card type not matched above must have the default
                            ' ICCARD_ID_INPUT_LENGTH.
                            If Not (objUserInfo.UserAuthData.AuthData.Length = Define.Constant.Fixed.ICCARD_ID_INPUT_LENGTH) Then
                                Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        End If

                        ' Type 117 IDs skip the hex check, so they may hold any characters; every
                        ' other non-empty ID must be hexadecimal.
                        If (Not .UserAuthData.CardType = Fixed.ExtraCardType_117 AndAlso objUserInfo.UserAuthData.AuthData.Length > 0) Then
                            '16進数の文字列の精査

                            'Felicaでない場合、偶数じゃないといけない
                            If Not objUserInfo.UserAuthData.CardType = Fixed.ICCARD_ID_TYPE_FELICA AndAlso (objUserInfo.UserAuthData.AuthData.Length Mod 2 <> 0) Then
                                Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = Fixed.ERR_RESOURCE.Validate_HexFormat
                                Return False
                            End If
                            '16進数は上限無いためチェックのみ
                            With objUserInfo.UserAuthData.AuthData
                                ' Each pair of characters is parsed as one byte, so every value
                                ' from 00 to FF passes and only the characters themselves are
                                ' tested. Example: "0A1F" checks "0A" and "1F" and passes, while
                                ' "0G" fails. With an odd length, which only FeliCa reaches here,
                                ' the last character falls outside every pair: length 5 checks
                                ' positions 0-1 and 2-3 only.
                                For startIndex = 0 To .Length \ 2 - 1
                                    ' AllowHexSpecifier accepts bare hex digits in either case,
                                    ' with no 0x prefix and no sign.
                                    If Not Byte.TryParse(.Substring(startIndex * 2, 1) & .Substring((startIndex * 2) + 1, 1), System.Globalization.NumberStyles.AllowHexSpecifier, Nothing, bytHexVal) Then
                                        Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                        strErrorResource = Fixed.ERR_RESOURCE.Validate_HexFormat
                                        Return False
                                    End If
                                Next
                            End With
                        End If
                        ' The card array is sorted only here, inside the context authentication
                        ' branch. The match uses the upper-cased ID alone, so the same ID under a
                        ' different card type still counts as a duplicate here, whereas
                        ' IsDuplicate_IcCard also requires equal card types.
                        Array.Sort(strSortedIcCards)
                        intLocateCardIndex = Array.BinarySearch(strSortedIcCards, objUserInfo.UserAuthData.AuthData.ToUpper)
                        If intLocateCardIndex > -1 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "Message_IcCard_Repeat_Error"
                            Return False
                        End If
                    End If
                End If
            End With
            ' Reached when every applicable check passed. EditFlag is not changed on success, so
            ' callers such as the second AllValidator set it themselves.
            Return True
        End Function
        ''' <summary>
        ''' トラックＩＤリストの表示可否
        ''' </summary>
        ''' <param name="objDeviceInfo">対象となる機器情報</param>
        ''' <returns>結果</returns>
        ''' <remarks></remarks>
        Public Shared Function IsVisibleTrackSetting(ByVal objDeviceInfo As CDevice) As Boolean
            ' True only when track-with-authentication is on and the device has a track
            ' collection. GetTrackName walks that collection, so AuthUser and GetPasteEnableData
            ' call this first to keep it from walking a Nothing collection.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.IsTrackWithAuthentication Then
                If objDeviceInfo.DeviceData.Authentication.TrackCollection Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 全件精査処理
        ''' </summary>
        ''' <param name="objUserCollection">ユーザーリスト</param>
        ''' <param name="objSecurity">セキュリティ設定</param>
        ''' <param name="objAuthSetting">認証設定</param>
        ''' <param name="objTrackCollection">トラックＩＤリスト</param>
        ''' <param name="blnDoTrackSetting">トラック設定を行うかどうか</param>
        ''' <param name="objDeviceInfo">MFP認証設定</param>
        ''' <param name="IsMonochrome">白黒限定かどうか</param>
        ''' <remarks></remarks>
        Public Shared Sub ImportDataValidator(ByVal objUserCollection As CUserInfoCollection, _
                                              ByVal objSecurity As CSecurity, _
                                              ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting, _
                                              ByVal objTrackCollection As CTrackInfoCollection, _
                                              ByVal blnDoTrackSetting As Boolean, _
                                              ByVal objDeviceInfo As CAuthDeviceSetting, _
                                              ByVal IsMonochrome As Boolean)
            ' Only entries flagged Appended are normalized and validated; all other entries keep
            ' their flags. The outcome is left in each entry's EditFlag and in Validater. The
            ' return value and message are discarded.
            Dim objUserInfo As CUserInfo
            Dim strErrorResource As String = ""
            ' Mirrors the For Each position, so Validator can leave the entry under test out of
            ' its own duplicate search.
            Dim intListIndex As Integer = 0

            For Each objUserInfo In objUserCollection
                With objUserInfo
                    If .EditFlag = CEnumDefine.EEditFlag.Appended Then
                        If Not objUserInfo Is Nothing Then
                            ' Limits are normalized before validation, so limits that are switched
                            ' off, or forced off on a monochrome device, are already "0" when
                            ' Validator runs.
                            InitLimitValue(objUserInfo.AuthUserSetting, IsMonochrome)
                        End If
                        Validator(objUserInfo, objSecurity, objAuthSetting, intListIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)

                    End If
                End With
                ' Advanced for every entry, not only Appended ones, so it stays equal to the
                ' entry's position in objUserCollection.
                intListIndex = intListIndex + 1
            Next

        End Sub

        ''' <summary>
        ''' 全件精査処理
        ''' </summary>
        ''' <param name="objUserCollection">ユーザーリスト</param>
        ''' <param name="objSecurity">セキュリティ設定</param>
        ''' <param name="objAuthSetting">認証設定</param>
        ''' <param name="objTrackCollection">トラックＩＤリスト</param>
        ''' <param name="blnDoTrackSetting">トラック設定を行うかどうか</param>
        ''' <param name="objDeviceInfo">MFP認証設定</param>
        ''' <param name="IsMonochrome">白黒限定かどうか</param>
        ''' <remarks></remarks>
        Public Shared Sub AllValidator(ByVal objUserCollection As CUserInfoCollection, _
                                       ByVal objSecurity As CSecurity, _
                                       ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting, _
                                       ByVal objTrackCollection As CTrackInfoCollection, _
                                       ByVal blnDoTrackSetting As Boolean, _
                                       ByVal objDeviceInfo As CAuthDeviceSetting, _
                                       ByVal IsMonochrome As Boolean)
            ' Normalizes limits and runs Validator on every entry whatever its EditFlag, Deleted
            ' ones included. As in ImportDataValidator, results land in each entry's EditFlag and
            ' in Validater. The shared strErrorResource is overwritten by each call, so after the
            ' loop it reflects only the last entry.
            Dim objUserInfo As CUserInfo
            Dim strErrorResource As String = ""
            Dim intListIndex As Integer = 0

            For Each objUserInfo In objUserCollection
                If Not objUserInfo Is Nothing Then
                    InitLimitValue(objUserInfo.AuthUserSetting, IsMonochrome)
                End If
                Validator(objUserInfo, objSecurity, objAuthSetting, intListIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)

                intListIndex = intListIndex + 1
            Next

        End Sub
        ''' <summary>
        ''' 全件精査処理
        ''' </summary>
        ''' <param name="objAuthSetting">認証設定リスト</param>
        ''' <param name="objSecurity">セキュリティ設定</param>
        ''' <param name="objTrackCollection">トラックＩＤリスト</param>
        ''' <param name="blnDoTrackSetting">トラック設定を行うかどうか</param>
        ''' <param name="objUserCollection">ユーザーリスト</param>
        ''' <param name="objOriginalUserCollection">元のユーザーリスト</param>
        ''' <param name="objDeviceInfo">MFP認証設定</param>
        ''' <param name="IsMonochrome">白黒限定かどうか</param>
        ''' <remarks></remarks>
        Public Shared Sub AllValidator(ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting, _
                                       ByVal objSecurity As CSecurity, _
                                       ByVal objTrackCollection As CTrackInfoCollection, _
                                       ByVal blnDoTrackSetting As Boolean, _
                                       ByVal objUserCollection As CUserInfoCollection, _
                                       ByVal objOriginalUserCollection As CUserInfoCollection, _
                                       ByVal objDeviceInfo As CAuthDeviceSetting, _
                                       ByVal IsMonochrome As Boolean)
            ' Normalizes limits and validates every entry not flagged Deleted. Each entry that
            ' passes gets a new EditFlag from a comparison with the original list at the same
            ' position.
            Dim strErrorResource As String = ""
            Dim index As Integer = 0
            ' The position is both the self-exclusion value passed to Validator and the key into
            ' objOriginalUserCollection, so the two lists must stay aligned.
            For index = 0 To objUserCollection.Count - 1
                With objUserCollection
                    If Not (.Item(index) Is Nothing) Then
                        InitLimitValue(.Item(index).AuthUserSetting, IsMonochrome)
                    End If
                    ' AndAlso stops before Validator for Deleted entries, so they are not validated
                    ' and keep their flag. Entries that fail keep whatever flag Validator left.
                    If (Not .Item(index).EditFlag = CEnumDefine.EEditFlag.Deleted AndAlso _
                        Validator(.Item(index), objSecurity, objAuthSetting, index, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)) Then

                        ' A position past the end of the original list is a new user. Example:
                        ' with 10 original users, index 10 and above become Appended.
                        If index > objOriginalUserCollection.Count - 1 Then
                            .Item(index).EditFlag = CEnumDefine.EEditFlag.Appended
                        Else
                            ' The comparison is by position, so an entry equal to an original at
                            ' another index still becomes Modified. Equality is whatever
                            ' CUserInfo.Equals decides.
                            If .Item(index).Equals(objOriginalUserCollection.Item(index)) Then
                                .Item(index).EditFlag = CEnumDefine.EEditFlag.Registered
                            Else
                                .Item(index).EditFlag = CEnumDefine.EEditFlag.Modified
                            End If
                        End If
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' ユーザー名重複をチェックする
        ''' </summary>
        ''' <param name="objUserInfo">対象となるユーザー情報</param>
        ''' <param name="intListIndex">リストビューのインデックス値</param>
        ''' <param name="objUserDataCollection">ユーザーリスト</param>
        ''' <param name="objAuthSetting">認証設定リスト</param>
        ''' <returns>ユーザー名重複結果</returns>
        ''' <remarks></remarks>
        Public Shared Function IsDuplicate(ByVal objUserInfo As CUserInfo, _
                                           ByVal intListIndex As Integer, _
                                           ByVal objUserDataCollection As CUserInfoCollection, _
                                           ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
            ' A linear scan that returns True at the first live entry, other than the one at
            ' intListIndex, whose non-empty user name equals the name under test. Passing -1
            ' checks against every entry, as GetPasteEnableData does.
            Dim index As Integer = 0
            Dim objUserData As CUserInfo
            Dim blnReturnValue As Boolean = False
            ' Under CONTEXT_AUTHENTICATION_SERVER no name is reported as a duplicate, whatever the
            ' list holds.
            If (objAuthSetting.AuthMode.AuthType = Define.Constant.Fixed.CONTEXT_AUTHENTICATION_SERVER) Then
                Return False
            End If
            With objUserDataCollection
                For index = 0 To .Count - 1
                    objUserData = .Item(index)
                    ' An empty name in the list never counts, so two entries without names are not
                    ' duplicates of each other. Server names are not compared, unlike the
                    ' local-only rule in Validator.
                    If index <> intListIndex AndAlso _
                       Not (objUserData.IsDeleted) _
                        AndAlso Not (objUserData.AuthUserSetting.UserName = "") AndAlso (objUserData.AuthUserSetting.UserName = objUserInfo.AuthUserSetting.UserName) Then
                        blnReturnValue = True
                        Exit For
                    End If
                Next

            End With
            Return blnReturnValue
        End Function

        ''' <summary>
        ''' 認証のデータ件数の取得
        ''' </summary>
        ''' <param name="objAuthentication">対象となる認証設定情報</param>
        ''' <param name="intMaxCount">総数</param>
        ''' <param name="intEntryCount">登録済みの件数</param>
        ''' <param name="intEmptyCount">未登録の件数</param>
        ''' <param name="intErrorCount">設定不能な件数</param>
        ''' <remarks></remarks>
        Public Shared Sub DataCount(ByVal objAuthentication As CAuthentication, _
                                    ByRef intMaxCount As Integer, _
                                    ByRef intEntryCount As Integer, _
                                    ByRef intEmptyCount As Integer, _
                                    ByRef intErrorCount As Integer)
            Dim objUserInfo As CUserInfo
            Dim objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting
            ' Starts from GetMaxCount and is replaced by AssignedAuthUser when the auth type is
            ' exactly "DeviceAndExtServer". CInt raises InvalidCastException if that value is not
            ' numeric.
            intMaxCount = GetMaxCount(objAuthentication)

            If (objAuthentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer") Then
                objAuthSetting = objAuthentication.AuthSetting
                intMaxCount = CInt(objAuthSetting.AuthMode.AssignedAuthUser)
            End If

            ' All three counters are reset, so the values passed in ByRef are ignored.
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            ' MAX総数からエントリー件数及び設定不能な件数を差し引いた値が空き件数
            For Each objUserInfo In objAuthentication.UserCollection
                With objUserInfo
                    ' An entry that is both an entry and an error is counted in both totals.
                    If objUserInfo.IsEntry Then intEntryCount += 1
                    If .IsError Then intErrorCount += 1
                End With
            Next

            ' Example: a maximum of 100 with 40 entries and 5 errors gives 55 empty slots. The
            ' result is not clamped, so it goes negative when entries plus errors exceed the
            ' maximum.
            intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
        End Sub
        ''' <summary>
        ''' 認証のデータ件数の取得
        ''' </summary>
        ''' <param name="objAuthentication">対象となる認証設定情報</param>
        ''' <param name="intOKCount">使用件数</param>
        ''' <remarks></remarks>
        Public Shared Sub OKDataCount(ByVal objAuthentication As CAuthentication, _
                                      ByRef intOKCount As Integer)
            ' intOKCount is not reset: matching entries are added to the value passed in, so
            ' callers must start it at zero. An entry counts when it is an entry, not an error and
            ' not deleted. And evaluates all three operands, unlike AndAlso.
            Dim objUserInfo As CUserInfo

            For Each objUserInfo In objAuthentication.UserCollection
                With objUserInfo
                    If (objUserInfo.IsEntry And (Not .IsError) And (Not .IsDeleted)) Then intOKCount += 1
                End With
            Next

        End Sub


        ''' <summary>
        ''' 認証のデータ件数の取得
        ''' </summary>
        ''' <param name="objAuthentication">対象となる認証設定情報</param>
        ''' <returns>認証設定の最大数</returns>
        ''' <remarks></remarks>
        Public Shared Function GetMaxCount(ByVal objAuthentication As CAuthentication) As Integer
            ' With no authentication the maximum is 0 whatever the track mode, so the first two
            ' branches give the same result. Authentication without tracking uses the device
            ' capability MaxEntry, and authentication with tracking uses AssignedAuthUser. The
            ' mode checks compare against the exact string "None".
            Dim AuthMax As Integer = 0
            With objAuthentication.AuthSetting
                If .AuthMode.AuthType = "None" AndAlso .TrackMode.TrackType = "None" Then
                    AuthMax = 0
                ElseIf .AuthMode.AuthType = "None" Then
                    AuthMax = 0
                ElseIf .TrackMode.TrackType = "None" Then
                    AuthMax = CInt(objAuthentication.AuthCapability.MaxEntry)
                Else
                    AuthMax = CInt(.AuthMode.AssignedAuthUser)
                End If
            End With
            Return AuthMax
        End Function

        ''' <summary>
        ''' 編集されたデータを含むかを返す
        ''' </summary>
        ''' <param name="objUserCollection">ユーザーリスト</param>
        ''' <returns>編集の状態</returns>
        ''' <remarks></remarks>
        Public Shared Function IsEdited(ByVal objUserCollection As CUserInfoCollection) As Boolean
            ' Delegates to the collection, which decides what counts as edited.
            Return objUserCollection.IsEdited()
        End Function
        ''' <summary>
        ''' エラーがあるかを返す。
        ''' </summary>
        ''' <param name="objUserCollection">リスト情報</param>
        ''' <returns>エラーの状態</returns>
        ''' <remarks></remarks>
        Public Shared Function IsError(ByVal objUserCollection As CUserInfoCollection) As Boolean
            ' Delegates to the collection, which decides what counts as an error.
            Return objUserCollection.IsError
        End Function
        ''' <summary>
        ''' データのコピー
        ''' </summary>
        ''' <param name="objFromData">コピー元データ</param>
        ''' <param name="objToData">コピー先データ</param>
        ''' <param name="blnDoEnableInit">無制限初期化を行うかどうか</param>
        ''' <param name="objDeviceInfo">対象となる機器情報</param> 
        ''' <returns>コピーした件数</returns>
        ''' <remarks></remarks>
        Public Shared Function AuthUser(ByVal objFromData As CUserInfoCollection, _
                                        ByVal objToData As CUserInfoCollection, _
                                        ByVal blnDoEnableInit As Boolean, _
                                        ByVal objDeviceInfo As CDevice) As Integer
            ' Each source entry is changed in place and then passed to objToData.Add, so the
            ' caller's objFromData items carry the changes as well. Every entry is added, so the
            ' return value equals objFromData.Count.
            Dim intCount As Integer = 0
            Dim index As Integer
            Dim objTypeCount As CTypeCounter

            For index = 0 To objFromData.Count - 1
                ' 編集状態を編集済にする。
                objFromData.Item(index).EditFlag = CEnumDefine.EEditFlag.Modified
                ' Gives the entry a default refer group list when it has none, so the copied user
                ' always has group entries.
                InitReferGroupList(objFromData.Item(index))
                With objFromData.Item(index).AuthUserSetting
                    ' With blnDoEnableInit, the print, send and function permissions are all
                    ' switched on and the counters are left as they are. Otherwise the permissions
                    ' are kept and every usage counter is reset to "0".
                    If blnDoEnableInit Then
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
                    Else
                        With objFromData.Item(index).AuthCounter
                            For Each objTypeCount In .CopyCounterList
                                objTypeCount.Count = "0"
                            Next
                            For Each objTypeCount In .PrintCounterList
                                objTypeCount.Count = "0"
                            Next
                            For Each objTypeCount In .ScanFaxCounterList
                                objTypeCount.Count = "0"
                            Next
                            For Each objTypeCount In .TotalCounterList
                                objTypeCount.Count = "0"
                            Next
                            For Each objTypeCount In .TotalSizeCounterList
                                objTypeCount.Count = "0"
                            Next
                        End With
                    End If
                    ' A track name survives only if the device shows track settings and has a
                    ' track of that name; otherwise it becomes empty. TrackID is cleared in both
                    ' cases.
                    If (IsVisibleTrackSetting(objDeviceInfo)) Then
                        'トラックＩＤ、トラック名
                        .TrackID = ""
                        .TrackName = GetTrackName(.TrackName, objDeviceInfo.DeviceData.Authentication.TrackCollection)
                    Else
                        'トラックＩＤ、トラック名
                        .TrackID = ""
                        .TrackName = ""
                    End If

                End With
                With objFromData.Item(index)
                    ' Biometric data is never carried over to the target.
                    .AuthUserSetting.BiometricAuthData = ""

                    With .UserAuthData
                        ' A Nothing card ID becomes an empty one with size "0", so later code such
                        ' as Validator can read its Length. An existing ID is kept as it is.
                        If (.AuthData Is Nothing) Then
                            .AuthData = ""
                            .AuthDataSize = "0"
                        End If
                    End With
                End With
                objToData.Add(objFromData.Item(index))
                intCount += 1
            Next
            Return intCount
        End Function

        ''' <summary>
        ''' 空き件数の取得
        ''' </summary>
        ''' <param name="objAuthentication">対象となる認証設定情報</param>
        ''' <returns>空き件数</returns>
        ''' <remarks></remarks>
        Public Shared Function GetEmptyCount(ByVal objAuthentication As CAuthentication) As Integer

            Dim intMaxCount As Integer
            Dim intEntryCount As Integer
            Dim intEmptyCount As Integer
            Dim intErrorCount As Integer
            ' Runs DataCount and keeps only the empty count, which can be negative as described
            ' there.
            DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)
            Return intEmptyCount
        End Function

        ''' <summary>
        ''' リストビューのColumnListを作る
        ''' </summary>
        ''' <returns>Column一覧</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateListColumns(ByVal IsMonochrom As Boolean) As CListColumnCollection
            ' Columns are added in subitem-index order, each keyed by its SUBITEM_ constant and
            ' titled from a resource key. For a monochrome device the colour and black-and-white
            ' limit columns (11 and 12) are left out, so the collection has 19 columns instead of
            ' 21 and later keys no longer equal positions: key 13 sits at position 11.
            Dim columnList As New CListColumnCollection

            With columnList
                .Add(New CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_UserName", "", ""), 100, HorizontalAlignment.Left, True)) 'ユーザー名
                .Add(New CListColumn(SUBITEM_ADDRESS, Library.CResource.GetResource("ListColumn_UserAddress", "", ""), 90, HorizontalAlignment.Left, True)) 'ユーザー場所
                .Add(New CListColumn(SUBITEM_PRINT_ENABLED, Library.CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, HorizontalAlignment.Left, True)) '機能制限
                .Add(New CListColumn(SUBITEM_ENABLED_COPY, Library.CResource.GetResource("EnableCopy", "", ""), 90, HorizontalAlignment.Center, False)) 'コピー
                .Add(New CListColumn(SUBITEM_ENABLED_SCAN, Library.CResource.GetResource("EnableScan", "", ""), 90, HorizontalAlignment.Center, False))                 'スキャン
                .Add(New CListColumn(SUBITEM_ENABLED_FAX, Library.CResource.GetResource("EnableFaxSend", "", ""), 90, HorizontalAlignment.Center, False))               'Fax
                .Add(New CListColumn(SUBITEM_ENABLED_BOX, Library.CResource.GetResource("EnableBox", "", ""), 90, HorizontalAlignment.Center, False))                  'BOX
                .Add(New CListColumn(SUBITEM_ENABLED_PRINT, Library.CResource.GetResource("EnablePrint", "", ""), 90, HorizontalAlignment.Center, False))             '印刷
                .Add(New CListColumn(SUBITEM_ENABLED_PRINT_SEND, Library.CResource.GetResource("EnablePrintSend", "", ""), 90, HorizontalAlignment.Center, False))   'プリントandスキャン
                .Add(New CListColumn(SUBITEM_TOTAL_LIMIT, Library.CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, HorizontalAlignment.Left, True)) 'トータルリミット
                If Not IsMonochrom Then
                    .Add(New CListColumn(SUBITEM_COLOR_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, HorizontalAlignment.Left, True)) 'カラーリミット
                    .Add(New CListColumn(SUBITEM_BW_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BwLimit", "", ""), 90, HorizontalAlignment.Left, True)) '白黒リミット
                End If
                .Add(New CListColumn(SUBITEM_BOX_OWNERNUMBER, Library.CResource.GetResource("ListColumn_BoxNumber", "", ""), 90, HorizontalAlignment.Left, True)) 'ボックス番号
                .Add(New CListColumn(SUBITEM_BOX_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BoxLimit", "", ""), 90, HorizontalAlignment.Left, True)) 'ボックスリミット
                .Add(New CListColumn(SUBITEM_SCANTOUSB_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_ScanToUSBSend", "", ""), 90, HorizontalAlignment.Center, False)) 'ScanToUSB送信
                .Add(New CListColumn(SUBITEM_ADDRESSMANUALINPUT_MANAGE, Library.CResource.GetResource("EnableAddressManualInput", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListColumn(SUBITEM_ENABLE_AUTHDEVICE, Library.CResource.GetResource("ListColumn_EnableAuthDevice", "", ""), 250, HorizontalAlignment.Center, False))
                .Add(New CListColumn(SUBITEM_MOBILE_PRINT, Library.CResource.GetResource("ListColumn_MobilePrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListColumn(SUBITEM_ENABLE_USBTOBOX, Library.CResource.GetResource("EnableUSBtoBox", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListColumn(SUBITEM_ACCOUNT_STOP, Library.CResource.GetResource("AccountStop", "", ""), 90, HorizontalAlignment.Center, False))
            End With

            Return columnList
        End Function
        ''' <summary>
        ''' リストの表示を元の状態に戻す
        ''' </summary>
        ''' <param name="objListColumnCollection">コラムの一覧</param>
        ''' <param name="lstView">対象となるリストビューコントロール</param>
        ''' <remarks></remarks>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
            Dim objListColumn As CListColumn
            With lstView
                ' ListView.Clear removes both items and columns. The view is then rebuilt from
                ' objListColumnCollection in that collection's order, with each CListColumn adding
                ' itself to Columns.
                .Clear()
                For Each objListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub
        ''' <summary>
        ''' セキュリティのチェック
        ''' </summary>
        ''' <param name="objUserInfo">対象となるユーザー情報</param>
        ''' <param name="objSecurity">対象となるセキュリティ設定</param>
        ''' <returns>チェック結果</returns>
        ''' <remarks></remarks>
        Public Shared Function SecurityValidator(ByVal objUserInfo As CUserInfo, ByVal objSecurity As CSecurity) As Boolean
            ' The password is checked only when the security level is high or password agreement
            ' is on; otherwise any password passes.
            Dim strPassword As String

            If (objSecurity.IsSerurityLevelHigh OrElse objSecurity.IsPasswordAgreement) Then
                strPassword = objUserInfo.AuthUserSetting.Password

                If (Not PasswordAgreementOk(strPassword, objSecurity.MinPasswordLength)) Then
                    Return False
                End If
            End If
            Return True
        End Function
        Public Shared Function PasswordAgreementOk(ByVal _Password As String, ByVal sMinPasswordLength As String) As Boolean

            ' A minimum that is not a number leaves intMinPasswordLength at 0, so no length is
            ' required.
            Dim intMinPasswordLength As Integer
            Int32.TryParse(sMinPasswordLength, intMinPasswordLength)
            If _Password Is Nothing Then
                Return False
            End If

            ' Example: a minimum of "8" rejects "abc123", which has 6 characters.
            If _Password.Length < intMinPasswordLength Then
                Return False
            End If
            ' Reached only when the minimum is 0 or could not be parsed, and an empty password is
            ' then accepted.
            If _Password.Length = 0 Then
                Return True
            End If
            ' A password made of one repeated character is rejected: "aaaa" equals New
            ' String("a"c, 4) and fails, while "aaab" passes.
            Dim pattern As Char = _Password(0)
            If _Password.Equals(New String(pattern, _Password.Length)) Then
                Return False
            End If

            Return True
        End Function
        ''' <summary>
        ''' ペーストできるデータリストの取得
        ''' </summary>
        ''' <param name="objClipDeviceManagementInfo">クリップ元のデバイス管理情報</param>
        ''' <param name="objClipUserCollection">クリップ元のデータリスト</param>
        ''' <param name="objMyDeviceInfo">貼り付け先の機器情報</param>
        ''' <param name="objMyDeviceManagementInfo">貼り付け先のデバイス管理情報</param>
        ''' <returns>ペースト対象データリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                   ByVal objClipUserCollection As CUserInfoCollection, _
                                                   ByVal objMyDeviceInfo As CDevice, _
                                                   ByVal objMyDeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As CUserInfoCollection
            ' Builds new entries through PasteItem instead of reusing the clip objects, then
            ' adjusts them to the target device.
            Dim objRet As New CUserInfoCollection
            Dim objItem As CUserInfo
            Dim objDevicetAuthData As CAuthDeviceSetting

            ' Each clip user is checked against the target device's existing list only, with -1 so
            ' that no entry is skipped. Users accepted earlier in the same call are not compared,
            ' and clip users whose name or card clashes are left out without notice.
            For Each objUserInfo As CUserInfo In objClipUserCollection

                ' ユーザー名が重複していないかチェック
                If Not IsDuplicate(objUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting) AndAlso
                    Not IsDuplicate_IcCard(objUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting) Then

                    objItem = PasteItem(objUserInfo)
                    If Not objItem Is Nothing Then
                        ' 外部認証の場合、一旦パスワードは空で設定する
                        If objMyDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                            objItem.AuthUserSetting.Password = ""
                        End If

                        ' Same track rule as in AuthUser: the clip track name is kept only if the
                        ' target has a track of that name.
                        If (IsVisibleTrackSetting(objMyDeviceInfo)) Then
                            objItem.AuthUserSetting.TrackName = GetTrackName(objItem.AuthUserSetting.TrackName, objMyDeviceInfo.DeviceData.Authentication.TrackCollection)
                        Else
                            objItem.AuthUserSetting.TrackName = ""
                        End If
                        objDevicetAuthData = objMyDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting
                        ' The card data is cleared unless the target device and the clip user both
                        ' use "CardAuth" and the user's card type equals the device's CardType or
                        ' CardType2. Example: a device with CardType A and CardType2 B keeps the
                        ' ID of a type B user; a type C user loses the ID, along with its type,
                        ' size and auth method.
                        If (Not (objDevicetAuthData.DeviceAuthMethod = "CardAuth") OrElse _
                            Not (objUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth") OrElse _
                            (Not (objDevicetAuthData.CardAuthSetting.CardType = objUserInfo.UserAuthData.CardType) AndAlso _
                            Not (objDevicetAuthData.CardAuthSetting.CardType2 = objUserInfo.UserAuthData.CardType))) Then
                            objItem.UserAuthData.AuthData = ""
                            objItem.UserAuthData.AuthData2 = ""
                            objItem.UserAuthData.CardType = ""
                            objItem.UserAuthData.AuthDataSize = "0"
                            objItem.UserAuthData.DeviceAuthMethod = ""
                        End If

                        'リミットの精査を行う。
                        InitLimitValue(objItem.AuthUserSetting, objMyDeviceInfo.IsMonoMachine)
                        ' InitLimitValue runs last, so a monochrome target gets its colour and
                        ' black-and-white limits switched off before the item is returned.
                        objRet.Add(objItem)
                    End If

                End If
            Next
            Return objRet

        End Function
        Private Shared Function GetTrackName(ByVal strClipTrackName As String, ByVal objMyTrackCollection As CTrackInfoCollection) As String
            ' Returns the clip name if some track in the collection has exactly that name,
            ' otherwise an empty string. The collection must not be Nothing, which callers ensure
            ' through IsVisibleTrackSetting.
            Dim strRet As String = ""
            For Each objMy As CTrackInfo In objMyTrackCollection
                If objMy.TrackSetting.TrackName = strClipTrackName Then
                    strRet = strClipTrackName
                    Exit For
                End If
            Next
            Return strRet
        End Function

        ''' <summary>
        ''' ペースト項目情報の取得
        ''' </summary>
        ''' <param name="objClipUserInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function PasteItem(ByVal objClipUserInfo As CUserInfo) As CUserInfo
            ' AuthUserSetting goes through Copy(). From the counter, only AuthNo and UserType are
            ' carried, so other counter values start as in a new CUserInfo. UserAuthData also
            ' goes through Copy().
            Dim objRet As New CUserInfo
            With objRet
                .AuthUserSetting = objClipUserInfo.AuthUserSetting.Copy()
                With .AuthCounter
                    .AuthNo = objClipUserInfo.AuthCounter.AuthNo
                    .UserType = objClipUserInfo.AuthCounter.UserType
                End With
                ' EditFlag and ExecuteCounterClear are taken from the clip entry unchanged.
                .EditFlag = objClipUserInfo.EditFlag
                .ExecuteCounterClear = objClipUserInfo.ExecuteCounterClear
                .UserAuthData = objClipUserInfo.UserAuthData.Copy()
            End With
            Return objRet
        End Function
        ''' <summary>
        ''' リミットの値の初期化
        ''' </summary>
        ''' <param name="objAuthUserSetting">対象となるユーザー別リミット設定情報</param>
        ''' <remarks></remarks>
        Private Shared Sub InitLimitValue(ByRef objAuthUserSetting As CAuthUserSetting, ByVal IsMonochrome As Boolean)
            ' A limit that is switched off is stored as "0". On a monochrome device the colour and
            ' black-and-white limits are also switched off and zeroed even when they were on; the
            ' total and box limits do not depend on the colour mode. Example: on a monochrome
            ' device, ColorPrint on at "500" ends off at "0", while TotalPrint on at "500" stays
            ' as it is.
            With objAuthUserSetting
                If Not .TotalPrint.IsLimitOn Then .TotalPrint.Limit = "0"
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

        Public Shared Sub SettingDefaultCollection(ByVal objUserCollection As CUserInfoCollection)
            ' Replaces each non-numeric limit value, an empty one included, with "0", whether or
            ' not that limit is switched on. The loop ends at the first Nothing entry, so entries
            ' after it are left unchanged.
            Dim objUser As CUserInfo

            For Each objUser In objUserCollection
                If (objUser Is Nothing) Then
                    Exit Sub
                End If

                With objUser.AuthUserSetting
                    If (Not IsNumeric(.TotalPrint.Limit)) Then
                        .TotalPrint.Limit = "0"
                    End If

                    If (Not IsNumeric(.ColorPrint.Limit)) Then
                        .ColorPrint.Limit = "0"
                    End If

                    If (Not IsNumeric(.BwPrint.Limit)) Then
                        .BwPrint.Limit = "0"
                    End If

                    If (Not IsNumeric(.BoxNumberLimit.Limit)) Then
                        .BoxNumberLimit.Limit = "0"
                    End If
                End With
            Next
        End Sub

        Public Shared Function GetReferLevelItemList(ByVal blnMultiEdit As Boolean) As ArrayList
            ' Yields values "0" to "5" with resource captions. In multi-edit mode an item whose
            ' value and caption are both empty comes first.
            Dim alReferLevel As New ArrayList
            With alReferLevel
                If (blnMultiEdit) Then
                    .Add(New CComboBoxListItem("", ""))
                End If
                .Add(New CComboBoxListItem("0", Library.CResource.GetResource("UserReferLevel_0", "", "")))
                .Add(New CComboBoxListItem("1", Library.CResource.GetResource("UserReferLevel_1", "", "")))
                .Add(New CComboBoxListItem("2", Library.CResource.GetResource("UserReferLevel_2", "", "")))
                .Add(New CComboBoxListItem("3", Library.CResource.GetResource("UserReferLevel_3", "", "")))
                .Add(New CComboBoxListItem("4", Library.CResource.GetResource("UserReferLevel_4", "", "")))
                .Add(New CComboBoxListItem("5", Library.CResource.GetResource("UserReferLevel_5", "", "")))
            End With
            Return alReferLevel
        End Function

        Public Shared Function GetUserBoxCount(ByVal strUserName As String, ByVal strServerName As String, ByVal objUserBoxList As CUserBoxList, ByVal blnAuthTypeServer As Boolean) As Integer
            ' Counts Private and PrivateAndPublic boxes created by strUserName. Under server
            ' authentication the box's server name must also equal strServerName, so a box of the
            ' same user name on another server is not counted.
            Dim intRet As Integer = 0
            For Each objBox As CBoxInfo In objUserBoxList
                With objBox
                    If .ComInf.BoxAttribute.Attribute = "Private" Or .ComInf.BoxAttribute.Attribute = "PrivateAndPublic" Then
                        If (.CreateInf.UserName = strUserName) Then
                            If (blnAuthTypeServer) Then
                                If (.ServerName = strServerName) Then
                                    intRet += 1
                                End If
                            Else
                                intRet += 1
                            End If
                        End If
                    End If
                End With
            Next
            Return intRet
        End Function

        Public Shared Function GetPublicBoxCount(ByVal objUserBoxList As CUserBoxList, ByVal blnAuthTypeServer As Boolean) As Integer
            ' Counts only boxes whose attribute is exactly "Public"; PrivateAndPublic boxes are
            ' counted by GetUserBoxCount instead.
            Dim intRet As Integer = 0
            For Each objBox As CBoxInfo In objUserBoxList
                With objBox
                    If (.ComInf.BoxAttribute.Attribute = "Public") Then
                        intRet += 1
                    End If
                End With
            Next
            Return intRet
        End Function

        Public Shared Sub InitReferGroupList(ByVal objUserInfo As CUserInfo)
            ' Creates the list when it is Nothing and fills an empty list with numbered groups; a
            ' list that already has items is left as it is. The loop bound is
            ' SUBITEM_ACCOUNT_STOP, whose value is 20, so groups "1" to "20" are created.
            Dim objReferLicence As CUserReferLicenceGroup
            With objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting
                If (.ReferGroupList Is Nothing) Then
                    .ReferGroupList = New CUserReferGroupCollection
                End If
                If (.ReferGroupList.Count = 0) Then
                    For intLoop As Integer = 1 To SUBITEM_ACCOUNT_STOP
                        objReferLicence = New CUserReferLicenceGroup
                        objReferLicence.ReferGroupNo = intLoop.ToString()
                        .ReferGroupList.Add(objReferLicence)
                    Next
                End If
            End With
        End Sub

        ''' <summary>
        ''' ICカード重複をチェックする
        ''' </summary>
        ''' <param name="objUserInfo">対象となるユーザー情報</param>
        ''' <param name="intListIndex">リストビューのインデックス値</param>
        ''' <param name="objUserDataCollection">ユーザーリスト</param>
        ''' <param name="objAuthSetting">認証設定リスト</param>
        ''' <returns>ICカード重複結果</returns>
        ''' <remarks></remarks>
        Public Shared Function IsDuplicate_IcCard(ByVal objUserInfo As CUserInfo, _
                                           ByVal intListIndex As Integer, _
                                           ByVal objUserDataCollection As CUserInfoCollection, _
                                           ByVal objAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
            ' True if another live user using context authentication has the same non-empty card
            ' ID and the same card type. IDs are compared ignoring case, like the upper-casing
            ' Validator uses.
            Dim index As Integer = 0
            Dim objUserData As CUserInfo
            Dim blnReturnValue As Boolean = False

            With objUserDataCollection
                For index = 0 To .Count - 1
                    objUserData = .Item(index)
                    ' intListIndex skips the entry under test, and -1 compares against all
                    ' entries. The DeviceAuthMethod checked is that of the listed user, not that
                    ' of the user under test.
                    If index <> intListIndex AndAlso _
                       Not (objUserData.IsDeleted) _
                        AndAlso (Not objUserData.UserAuthData.DeviceAuthMethod = "") AndAlso objUserData.UserAuthData.DeviceAuthMethod = Fixed.CONTEXT_AUTHENTICATION _
                        AndAlso (Not objUserData.UserAuthData.AuthData = "") AndAlso String.Equals(objUserData.UserAuthData.AuthData, objUserInfo.UserAuthData.AuthData, StringComparison.OrdinalIgnoreCase) _
                        AndAlso (objUserData.UserAuthData.CardType = objUserInfo.UserAuthData.CardType) Then
                        blnReturnValue = True
                        Exit For
                    End If
                Next
            End With
            Return blnReturnValue
        End Function
        Public Shared Function IsDuplicate_IcCard(ByVal objFromData As CUserInfoCollection, ByRef objToData As CUserInfoCollection, ByRef DeviceAuthMethod As String) As Boolean
            ' Compares every card in objFromData with every live card in objToData and clears the
            ' ID of each source entry that clashes, so the source list is changed in place. No
            ' entry can match unless DeviceAuthMethod equals CONTEXT_AUTHENTICATION; otherwise the
            ' result is False.
            Dim blnRet As Boolean = False
            For index = 0 To objFromData.Count - 1
                With objFromData.Item(index)
                    For idx2 = 0 To objToData.Count - 1
                        If objToData.Item(idx2).IsDeleted Then Continue For

                        If (DeviceAuthMethod = Fixed.CONTEXT_AUTHENTICATION AndAlso _
                            Not (.UserAuthData.AuthData = "") AndAlso _
                            .UserAuthData.AuthData.ToUpper.Equals(objToData.Item(idx2).UserAuthData.AuthData.ToUpper) AndAlso _
                            .UserAuthData.CardType = objToData.Item(idx2).UserAuthData.CardType) Then
                            blnRet = True
                            ' Once cleared, the ID fails the non-empty test, so the remaining
                            ' comparisons for this entry cannot match again. Example: a source
                            ' "0a1f" of type X against a target "0A1F" of type X becomes empty,
                            ' and the result is True.
                            .UserAuthData.AuthData = ""

                        End If
                    Next
                End With
            Next
            Return blnRet
        End Function
        Public Shared Sub updateForReffer(ByVal objUserInfoList As CUserInfoCollection, ByVal objReferLicenceSetting As CReferLicenceSetting)
            ' Folds each user's enabled refer groups into a single refer level and switches group
            ' mode off. intLevelSettingCount encodes the modes, with 2 for level on and 1 for
            ' group on, so 3 means both; 0 or 2 leaves the level as it was. Users with no
            ' ReferLicence or no group list are skipped.
            Dim intLevelSettingCount As Integer
            Dim intTmpReferLevel As Integer
            Dim intIndex, intGroupNo, intReferLevel As Integer

            For Each objUserInfo As CUserInfo In objUserInfoList
                If Not objUserInfo.AuthUserSetting.ReferLicence Is Nothing Then
                    If Not objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList Is Nothing Then
                        With objReferLicenceSetting
                            ' Reset for each user, so one user's levels never carry over to the
                            ' next.
                            intLevelSettingCount = 0
                            intTmpReferLevel = 0
                            intReferLevel = 0
                            If (objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel) Then
                                intLevelSettingCount = 2
                            End If
                            If (objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.IsEnableReferGroup) Then
                                intLevelSettingCount += 1
                            End If
                            ' Group mode is switched off for every processed user, whatever the
                            ' outcome below.
                            objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.IsEnableReferGroup = False

                            For intIndex = 0 To objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count - 1
                                ' Each enabled group is disabled. When its number is numeric and
                                ' no greater than the setting's group count, it contributes the
                                ' ReferPossibleLevel found at the same list position intIndex, and
                                ' the highest such level wins. Example: enabled groups at
                                ' positions 0 and 2 with levels "2" and "4" give 4.
                                If objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intIndex).IsEnable Then
                                    objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intIndex).IsEnable = False
                                    If (IsNumeric(objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intIndex).ReferGroupNo)) Then
                                        intGroupNo = CInt(objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intIndex).ReferGroupNo)
                                        If (.ReferLicenceGroupList.Count >= intGroupNo AndAlso IsNumeric(.ReferLicenceGroupList(intIndex).ReferPossibleLevel)) Then
                                            intTmpReferLevel = CInt(.ReferLicenceGroupList(intIndex).ReferPossibleLevel)
                                            If (intReferLevel < intTmpReferLevel) Then
                                                intReferLevel = intTmpReferLevel
                                            End If
                                        End If
                                    End If
                                End If
                            Next intIndex
                            ' Group mode only: the level mode is switched on and set to the
                            ' highest group level, or to 0 if no group contributed.
                            If (intLevelSettingCount = 1) Then
                                objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = True
                                objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel() = intReferLevel
                            ElseIf (intLevelSettingCount = 3) Then
                                If (IsNumeric(objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel)) Then
                                    intTmpReferLevel = CInt(objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel)
                                    If (intReferLevel < intTmpReferLevel) Then
                                        intReferLevel = intTmpReferLevel
                                    End If
                                End If
                                objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel() = intReferLevel
                            End If
                        End With
                    End If
                End If
            Next
        End Sub
#End Region

    End Class
End Namespace
