' Validates, counts, pastes and lays out the user-authentication entries of a device's user list,
' and keeps no fields of its own besides constants. Validator checks one entry.
' ImportDataValidator and the two AllValidator overloads walk a collection, normalise limits with
' InitLimitValue and pass each entry's position to Validator, which leaves that position out of
' its duplicate searches and records failures on the entry's EditFlag. GetPasteEnableData and
' AuthUser prepare copied entries for a device by dropping duplicates and resetting tracks, card
' data, counters or permissions. DataCount and GetMaxCount derive slot counts from the
' authentication settings, and CreateListColumns builds list view columns indexed by the SUBITEM
' constants.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Device.UserAuth.Setting
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.MainControl
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Device.UserAuth.General
Imports DRADEVIO.bt.psa.v2.Library.Combo

Namespace Utility

    Public Class CUser


#Region "Constant"

        ''' <summary>
        ''' Column indexes for the user list view, numbered 0 to 18 in display order;
        ''' CreateListColumns adds one column per constant in this same order, so renumbering one
        ''' means reordering the Add calls to match.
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
        Public Const SUBITEM_ENABLED_BW_SEND As Integer = 12  'TKY800126　追加
        Public Const SUBITEM_TOTAL_LIMIT As Integer = 13
        Public Const SUBITEM_COLOR_LIMIT_MANAGE As Integer = 14
        Public Const SUBITEM_BW_LIMIT_MANAGE As Integer = 15
        Public Const SUBITEM_BOX_LIMIT_MANAGE As Integer = 16
        Public Const SUBITEM_SCANTOUSB_LIMIT_MANAGE As Integer = 17

        Public Const SUBITEM_ADDRESSMANUALINPUT_MANAGE As Integer = 18


#End Region

