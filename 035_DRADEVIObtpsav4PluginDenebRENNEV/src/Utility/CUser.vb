' Validates, counts, copies and pastes user-authentication records for a device, and builds the
' list-view columns that display them. Validator holds the per-row rules. In order, it runs field
' validation, the PIN rules, password strength, department membership, user-name duplicates, and
' card-ID format and duplicates, and it stops at the first failure. The bulk validators only walk
' a collection and call Validator with each row's position, so the row is never compared with
' itself. Error details travel through the shared Validater object's ErrorStatus and ErrorItem
' fields, a returned resource key and the row's EditFlag. The copy and paste paths produce rows
' flagged or copied for the target, strip data the target cannot use and normalise limits through
' InitLimitValue before adding them.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v2.Library.Combo

Namespace Utility

    ''' <summary>
    ''' Holds no instance state: every member is Shared or a constant. All data arrives through
    ''' parameters, and results leave through return values, ByRef arguments or changes made to the
    ''' passed records and collections, such as their EditFlag.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Column identifiers for the user list view, passed to each CListColumn by
        ''' CreateListColumns and CreateVLANListColumns. They are fixed IDs, not positions: when the
        ''' monochrome layout leaves out the colour and black-and-white limit columns, the columns
        ''' after them keep their IDs but sit two places earlier.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NAME As Integer = 1
        Public Const SUBITEM_ADDRESS As Integer = 2
        Public Const SUBITEM_PRINT_ENABLED As Integer = 3
        Public Const SUBITEM_ENABLED_COPY As Integer = 4
        Public Const SUBITEM_ENABLED_SCAN As Integer = 5
        Public Const SUBITEM_ENABLED_FAX As Integer = 6
        Public Const SUBITEM_ENABLED_BOX As Integer = 7
        Public Const SUBITEM_ENABLED_PRINT As Integer = 8
        Public Const SUBITEM_ENABLED_PRINT_SEND As Integer = 9
        Public Const SUBITEM_TOTAL_LIMIT As Integer = 10
        Public Const SUBITEM_COLOR_LIMIT_MANAGE As Integer = 11
        Public Const SUBITEM_BW_LIMIT_MANAGE As Integer = 12
        Public Const SUBITEM_BOX_OWNERNUMBER As Integer = 13
        Public Const SUBITEM_BOX_LIMIT_MANAGE As Integer = 14
        Public Const SUBITEM_SCANTOUSB_LIMIT_MANAGE As Integer = 15
        Public Const SUBITEM_ADDRESSMANUALINPUT_MANAGE As Integer = 16
        Public Const SUBITEM_ENABLE_AUTHDEVICE As Integer = 17
        Public Const SUBITEM_MOBILE_PRINT As Integer = 18
        Public Const SUBITEM_ENABLE_WEBBROWSER As Integer = 19
        Public Const SUBITEM_ENABLE_FILEUPLOAD As Integer = 20
        Public Const SUBITEM_ENABLE_FILEDOWNLOAD As Integer = 21
        Public Const SUBITEM_ENABLE_USBTOBOX As Integer = 22
        Public Const SUBITEM_ACCOUNT_STOP As Integer = 23
        ' データの確定処理。入力データのチェックを行う
        Public Shared Function Validator(ByRef objUserInfo As DataObjectV71.Device.UserAuth.CUserInfo, _
                                         ByVal objSecurity As DataObjectV71.Device.AdminSetting.Permanent.CSecurity, _
                                         ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting, _
                                         ByVal intListIndex As Integer, _
                                         ByVal objUserCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                         ByVal objTrackCollection As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                         ByVal blnDoTrackSetting As Boolean, _
                                         ByRef strErrorResource As String, _
                                         ByVal objDeviceInfo As DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean
            ' Cleared first so that a True result always leaves an empty resource key. Every
            ' failure path below writes its own key before returning False, and the first failing
            ' check ends the method, so later checks never run for that row.
            strErrorResource = ""
            ' Common field validation of AuthUserSetting runs before any PIN, password, department
            ' or duplicate check. On failure the message resource is built from the status and
            ' format pattern that the Validater object recorded. The checks below write the same
            ' shared Validater fields, so those fields describe only the most recent failure.
            If Validater.Execute(objUserInfo.AuthUserSetting) = False Then
                objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If
            ' A PIN is required only when the device pairs card authentication with the
            ' ICCardAuthPINCodeAuth action, or biometric authentication with the
            ' OneOnMultiPINCodeAuth action. For every other method or action the PIN is not looked
            ' at here. Both branches apply the same three tests in order: present, numeric, exact
            ' length.
            If objDeviceInfo.DeviceAuthMethod = "CardAuth" Then
                If objDeviceInfo.CardAuthSetting.CardActionSetting = "ICCardAuthPINCodeAuth" Then
                    ' An empty PIN fails as Necessary. ErrorStatus and ErrorItem are set by hand
                    ' here because Execute above has already passed, and ToResource reads them to
                    ' pick the message.
                    If objUserInfo.AuthUserSetting.PINCode.Equals("") = True OrElse objUserInfo.AuthUserSetting.PINCode.Equals(String.Empty) = True OrElse objUserInfo.AuthUserSetting.PINCode = Nothing Then
                        objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                        Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.Necessary
                        Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.PINCode
                        strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                        Return False
                    Else
                        ' Integer.TryParse decides whether the PIN is numeric: "1234" passes and
                        ' "12a4" fails with Numeric. Because the parse target is an Integer, a
                        ' digit string above 2147483647, such as "12345678901", also fails as
                        ' Numeric before the length test is reached.
                        Dim PinCode As String = objUserInfo.AuthUserSetting.PINCode
                        Dim nPinCode As Integer = 0
                        If Integer.TryParse(PinCode, nPinCode) = False Then
                            objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                            Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.Numeric
                            Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.PINCode
                            strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                            Return False
                        End If

                        ' The required digit count is stored as a string, so it is compared with
                        ' the PIN length converted to text. PinCodeDigit "4" accepts "0042"
                        ' (length 4 gives "4") and rejects "123" (length 3 gives "3") with
                        ' StrFixLength. Leading zeros count, because the string is measured, not
                        ' the parsed number.
                        If objDeviceInfo.CardAuthSetting.PinCodeDigit.Equals(objUserInfo.AuthUserSetting.PINCode.Length.ToString()) = False Then
                            objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                            Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.StrFixLength
                            Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.PINCode
                            strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                            Return False
                        End If
                    End If
                End If
            ElseIf objDeviceInfo.DeviceAuthMethod = "BiometricAuth" Then
                ' Biometric counterpart of the card PIN rule: the same empty, numeric and
                ' fixed-length tests, but the digit count comes from
                ' BiometricAuthSetting.PinCodeDigit instead of CardAuthSetting.
                If objDeviceInfo.BiometricAuthSetting.BioActionSetting = "OneOnMultiPINCodeAuth" Then
                    If objUserInfo.AuthUserSetting.PINCode.Equals("") = True OrElse objUserInfo.AuthUserSetting.PINCode.Equals(String.Empty) = True OrElse objUserInfo.AuthUserSetting.PINCode = Nothing Then
                        objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                        Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.Necessary
                        Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.PINCode
                        strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                        Return False
                    Else
                        Dim PinCode As String = objUserInfo.AuthUserSetting.PINCode
                        Dim nPinCode As Integer = 0
                        If Integer.TryParse(PinCode, nPinCode) = False Then
                            objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                            Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.Numeric
                            Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.PINCode
                            strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                            Return False
                        End If

                        ' Example: with BiometricAuthSetting.PinCodeDigit "6", "123456" passes and
                        ' "12345" fails as StrFixLength.
                        If objDeviceInfo.BiometricAuthSetting.PinCodeDigit.Equals(objUserInfo.AuthUserSetting.PINCode.Length.ToString()) = False Then
                            objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                            Validater.ErrorStatus = Constant.Fixed.ERR_STATUS.StrFixLength
                            Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.PINCode
                            strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                            Return False
                        End If
                    End If
                End If
            End If

            ' パスワード一致チェック
            If objAuthSetting.AuthMode.IsAuthTypeServer() = False Then
                ' Password rules apply only when the authentication mode is not a server type; for
                ' server modes the password is not checked here. A failure names the Password item
                ' and returns a fixed resource key, Error_PasswordAgreement_Variable, instead of
                ' one built from ErrorStatus.
                If SecurityValidator(objUserInfo, objSecurity) = False Then
                    Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.Password
                    objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                    strErrorResource = "Error_PasswordAgreement_Variable"
                    Return False
                End If
            End If

            ' Department membership is checked only when the caller asks for it. A user with no
            ' TrackName passes. Otherwise the name must equal the TrackName of some entry in
            ' objTrackCollection: "Sales" is accepted only if a track named "Sales" exists, and
            ' fails otherwise with ValidateError_TrackNameNoEntry.
            If blnDoTrackSetting = True Then
                With objUserInfo.AuthUserSetting
                    If .TrackName = "" Then
                        ' ユーザーデータは、部門管理では無かった場合、チェックなし
                    Else
                        ' ユーザーデータは、部門管理だった場合
                        Dim blnFind As Boolean = False
                        For Each objTrack As DataObjectV71.Device.UserAuth.CTrackInfo In objTrackCollection
                            If .TrackName = objTrack.TrackSetting.TrackName Then
                                blnFind = True
                                Exit For
                            End If
                        Next
                        If blnFind = False Then
                            objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnError
                            strErrorResource = "ValidateError_TrackNameNoEntry"
                            Return False
                        End If
                    End If
                End With
            End If

            ' ユーザー名重複チェック
            ' 20091106
            ' >
            ' ■［認証方式］・「サーバー認証」テスト月例報告書　ID9
            ' テストID　　：　ID9
            ' 不具合内容：
            ' ［認証方式］が「サーバー認証」の状態で、複数サーバーにおいて「ユーザー名」が同一のデータが登録された時、
            ' 登録処理中にエラーとなった。
            ' エラーメッセージの内容は「DBエラー」だった。
            ' 考慮事項：
            ' 該当文具として、サーバー認証の場合、ユーザー名の重複チェックは行わないことが正しい。
            ' <
            Dim strArray(objUserCollection.Count - 1) As String
            ' Both arrays are sized to the whole collection and indexed by row, so the slots of
            ' skipped rows stay Nothing. Array.Sort places Nothing before every string, and
            ' BinarySearch compares those entries the same way, so the gaps do not disturb the
            ' searches below.
            Dim strAuthDataArray(objUserCollection.Count - 1) As String
            For nLoop As Integer = 0 To objUserCollection.Count - 1
                ' A row takes part only if it exists, is not deleted, is not the row being
                ' validated (intListIndex), has a user name and has an empty server name. The
                ' card-ID array is filled under the same filter, so a card ID held by a nameless
                ' or server-bound row is never seen as a duplicate.
                If objUserCollection.Item(nLoop) IsNot Nothing _
                    AndAlso objUserCollection.Item(nLoop).IsDeleted = False _
                    AndAlso intListIndex <> nLoop _
                    AndAlso objUserCollection.Item(nLoop).AuthUserSetting.UserName <> "" _
                    AndAlso objUserCollection.Item(nLoop).AuthUserSetting.ServerName.Equals("") = True Then
                    strArray(nLoop) = objUserCollection.Item(nLoop).AuthUserSetting.UserName
                    ' Card IDs are stored upper-cased, and the candidate is upper-cased at the
                    ' search further down, so the ID duplicate test ignores letter case: "0a1b"
                    ' matches an existing "0A1B".
                    strAuthDataArray(nLoop) = objUserCollection.Item(nLoop).UserAuthData.AuthData.ToUpper
                End If
            Next
            ' ユーザー名をソート（ソートしないと二分検索結果が不正になる）
            Array.Sort(strArray)
            ' The array was sorted because BinarySearch needs sorted input; it returns an index
            ' when found and a negative number otherwise, so > -1 means another qualifying row has
            ' this name. The default string comparer is case-sensitive, so "Alice" and "alice" do
            ' not clash. The test runs only when this user has no server name, and it sets
            ' OnErrorDuplicate, a flag distinct from the OnError used by the other checks.
            If objUserInfo.AuthUserSetting.ServerName.Equals("") = True _
                AndAlso Array.BinarySearch(strArray, objUserInfo.AuthUserSetting.UserName) > -1 Then
                objUserInfo.EditFlag = CEnumDefine.EEditFlag.OnErrorDuplicate
                strErrorResource = "ValidateError_UserNameDuplicated"
                Return False
            End If

            With objUserInfo
                ' Card IDs are checked only for card authentication and only when an ID was
                ' entered; an empty ID passes. Every other DeviceAuthMethod reaches Case Else with
                ' no card checks. The type tests run in a fixed order and the first matching flag
                ' decides the required length, so a record with several true flags is judged by
                ' the earliest branch.
                Select Case objDeviceInfo.DeviceAuthMethod
                    Case "CardAuth"
                        ' ICカード認証データコード重複チェック
                        If .UserAuthData.AuthData.Length > 0 Then
                            ' The format failures in this chain set the IcCard_ID_Input_Error item
                            ' and the ValidateError_Format key but leave EditFlag unchanged,
                            ' unlike the PIN, track and name checks above. Lengths are counted in
                            ' characters of the ID text: the IsHid, IsLegicPid, IsMifarePid,
                            ' IsHidiClass, IsFelicaPrivate and IsAndroid branches each require
                            ' exactly 32.
                            If .UserAuthData.IsHid Then
                                '最大文字数チェック機能追加
                                If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                                    Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                    strErrorResource = "ValidateError_Format"
                                    Return False
                                End If
                            ' The IsFcfCampus, IsFcfGeneral and IsSsfc branches share one required
                            ' length, 544 characters.
                            ElseIf .UserAuthData.IsFcfCampus OrElse .UserAuthData.IsFcfGeneral Then
                                '最大文字数チェック機能追加
                                If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
                                    Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                    strErrorResource = "ValidateError_Format"
                                    Return False
                                End If
                            ElseIf .UserAuthData.IsSsfc Then
                                '最大文字数チェック機能追加
                                If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
                                    Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                    strErrorResource = "ValidateError_Format"
                                    Return False
                                End If
                            ElseIf .UserAuthData.IsLegicPid Then
                                '最大文字数チェック機能追加
                                If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                                    Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                    strErrorResource = "ValidateError_Format"
                                    Return False
                                End If
                            ElseIf .UserAuthData.IsMifarePid Then
                                '最大文字数チェック機能追加
                                If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                                    Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                    strErrorResource = "ValidateError_Format"
                                    Return False
                                End If
                            ElseIf .UserAuthData.IsHidiClass Then
                                '最大文字数チェック機能追加
                                If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                                    Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                    strErrorResource = "ValidateError_Format"
                                    Return False
                                End If
                            ElseIf .UserAuthData.IsFelicaPrivate Then
                                '最大文字数チェック機能追加
                                If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                                    Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                    strErrorResource = "ValidateError_Format"
                                    Return False
                                End If
                            ' IsMultiple sets no fixed length of its own; its only test is for an
                            ' empty ID.
                            ElseIf .UserAuthData.IsMultiple Then
                                If objUserInfo.UserAuthData.AuthData.Length = 0 Then
                                    Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                    strErrorResource = "ValidateError_Format"
                                    Return False
                                End If
                            ElseIf .UserAuthData.IsAndroid Then
                                ' 最大文字数チェック機能追加
                                If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                                    Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                    strErrorResource = "ValidateError_Format"
                                    Return False
                                End If
                            ' Among extra card types, only the one whose CardType is
                            ' ExtraCardType_117 is limited, to at most 256 characters. Any other
                            ' extra type passes with any length here, though it still meets the
                            ' even-length hex test below.
                            ElseIf .UserAuthData.IsExtraCardType Then
                                ' ExtraCardType_117の文字数チェック（256文字以内）
                                If (.UserAuthData.CardType = "ExtraCardType_117") AndAlso (objUserInfo.UserAuthData.AuthData.Length > 256) Then
                                    Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                    strErrorResource = "ValidateError_Format"
                                    Return False
                                End If
                            ' A record whose CardType is "Felica" but which matched none of the
                            ' flags above needs exactly 16 characters. Every remaining type falls
                            ' to the 8-character rule, for example "0A1B2C3D".
                            ElseIf .UserAuthData.CardType = "Felica" Then
                                ' Felicaの文字数チェック
                                If objUserInfo.UserAuthData.AuthData.Length <> 16 Then
                                    Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                    strErrorResource = "ValidateError_Format"
                                    Return False
                                End If
                            Else
                                If .UserAuthData.AuthData.Length <> 8 Then
                                    Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                    strErrorResource = "ValidateError_Format"
                                    Return False
                                End If
                            End If

                            ' 偶数桁16進数チェック機能追加
                            ' ExtraCardType_117以外なら、奇数桁チェックを行う
                            If (.UserAuthData.CardType <> "ExtraCardType_117") AndAlso (objUserInfo.UserAuthData.AuthData.Length > 0) Then
                                ' Every type except ExtraCardType_117 must be whole bytes in
                                ' hexadecimal: first an even length, then each pair parsed as one
                                ' byte. "0A1B" gives pairs "0A" and "1B" and passes; "0A1" fails
                                ' the even test and "0G1B" fails on "0G". Both failures give
                                ' ValidateError_HexFormat.
                                If objUserInfo.UserAuthData.AuthData.Length Mod 2 <> 0 Then
                                    Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                    strErrorResource = "ValidateError_HexFormat"
                                    Return False
                                End If
                                Dim nicardbyte As Byte
                                Dim strLoopBuffer As String = objUserInfo.UserAuthData.AuthData
                                ' Length \ 2 is integer division, so a 32-character ID gives 16
                                ' pairs read at offsets 0, 2, up to 30. AllowHexSpecifier accepts
                                ' upper- and lower-case digits without a 0x prefix, and any two
                                ' hex digits fit in a Byte, since FF is 255.
                                For nLoop As Integer = 0 To strLoopBuffer.Length \ 2 - 1
                                    If Byte.TryParse(strLoopBuffer.Substring(nLoop * 2, 1) & strLoopBuffer.Substring((nLoop * 2) + 1, 1), System.Globalization.NumberStyles.AllowHexSpecifier, Nothing, nicardbyte) = False Then
                                        Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                        strErrorResource = "ValidateError_HexFormat"
                                        Return False
                                    End If
                                Next
                            End If
                            ' The duplicate-ID search runs last, after the format checks, over the
                            ' upper-cased IDs gathered in the row loop above; a hit gives
                            ' Message_IcCard_Repeat_Error. Only rows that passed the user-name
                            ' filter contributed, so IDs of rows with a server name or no user
                            ' name are not compared.
                            Array.Sort(strAuthDataArray)
                            If Array.BinarySearch(strAuthDataArray, objUserInfo.UserAuthData.AuthData.ToUpper) > -1 Then
                                Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "Message_IcCard_Repeat_Error"
                                Return False
                            End If
                        End If
                    ' Other authentication methods, biometric included, add no ID checks, so
                    ' reaching the final Return means every check passed.
                    Case Else
                End Select
            End With
            Return True
        End Function
        ''' <summary>
        ''' 部門情報の使用許諾チェック（表示可能かのチェク）
        ''' </summary>
        ''' <param name="objDeviceInfo">デバイス情報</param>
        ''' <returns>True:表示可能,False:表示不可</returns>
        Public Shared Function IsVisibleTrackSetting(ByVal objDeviceInfo As DataObjectV71.CDevice) As Boolean

            ' Returns True only when authentication is combined with department management and a
            ' track collection exists. An existing but empty collection still gives True, after
            ' which GetTrackName finds no match and returns an empty name.
            With objDeviceInfo.DeviceData
                '認証使用の時、部門管理データが無いなら非表示
                If .Authentication.AuthSetting.IsTrackWithAuthentication Then
                    If .Authentication.TrackCollection Is Nothing Then
                        Return False
                    End If
                    Return True
                Else
                    Return False
                End If
            End With
        End Function

        ''' <summary>
        ''' Validates only rows whose EditFlag is Appended. The list index still counts every row,
        ''' so Validator excludes the right position when it collects names and card IDs. The
        ''' Boolean result and the shared strErrorResource are overwritten for each row, so the
        ''' failures Validator marks remain visible only as EditFlag values.
        ''' </summary>
        Public Shared Sub ImportDataValidator(ByVal objUserCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                              ByVal objSecurity As DataObjectV71.Device.AdminSetting.Permanent.CSecurity, _
                                              ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting, _
                                              ByVal objTrackCollection As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal blnDoTrackSetting As Boolean, _
                                              ByVal objDeviceInfo As DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting, _
                                              ByVal IsMonochrome As Boolean)
            Dim strErrorResource As String = ""
            Dim nListIndex As Integer = 0
            For Each objUserInfo As DataObjectV71.Device.UserAuth.CUserInfo In objUserCollection
                If objUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If Not objUserInfo Is Nothing Then
                        ' Limits are normalised before validation: a limit that is switched off is
                        ' stored as "0", and on a monochrome device the colour and black-and-white
                        ' limits are switched off before Validator sees the row.
                        InitLimitValue(objUserInfo.AuthUserSetting, IsMonochrome)
                    End If
                    Validator(objUserInfo, objSecurity, objAuthSetting, nListIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)
                End If
                nListIndex += 1
            Next
        End Sub

        ''' <summary>
        ''' データの一斉確定処理。入力データのチェックを行う
        ''' </summary>
        Public Shared Sub AllValidator(ByVal objUserCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                       ByVal objSecurity As DataObjectV71.Device.AdminSetting.Permanent.CSecurity, _
                                       ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting, _
                                       ByVal objTrackCollection As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                       ByVal blnDoTrackSetting As Boolean, _
                                       ByVal objDeviceInfo As DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting, _
                                       ByVal IsMonochrome As Boolean)
            ' Validates every row in collection order, with the same per-row limit preparation as
            ' ImportDataValidator but without the Appended filter. The index passed on is the
            ' row's position, so Validator skips the row itself when collecting names and card
            ' IDs.
            Dim strErrorResource As String = ""
            Dim nListIndex As Integer = 0
            For Each objUserInfo As DataObjectV71.Device.UserAuth.CUserInfo In objUserCollection
                If Not objUserInfo Is Nothing Then
                    InitLimitValue(objUserInfo.AuthUserSetting, IsMonochrome)
                End If
                Validator(objUserInfo, objSecurity, objAuthSetting, nListIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)
                nListIndex += 1
            Next
        End Sub

        ''' <summary>
        ''' データの一斉必須チェック
        ''' </summary>
        ''' <param name="objAuthSetting">[IN] 認証タブ情報</param>
        ''' <param name="objSecurity">[IN] OMSセキュリティー情報</param>
        ''' <param name="objUserCollection">[IN] ユーザー情報リスト</param>
        ''' <param name="objDeviceInfo">[IN] AuthDeviceSetting</param>
        Public Shared Sub AllValidator(ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting, _
                                       ByVal objSecurity As DataObjectV71.Device.AdminSetting.Permanent.CSecurity, _
                                       ByVal objTrackCollection As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                       ByVal blnDoTrackSetting As Boolean, _
                                       ByVal objUserCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                       ByVal objOriginalUserCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                       ByVal objDeviceInfo As DataObjectV71.Device.AdminSetting.Permanent.CAuthDeviceSetting, _
                                       ByVal IsMonochrome As Boolean)


            ' Unlike the other overload, this one also reclassifies rows that pass. Rows are
            ' matched with objOriginalUserCollection by position, so the two collections must keep
            ' existing users in the same order. Rows marked Deleted are not validated but still
            ' occupy positions.
            Dim strErrorResource As String = ""
            Dim intListIndex As Integer = 0
            With objUserCollection
                For intListIndex = 0 To .Count - 1

                    If Not .Item(intListIndex) Is Nothing Then
                        InitLimitValue(.Item(intListIndex).AuthUserSetting, IsMonochrome)
                    End If
                    If .Item(intListIndex) IsNot Nothing AndAlso .Item(intListIndex).EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                        '確定処理（必須チェック）を行う
                        If Validator(.Item(intListIndex), objSecurity, objAuthSetting, intListIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo) = True Then
                            ' A passing row beyond the end of objOriginalUserCollection is new:
                            ' with 3 rows there and 5 here, rows 3 and 4 become Appended. A
                            ' passing row inside that range becomes Registered when Equals reports
                            ' it unchanged from the row at the same index, and Modified otherwise.
                            ' A failing row keeps the flag Validator left, such as OnError or
                            ' OnErrorDuplicate.
                            If intListIndex > objOriginalUserCollection.Count - 1 Then
                                '新規
                                .Item(intListIndex).EditFlag = CEnumDefine.EEditFlag.Appended
                            Else
                                If .Item(intListIndex).Equals(objOriginalUserCollection.Item(intListIndex)) Then
                                    '変更なし
                                    .Item(intListIndex).EditFlag = CEnumDefine.EEditFlag.Registered
                                Else
                                    '更新
                                    .Item(intListIndex).EditFlag = CEnumDefine.EEditFlag.Modified
                                End If

                            End If

                        End If
                    End If
                Next

            End With

        End Sub

        ''' <summary>
        ''' ユーザー重複チェック
        ''' </summary>
        ''' <param name="objUserInfo">ユーザーデータ</param>
        ''' <param name="intListIndex">ListIndex</param>
        ''' <param name="objUserDataCollection">ユーザーデータ一覧</param>
        ''' <param name="objAuthSetting">認証方式設定データ</param>
        ''' <returns>True:ユーザー重複有り</returns>
        Public Shared Function IsDuplicate(ByVal objUserInfo As DataObjectV71.Device.UserAuth.CUserInfo, _
                                           ByVal intListIndex As Integer, _
                                           ByVal objUserDataCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                           ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting) As Boolean

            'サーバー認証の場合
            If objAuthSetting.AuthMode.AuthType = "Server" Then
                ' Server authentication turns the user-name duplicate test off entirely, so under
                ' that type pasted users are never rejected by name; only the exact AuthType
                ' "Server" takes this path.
                Return False
            End If

            ' Scans every row except intListIndex; GetPasteEnableData passes -1, so no row is
            ' skipped. Deleted rows and rows without a user name are ignored, and the first equal
            ' name ends the scan. Because nameless rows are excluded, an empty candidate name can
            ' never match.
            Dim blnDuplicate As Boolean = False
            With objUserDataCollection
                For nLoop As Integer = 0 To .Count - 1
                    Dim objIter As DataObjectV71.Device.UserAuth.CUserInfo = .Item(nLoop)
                    If nLoop <> intListIndex _
                        AndAlso Not objIter.IsDeleted() _
                        AndAlso objIter.AuthUserSetting.UserName <> "" _
                        AndAlso objIter.AuthUserSetting.UserName = objUserInfo.AuthUserSetting.UserName Then
                        blnDuplicate = True
                        Exit For

                    End If
                Next
            End With

            Return blnDuplicate
        End Function

        ''' <summary>
        '''データ件数カウント
        ''' </summary>
        Public Shared Sub DataCount(ByVal objAuthentication As DataObjectV71.Device.CAuthentication, _
                                    ByRef intMaxCount As Integer, _
                                    ByRef intEntryCount As Integer, _
                                    ByRef intEmptyCount As Integer, _
                                    ByRef intErrorCount As Integer)
            ' Capacity comes from GetMaxCount, but in DeviceAndExtServer mode it is replaced by
            ' the AssignedAuthUser value, since there the internal database holds only the
            ' assigned share.
            intMaxCount = GetMaxCount(objAuthentication)

            ' デバイス＆外部サーバー認証の場合、内部DBの件数は使用できる件数になる
            If objAuthentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                intMaxCount = CInt(objAuthentication.AuthSetting.AuthMode.AssignedAuthUser)
            End If

            ' All ByRef outputs are reset here, so the values the caller passes in are ignored.
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            ' Counts come from each row's IsEntry and IsError flags across the whole
            ' UserCollection. Empty is the capacity left over: intMaxCount 100 with 30 entries and
            ' 5 errors gives intEmptyCount 100 - (30 + 5) = 65.
            For Each objUserInfo As DataObjectV71.Device.UserAuth.CUserInfo In objAuthentication.UserCollection
                If objUserInfo.IsEntry = True Then
                    intEntryCount += 1
                End If
                If objUserInfo.IsError = True Then
                    intErrorCount += 1
                End If
            Next
            intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
        End Sub

        ''' <summary>
        '''VLANデータ件数カウント
        ''' </summary>
        Public Shared Sub DataCountVLAN(ByVal objAuthentication As DataObjectV71.Device.CAuthentication, _
                                    ByRef intMaxCount As Integer, _
                                    ByRef intEntryCount As Integer, _
                                    ByRef intEmptyCount As Integer, _
                                    ByRef intErrorCount As Integer)
            ' Same counting as DataCount, but the base capacity comes from GetMaxCountVLAN, which
            ' ignores the department mode. DeviceAndExtServer again overrides it with
            ' AssignedAuthUser.
            intMaxCount = GetMaxCountVLAN(objAuthentication)

            ' デバイス＆外部サーバー認証の場合、内部DBの件数は使用できる件数になる
            If objAuthentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                intMaxCount = CInt(objAuthentication.AuthSetting.AuthMode.AssignedAuthUser)
            End If

            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            ' Example: an AuthType other than None with AssignedAuthUser 50, 10 entries and no
            ' errors gives a maximum of 50 and an empty count of 40.
            For Each objUserInfo As DataObjectV71.Device.UserAuth.CUserInfo In objAuthentication.UserCollection
                If objUserInfo.IsEntry = True Then
                    intEntryCount += 1
                End If
                If objUserInfo.IsError = True Then
                    intErrorCount += 1
                End If
            Next
            intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
        End Sub
        ''' <summary>
        '''最大件数取得
        ''' </summary>
        Public Shared Function GetMaxCountVLAN(ByVal objAuthentication As DataObjectV71.Device.CAuthentication) As Integer
            ' VLAN capacity is zero when authentication is off (AuthType "None") and
            ' AssignedAuthUser otherwise, whatever the department mode.
            Dim intMaxCount As Integer = 0
            With objAuthentication.AuthSetting
                If .AuthMode.AuthType = "None" Then
                    intMaxCount = 0
                Else
                    intMaxCount = .AuthMode.AssignedAuthUser
                End If
            End With
            Return intMaxCount
        End Function
        ''' <summary>
        ''' 状態正常データ数を数える
        ''' </summary>
        ''' <param name="objAuthentication">ユーザ情報</param>
        ''' <param name="intOKCount">データ件数</param>
        Public Shared Sub OKDataCount(ByVal objAuthentication As DataObjectV71.Device.CAuthentication, _
                                      ByRef intOKCount As Integer)
            ' Adds to the value already in intOKCount instead of starting from zero, so a caller
            ' must clear it first to get a plain count. A row counts when it is an entry, is not
            ' in error and is not deleted. The non-short-circuit And calls all three methods on
            ' every row.
            For Each objUserInfo As DataObjectV71.Device.UserAuth.CUserInfo In objAuthentication.UserCollection
                If objUserInfo.IsEntry() = True And objUserInfo.IsError() = False And objUserInfo.IsDeleted() = False Then
                    intOKCount += 1
                End If
            Next
        End Sub
        ''' <summary>
        ''' Capacity by mode: no authentication gives 0 whatever the department mode. Authentication
        ''' without department management gives the device's MaxEntry capability. Authentication
        ''' with department management gives AssignedAuthUser. For example, an AuthType other than
        ''' None, TrackType "None" and MaxEntry 1000 give 1000.
        ''' </summary>
        Public Shared Function GetMaxCount(ByVal objAuthentication As DataObjectV71.Device.CAuthentication) As Integer
            Dim intMaxCount As Integer = 0
            With objAuthentication.AuthSetting
                If .AuthMode.AuthType = "None" AndAlso .TrackMode.TrackType = "None" Then
                    intMaxCount = 0
                ElseIf .AuthMode.AuthType = "None" Then
                    intMaxCount = 0
                ElseIf .TrackMode.TrackType = "None" Then
                    intMaxCount = objAuthentication.AuthCapability.MaxEntry
                Else
                    intMaxCount = .AuthMode.AssignedAuthUser
                End If
            End With
            Return intMaxCount
        End Function

        ''' <summary>
        ''' リストビューのデータが編集されているかどうか
        ''' </summary>
        ''' <param name="objUserCollection">ユーザーデータ一覧</param>
        Public Shared Function IsEdited(ByVal objUserCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection) As Boolean
            ' Delegates to the collection's own IsEdited, so what counts as edited is decided by
            ' the collection type.
            Return objUserCollection.IsEdited
        End Function

        ''' <summary>
        '''Errorデータ有無チェック
        ''' </summary>
        Public Shared Function IsError(ByVal objUserCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection) As Boolean
            Return objUserCollection.IsError
        End Function

        ''' <summary>
        ''' 認証可能な登録台数分のユーザーをコピーする
        ''' </summary>
        Public Shared Function AuthUser(ByVal objFromData As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                        ByVal objToData As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                        ByVal blnDoEnableInit As Boolean, _
                                        ByVal objDeviceInfo As DataObjectV71.CDevice) As Integer

            ' Every row of objFromData is prepared and added, with no capacity check in this
            ' method, so the return value always equals objFromData.Count. The source rows
            ' themselves are changed, and the same objects are passed to objToData.Add.
            Dim nCount As Integer = 0

            For nListIndex As Integer = 0 To objFromData.Count - 1
                ' Each row is marked Appended, which is the flag ImportDataValidator selects on.
                ' Its twenty reference groups are created if the list is missing or empty.
                objFromData.Item(nListIndex).EditFlag = CEnumDefine.EEditFlag.Appended
                InitReferGroupList(objFromData.Item(nListIndex))
                ' With blnDoEnableInit, the print, send and function permissions below are all
                ' switched on and the counters are kept. Without it, the permissions stay as they
                ' are and every counter in the five counter lists is reset to "0". A single call
                ' takes only one of the two paths.
                If blnDoEnableInit = True Then
                    With objFromData.Item(nListIndex).AuthUserSetting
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
                    With objFromData.Item(nListIndex).AuthCounter
                        ' カウンタをクリアする
                        For Each objCounter As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter In .CopyCounterList
                            objCounter.Count = "0"
                        Next
                        For Each objCounter As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter In .PrintCounterList
                            objCounter.Count = "0"
                        Next
                        For Each objCounter As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter In .ScanFaxCounterList
                            objCounter.Count = "0"
                        Next
                        For Each objCounter As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter In .TotalCounterList
                            objCounter.Count = "0"
                        Next
                        For Each objCounter As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter In .TotalSizeCounterList
                            objCounter.Count = "0"
                        Next
                    End With
                End If
                ' TrackID is cleared on both paths. The department name survives only if the
                ' device shows department settings and a track of the same name exists in its
                ' collection; otherwise it ends up empty.
                With objFromData.Item(nListIndex).AuthUserSetting
                    ' 部門データの設定(外部IDもクリア)
                    If IsVisibleTrackSetting(objDeviceInfo) Then
                        .TrackID = ""
                        .TrackName = GetTrackName(.TrackName, objDeviceInfo.DeviceData.Authentication.TrackCollection)
                    Else
                        .TrackID = ""
                        .TrackName = ""
                    End If
                End With
                ' Biometric data is always dropped. An AuthData of Nothing becomes an empty string
                ' with size "0", so later code that reads AuthData.Length, as Validator does, gets
                ' a string.
                With objFromData.Item(nListIndex)
                    ' 生体認証データをクリアする
                    .AuthUserSetting.BiometricAuthData = ""

                    With .UserAuthData()
                        If .AuthData Is Nothing Then
                            .AuthData = ""
                            .AuthDataSize = "0"
                        End If
                    End With
                End With
                objToData.Add(objFromData.Item(nListIndex))
                nCount += 1
            Next
            Return nCount
        End Function
        ''' <summary>
        ''' 空き件数を求める
        ''' </summary>
        Public Shared Function GetEmptyCount(ByVal objAuthentication As DataObjectV71.Device.CAuthentication) As Integer
            ' Calls DataCount only for its third output, the empty count; the maximum, entry and
            ' error counts are computed and discarded.
            Dim m As Integer, n As Integer, o As Integer, p As Integer
            DataCount(objAuthentication, m, n, o, p)
            Return o
        End Function
        ' Viewの為のリストカラム作成
        Public Shared Function CreateListColumns(ByVal IsMonochrom As Boolean) As MainControl.CListView.CListColumnCollection
            ' Builds the column set for the user list: status, name and address first, then the
            ' function-limit column with its per-function permission columns, then the limit, box
            ' and device columns. Each column gets its SUBITEM ID, a localised header from
            ' CResource, a width, an alignment and a final Boolean. Every left-aligned column
            ' passes True and every centred column passes False.
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_NAME, Library.CResource.GetResource("ListColumn_UserName", "", ""), 100, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ADDRESS, Library.CResource.GetResource("ListColumn_UserAddress", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_PRINT_ENABLED, Library.CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLED_COPY, Library.CResource.GetResource("EnableCopy", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLED_SCAN, Library.CResource.GetResource("EnableScan", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLED_FAX, Library.CResource.GetResource("EnableFaxSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLED_BOX, Library.CResource.GetResource("EnableBox", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLED_PRINT, Library.CResource.GetResource("EnablePrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLED_PRINT_SEND, Library.CResource.GetResource("EnablePrintSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_TOTAL_LIMIT, Library.CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, HorizontalAlignment.Left, True))
                ' Monochrome devices get no colour or black-and-white limit columns, matching
                ' InitLimitValue, which switches those limits off for monochrome devices.
                If IsMonochrom <> True Then
                    .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_COLOR_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, HorizontalAlignment.Left, True))
                    .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_BW_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BwLimit", "", ""), 90, HorizontalAlignment.Left, True))
                End If
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_BOX_OWNERNUMBER, Library.CResource.GetResource("ListColumn_BoxNumber", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_BOX_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BoxLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_SCANTOUSB_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_ScanToUSBSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ADDRESSMANUALINPUT_MANAGE, Library.CResource.GetResource("EnableAddressManualInput", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLE_AUTHDEVICE, Library.CResource.GetResource("ListColumn_EnableAuthDevice", "", ""), 250, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLE_WEBBROWSER, Library.CResource.GetResource("ListColumn_EnableWebBrowser", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLE_FILEUPLOAD, Library.CResource.GetResource("ListColumn_EnableFileUpload", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLE_FILEDOWNLOAD, Library.CResource.GetResource("ListColumn_EnableFileDownload", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLE_USBTOBOX, Library.CResource.GetResource("EnableUSBtoBox", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ACCOUNT_STOP, Library.CResource.GetResource("AccountStop", "", ""), 90, HorizontalAlignment.Center, False))

            End With

            Return objListColumnCollection
        End Function
        ' Viewの為のリストカラム作成
        Public Shared Function CreateVLANListColumns(ByVal IsMonochrom As Boolean) As MainControl.CListView.CListColumnCollection
            ' VLAN layout: identical to CreateListColumns except that the web browser, file upload
            ' and file download columns are left out. The monochrome rule for the two limit
            ' columns is the same.
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_NAME, Library.CResource.GetResource("ListColumn_UserName", "", ""), 100, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ADDRESS, Library.CResource.GetResource("ListColumn_UserAddress", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_PRINT_ENABLED, Library.CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLED_COPY, Library.CResource.GetResource("EnableCopy", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLED_SCAN, Library.CResource.GetResource("EnableScan", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLED_FAX, Library.CResource.GetResource("EnableFaxSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLED_BOX, Library.CResource.GetResource("EnableBox", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLED_PRINT, Library.CResource.GetResource("EnablePrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLED_PRINT_SEND, Library.CResource.GetResource("EnablePrintSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_TOTAL_LIMIT, Library.CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, HorizontalAlignment.Left, True))
                If IsMonochrom <> True Then
                    .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_COLOR_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, HorizontalAlignment.Left, True))
                    .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_BW_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BwLimit", "", ""), 90, HorizontalAlignment.Left, True))
                End If
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_BOX_OWNERNUMBER, Library.CResource.GetResource("ListColumn_BoxNumber", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_BOX_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BoxLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_SCANTOUSB_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_ScanToUSBSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ADDRESSMANUALINPUT_MANAGE, Library.CResource.GetResource("EnableAddressManualInput", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLE_AUTHDEVICE, Library.CResource.GetResource("ListColumn_EnableAuthDevice", "", ""), 250, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ENABLE_USBTOBOX, Library.CResource.GetResource("EnableUSBtoBox", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(CUser.SUBITEM_ACCOUNT_STOP, Library.CResource.GetResource("AccountStop", "", ""), 90, HorizontalAlignment.Center, False))

            End With

            Return objListColumnCollection
        End Function
        ' Viewカラム再設定
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, _
                                           ByVal lstView As ListView)
            ' ListView.Clear removes every item as well as every column, so rows must be reloaded
            ' after the columns are rebuilt. Columns are then added in the collection's order
            ' through each CListColumn's AddColumn.
            With lstView
                .Clear()
                For Each objColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ' セキュリティーチェック
        Public Shared Function SecurityValidator(ByVal objUserInfo As DataObjectV71.Device.UserAuth.CUserInfo, _
                                                 ByVal objSecurity As DataObjectV71.Device.AdminSetting.Permanent.CSecurity) As Boolean
            ' Password strength is enforced only when the high security level or password
            ' agreement is switched on; otherwise any password, even an empty one, passes. The
            ' minimum length is passed on as text.
            If objSecurity.IsSerurityLevelHigh = True OrElse objSecurity.IsPasswordAgreement = True Then
                If PasswordAgreementOk(objUserInfo.AuthUserSetting.Password, objSecurity.MinPasswordLength) = False Then
                    Return False
                End If
            End If
            Return True
        End Function

        ' パスワードの一致チェック。
        Public Shared Function PasswordAgreementOk(ByVal _Password As String, ByVal sMinPasswordLength As String) As Boolean
            ' The TryParse result is ignored: an unparsable minimum leaves nMinPasswordLength at
            ' 0, so only the empty-password and same-character rules remain.
            Dim nMinPasswordLength As Integer
            Int32.TryParse(sMinPasswordLength, nMinPasswordLength)

            ' パスワード文字数チェック
            If String.IsNullOrEmpty(_Password) Then
                ' Nothing and an empty password never pass.
                Return False
            End If
            ' Length rule: with minimum "8", "abc12" (5 characters) fails and "abc12345" passes.
            If _Password.Length < nMinPasswordLength Then
                Return False
            End If

            '全て同じ文字のみのパスワードだったら設定出来ない。
            If _Password.Equals(New String(_Password(0), _Password.Length)) Then
                'パスワードは全部同じ文字で設定するとエラー（エラー内容、そんな事知ってる人が設定するか！）
                Return False
            End If

            ' Reaching this point also means the password is not one repeated character: "aaaa"
            ' equals New String("a"c, 4) and is rejected above, while "aaab" passes.
            Return True
        End Function

        ''' <summary>
        ''' 登録可能な項目だけをPasteした状態で取得します。
        ''' </summary>
        ''' <param name="objClipDeviceManagementInfo">クリップボードの機器管理情報</param>
        ''' <param name="objClipUserCollection">クリップボードのデータ</param>
        ''' <param name="objMyDeviceInfo">貼り付け先の機器情報</param>
        ''' <param name="objMyDeviceManagementInfo">貼り付け先の機器管理情報</param>
        ''' <returns>登録可能なデータ</returns>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                       ByVal objClipUserCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                       ByVal objMyDeviceInfo As DataObjectV71.CDevice, _
                                       ByVal objMyDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As DataObjectV71.Device.UserAuth.CUserInfoCollection
            ' Builds a new collection from clipboard users for pasting into the target device. A
            ' clipboard user is taken only if neither its user name nor its card ID and type
            ' already exist on the target. Accepted users are copied into a new CUserInfo by
            ' PasteItem, then trimmed to what the target accepts.
            Dim objNewUsers As New DataObjectV71.Device.UserAuth.CUserInfoCollection

            With objNewUsers
                '貼り付け先の機器に未登録ユーザー分登録可能設定
                For Each objClipUserInfo As DataObjectV71.Device.UserAuth.CUserInfo In objClipUserCollection
                    ' A list index of -1 makes both duplicate checks compare against every target
                    ' row. The name check is skipped entirely under server authentication, while
                    ' the card check applies to CardAuth rows in any mode.
                    If IsDuplicate(objClipUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting) = False _
                        AndAlso IsDuplicate_IcCard(objClipUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting) = False Then
                        Dim objNewUser As DataObjectV71.Device.UserAuth.CUserInfo = PasteItem(objClipUserInfo)
                        If Not objNewUser Is Nothing Then

                            ' サーバー認証の場合はパスワードは張り付けず空にする
                            If objMyDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                                objNewUser.AuthUserSetting.Password = ""
                            End If

                            ' 部門データの設定
                            If IsVisibleTrackSetting(objMyDeviceInfo) Then
                                objNewUser.AuthUserSetting.TrackName = GetTrackName(objNewUser.AuthUserSetting.TrackName, objMyDeviceInfo.DeviceData.Authentication.TrackCollection)
                            Else
                                objNewUser.AuthUserSetting.TrackName = ""
                            End If

                            'Card情報を設定
                            With objMyDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting
                                ' Card data is kept only when the target can use it; otherwise
                                ' AuthData, AuthData2, CardType, AuthDataSize and DeviceAuthMethod
                                ' are all cleared. With multi-card selection on, both sides must
                                ' use CardAuth and the clipboard CardType must appear in
                                ' EnableCardTypeList; cardTypeChange records that the type was
                                ' found. For example, a "Felica" card pasted onto a target whose
                                ' list holds only other types loses its ID.
                                If .CardAuthSetting.IsMultiCardTypeSelectEnable = True Then
                                    If .DeviceAuthMethod = "CardAuth" AndAlso objClipUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                                        Dim cardTypeChange As Boolean = False
                                        For index As Integer = 0 To .CardAuthSetting.EnableCardTypeList.Count - 1
                                            If objClipUserInfo.UserAuthData.CardType = .CardAuthSetting.EnableCardTypeList(index).CardType Then
                                                cardTypeChange = True
                                                Exit For
                                            End If
                                        Next
                                        If cardTypeChange = False Then
                                            objNewUser.UserAuthData.AuthData = ""
                                            objNewUser.UserAuthData.AuthData2 = ""
                                            objNewUser.UserAuthData.CardType = ""
                                            objNewUser.UserAuthData.AuthDataSize = "0"
                                            objNewUser.UserAuthData.DeviceAuthMethod = ""
                                        End If
                                    Else
                                        objNewUser.UserAuthData.AuthData = ""
                                        objNewUser.UserAuthData.AuthData2 = ""
                                        objNewUser.UserAuthData.CardType = ""
                                        objNewUser.UserAuthData.AuthDataSize = "0"
                                        objNewUser.UserAuthData.DeviceAuthMethod = ""
                                    End If
                                Else
                                    ' With multi-card selection off, card data survives only if
                                    ' both sides use CardAuth and the clipboard CardType equals
                                    ' the target's CardType or CardType2. Any single mismatch
                                    ' clears the same five fields.
                                    If .DeviceAuthMethod <> "CardAuth" OrElse objClipUserInfo.UserAuthData.DeviceAuthMethod <> "CardAuth" _
                                    OrElse (.CardAuthSetting.CardType <> objClipUserInfo.UserAuthData.CardType _
                                    AndAlso .CardAuthSetting.CardType2 <> objClipUserInfo.UserAuthData.CardType) Then
                                        objNewUser.UserAuthData.AuthData = ""
                                        objNewUser.UserAuthData.AuthData2 = ""
                                        objNewUser.UserAuthData.CardType = ""
                                        objNewUser.UserAuthData.AuthDataSize = "0"
                                        objNewUser.UserAuthData.DeviceAuthMethod = ""
                                    End If
                                End If
                            End With


                            ' Limits are normalised last, using the target device's monochrome
                            ' flag, so colour and black-and-white limits copied from a colour
                            ' device are switched off when pasted onto a monochrome one.
                            InitLimitValue(objNewUser.AuthUserSetting, objMyDeviceInfo.IsMonoMachine)

                            .Add(objNewUser)
                        End If
                    End If
                Next
            End With

            Return objNewUsers
        End Function
        'VLAN
        Public Shared Function GetPasteEnableDataVLAN(ByVal objClipDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                       ByVal objClipUserCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                       ByVal objMyDeviceInfo As DataObjectV71.CDevice, _
                                       ByVal objMyDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As DataObjectV71.Device.UserAuth.CUserInfoCollection
            ' VLAN variant of GetPasteEnableData: the same duplicate, password and card rules, but
            ' all target data comes from DeviceDataVLAN. The department name is always cleared
            ' instead of being matched against a track list.
            Dim objNewUsers As New DataObjectV71.Device.UserAuth.CUserInfoCollection

            With objNewUsers
                '貼り付け先の機器に未登録ユーザー分登録可能設定
                For Each objClipUserInfo As DataObjectV71.Device.UserAuth.CUserInfo In objClipUserCollection
                    If IsDuplicate(objClipUserInfo, -1, objMyDeviceInfo.DeviceDataVLAN.Authentication.UserCollection, objMyDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting) = False _
                        AndAlso IsDuplicate_IcCard(objClipUserInfo, -1, objMyDeviceInfo.DeviceDataVLAN.Authentication.UserCollection, objMyDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting) = False Then
                        Dim objNewUser As DataObjectV71.Device.UserAuth.CUserInfo = PasteItem(objClipUserInfo)
                        If Not objNewUser Is Nothing Then

                            ' サーバー認証の場合はパスワードは張り付けず空にする
                            If objMyDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                                objNewUser.AuthUserSetting.Password = ""
                            End If

                            ' 部門データの設定
                            objNewUser.AuthUserSetting.TrackName = ""


                            'Card情報を設定
                            With objMyDeviceInfo.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting
                                ' Card filtering reads the VLAN AuthDeviceSetting. A target whose
                                ' VLAN and main settings differ can therefore keep a card here
                                ' that GetPasteEnableData would drop, or drop one it would keep.
                                If .CardAuthSetting.IsMultiCardTypeSelectEnable = True Then
                                    If .DeviceAuthMethod = "CardAuth" AndAlso objClipUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                                        Dim cardTypeChange As Boolean = False
                                        For index As Integer = 0 To .CardAuthSetting.EnableCardTypeList.Count - 1
                                            If objClipUserInfo.UserAuthData.CardType = .CardAuthSetting.EnableCardTypeList(index).CardType Then
                                                cardTypeChange = True
                                                Exit For
                                            End If
                                        Next
                                        If cardTypeChange = False Then
                                            objNewUser.UserAuthData.AuthData = ""
                                            objNewUser.UserAuthData.AuthData2 = ""
                                            objNewUser.UserAuthData.CardType = ""
                                            objNewUser.UserAuthData.AuthDataSize = "0"
                                            objNewUser.UserAuthData.DeviceAuthMethod = ""
                                        End If
                                    Else
                                        objNewUser.UserAuthData.AuthData = ""
                                        objNewUser.UserAuthData.AuthData2 = ""
                                        objNewUser.UserAuthData.CardType = ""
                                        objNewUser.UserAuthData.AuthDataSize = "0"
                                        objNewUser.UserAuthData.DeviceAuthMethod = ""
                                    End If
                                Else
                                    If .DeviceAuthMethod <> "CardAuth" OrElse objClipUserInfo.UserAuthData.DeviceAuthMethod <> "CardAuth" _
                                    OrElse (.CardAuthSetting.CardType <> objClipUserInfo.UserAuthData.CardType _
                                    AndAlso .CardAuthSetting.CardType2 <> objClipUserInfo.UserAuthData.CardType) Then
                                        objNewUser.UserAuthData.AuthData = ""
                                        objNewUser.UserAuthData.AuthData2 = ""
                                        objNewUser.UserAuthData.CardType = ""
                                        objNewUser.UserAuthData.AuthDataSize = "0"
                                        objNewUser.UserAuthData.DeviceAuthMethod = ""
                                    End If
                                End If
                            End With


                            ' As in the main variant, limits are normalised with the device's
                            ' IsMonoMachine flag, which is not part of the VLAN data.
                            InitLimitValue(objNewUser.AuthUserSetting, objMyDeviceInfo.IsMonoMachine)

                            .Add(objNewUser)
                        End If
                    End If
                Next
            End With

            Return objNewUsers
        End Function
        'VLAN
        '#7054対応 移動 Start
        ' クリップボードの部門名が貼り付け先の部門名リストに存在しているならば、クリップボードの部門名を、
        ' 存在していないならば""を返す
        Private Shared Function GetTrackName(ByVal strClipTrackName As String, _
                                             ByVal objMyTrackCollection As DataObjectV71.Device.UserAuth.CTrackInfoCollection) As String

            ' Linear search over the target tracks; the first equal name wins and the clipboard
            ' name is returned unchanged. An empty collection or no match gives "", which
            ' Validator accepts as no department.
            Dim strTrackName As String = ""

            For Each objMyTrack As DataObjectV71.Device.UserAuth.CTrackInfo In objMyTrackCollection
                If objMyTrack.TrackSetting.TrackName = strClipTrackName Then
                    strTrackName = strClipTrackName
                    Exit For
                End If
            Next
            Return strTrackName
        End Function
        '#7054対応 移動 End
        ''' <summary>
        ''' ユーザー情報を新しいデータとしてコピーする
        ''' </summary>
        ''' <param name="objClipUserInfo">クリップボードのデータ</param>
        ''' <returns>ペースト用データ</returns>
        Private Shared Function PasteItem(ByVal objClipUserInfo As DataObjectV71.Device.UserAuth.CUserInfo) As DataObjectV71.Device.UserAuth.CUserInfo
            ' Builds a fresh CUserInfo instead of reusing the clipboard object. Settings and card
            ' data come through their Copy methods. Of the counters, only AuthNo and UserType are
            ' carried over, so the counter lists keep whatever a new CUserInfo starts with.
            ' EditFlag and ExecuteCounterClear are copied as they are.
            Dim objNewUserInfo As New DataObjectV71.Device.UserAuth.CUserInfo
            With objNewUserInfo
                .AuthUserSetting = objClipUserInfo.AuthUserSetting.Copy
                With .AuthCounter
                    .AuthNo = objClipUserInfo.AuthCounter.AuthNo
                    .UserType = objClipUserInfo.AuthCounter.UserType
                End With
                .EditFlag = objClipUserInfo.EditFlag
                .ExecuteCounterClear = objClipUserInfo.ExecuteCounterClear
                .UserAuthData = objClipUserInfo.UserAuthData.Copy
            End With
            Return objNewUserInfo
        End Function

        ''' <summary>
        ''' デフォルト値を初期化する
        ''' </summary>
        ''' <param name="objAuthUserSetting">初期値</param>
        Private Shared Sub InitLimitValue(ByRef objAuthUserSetting As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByVal IsMonochrome As Boolean)
            ' Keeps each stored limit consistent with its switch: a limit that is off is stored as
            ' "0". On a monochrome device an active colour or black-and-white limit is also
            ' switched off and zeroed, while total and box limits keep their values when on. For
            ' example, ColorPrint on with limit "500" on a monochrome device becomes off with "0".
            With objAuthUserSetting
                If .TotalPrint.IsLimitOn = False Then
                    .TotalPrint.Limit = "0"
                End If
                If .ColorPrint.IsLimitOn = False Then
                    .ColorPrint.Limit = "0"
                Else
                    If IsMonochrome Then
                        .ColorPrint.IsLimitOn = False
                        .ColorPrint.Limit = "0"
                    End If
                End If
                If .BwPrint.IsLimitOn = False Then
                    .BwPrint.Limit = "0"
                Else
                    If IsMonochrome Then
                        .BwPrint.IsLimitOn = False
                        .BwPrint.Limit = "0"
                    End If
                End If
                If .BoxNumberLimit.IsLimitOn = False Then
                    .BoxNumberLimit.Limit = "0"
                End If
            End With
        End Sub

        ''' <summary>
        ''' 規定値設定
        ''' </summary>
        ''' <param name="objUserCollection">ユーザー情報コレクション</param>
        Public Shared Sub SettingDefaultCollection(ByVal objUserCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection)

            ' Replaces any limit text that IsNumeric rejects, such as "" or "abc", with "0";
            ' numeric text such as "12" is left as it is. The loop stops at the first Nothing row,
            ' so rows after it are not normalised.
            For Each objUserInfo As DataObjectV71.Device.UserAuth.CUserInfo In objUserCollection
                If objUserInfo Is Nothing Then
                    Exit For
                End If
                With objUserInfo.AuthUserSetting
                    If IsNumeric(.TotalPrint.Limit) = False Then
                        .TotalPrint.Limit = "0"
                    End If
                    If IsNumeric(.ColorPrint.Limit) = False Then
                        .ColorPrint.Limit = "0"
                    End If
                    If IsNumeric(.BwPrint.Limit) = False Then
                        .BwPrint.Limit = "0"
                    End If
                    If IsNumeric(.BoxNumberLimit.Limit) = False Then
                        .BoxNumberLimit.Limit = "0"
                    End If
                End With
            Next

        End Sub

        ''' <summary>
        ''' リファレンスレベル用データ一覧を取得
        ''' </summary>
        Public Shared Function GetReferLevelItemList(ByVal blnMultiEdit As Boolean) As ArrayList
            ' Items carry the codes "0" to "5" with localised captions. For multi-edit the list
            ' starts with an extra item whose value and caption are both "", giving seven items
            ' instead of six.
            Dim objItemList As New ArrayList
            With objItemList
                '複数編集時で有れば未選択状態にする
                If blnMultiEdit = True Then
                    .Add(New CComboBoxListItem("", ""))
                End If

                .Add(New CComboBoxListItem("0", Library.CResource.GetResource("UserReferLevel_0", "", "")))
                .Add(New CComboBoxListItem("1", Library.CResource.GetResource("UserReferLevel_1", "", "")))
                .Add(New CComboBoxListItem("2", Library.CResource.GetResource("UserReferLevel_2", "", "")))
                .Add(New CComboBoxListItem("3", Library.CResource.GetResource("UserReferLevel_3", "", "")))
                .Add(New CComboBoxListItem("4", Library.CResource.GetResource("UserReferLevel_4", "", "")))
                .Add(New CComboBoxListItem("5", Library.CResource.GetResource("UserReferLevel_5", "", "")))
            End With

            Return objItemList
        End Function

        ''' <summary>
        ''' ユーザー毎のボックス数を計算
        ''' </summary>
        ''' <param name="strUserName">ユーザー名</param>
        ''' <param name="strServerName">サーバー名</param>
        ''' <param name="objUserBoxList">ユーザーボックスデータ</param>
        ''' <param name="blnAuthTypeServer">認証タイプがサーバー認証かでTrue</param>
        ''' <returns>ボックス所有数</returns>
        Public Shared Function GetUserBoxCount(ByVal strUserName As String, _
                                               ByVal strServerName As String, _
                                               ByVal objUserBoxList As DataObjectV71.Device.Box.CUserBoxList, _
                                               ByVal blnAuthTypeServer As Boolean) As Integer
            ' Counts boxes whose attribute is Private or PrivateAndPublic and whose creator's user
            ' name equals strUserName; public boxes never count. Under server authentication the
            ' box's ServerName must also match, so the same user name on two servers gets separate
            ' counts. The function name serves as the running total, starting at 0.
            GetUserBoxCount = 0
            For Each objBox As DataObjectV71.Device.Box.CBoxInfo In objUserBoxList
                If objBox.ComInf.BoxAttribute.Attribute = "Private" Or objBox.ComInf.BoxAttribute.Attribute = "PrivateAndPublic" Then
                    If objBox.CreateInf.UserName = strUserName Then
                        If blnAuthTypeServer = True Then
                            'サーバー使用時、自分のサーバーで作成されたボックスか判定
                            If objBox.ServerName = strServerName Then
                                GetUserBoxCount += 1
                            End If
                        Else
                            GetUserBoxCount += 1
                        End If
                    End If
                End If
            Next
        End Function

        ''' <summary>
        ''' 公開ボックス数を計算
        ''' </summary>
        ''' <param name="objUserBoxList">ユーザーボックスデータ</param>
        ''' <param name="blnAuthTypeServer">認証タイプがサーバー認証かでTrue</param>
        ''' <returns>ボックス所有数</returns>
        Public Shared Function GetPublicBoxCount(ByVal objUserBoxList As DataObjectV71.Device.Box.CUserBoxList, _
                                               ByVal blnAuthTypeServer As Boolean) As Integer
            ' Counts only boxes whose attribute is exactly "Public". PrivateAndPublic boxes are
            ' counted by GetUserBoxCount instead, so no box is counted by both methods.
            GetPublicBoxCount = 0
            For Each objBox As DataObjectV71.Device.Box.CBoxInfo In objUserBoxList
                If objBox.ComInf.BoxAttribute.Attribute = "Public" Then
                    GetPublicBoxCount += 1
                End If
            Next
        End Function

        ''' <summary>
        ''' ユーザー情報の参照グループリストを初期化
        ''' </summary>
        ''' <param name="objUserInfo">ユーザー情報</param>
        Public Shared Sub InitReferGroupList(ByVal objUserInfo As DataObjectV71.Device.UserAuth.CUserInfo)
            ' Ensures the user has reference groups: a missing list is created, and an empty list
            ' is filled with twenty groups numbered "1" to "20". A list that already holds any
            ' groups, even fewer than twenty, is left untouched.
            Dim objReferGrpSetting As DataObjectV71.Device.UserAuth.Parameter.CUserReferGroupSetting = objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting
            If objReferGrpSetting.ReferGroupList Is Nothing Then
                objReferGrpSetting.ReferGroupList = New DataObjectV71.Device.UserAuth.Parameter.CUserReferGroupCollection
            End If

            If objReferGrpSetting.ReferGroupList.Count = 0 Then
                Dim objGroup As DataObjectV71.Device.UserAuth.Parameter.CUserReferLicenceGroup
                For i As Integer = 1 To 20
                    objGroup = New DataObjectV71.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    objGroup.ReferGroupNo = i.ToString
                    objReferGrpSetting.ReferGroupList.Add(objGroup)
                Next
            End If
        End Sub

        ''' <summary>
        ''' ICカード認証データ重複チェック
        ''' </summary>
        Public Shared Function IsDuplicate_IcCard(ByVal objUserInfo As DataObjectV71.Device.UserAuth.CUserInfo, _
                                                  ByVal intListIndex As Integer, _
                                                  ByVal objUserDataCollection As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                                  ByVal objAuthSetting As DataObjectV71.Device.UserAuth.CAuthSetting) As Boolean
            ' Unlike IsDuplicate, there is no early return for server authentication, so this
            ' check runs under every authentication mode.
            Dim blnDuplicate As Boolean = False
            With objUserDataCollection
                For nLoop As Integer = 0 To .Count - 1
                    Dim objIter As DataObjectV71.Device.UserAuth.CUserInfo = .Item(nLoop)
                    ' intListIndex -1 compares against every row. Only CardAuth rows with a
                    ' non-empty ID count, and both ID and card type must match. The ID
                    ' comparison ignores case, so "0a" and "0A" are the same here, like
                    ' the upper-cased check in Validator.
                    If nLoop <> intListIndex _
                        AndAlso objIter.IsDeleted() = False _
                        AndAlso objIter.UserAuthData.DeviceAuthMethod = "CardAuth" _
                        AndAlso objIter.UserAuthData.AuthData <> "" _
                        AndAlso String.Equals(objIter.UserAuthData.AuthData, objUserInfo.UserAuthData.AuthData, StringComparison.OrdinalIgnoreCase) _
                        AndAlso objIter.UserAuthData.CardType = objUserInfo.UserAuthData.CardType Then
                        blnDuplicate = True
                        Exit For
                    End If
                Next
            End With
            Return blnDuplicate
        End Function
        ''' <summary>
        ''' Clears clashing card IDs between two collections. Every row of objFromData is compared
        ''' with every non-deleted row of objToData, and when the upper-cased IDs and the CardTypes
        ''' match, the source row's AuthData is set to "". For example, a source "0a1b" of type
        ''' Felica against a target "0A1B" of type Felica is cleared. The result is True if at least
        ''' one ID was cleared. Once an ID is cleared, the non-empty test stops it matching later
        ''' target rows.
        ''' </summary>
        Public Shared Function IsDuplicate_IcCard(ByVal objFromData As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                                  ByRef objToData As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                                  ByRef DeviceAuthMethod As String) As Boolean

            Dim blnDuplicate As Boolean = False
            With objFromData
                For nLoop As Integer = 0 To .Count - 1
                    Dim objIter As DataObjectV71.Device.UserAuth.CUserInfo = objFromData.Item(nLoop)
                    With objToData
                        For nLoop2 As Integer = 0 To .Count - 1
                            ' DeviceAuthMethod is only read. When it is not "CardAuth", no pair
                            ' matches and nothing changes.
                            If .Item(nLoop2).IsDeleted() = False _
                            AndAlso DeviceAuthMethod = "CardAuth" _
                            AndAlso objIter.UserAuthData.AuthData <> "" _
                            AndAlso objIter.UserAuthData.AuthData.ToUpper() = objToData.Item(nLoop2).UserAuthData.AuthData.ToUpper() _
                            AndAlso objIter.UserAuthData.CardType = objToData.Item(nLoop2).UserAuthData.CardType Then
                                blnDuplicate = True
                                objIter.UserAuthData.AuthData = ""
                            End If
                        Next
                    End With
                Next
            End With
            Return blnDuplicate
        End Function

        ''' <summary>
        ''' リファレンスタブ更新
        ''' </summary>
        ''' <param name="objUserInfoList">変更が反映されたUserInfo</param>
        Public Shared Sub updateForReffer(ByVal objUserInfoList As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                          ByVal objReferLicenceSetting As DataObjectV71.Device.AdminSetting.Permanent.CReferLicenceSetting)


            ' Folds each user's reference groups into the reference level; afterwards group-based
            ' reference is off and every group row is disabled. nOnlyOne encodes the starting
            ' state, 2 for level enabled plus 1 for group enabled, so 0 means neither, 1 groups
            ' only, 2 level only and 3 both.
            Dim objMyReferLicenceSetting As DataObjectV71.Device.AdminSetting.Permanent.CReferLicenceSetting = objReferLicenceSetting

            For Each objUserInfo As DataObjectV71.Device.UserAuth.CUserInfo In objUserInfoList
                If Not objUserInfo.AuthUserSetting.ReferLicence Is Nothing Then
                    If Not objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList Is Nothing Then
                        Dim nOnlyOne As Integer = 0
                        Dim nOldLevel As Integer = 0
                        Dim nNewLevel As Integer = 0

                        If objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = True Then
                            nOnlyOne = 2
                        End If
                        '参照グループの有効チェック
                        If objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.IsEnableReferGroup Then
                            nOnlyOne += 1
                        End If
                        objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.IsEnableReferGroup = False
                        ' nNewLevel becomes the highest numeric ReferPossibleLevel found for the
                        ' enabled groups, starting from 0. The entry read is the licence group at
                        ' the same position as the user's group row, and it is read only when the
                        ' licence list holds at least as many entries as that group's number.
                        For ReferGroupLoop As Integer = 0 To objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count - 1
                            If objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(ReferGroupLoop).IsEnable Then
                                objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(ReferGroupLoop).IsEnable = False
                                If IsNumeric(objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(ReferGroupLoop).ReferGroupNo) Then
                                    Dim intNo As Integer = CInt(objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(ReferGroupLoop).ReferGroupNo)
                                    If objMyReferLicenceSetting.ReferLicenceGroupList.Count >= intNo Then
                                        If IsNumeric(objMyReferLicenceSetting.ReferLicenceGroupList.Item(ReferGroupLoop).ReferPossibleLevel) Then
                                            nOldLevel = objMyReferLicenceSetting.ReferLicenceGroupList.Item(ReferGroupLoop).ReferPossibleLevel
                                            If nNewLevel < nOldLevel Then
                                                nNewLevel = nOldLevel
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next
                        ' Groups only (1): the level switch is turned on and set to the highest
                        ' group level, so enabled groups with possible levels 1 and 3 give level
                        ' 3. Both (3): the existing level is kept if it is higher, so level 4 with
                        ' groups at 1 and 3 stays 4. For 0 and 2 the level is not touched, though
                        ' the groups were still disabled above.
                        If nOnlyOne = 1 Then
                            objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = True
                            objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = nNewLevel
                        ElseIf nOnlyOne = 3 Then
                            If IsNumeric(objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel) Then
                                nOldLevel = objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                                If nNewLevel < nOldLevel Then
                                    nNewLevel = nOldLevel
                                End If
                            End If
                            objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = nNewLevel
                        End If
                    End If
                End If
            Next
        End Sub
    End Class

End Namespace
