' Validates, counts, copies and displays the user entries of a device's authentication settings.
' Every member is shared and keeps no state of its own. Validator is the core check, and the three
' batch validators run each user through it. It reports failures in the user's EditFlag, in the
' shared Define.Validater.ErrorItem_AUTH_USER_SETTING and in a resource key. AuthUser and
' GetPasteEnableData bring users in from another collection, clearing card, track and counter data
' that does not fit this device; AuthUser also flags each entry Appended so that
' ImportDataValidator will select it. DataCount and GetMaxCount derive the slot figures, and
' CreateListColumns builds the list view columns keyed by the SUBITEM constants, which
' ResetListColumns then applies.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl

Namespace Utility
    ' ####################################################################################################
    ' クラス名　：　CUser
    ' 機能　　　：　ユーザー情報を操作・処理し、ユーザー情報を返すクラス
    ' 　　　　　：　
    ' 備考　　　：　
    ' ####################################################################################################
    Public Class CUser

#Region "定数定義"

        ''' <summary>
        ''' Column identifiers for the user list, numbered 0 to 18. CreateListColumns passes each
        ''' one, in this same order, as the first argument of a column.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NAME As Integer = 1
        Public Const SUBITEM_ADDRESS As Integer = 2
        Public Const SUBITEM_PRINT_ENABLED As Integer = 3
        Public Const SUBITEM_ENABLED_COLOR_PRINT As Integer = 4
        Public Const SUBITEM_ENABLED_BW_PRINT As Integer = 5
        Public Const SUBITEM_ENABLED_COPY As Integer = 6
        Public Const SUBITEM_ENABLED_SCAN As Integer = 7
        Public Const SUBITEM_ENABLED_FAX As Integer = 8
        Public Const SUBITEM_ENABLED_BOX As Integer = 9
        Public Const SUBITEM_ENABLED_PRINT As Integer = 10
        Public Const SUBITEM_ENABLED_PRINT_SEND As Integer = 11
        Public Const SUBITEM_ENABLED_BW_SEND As Integer = 12
        Public Const SUBITEM_TOTAL_LIMIT As Integer = 13
        Public Const SUBITEM_COLOR_LIMIT_MANAGE As Integer = 14
        Public Const SUBITEM_BW_LIMIT_MANAGE As Integer = 15
        Public Const SUBITEM_BOX_LIMIT_MANAGE As Integer = 16
        Public Const SUBITEM_SCANTOUSB_LIMIT_MANAGE As Integer = 17
        Public Const SUBITEM_ADDRESSMANUALINPUT_MANAGE As Integer = 18

#End Region

#Region "Public Method"

        ' ==========================================================================================
        ' 機能　：　入力チェック
        ' 引数　：　objUserInfo	：　対象のユーザー情報
        '           objSecurity     ：　セキュリティ情報
        ' 　　　：　objAuthSetting	：　認証設定
        ' 　　　：　intListIndex　　：　編集中リストインデックス
        ' 　　　：　objUserCollection：　ユーザー情報コレクション
        ' 　　　：　objTrackCollection：　トラック情報コレクション
        ' 　　　：　blnDoTrackSetting	 ：　連携元トラック名の存在チェック実施かどうか
        ' 　　　：　strErrorResource ：　エラーリソース
        ' 　　　：　objDeviceInfo    ：　認証関連情報(機種依存、デバイスデータ)
        ' 戻り値　：boolean			：　チェック結果
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Function Validator(ByRef objUserInfo As DataObjectV40.Device.UserAuth.CUserInfo, _
          ByVal objSecurity As DataObjectV40.Device.AdminSetting.Permanent.CSecurity, _
          ByVal objAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting, _
          ByVal intListIndex As Integer, _
          ByVal objUserCollection As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
          ByVal objTrackCollection As DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
          ByVal blnDoTrackSetting As Boolean, _
          ByRef strErrorResource As String _
          , ByVal objDeviceInfo As DataObjectV40.Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean

            '戻り値をInitialize
            strErrorResource = ""

            ' Field-level checks run first through the shared Define.Validater. On failure,
            ' CValidateError.ToResource turns its ErrorStatus and ErrorFormatPatternValue into the
            ' returned resource key, and none of the later checks run.
            If Not (Define.Validater.Execute(objUserInfo.AuthUserSetting)) Then
                objUserInfo.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus _
                 , Define.Validater.ErrorFormatPatternValue)
                Return (False)
            End If

            ' セキュリティチェック
            If False = objAuthSetting.AuthMode.IsAuthTypeServer() Then
                ' The password rule applies only when authentication is not server-based.
                ' SecurityValidator passes every password unless high security or the password
                ' agreement is switched on.
                If SecurityValidator(objUserInfo, objSecurity) = False Then
                    ' Records the password field as the failing item, so the shared validator
                    ' state points at it as well as the user's OnError flag.
                    Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.Password
                    objUserInfo.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                    strErrorResource = "Error_PasswordAgreement"
                    Return (False)
                End If
            End If


            ' When track checking is requested, a non-empty track name must equal some TrackName
            ' in objTrackCollection exactly. The comparison is case-sensitive, and an empty name
            ' is accepted with no lookup.
            If True = blnDoTrackSetting Then
                With objUserInfo.AuthUserSetting
                    'トラック名が入力されている場合　トラック情報を検索
                    If .TrackName <> "" Then
                        Dim blnExist As Boolean = False
                        '追加／変更トラック情報が変更後トラック情報に存在するかチェック
                        For Each objTrack As DataObjectV40.Device.UserAuth.CTrackInfo In objTrackCollection
                            ' The first exact match ends the search. For example, "Sales" against
                            ' tracks [Dev, Sales] is found on the second pass, while "sales" is
                            ' not found at all.
                            If .TrackName = objTrack.TrackSetting.TrackName Then
                                blnExist = True
                                Exit For
                            End If
                        Next

                        If blnExist = False Then
                            objUserInfo.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnError
                            strErrorResource = "ValidateError_TrackNameNoEntry"
                            Return (False)
                        End If
                    End If
                End With

            End If

            ' ユーザー名重複チェック
            Dim strUserNameArray(objUserCollection.Count - 1) As String
            ' Both arrays are sized to the whole collection and filled by position, so the slots
            ' of skipped users stay Nothing. Array.Sort places Nothing before every string, and
            ' BinarySearch still works over those slots.
            Dim strIcCardNameArray(objUserCollection.Count - 1) As String
            ' Candidates are other users that are not deleted, have a non-empty name and have an
            ' empty ServerName, so server-registered users never clash with a local name. For
            ' example, when validating index 2 of [Ann, Bob, Cal], only slots 0 and 1 are filled.
            For i As Integer = 0 To objUserCollection.Count - 1
                ' A Nothing entry is skipped before any of its members are read, so gaps in the
                ' collection are tolerated here.
                If objUserCollection.Item(i) Is Nothing OrElse True = objUserCollection.Item(i).IsDeleted() Then
                    Continue For
                ElseIf (intListIndex = i) Then
                    Continue For
                ElseIf objUserCollection.Item(i).AuthUserSetting.UserName = "" Then
                    Continue For
                ElseIf objUserCollection.Item(i).AuthUserSetting.ServerName.Equals("") = False Then
                    Continue For
                Else
                    strUserNameArray(i) = objUserCollection.Item(i).AuthUserSetting.UserName

                    ' Card IDs are stored upper-cased, which makes the later search
                    ' case-insensitive: "ab12cd34" and "AB12CD34" collide. An ID is recorded only
                    ' for users that passed the name filters above.
                    strIcCardNameArray(i) = objUserCollection.Item(i).UserAuthData.AuthData.ToUpper
                End If

            Next

            ' BinarySearch needs sorted input. A non-negative result means an exact,
            ' case-sensitive name match, and a negative result means the name is absent.
            Array.Sort(strUserNameArray)

            ' Only a local user, one with an empty ServerName, is checked for a duplicate name.
            If objUserInfo.AuthUserSetting.ServerName.Equals("") Then
                Dim intIdx As Integer = Array.BinarySearch(strUserNameArray, objUserInfo.AuthUserSetting.UserName)
                ' ユーザー名重複チェック　「スキャン to USB」「スキャン to Box」のみしか対象にならないため、
                ' 他のファンクションではチェックしないこと。
                If intIdx > -1 Then
                    ' A duplicate name marks the entry OnErrorDuplicate rather than OnError.
                    objUserInfo.EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    strErrorResource = "ValidateError_UserNameDuplicated"
                    Return (False)
                End If
            End If


            With objDeviceInfo
                ' Card ID checks run only when the device uses card authentication and this user
                ' has an ID; an empty ID passes. The required length comes from the device card
                ' setting: 32 characters for HID, 16 for Felica and 8 for any other card type.
                If objDeviceInfo.DeviceAuthMethod = "CardAuth" Then
                    If objUserInfo.UserAuthData.AuthData.Length > 0 Then
                        If (.CardAuthSetting.IsHid) Then
                            If Not (objUserInfo.UserAuthData.AuthData.Length = 32) Then
                                ' Length failures name the card ID field as the failing item and
                                ' return the generic format resource.
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return (False)
                            End If
                        ElseIf (.CardAuthSetting.CardType = "Felica") Then
                            If Not (objUserInfo.UserAuthData.AuthData.Length = 16) Then
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return (False)
                            End If
                        Else
                            If Not (objUserInfo.UserAuthData.AuthData.Length = 8) Then
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return (False)
                            End If
                        End If

                        '①空欄以外の場合、カードIDが2で割った余りでチェックする
                        If objUserInfo.UserAuthData.AuthData.Length > 0 Then
                            ' The ID must split into whole two-character pairs, because each pair
                            ' is checked as one hexadecimal byte.
                            If Not (objUserInfo.UserAuthData.AuthData.Length Mod 2 = 0) Then
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_HexFormat"
                                Return (False)
                            Else
                                Dim strOneData As String = objUserInfo.UserAuthData.AuthData
                                Dim bytOneData As Byte

                                ' Walks the ID pair by pair. For "0A1B2C3D", j runs from 0 to 3
                                ' and parses "0A", "1B", "2C" and "3D". A pair with a non-hex
                                ' character, such as "G1", rejects the whole ID.
                                For j As Integer = 0 To (strOneData.Length \ 2) - 1
                                    ' 2文字ずつ16進数にチェックする
                                    If Not Byte.TryParse(strOneData.Substring(j * 2, 1) & strOneData.Substring(j * 2 + 1, 1), Globalization.NumberStyles.AllowHexSpecifier, Nothing, bytOneData) Then
                                        Define.Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                        strErrorResource = "ValidateError_HexFormat"
                                        Return (False)
                                    End If
                                Next

                            End If
                        End If

                        ' ICカードID重複チェック
                        Array.Sort(strIcCardNameArray)
                        ' Searches the upper-cased ID among the upper-cased IDs gathered earlier,
                        ' so case is ignored. Card type is not compared here, and only users that
                        ' passed the name filters are searched.
                        Dim intIcCardIdx As Integer = Array.BinarySearch(strIcCardNameArray, objUserInfo.UserAuthData.AuthData.ToUpper)

                        ' A non-negative index means another eligible user already holds the same
                        ' ID, so the entry is rejected with the repeat-card message.
                        If intIcCardIdx > -1 Then
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "Message_IcCard_Repeat_Error"
                            Return (False)
                        End If
                    End If
                End If

            End With

            ' Reaching this point means every applicable check passed. EditFlag is not changed on
            ' success, so callers set any success flag themselves, as the second AllValidator
            ' overload does.
            Return (True)

        End Function


        ''' <summary>
        ''' Returns True only when tracking is combined with authentication and a track collection
        ''' exists. AuthUser and GetPasteEnableData use the result to decide whether to keep or
        ''' clear a user's track name.
        ''' </summary>
        Public Shared Function IsVisibleTrackSetting(ByVal objDeviceInfo As DataObjectV40.CDevice) As Boolean
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.IsTrackWithAuthentication Then
                If objDeviceInfo.DeviceData.Authentication.TrackCollection Is Nothing Then
                    Return (False)
                End If
                Return (True)
            End If
            Return (False)
        End Function

        ' ==========================================================================================
        ' 機能　：　取込時の入力チェック
        ' 
        ' 引数　：　objUserCollection：　ユーザー情報コレクション
        ' 　　　：　objSecurity     ：　セキュリティ情報
        ' 　　　：　objTrackCollection：　トラック情報コレクション
        ' 　　　：　blnDoTrackSetting　：　連携元トラック名の存在チェック実施かどうか
        ' 　　　：　objDeviceInfo    ：　認証関連情報(機種依存、デバイスデータ)
        ' 戻り値　：なし
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Sub ImportDataValidator(ByVal objUserCollection As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
          ByVal objSecurity As DataObjectV40.Device.AdminSetting.Permanent.CSecurity, _
          ByVal objAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting, _
          ByVal objTrackCollection As DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
          ByVal blnDoTrackSetting As Boolean, _
          ByVal objDeviceInfo As DataObjectV40.Device.AdminSetting.Permanent.CAuthDeviceSetting)
            ' Only entries flagged Appended are validated; the others keep their flags. Each
            ' call's error resource is discarded, so results show only through the flags Validator
            ' sets.
            Dim strErrorResource As String = ""
            ' Position counter passed to Validator as intListIndex, so a user is left out of its
            ' own duplicate search. It advances for every entry, validated or not, which keeps it
            ' equal to the collection index.
            Dim i As Integer = 0

            For Each objUser As DataObjectV40.Device.UserAuth.CUserInfo In objUserCollection
                Select Case objUser.EditFlag
                    ' Only Appended entries match this case; all other flags fall through with no
                    ' work.
                    Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended

                        If Not (objUser Is Nothing) Then
                            ' Limits that are switched off are reset to "0" before validation
                            ' runs.
                            Call InitLimitValue(objUser.AuthUserSetting)
                        End If

                        Validator(objUser, objSecurity, objAuthSetting, i, objUserCollection, _
                          objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)
                End Select
                i += 1
            Next
        End Sub

        ' ==========================================================================================
        ' 機能　：　全てのデータに対して入力チェックを行う
        ' 
        ' 引数　：　objUserCollection：　ユーザー情報コレクション
        ' 　　　：　objSecurity     ：　セキュリティ情報
        ' 　　　：　objTrackCollection：　トラック情報コレクション
        ' 　　　：　blnDoTrackSetting　：　連携元トラック名の存在チェック実施かどうか
        ' 　　　：　objDeviceInfo    ：　認証関連情報(機種依存、デバイスデータ)
        ' 戻り値　：なし
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Sub AllValidator(ByVal objUserCollection As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
          ByVal objSecurity As DataObjectV40.Device.AdminSetting.Permanent.CSecurity, _
          ByVal objAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting, _
          ByVal objTrackCollection As DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
          ByVal blnDoTrackSetting As Boolean, _
          ByVal objDeviceInfo As DataObjectV40.Device.AdminSetting.Permanent.CAuthDeviceSetting)
            Dim strErrorResource As String = ""
            ' Same position counter as in ImportDataValidator, so Validator skips the user being
            ' checked.
            Dim i As Integer = 0
            For Each objUser As DataObjectV40.Device.UserAuth.CUserInfo In objUserCollection
                If Not (objUser Is Nothing) Then
                    Call InitLimitValue(objUser.AuthUserSetting)
                End If

                ' Every entry is passed to Validator whatever its EditFlag. Each call's resource
                ' key overwrites the previous one and is never read, so results show only through
                ' flags and the shared validator state.
                Validator(objUser, objSecurity, objAuthSetting, i, objUserCollection, _
                          objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)
                i += 1
            Next
        End Sub

        ''' <summary>
        ''' Validates each live entry of objUserCollection. For entries that pass, it derives
        ''' EditFlag by comparing them with objOriginalUserCollection at the same index, so the two
        ''' collections must be in matching order.
        ''' </summary>
        Public Shared Sub AllValidator(ByVal objAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting, _
          ByVal objSecurity As DataObjectV40.Device.AdminSetting.Permanent.CSecurity, _
          ByVal objTrackCollection As DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
          ByVal blnDoTrackSetting As Boolean, _
          ByVal objUserCollection As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
          ByVal objOriginalUserCollection As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
          ByVal objDeviceInfo As DataObjectV40.Device.AdminSetting.Permanent.CAuthDeviceSetting)

            Dim strErrorResource As String = ""
            Dim i As Integer = 0

            With objUserCollection
                For i = 0 To .Count - 1
                    ' 最大ログインユーザー数オーバーの場合項目全エンプティデータ以外に値の無いため
                    ' 項目全エンプティデータのときはコレクションにセットされていない(nothing)
                    If Not .Item(i) Is Nothing Then
                        ' Limits are normalised before the Deleted test, so deleted entries get
                        ' the same reset.
                        Call InitLimitValue(.Item(i).AuthUserSetting)
                    End If

                    ' Deleted and Nothing entries are not validated, and their flags stay as they
                    ' are.
                    If .Item(i) Is Nothing OrElse .Item(i).EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        Continue For
                    Else
                        ' 入力チェック
                        If Validator(.Item(i), objSecurity, objAuthSetting, i, objUserCollection, _
                           objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo) = True Then
                            ' A position beyond the original count means a new entry: with 5
                            ' originals, index 5 becomes Appended. An equal entry at the same
                            ' index becomes Registered, and anything else becomes Modified. Entries
                            ' that fail keep whatever flag Validator left.
                            If i > objOriginalUserCollection.Count - 1 Then
                                .Item(i).EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' What counts as unchanged is decided by CUserInfo.Equals against the
                            ' original at the same position.
                            ElseIf .Item(i).Equals(objOriginalUserCollection.Item(i)) Then
                                .Item(i).EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                            Else
                                .Item(i).EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                            End If
                        End If
                    End If
                Next
            End With
        End Sub

        ' ==========================================================================================
        ' 機能　：　同一ユーザー情報有無を判定する
        ' 引数　：　objUserInfo        ：　対象のユーザー情報 
        ' 　　　：　intListIndex　     ：　編集中リストインデックス
        ' 　　　：　objUserDataCollection：　比較元ユーザー情報コレクション 
        '           objAuthSetting     : 認証設定。認証タイプにServerを設定している場合はユーザ名重複チェックを行わない
        ' 戻り値　：Boolean　　　　：　true:データあり、false:データなし
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Function IsDuplicate(ByVal objUserInfo As DataObjectV40.Device.UserAuth.CUserInfo, _
          ByVal intListIndex As Integer, _
          ByVal objUserDataCollection As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
          ByVal objAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting) As Boolean

            ' Under server authentication, every user is reported as not duplicated without
            ' scanning the list.
            If objAuthSetting.AuthMode.AuthType = "Server" Then
                Return (False)
            End If

            Dim blnDuplicate As Boolean = False

            With objUserDataCollection
                Dim i As Integer
                ' Compares the exact, case-sensitive name. Passing -1 as intListIndex, as
                ' GetPasteEnableData does, means no entry is skipped as self. For example, "Bob"
                ' against [Ann, bob, Bob] matches only at index 2.
                For i = 0 To .Count - 1
                    If i = intListIndex Then
                        ' 自分自身の場合
                        Continue For
                    ElseIf (.Item(i).IsDeleted()) Then
                        ' 削除されている場合
                        Continue For
                    ElseIf (.Item(i).AuthUserSetting.UserName = "") Then
                        ' Entries with no name never count as duplicates, so two blank users never
                        ' clash.
                        Continue For
                    ElseIf (.Item(i).AuthUserSetting.UserName = objUserInfo.AuthUserSetting.UserName) Then
                        ' ユーザ名が一致する場合
                        blnDuplicate = True
                        Exit For
                    End If
                Next
            End With

            Return (blnDuplicate)
        End Function

        Public Shared Sub DataCount(ByVal objAuthentication As DataObjectV40.Device.CAuthentication, _
          ByRef intMaxCount As Integer, _
          ByRef intEntryCount As Integer, _
          ByRef intEmptyCount As Integer, _
          ByRef intErrorCount As Integer)

            ' Resets the four ByRef results first, so any values passed in are discarded.
            intMaxCount = GetMaxCount(objAuthentication)
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            ' Fills the counts for display: the device maximum, the entries holding data, the
            ' entries in error, and the remainder as empty slots. For example, a maximum of 100
            ' with 40 entries and 3 errors gives 57 empty slots.
            For Each objAuth As DataObjectV40.Device.UserAuth.CUserInfo In objAuthentication.UserCollection
                With objAuth
                    'データ有
                    If .IsEntry() Then
                        intEntryCount = intEntryCount + 1
                    End If

                    'エラー
                    If .IsError() Then
                        intErrorCount = intErrorCount + 1
                    End If
                End With
            Next

            'エンプティー数取得
            intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)
        End Sub

        ' ==========================================================================================
        ' 機能　：　実際に操作可能なデータ数を返す
        '           削除データは数えない
        ' 
        ' 引数　：　objAuthentication        ：　登録ユーザー情報セット済み認証情報 
        ' 　　　：　ref intOKCount      ：　操作可能な数
        ' 戻り値　：なし
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Sub OKDataCount(ByVal objAuthentication As DataObjectV40.Device.CAuthentication, _
          ByRef intOKCount As Integer)


            ' intOKCount is only ever incremented and never reset, so the caller must pass in
            ' zero, or a running total it wants this count added to.
            For Each objAuth As DataObjectV40.Device.UserAuth.CUserInfo In objAuthentication.UserCollection
                With objAuth
                    ' A usable entry holds data, has no error and is not deleted.
                    If .IsEntry And Not .IsError And Not .IsDeleted Then
                        intOKCount = intOKCount + 1
                    End If
                End With
            Next

        End Sub

        ' ==========================================================================================
        ' 機能　：　認証最大件数を返す
        ' 引数　：　objAuthentication：　認証情報
        ' 戻り値　：integer			：　件数 
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Function GetMaxCount(ByVal objAuthentication As DataObjectV40.Device.CAuthentication) As Integer

            Dim intMaxCount As Integer = 0

            With objAuthentication.AuthSetting
                ' With no authentication, the list has no slots whatever the tracking mode. With
                ' authentication but no tracking, the device capability MaxEntry applies, so a
                ' MaxEntry of 1000 gives 1000. With both on, AssignedAuthUser applies instead.
                If .AuthMode.AuthType = "None" _
                 AndAlso .TrackMode.TrackType = "None" Then
                    intMaxCount = 0
                ElseIf .AuthMode.AuthType = "None" Then
                    intMaxCount = 0
                ElseIf .TrackMode.TrackType = "None" Then
                    intMaxCount = CInt(objAuthentication.AuthCapability.MaxEntry)
                Else
                    intMaxCount = CInt(.AuthMode.AssignedAuthUser)
                End If

            End With

            Return (intMaxCount)
        End Function

        ' ==========================================================================================
        ' 機能　：　編集有無を返す
        ' 引数　：　objUserCollection：　ユーザー情報コレクション
        ' 戻り値　：なし
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Function IsEdited(ByVal objUserCollection As DataObjectV40.Device.UserAuth.CUserInfoCollection) As Boolean
            ' Delegates to the collection's own IsEdited, so what counts as edited is defined
            ' there.
            Return (objUserCollection.IsEdited)
        End Function

        ' ==========================================================================================
        ' 機能　：　エラー情報があるか返す
        ' 引数　：　objUserCollection：　ユーザー情報コレクション
        ' 戻り値　：なし
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Function IsError(ByVal objUserCollection As DataObjectV40.Device.UserAuth.CUserInfoCollection) As Boolean
            ' Delegates to the collection's own error state, so the result reflects the flags that
            ' the validators left on its entries.
            Return (objUserCollection.IsError)
        End Function

        ' ==========================================================================================
        ' 機能　：　ユーザーをつぎ足す
        ' 引数　：　objFromData        ：　つぎ足し元 
        ' 　　　：　objToData      	   ：　つぎ足し先 
        '  　　　：　blnDoEnableInit    ：　
        ' 戻り値　：integer（追加数）  ：　 
        ' 
        ' 備考　：　
        '    blnDoEnableInit が true の場合は 利用可否設定を全て可にする。
        '    blnDoEnableInit が false の場合は カウントを initialize する。
        ' ==========================================================================================
        Public Shared Function AuthUser(ByVal objFromData As DataObjectV40.Device.UserAuth.CUserInfoCollection _
          , ByVal objToData As DataObjectV40.Device.UserAuth.CUserInfoCollection _
          , ByVal blnDoEnableInit As Boolean _
          , ByVal objDeviceInfo As DataObjectV40.CDevice) As Integer

            ' Processes every entry of objFromData in order. It modifies each source entry itself
            ' before handing it to objToData.Add, and returns the number passed on, which always
            ' equals objFromData.Count.
            Dim intAddedCount As Integer = 0

            With objFromData

                ' Each entry also gets the default reference group list before its settings are
                ' adjusted.
                Dim intCount As Integer = 0
                ' Each copied user is flagged Appended, the flag ImportDataValidator selects for
                ' validation.
                For intCount = 0 To .Count - 1
                    '変更区分を追加状態にする
                    .Item(intCount).EditFlag = DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended

                    'リファレンス情報のグループを初期化する
                    InitReferGroupList(.Item(intCount))

                    ' When blnDoEnableInit is set, print, colour send and the six function-limit
                    ' switches are all enabled. Otherwise those settings stay as they are, and
                    ' every copy, print, scan/fax, total and total-size counter is reset to "0".
                    ' The two branches are exclusive, so counters are kept whenever permissions
                    ' are enabled.
                    If blnDoEnableInit Then
                        With .Item(intCount).AuthUserSetting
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
                        With .Item(intCount).AuthCounter
                            ' One loop variable is reused across all five counter lists, and each
                            ' element's Count is set to the string "0".
                            Dim objCount As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = Nothing
                            For Each objCount In .CopyCounterList
                                objCount.Count = "0"
                            Next
                            For Each objCount In .PrintCounterList
                                objCount.Count = "0"
                            Next
                            For Each objCount In .ScanFaxCounterList
                                objCount.Count = "0"
                            Next

                            For Each objCount In .TotalCounterList
                                objCount.Count = "0"
                            Next

                            For Each objCount In .TotalSizeCounterList
                                objCount.Count = "0"
                            Next

                        End With
                    End If
                    With .Item(intCount).AuthUserSetting
                        'システムの管理者の管理するトラック名以外を除く方針でコンバート等を行う。
                        If IsVisibleTrackSetting(objDeviceInfo) Then
                            ' TrackID is always cleared. The name survives only if the same name
                            ' exists in this device's track collection; otherwise GetTrackName
                            ' returns "".
                            .TrackID = ""
                            .TrackName = GetTrackName(.TrackName, objDeviceInfo.DeviceData.Authentication.TrackCollection)
                        Else
                            ' トラックを使わない設定の場合はクリア
                            .TrackID = ""
                            .TrackName = ""
                        End If
                    End With

                    ' Biometric data, the card ID and its size are always cleared, so no copied
                    ' user keeps authentication data from its source.
                    With .Item(intCount)
                        With .AuthUserSetting
                            .BiometricAuthData = ""
                        End With
                        With .UserAuthData
                            .AuthData = ""
                            .AuthDataSize = "0"
                        End With
                    End With

                    ' Added only after every adjustment, so the target collection receives the
                    ' entry in its final form.
                    objToData.Add(.Item(intCount))

                    intAddedCount = intAddedCount + 1

                Next

            End With

            Return (intAddedCount)

        End Function

        ' ==========================================================================================
        ' 機能　：　エンプティー数を返す
        ' 引数　：　objAuthentication：　認証情報
        ' 戻り値　：integer			：　件数 
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Function GetEmptyCount(ByVal objAuthentication As DataObjectV40.Device.CAuthentication) As Integer
            Dim intEmptyMax, intEmptyEntry, intEmpty, intEmptyError As Integer

            ' Runs the full DataCount and keeps only the empty count; the maximum, entry and error
            ' figures are discarded.
            DataCount(objAuthentication, intEmptyMax, intEmptyEntry, intEmpty, intEmptyError)

            Return (intEmpty)

        End Function

        ' ==========================================================================================
        ' 機能　：　ユーザーリストの列名、大きさ、初期表示・非表示を定義
        ' 引数　：　なし
        ' 戻り値　：　CListColumnCollection
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection

            ' Builds nineteen columns, one per SUBITEM constant, with titles taken from resources.
            ' The final flag is True for the status, name, address, function-limit and four limit
            ' columns, and False for the eleven others. The function-limit column is given width
            ' -2, while the others use fixed widths.
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_UserName", "", ""), 100, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ADDRESS, Library.CResource.GetResource("ListColumn_UserAddress", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_PRINT_ENABLED, Library.CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_COLOR_PRINT, Library.CResource.GetResource("EnableColorPrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_BW_PRINT, Library.CResource.GetResource("EnableBwPrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_COPY, Library.CResource.GetResource("EnableCopy", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_SCAN, Library.CResource.GetResource("EnableScan", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_FAX, Library.CResource.GetResource("EnableFaxSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_BOX, Library.CResource.GetResource("EnableBox", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT, Library.CResource.GetResource("EnablePrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT_SEND, Library.CResource.GetResource("EnablePrintSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_BW_SEND, Library.CResource.GetResource("EnableColorSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_TOTAL_LIMIT, Library.CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_COLOR_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BW_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BwLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BoxLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_SCANTOUSB_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_ScanToUSBSendEnabled", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_ADDRESSMANUALINPUT_MANAGE, Library.CResource.GetResource("EnableAddressManualInput", "", ""), 90, HorizontalAlignment.Center, False))
            End With

            ' Returns a new collection on every call, so callers do not share column objects.
            Return (objListColumnCollection)

        End Function

        ' ==========================================================================================
        ' 機能　：　ユーザーリストの列名の表示を切り替える
        ' 引数　：　なし
        ' 戻り値　：　なし
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, _
          ByVal lstView As ListView)

            With lstView
                ' ListView.Clear removes both the items and the columns, so any rows must be
                ' loaded again after this call. Each column then appends itself in collection
                ' order.
                .Clear()
                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With

        End Sub

        ' ==========================================================================================
        ' 機能　：　セキュリティー設定チェックを行う
        ' 引数　：　objUserInfo：　ユーザー情報
        ' 　　　：　objSecurity：　セキュリティー情報
        ' 戻り値　：bool		：　false = ERR
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Function SecurityValidator(ByVal objUserInfo As DataObjectV40.Device.UserAuth.CUserInfo, _
          ByVal objSecurity As DataObjectV40.Device.AdminSetting.Permanent.CSecurity) As Boolean

            Dim strPassword As String

            With objSecurity
                ' セキュリティ強化またはパスワード規約が有効な場合
                If True = .IsSerurityLevelHigh OrElse _
                    True = .IsPasswordAgreement Then
                    ' The password is read only when a rule is active, so with both options off
                    ' any password, including an empty one, passes.
                    strPassword = objUserInfo.AuthUserSetting.Password

                    If PasswordAgreementOk(strPassword) = False Then
                        Return (False)
                    End If
                End If
            End With

            Return (True)

        End Function

        ' ==========================================================================================
        ' 機能　：　パスワードの条件を満たしているか返す
        ' 引数　：　_Password：　パスワード情報
        ' 戻り値　：bool		：　true = パスワード問題なし
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Function PasswordAgreementOk(_Password As String) As Boolean
            ' Returns True only for a non-null password of at least 8 characters that is not a
            ' single character repeated. For example, "abc" fails on length, "zzzzzzzz" fails as
            ' uniform, and "zzzzzzz1" passes.
            Dim flg As Boolean = False

            ' 渡された値が null のとき false　を返す
            If _Password Is Nothing Then
                Return flg
            End If

            ' ８文字未満のときは false　を返す
            If _Password.Length < 8 Then
                Return flg
            Else
                ' 全て同じ文字のときは false を返す
                Dim chk As Char = _Password.Chars(0)
                ' Builds a string of the first character repeated to the password's length and
                ' compares it with the password. For "aaaaaaaa", the built string equals the
                ' password, so the check fails.
                If _Password.Equals(New String(chk, _Password.Length)) Then
                    Return flg
                Else
                    flg = True
                End If
            End If

            Return flg
        End Function


        ''' <summary>
        ''' Filters clipboard users for pasting into this device. A user is skipped when its name or
        ''' card ID already exists here; otherwise a fresh copy is adjusted for this device and
        ''' added to the returned collection. The device's own user collection is not changed.
        ''' </summary>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                  ByVal objClipUserCollection As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
                                                  ByVal objMyDeviceInfo As DataObjectV40.CDevice, _
                                                  ByVal objMyDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) _
                                                  As DataObjectV40.Device.UserAuth.CUserInfoCollection

            Dim objPasteUserCollection As New DataObjectV40.Device.UserAuth.CUserInfoCollection

            ' Name duplicates are checked before card duplicates, and either one drops the user
            ' silently, with no error reported.
            For Each objUserInfo As DataObjectV40.Device.UserAuth.CUserInfo In objClipUserCollection
                '名称の重複があれば追加しない
                If IsDuplicate(objUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting) Then
                    Continue For
                End If

                ' IcCard 名の重複があれば追加しない
                If IsDuplicate_IcCard(objUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting) Then
                    Continue For
                End If

                ' PasteItem builds a new object, so the adjustments below do not touch the
                ' clipboard user.
                Dim objNewUserInfo As DataObjectV40.Device.UserAuth.CUserInfo = PasteItem(objUserInfo)
                If objNewUserInfo Is Nothing Then
                    Continue For
                End If

                With objMyDeviceInfo
                    ' Under server authentication, the copied password is blanked.
                    If objMyDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                        ' パスワード欄を空欄にする。
                        objNewUserInfo.AuthUserSetting.Password = ""
                    End If

                End With

                ' The track name is kept only if this device shows track settings and has a track
                ' with the same name; otherwise it becomes "".
                If IsVisibleTrackSetting(objMyDeviceInfo) Then
                    ' トラック名のインポート(連携元デバイスに設定されているトラック情報から選択されているトラック情報を取得してインポート)
                    objNewUserInfo.AuthUserSetting.TrackName = GetTrackName(objNewUserInfo.AuthUserSetting.TrackName, objMyDeviceInfo.DeviceData.Authentication.TrackCollection)
                Else
                    ' トラックを使わない設定の場合はクリア
                    objNewUserInfo.AuthUserSetting.TrackName = ""
                End If

                ' 認証データ・認証データサイズ・IC カード種類・機器認証方法をクリアする
                With objMyDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting
                    ' Card data is kept only when both devices use card authentication with the
                    ' same card type. Any other combination clears the ID, type, size and method.
                    ' For example, a "Felica" user pasted onto a device with another card type
                    ' loses its ID.
                    If Not (.DeviceAuthMethod = "CardAuth" AndAlso _
                            objUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth" AndAlso _
                            .CardAuthSetting.CardType = objUserInfo.UserAuthData.CardType) Then

                        objNewUserInfo.UserAuthData.AuthData = ""
                        objNewUserInfo.UserAuthData.CardType = ""
                        objNewUserInfo.UserAuthData.AuthDataSize = "0"
                        objNewUserInfo.UserAuthData.DeviceAuthMethod = ""
                    End If
                End With

                ' Disabled limits are reset to "0" as the last step before the copy is collected.
                Call InitLimitValue(objNewUserInfo.AuthUserSetting)
                objPasteUserCollection.Add(objNewUserInfo)

            Next

            Return (objPasteUserCollection)
        End Function


        ' ==========================================================================================
        ' 機能　：　トラック名を取得する
        ' 引数　：　strClipTrackName：　連携元のトラック名
        ' 　　　：　objMyTrackCollection：　トラック情報コレクション
        ' 戻り値　：string		：　トラック名
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Private Shared Function GetTrackName(ByVal strClipTrackName As String, _
          ByVal objMyTrackCollection As DataObjectV40.Device.UserAuth.CTrackInfoCollection) As String

            ' Returns the name unchanged when some track has exactly that name, and "" otherwise.
            ' For example, "Sales" against [Sales, Dev] returns "Sales", while "sales" returns "".
            Dim strTrackName As String = ""

            For Each objTrack As DataObjectV40.Device.UserAuth.CTrackInfo In objMyTrackCollection
                If objTrack.TrackSetting.TrackName = strClipTrackName Then
                    strTrackName = strClipTrackName
                    Exit For
                End If
            Next

            Return (strTrackName)
        End Function

        ' ==========================================================================================
        ' 機能　：　ユーザー情報をコピーする
        ' 引数　：　objClipUserInfo：　連携元ユーザー情報
        ' 戻り値　：CUserInfo		：　ユーザー情報
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Private Shared Function PasteItem(ByVal objClipUserInfo As DataObjectV40.Device.UserAuth.CUserInfo) As DataObjectV40.Device.UserAuth.CUserInfo
            Dim objNewUserInfo As New DataObjectV40.Device.UserAuth.CUserInfo

            With objNewUserInfo
                ' Settings and card data are copied through their Copy methods, and EditFlag and
                ' ExecuteCounterClear are carried over. From the counter, only AuthNo and UserType
                ' are taken; the other counter values are those of a new CUserInfo.
                .AuthUserSetting = objClipUserInfo.AuthUserSetting.Copy
                With .AuthCounter
                    .AuthNo = objClipUserInfo.AuthCounter.AuthNo
                    .UserType = objClipUserInfo.AuthCounter.UserType
                End With
                .EditFlag = objClipUserInfo.EditFlag
                .ExecuteCounterClear = objClipUserInfo.ExecuteCounterClear
                .UserAuthData = objClipUserInfo.UserAuthData.Copy
            End With

            Return (objNewUserInfo)
        End Function

        ' ==========================================================================================
        ' 機能　：　制限値のデフォルト値を設定する
        ' 引数　：　objAuthUserSetting　：　ユーザー設定情報
        ' 戻り値　：なし
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Private Shared Sub InitLimitValue(ByRef objAuthUserSetting As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting)

            ' For each of the four limits that is switched off, the stored limit becomes "0". For
            ' example, ColorPrint switched off with Limit "500" becomes "0", while BwPrint
            ' switched on with "200" stays "200".
            With objAuthUserSetting
                If .TotalPrint.IsLimitOn = False Then
                    .TotalPrint.Limit = "0"
                End If

                If .ColorPrint.IsLimitOn = False Then
                    .ColorPrint.Limit = "0"
                End If

                If .BwPrint.IsLimitOn = False Then
                    .BwPrint.Limit = "0"
                End If

                If .BoxNumberLimit.IsLimitOn = False Then
                    .BoxNumberLimit.Limit = "0"
                End If

            End With
        End Sub

        ' ==========================================================================================
        ' 機能　：　数値の入っていない項目に初期値を設定する
        ' 引数　：　objUserCollection：　ユーザ情報コレクション
        ' 戻り値　：なし
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Sub SettingDefaultCollection(ByVal objUserCollection As DataObjectV40.Device.UserAuth.CUserInfoCollection)
            ' Non-numeric limits, including empty strings, become "0" whether or not the limit is
            ' switched on. The loop stops at the first Nothing entry and leaves any later entries
            ' unchanged.
            For Each objUserInfo As DataObjectV40.Device.UserAuth.CUserInfo In objUserCollection
                If (objUserInfo Is Nothing) Then
                    Exit For
                End If
                With objUserInfo.AuthUserSetting
                    If Not (IsNumeric(.TotalPrint.Limit)) Then
                        .TotalPrint.Limit = "0"
                    End If

                    If Not (IsNumeric(.ColorPrint.Limit)) Then
                        .ColorPrint.Limit = "0"
                    End If

                    If Not (IsNumeric(.BwPrint.Limit)) Then
                        .BwPrint.Limit = "0"
                    End If

                    If Not (IsNumeric(.BoxNumberLimit.Limit)) Then
                        .BoxNumberLimit.Limit = "0"
                    End If
                End With
            Next
        End Sub

        ' ==========================================================================================
        ' 機能　：　閲覧レベルアイテムリストを返す
        ' 引数　：　blnMultiEdit　：　一括設定の場合はtrue、単一編集の場合はfalse
        ' 戻り値　：なし
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Function GetReferLevelItemList(ByVal blnMultiEdit As Boolean) As ArrayList

            Dim objArrayList As New ArrayList

            With objArrayList
                '一括設定の場合
                If blnMultiEdit Then
                    ' In bulk edit a blank item comes first, so levels "0" to "5" occupy positions
                    ' 1 to 6; in single edit they occupy positions 0 to 5.
                    .Add(New v2.Library.Combo.CComboBoxListItem("", ""))
                End If
                .Add(New v2.Library.Combo.CComboBoxListItem("0", Library.CResource.GetResource("UserReferLevel_0", "", "")))
                .Add(New v2.Library.Combo.CComboBoxListItem("1", Library.CResource.GetResource("UserReferLevel_1", "", "")))
                .Add(New v2.Library.Combo.CComboBoxListItem("2", Library.CResource.GetResource("UserReferLevel_2", "", "")))
                .Add(New v2.Library.Combo.CComboBoxListItem("3", Library.CResource.GetResource("UserReferLevel_3", "", "")))
                .Add(New v2.Library.Combo.CComboBoxListItem("4", Library.CResource.GetResource("UserReferLevel_4", "", "")))
                .Add(New v2.Library.Combo.CComboBoxListItem("5", Library.CResource.GetResource("UserReferLevel_5", "", "")))
            End With

            Return (objArrayList)

        End Function

        ' ==========================================================================================
        ' 機能　：　ユーザー所有Box数を返す
        ' 引数　：　strUserName　：　ユーザー名
        ' 　　　：　strServerName：　サーバー名
        ' 　　　：　objUserBoxList：　Box List
        ' 　　　：　blnAuthTypeServer：　認証タイプがサーバーモードの場合はtrue、それ以外の場合はfalse
        ' 戻り値　：integer		：　ユーザー所有Box数
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Function GetUserBoxCount(ByVal strUserName As String, ByVal strServerName As String, _
          ByVal objUserBoxList As DataObjectV40.Device.Box.CUserBoxList, ByVal blnAuthTypeServer As Boolean) As Integer

            Dim intCount As Integer = 0

            For Each objUserBox As DataObjectV40.Device.Box.CBoxInfo In objUserBoxList
                With objUserBox

                    ' Counts Private and PrivateAndPublic boxes whose creator name equals
                    ' strUserName exactly. In server mode the box's ServerName must match as well.
                    ' For example, Ann's two private boxes, one on server S1 and one on S2, give 1
                    ' for (Ann, S1) in server mode and 2 otherwise.
                    If .ComInf.BoxAttribute.Attribute = "Private" _
                                 Or .ComInf.BoxAttribute.Attribute = "PrivateAndPublic" Then
                        If .CreateInf.UserName = strUserName Then
                            If blnAuthTypeServer Then
                                ' サーバーモード
                                If .ServerName = strServerName Then
                                    intCount += 1
                                End If
                            Else
                                ' アプリケーションモード(ServerNameは空)
                                intCount += 1
                            End If
                        End If

                    End If
                End With
            Next

            Return (intCount)
        End Function

        ' ==========================================================================================
        ' 機能　：　ユーザー所有Public Box数を返す
        ' 引数　：　objUserBoxList：　Box List
        ' 　　　：　blnAuthTypeServer：　認証タイプがサーバーモードの場合はtrue、それ以外の場合はfalse
        ' 戻り値　：integer		：　Public Box数
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Function GetPublicBoxCount(ByVal objUserBoxList As DataObjectV40.Device.Box.CUserBoxList, ByVal blnAuthTypeServer As Boolean) As Integer

            Dim intCount As Integer = 0

            For Each objUserBox As DataObjectV40.Device.Box.CBoxInfo In objUserBoxList
                With objUserBox

                    ' Only boxes whose attribute is exactly "Public" are counted, so
                    ' PrivateAndPublic boxes are left out.
                    If .ComInf.BoxAttribute.Attribute = "Public" Then
                        intCount += 1
                    End If
                End With
            Next

            Return (intCount)
        End Function

        ' ==========================================================================================
        ' 機能　：　リファレンスグループ情報を初期化する
        ' 引数　：　objUserInfo                 ：　ユーザー情報
        ' 戻り値　：なし
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Sub InitReferGroupList(ByVal objUserInfo As DataObjectV40.Device.UserAuth.CUserInfo)

            ' Makes sure the group list exists. Only when it is empty does it seed twenty groups
            ' numbered "1" to "20"; a list that already has groups is left as it is, whatever its
            ' size.
            With objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting
                If .ReferGroupList Is Nothing Then
                    .ReferGroupList = New DataObjectV40.Device.UserAuth.Parameter.CUserReferGroupCollection
                End If

                If .ReferGroupList.Count = 0 Then
                    For i As Integer = 1 To 20
                        Dim objReferGroup As New DataObjectV40.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        objReferGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(objReferGroup)
                    Next
                End If
            End With
        End Sub

        ' ==========================================================================================
        ' 機能　：　同一ICカード情報有無を判定する
        ' 引数　：　objUserInfo        ：　対象のユーザー情報 
        ' 　　　：　intListIndex　     ：　編集中リストインデックス
        ' 　　　：　objUserDataCollection：　比較元ユーザー情報コレクション 
        '           objAuthSetting     : 認証設定
        ' 戻り値　：Boolean　　　　：　true:データあり、false:データなし
        ' 
        ' 備考　：　
        ' ==========================================================================================
        Public Shared Function IsDuplicate_IcCard(ByVal objUserInfo As DataObjectV40.Device.UserAuth.CUserInfo, _
          ByVal intListIndex As Integer, _
          ByVal objUserDataCollection As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
          ByVal objAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting) As Boolean

            ' Only entries using card authentication with a non-empty ID take part. A match needs
            ' the same ID, compared ignoring case, and the same card type. objAuthSetting is
            ' not read.
            Dim blnDuplicate As Boolean = False

            With objUserDataCollection
                Dim i As Integer
                For i = 0 To .Count - 1
                    With .Item(i)
                        If i = intListIndex Then
                            ' 自分自身の場合
                            Continue For
                        ElseIf (.IsDeleted()) Then
                            ' 削除されている場合
                            Continue For
                        Else
                            ' Only entries registered with card authentication and holding a
                            ' non-empty ID are compared, so blank IDs never clash.
                            If (.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                                If Not (.UserAuthData.AuthData = "") Then
                                    ' For example, a stored "ab12cd34" of type Felica matches
                                    ' "AB12CD34" of type Felica, but not the same ID with a
                                    ' different card type.
                                    If String.Equals(.UserAuthData.AuthData, objUserInfo.UserAuthData.AuthData, StringComparison.OrdinalIgnoreCase) Then
                                        If (.UserAuthData.CardType = objUserInfo.UserAuthData.CardType) Then
                                            blnDuplicate = True
                                            Exit For
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End With
                Next
            End With

            Return (blnDuplicate)
        End Function

        ' ==========================================================================================
        ' 機能　：　別デバイス情報からコピーした場合の重複チェック
        ' 
        ' 引数　：　objFromData        ：　コピー元デバイスのユーザー情報
        ' 　　　：　objToData      	   ：　貼り付け先デバイスのユーザー情報
        ' 　　　：　ref DeviceAuthMethod : 機器認証方法
        ' 戻り値　：Boolean　　　　：　true:データあり、false:データなし
        ' 
        ' 備考　：　重複したコピー元の認証データはクリアする
        ' ==========================================================================================
        Public Shared Function IsDuplicate_IcCard(ByVal objFromData As DataObjectV40.Device.UserAuth.CUserInfoCollection _
          , ByRef objToData As DataObjectV40.Device.UserAuth.CUserInfoCollection _
            , ByRef DeviceAuthMethod As String) As Boolean

            ' Every source user is compared with every non-deleted target user. On a match the
            ' source card ID is cleared, which also stops it matching later targets. Returns True
            ' if any ID was cleared. Like the per-user overload, this comparison ignores case.
            Dim blnDuplicate As Boolean = False

            ' For each source user, the whole target list is scanned. DeviceAuthMethod is only
            ' read, despite being ByRef, and must equal "CardAuth" before any comparison happens.
            With objFromData
                For i As Integer = 0 To .Count - 1
                    With .Item(i)
                        For j As Integer = 0 To objToData.Count - 1
                            If objToData.Item(j).IsDeleted Then
                                ' 削除されている場合はスキップ
                                Continue For
                            End If

                            If DeviceAuthMethod = "CardAuth" Then
                                If (.UserAuthData.AuthData <> "") Then
                                    ' IDs are upper-cased on both sides before comparing. For
                                    ' example, a source "ab12cd34" and a target "AB12CD34" of the
                                    ' same card type clear the source ID and make the result True.
                                    If (.UserAuthData.AuthData.ToUpper = objToData.Item(j).UserAuthData.AuthData.ToUpper) Then
                                        If (.UserAuthData.CardType = objToData.Item(j).UserAuthData.CardType) Then
                                            blnDuplicate = True
                                            .UserAuthData.AuthData = ""
                                        End If
                                    End If
                                End If

                            End If

                        Next

                    End With

                Next

            End With

            ' True means at least one source ID was cleared. The cleared values stay in
            ' objFromData for the caller to use.
            Return (blnDuplicate)
        End Function
#End Region


    End Class

End Namespace
