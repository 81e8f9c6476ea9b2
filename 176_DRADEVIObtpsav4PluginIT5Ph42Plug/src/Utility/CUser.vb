Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.MainControl
Imports DRADEVIO.bt.psa.v2.Library
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Box
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace Utility
    ''' <summary>
    ''' Every member is Shared, so callers never create an instance. Apart from the Validater error
    ''' fields that Validator writes, all state it touches lives in the collections and settings
    ''' handed to each method.
    ''' </summary>
    Public Class CUser

#Region " Constant "

        ''' <summary>
        ''' Column keys for the user list view. CreateListColumns passes each one as the column's
        ''' subitem number, so the values must stay unique and keep matching whatever fills the row
        ''' cells.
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
        ''' <summary>
        ''' On monochrome devices CreateListColumns drops the colour and black-and-white limit
        ''' columns (11 and 12). The numbering keeps its gap, so later columns still use 13 and up.
        ''' </summary>
        Public Const SUBITEM_COLOR_LIMIT_MANAGE As Integer = 11
        Public Const SUBITEM_BW_LIMIT_MANAGE As Integer = 12

        ''' <summary>
        ''' Box owner and box limit columns keep fixed numbers whether or not 11 and 12 are shown.
        ''' </summary>
        Public Const SUBITEM_BOX_OWNERNUMBER As Integer = 13
        Public Const SUBITEM_BOX_LIMIT_MANAGE As Integer = 14

        Public Const SUBITEM_SCANTOUSB_LIMIT_MANAGE As Integer = 15
        Public Const SUBITEM_ADDRESSMANUALINPUT_MANAGE As Integer = 16


        ''' <summary>
        ''' Keys 17 to 23 are the per-feature switches. Each becomes one centred column in
        ''' CreateListColumns, in this order.
        ''' </summary>
        Public Const SUBITEM_ENABLE_AUTHDEVICE As Integer = 17
        Public Const SUBITEM_MOBILE_PRINT As Integer = 18
        Public Const SUBITEM_ENABLE_WEBBROWSER As Integer = 19
        Public Const SUBITEM_ENABLE_FILEUPLOAD As Integer = 20
        Public Const SUBITEM_ENABLE_FILEDOWNLOAD As Integer = 21
        Public Const SUBITEM_ENABLE_USBTOBOX As Integer = 22
        Public Const SUBITEM_ACCOUNT_STOP As Integer = 23