#Region "Public Method"

        ''' <summary>
        ''' Runs the checks in a fixed order and stops at the first failure: field validation,
        ''' password rules, track name, user name uniqueness, then card ID length, hex format and
        ''' card ID uniqueness. It returns False with strErrorResource set to a resource key, and
        ''' the first three checks and the name check also set EditFlag. intListIndex is this
        ''' entry's position in objUserCollection, so the entry is not found as its own duplicate;
        ''' callers validating an entry that is not in the collection can pass a position that
        ''' matches no entry.
        ''' </summary>
        Public Shared Function Validator(ByRef objUserInfo As DataObjectV34.Device.UserAuth.CUserInfo _
         , ByVal objSecurity As DataObjectV34.Device.AdminSetting.Permanent.CSecurity _
         , ByVal objAuthSetting As DataObjectV34.Device.UserAuth.CAuthSetting _
         , ByVal intListIndex As Integer _
         , ByVal objUserCollection As DataObjectV34.Device.UserAuth.CUserInfoCollection _
         , ByVal objTrackCollection As DataObjectV34.Device.UserAuth.CTrackInfoCollection _
         , ByVal blnDoTrackSetting As Boolean _
         , ByRef strErrorResource As String _
         , ByVal objDeviceInfo As DataObjectV34.Device.AdminSetting.Permanent.CAuthDeviceSetting) As Boolean

            ' Cleared first so a True result always leaves an empty resource key, even when the
            ' ByRef string held an earlier error.
            strErrorResource = ""

            ' The general field check comes from Validater; its error status and format pattern
            ' are turned into the resource key shown to the user.
            If Not Validater.Execute(objUserInfo.AuthUserSetting) Then
                objUserInfo.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If

            'ユーザー＿パスワード て セキュリティ設定と整合性が取れていない場合にエラー
            If Not objAuthSetting.AuthMode.IsAuthTypeServer AndAlso Not SecurityValidator(objUserInfo, objSecurity) Then
                ' Reached only under non-server authentication when SecurityValidator rejects the
                ' password; under server authentication the local password rules are not applied
                ' at all.
                Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.Password
                objUserInfo.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                strErrorResource = "Error_PasswordAgreement"
                Return False
            End If

            ' The track check only applies when the caller enables it and the entry names a track;
            ' an empty TrackName passes, and any other name must exactly match one track's name in
            ' objTrackCollection.
            If blnDoTrackSetting Then
                With objUserInfo.AuthUserSetting
                    If .TrackName <> "" Then

                        Dim blnEnableID As Boolean = False
                        For Each objTrackInfo As DataObjectV34.Device.UserAuth.CTrackInfo In objTrackCollection
                            If .TrackName = objTrackInfo.TrackSetting.TrackName Then
                                blnEnableID = True
                                Exit For
                            End If
                        Next

                        If blnEnableID = False Then
                            objUserInfo.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError
                            strErrorResource = "ValidateError_TrackNameNoEntry"
                            Return False
                        End If
                    End If
                End With
            End If

            ' Both arrays are sized to the whole collection and filled by position. Slots for this
            ' entry, deleted entries, entries without a user name and entries with a server name
            ' stay Nothing, so only other local users take part in the duplicate searches below.
            Dim strbufUserName(objUserCollection.Count - 1) As String
            Dim strbufAuthData(objUserCollection.Count - 1) As String

            For intListCount As Integer = 0 To objUserCollection.Count - 1
                If Not objUserCollection.Item(intListCount).IsDeleted Then
                    If intListIndex <> intListCount AndAlso objUserCollection.Item(intListCount).AuthUserSetting.UserName <> "" Then
                        If objUserCollection.Item(intListCount).AuthUserSetting.ServerName.Equals("") Then
                            strbufUserName(intListCount) = objUserCollection.Item(intListCount).AuthUserSetting.UserName
                            ' Card IDs are stored uppercased so the later search, which also
                            ' uppercases, ignores case: "0a1b" here matches "0A1B" on another
                            ' entry.
                            strbufAuthData(intListCount) = objUserCollection.Item(intListCount).UserAuthData.AuthData.ToUpper
                        End If
                    End If
                End If
            Next
            ' BinarySearch needs a sorted array. The Nothing slots sort ahead of every string and
            ' never match a name.
            Array.Sort(strbufUserName)

            ''ユーザー_ユーザー名 が 重複している場合にエラー
            If (objUserInfo.AuthUserSetting.ServerName.Equals("")) Then
                ' Only local users (empty ServerName) are checked. The default string comparer is
                ' case-sensitive, so "user1" and "User1" do not count as duplicates, and a
                ' non-negative index means the name was found.
                Dim intFoundIndex As Integer = Array.BinarySearch(strbufUserName, objUserInfo.AuthUserSetting.UserName)
                If intFoundIndex > -1 Then
                    objUserInfo.EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    strErrorResource = "ValidateError_UserNameDuplicated"
                    Return False
                End If
            End If


            ''ICカード番号がエラーの場合にエラー
            With objDeviceInfo
                ' Card checks run only when the device uses card authentication and this entry has
                ' a card ID; an empty ID skips every card check. Unlike the checks above, these
                ' set the failing item and resource key but leave EditFlag unchanged.
                If .DeviceAuthMethod = "CardAuth" AndAlso objUserInfo.UserAuthData.AuthData.Length > 0 Then

                    '入力フォーマットチェック
                    If .CardAuthSetting.IsHid Then
                        ' The card type flags are tested in order and the first one set decides
                        ' the required length: 32 characters for HID, Legic and Mifare, 544 for
                        ' the two FCF kinds and SSFC, 16 when CardType is "Felica", and 8 for any
                        ' other card type.
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .CardAuthSetting.IsFcfCampus OrElse .CardAuthSetting.IsFcfGeneral Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .CardAuthSetting.IsSsfc Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .CardAuthSetting.IsLegicPid Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .CardAuthSetting.IsMifarePid Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                        'ICカード種類設定がFelicaの時チェック
                    ElseIf .CardAuthSetting.CardType = "Felica" Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 16 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf (objUserInfo.UserAuthData.AuthData.Length <> 8) Then
                        Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                        strErrorResource = "ValidateError_Format"
                        Return False
                    End If

                    '入力文字チェック（16進数かどうか）
                    If objUserInfo.UserAuthData.AuthData.Length > 0 Then
                        ' Each pair of characters must form one byte, so the ID length has to be
                        ' even before the pairs are parsed.
                        If objUserInfo.UserAuthData.AuthData.Length Mod 2 <> 0 Then
                            Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_HexFormat"
                            Return False
                        End If
                        Dim bytValue As Byte
                        Dim str As String = objUserInfo.UserAuthData.AuthData
                        ' Parses the ID two characters at a time as hexadecimal: "0aFF" gives 10
                        ' and 255 and passes, while "0x12" fails on "0x". AllowHexSpecifier
                        ' permits no sign, prefix or whitespace.
                        For intCount As Integer = 0 To (str.Length \ 2) - 1
                            If Not Byte.TryParse(str.Substring(intCount * 2, 1) & str.Substring((intCount * 2) + 1, 1), System.Globalization.NumberStyles.AllowHexSpecifier, Nothing, bytValue) Then
                                '16進数でない
                                Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_HexFormat"
                                Return False
                            End If
                        Next
                    End If

                    ''入力文字チェック（同じICカード番号がないか）
                    Array.Sort(strbufAuthData)
                    ' The card ID array is sorted only here, just before its search, because only
                    ' card-authenticated entries need it. The search ignores case because both
                    ' sides are uppercased.
                    Dim intFoundIndex As Integer = Array.BinarySearch(strbufAuthData, objUserInfo.UserAuthData.AuthData.ToUpper)
                    If intFoundIndex > -1 Then
                        Validater.ErrorItem_AUTH_USER_SETTING = AUTH_USER_SETTING.IcCard_ID_Input_Error
                        strErrorResource = "Message_IcCard_Repeat_Error"
                        Return False
                    End If
                End If
            End With

            ' Every check passed; EditFlag is left for the caller to set.
            Return True

        End Function

        ''' <summary>
        ''' True only when tracking together with authentication is on and the device has a track
        ''' collection; callers use it to decide whether a track name may be kept or must be
        ''' cleared.
        ''' </summary>
        Public Shared Function IsVisibleTrackSetting(ByVal objDeviceInfo As DataObjectV34.CDevice) As Boolean

            If objDeviceInfo.DeviceData.Authentication.AuthSetting.IsTrackWithAuthentication Then
                If objDeviceInfo.DeviceData.Authentication.TrackCollection Is Nothing Then
                    'Track情報はなし
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Validates only entries whose EditFlag is Appended, after resetting their disabled
        ''' limits. Validator's result is discarded, so outcomes appear only in each entry's
        ''' EditFlag.
        ''' </summary>
        Public Shared Sub ImportDataValidator(ByVal objUserCollection As DataObjectV34.Device.UserAuth.CUserInfoCollection _
         , ByVal objSecurity As DataObjectV34.Device.AdminSetting.Permanent.CSecurity _
         , ByVal objAuthSetting As DataObjectV34.Device.UserAuth.CAuthSetting _
         , ByVal objTrackCollection As DataObjectV34.Device.UserAuth.CTrackInfoCollection _
         , ByVal blnDoTrackSetting As Boolean _
         , ByVal objDeviceInfo As DataObjectV34.Device.AdminSetting.Permanent.CAuthDeviceSetting)

            Dim intListIndex As Integer = 0
            Dim strErrorResource As String = ""

            For Each objUserInfo As DataObjectV34.Device.UserAuth.CUserInfo In objUserCollection
                Select Case objUserInfo.EditFlag
                    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                        If Not objUserInfo Is Nothing Then
                            InitLimitValue(objUserInfo.AuthUserSetting)
                        End If

                        Validator(objUserInfo, objSecurity, objAuthSetting, intListIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)
                        '既存エントリの場合、編集モードはしない（Importの場合は新規のみだから）

                End Select
                ' Counts every entry, including skipped ones, so the index always equals the
                ' entry's position, which Validator relies on to exclude the entry from its own
                ' duplicate search.
                intListIndex += 1
            Next

        End Sub

        ''' <summary>
        ''' Validates every entry regardless of its EditFlag. Failures are recorded by Validator on
        ''' the entry, and success leaves the flag as it was.
        ''' </summary>
        Public Shared Sub AllValidator(ByVal objUserCollection As DataObjectV34.Device.UserAuth.CUserInfoCollection _
         , ByVal objSecurity As DataObjectV34.Device.AdminSetting.Permanent.CSecurity _
         , ByVal objAuthSetting As DataObjectV34.Device.UserAuth.CAuthSetting _
         , ByVal objTrackCollection As DataObjectV34.Device.UserAuth.CTrackInfoCollection _
         , ByVal blnDoTrackSetting As Boolean _
         , ByVal objDeviceInfo As DataObjectV34.Device.AdminSetting.Permanent.CAuthDeviceSetting)

            Dim intListIndex As Integer = 0
            Dim strErrorResource As String = ""

            For Each objUserInfo As DataObjectV34.Device.UserAuth.CUserInfo In objUserCollection
                If Not objUserInfo Is Nothing Then
                    InitLimitValue(objUserInfo.AuthUserSetting)
                End If

                ' strErrorResource is shared by all calls and is overwritten each time, so only
                ' the last entry's message survives the loop.
                Validator(objUserInfo, objSecurity, objAuthSetting, intListIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)

                intListIndex += 1
            Next

        End Sub

        ''' <summary>
        ''' Validates the edited collection against the unedited one and sets each passing entry's
        ''' EditFlag by position. An index beyond the original's end becomes Appended, an entry
        ''' equal to the original at the same index becomes Registered, and any other becomes
        ''' Modified. With 5 original entries and 7 current ones, indexes 5 and 6 are Appended. The
        ''' comparison assumes entries keep their positions between the two collections.
        ''' </summary>
        Public Shared Sub AllValidator(ByVal objAuthSetting As DataObjectV34.Device.UserAuth.CAuthSetting _
      , ByVal objSecurity As DataObjectV34.Device.AdminSetting.Permanent.CSecurity _
      , ByVal objTrackCollection As DataObjectV34.Device.UserAuth.CTrackInfoCollection _
      , ByVal blnDoTrackSetting As Boolean _
      , ByVal objUserCollection As DataObjectV34.Device.UserAuth.CUserInfoCollection _
      , ByVal objOriginalUserCollection As DataObjectV34.Device.UserAuth.CUserInfoCollection _
      , ByVal objDeviceInfo As DataObjectV34.Device.AdminSetting.Permanent.CAuthDeviceSetting)

            Dim intListIndex As Integer = 0
            Dim strErrorResource As String = ""

            With objUserCollection
                For intListIndex = 0 To .Count - 1
                    If Not .Item(intListIndex) Is Nothing Then
                        ' Limits are normalised before the deleted check, so deleted entries are
                        ' also reset even though they are not validated.
                        InitLimitValue(.Item(intListIndex).AuthUserSetting)
                    End If

                    If .Item(intListIndex).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        Continue For
                    End If

                    ' Entries that fail keep the flag Validator set, such as OnError or
                    ' OnErrorDuplicate, and are not reclassified.
                    If Validator(.Item(intListIndex), objSecurity, objAuthSetting, intListIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo) Then

                        If (intListIndex > objOriginalUserCollection.Count - 1) Then
                            .Item(intListIndex).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                        Else
                            If .Item(intListIndex).Equals(objOriginalUserCollection.Item(intListIndex)) Then
                                .Item(intListIndex).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                            Else
                                .Item(intListIndex).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                            End If
                        End If
                    End If
                Next
            End With
        End Sub

        ''' <summary>
        ''' Returns False at once under server authentication, so pasted names are never rejected
        ''' there. Otherwise it looks for another non-deleted entry with the same non-empty user
        ''' name; passing -1 as intListIndex checks every entry, as GetPasteEnableData does for
        ''' entries that are not yet in the collection.
        ''' </summary>
        Public Shared Function IsDuplicate(ByVal objUserInfo As DataObjectV34.Device.UserAuth.CUserInfo _
         , ByVal intListIndex As Integer _
         , ByVal objUserDataCollection As DataObjectV34.Device.UserAuth.CUserInfoCollection _
         , ByVal objAuthSetting As DataObjectV34.Device.UserAuth.CAuthSetting) As Boolean

            'サーバー認証以外は制限なし
            If objAuthSetting.AuthMode.AuthType = "Server" Then
                Return False
            End If

            Dim blnIsDuplicate As Boolean = False
            With objUserDataCollection
                For intCount As Integer = 0 To .Count - 1
                    Dim objUser As DataObjectV34.Device.UserAuth.CUserInfo = .Item(intCount)
                    If intCount <> intListIndex _
                    AndAlso Not objUser.IsDeleted _
                    AndAlso objUser.AuthUserSetting.UserName <> "" _
                    AndAlso objUser.AuthUserSetting.UserName = objUserInfo.AuthUserSetting.UserName Then
                        blnIsDuplicate = True
                        Exit For
                    End If
                Next
            End With

            Return blnIsDuplicate

        End Function

        ''' <summary>
        ''' Counts are derived from the current settings and entries: empty slots are the maximum
        ''' minus entries and errors. With a maximum of 100, 40 entries and 3 errors, 57 slots are
        ''' empty, and the result goes negative if entries and errors exceed the maximum.
        ''' </summary>
        Public Shared Sub DataCount(ByVal objAuthentication As DataObjectV34.Device.CAuthentication _
         , ByRef intMaxCount As Integer _
         , ByRef intEntryCount As Integer _
         , ByRef intEmptyCount As Integer _
         , ByRef intErrorCount As Integer)

            intMaxCount = GetMaxCount(objAuthentication)
            intEntryCount = 0
            intEmptyCount = 0
            intErrorCount = 0

            With objAuthentication
                For Each objUserInfo As DataObjectV34.Device.UserAuth.CUserInfo In .UserCollection
                    With objUserInfo
                        If .IsEntry Then
                            intEntryCount += 1
                        End If
                        If .IsError Then
                            intErrorCount += 1
                        End If
                    End With
                Next
            End With

            intEmptyCount = (intMaxCount - (intEntryCount + intErrorCount))

        End Sub


        ''' <summary>
        ''' Adds to whatever value intOKCount holds on entry rather than resetting it, so callers
        ''' start it at zero. An entry counts when it is an entry, not in error and not deleted.
        ''' </summary>
        Public Shared Sub OKDataCount(ByVal objAuthentication As DataObjectV34.Device.CAuthentication _
         , ByRef intOKCount As Integer)

            With objAuthentication
                For Each objUserInfo As DataObjectV34.Device.UserAuth.CUserInfo In .UserCollection
                    With objUserInfo
                        If .IsEntry And Not .IsError And Not .IsDeleted Then
                            intOKCount += 1
                        End If
                    End With
                Next
            End With

        End Sub

        ''' <summary>
        ''' When the authentication type is "None" the maximum is 0, whatever the track type.
        ''' Authentication without tracking uses the device capability's MaxEntry, and
        ''' authentication with tracking uses the assigned user count from the authentication mode.
        ''' </summary>
        Public Shared Function GetMaxCount(ByVal objAuthentication As DataObjectV34.Device.CAuthentication) As Integer
            Dim intMaxEntry As Integer = 0
            With objAuthentication.AuthSetting
                If (.AuthMode.AuthType = "None") AndAlso (.TrackMode.TrackType = "None") Then
                    intMaxEntry = 0
                ElseIf (.AuthMode.AuthType = "None") Then
                    intMaxEntry = 0
                ElseIf (.TrackMode.TrackType = "None") Then
                    intMaxEntry = CInt(objAuthentication.AuthCapability.MaxEntry)
                Else
                    intMaxEntry = CInt(.AuthMode.AssignedAuthUser)
                End If
            End With

            Return intMaxEntry

        End Function

        Public Shared Function IsEdited(ByVal objUserCollection As DataObjectV34.Device.UserAuth.CUserInfoCollection) As Boolean
            Return objUserCollection.IsEdited
        End Function

        Public Shared Function IsError(ByVal objUserCollection As DataObjectV34.Device.UserAuth.CUserInfoCollection) As Boolean
            Return objUserCollection.IsError
        End Function

        ''' <summary>
        ''' Appends every entry of objFromData to objToData and returns how many were added, which
        ''' is always objFromData.Count. Each entry is changed in place first: it is marked
        ''' Appended, given refer groups, and either granted every function or has its counters
        ''' zeroed. It also has its track reset and its biometric and card data cleared.
        ''' </summary>
        Public Shared Function AuthUser(ByVal objFromData As DataObjectV34.Device.UserAuth.CUserInfoCollection _
         , ByVal objToData As DataObjectV34.Device.UserAuth.CUserInfoCollection _
         , ByVal blnDoEnableInit As Boolean _
         , ByVal objDeviceInfo As DataObjectV34.CDevice) As Integer

            Dim intPasteCount As Integer = 0

            For intCount As Integer = 0 To objFromData.Count - 1

                objFromData.Item(intCount).EditFlag = DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended

                InitReferGroupList(objFromData.Item(intCount))
                ' With blnDoEnableInit the entry's permissions are all turned on and its counters
                ' are kept. Without it the permissions are kept and every counter in the five
                ' counter lists is set to "0".
                If blnDoEnableInit Then
                    With objFromData.Item(intCount).AuthUserSetting
                        .BwPrint.IsPrint = True
                        .ColorPrint.IsPrint = True
                        .ColorSend.IsSend = True 'TKY800126 追加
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
                    With objFromData.Item(intCount).AuthCounter
                        For Each objParam As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter In .CopyCounterList
                            objParam.Count = "0"
                        Next
                        For Each objParam As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter In .PrintCounterList
                            objParam.Count = "0"
                        Next
                        For Each objParam As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter In .ScanFaxCounterList
                            objParam.Count = "0"
                        Next
                        For Each objParam As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter In .TotalCounterList
                            objParam.Count = "0"
                        Next
                        For Each objParam As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter In .TotalSizeCounterList
                            objParam.Count = "0"
                        Next
                    End With
                End If

                With objFromData.Item(intCount).AuthUserSetting
                    ' TrackID is always cleared. The track name survives only if the device shows
                    ' tracks and has a track of that exact name, and otherwise becomes empty.
                    If IsVisibleTrackSetting(objDeviceInfo) Then
                        .TrackID = ""
                        .TrackName = CUser.GetTrackName(.TrackName, objDeviceInfo.DeviceData.Authentication.TrackCollection)
                    Else
                        .TrackID = ""
                        .TrackName = ""
                    End If
                End With

                With objFromData.Item(intCount)
                    '生体認証データ初期化
                    .AuthUserSetting.BiometricAuthData = ""
                    With .UserAuthData
                        .AuthData = ""
                        .AuthDataSize = "0"
                    End With
                End With

                objToData.Add(objFromData.Item(intCount))
                intPasteCount += 1
            Next

            Return intPasteCount

        End Function

        ''' <summary>
        ''' Wraps DataCount and discards every count except the empty-slot count.
        ''' </summary>
        Public Shared Function GetEmptyCount(ByVal objAuthentication As DataObjectV34.Device.CAuthentication) As Integer

            Dim intEmptyCount As Integer = 0
            Dim intMaxCount As Integer
            Dim intEntryCount As Integer
            Dim intErrorCount As Integer
            DataCount(objAuthentication, intMaxCount, intEntryCount, intEmptyCount, intErrorCount)

            Return intEmptyCount

        End Function

        ''' <summary>
        ''' Builds one column per SUBITEM constant with localized header text from the resource
        ''' table. The first argument of each column must stay equal to its constant because the
        ''' list view fills subitems by these indexes.
        ''' </summary>
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection

            Dim objListColumnCollection As New CListView.CListColumnCollection

            With objListColumnCollection
                .Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_UserName", "", ""), 100, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_ADDRESS, CResource.GetResource("ListColumn_UserAddress", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_PRINT_ENABLED, CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_COLOR_PRINT, CResource.GetResource("EnableColorPrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_BW_PRINT, CResource.GetResource("EnableBwPrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_COPY, CResource.GetResource("EnableCopy", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_SCAN, CResource.GetResource("EnableScan", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_FAX, CResource.GetResource("EnableFaxSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_BOX, CResource.GetResource("EnableBox", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_PRINT, CResource.GetResource("EnablePrint", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_PRINT_SEND, CResource.GetResource("EnablePrintSend", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ENABLED_BW_SEND, CResource.GetResource("EnableColorSend", "", ""), 90, HorizontalAlignment.Center, False))  'TKY800126　追加
                .Add(New CListView.CListColumn(SUBITEM_TOTAL_LIMIT, CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_COLOR_LIMIT_MANAGE, CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_BW_LIMIT_MANAGE, CResource.GetResource("ListColumn_BwLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_BOX_LIMIT_MANAGE, CResource.GetResource("ListColumn_BoxLimit", "", ""), 90, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_SCANTOUSB_LIMIT_MANAGE, CResource.GetResource("ListColumn_ScanToUSBSendEnabled", "", ""), 90, HorizontalAlignment.Center, False))
                .Add(New CListView.CListColumn(SUBITEM_ADDRESSMANUALINPUT_MANAGE, CResource.GetResource("EnableAddressManualInput", "", ""), 90, HorizontalAlignment.Center, False))
            End With

            Return objListColumnCollection


        End Function

        ''' <summary>
        ''' ListView.Clear removes items as well as columns, so callers must refill the rows after
        ''' resetting the columns; columns are then re-added in the collection's order.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As System.Windows.Forms.ListView)

            With lstView
                .Clear()

                'カラムの初期化
                For Each objListColumn As CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ''' <summary>
        ''' Password rules apply only when the security level is high or password agreement is
        ''' enabled; otherwise any password, including an empty one, passes.
        ''' </summary>
        Public Shared Function SecurityValidator(ByVal objUserInfo As DataObjectV34.Device.UserAuth.CUserInfo _
    , ByVal objSecurity As DataObjectV34.Device.AdminSetting.Permanent.CSecurity) As Boolean

            'セキュリティレベル
            If objSecurity.IsSerurityLevelHigh OrElse objSecurity.IsPasswordAgreement() Then
                Dim strPassword As String = objUserInfo.AuthUserSetting.Password
                If PasswordAgreementOk(strPassword) = False Then
                    Return False
                End If
            End If
            Return True


        End Function

        ''' <summary>
        ''' Rejects Nothing, anything shorter than 8 characters, and a password made of one repeated
        ''' character. "aaaaaaaa" fails and "aaaaaaab" passes. The length test comes before reading
        ''' the first character, so an empty string is rejected without indexing it.
        ''' </summary>
        Public Shared Function PasswordAgreementOk(ByVal _Password As String) As Boolean

            Dim Ret As Boolean

            If (_Password Is Nothing) Then
                Ret = False
            ElseIf (_Password.Length < 8) Then
                Ret = False
            Else
                Dim bufResult As String
                ' Builds a string of the first character repeated to the full length; an exact
                ' match means every character is the same.
                Dim i As Char = _Password(0)
                bufResult = New String(i, _Password.Length)
                If _Password.Equals(bufResult) Then
                    Ret = False
                Else
                    Ret = True
                End If
            End If

            Return Ret

        End Function

        ''' <summary>
        ''' Returns new entries built from the clipboard collection, leaving that collection
        ''' unchanged. Entries whose user name or card ID already exists on this device are skipped.
        ''' Each kept copy has its password cleared under server authentication, its track name
        ''' checked against this device, its card data emptied when it does not fit this device's
        ''' card setup, and its disabled limits reset.
        ''' </summary>
        Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As CDeviceManagementInfo _
         , ByVal objClipUserCollection As DataObjectV34.Device.UserAuth.CUserInfoCollection _
         , ByVal objMyDeviceInfo As DataObjectV34.CDevice _
         , ByVal objMyDeviceManagementInfo As CDeviceManagementInfo _
         ) As DataObjectV34.Device.UserAuth.CUserInfoCollection


            Dim objUserCollection As New DataObjectV34.Device.UserAuth.CUserInfoCollection

            For Each objClipUserInfo As DataObjectV34.Device.UserAuth.CUserInfo In objClipUserCollection
                '他にも同じユーザー名がある場合は貼り付け対象から外す
                If IsDuplicate(objClipUserInfo _
                 , -1 _
                 , objMyDeviceInfo.DeviceData.Authentication.UserCollection _
                 , objMyDeviceInfo.DeviceData.Authentication.AuthSetting) Then

                    Continue For
                End If

                If IsDuplicate_IcCard(objClipUserInfo _
                , -1 _
                , objMyDeviceInfo.DeviceData.Authentication.UserCollection _
                , objMyDeviceInfo.DeviceData.Authentication.AuthSetting) Then

                    Continue For
                End If

                Dim objNewUserInfo As DataObjectV34.Device.UserAuth.CUserInfo

                objNewUserInfo = PasteItem(objClipUserInfo)

                If Not objNewUserInfo Is Nothing Then
                    'オプションチェックを色々やっておく

                    '外部認証の場合クリアする
                    If objMyDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then

                        objNewUserInfo.AuthUserSetting.Password = ""

                    End If

                    'Trackを確認して、ある場合にはDeviceから取得した情報から貼り付ける
                    If IsVisibleTrackSetting(objMyDeviceInfo) Then
                        objNewUserInfo.AuthUserSetting.TrackName = GetTrackName(objNewUserInfo.AuthUserSetting.TrackName, objMyDeviceInfo.DeviceData.Authentication.TrackCollection)
                    Else
                        objNewUserInfo.AuthUserSetting.TrackName = ""
                    End If

                    'クリア条件 : 認証方式またはカードタイプが異なっている
                    With objMyDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting
                        ' Card data is kept only when both this device and the copied entry use
                        ' card authentication with the same card type; in every other case it is
                        ' replaced with an empty record.
                        If ((.DeviceAuthMethod <> "CardAuth" _
                            OrElse objClipUserInfo.UserAuthData.DeviceAuthMethod <> "CardAuth") _
                            OrElse .CardAuthSetting.CardType <> objClipUserInfo.UserAuthData.CardType) Then

                            objNewUserInfo.UserAuthData = New DataObjectV34.Device.UserAuth.Parameter.CUserAuthData
                            objNewUserInfo.UserAuthData.AuthData = ""
                            objNewUserInfo.UserAuthData.CardType = ""
                            objNewUserInfo.UserAuthData.AuthDataSize = "0"

                            '型を合わせる。空になったカードタイプは入れておく。
                            objNewUserInfo.UserAuthData.DeviceAuthMethod = ""
                        End If
                    End With

                    InitLimitValue(objNewUserInfo.AuthUserSetting)
                    objUserCollection.Add(objNewUserInfo)
                End If
            Next

            Return objUserCollection

        End Function

        ''' <summary>
        ''' Returns the given name if a track with exactly that name exists in the collection, and
        ''' otherwise an empty string, so names unknown on this device are dropped.
        ''' </summary>
        Private Shared Function GetTrackName(ByVal strClipTrackName As String, ByVal objMyTrackCollection As DataObjectV34.Device.UserAuth.CTrackInfoCollection) As String

            Dim strTrackName As String = ""

            For Each objTrack As DataObjectV34.Device.UserAuth.CTrackInfo In objMyTrackCollection
                If (objTrack.TrackSetting.TrackName = strClipTrackName) Then
                    strTrackName = strClipTrackName
                    Exit For
                End If
            Next

            Return strTrackName

        End Function

        ''' <summary>
        ''' Builds the pasted entry from selected parts of the clipboard entry: a Copy of the user
        ''' settings, the counter's AuthNo and UserType, the edit flag, the counter-clear setting
        ''' and the card data. No other counter values are taken.
        ''' </summary>
        Private Shared Function PasteItem(ByVal objClipUserInfo As DataObjectV34.Device.UserAuth.CUserInfo) As DataObjectV34.Device.UserAuth.CUserInfo

            Dim objNewUserInfo As New DataObjectV34.Device.UserAuth.CUserInfo
            With objNewUserInfo
                .AuthUserSetting = objClipUserInfo.AuthUserSetting.Copy

                With .AuthCounter
                    .AuthNo = objClipUserInfo.AuthCounter.AuthNo
                    .UserType = objClipUserInfo.AuthCounter.UserType
                End With

                .EditFlag = objClipUserInfo.EditFlag
                .ExecuteCounterClear = objClipUserInfo.ExecuteCounterClear
                .UserAuthData = objClipUserInfo.UserAuthData

            End With
            Return objNewUserInfo

        End Function

        ''' <summary>
        ''' For each of the four limit kinds, a limit that is switched off has its value reset to
        ''' "0", so a stale number cannot be carried along with a disabled limit.
        ''' </summary>
        Private Shared Sub InitLimitValue(ByRef objAuthUserSetting As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting)

            With objAuthUserSetting
                If Not .TotalPrint.IsLimitOn Then
                    .TotalPrint.Limit = "0"
                End If
                If Not .ColorPrint.IsLimitOn Then
                    .ColorPrint.Limit = "0"
                End If
                If Not .BwPrint.IsLimitOn Then
                    .BwPrint.Limit = "0"
                End If
                If Not .BoxNumberLimit.IsLimitOn Then
                    .BoxNumberLimit.Limit = "0"
                End If
            End With


        End Sub

        ''' <summary>
        ''' Replaces non-numeric limit text with "0" for each entry. The loop stops at the first
        ''' Nothing entry, so entries after it are left unchanged.
        ''' </summary>
        Public Shared Sub SettingDefaultCollection(ByVal objUserCollection As DataObjectV34.Device.UserAuth.CUserInfoCollection)

            For Each objUserInfo As DataObjectV34.Device.UserAuth.CUserInfo In objUserCollection
                If objUserInfo Is Nothing Then
                    Exit Sub
                End If

                With objUserInfo.AuthUserSetting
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
        ''' In multi-edit mode an empty item with value "" comes first, ahead of the six levels with
        ''' values "0" to "5" and their localized labels.
        ''' </summary>
        Public Shared Function GetReferLevelItemList(ByVal blnMultiEdit As Boolean) As ArrayList

            Dim arrReferLevelList As New ArrayList
            With arrReferLevelList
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

            Return arrReferLevelList

        End Function

        ''' <summary>
        ''' Counts boxes whose attribute is "Private" or "PrivateAndPublic" and whose creator name
        ''' equals strUserName. Under server authentication the box's server name must also match,
        ''' so the same user name on two servers is counted separately.
        ''' </summary>
        Public Shared Function GetUserBoxCount(ByVal strUserName As String _
         , ByVal strServerName As String _
         , ByVal objUserBoxList As DataObjectV34.Device.Box.CUserBoxList _
         , ByVal blnAuthTypeServer As Boolean _
         ) As Integer

            Dim intBoxCount As Integer = 0

            For Each objBoxInfo As DataObjectV34.Device.Box.CBoxInfo In objUserBoxList
                With objBoxInfo
                    If (.ComInf.BoxAttribute.Attribute = "Private" _
                    Or .ComInf.BoxAttribute.Attribute = "PrivateAndPublic") _
                    AndAlso .CreateInf.UserName = strUserName Then
                        If blnAuthTypeServer Then
                            If .ServerName = strServerName Then
                                intBoxCount += 1
                            End If
                        Else
                            intBoxCount += 1
                        End If
                    End If
                End With
            Next

            Return intBoxCount

        End Function

        ''' <summary>
        ''' Counts only boxes whose attribute is exactly "Public"; "PrivateAndPublic" boxes are not
        ''' included here.
        ''' </summary>
        Public Shared Function GetPublicBoxCount(ByVal objUserBoxList As DataObjectV34.Device.Box.CUserBoxList _
         , ByVal blnAuthTypeServer As Boolean _
         ) As Integer

            Dim intBoxCount As Integer = 0

            For Each objBoxInfo As DataObjectV34.Device.Box.CBoxInfo In objUserBoxList
                With objBoxInfo
                    If .ComInf.BoxAttribute.Attribute = "Public" Then
                        intBoxCount += 1
                    End If
                End With
            Next

            Return intBoxCount

        End Function

        ''' <summary>
        ''' Makes sure the entry has refer groups: a missing list is created, and an empty list is
        ''' filled with 20 groups numbered "1" to "20". A list that already holds any groups is left
        ''' as it is, even with fewer than 20.
        ''' </summary>
        Public Shared Sub InitReferGroupList(ByVal objUserInfo As DataObjectV34.Device.UserAuth.CUserInfo)

            With objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting
                If .ReferGroupList Is Nothing Then
                    .ReferGroupList = New DataObjectV34.Device.UserAuth.Parameter.CUserReferGroupCollection
                End If

                If .ReferGroupList.Count = 0 Then
                    For intNo As Integer = 1 To 20
                        Dim objReferGroup As New DataObjectV34.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        objReferGroup.ReferGroupNo = intNo.ToString()
                        .ReferGroupList.Add(objReferGroup)
                    Next
                End If
            End With

        End Sub

        ''' <summary>
        ''' Returns True when another live card-authenticated entry has the same non-empty card ID
        ''' and the same card type. The ID comparison ignores case. Passing -1 as intListIndex compares
        ''' against every entry.
        ''' </summary>
        Public Shared Function IsDuplicate_IcCard(ByVal objUserInfo As DataObjectV34.Device.UserAuth.CUserInfo _
    , ByVal intListIndex As Integer _
    , ByVal objUserDataCollection As DataObjectV34.Device.UserAuth.CUserInfoCollection _
    , ByVal objAuthSetting As DataObjectV34.Device.UserAuth.CAuthSetting) As Boolean


            Dim blnIsDuplicate As Boolean = False
            With objUserDataCollection
                For intCount As Integer = 0 To .Count - 1
                    Dim objUser As DataObjectV34.Device.UserAuth.CUserInfo = .Item(intCount)
                    ' Only the other entry's authentication method is tested for "CardAuth"; the
                    ' card type must match exactly, and only the card ID ignores case.
                    If intCount <> intListIndex _
                    AndAlso Not objUser.IsDeleted _
                    AndAlso objUser.UserAuthData.DeviceAuthMethod = "CardAuth" _
                    AndAlso objUser.UserAuthData.AuthData <> "" _
                    AndAlso String.Equals(objUser.UserAuthData.AuthData, objUserInfo.UserAuthData.AuthData, StringComparison.OrdinalIgnoreCase) _
                    AndAlso objUser.UserAuthData.CardType = objUserInfo.UserAuthData.CardType Then

                        blnIsDuplicate = True
                        Exit For
                    End If
                Next
            End With

            Return blnIsDuplicate

        End Function


#End Region

    End Class

End Namespace
