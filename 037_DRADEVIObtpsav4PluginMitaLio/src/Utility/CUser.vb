Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.MainControl.CListView

Namespace Utility
    Public Class CUser
        ''' <summary>
        ''' Column positions of the user list view, 0 to 18. CreateListColumns adds one column per
        ''' constant in exactly this order, so each constant is both a column's key and its position
        ''' in the list.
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

        ''' <summary>
        ''' Checks one user entry against the rest of objUserCollection and returns True only if
        ''' every check passes. On the first failure it stops, puts a resource key in
        ''' strErrorResource and returns False. Checks run in this order: item formats through
        ''' MitaLio.Define.Validater, the password rule (local auth only), the track name, user name
        ''' duplicates, then card data. intListIndex is the entry's own position and is left out of
        ''' the comparison tables, so an entry never clashes with itself; -1 or any out-of-range
        ''' value excludes nothing.
        ''' </summary>
        Public Shared Function Validator(ByRef objUserInfo As CUserInfo _
                                        , ByVal objSecurity As CSecurity _
                                        , ByVal objAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting _
                                        , ByVal intListIndex As Integer _
                                        , ByVal objUserCollection As CUserInfoCollection _
                                        , ByVal objTrackCollection As CTrackInfoCollection _
                                        , ByVal blnDoTrackSetting As Boolean _
                                        , ByRef strErrorResource As String _
                                        , ByVal objDeviceInfo As CAuthDeviceSetting) As Boolean
            Dim strCompUserNames() As String
            Dim strCompAuthDatas() As String
            Dim blnTrackName As Boolean
            Dim objCompTrackInfo As CTrackInfo
            Dim index As Integer
            Dim intIndex As Integer
            Dim intIndex2 As Integer
            Dim bt As Byte
            Dim strHexData As String
            Dim intformatIndex As Integer
            Dim strBuf As String
            ' Cleared first so that a True result always comes back with an empty key.
            strErrorResource = ""

            '項目にフォーマットエラーがある場合
            If MitaLio.Define.Validater.Execute(objUserInfo.AuthUserSetting) = False Then
                objUserInfo.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                strErrorResource = CValidateError.ToResource( _
                    MitaLio.Define.Validater.ErrorStatus, _
                    MitaLio.Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            ' Password rules apply only when the device authenticates locally, so
            ' server-authenticated entries skip this check. On failure the shared error item is
            ' set to Password as well as the entry's flag.
            If objAuthSetting.AuthMode.IsAuthTypeServer = False Then
                If SecurityValidator(objUserInfo, objSecurity) = False Then
                    MitaLio.Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.Password
                    objUserInfo.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                    strErrorResource = "Error_PasswordAgreement"
                    Return False
                End If
            End If

            '項目にフォーマットエラーがない場合
            'トラック名称の整合性チェック
            If blnDoTrackSetting = True Then
                ' An empty track name is allowed. A non-empty one must equal, under VB's =
                ' operator, the TrackName of some entry in objTrackCollection. When
                ' blnDoTrackSetting is False the track name is not looked at.
                If objUserInfo.AuthUserSetting.TrackName <> "" Then
                    blnTrackName = False
                    For Each objCompTrackInfo In objTrackCollection
                        If objUserInfo.AuthUserSetting.TrackName = objCompTrackInfo.TrackSetting.TrackName Then
                            blnTrackName = True
                            Exit For
                        End If
                    Next
                    If blnTrackName = False Then
                        objUserInfo.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                        strErrorResource = "ValidateError_TrackNameNoEntry"
                        Return False
                    End If
                End If
            End If


            ' Both tables have one slot per collection entry, and slots for skipped entries stay
            ' Nothing. With an empty collection the upper bound is -1, giving zero-length arrays;
            ' the binary searches below then return a negative value, so nothing counts as a
            ' duplicate.
            ReDim strCompUserNames(objUserCollection.Count - 1)
            ReDim strCompAuthDatas(objUserCollection.Count - 1)
            For indexCount As Integer = 0 To objUserCollection.Count - 1
                ' Only live local users take part: the entry must exist, not be deleted, not be
                ' the one being checked, have a user name and have an empty server name. Card data
                ' is upper-cased so the later search ignores letter case; for example, stored
                ' "0a1b" becomes "0A1B" and matches a typed "0a1b" once that is upper-cased too.
                If (objUserCollection.Item(indexCount) IsNot Nothing) AndAlso (objUserCollection.Item(indexCount).IsDeleted = False) AndAlso (intListIndex <> indexCount) AndAlso (objUserCollection.Item(indexCount).AuthUserSetting.UserName <> "") AndAlso (objUserCollection.Item(indexCount).AuthUserSetting.ServerName.Equals("")) Then
                    strCompUserNames(indexCount) = objUserCollection.Item(indexCount).AuthUserSetting.UserName
                    strCompAuthDatas(indexCount) = objUserCollection.Item(indexCount).UserAuthData.AuthData.ToUpper
                End If
            Next

            '(1) ﾕｰｻﾞ情報の整合性ﾁｪｯｸ
            ' 重複テーブルのソート
            Array.Sort(strCompUserNames)

            ' ﾕｰｻﾞ登録の重複チェック（同じユーザがいたらエラー戻り）
            If objUserInfo.AuthUserSetting.ServerName.Equals("") Then
                ' The name check runs only for local users, that is, those with an empty
                ' ServerName. The Array.Sort above is required because BinarySearch assumes sorted
                ' input; the Nothing slots sort to the front and never equal a real name. Any
                ' result of 0 or more means an exact match under the default string comparer.
                intIndex = Array.BinarySearch(strCompUserNames, objUserInfo.AuthUserSetting.UserName)
                If intIndex > -1 Then
                    objUserInfo.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    strErrorResource = "ValidateError_UserNameDuplicated"
                    Return False
                End If
            End If

            ' Card checks apply only when the device reads cards and the entry has card data. An
            ' empty AuthData skips all of them, so a card-auth user without a card passes. Unlike
            ' the earlier failures, these set the shared error item to IcCard_ID_Input_Error but
            ' leave EditFlag unchanged.
            With objDeviceInfo
                ''ICカード読込ありの場合
                If .DeviceAuthMethod = "CardAuth" AndAlso objUserInfo.UserAuthData.AuthData.Length >= 1 Then
                    '(2) デバイス適用から(5)までは削除の場合は行なわない。
                    'フォーマットチェック
                    If .CardAuthSetting.IsHid Then
                        ' Each card type demands an exact number of hex characters: 32 for Hid,
                        ' LegicPid and MifarePid, 544 for FcfCampus, FcfGeneral and Ssfc, 16 for
                        ' CardType "Felica", and 8 for any other type. The first matching branch
                        ' wins, so the Is flags are tested before CardType.
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            MitaLio.Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .CardAuthSetting.IsFcfCampus OrElse .CardAuthSetting.IsFcfGeneral Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
                            MitaLio.Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .CardAuthSetting.IsSsfc Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
                            MitaLio.Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If

                    ElseIf .CardAuthSetting.IsLegicPid Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            MitaLio.Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .CardAuthSetting.IsMifarePid Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            MitaLio.Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .CardAuthSetting.CardType = "Felica" Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 16 Then
                            MitaLio.Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    Else
                        If objUserInfo.UserAuthData.AuthData.Length <> 8 Then
                            MitaLio.Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    End If

                    ''ICカード読込ありの場合
                    If objUserInfo.UserAuthData.AuthData.Length > 0 Then
                        ''ICカード読込ありの場合
                        If objUserInfo.UserAuthData.AuthData.Length Mod 2 <> 0 Then
                            MitaLio.Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_HexFormat"
                            Return False
                        End If
                        '文字列 16進書式チェック
                        strHexData = objUserInfo.UserAuthData.AuthData
                        ' Walks the string two characters at a time. For 8 characters the loop
                        ' runs for index 0 to 3, reading positions 0-1, 2-3, 4-5 and 6-7.
                        For index = 0 To (strHexData.Length \ 2) - 1
                            ' Each pair must parse as one hex byte: "1A" gives 26 and "ff" gives
                            ' 255, since hex digits of either case are accepted. A pair such as
                            ' "G1", or one containing a space, fails, and the whole entry is
                            ' rejected.
                            If Byte.TryParse(strHexData.Substring(index * 2, 1) & strHexData.Substring(index * 2 + 1, 1), System.Globalization.NumberStyles.AllowHexSpecifier, Nothing, bt) = False Then
                                MitaLio.Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_HexFormat"
                                Return False
                            End If
                        Next
                    End If

                    'データ重複チェック
                    ' 重複テーブルのソート
                    Array.Sort(strCompAuthDatas)

                    ' The card data table is sorted only on this path, right before its search.
                    ' The search key is upper-cased like the table entries, so card data that
                    ' differs only in letter case counts as a repeat. Card type plays no part in
                    ' this comparison.
                    intformatIndex = Array.BinarySearch(strCompAuthDatas, objUserInfo.UserAuthData.AuthData.ToUpper)
                    If intformatIndex > -1 Then
                        MitaLio.Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.Constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                        strErrorResource = "Message_IcCard_Repeat_Error"
                        Return False
                    End If
                End If
            End With
            ' Reached only when every applicable check passed. EditFlag is not touched on success,
            ' so the second AllValidator overload sets the final flag itself.
            Return True

        End Function

        ''' <summary>
        ''' トラック機能の有効・無効
        ''' </summary>
        ''' <param name="objDeviceInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsVisibleTrackSetting(ByVal objDeviceInfo As DataObjectV401.CDevice) As Boolean
            ' Track settings are shown only when tracking is tied to authentication and a track
            ' collection exists; if either condition fails the result is False. An empty but
            ' non-null collection still gives True.
            If objDeviceInfo.DeviceData.Authentication.AuthSetting.IsTrackWithAuthentication = True Then
                If objDeviceInfo.DeviceData.Authentication.TrackCollection Is Nothing = True Then
                    Return False
                End If
            Else
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' インポート時のユーザー情報新規設定リストのデータ整合性チェック
        ''' </summary>
        ''' <param name="objUserCollection">チェック対象のコレクション</param>
        ''' <param name="objSecurity"></param>
        ''' <param name="objAuthSetting"></param>
        ''' <param name="objTrackCollection"></param>
        ''' <param name="blnDoTrackSetting"></param>
        ''' <param name="objDeviceInfo"></param>
        ''' <remarks>インポート実施用であってペースト時にこれを使用する場合間違っても本メッソドを使用しないこと
        '''          インポート時にコレクションの初期化を行わないとペースト時に1回目のインポートを行った内容が
        '''          クリアされてしまう為、2回目以降のインポート時もValidatorが実行されるため上記を防止できない。
        ''' </remarks>
        Public Shared Sub ImportDataValidator(ByVal objUserCollection As CUserInfoCollection _
                                            , ByVal objSecurity As CSecurity _
                                            , ByVal objAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting _
                                            , ByVal objTrackCollection As CTrackInfoCollection _
                                            , ByVal blnDoTrackSetting As Boolean _
                                            , ByVal objDeviceInfo As CAuthDeviceSetting)
            ' Only entries flagged Appended are zeroed and validated. The Boolean result and error key
            ' of each call are dropped, so the outcome is whatever Validator leaves on the entry.
            Dim strErrorResource As String = ""
            ' IndexCount advances for every entry, including those that are not Appended. The
            ' value passed to Validator therefore stays equal to the entry's position in the
            ' collection, and the entry is excluded from its own duplicate tables.
            Dim IndexCount As Integer = 0

            For Each objUserInfo As CUserInfo In objUserCollection
                With objUserInfo
                    ' Limits are zeroed before validation, so Validator sees "0" in every limit
                    ' whose switch is off.
                    If .EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended Then

                        If objUserInfo Is Nothing = False Then
                            InitLimitValue(objUserInfo.AuthUserSetting)
                        End If

                        Validator(objUserInfo _
                                , objSecurity _
                                , objAuthSetting _
                                , IndexCount _
                                , objUserCollection _
                                , objTrackCollection _
                                , blnDoTrackSetting _
                                , strErrorResource _
                                , objDeviceInfo)
                    End If
                    IndexCount = IndexCount + 1
                End With
            Next

        End Sub
        ''' <summary>
        ''' 編集データのユーザー情報のデータ整合性チェック
        ''' </summary>
        ''' <param name="objUserCollection">
        ''' <remarks>
        ''' </remarks>
        Public Shared Sub AllValidator(ByVal objUserCollection As CUserInfoCollection _
                                     , ByVal objSecurity As CSecurity _
                                     , ByVal objAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting _
                                     , ByVal objTrackCollection As CTrackInfoCollection _
                                     , ByVal blnDoTrackSetting As Boolean _
                                     , ByVal objDeviceInfo As CAuthDeviceSetting)
            ' Validates every entry whatever its EditFlag, deleted ones included, and drops each
            ' result; the outcome stays on each entry's EditFlag and on the shared Validater error
            ' item. strErrorResource is overwritten by each call, so after the loop it holds only
            ' the last entry's key.
            Dim strErrorResource As String = ""
            Dim IndexCount As Integer = 0

            For Each objUserInfo As CUserInfo In objUserCollection
                With objUserInfo
                    If objUserInfo Is Nothing = False Then
                        InitLimitValue(objUserInfo.AuthUserSetting)
                    End If

                    Validator(objUserInfo _
                            , objSecurity _
                            , objAuthSetting _
                            , IndexCount _
                            , objUserCollection _
                            , objTrackCollection _
                            , blnDoTrackSetting _
                            , strErrorResource _
                            , objDeviceInfo)
                    IndexCount = IndexCount + 1
                End With
            Next

        End Sub

        ''' <summary>
        ''' 編集データのユーザー情報のデータ整合性チェック
        ''' </summary>
        ''' <param name="objAuthSetting">
        ''' <param name="objTrackCollection">
        ''' <param name="blnDoTrackSetting">
        ''' <param name="objUserCollection">
        ''' <param name="objOriginalUserCollection">
        ''' <param name="objDeviceInfo"></param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Sub AllValidator(ByVal objAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting _
                                     , ByVal objSecurity As CSecurity _
                                     , ByVal objTrackCollection As CTrackInfoCollection _
                                     , ByVal blnDoTrackSetting As Boolean _
                                     , ByVal objUserCollection As CUserInfoCollection _
                                     , ByVal objOriginalUserCollection As CUserInfoCollection _
                                     , ByVal objDeviceInfo As CAuthDeviceSetting)

            ' Unlike the other overload, this one skips Deleted entries and keeps Validator's
            ' result. On success it sets the entry's EditFlag by comparing the entry with
            ' objOriginalUserCollection.
            Dim strErrorResource As String = ""
            Dim IndexCount As Integer = 0
            Dim blnResult As Boolean = False

            With objUserCollection
                For IndexCount = 0 To .Count - 1
                    ' Limit zeroing runs even for Deleted entries; only validation is skipped for
                    ' them.
                    If .Item(IndexCount) Is Nothing = False Then
                        InitLimitValue(.Item(IndexCount).AuthUserSetting)
                    End If

                    If .Item(IndexCount) IsNot Nothing AndAlso .Item(IndexCount).EditFlag <> Common.CEnumDefine.EEditFlag.Deleted Then
                        blnResult = Validator(.Item(IndexCount) _
                                   , objSecurity _
                                   , objAuthSetting _
                                   , IndexCount _
                                   , objUserCollection _
                                   , objTrackCollection _
                                   , blnDoTrackSetting _
                                   , strErrorResource _
                                   , objDeviceInfo)
                        ' Failed entries keep whatever flag Validator left: OnError or
                        ' OnErrorDuplicate, or their previous flag after a card data failure.
                        If blnResult Then
                            '正常時編集している場合は新規に編集中
                            If IndexCount > objOriginalUserCollection.Count - 1 Then
                                ' Positions past the original list's end are new rows. For
                                ' example, with 5 original entries, every passing entry at index 5
                                ' or above becomes Appended, whatever its contents.
                                .Item(IndexCount).EditFlag = Common.CEnumDefine.EEditFlag.Appended

                            ' An entry equal to the original at the same index gets Registered, and any
                            ' other passing entry gets Modified. This relies on both lists keeping
                            ' the same order.
                            ElseIf .Item(IndexCount).Equals(objOriginalUserCollection.Item(IndexCount)) Then
                                'オブジェクトの中身まで同一だった場合
                                .Item(IndexCount).EditFlag = Common.CEnumDefine.EEditFlag.Registered
                            Else
                                .Item(IndexCount).EditFlag = Common.CEnumDefine.EEditFlag.Modified
                            End If
                        End If
                    End If
                Next
            End With
        End Sub

        '当該ユーザーの登録状態を返す
        Public Shared Function IsDuplicate(ByVal objUserInfo As CUserInfo _
                                        , ByVal intListIndex As Integer _
                                        , ByVal objUserDataCollection As CUserInfoCollection _
                                        , ByVal objAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting) As Boolean
            ' Name-only check used before pasting. Under server authentication it always returns
            ' False. Entries with an empty name never match, so a blank name is never a duplicate.
            ' Names are compared with VB's = on strings, and an intListIndex of -1 compares
            ' against every entry.
            If objAuthSetting.AuthMode.AuthType = "Server" Then
                Return False
            End If

            IsDuplicate = False
            With objUserDataCollection

                For IndexCount As Integer = 0 To .Count - 1
                    Dim objUserInfoItem As CUserInfo = objUserDataCollection.Item(IndexCount)
                    If IndexCount <> intListIndex AndAlso _
                        objUserInfoItem.IsDeleted = False AndAlso _
                        objUserInfoItem.AuthUserSetting.UserName <> "" AndAlso _
                        objUserInfoItem.AuthUserSetting.UserName = objUserInfo.AuthUserSetting.UserName Then

                        IsDuplicate = True
                        Exit For
                    End If
                Next

            End With

        End Function

        ''' <summary>
        ''' ユーザー登録に関する情報を取得する
        ''' </summary>
        ''' <param name="objAuthentication">認証情報</param>
        ''' <param name="intMaxCount">最大登録可能ユーザー数</param>
        ''' <param name="intEntryCount">登録済ユーザー数</param>
        ''' <param name="intEmptyCount">未登録ユーザー数</param>
        ''' <param name="intErrorCount">エラーユーザー数</param>
        ''' <remarks></remarks>
        Public Shared Sub DataCount(ByVal objAuthentication As CAuthentication _
                                  , ByRef intMaxCount As Integer _
                                  , ByRef intEntryCount As Integer _
                                  , ByRef intEmptyCount As Integer _
                                  , ByRef intErrorCount As Integer)
            ' Fills four counters from the collection. The entry and error counts are independent
            ' tests, so an entry that is both IsEntry and IsError is counted in both. Empty is
            ' derived, not counted: with a maximum of 100, 30 entries and 2 errors it is 100 - (30
            ' + 2) = 68. It is not clamped, so it goes below zero when entries plus errors exceed
            ' the maximum.
            intMaxCount = CUser.GetMaxCount(objAuthentication)

            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            For Each objUserInfo As CUserInfo In objAuthentication.UserCollection
                With objUserInfo
                    '登録数をカウント
                    If .IsEntry Then
                        intEntryCount = intEntryCount + 1
                    End If

                    'エラー数をカウント
                    If .IsError Then
                        intErrorCount = intErrorCount + 1
                    End If
                End With
            Next

            intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)


        End Sub

        '登録件数を取得する（削除及びエラーの場合はカウントから除外する)
        Public Shared Sub OKDataCount(ByVal objAuthentication As CAuthentication _
                                      , ByRef intOKCount As Integer)
            ' Adds to whatever value intOKCount already holds instead of starting from zero. An
            ' entry counts only when it is an entry, is not in error and is not deleted. Because
            ' And does not short-circuit, all three properties are read for every entry.
            For Each objUserInfo As CUserInfo In objAuthentication.UserCollection
                With objUserInfo
                    '登録数をカウント
                    If (.IsEntry And Not .IsError And Not .IsDeleted) = True Then
                        intOKCount = intOKCount + 1
                    End If
                End With
            Next
        End Sub

        ''' <summary>
        ''' Maximum number of users the list may hold. With authentication off the answer is 0
        ''' whatever the track mode, so the first two branches give the same result. Authentication
        ''' without tracking uses the device capability MaxEntry, and authentication with tracking
        ''' uses AssignedAuthUser from the auth mode.
        ''' </summary>
        Public Shared Function GetMaxCount(ByVal objAuthentication As CAuthentication) As Integer
            GetMaxCount = 0
            With objAuthentication.AuthSetting
                If .AuthMode.AuthType = "None" AndAlso _
                        .TrackMode.TrackType = "None" Then
                    GetMaxCount = 0
                ElseIf (.AuthMode.AuthType = "None") Then
                    GetMaxCount = 0
                ElseIf (.TrackMode.TrackType = "None") Then
                    GetMaxCount = objAuthentication.AuthCapability.MaxEntry
                Else
                    GetMaxCount = .AuthMode.AssignedAuthUser
                End If
            End With
        End Function

        '変更を確認できるようにする
        Public Shared Function IsEdited(ByVal objUserCollection As CUserInfoCollection) As Boolean
            ' Returns the collection's own IsEdited value unchanged; IsError below does the same
            ' for the collection's IsError.
            IsEdited = objUserCollection.IsEdited
        End Function

        '変更を確認できるようにする
        Public Shared Function IsError(ByVal objUserCollection As CUserInfoCollection) As Boolean
            IsError = objUserCollection.IsError
        End Function

        ''' <summary>
        ''' Prepares each source entry and adds it to objToData, returning the number added, which
        ''' always equals objFromData.Count. The source entries themselves are changed: each becomes
        ''' Appended and has its refer groups, track, biometric and missing card fields reset.
        ''' </summary>
        Public Shared Function AuthUser(ByVal objFromData As CUserInfoCollection _
                                        , ByVal objToData As CUserInfoCollection _
                                        , ByVal blnDoEnableInit As Boolean _
                                        , ByVal objDeviceInfo As DataObjectV401.CDevice) As Integer
            Dim intAdded As Integer = 0
            Dim objTypeCounter As CTypeCounter

            ' Every source entry is processed and added. No duplicate filtering happens here, and
            ' nothing is skipped.
            For IndexCount As Integer = 0 To objFromData.Count - 1

                '編集フラグの初期化
                objFromData.Item(IndexCount).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended

                '参照権限グループ　初期化
                InitReferGroupList(objFromData.Item(IndexCount))

                ' blnDoEnableInit chooses between two resets. True turns on printing, color send
                ' and each function limit switch set below, and leaves the counters alone. False
                ' keeps the switches as they are and sets every counter in the five counter lists
                ' to "0".
                If blnDoEnableInit = True Then
                    With objFromData.Item(IndexCount).AuthUserSetting

                        'Add-Start 2011.3.18 #487,#4617
                        '印刷可能フラグ、ユーザー認証送信先設定のデフォルト値設定
                        .BwPrint.IsPrint = True
                        .ColorPrint.IsPrint = True
                        .ColorSend.IsSend = True
                        'Add-End 2011.3.18 #487,#4617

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
                    With objFromData.Item(IndexCount).AuthCounter
                        For Each objTypeCounter In .CopyCounterList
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

                With objFromData.Item(IndexCount).AuthUserSetting
                    ' With tracks visible, the track name survives only if GetTrackName finds a
                    ' track on this device with that name; otherwise, and whenever tracks are
                    ' hidden, it becomes empty. TrackID is cleared in both branches.
                    If IsVisibleTrackSetting(objDeviceInfo) = True Then
                        'ペースト対象項目
                        .TrackID = ""
                        .TrackName = GetTrackName(.TrackName, objDeviceInfo.DeviceData.Authentication.TrackCollection)
                    Else
                        .TrackID = ""
                        .TrackName = ""
                    End If
                End With

                With objFromData.Item(IndexCount)
                    With .AuthUserSetting
                        ' 生体情報をクリア
                        .BiometricAuthData = ""
                    End With

                    With .UserAuthData
                        ' 認証データが空の場合の補完
                        If .AuthData Is Nothing Then
                            ' A Nothing AuthData is replaced with an empty string and size 0. Code
                            ' that later reads its Length or calls ToUpper on it, as Validator
                            ' does, then never meets Nothing.
                            .AuthData = ""
                            .AuthDataSize = 0
                        End If
                    End With
                End With

                objToData.Add(objFromData.Item(IndexCount))
                intAdded = intAdded + 1
            Next
            Return intAdded
        End Function
        '空データを数える
        Public Shared Function GetEmptyCount(ByVal objAuthentication As CAuthentication) As Integer
            ' Runs the full DataCount and keeps only its empty figure, so the same rules apply
            ' here, including a possibly negative result.
            Dim intEmptyCount As Integer
            Dim intEntryCount As Integer
            Dim intErrorCount As Integer
            Dim intMaxCount As Integer
            DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)
            GetEmptyCount = intEmptyCount
        End Function

        ''' <summary>
        ''' Builds a new column set in SUBITEM order from 0 to 18. Each header text is looked up in
        ''' the resource table by key, and each column gets its fixed width and alignment.
        ''' </summary>
        Public Shared Function CreateListColumns() As CListColumnCollection
            CreateListColumns = New CListColumnCollection

            With CreateListColumns
                .Add(New CListColumn(SUBITEM_EDIT_MODE, MitaLio.Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListColumn(SUBITEM_NAME, MitaLio.Library.CResource.GetResource("ListColumn_UserName", "", ""), 100, HorizontalAlignment.Left, True))
                .Add(New CListColumn(SUBITEM_ADDRESS, MitaLio.Library.CResource.GetResource("ListColumn_UserAddress", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListColumn(SUBITEM_PRINT_ENABLED, MitaLio.Library.CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New CListColumn(SUBITEM_ENABLED_COLOR_PRINT, MitaLio.Library.CResource.GetResource("EnableColorPrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListColumn(SUBITEM_ENABLED_BW_PRINT, MitaLio.Library.CResource.GetResource("EnableBwPrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListColumn(SUBITEM_ENABLED_COPY, MitaLio.Library.CResource.GetResource("EnableCopy", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListColumn(SUBITEM_ENABLED_SCAN, MitaLio.Library.CResource.GetResource("EnableScan", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListColumn(SUBITEM_ENABLED_FAX, MitaLio.Library.CResource.GetResource("EnableFaxSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListColumn(SUBITEM_ENABLED_BOX, MitaLio.Library.CResource.GetResource("EnableBox", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListColumn(SUBITEM_ENABLED_PRINT, MitaLio.Library.CResource.GetResource("EnablePrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListColumn(SUBITEM_ENABLED_PRINT_SEND, MitaLio.Library.CResource.GetResource("EnablePrintSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListColumn(SUBITEM_ENABLED_BW_SEND, MitaLio.Library.CResource.GetResource("EnableColorSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListColumn(SUBITEM_TOTAL_LIMIT, MitaLio.Library.CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListColumn(SUBITEM_COLOR_LIMIT_MANAGE, MitaLio.Library.CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListColumn(SUBITEM_BW_LIMIT_MANAGE, MitaLio.Library.CResource.GetResource("ListColumn_BwLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListColumn(SUBITEM_BOX_LIMIT_MANAGE, MitaLio.Library.CResource.GetResource("ListColumn_BoxLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListColumn(SUBITEM_SCANTOUSB_LIMIT_MANAGE, MitaLio.Library.CResource.GetResource("ListColumn_ScanToUSBSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListColumn(SUBITEM_ADDRESSMANUALINPUT_MANAGE, MitaLio.Library.CResource.GetResource("EnableAddressManualInput", "", ""), 90, HorizontalAlignment.Center, False))
            End With
        End Function

        ''' <summary>
        ''' ListView.Clear removes all items as well as all columns, so any rows already shown are
        ''' lost and must be filled in again after this call. Columns are then added in the
        ''' collection's order, each through CListColumn.AddColumn.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
            With lstView
                .Clear()
                'リストに項目追加
                For Each objColumn As CListColumn In objListColumnCollection
                    objColumn.AddColumn(.Columns)
                Next
            End With
        End Sub


        ''' <summary>
        ''' The password rule applies only when the security level is high or password agreement is
        ''' on. Otherwise any password passes, an empty one included.
        ''' </summary>
        Public Shared Function SecurityValidator(ByVal objUserInfo As CUserInfo, ByVal objSecurity As CSecurity) As Boolean
            If (objSecurity.IsSerurityLevelHigh = True OrElse objSecurity.IsPasswordAgreement = True) Then
                Dim strPassword As String = objUserInfo.AuthUserSetting.Password
                If PasswordAgreementOk(strPassword) = False Then
                    Return False
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' Rejects Nothing, any password shorter than 8 characters, and any password made of one
        ''' repeated character. For example, "abc" fails on length, "aaaaaaaa" fails because it
        ''' equals New String("a", 8), and "aaaaaaab" passes. Length is checked before _Password(0)
        ''' is read, so an empty string never reaches the indexing.
        ''' </summary>
        Public Shared Function PasswordAgreementOk(ByVal _Password As String) As Boolean
            If _Password Is Nothing Then
                Return False
            ElseIf _Password.Length < 8 Then
                Return False
            ElseIf _Password.Equals(New String(_Password(0), _Password.Length)) = True Then
                Return False
            End If
            Return True

        End Function

        ''' <summary>
        ''' Builds the list of clipboard users that may be pasted onto this device. A user is
        ''' dropped if its name or its card data clashes with any user already on the device; an
        ''' index of -1 means no device entry is skipped. The remaining users are turned into new
        ''' objects by PasteItem and adjusted to this device's auth mode, tracks, card reader and
        ''' limits.
        ''' </summary>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo _
                                                 , ByVal objClipUserCollection As CUserInfoCollection _
                                                 , ByVal objMyDeviceInfo As DataObjectV401.CDevice _
                                                 , ByVal objMyDeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As CUserInfoCollection
            Dim objPasteEnableDataCollection As New CUserInfoCollection
            Dim objPasteItem As CUserInfo


            For Each objClipUserInfo As CUserInfo In objClipUserCollection
                If IsDuplicate(objClipUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting) = False AndAlso _
                        IsDuplicate_IcCard(objClipUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting) = False Then

                    ' All later changes are made on objPasteItem, the object PasteItem builds, not
                    ' on objClipUserInfo.
                    objPasteItem = PasteItem(objClipUserInfo)

                    If objPasteItem Is Nothing = False Then

                        'ペーストしたデータが認証openの場合は「PW」を空白にする
                        '10080915-001
                        If objMyDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                            objPasteItem.AuthUserSetting.Password = ""
                        End If

                        'ペーストしたデータがトラック無しの場合トラック名を空白にする
                        If IsVisibleTrackSetting(objMyDeviceInfo) = True Then
                            ' The name is kept only if a track with exactly that name exists on
                            ' this device.
                            objPasteItem.AuthUserSetting.TrackName = GetTrackName(objPasteItem.AuthUserSetting.TrackName, objMyDeviceInfo.DeviceData.Authentication.TrackCollection)
                        Else
                            objPasteItem.AuthUserSetting.TrackName = ""
                        End If


                        'カード認証を行う場合、異なる認証機器からペースト する場合はカード認証を空白にする
                        With objMyDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting
                            ' Card data is kept only when this device and the copied user both use
                            ' card authentication and the card types match exactly. Any mismatch
                            ' clears the data, type, size and method, so the pasted user has no
                            ' card on this device.
                            If .DeviceAuthMethod <> "CardAuth" OrElse
                                objClipUserInfo.UserAuthData.DeviceAuthMethod <> "CardAuth" OrElse
                                .CardAuthSetting.CardType <> objClipUserInfo.UserAuthData.CardType Then
                                '認証データタイプは当機器をたよる。(UserList/User.configより)
                                objPasteItem.UserAuthData.AuthData = ""
                                objPasteItem.UserAuthData.CardType = ""
                                objPasteItem.UserAuthData.AuthDataSize = 0
                                objPasteItem.UserAuthData.DeviceAuthMethod = ""
                            End If
                        End With


                        '印刷可能枚数が範囲外の場合は0にし、無制限＝OFFにする
                        InitLimitValue(objPasteItem.AuthUserSetting)

                        objPasteEnableDataCollection.Add(objPasteItem)
                    End If
                End If
            Next

            Return objPasteEnableDataCollection

        End Function

        ''' <summary>
        ''' Returns the clip name unchanged when some track on this device has exactly that name,
        ''' and an empty string otherwise. An empty collection always gives an empty string.
        ''' </summary>
        Private Shared Function GetTrackName(ByVal strClipTrackName As String, ByVal objMyTrackCollection As CTrackInfoCollection) As String
            For Each objTrackinfo As CTrackInfo In objMyTrackCollection
                If objTrackinfo.TrackSetting.TrackName = strClipTrackName Then
                    Return strClipTrackName
                End If
            Next
            Return ""
        End Function

        ''' <summary>
        ''' Builds a new CUserInfo holding Copy results of the clipboard entry's settings and auth
        ''' data, plus its auth number, user type, edit flag and counter-clear flag. Other
        ''' AuthCounter members, such as the counter lists, keep whatever a new CUserInfo starts
        ''' with.
        ''' </summary>
        Private Shared Function PasteItem(ByVal objClipUserInfo As CUserInfo) As CUserInfo
            PasteItem = New CUserInfo
            With PasteItem

                .AuthUserSetting = objClipUserInfo.AuthUserSetting.Copy

                With .AuthCounter
                    '認証NOについては再設定が必要
                    .AuthNo = objClipUserInfo.AuthCounter.AuthNo
                    .UserType = objClipUserInfo.AuthCounter.UserType
                End With

                .EditFlag = objClipUserInfo.EditFlag
                .ExecuteCounterClear = objClipUserInfo.ExecuteCounterClear
                .UserAuthData = objClipUserInfo.UserAuthData.Copy

            End With
        End Function

        ''' <summary>
        ''' Each of the four limits whose switch is off gets its stored limit forced to "0". Limits
        ''' whose switch is on are not touched.
        ''' </summary>
        Private Shared Sub InitLimitValue(ByRef objAuthUserSetting As CAuthUserSetting)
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

        ''' <summary>
        ''' Replaces any non-numeric limit text with "0", empty text included, since IsNumeric("")
        ''' is False; numeric text such as "150" is left as it is. The loop stops at the first
        ''' Nothing entry, so no later entry is checked.
        ''' </summary>
        Public Shared Sub SettingDefaultCollection(ByVal objUserCollection As CUserInfoCollection)
            For Each objUserInfo As DataObjectV401.Device.UserAuth.CUserInfo In objUserCollection
                If objUserInfo Is Nothing Then Exit Sub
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
        ''' Items for the refer level combo box, with values "0" to "5" and localized labels. In
        ''' multi-edit mode a blank item comes first, so the list holds 7 items instead of 6.
        ''' </summary>
        Public Shared Function GetReferLevelItemList(ByVal blnMultiEdit As Boolean) As ArrayList
            GetReferLevelItemList = New ArrayList
            With GetReferLevelItemList
                If blnMultiEdit = True Then
                    .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("", ""))
                End If
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("0", MitaLio.Library.CResource.GetResource("UserReferLevel_0", "", "")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("1", MitaLio.Library.CResource.GetResource("UserReferLevel_1", "", "")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("2", MitaLio.Library.CResource.GetResource("UserReferLevel_2", "", "")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("3", MitaLio.Library.CResource.GetResource("UserReferLevel_3", "", "")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("4", MitaLio.Library.CResource.GetResource("UserReferLevel_4", "", "")))
                .Add(New DRADEVIO.bt.psa.v2.Library.Combo.CComboBoxListItem("5", MitaLio.Library.CResource.GetResource("UserReferLevel_5", "", "")))
            End With
        End Function

        ''' <summary>
        ''' Counts boxes created by strUserName whose attribute is Private or PrivateAndPublic.
        ''' Under server authentication the box's ServerName must also equal strServerName, so the
        ''' same user name on two servers is counted separately; otherwise the server is ignored.
        ''' </summary>
        Public Shared Function GetUserBoxCount(ByVal strUserName As String _
                                               , ByVal strServerName As String _
                                               , ByVal objUserBoxList As DataObjectV401.Device.Box.CUserBoxList _
                                               , ByVal blnAuthTypeServer As Boolean) As Integer
            Dim intCount As Integer = 0
            For Each objBoxInfo As DataObjectV401.Device.Box.CBoxInfo In objUserBoxList
                With objBoxInfo
                    If (.ComInf.BoxAttribute.Attribute = "Private" Or
                       .ComInf.BoxAttribute.Attribute = "PrivateAndPublic") AndAlso
                       .CreateInf.UserName = strUserName Then
                        If blnAuthTypeServer Then
                            If .ServerName = strServerName Then
                                intCount = intCount + 1
                            End If
                        Else
                            intCount = intCount + 1
                        End If

                    End If
                End With
            Next

            GetUserBoxCount = intCount

        End Function

        ''' <summary>
        ''' Counts only boxes whose attribute is exactly "Public"; PrivateAndPublic boxes are not
        ''' counted here.
        ''' </summary>
        Public Shared Function GetPublicBoxCount(ByVal objUserBoxList As DataObjectV401.Device.Box.CUserBoxList _
                                               , ByVal blnAuthTypeServer As Boolean) As Integer
            Dim intCount As Integer = 0
            For Each objBoxInfo As DataObjectV401.Device.Box.CBoxInfo In objUserBoxList
                With objBoxInfo
                    If .ComInf.BoxAttribute.Attribute = "Public" Then
                        intCount = intCount + 1
                    End If
                End With
            Next

            GetPublicBoxCount = intCount

        End Function

        ''' <summary>
        ''' 参照権限グループの初期化
        ''' </summary>
        ''' <param name="objUserInfo">初期化対象のユーザー情報</param>
        ''' <remarks></remarks>
        Public Shared Sub InitReferGroupList(ByVal objUserInfo As CUserInfo)
            ' Gives the user a usable refer group list. A Nothing list is created, and an empty
            ' list is filled with 20 groups numbered "1" to "20". A list that already holds any
            ' groups is left as it is, even if it has fewer than 20.
            Dim objReferGroup As CUserReferLicenceGroup

            With objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting
                'nullの場合、初期化(デバイス情報から取得してきている場合に初期化されていないために行う)
                If .ReferGroupList Is Nothing Then
                    .ReferGroupList = New CUserReferGroupCollection
                End If

                If .ReferGroupList.Count = 0 Then
                    For inCount As Integer = 1 To 20
                        'ユーザー情報の参照権限グループの作成
                        objReferGroup = New CUserReferLicenceGroup
                        objReferGroup.ReferGroupNo = inCount.ToString
                        .ReferGroupList.Add(objReferGroup)
                    Next
                End If

            End With
        End Sub

        ''' <summary>
        ''' 他ユーザーとの重複数
        ''' </summary>
        ''' <param name="objUserInfo">対象のユーザー情報</param>
        ''' <param name="intListIndex">挿入位置</param>
        ''' <param name="objUserDataCollection">ユーザー情報を含むコレクション</param>
        ''' <returns>重複している場合 true</returns>
        ''' <remarks>ICカードの登録は１つのみです</remarks>
        Public Shared Function IsDuplicate_IcCard(ByVal objUserInfo As CUserInfo _
                                        , ByVal intListIndex As Integer _
                                        , ByVal objUserDataCollection As CUserInfoCollection _
                                        , ByVal objAuthSetting As DataObjectV401.Device.UserAuth.CAuthSetting) As Boolean
            ' Only live entries registered with card authentication and non-empty card data count.
            ' Data must match ignoring letter case, like the upper-cased search in Validator,
            ' and card type exactly. objUserInfo's own auth method is not checked.
            IsDuplicate_IcCard = False
            With objUserDataCollection

                For IndexCount As Integer = 0 To .Count - 1
                    Dim objUserInfoItem As CUserInfo = objUserDataCollection.Item(IndexCount)
                    ' Skips the entry at intListIndex, so -1 compares against every entry. The
                    ' loop stops at the first match.
                    If IndexCount <> intListIndex AndAlso _
                            objUserInfoItem.IsDeleted = False AndAlso _
                            objUserInfoItem.UserAuthData.DeviceAuthMethod = "CardAuth" AndAlso _
                        objUserInfoItem.UserAuthData.AuthData <> "" AndAlso _
                        String.Equals(objUserInfoItem.UserAuthData.AuthData, objUserInfo.UserAuthData.AuthData, StringComparison.OrdinalIgnoreCase) AndAlso _
                         objUserInfoItem.UserAuthData.CardType = objUserInfo.UserAuthData.CardType Then

                        IsDuplicate_IcCard = True
                        Exit For
                    End If

                Next
            End With

        End Function

        ''' <summary>
        ''' 他ユーザーとの重複数
        ''' </summary>
        ''' <param name="objFromData">比較元のコレクション</param>
        ''' <param name="objToData">比較先のコレクション</param>
        ''' <returns>重複している場合 true</returns>
        ''' <remarks>ICカードの重複判定</remarks>
        Public Shared Function IsDuplicate_IcCard(ByVal objFromData As CUserInfoCollection _
                                        , ByRef objToData As CUserInfoCollection _
                                        , ByRef DeviceAuthMethod As String) As Boolean
            ' Compares each source entry with every non-deleted target entry and clears the source
            ' entry's AuthData on a card match, so the source entries lose card data that clashes
            ' with the target. Returns True if at least one entry was cleared. Nothing happens
            ' unless DeviceAuthMethod is "CardAuth", and an empty source or target gives False.
            Dim blnResult As Boolean = False
            For intIndexFrom As Integer = 0 To objFromData.Count - 1
                With objFromData.Item(intIndexFrom)
                    For intIndexTo As Integer = 0 To objToData.Count - 1
                        If objToData.Item(intIndexTo).IsDeleted Then
                            Continue For
                        End If
                        If DeviceAuthMethod = "CardAuth" AndAlso _
                            .UserAuthData.AuthData <> "" AndAlso _
                            .UserAuthData.AuthData.ToUpper = objToData.Item(intIndexTo).UserAuthData.AuthData.ToUpper AndAlso _
                            .UserAuthData.CardType = objToData.Item(intIndexTo).UserAuthData.CardType Then

                            blnResult = True
                            ' Once the data is cleared, the remaining target comparisons for this
                            ' source entry see empty data and cannot match, so each source entry
                            ' is cleared at most once.
                            .UserAuthData.AuthData = ""
                        End If
                    Next
                End With
            Next

            Return blnResult
        End Function

        ''' <summary>
        ''' リファー機能　権限レベルの集約
        ''' </summary>
        ''' <param name="objUserInfoList">比較対象のユーザー情報</param>
        ''' <remarks></remarks>
        Public Shared Sub updateForReffer(ByVal objUserInfoList As CUserInfoCollection, ByVal objReferLicenceSetting As CReferLicenceSetting)
            ' Collapses each user's refer settings into a single refer level and turns off all of
            ' the user's refer groups. intReferCount records which switches were on: 2 for the
            ' level switch plus 1 for the group switch, giving a value from 0 to 3. Users with no
            ' ReferLicence or no group list are skipped.
            Dim intUserRefferLevel As Integer   'ユーザーのリファーレベル
            Dim intReferCount As Integer        'ユーザーのリファー権限グループ　有効数
            Dim intReferInfo As Integer         'ユーザーのリファー権限グループ　総数
            Dim intGroupIndex As Integer        'インデックス
            Dim intMachineRefferLevel As Integer  'リファー権限のレベル

            For Each objUserInfo As CUserInfo In objUserInfoList
                If (objUserInfo.AuthUserSetting.ReferLicence Is Nothing = False) AndAlso _
                    (objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList Is Nothing = False) Then
                    With objReferLicenceSetting
                        ' The counters are reset for each user, so one user's levels never carry
                        ' over to the next.
                        intReferCount = 0
                        intReferInfo = 0
                        intMachineRefferLevel = 0

                        'リファー権限レベル利用可
                        If objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = True Then
                            ' A user with only the group switch on ends with a count of 1; below,
                            ' that user gets the level switch turned on and the level set to the
                            ' highest group level. Counts of 0 and 2 leave the level settings
                            ' untouched.
                            intReferCount = 2
                        End If

                        'リファー権限グループ利用可
                        If objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.IsEnableReferGroup = True Then
                            intReferCount = intReferCount + 1
                        End If

                        '利用可のユーザー設定を一旦すべてOFFにする
                        objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.IsEnableReferGroup = False

                        'リファー権限グループ利用中で当該のレベルより大きければ更新
                        For intGroupIndex = 0 To objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count - 1
                            ' Every enabled group is switched off, and its device-side possible
                            ' level feeds the running maximum intMachineRefferLevel, which starts
                            ' at 0 for each user.
                            If objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(intGroupIndex).IsEnable = True Then
                                '利用中を一旦OFFにし、機器情報利用数と比較
                                objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(intGroupIndex).IsEnable = False

                                ' A group whose number is not numeric is switched off without
                                ' affecting the maximum.
                                If IsNumeric(objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(intGroupIndex).ReferGroupNo) Then
                                    intReferInfo = CInt(objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Item(intGroupIndex).ReferGroupNo)

                                    '機器情報が存在していれば最大値を求める
                                    If .ReferLicenceGroupList.Count >= intReferInfo AndAlso _
                                        IsNumeric(.ReferLicenceGroupList.Item(intGroupIndex).ReferPossibleLevel) Then

                                        ' The possible level is read from the device group at the
                                        ' same position as this user group. It is read only when
                                        ' the device list has at least as many groups as this
                                        ' group's number and the level text is numeric.
                                        intUserRefferLevel = CInt(.ReferLicenceGroupList.Item(intGroupIndex).ReferPossibleLevel)

                                        'リファーレベルの最大値を求める
                                        If intMachineRefferLevel < intUserRefferLevel Then
                                            intMachineRefferLevel = intUserRefferLevel
                                        End If
                                    End If
                                End If
                            End If
                        Next

                        '利用可が1の場合、グループ数が入っているので上書きする
                        If intReferCount = 1 Then
                            'リファーレベル利用可
                            objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = True
                            'リファーレベル上書き
                            objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = intMachineRefferLevel
                        ElseIf intReferCount = 3 Then
                            ' With both switches on, the result is the larger of the highest group
                            ' level and the user's own level, provided the own level is numeric.
                            ' For example, groups giving 2 and 4 with an own level of "3" yield 4,
                            ' and an own level of "5" yields 5.
                            If IsNumeric(objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel) Then
                                intUserRefferLevel = CInt(objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel)

                                'リファーレベルの最大値を求める
                                If intMachineRefferLevel < intUserRefferLevel Then
                                    intMachineRefferLevel = intUserRefferLevel
                                End If
                            End If
                            'リファーレベル上書き
                            objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = intMachineRefferLevel
                        End If

                    End With
                End If
            Next
        End Sub
    End Class
End Namespace