#End Region

        ''' <summary>
        ''' ユーザー情報チェック
        ''' </summary>
        ''' <param name="objUserInfo"></param>
        ''' <param name="objSecurity"></param>
        ''' <param name="objAuthSetting"></param>
        ''' <param name="intListIndex"></param>
        ''' <param name="objUserCollection"></param>
        ''' <param name="objTrackCollection"></param>
        ''' <param name="strErrorResource"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Validator(ByRef objUserInfo As CUserInfo, objSecurity As CSecurity _
                                        , objAuthSetting As DataObjectV613.Device.UserAuth.CAuthSetting _
                                        , intListIndex As Integer _
                                        , objUserCollection As CUserInfoCollection _
                                        , objTrackCollection As CTrackInfoCollection _
                                        , blnDoTrackSetting As Boolean _
                                        , ByRef strErrorResource As String _
                                        , ByVal objDeviceInfo As CAuthDeviceSetting _
                                        ) As Boolean
            '------------  Insert 2011/03/15 ここから
            strErrorResource = ""
            '------------  Insert 2011/03/15 ここまで

            '簡易PW必須チェック
            If Validater.Execute(objUserInfo.AuthUserSetting) = False Then
                '簡易PW未入力
                objUserInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                ' Every check in Validator follows this pattern. On the first failure it records
                ' the error and fills strErrorResource, then returns False, so later checks never
                ' run for that row. strErrorResource stays empty only when True comes back. Here
                ' Validater.Execute has already stored the status and format pattern, so the key
                ' is built from them rather than written as a fixed string.
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If
            ' Scratch target for the two TryParse calls below. Only whether parsing succeeds
            ' matters; the parsed number is not read.
            Dim tm_min As Integer
            '簡易PW正規表現チェック
            If "CardAuth".Equals(objDeviceInfo.DeviceAuthMethod) Then
                ' A PIN is demanded only in two cases: card authentication whose action setting is
                ' ICCardAuthPINCodeAuth, and, in the next branch, biometric authentication set to
                ' OneOnMultiPINCodeAuth. Any other device method or action skips both PIN checks.
                If "ICCardAuthPINCodeAuth".Equals(objDeviceInfo.CardAuthSetting.CardActionSetting) Then
                    ' An empty PIN gets status Necessary and a non-numeric one gets Numeric. Both
                    ' record PINCode as the failing item, so the resource built from the status
                    ' refers to that field's rule.
                    If objUserInfo.AuthUserSetting.PINCode.Equals("") OrElse objUserInfo.AuthUserSetting.PINCode.Equals(String.Empty) OrElse objUserInfo.AuthUserSetting.PINCode = Nothing Then
                        '簡易PW未入力
                        objUserInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                        Validater.ErrorStatus = Fixed.ERR_STATUS.Necessary
                        Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.PINCode
                        strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                        Return False
                    End If

                    ' Int32.TryParse decides what counts as numeric. "0123" passes (value 123) and
                    ' so does "-12", while "12a4" fails. "9999999999" also fails, because it
                    ' exceeds 2147483647, so a PIN of ten or more digits can be rejected as
                    ' Numeric even though every character is a digit.
                    If Int32.TryParse(objUserInfo.AuthUserSetting.PINCode, tm_min) = False Then
                        ' Errorだったら
                        objUserInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                        Validater.ErrorStatus = Fixed.ERR_STATUS.Numeric
                        Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.PINCode
                        strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                        Return False
                    End If
                End If
            ElseIf "BiometricAuth".Equals(objDeviceInfo.DeviceAuthMethod) Then
                ' Same two PIN checks as the card branch, with the same statuses and item, applied
                ' to biometric authentication with the PIN action.
                If "OneOnMultiPINCodeAuth".Equals(objDeviceInfo.BiometricAuthSetting.BioActionSetting) Then
                    If objUserInfo.AuthUserSetting.PINCode.Equals("") OrElse objUserInfo.AuthUserSetting.PINCode.Equals(String.Empty) OrElse objUserInfo.AuthUserSetting.PINCode = Nothing Then
                        '簡易PW未入力
                        objUserInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                        Validater.ErrorStatus = Fixed.ERR_STATUS.Necessary
                        Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.PINCode
                        strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                        Return False
                    End If

                    If Int32.TryParse(objUserInfo.AuthUserSetting.PINCode, tm_min) = False Then
                        ' Errorだったら
                        objUserInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                        Validater.ErrorStatus = Fixed.ERR_STATUS.Numeric
                        Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.PINCode
                        strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                        Return False
                    End If
                End If
            End If
            ' Password rules are checked only when the authentication mode is not server based.
            ' With server authentication the password is not examined here at all.
            If objAuthSetting.AuthMode.IsAuthTypeServer = False Then
                'パスワード一致チェック
                If SecurityValidator(objUserInfo, objSecurity) = False Then
                    ' SecurityValidator returns only a Boolean and leaves no status behind, so the
                    ' resource key is a fixed string rather than one built from Validater.
                    Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.Password
                    objUserInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                    strErrorResource = "Error_PasswordAgreement_Variable"
                    Return False
                End If
            End If
            '//////////////////////////////////////////////////////////
            'Track情報の在るなしをチェック
            '//////////////////////////////////////////////////////////
            'KeyOperator用の設定を行う場合
            If blnDoTrackSetting Then
                ' Track checks run only when the caller passes blnDoTrackSetting. An empty
                ' TrackName is accepted, while a non-empty one must equal the TrackName of some
                ' entry in objTrackCollection. That collection must not be Nothing in this case,
                ' because For Each over Nothing throws.
                With objUserInfo.AuthUserSetting
                    'Key and CardProviderの設定を行う場合
                    If .TrackName <> "" Then
                        Dim blnFind As Boolean = False
                        For Each objTrackInfo As CTrackInfo In objTrackCollection
                            If .TrackName = objTrackInfo.TrackSetting.TrackName Then
                                blnFind = True
                                Exit For
                            End If
                        Next
                        'Track情報がない場合
                        If blnFind = False Then
                            objUserInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                            ' No matching track leaves the row flagged OnError with a
                            ' track-specific key. Name and card checks below are not reached.
                            strErrorResource = "ValidateError_TrackNameNoEntry"
                            Return False
                        End If
                    End If
                End With
            End If
            '//////////////////////////////////////////////////////////

            'ユーザー名重複
            Dim astrUserList(objUserCollection.Count - 1) As String
            ' Both arrays are sized to the whole collection. Slots stay Nothing for the row being
            ' validated (intListIndex), deleted rows, rows without a name and rows with a
            ' ServerName, so only live local rows take part in the name and card-ID searches.
            Dim astrAuthDataList(objUserCollection.Count - 1) As String

            ' Example: with three rows, row 1 being edited and row 2 deleted, only slot 0 is
            ' filled and slots 1 and 2 remain Nothing. intListIndex must be the row's position in
            ' this same collection, or the row would find itself as a duplicate.
            For i As Integer = 0 To objUserCollection.Count - 1
                If objUserCollection.Item(i).IsDeleted = False _
                    AndAlso intListIndex <> i _
                      AndAlso objUserCollection.Item(i).AuthUserSetting.UserName <> "" _
                        AndAlso objUserCollection.Item(i).AuthUserSetting.ServerName.Equals("") Then
                    astrUserList(i) = objUserCollection.Item(i).AuthUserSetting.UserName
                    ' Card IDs are upper-cased when stored, and the candidate ID is upper-cased
                    ' before its search. That makes "ab12" and "AB12" count as the same ID.
                    astrAuthDataList(i) = objUserCollection.Item(i).UserAuthData.AuthData.ToUpper
                End If
            Next
            ' BinarySearch assumes ascending order, so this sort must come first. Sort and
            ' BinarySearch both use the default comparer, so they agree on where Nothing entries
            ' (placed first) and names fall; without the sort an existing name could be missed.
            Array.Sort(astrUserList)

            'ユーザー名重複
            If objUserInfo.AuthUserSetting.ServerName.Equals("") AndAlso Array.BinarySearch(astrUserList, objUserInfo.AuthUserSetting.UserName) > -1 Then
                ' A repeated name marks the row OnErrorDuplicate rather than OnError. Server users
                ' (non-empty ServerName) skip this test.
                objUserInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                ' Only rows without a ServerName are compared by name, matching how the list was
                ' filled, so a server user can share a name with a local user without failing
                ' here.
                strErrorResource = "ValidateError_UserNameDuplicated"
                Return False
            End If
            ' The card block applies only when the device method is CardAuth and the row has a
            ' card ID. An empty ID skips every check in it, including the hex and duplicate tests.
            ' The card failures below record the item and key but leave EditFlag as it was.
            With objUserInfo
                'IcCard ID 桁数チェック
                If objDeviceInfo.DeviceAuthMethod = "CardAuth" AndAlso .UserAuthData.AuthData.Length > 0 Then
                    ' Exactly one length rule applies, picked by the first card-kind flag that
                    ' holds, in the order written. Lengths count characters, and the hex step
                    ' below reads two characters per byte. So 32 characters mean 16 bytes, 544
                    ' mean 272 and 16 mean 8.
                    If .UserAuthData.IsHid Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ' FcfCampus, FcfGeneral and Ssfc share the same 544-character rule. HID,
                    ' LEGIC, MIFARE, HID iClass and the private FeliCa kind all need 32.
                    ElseIf .UserAuthData.IsFcfCampus OrElse .UserAuthData.IsFcfGeneral Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .UserAuthData.IsSsfc Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .UserAuthData.IsLegicPid Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .UserAuthData.IsMifarePid Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .UserAuthData.IsHidiClass Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .UserAuthData.IsFelicaPrivate Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ' IsMultiple has no fixed length. Only the even-length and hex rules below
                    ' constrain it.
                    ElseIf .UserAuthData.IsMultiple Then
                        If objUserInfo.UserAuthData.AuthData.Length = 0 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .UserAuthData.IsAndroid Then
                        ' IsAndroid accepts either of two lengths, 16 or 32 characters; for
                        ' example 24 characters fail with ValidateError_Format.
                        If objUserInfo.UserAuthData.AuthData.Length <> 16 AndAlso objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ' Among the extra card types only ExtraCardType_117 is bounded, and only from
                    ' above: up to 256 characters pass. Any other extra type passes this step at
                    ' any length.
                    ElseIf .UserAuthData.IsExtraCardType() Then
                        ' PhaseⅣトレイ以降、追加カード認証
                        If .UserAuthData.CardType = "ExtraCardType_117" AndAlso objUserInfo.UserAuthData.AuthData.Length > 256 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    Else
                        ' When no card-kind flag holds, the CardType string decides. "Felica"
                        ' needs exactly 16 characters and every other type exactly 8.
                        If .UserAuthData.CardType = "Felica" Then
                            If objUserInfo.UserAuthData.AuthData.Length <> 16 Then
                                Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        Else
                            If .UserAuthData.AuthData.Length <> 8 Then
                                Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        End If
                    End If
                    '16進数チェック
                    If .UserAuthData.CardType <> "ExtraCardType_117" AndAlso objUserInfo.UserAuthData.AuthData.Length > 0 Then
                        ' An odd length such as 7 is rejected before parsing, because the pair
                        ' loop below would otherwise ignore the last character.
                        If objUserInfo.UserAuthData.AuthData.Length Mod 2 <> 0 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_HexFormat"
                            Return False
                        End If
                        Dim work_hex_b As Byte
                        Dim work_auth_dataX As String = objUserInfo.UserAuthData.AuthData
                        ' Each character pair is parsed as one byte. For "0A1F" the pairs "0A" and
                        ' "1F" give 10 and 31, while a pair such as "G1" fails. With
                        ' AllowHexSpecifier alone, both upper and lower case digits pass, but a
                        ' sign, space or "0x" prefix does not.
                        For cnt1 As Integer = 0 To (work_auth_dataX.Length \ 2) - 1
                            If Byte.TryParse((work_auth_dataX.Substring(cnt1 * 2, 1) & work_auth_dataX.Substring(cnt1 * 2 + 1, 1)), System.Globalization.NumberStyles.AllowHexSpecifier, Nothing, work_hex_b) = False Then
                                Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_HexFormat"
                                Return False
                            End If
                        Next
                    End If
                    'IcCard ID 重複
                    Array.Sort(astrAuthDataList)
                    ' The candidate ID is upper-cased to match the stored list, and any match with
                    ' another live local row fails the row. This search ignores card type, unlike
                    ' IsDuplicate_IcCard, so the same ID under two different card types still
                    ' counts as a repeat here.
                    If Array.BinarySearch(astrAuthDataList, objUserInfo.UserAuthData.AuthData.ToUpper) > -1 Then
                        Validater.ErrorItem_AUTH_USER_SETTING = Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                        strErrorResource = "Message_IcCard_Repeat_Error"
                        Return False
                    End If
                End If
            End With

            ' Reached only when every applicable check passed. Validator leaves EditFlag untouched
            ' on success; setting Appended, Registered or Modified is up to the caller.
            Return True
        End Function

        ''' <summary>
        ''' Track設定が見えている事とTrackリストがある事
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsVisibleTrackSetting(objDeviceInfo As CDevice) As Boolean
            ' True only when tracking with authentication is on and a track collection exists.
            ' Callers test this before handing TrackCollection to GetTrackName, so that loop never
            ' runs over Nothing.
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
        ''' インポート時の入力チェック
        ''' </summary>
        ''' <param name="objUserCollection"></param>
        ''' <param name="objTrackCollection"></param>
        ''' <param name="objDeviceInfo"></param>
        ''' <remarks>
        ''' マニュアル作成要
        ''' (1)エラーの場合は編集扱い
        ''' </remarks>
        Public Shared Sub ImportDataValidator(ByVal objUserCollection As CUserInfoCollection _
                                             , ByVal objSecurity As CSecurity _
                                             , objAuthSetting As DataObjectV613.Device.UserAuth.CAuthSetting _
                                             , objTrackCollection As CTrackInfoCollection _
                                             , ByVal blnDoTrackSetting As Boolean _
                                             , ByVal objDeviceInfo As CAuthDeviceSetting _
                                             , ByVal IsMonochrome As Boolean
                                             )
            ' strErrorResource is reused for every row and then dropped, and Validator's return
            ' value is ignored. What remains afterwards is only what Validator wrote to each row
            ' and to the Validater fields.
            Dim strErrorResource As String = ""
            Dim intIndex As Integer = 0
            For Each objUserInfo As CUserInfo In objUserCollection
                ' Only rows flagged Appended, the newly imported ones, are normalised and
                ' validated; the rest are not touched. intIndex still advances for every row so
                ' that Validator skips the correct row in its duplicate searches.
                If objUserInfo.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    ' Limits are normalised before validation, so a limit whose switch is off
                    ' already reads "0" when the row is checked.
                    InitLimitValue(objUserInfo.AuthUserSetting, IsMonochrome)
                    '個別チェック
                    Validator(objUserInfo, objSecurity, objAuthSetting, intIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)
                End If
                intIndex += 1
            Next
        End Sub

        ''' <summary>
        ''' 全数チェック
        ''' </summary>
        ''' <param name="objUserCollection"></param>
        ''' <remarks>
        ''' マニュアル作成要
        ''' (1)エラーの場合は編集扱い
        ''' (2)建値は０に（カウンターに設定があるため）
        ''' 【呼び出し元】
        ''' 　CMainForm.All_Validate()
        ''' 　CMainForm_User.AllValidate()
        ''' </remarks>
        Public Shared Sub AllValidator(ByVal objUserCollection As CUserInfoCollection _
                                             , ByVal objSecurity As CSecurity _
                                             , objAuthSetting As DataObjectV613.Device.UserAuth.CAuthSetting _
                                             , objTrackCollection As CTrackInfoCollection _
                                             , ByVal blnDoTrackSetting As Boolean _
                                             , ByVal objDeviceInfo As CAuthDeviceSetting _
                                             , ByVal IsMonochrome As Boolean
                                             )
            ' This overload normalises and validates every row, deleted or not and whatever its
            ' flag, and never sets a success flag. A passing row keeps its current EditFlag.
            Dim strErrorResource As String = ""
            Dim intIndex As Integer = 0
            For Each objUserInfo As CUserInfo In objUserCollection
                ' InitLimitValue changes the row itself, so this pass alters limit values even
                ' when every row passes validation.
                InitLimitValue(objUserInfo.AuthUserSetting, IsMonochrome)
                '個別チェック
                Validator(objUserInfo, objSecurity, objAuthSetting, intIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)
                intIndex += 1
            Next
        End Sub

        ''' <summary>
        ''' 全数チェック
        ''' </summary>
        ''' <param name="objUserCollection"></param>
        ''' <remarks>
        ''' マニュアル作成要
        ''' (1)エラーの場合は編集扱い
        ''' (2)建値は０に（カウンターに設定があるため）
        ''' 【呼び出し元】
        ''' 　CMainForm_User.AllValidate()
        ''' </remarks>
        Public Shared Sub AllValidator(ByVal objAuthSetting As DataObjectV613.Device.UserAuth.CAuthSetting _
                                     , ByVal objSecurity As CSecurity _
                                     , objTrackCollection As CTrackInfoCollection _
                                     , ByVal blnDoTrackSetting As Boolean _
                                     , ByVal objUserCollection As CUserInfoCollection _
                                     , ByVal objOriginalUserCollection As CUserInfoCollection _
                                     , ByVal objDeviceInfo As CAuthDeviceSetting _
                                     , ByVal IsMonochrome As Boolean
                                     )
            ' Rows are compared with objOriginalUserCollection by position: an index beyond the
            ' original count is a new row, and any other index is compared with the original row
            ' at the same index.
            Dim strErrorResource As String = ""
            Dim intIndex As Integer = 0
            With objUserCollection
                For intIndex = 0 To .Count - 1
                    '建値を設定する
                    InitLimitValue(.Item(intIndex).AuthUserSetting, IsMonochrome)
                    ' Deleted rows still get their limits normalised, but they are neither
                    ' validated nor re-flagged, so Deleted survives this pass.
                    If .Item(intIndex).EditFlag <> DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        '個別チェック
                        If Validator(.Item(intIndex), objSecurity, objAuthSetting, intIndex _
                                 , objUserCollection, objTrackCollection _
                                 , blnDoTrackSetting, strErrorResource, objDeviceInfo) Then
                            '新規追加時は編集フラグにADDをセット
                            If intIndex > objOriginalUserCollection.Count - 1 Then
                                ' Example: with 5 original rows, a passing row at index 5 or above
                                ' becomes Appended. A failing row keeps whatever flag it has after
                                ' Validator.
                                .Item(intIndex).EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                            Else
                                ' Equals decides between Registered and Modified. A passing row
                                ' equal to its original is set back to Registered even if it was
                                ' marked Modified earlier, so undoing an edit clears the modified
                                ' state.
                                If .Item(intIndex).Equals(objOriginalUserCollection.Item(intIndex)) = True Then
                                    .Item(intIndex).EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                                Else
                                    .Item(intIndex).EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                                End If
                            End If
                        End If
                    End If
                Next
            End With
        End Sub

        ''' <summary>
        ''' 重複チェック
        ''' </summary>
        ''' <param name="objUserInfo"></param>
        ''' <param name="objUserDataCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsDuplicate(objUserInfo As CUserInfo _
                                           , intListIndex As Integer _
                                           , objUserDataCollection As CUserInfoCollection _
                                           , objAuthSetting As DataObjectV613.Device.UserAuth.CAuthSetting _
                                           ) As Boolean

            ' When AuthType is exactly "Server", no name ever counts as a duplicate. Validator
            ' instead decides per row through ServerName and IsAuthTypeServer.
            If objAuthSetting.AuthMode.AuthType = "Server" Then
                Return False
            End If
            ' intListIndex is the row being edited, so that it is not compared with itself. The
            ' paste methods pass -1, which compares against every row.
            Dim blnFind As Boolean = False

            With objUserDataCollection
                For intUserIndex As Integer = 0 To .Count - 1
                    With .Item(intUserIndex)
                        If intUserIndex <> intListIndex Then
                            If .IsDeleted = False Then
                                If .AuthUserSetting.UserName <> "" Then
                                    ' Names are compared with =. Unlike Validator, rows that carry
                                    ' a ServerName are not skipped here, so a pasted name matching
                                    ' a server user is also refused.
                                    If .AuthUserSetting.UserName = objUserInfo.AuthUserSetting.UserName Then
                                        blnFind = True
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    End With
                Next
            End With
            Return blnFind
        End Function


        ''' <summary>
        ''' リストに登録できているデータ数をカウントする
        ''' </summary>
        ''' <param name="objAuthentication"></param>
        ''' <param name="intMaxCount"></param>
        ''' <param name="intEntryCount"></param>
        ''' <param name="intEmptyCount"></param>
        ''' <param name="intErrorCount"></param>
        ''' <remarks>
        ''' マニュアル作成要
        ''' (1)テンポラリーファイルも作成していれば、カウント出来るが
        ''' 　　intEntryCountを作っているところで設定終わり後にさらにカウントすればいい
        ''' (2)デバイスで設定可能ユーザー数にイニシャルの設定数が無いときゼロをセットする
        ''' (3)初期値はレジストリ　PSCore.XMLで指定していないが
        ''' 【呼び出し元】
        ''' </remarks>
        Public Shared Sub DataCount(ByVal objAuthentication As CAuthentication _
                                    , ByRef intMaxCount As Integer _
                                    , ByRef intEntryCount As Integer _
                                    , ByRef intEmptyCount As Integer _
                                    , ByRef intErrorCount As Integer _
                                    )
            ' Capacity comes from GetMaxCount, except that for DeviceAndExtServer the
            ' AssignedAuthUser value overrides it.
            intMaxCount = GetMaxCount(objAuthentication)
            If objAuthentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                ' AssignedAuthUser must hold a number, because CInt raises InvalidCastException on
                ' non-numeric text.
                intMaxCount = CInt(objAuthentication.AuthSetting.AuthMode.AssignedAuthUser)
            End If

            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0
            ' The entry and error tests are independent, so a row for which both IsEntry and
            ' IsError hold is counted in both totals.
            For Each ubject As CUserInfo In objAuthentication.UserCollection
                If ubject.IsEntry() Then
                    intEntryCount += 1
                End If
                If ubject.IsError Then
                    intErrorCount += 1
                End If
            Next

            ' Empty slots equal capacity minus entries and errors. With capacity 100, 40 entries
            ' and 3 errors, 57 remain. The value is not clamped, so more rows than capacity gives
            ' a negative number.
            intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
        End Sub

#Region "■VLAN対応Add 20130801"
        ''' <summary>
        ''' リストに登録できているデータ数をカウントする
        ''' </summary>
        ''' <param name="objAuthentication"></param>
        ''' <param name="intMaxCount"></param>
        ''' <param name="intEntryCount"></param>
        ''' <param name="intEmptyCount"></param>
        ''' <param name="intErrorCount"></param>
        ''' <remarks>
        ''' マニュアル作成要
        ''' (1)テンポラリーファイルも作成していれば、カウント出来るが
        ''' 　　intEntryCountを作っているところで設定終わり後にさらにカウントすればいい
        ''' (2)デバイスで設定可能ユーザー数にイニシャルの設定数が無いときゼロをセットする
        ''' (3)初期値はレジストリ　PSCore.XMLで指定していないが
        ''' 【呼び出し元】
        ''' </remarks>
        Public Shared Sub DataCountVLAN(ByVal objAuthentication As CAuthentication _
                                    , ByRef intMaxCount As Integer _
                                    , ByRef intEntryCount As Integer _
                                    , ByRef intEmptyCount As Integer _
                                    , ByRef intErrorCount As Integer _
                                    )
            ' Same counting as DataCount, but the base capacity comes from GetMaxCountVLAN, which
            ' looks only at the authentication type.
            intMaxCount = GetMaxCountVLAN(objAuthentication)
            If objAuthentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                intMaxCount = CInt(objAuthentication.AuthSetting.AuthMode.AssignedAuthUser)
            End If

            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0
            For Each ubject As CUserInfo In objAuthentication.UserCollection
                If ubject.IsEntry() Then
                    intEntryCount += 1
                End If
                If ubject.IsError Then
                    intErrorCount += 1
                End If
            Next

            ' Example: AssignedAuthUser "50" with 50 entries and 2 errors gives -2 empty slots.
            intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
        End Sub
#End Region

        ''' <summary>
        ''' OKリストに登録できているデータ数をカウントする
        ''' </summary>
        ''' <param name="objAuthentication"></param>
        ''' <param name="intOKCount"></param>
        ''' <remarks>
        ''' マニュアル作成要
        ''' (1)テンポラリーファイルも作成していれば、カウント出来るが
        ''' 　　intEntryCountを作っているところで設定終わり後にさらにカウントすればいい
        ''' (2)デバイスで設定可能ユーザー数にイニシャルの設定数が無いときゼロをセットする
        ''' (3)初期値はレジストリ　PSCore.XMLで指定していないが
        ''' 【呼び出し元】
        ''' SaveDevice
        ''' </remarks>
        Public Shared Sub OKDataCount(ByVal objAuthentication As CAuthentication _
                                    , ByRef intOKCount As Integer)

            ' intOKCount is only incremented and never reset here, so the caller must set it
            ' first, and repeated calls with the same variable keep adding.
            For Each objUserInfo As CUserInfo In objAuthentication.UserCollection
                ' A row counts only if it is an entry, not in error and not deleted. And is used
                ' rather than AndAlso, so all three properties are read for every row.
                If objUserInfo.IsEntry = True And objUserInfo.IsError = False And objUserInfo.IsDeleted = False Then
                    intOKCount += 1
                End If
            Next

        End Sub

        ''' <summary>
        ''' 最大登録人数を取得する
        ''' </summary>
        ''' <param name="objAuthentication"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' マニュアル作成要
        ''' アクセスコントロール　いずれかが設定されていれば　ユーザー管理は有効にすべき理由がある
        ''' (1)どれでも一つの設定で　メインフォームのユーザー管理ボタン使用可
        ''' 【呼び出し元】
        ''' 　CMainForm.GetMaxCount()
        ''' </remarks>
        Public Shared Function GetMaxCount(ByVal objAuthentication As CAuthentication) As Integer

            ' Capacity follows the two modes. AuthType "None" gives 0 whatever TrackType is. Any
            ' other AuthType with TrackType "None" gives the device's MaxEntry, and both set gives
            ' AssignedAuthUser. Example: a non-None AuthType, TrackType "None" and MaxEntry "1000"
            ' give 1000. The CInt calls throw if the chosen value is not numeric.
            GetMaxCount = 0
            With objAuthentication.AuthSetting
                If .AuthMode.AuthType = "None" AndAlso .TrackMode.TrackType = "None" Then
                    GetMaxCount = 0
                    Return GetMaxCount
                ElseIf .AuthMode.AuthType = "None" Then
                    GetMaxCount = 0
                    Return GetMaxCount
                ElseIf .TrackMode.TrackType = "None" Then

                    GetMaxCount = CInt(objAuthentication.AuthCapability.MaxEntry)
                    Return GetMaxCount
                Else
                    GetMaxCount = CInt(objAuthentication.AuthSetting.AuthMode.AssignedAuthUser)
                    Return GetMaxCount
                End If
            End With
        End Function

#Region "■VLAN対応Add 20130801"
        ''' <summary>
        ''' 最大登録人数を取得する
        ''' </summary>
        ''' <param name="objAuthentication"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' マニュアル作成要
        ''' アクセスコントロール　いずれかが設定されていれば　ユーザー管理は有効にすべき理由がある
        ''' (1)どれでも一つの設定で　メインフォームのユーザー管理ボタン使用可
        ''' 【呼び出し元】
        ''' 　CMainForm.GetMaxCount()
        ''' </remarks>
        Public Shared Function GetMaxCountVLAN(ByVal objAuthentication As CAuthentication) As Integer

            ' Only AuthType matters here. "None" gives 0, and anything else gives
            ' AssignedAuthUser, even with tracking off, where GetMaxCount would use MaxEntry.
            GetMaxCountVLAN = 0
            With objAuthentication.AuthSetting
                If .AuthMode.AuthType = "None" Then
                    GetMaxCountVLAN = 0
                    Return GetMaxCountVLAN
                Else
                    GetMaxCountVLAN = CInt(objAuthentication.AuthSetting.AuthMode.AssignedAuthUser)
                    Return GetMaxCountVLAN
                End If
            End With
        End Function
#End Region

        ''' <summary>
        ''' 変更されているユーザー情報が在るか
        ''' </summary>
        ''' <param name="objUserCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsEdited(objUserCollection As CUserInfoCollection) As Boolean
            ' Defers entirely to the collection's own IsEdited.
            IsEdited = objUserCollection.IsEdited
        End Function

        ''' <summary>
        ''' 不正なデータを含んでいるか
        ''' </summary>
        ''' <param name="objUserCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsError(objUserCollection As CUserInfoCollection) As Boolean
            ' Defers entirely to the collection's own IsError.
            IsError = objUserCollection.IsError
        End Function

        ''' <summary>
        ''' CdevicInfo.drvに新規認証ユーザーをインポートする
        ''' </summary>
        ''' <param name="objFromData"></param>
        ''' <param name="objToData"></param>
        ''' <param name="blnDoEnableInit">
        ''' CMainForm.btnImport_newAuth_Click経由時はTrue
        ''' HotFolder.HotFolderImport経由はFalse
        ''' </param>
        ''' <returns></returns>
        ''' <remarks>
        ''' マニュアル作成要 
        ''' (1)TrackIDについて確認 CVSやテンポラリーファイルには入っていない TrackNameを正とすることを確認
        ''' (2)colorIDの位置に（Copy）を追加するのではないを確認　（代わりにOptionIdを追加したため）
        ''' 　
        ''' </remarks>
        Public Shared Function AuthUser(objFromData As CUserInfoCollection _
                                        , objToData As CUserInfoCollection _
                                        , blnDoEnableInit As Boolean _
                                        , objDeviceInfo As CDevice
                                        ) As Integer

            ' Counts the rows moved. Every source row is added, so the return value equals
            ' objFromData.Count.
            Dim intMaxCount As Integer = 0
            '-------  「認証カウント」を0にする
            For i As Integer = 0 To objFromData.Count - 1
                ' Every incoming row is marked Appended whatever flag it carried, which is the
                ' flag ImportDataValidator later selects on.
                objFromData.Item(i).EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                'ユーザーグループの処理を行う
                InitReferGroupList(objFromData.Item(i))

                ' With blnDoEnableInit set, printing, colour sending and every function-limit
                ' switch are turned on and the counters are left as they came. Otherwise the
                ' imported permissions are kept and every counter in the five counter lists is set
                ' to "0".
                If blnDoEnableInit = True Then
                    Dim objUserSetting As CAuthUserSetting = objFromData.Item(i).AuthUserSetting
                    With objUserSetting
                        '印刷禁止は無し
                        '機能制限
                        .BwPrint.IsPrint = True
                        .ColorPrint.IsPrint = True
                        .ColorSend.IsSend = True   '=-------- CMainForm.btnImport_newAuth_Click経由時 2011/06/28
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
                    ' Counts are stored as strings, so "0" is written rather than a number.
                    With objFromData.Item(i).AuthCounter
                        For Each objItem As CTypeCounter In .CopyCounterList
                            objItem.Count = "0"
                        Next
                        For Each objItem As CTypeCounter In .PrintCounterList
                            objItem.Count = "0"
                        Next
                        For Each objItem As CTypeCounter In .ScanFaxCounterList
                            objItem.Count = "0"
                        Next
                        For Each objItem As CTypeCounter In .TotalCounterList
                            objItem.Count = "0"
                        Next
                        For Each objItem As CTypeCounter In .TotalSizeCounterList
                            objItem.Count = "0"
                        Next
                    End With
                End If
                '// トラック項目の在る無しで設定値を振り分ける
                With objFromData.Item(i).AuthUserSetting
                    ' TrackID is always emptied. TrackName survives only when the device shows
                    ' tracks and has a track of exactly that name. Example: with device tracks
                    ' "Sales" and "Dev", an incoming "Sales" stays and "Ops" becomes "".
                    If IsVisibleTrackSetting(objDeviceInfo) Then
                        .TrackID = ""
                        .TrackName = GetTrackName(.TrackName, objDeviceInfo.DeviceData.Authentication.TrackCollection)
                    Else
                        .TrackID = ""
                        .TrackName = ""
                    End If
                End With

                ' Biometric data is never carried over on import.
                objFromData.Item(i).AuthUserSetting.BiometricAuthData = ""

                With objFromData.Item(i).UserAuthData
                    ' A missing card ID becomes an empty string with size "0", so later code that
                    ' reads AuthData.Length or calls ToUpper on it, such as Validator, does not
                    ' meet Nothing.
                    If .AuthData Is Nothing Then
                        .AuthData = ""
                        .AuthDataSize = "0"
                    End If
                End With

                ' Rows are added to the target in source order, after all the changes above.
                objToData.Add(objFromData.Item(i))
                intMaxCount += 1
            Next
            Return intMaxCount
        End Function


        ''' <summary>
        ''' 空エントリ数を取得する
        ''' </summary>
        ''' <param name="objAuthentication"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetEmptyCount(ByVal objAuthentication As CAuthentication) As Integer
            ' Runs the full DataCount just for its empty total, so it shares DataCount's capacity
            ' rules and can likewise return a negative number.
            Dim intMaxCount As Integer, intEntryCount As Integer, intEmptyCount As Integer, intErrorCount As Integer
            DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)
            Return intEmptyCount
        End Function

        ''' <summary>
        ''' ユーザーリストビューのカラム情報を初期化する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateListColumns(ByVal IsMonochrom As Boolean) As CListView.CListColumnCollection
            ' Columns are added in key order. On a monochrome device the colour and
            ' black-and-white limit columns are left out, giving 22 columns instead of 24.
            Dim objListColumnCollection As New CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New CListView.CListColumn(CUser.SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(CUser.SUBITEM_NAME, CResource.GetResource("ListColumn_UserName", "", ""), 100, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(CUser.SUBITEM_ADDRESS, CResource.GetResource("ListColumn_UserAddress", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(CUser.SUBITEM_PRINT_ENABLED, CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(CUser.SUBITEM_ENABLED_COPY, CResource.GetResource("EnableCopy", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(CUser.SUBITEM_ENABLED_SCAN, CResource.GetResource("EnableScan", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(CUser.SUBITEM_ENABLED_FAX, CResource.GetResource("EnableFaxSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(CUser.SUBITEM_ENABLED_BOX, CResource.GetResource("EnableBox", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(CUser.SUBITEM_ENABLED_PRINT, CResource.GetResource("EnablePrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(CUser.SUBITEM_ENABLED_PRINT_SEND, CResource.GetResource("EnablePrintSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(CUser.SUBITEM_TOTAL_LIMIT, CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, HorizontalAlignment.Left, True))
                ' IsMonochrom decides only whether columns 11 and 12 exist; later columns keep
                ' their own key numbers either way.
                If IsMonochrom = False Then
                    .Add(New CListView.CListColumn(CUser.SUBITEM_COLOR_LIMIT_MANAGE, CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, HorizontalAlignment.Left, True))
                    .Add(New CListView.CListColumn(CUser.SUBITEM_BW_LIMIT_MANAGE, CResource.GetResource("ListColumn_BwLimit", "", ""), 90, HorizontalAlignment.Left, True))
                End If
                .Add(New CListView.CListColumn(CUser.SUBITEM_BOX_OWNERNUMBER, CResource.GetResource("ListColumn_BoxNumber", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(CUser.SUBITEM_BOX_LIMIT_MANAGE, CResource.GetResource("ListColumn_BoxLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(CUser.SUBITEM_SCANTOUSB_LIMIT_MANAGE, CResource.GetResource("ListColumn_ScanToUSBSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(CUser.SUBITEM_ADDRESSMANUALINPUT_MANAGE, CResource.GetResource("EnableAddressManualInput", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(CUser.SUBITEM_ENABLE_AUTHDEVICE, CResource.GetResource("ListColumn_EnableAuthDevice", "", ""), 250, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(CUser.SUBITEM_MOBILE_PRINT, CResource.GetResource("ListColumn_MobilePrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(CUser.SUBITEM_ENABLE_WEBBROWSER, CResource.GetResource("ListColumn_EnableWebBrowser", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(CUser.SUBITEM_ENABLE_FILEUPLOAD, CResource.GetResource("ListColumn_EnableFileUpload", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(CUser.SUBITEM_ENABLE_FILEDOWNLOAD, CResource.GetResource("ListColumn_EnableFileDownload", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(CUser.SUBITEM_ENABLE_USBTOBOX, CResource.GetResource("EnableUSBtoBox", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(CUser.SUBITEM_ACCOUNT_STOP, CResource.GetResource("AccountStop", "", ""), 90, HorizontalAlignment.Center, False))
            End With
            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' リストビュー情報の初期設定
        ''' </summary>
        ''' <param name="objListColumnCollection"></param>
        ''' <param name="lstView"></param>
        ''' <remarks></remarks>
        Public Shared Sub ResetListColumns(objListColumnCollection As CListView.CListColumnCollection _
                                           , lstView As ListView)
            ' ListView.Clear removes every item as well as every column, so rows must be filled
            ' again after this call. Each column then adds itself to Columns in collection order.
            With lstView
                .Clear()
                For Each objListColumn As CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ''' <summary>
        ''' パスワード一致チェック
        ''' </summary>
        ''' <param name="objUserInfo"></param>
        ''' <param name="objSecurity"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SecurityValidator(objUserInfo As CUserInfo, objSecurity As CSecurity) As Boolean
            'パスワード一致チェック
            If objSecurity.IsSerurityLevelHigh OrElse objSecurity.IsPasswordAgreement Then
                ' Password rules apply only under high security or password agreement. Otherwise
                ' any password passes, even an empty one.
                If PasswordAgreementOk(objUserInfo.AuthUserSetting.Password, objSecurity.MinPasswordLength) = False Then
                    Return False
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' 正規表現チェック
        ''' </summary>
        ''' <param name="_Password"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function PasswordAgreementOk(_Password As String, sMinPasswordLength As String) As Boolean
            ' Three rules apply: the password is not empty, it is at least the minimum length, and
            ' it is not one character repeated. With minimum "4", "abc" fails on length, "aaaa"
            ' fails as a repeat, and "aab1" passes.
            Dim intMinPasswordLength As Integer
            ' If sMinPasswordLength is not a number, TryParse leaves 0, so only the empty and
            ' repeated-character rules remain.
            Int32.TryParse(sMinPasswordLength, intMinPasswordLength)
            If String.IsNullOrEmpty(_Password) Then Return False
            If _Password.Length < intMinPasswordLength Then Return False

            Dim c As Char = _Password(0)
            ' Builds a string of the first character repeated to the full length; equality means
            ' every character is the same, as in "1111".
            If _Password.Equals(New String(c, _Password.Length)) Then
                Return False
            End If

            Return True
        End Function
#Region "■VLAN対応Add 20130830"
        ''' <summary>
        ''' 貼付可能なデータを取得する
        ''' </summary>
        ''' <param name="objClipUserCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPasteEnableDataVLAN(ByVal objClipDeviceManagementInfo As CDeviceManagementInfo _
                                                  , objClipUserCollection As CUserInfoCollection _
                                                  , ByVal objMyDeviceInfo As CDevice _
                                                  , ByVal objMyDeviceManagementInfo As CDeviceManagementInfo _
                                                  ) As CUserInfoCollection
            ' Builds a new collection from the clipboard rows against the VLAN user list. A row is
            ' left out if its name or its card ID and type already exist on the target. Index -1
            ' compares against every existing row.
            Dim objResultUsrCollection As New CUserInfoCollection

            For Each objClipUserInfo As CUserInfo In objClipUserCollection
                Dim objPasteUserInfo As CUserInfo
                If IsDuplicate(objClipUserInfo, -1, objMyDeviceInfo.DeviceDataVLAN.Authentication.UserCollection, objMyDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting) = False Then
                    If IsDuplicate_IcCard(objClipUserInfo, -1, objMyDeviceInfo.DeviceDataVLAN.Authentication.UserCollection, objMyDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting) = False Then

                        ' PasteItem builds a fresh row from the clipboard row; the result is
                        ' checked for Nothing before use.
                        objPasteUserInfo = PasteItem(objClipUserInfo)

                        If Not objPasteUserInfo Is Nothing Then
                            'Serverの場合はパスワードを空にする
                            If objMyDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                                ' A server-authenticated target stores no local passwords, so the
                                ' pasted password is blanked.
                                objPasteUserInfo.AuthUserSetting.Password = ""
                            End If

                            ' The VLAN variant clears TrackName unconditionally, whereas
                            ' GetPasteEnableData keeps a name the target's tracks contain.
                            objPasteUserInfo.AuthUserSetting.TrackName = ""
                            With objMyDeviceInfo.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting
                                If False Then ' V6.1.3 data has no selection of several card types
                                    ' MultiCardTypeSelectable有効状態
                                    If .DeviceAuthMethod = "CardAuth" Then
                                        If objClipUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                                            ' CARD設定からの移動の場合
                                            Dim isFind As Boolean = False
                                            For MultiCardTypeSelectEnableList_Ix = 0 To .CardAuthSetting.EnableCardTypeList.Count - 1
                                                If objClipUserInfo.UserAuthData.CardType = .CardAuthSetting.EnableCardTypeList(MultiCardTypeSelectEnableList_Ix).CardType Then
                                                    isFind = True
                                                    Exit For
                                                End If
                                            Next
                                            If isFind = False Then
                                                ' 該当カードタイプが認証デバイス設定のEnableCardTypeListに存在しない場合はクリア実行
                                                objPasteUserInfo.UserAuthData.AuthData = ""
                                                objPasteUserInfo.UserAuthData.AuthData2 = ""
                                                objPasteUserInfo.UserAuthData.CardType = ""
                                                objPasteUserInfo.UserAuthData.AuthDataSize = "0"
                                                objPasteUserInfo.UserAuthData.DeviceAuthMethod = ""
                                            End If
                                        Else
                                            ' CARD設定からの移動でない場合はカードデータクリア
                                            objPasteUserInfo.UserAuthData.AuthData = ""
                                            objPasteUserInfo.UserAuthData.AuthData2 = ""
                                            objPasteUserInfo.UserAuthData.CardType = ""
                                            objPasteUserInfo.UserAuthData.AuthDataSize = "0"
                                            objPasteUserInfo.UserAuthData.DeviceAuthMethod = ""
                                        End If
                                    Else
                                        ' 認証デバイス設定がCARD以外の場合
                                        ' カードデータクリア
                                        objPasteUserInfo.UserAuthData.AuthData = ""
                                        objPasteUserInfo.UserAuthData.AuthData2 = ""
                                        objPasteUserInfo.UserAuthData.CardType = ""
                                        objPasteUserInfo.UserAuthData.AuthDataSize = "0"
                                        objPasteUserInfo.UserAuthData.DeviceAuthMethod = ""
                                    End If
                                Else
                                    ' MultiCardTypeSelectable無効状態
                                    'CARD設定からの移動でない場合はカードデータクリア
                                    If .DeviceAuthMethod = "CardAuth" AndAlso objClipUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth" _
                                     AndAlso (.CardAuthSetting.CardType = objClipUserInfo.UserAuthData.CardType _
                                      OrElse .CardAuthSetting.CardType2 = objClipUserInfo.UserAuthData.CardType) Then
                                        'UserICCardData
                                    Else
                                        ' Card data is kept only when both the target device and
                                        ' the copied row use CardAuth and the copied card type
                                        ' equals the device's CardType or CardType2. In every
                                        ' other case the ID, secondary data, type and method are
                                        ' blanked and the size is reset to "0".
                                        objPasteUserInfo.UserAuthData.AuthData = ""
                                        objPasteUserInfo.UserAuthData.AuthData2 = ""
                                        objPasteUserInfo.UserAuthData.CardType = ""
                                        objPasteUserInfo.UserAuthData.AuthDataSize = "0"
                                        objPasteUserInfo.UserAuthData.DeviceAuthMethod = ""
                                    End If
                                End If
                            End With
                            ' Limits are normalised for the target machine. On a monochrome
                            ' device, colour and black-and-white limits that were switched on are
                            ' turned off and zeroed.
                            InitLimitValue(objPasteUserInfo.AuthUserSetting, objMyDeviceInfo.IsMonoMachine)
                            objResultUsrCollection.Add(objPasteUserInfo)
                        End If
                    End If
                End If
            Next
            Return objResultUsrCollection
        End Function
#End Region
        ''' <summary>
        ''' 貼付可能なデータを取得する
        ''' </summary>
        ''' <param name="objClipUserCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As CDeviceManagementInfo _
                                                  , objClipUserCollection As CUserInfoCollection _
                                                  , ByVal objMyDeviceInfo As CDevice _
                                                  , ByVal objMyDeviceManagementInfo As CDeviceManagementInfo _
                                                  ) As CUserInfoCollection
            ' Same filtering and clean-up as the VLAN variant but against DeviceData, except that
            ' TrackName is kept when the target shows tracks and has a track of that name.
            Dim objResultUsrCollection As New CUserInfoCollection

            For Each objClipUserInfo As CUserInfo In objClipUserCollection
                Dim objPasteUserInfo As CUserInfo
                If IsDuplicate(objClipUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting) = False Then
                    If IsDuplicate_IcCard(objClipUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting) = False Then
                        objPasteUserInfo = PasteItem(objClipUserInfo)

                        If Not objPasteUserInfo Is Nothing Then
                            'Serverの場合はパスワードを空にする
                            If objMyDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                                objPasteUserInfo.AuthUserSetting.Password = ""
                            End If

                            '---------------------------- Change 2011/03/15 ここから
                            If IsVisibleTrackSetting(objMyDeviceInfo) Then
                                ' GetTrackName returns the name only on an exact match in the
                                ' target's collection, otherwise "".
                                objPasteUserInfo.AuthUserSetting.TrackName = GetTrackName(objPasteUserInfo.AuthUserSetting.TrackName, objMyDeviceInfo.DeviceData.Authentication.TrackCollection)
                            Else
                                objPasteUserInfo.AuthUserSetting.TrackName = ""
                            End If
                            '---------------------------- Change 2011/03/15 ここまで
                            With objMyDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting
                                If False Then ' V6.1.3 data has no selection of several card types
                                    ' MultiCardTypeSelectable有効状態
                                    If .DeviceAuthMethod = "CardAuth" Then
                                        If objClipUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                                            ' CARD設定からの移動の場合
                                            Dim isFind As Boolean = False
                                            For MultiCardTypeSelectEnableList_Ix = 0 To .CardAuthSetting.EnableCardTypeList.Count - 1
                                                If objClipUserInfo.UserAuthData.CardType = .CardAuthSetting.EnableCardTypeList(MultiCardTypeSelectEnableList_Ix).CardType Then
                                                    isFind = True
                                                    Exit For
                                                End If
                                            Next
                                            If isFind = False Then
                                                ' 該当カードタイプが認証デバイス設定のEnableCardTypeListに存在しない場合はクリア実行
                                                objPasteUserInfo.UserAuthData.AuthData = ""
                                                objPasteUserInfo.UserAuthData.AuthData2 = ""
                                                objPasteUserInfo.UserAuthData.CardType = ""
                                                objPasteUserInfo.UserAuthData.AuthDataSize = "0"
                                                objPasteUserInfo.UserAuthData.DeviceAuthMethod = ""
                                            End If
                                        Else
                                            ' CARD設定からの移動でない場合はカードデータクリア
                                            objPasteUserInfo.UserAuthData.AuthData = ""
                                            objPasteUserInfo.UserAuthData.AuthData2 = ""
                                            objPasteUserInfo.UserAuthData.CardType = ""
                                            objPasteUserInfo.UserAuthData.AuthDataSize = "0"
                                            objPasteUserInfo.UserAuthData.DeviceAuthMethod = ""
                                        End If
                                    Else
                                        ' 認証デバイス設定がCARD以外の場合
                                        ' カードデータクリア
                                        objPasteUserInfo.UserAuthData.AuthData = ""
                                        objPasteUserInfo.UserAuthData.AuthData2 = ""
                                        objPasteUserInfo.UserAuthData.CardType = ""
                                        objPasteUserInfo.UserAuthData.AuthDataSize = "0"
                                        objPasteUserInfo.UserAuthData.DeviceAuthMethod = ""
                                    End If
                                Else
                                    ' MultiCardTypeSelectable無効状態
                                    'CARD設定からの移動でない場合はカードデータクリア
                                    If .DeviceAuthMethod = "CardAuth" AndAlso objClipUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth" _
                                     AndAlso (.CardAuthSetting.CardType = objClipUserInfo.UserAuthData.CardType _
                                      OrElse .CardAuthSetting.CardType2 = objClipUserInfo.UserAuthData.CardType) Then
                                        'UserICCardData
                                    Else
                                        ' Same card-data rule as the VLAN variant: kept only for
                                        ' matching CardAuth and card type, otherwise blanked with
                                        ' size "0".
                                        objPasteUserInfo.UserAuthData.AuthData = ""
                                        objPasteUserInfo.UserAuthData.AuthData2 = ""
                                        objPasteUserInfo.UserAuthData.CardType = ""
                                        objPasteUserInfo.UserAuthData.AuthDataSize = "0"
                                        objPasteUserInfo.UserAuthData.DeviceAuthMethod = ""
                                    End If
                                End If
                            End With
                            ' Normalising runs last, so it sees the final pasted settings.
                            InitLimitValue(objPasteUserInfo.AuthUserSetting, objMyDeviceInfo.IsMonoMachine)
                            objResultUsrCollection.Add(objPasteUserInfo)
                        End If
                    End If
                End If
            Next

            Return objResultUsrCollection
        End Function

        ''' <summary>
        ''' トラック名の取得
        ''' </summary>
        ''' <param name="strClipTrackName"></param>
        ''' <param name="objMyTrackCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function GetTrackName(strClipTrackName As String, objMyTrackCollection As CTrackInfoCollection) As String
            ' Returns the given name when a track with exactly that name exists, else an empty
            ' string. Both callers first pass IsVisibleTrackSetting, which ensures this collection
            ' is not Nothing.
            Dim strMyClientTrackName As String = ""
            For Each objTrackInfo As CTrackInfo In objMyTrackCollection
                If objTrackInfo.TrackSetting.TrackName = strClipTrackName Then
                    strMyClientTrackName = strClipTrackName
                    Exit For
                End If
            Next
            Return strMyClientTrackName
        End Function

        ''' <summary>
        ''' 
        ''' </summary>
        ''' <param name="objClipUserInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function PasteItem(objClipUserInfo As CUserInfo) As CUserInfo
            ' Starts from a new CUserInfo and takes only the user settings and auth data (through
            ' their Copy methods), AuthNo, UserType, edit flag and counter-clear flag from the
            ' source. No other counter values are taken from the clipboard row.
            Dim objPasteUserInfo As New CUserInfo
            With objPasteUserInfo
                .AuthUserSetting = objClipUserInfo.AuthUserSetting.Copy
                With .AuthCounter
                    .AuthNo = objClipUserInfo.AuthCounter.AuthNo
                    .UserType = objClipUserInfo.AuthCounter.UserType
                End With
                .EditFlag = objClipUserInfo.EditFlag
                .ExecuteCounterClear = objClipUserInfo.ExecuteCounterClear
                .UserAuthData = objClipUserInfo.UserAuthData.Copy
            End With
            Return objPasteUserInfo
        End Function


        ''' <summary>
        ''' 建値設定
        ''' </summary>
        ''' <param name="objAuthUserSetting"></param>
        ''' <remarks>
        ''' マニュアル作成要 (Add 2012.03.23)
        ''' (1)全数チェックを行うとき、最大値が０の時は、チェックする様にして無制限を防ぐ
        ''' 　より厳密には管理したくない時はチェックボックスをOFFにすることで０をセットできる
        ''' (2)２回目以降の全数でも０が設定されているため、再設定の機会が無い
        ''' (3)全数チェック時、リミットチェックがOFFの時は、カウントも０にする
        ''' (4)Phase4用　IsMonochromeがTRUEのとき（単色機）は　Color設定は無効にする
        ''' 【呼び出し元】
        ''' AuthUser
        ''' ImportDataValidator
        ''' AllValidator
        ''' PasteUser
        ''' </remarks>
        Private Shared Sub InitLimitValue(ByRef objAuthUserSetting As CAuthUserSetting, ByVal IsMonochrome As Boolean)
            '//////////////////////////////////
            '最大値0で設定中のリミットをOFF
            '//////////////////////////////////

            With objAuthUserSetting
                ' A limit whose switch is off is forced to "0", so an old number cannot survive.
                ' Example: TotalPrint off with "500" becomes "0", while on with "500" it stays
                ' 500.
                If .TotalPrint.IsLimitOn = False Then
                    .TotalPrint.Limit = "0"
                End If
                ' On a monochrome device a switched-on colour or black-and-white limit is also
                ' turned off and zeroed; on a colour device a switched-on limit keeps its value.
                If .ColorPrint.IsLimitOn = False Then
                    .ColorPrint.Limit = "0"
                ElseIf IsMonochrome Then
                    ' 単色機の場合、Color設定を無効にする
                    .ColorPrint.IsLimitOn = False
                    .ColorPrint.Limit = "0"
                End If
                If .BwPrint.IsLimitOn = False Then
                    .BwPrint.Limit = "0"
                ElseIf IsMonochrome Then
                    ' 単色機の場合、Color設定を無効にする
                    .BwPrint.IsLimitOn = False
                    .BwPrint.Limit = "0"
                End If
                ' The box-number limit follows only the switch rule; the machine type does not
                ' affect it.
                If .BoxNumberLimit.IsLimitOn = False Then
                    .BoxNumberLimit.Limit = "0"
                End If

            End With

        End Sub

        ''' <summary>
        ''' Replaces any non-numeric limit text with "0". The loop stops entirely at the first
        ''' Nothing row, so rows after it are not checked.
        ''' </summary>
        Public Shared Sub SettingDefaultCollection(ByVal objUserCollection As CUserInfoCollection)
            For Each objUserInfo As CUserInfo In objUserCollection
                If objUserInfo Is Nothing Then Exit Sub
                With objUserInfo.AuthUserSetting

                    ' VB IsNumeric decides. "" and "abc" become "0", while " 12" and "1e3" count
                    ' as numeric and are kept.
                    If Not IsNumeric(.TotalPrint.Limit) Then
                        .TotalPrint.Limit = "0"
                    End If
                    If Not IsNumeric(.ColorPrint.Limit) Then
                        .ColorPrint.Limit = "0"
                    End If
                    If Not IsNumeric(.BwPrint.Limit) Then
                        .BwPrint.Limit = "0"
                    End If
                    If Not IsNumeric(.BoxNumberLimit.Limit) Then
                        .BoxNumberLimit.Limit = "0"
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' 参照レベルコンボのアイテムリストを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetReferLevelItemList(ByVal blnMultiEdit As Boolean) As ArrayList
            ' Item values run from "0" to "5", each with resource text. In multi-edit mode a blank
            ' item comes first, which shifts positions by one: level 0 then sits at index 1.
            Dim objArrayList As New ArrayList
            With objArrayList
                If blnMultiEdit Then
                    .Add(New CComboBoxListItem("", ""))
                End If
                .Add(New CComboBoxListItem("0", CResource.GetResource("UserReferLevel_0", "", "")))
                .Add(New CComboBoxListItem("1", CResource.GetResource("UserReferLevel_1", "", "")))
                .Add(New CComboBoxListItem("2", CResource.GetResource("UserReferLevel_2", "", "")))
                .Add(New CComboBoxListItem("3", CResource.GetResource("UserReferLevel_3", "", "")))
                .Add(New CComboBoxListItem("4", CResource.GetResource("UserReferLevel_4", "", "")))
                .Add(New CComboBoxListItem("5", CResource.GetResource("UserReferLevel_5", "", "")))
            End With
            Return objArrayList
        End Function

        ''' <summary>
        ''' ユーザーボックス数の取得
        ''' </summary>
        ''' <param name="strUserName"></param>
        ''' <param name="strServerName"></param>
        ''' <param name="objUserBoxList"></param>
        ''' <param name="blnAuthTypeServer"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' 管理ユーザーボックス設定数をカウントする
        ''' 【呼び出し元】
        ''' ・btnEdit_Click
        ''' ・btnInsert_Click
        ''' ・btnPasteUser_Click
        ''' </remarks>
        Public Shared Function GetUserBoxCount(ByVal strUserName As String _
                                         , ByVal strServerName As String _
                                         , ByVal objUserBoxList As CUserBoxList _
                                         , ByVal blnAuthTypeServer As Boolean _
                                         ) As Integer

            ' Counts boxes that are Private or PrivateAndPublic and were created under
            ' strUserName. With server authentication the box's ServerName must match too, so the
            ' same user name on two servers is counted separately. Or is used, so both attribute
            ' comparisons always run.
            GetUserBoxCount = 0

            For Each objBoxInfo As CBoxInfo In objUserBoxList
                If objBoxInfo.ComInf.BoxAttribute.Attribute = "Private" _
                  Or objBoxInfo.ComInf.BoxAttribute.Attribute = "PrivateAndPublic" Then
                    If objBoxInfo.CreateInf.UserName = strUserName Then
                        If blnAuthTypeServer = True Then
                            '外部サーバー認証--------------
                            If objBoxInfo.ServerName = strServerName Then
                                GetUserBoxCount += 1
                            End If
                        Else
                            '外部サーバー認証でない--------
                            GetUserBoxCount += 1
                        End If
                    End If
                End If
            Next
        End Function

        ''' <summary>
        ''' 公用BOXの数を返す
        ''' </summary>
        ''' <param name="objUserBoxList"></param>
        ''' <param name="blnAuthTypeServer"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' 管理ユーザーボックス設定数をカウントする
        ''' 【呼び出し元】
        ''' OK
        ''' </remarks>
        Public Shared Function GetPublicBoxCount(objUserBoxList As CUserBoxList, blnAuthTypeServer As Boolean) As Integer
            ' Counts only boxes whose attribute is exactly "Public"; PrivateAndPublic boxes are
            ' counted by GetUserBoxCount instead.
            Dim intCount As Integer = 0
            For Each objBoxInfo As CBoxInfo In objUserBoxList
                If objBoxInfo.ComInf.BoxAttribute.Attribute = "Public" Then
                    intCount += 1
                End If
            Next
            Return intCount
        End Function

        ''' <summary>
        ''' ユーザーグループ情報の初期化
        ''' </summary>
        ''' <param name="objUserInfo"></param>
        ''' <remarks></remarks>
        Public Shared Sub InitReferGroupList(ByVal objUserInfo As CUserInfo)
            ' Makes sure a group list exists, and fills an empty one with 20 groups numbered "1"
            ' to "20". A list that already has any entry is left as it is, even with fewer than
            ' 20.
            With objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting
                'ユーザーグループがセットされていなかった場合は初期化
                If .ReferGroupList Is Nothing Then
                    .ReferGroupList = New CUserReferGroupCollection
                End If
                If .ReferGroupList.Count = 0 Then
                    Dim objReferLicenceGroup As CUserReferLicenceGroup
                    For intCnt As Integer = 1 To 20
                        objReferLicenceGroup = New CUserReferLicenceGroup
                        objReferLicenceGroup.ReferGroupNo = intCnt.ToString
                        .ReferGroupList.Add(objReferLicenceGroup)
                    Next
                End If
            End With
        End Sub

        ''' <summary>
        ''' IC_Card_IDの重複チェック
        ''' </summary>
        ''' <param name="objUserInfo"></param>
        ''' <param name="objUserDataCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsDuplicate_IcCard(objUserInfo As CUserInfo _
                                            , intListIndex As Integer _
                                            , objUserDataCollection As CUserInfoCollection _
                                           , objAuthSetting As DataObjectV613.Device.UserAuth.CAuthSetting _
                                           ) As Boolean
            ' Two rows clash only when the existing row uses card authentication with a non-empty
            ' ID and both the ID and the card type are equal. IDs are compared ignoring case, like
            ' the upper-casing Validator uses. An intListIndex of -1 compares against every row.
            Dim blnFind As Boolean = False
            ' A row with an empty card ID or a non-card method is never a match, so a candidate
            ' without a card ID never counts as a duplicate.
            With objUserDataCollection
                For intUserIndex As Integer = 0 To .Count - 1
                    With .Item(intUserIndex)
                        If intUserIndex <> intListIndex Then
                            If .IsDeleted = False Then
                                If .UserAuthData.DeviceAuthMethod = "CardAuth" AndAlso .UserAuthData.AuthData <> "" Then
                                    If String.Equals(.UserAuthData.AuthData, objUserInfo.UserAuthData.AuthData, StringComparison.OrdinalIgnoreCase) AndAlso .UserAuthData.CardType = objUserInfo.UserAuthData.CardType Then
                                        blnFind = True
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    End With
                Next
            End With
            Return blnFind
        End Function

        ''' <summary>
        ''' Bulk form used for incoming rows. For each source row whose card ID (ignoring case) and
        ''' card type match a live row in objToData, the source row's AuthData is blanked and the
        ''' result becomes True. Nothing is compared unless DeviceAuthMethod is "CardAuth".
        ''' </summary>
        Public Shared Function IsDuplicate_IcCard(ByVal objFromData As CUserInfoCollection _
                                            , ByRef objToData As CUserInfoCollection _
                                            , ByRef DeviceAuthMethod As String _
                                           ) As Boolean
            Dim blnFind As Boolean = False

            With objFromData
                For intUserIndex As Integer = 0 To objFromData.Count - 1
                    With .Item(intUserIndex)
                        For UserIndex As Integer = 0 To objToData.Count - 1
                            ' Source rows change in place, so after a True result the caller's
                            ' objFromData holds empty IDs where clashes were. The inner loop keeps
                            ' running after a match, but a blanked ID then fails the non-empty
                            ' test.
                            If objToData.Item(UserIndex).IsDeleted = False AndAlso DeviceAuthMethod = "CardAuth" AndAlso .UserAuthData.AuthData <> "" AndAlso .UserAuthData.AuthData.ToUpper = objToData.Item(UserIndex).UserAuthData.AuthData.ToUpper AndAlso .UserAuthData.CardType = objToData.Item(UserIndex).UserAuthData.CardType Then
                                blnFind = True
                                .UserAuthData.AuthData = ""
                            End If
                        Next
                    End With
                Next
            End With
            Return blnFind
        End Function
#Region "■7831Gen対応Add 20131128"

        ''' <summary>
        ''' 計算した参照可能結果をデバイスに戻す処理
        ''' </summary>
        Public Shared Sub updateForReffer(ByVal objUserInfoList As CUserInfoCollection, _
                                          ByVal objReferLicenceSetting As CReferLicenceSetting)
            '各ユーザーの参照状態をそれぞれ更新処理する
            For Each objUserInfo As CUserInfo In objUserInfoList
                ' Users without refer data are skipped. For every other user, the levels of its
                ' enabled groups are folded into one number, group mode and every group's IsEnable
                ' flag are switched off, and the result is written back as a refer level.
                If Not objUserInfo.AuthUserSetting.ReferLicence Is Nothing AndAlso _
                    Not objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList Is Nothing Then
                    ' チェックされていたものを一旦解除
                    With objReferLicenceSetting   ' デバイス側にある設定を取得
                        ' The flag adds 2 for level mode and 1 for group mode, so level and group
                        ' together give 3.
                        Dim intReferTypeFlg As Integer = 0 ' 0:なし 1:Group 2:Level 3:両方
                        Dim intReferPossibleLevel As Integer = 0
                        Dim intWgReferPossibleLevel As Integer = 0
                        'チェックされていることをカウントしたり、出来ることのカウントを行う
                        ' 参照可能レベルの更新
                        If objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel Then
                            intReferTypeFlg = 2
                        End If
                        If objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.IsEnableReferGroup Then
                            intReferTypeFlg += 1
                        End If
                        ' Group mode is switched off before the groups are read; after this pass
                        ' the user's access is expressed only as a level.
                        objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.IsEnableReferGroup = False
                        ' 参照可能グループの更新
                        For intGroupCnt = 0 To objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count - 1
                            ' Each enabled group is disabled and contributes a ReferPossibleLevel
                            ' from the device list, read at position intGroupCnt once the list has
                            ' at least ReferGroupNo entries. The highest level read wins, starting
                            ' from 0.
                            If objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intGroupCnt).IsEnable Then
                                objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intGroupCnt).IsEnable = False
                                If IsNumeric(objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intGroupCnt).ReferGroupNo) Then
                                    Dim intGroupNo As Integer = CInt(objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intGroupCnt).ReferGroupNo)
                                    If .ReferLicenceGroupList.Count >= intGroupNo Then
                                        If IsNumeric(.ReferLicenceGroupList(intGroupCnt).ReferPossibleLevel) Then
                                            intWgReferPossibleLevel = CInt(.ReferLicenceGroupList(intGroupCnt).ReferPossibleLevel)
                                            If intReferPossibleLevel < intWgReferPossibleLevel Then
                                                intReferPossibleLevel = intWgReferPossibleLevel
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next
                        ' グループのみが有効だった場合
                        If intReferTypeFlg = 1 Then
                            ' Group only: level mode is switched on and set to the highest group
                            ' level. Groups at levels 2 and 4 give "4", and no enabled group gives
                            ' "0".
                            objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = True
                            ' levelを設定する
                            objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = CStr(intReferPossibleLevel)
                        ElseIf intReferTypeFlg = 3 Then
                            ' Both modes on: the user's own numeric level joins the comparison, so
                            ' level "3" with groups at 1 and 2 stays "3", while level "1" with a
                            ' group at 4 becomes "4". With level only or neither mode, ReferLevel
                            ' is not rewritten.
                            If IsNumeric(objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel) Then
                                intWgReferPossibleLevel = CInt(objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel)
                                If intReferPossibleLevel < intWgReferPossibleLevel Then
                                    intReferPossibleLevel = intWgReferPossibleLevel
                                End If
                            End If
                            ' レベルとグループの両方が有効だった場合
                            objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = CStr(intReferPossibleLevel)
                        End If
                    End With
                End If
            Next
        End Sub
#End Region
    End Class
End Namespace
