' Shared helpers behind the user-authentication list: checking one user or a whole collection
' against password, track, name and IC card rules, counting users against the device capacity,
' building list view columns, and preparing added or pasted users for a device's collection.
' Validator is the core check. ImportDataValidator and both AllValidator overloads walk a
' CUserInfoCollection and pass each entry's position as intListIndex, so the entry is left out of
' its own duplicate search. Results are reported by writing EditFlag on the CUserInfo and by
' setting the shared Define.Validater.ErrorItem_AUTH_USER_SETTING, which each failing check
' overwrites. The add and paste paths (AuthUser, GetPasteEnableData) reset tracks, card data and
' limits so copied users fit the target device's settings.
#Region "Imports Statement"
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports system.enum
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine

#End Region

Namespace Utility
''' <summary>
''' Every member is Shared and the class holds only constants, so nothing carries over between calls
''' except what the methods write into the objects they are given and into Define.Validater.
''' </summary>
Public Class CUser

#Region "Constants"

    ''' <summary>
    ''' Column indices for the user list view. CreateListColumns adds one column per constant in
    ''' this same ascending order, so each value equals its column's position; changing a value
    ''' means reordering the columns to match.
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
    Public Const SUBITEM_ENABLE_AUTHDEVICE As Integer = 19
    ''' <summary>
    ''' Besides naming a column, this value (20) is the number of refer groups InitReferGroupList
    ''' creates.
    ''' </summary>
    Public Const SUBITEM_MOBILE_PRINT As Integer = 20
    Public Const SUBITEM_ENABLE_WEBBROWSER As Integer = 21
    Public Const SUBITEM_ENABLE_USBTOBOX As Integer = 22

#End Region

#Region "Validator"

    ''' <summary>
    ''' Check Device Having Track Data Listview or not
    ''' </summary>
    Public Shared Function IsVisibleTrackSetting(ByVal objDeviceInfo As CDevice) As Boolean

        ' Returns True only when tracking is tied to authentication and the device actually
        ' carries a track collection. A Nothing collection hides the setting, so callers that go
        ' on to enumerate the collection through GetTrackName never see Nothing.
        If objDeviceInfo.DeviceData.Authentication.AuthSetting.IsTrackWithAuthentication Then
            If objDeviceInfo.DeviceData.Authentication.TrackCollection Is Nothing Then
                Return False
            End If
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' 単一行のバリデータ
    ''' </summary>
    Public Shared Function Validator(ByRef objUserInfo As CUserInfo, _
                                     ByVal objSecurity As CSecurity, _
                                     ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting, _
                                     ByVal intListIndex As Integer, _
                                     ByVal objUserCollection As CUserInfoCollection, _
                                     ByVal objTrackCollection As CTrackInfoCollection, _
                                     ByVal blnDoTrackSetting As Boolean, _
                                     ByRef strErrorResource As String, _
                                     ByVal objDeviceInfo As CAuthDeviceSetting) As Boolean


        ' Cleared first so a True return always leaves an empty key. Each failing check sets its
        ' own key and returns at once, so only the first failure is reported.
        strErrorResource = ""

        'Check All
        If Not Define.Validater.Execute(objUserInfo.AuthUserSetting) Then
            ' The general validator checks the whole AuthUserSetting; its ErrorStatus and format
            ' pattern are turned into the message key, and the entry is flagged as in error.
            objUserInfo.EditFlag = EEditFlag.OnError
            strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
            Return False
        End If

        'Password Security Check
        If Not objAuthSetting.AuthMode.IsAuthTypeServer Then
            ' Password rules are skipped for server authentication. For local users
            ' SecurityValidator enforces the length and repeated-character rule only when the
            ' security settings ask for it.
            If Not SecurityValidator(objUserInfo, objSecurity) Then
                ' Points the shared error item at the password field so the caller can locate the
                ' failing input.
                Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.constant.Fixed.AUTH_USER_SETTING.Password

                'エラーフラグ BUG-185
                objUserInfo.EditFlag = EEditFlag.OnError

                strErrorResource = "Error_PasswordAgreement"
                Return False
            End If
        End If

        ' With tracking on, a non-empty TrackName must equal the name of some track in
        ' objTrackCollection exactly, while an empty TrackName is allowed. Example: TrackName 'A'
        ' with tracks 'B' and 'C' fails with ValidateError_TrackNameNoEntry.
        If blnDoTrackSetting Then
            Dim objAuthUserSetting As CAuthUserSetting = objUserInfo.AuthUserSetting
            If objAuthUserSetting.TrackName <> "" Then
                Dim blnTargetNameFound As Boolean = False
                For Each objTrackInfo As CTrackInfo In objTrackCollection

                    If objAuthUserSetting.TrackName = objTrackInfo.TrackSetting.TrackName Then

                        blnTargetNameFound = True
                        Exit For
                    End If
                Next

                If blnTargetNameFound = False Then

                    'エラーフラグ BUG-185
                    objUserInfo.EditFlag = EEditFlag.OnError

                    strErrorResource = "ValidateError_TrackNameNoEntry"
                    Return False
                End If
            End If
        End If

        'UserNameが同じならエラーにする
        'BUG387対応
        'UserNameを優先して判定する
        'IcCard IDのロジックに対応する為に追加
        'Ivector4で試したところ、同じNameを入れても先に存在チェックするようだった為こちらに挿入
        Dim arrList(objUserCollection.Count - 1) As String   'Name用  
        ' Both arrays have one slot per collection entry, indexed by position. A slot is filled
        ' only for entries that are not deleted, are not the entry under validation, have a user
        ' name and have no server name; every other slot stays Nothing. With an empty collection
        ' the arrays have zero length and no duplicate can be found.
        Dim arrAuth(objUserCollection.Count - 1) As String
        For intLoopIndex As Integer = 0 To objUserCollection.Count - 1
            If objUserCollection(intLoopIndex).IsDeleted = False AndAlso _
               intListIndex <> intLoopIndex AndAlso _
               objUserCollection(intLoopIndex).AuthUserSetting.UserName <> "" AndAlso _
                objUserCollection.Item(intLoopIndex).AuthUserSetting.ServerName.Equals("") Then
                ' Server情報が空以外であれば、検索対象としない
                arrList(intLoopIndex) = objUserCollection(intLoopIndex).AuthUserSetting.UserName
                ' Card IDs are stored upper-cased so the later search on arrAuth ignores letter
                ' case. Only entries that passed the name filters above get a card ID here, so the
                ' card duplicate check sees the same subset as the name check.
                arrAuth(intLoopIndex) = objUserCollection(intLoopIndex).UserAuthData.AuthData.ToUpper       '追加
            End If
        Next
        ' BinarySearch needs a sorted array. Nothing slots sort before any string, so they gather
        ' at the front and don't disturb the search for a real name.
        Array.Sort(arrList)
        ' A user with a server name is not checked against local names, so it may share a name
        ' with a local user. BinarySearch returns a non-negative index on an exact hit; for
        ' example 'bob' among the sorted {Nothing, 'alice', 'bob'} gives 2. A miss gives a
        ' negative value.
        If objUserInfo.AuthUserSetting.ServerName.Equals("") Then
            'サーバー情報が無い場合のみ、ローカル判定とする
            Dim intUserNameCheck As Integer = Array.BinarySearch(arrList, objUserInfo.AuthUserSetting.UserName)

            ' A duplicate name gets its own flag value, OnErrorDuplicate, rather than OnError.
            If intUserNameCheck > -1 Then
                'エラーフラグ BUG-185
                objUserInfo.EditFlag = EEditFlag.OnErrorDuplicate

                strErrorResource = "ValidateError_UserNameDuplicated"

                Return False
            End If
        End If

        ' Card ID checks run only when the device authenticates by card and the user has an ID; an
        ' empty ID passes. The required length depends on the card setting: 32 characters for HID,
        ' Legic PID, Mifare PID and HID iClass, 544 for the FCF and SSFC types, 16 for CardType
        ' Felica and 8 for any other type. The first flag that is set wins, in the order written.
        With objDeviceInfo
            If .DeviceAuthMethod = "CardAuth" Then

                If objUserInfo.UserAuthData.AuthData.Length > 0 Then

                    'HIDチェック
                    If .CardAuthSetting.IsHid Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .CardAuthSetting.IsFcfCampus OrElse .CardAuthSetting.IsFcfGeneral Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .CardAuthSetting.IsSsfc Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 544 Then
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .CardAuthSetting.IsLegicPid Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .CardAuthSetting.IsMifarePid Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    ElseIf .CardAuthSetting.IsHidIClass Then
                        If objUserInfo.UserAuthData.AuthData.Length <> 32 Then  'hid i-class NNN
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_Format"
                            Return False
                        End If
                    Else
                        ' Reached only when none of the flags above is set; the length is then
                        ' chosen from the CardType string instead.
                        If .CardAuthSetting.CardType = "Felica" Then
                            If objUserInfo.UserAuthData.AuthData.Length <> 16 Then
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        Else
                            If objUserInfo.UserAuthData.AuthData.Length <> 8 Then
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_Format"
                                Return False
                            End If
                        End If
                    End If


                    'Hex文字チェック
                    If objUserInfo.UserAuthData.AuthData.Length > 0 Then

                        ' 偶数桁チェック
                        If objUserInfo.UserAuthData.AuthData.Length Mod 2 <> 0 Then
                            ' An odd length would leave a lone last character that can't form a
                            ' byte, so the ID is rejected before the pairs are parsed.
                            Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                            strErrorResource = "ValidateError_HexFormat"
                            Return False
                        End If
                        'Hexかチェック
                        Dim pTemp As String = objUserInfo.UserAuthData.AuthData
                        Dim Ix As Integer
                        Dim wykByT As Byte
                        ' Reads the ID two characters at a time and parses each pair as one hex
                        ' byte. A pair such as '0G' fails TryParse and rejects the ID with
                        ' ValidateError_HexFormat. The parsed byte is discarded; only success
                        ' matters.
                        For Ix = 0 To pTemp.Length \ 2 - 1
                            If Byte.TryParse(pTemp.Substring(Ix * 2, 1) & pTemp.Substring(Ix * 2 + 1, 1), System.Globalization.NumberStyles.AllowHexSpecifier, Nothing, wykByT) = False Then
                                Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                                strErrorResource = "ValidateError_HexFormat"
                                Return False
                            End If
                        Next
                    End If

                    ' The user's own ID is upper-cased to match how arrAuth was filled, so 'ab12'
                    ' and 'AB12' count as the same card. A hit rejects the user with
                    ' Message_IcCard_Repeat_Error.
                    Array.Sort(arrAuth)
                    '重複部 ここではOK
                    Dim intAuthDataCheck As Integer = Array.BinarySearch(arrAuth, objUserInfo.UserAuthData.AuthData.ToUpper)
                    If intAuthDataCheck > -1 Then
                        Define.Validater.ErrorItem_AUTH_USER_SETTING = Define.constant.Fixed.AUTH_USER_SETTING.IcCard_ID_Input_Error
                        strErrorResource = "Message_IcCard_Repeat_Error"
                        Return False
                    End If
                End If
            End If

        End With

        ' Reaching here means every applicable check passed. EditFlag is left as it was, so
        ' callers that need a new flag set it themselves, as the second AllValidator overload
        ' does.
        Return True
    End Function

    ''' <summary>
    ''' Validates only entries flagged Appended, i.e. rows just added. Other rows are not rechecked,
    ''' but they still serve as duplicate candidates. intLoopIndex counts every entry, not just the
    ''' validated ones, so it always equals the entry's position and Validator can skip the entry
    ''' itself. The Boolean result and error key are discarded; what Validator writes to the entry
    ''' and to Define.Validater is the only outcome.
    ''' </summary>
    Public Shared Sub ImportDataValidator(ByVal objUserCollection As CUserInfoCollection, _
                                          ByVal objSecurity As CSecurity, _
                                          ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting, _
                                          ByVal objTrackCollection As CTrackInfoCollection, _
                                          ByVal blnDoTrackSetting As Boolean, _
                                          ByVal objDeviceInfo As CAuthDeviceSetting)

        Dim strErrorResource As String = ""
        Dim intLoopIndex As Integer = 0
        For Each objUserInfo As CUserInfo In objUserCollection

            With objUserInfo
                If .EditFlag = EEditFlag.Appended Then
                    If Not objUserInfo Is Nothing Then
                        ' Zeroes the limits whose switch is off before the entry is validated.
                        InitLimitValue(objUserInfo.AuthUserSetting)
                    End If
                    Validator(objUserInfo, objSecurity, objAuthSetting, intLoopIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)
                End If
                intLoopIndex += 1
            End With
        Next objUserInfo

    End Sub

    ''' <summary>
    ''' Validates every entry whatever its flag, deleted ones included, passing each entry's
    ''' position so it is left out of its own duplicate search. Unlike the overload below, it never
    ''' sets Appended, Registered or Modified after a successful check.
    ''' </summary>
    Public Shared Sub AllValidator(ByVal objUserCollection As CUserInfoCollection, _
                                   ByVal objSecurity As CSecurity, _
                                   ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting, _
                                   ByVal objTrackCollection As CTrackInfoCollection, _
                                   ByVal blnDoTrackSetting As Boolean, _
                                   ByVal objDeviceInfo As CAuthDeviceSetting)

        Dim strErrorResource As String = ""
        Dim intLoopIndex As Integer = 0
        For Each objUserInfo As CUserInfo In objUserCollection

            With objUserInfo
                If Not objUserInfo Is Nothing Then
                    InitLimitValue(objUserInfo.AuthUserSetting)
                End If
                Validator(objUserInfo, objSecurity, objAuthSetting, intLoopIndex, objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo)
                intLoopIndex += 1
            End With
        Next objUserInfo

    End Sub

    ''' <summary>
    ''' Revalidates all entries not flagged Deleted. For each entry that passes, it recomputes
    ''' EditFlag by comparing with objOriginalUserCollection at the same position. Entries that fail
    ''' keep whatever flag Validator gave them.
    ''' </summary>
    Public Shared Sub AllValidator(ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting, _
                                   ByVal objSecurity As CSecurity, _
                                   ByVal objTrackCollection As CTrackInfoCollection, _
                                   ByVal blnDoTrackSetting As Boolean, _
                                   ByVal objUserCollection As CUserInfoCollection, _
                                   ByVal objOriginalUserCollection As CUserInfoCollection, _
                                   ByVal objDeviceInfo As CAuthDeviceSetting)



        Dim strErrorResource As String = ""
        Dim intLoopIndex As Integer = 0
        With objUserCollection

            ' The position is needed twice: as Validator's own-entry index, and for the comparison
            ' with objOriginalUserCollection below.
            For intLoopIndex = 0 To objUserCollection.Count - 1
                If Not objUserCollection.Item(intLoopIndex) Is Nothing Then
                    InitLimitValue(objUserCollection.Item(intLoopIndex).AuthUserSetting)

                End If
                ' Entries flagged Deleted are neither validated nor reflagged, though their limits
                ' have still been zeroed above.
                If objUserCollection(intLoopIndex).EditFlag <> EEditFlag.Deleted Then

                    'intListIndex をすべてlptで上書きを修正しています BUG633
                    If Validator(objUserCollection(intLoopIndex), objSecurity, objAuthSetting, intLoopIndex, _
                               objUserCollection, objTrackCollection, blnDoTrackSetting, strErrorResource, objDeviceInfo) Then
                        ' Positions past the end of the original collection are new rows; with 3
                        ' original and 5 current entries, indices 3 and 4 become Appended.
                        ' Otherwise Equals against the original at the same index decides between
                        ' Registered (unchanged) and Modified, so this relies on both collections
                        ' keeping the same order.
                        If intLoopIndex > objOriginalUserCollection.Count - 1 Then
                            objUserCollection(intLoopIndex).EditFlag = EEditFlag.Appended
                        ElseIf objUserCollection(intLoopIndex).Equals(objOriginalUserCollection(intLoopIndex)) Then
                            objUserCollection(intLoopIndex).EditFlag = EEditFlag.Registered
                        Else
                            objUserCollection(intLoopIndex).EditFlag = EEditFlag.Modified
                        End If
                    End If

                End If
            Next

        End With

    End Sub

    ''' <summary>
    ''' ListIndexが-1の場合はすべてのデータとの比較
    ''' </summary>
    ''' <remarks>MultiEdit用</remarks>
    Public Shared Function IsDuplicate(ByVal objUserInfo As CUserInfo, _
                                       ByVal intListIndex As Integer, _
                                       ByVal objUserDataCollection As CUserInfoCollection, _
                                       ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting) As Boolean

        'Serverの場合は重複判定しない
        If objAuthSetting.AuthMode.AuthType = "Server" Then
            ' Server authentication never reports a name clash here.
            Return False
        End If

        Dim blnReturn As Boolean = False

        With objUserDataCollection
            ' Stops at the first live entry, other than the one at intListIndex, whose non-empty
            ' user name equals objUserInfo's. Unlike Validator, server names play no part here. An
            ' empty name in objUserInfo can never match, because entries with empty names are
            ' skipped.
            For intLoopIndex As Integer = 0 To .Count - 1
                Dim objUserInfoLoop As CUserInfo = .Item(intLoopIndex)
                'Itemをつぶしていない限り特別チェックは不要
                If intLoopIndex <> intListIndex AndAlso _
                   Not objUserInfoLoop.IsDeleted AndAlso _
                    objUserInfoLoop.AuthUserSetting.UserName <> "" AndAlso _
                      objUserInfoLoop.AuthUserSetting.UserName = objUserInfo.AuthUserSetting.UserName Then

                    '特別チェック
                    blnReturn = True
                    Exit For
                End If

            Next
        End With

        Return blnReturn

    End Function

    ''' <summary>
    ''' Fills four counts for the user list status: the capacity from GetMaxCount, the number of
    ''' entries, the number of users in error, and the remaining free slots. All ByRef outputs are
    ''' overwritten, so their incoming values don't matter.
    ''' </summary>
    Public Shared Sub DataCount( _
        ByVal objAuthentication As CAuthentication, _
        ByRef intMaxCount As Integer, _
        ByRef intEntryCount As Integer, _
        ByRef intEmptyCount As Integer, _
        ByRef intErrorCount As Integer)

        intMaxCount = GetMaxCount(objAuthentication)
        intEntryCount = 0
        intEmptyCount = 0
        intErrorCount = 0

        For Each objUserInfo As CUserInfo In objAuthentication.UserCollection
            With objUserInfo
                If .IsEntry Then
                    intEntryCount += 1
                End If
                If .IsError Then
                    intErrorCount += 1
                End If
            End With
        Next

        ' Free slots are capacity minus entries and errors; for example capacity 100, 40 entries
        ' and 5 errors give 55. Nothing clamps the result, so more users than capacity gives a
        ' negative count.
        intEmptyCount = intMaxCount - (intEntryCount + intErrorCount)

    End Sub

    ''' <summary>
    ''' Adds to intOKCount without resetting it, so the caller must start it at zero. A user counts
    ''' only if it is an entry, not in error and not deleted.
    ''' </summary>
    Public Shared Sub OKDataCount( _
        ByVal objAuthentication As CAuthentication, _
        ByRef intOKCount As Integer)
        For Each objUserInfo As CUserInfo In objAuthentication.UserCollection
            With objUserInfo
                If .IsEntry And Not (.IsError) And Not (.IsDeleted) Then
                    intOKCount += 1
                End If
            End With
        Next
    End Sub


    ''' <summary>
    ''' Capacity depends on the two modes. No authentication gives 0 whatever the track mode, and
    ''' the first two branches agree on this. Authentication without tracking gives the device's
    ''' MaxEntry, and authentication with tracking gives the mode's AssignedAuthUser. CInt throws if
    ''' the chosen value can't be converted to Integer.
    ''' </summary>
    Public Shared Function GetMaxCount(ByVal objAuthentication As CAuthentication) As Integer

        Dim intMaxCount As Integer = 0

        With objAuthentication.AuthSetting
            If .AuthMode.AuthType = "None" AndAlso .TrackMode.TrackType = "None" Then
                intMaxCount = 0

            ElseIf .AuthMode.AuthType = "None" Then
                intMaxCount = 0

            ElseIf .TrackMode.TrackType = "None" Then
                intMaxCount = CInt(objAuthentication.AuthCapability.MaxEntry)

            Else
                intMaxCount = CInt(.AuthMode.AssignedAuthUser)

            End If
        End With

        Return intMaxCount

    End Function


    ''' <summary>
    ''' Thin wrappers that pass the collection's own IsEdited and IsError answers through this
    ''' class.
    ''' </summary>
    Public Shared Function IsEdited(ByVal objUserCollection As CUserInfoCollection) As Boolean

        Return objUserCollection.IsEdited

    End Function

    Public Shared Function IsError(ByVal objUserCollection As CUserInfoCollection) As Boolean

        Return objUserCollection.IsError

    End Function


    ''' <summary>
    ''' 指定したCUserInfoに追加
    ''' </summary>
    Public Shared Function AuthUser(ByVal objFromData As CUserInfoCollection, _
                                    ByVal objToData As CUserInfoCollection, _
                                    ByVal blnDoEnableInit As Boolean, _
                                    ByVal objDeviceInfo As CDevice) As Integer

        ' Marks each source user as Appended, prepares it for the target device and hands it to
        ' objToData.Add. The changes are made on the entries of objFromData themselves. The return
        ' value counts every processed entry, so it always equals objFromData.Count.
        Dim intCount As Integer = 0
        For intLoopIndex As Integer = 0 To objFromData.Count - 1

            With objFromData(intLoopIndex)

                'EditFlagを「Add Mode」に変更する
                .EditFlag = EEditFlag.Appended

                ' Guarantees the user has a refer group list, filling groups 1 to 20 if it is
                ' empty.
                InitReferGroupList(objFromData(intLoopIndex))

                ' With blnDoEnableInit, the print, send and function switches below are turned on
                ' and the counters are kept. Otherwise the switches stay as they are, and all five
                ' counter lists are reset to '0' instead.
                If blnDoEnableInit Then
                    With .AuthUserSetting
                        'DEF186 ColorSend,BwSendは判定しない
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
                    With .AuthCounter
                        For Each objTypeCounter As CTypeCounter In .CopyCounterList
                            objTypeCounter.Count = "0"
                        Next
                        For Each objTypeCounter As CTypeCounter In .PrintCounterList
                            objTypeCounter.Count = "0"
                        Next
                        For Each objTypeCounter As CTypeCounter In .ScanFaxCounterList
                            objTypeCounter.Count = "0"
                        Next
                        For Each objTypeCounter As CTypeCounter In .TotalCounterList
                            objTypeCounter.Count = "0"
                        Next
                        For Each objTypeCounter As CTypeCounter In .TotalSizeCounterList
                            objTypeCounter.Count = "0"
                        Next
                    End With
                End If

                With .AuthUserSetting
                    ' TrackID is always cleared. TrackName survives only if the target device
                    ' shows tracks and has a track of that exact name; otherwise it becomes empty.
                    If IsVisibleTrackSetting(objDeviceInfo) Then
                        .TrackID = ""
                        .TrackName = GetTrackName(.TrackName, objDeviceInfo.DeviceData.Authentication.TrackCollection)
                    Else
                        .TrackID = ""
                        .TrackName = ""
                    End If

                End With

                'BiometricAuthDataは消してしまう。
                With objFromData(intLoopIndex)
                    With .AuthUserSetting
                        .BiometricAuthData = ""
                    End With
                    'BUG-414 起動後に一度でも認証項目を選択されるとユーザー追加ができない現象を改修
                    'DeviceInfoのデフォルト値を設定
                    With .UserAuthData
                        ' A Nothing AuthData is replaced by an empty ID with size '0', so later
                        ' length checks in Validator don't run on Nothing. An existing ID is kept
                        ' as it is.
                        If .AuthData Is Nothing Then
                            .AuthData = ""
                            .AuthDataSize = "0"
                        End If
                    End With
                End With


                'Sort済み  listbox数はサーバーから得るので uisを修正（ソート）必要
                objToData.Add(objFromData(intLoopIndex))

                intCount += 1
            End With

        Next

        Return intCount

    End Function


    ''' <summary>
    ''' Nothing is passed for the ByRef capacity argument, so DataCount writes that value to a
    ''' temporary. Only the free-slot count is returned.
    ''' </summary>
    Public Shared Function GetEmptyCount(ByVal objAuthentication As CAuthentication) As Integer

        Dim intEntryCount, intEmptyCount, intErrorCount As Integer
        DataCount(objAuthentication, Nothing, intEntryCount, intEmptyCount, intErrorCount)
        Return intEmptyCount

    End Function

#End Region

#Region "ListView Column Creator"


    ''' <summary>
    ''' Builds the 23 column definitions in constant order with localized headers. The trailing
    ''' Boolean is True for the left-aligned text columns (status, name, address, function limit and
    ''' the four limit columns) and False for the centered permission columns.
    ''' </summary>
    Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection

        Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

        With objListColumnCollection
            .Add(New MainControl.CListView.CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, Windows.Forms.HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_UserName", "", ""), 100, Windows.Forms.HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ADDRESS, Library.CResource.GetResource("ListColumn_UserAddress", "", ""), 90, Windows.Forms.HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_PRINT_ENABLED, Library.CResource.GetResource("ListColumn_FunctionLimit", "", ""), -2, Windows.Forms.HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_COLOR_PRINT, Library.CResource.GetResource("EnableColorPrint", "", ""), 90, Windows.Forms.HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_BW_PRINT, Library.CResource.GetResource("EnableBwPrint", "", ""), 90, Windows.Forms.HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_COPY, Library.CResource.GetResource("EnableCopy", "", ""), 90, Windows.Forms.HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_SCAN, Library.CResource.GetResource("EnableScan", "", ""), 90, Windows.Forms.HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_FAX, Library.CResource.GetResource("EnableFaxSend", "", ""), 90, Windows.Forms.HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_BOX, Library.CResource.GetResource("EnableBox", "", ""), 90, Windows.Forms.HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT, Library.CResource.GetResource("EnablePrint", "", ""), 90, Windows.Forms.HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_PRINT_SEND, Library.CResource.GetResource("EnablePrintSend", "", ""), 90, Windows.Forms.HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLED_BW_SEND, Library.CResource.GetResource("EnableColorSend", "", ""), 90, Windows.Forms.HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_TOTAL_LIMIT, Library.CResource.GetResource("ListColumn_TotalLimit", "", ""), 90, Windows.Forms.HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_COLOR_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_ColorLimit", "", ""), 90, Windows.Forms.HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_BW_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BwLimit", "", ""), 90, Windows.Forms.HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_BoxLimit", "", ""), 90, Windows.Forms.HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_SCANTOUSB_LIMIT_MANAGE, Library.CResource.GetResource("ListColumn_ScanToUSBSend", "", ""), 90, Windows.Forms.HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ADDRESSMANUALINPUT_MANAGE, Library.CResource.GetResource("EnableAddressManualInput", "", ""), 90, Windows.Forms.HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLE_AUTHDEVICE, Library.CResource.GetResource("EnableAuthDevice", "", ""), 250, Windows.Forms.HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_MOBILE_PRINT, Library.CResource.GetResource("MobilePrint", "", ""), 90, Windows.Forms.HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLE_WEBBROWSER, Library.CResource.GetResource("EnableWebBrowser", "", ""), 90, Windows.Forms.HorizontalAlignment.Center, False))
            .Add(New MainControl.CListView.CListColumn(SUBITEM_ENABLE_USBTOBOX, Library.CResource.GetResource("EnableUSBtoBox", "", ""), 90, Windows.Forms.HorizontalAlignment.Center, False))
        End With

        Return objListColumnCollection

    End Function

    ''' <summary>
    ''' Clear removes both the ListView's items and its columns, so the list must be refilled
    ''' afterwards. The columns are then re-added in collection order.
    ''' </summary>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As Windows.Forms.ListView)

        With lstView
            .Clear()
            For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                objListColumn.AddColumn(.Columns)
            Next
        End With

    End Sub

#End Region

#Region " Password Validator "

    ''' <summary>
    ''' The password rule applies only when the security level is high or password agreement is on;
    ''' otherwise any password passes, even an empty one.
    ''' </summary>
    Public Shared Function SecurityValidator(ByVal objUserInfo As CUserInfo, ByVal objSecurity As CSecurity) As Boolean
        If objSecurity.IsSerurityLevelHigh OrElse objSecurity.IsPasswordAgreement Then
            Dim sPassword As String = objUserInfo.AuthUserSetting.Password
            If Not PasswordAgreementOk(sPassword) Then
                Return False
            End If

        End If
        Return True
    End Function

    ''' <summary>
    ''' A password passes when it is not Nothing, has at least 8 characters and is not one character
    ''' repeated: 'aaaaaaaa' fails, while 'aaaaaaab' and '12345678' pass. Checking the length first
    ''' keeps Chars(0) from running on an empty string.
    ''' </summary>
    Public Shared Function PasswordAgreementOk(ByVal _Password As String) As Boolean
        If _Password Is Nothing Then
            Return False
        End If
        If _Password.Length < 8 Then
            Return False
        End If
        Dim cssLetter As Char = _Password.Chars(0)
        Dim sLetter As String = New String(cssLetter, _Password.Length)
        If _Password.Equals(sLetter) Then
            Return False
        End If
        Return True
    End Function

#End Region

#Region "User Paste Methods"

    ''' <summary>
    ''' Builds the list of clipboard users that can be pasted into objMyDeviceInfo. Users whose
    ''' name, or whose card ID and type, already exist among the device's users are dropped. The
    ''' rest are copied by PasteItem and adjusted to the target device. Passing -1 as the list index
    ''' compares against every device user.
    ''' </summary>
    Public Shared Function GetPasteEnableData(ByVal objClipDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                               ByVal objClipUserCollection As CUserInfoCollection, _
                                               ByVal objMyDeviceInfo As CDevice, _
                                               ByVal objMyDeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As CUserInfoCollection

        '重複チェックだけのはず
        'AccessLevelは多分変えなくてよし

        Dim objUserInfoCollection As New CUserInfoCollection

        For Each objClipUserInfo As CUserInfo In objClipUserCollection


            If IsDuplicate(objClipUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting) = False AndAlso _
               IsDuplicate_IcCard(objClipUserInfo, -1, objMyDeviceInfo.DeviceData.Authentication.UserCollection, objMyDeviceInfo.DeviceData.Authentication.AuthSetting) = False Then


                Dim objAddedUserInfo As CUserInfo = PasteItem(objClipUserInfo)
                If Not objAddedUserInfo Is Nothing Then

                    'Serverの場合はパスワードをクリア
                    If objMyDeviceInfo.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "Server" Then
                        objAddedUserInfo.AuthUserSetting.Password = ""
                    End If

                    'Track Data Check Paste Data。
                    If IsVisibleTrackSetting(objMyDeviceInfo) Then
                        'Trackをリセット
                        objAddedUserInfo.AuthUserSetting.TrackName = GetTrackName(objAddedUserInfo.AuthUserSetting.TrackName, objMyDeviceInfo.DeviceData.Authentication.TrackCollection)
                    Else
                        'Trackをリセット
                        objAddedUserInfo.AuthUserSetting.TrackName = ""
                    End If


                    ' The card ID survives only when the target device and the copied user both
                    ' authenticate by card with the same card type. In every other case the ID,
                    ' card type, size and method are all cleared together.
                    Dim blnKeepAuthData As Boolean = False
                    With objMyDeviceInfo.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting
                        If .DeviceAuthMethod = "CardAuth" Then

                            If objClipUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                                If .CardAuthSetting.CardType = objClipUserInfo.UserAuthData.CardType Then
                                    blnKeepAuthData = True
                                End If
                            End If

                        End If
                        If Not blnKeepAuthData Then
                            'IDは消してしまう。
                            objAddedUserInfo.UserAuthData.AuthData = ""
                            objAddedUserInfo.UserAuthData.CardType = ""
                            objAddedUserInfo.UserAuthData.AuthDataSize = "0"
                            objAddedUserInfo.UserAuthData.DeviceAuthMethod = ""
                        End If
                    End With

                    ' Limits switched off are reset to '0' on the pasted copy before it is added
                    ' to the result.
                    Call InitLimitValue(objAddedUserInfo.AuthUserSetting)
                    objUserInfoCollection.Add(objAddedUserInfo)

                End If
            End If

        Next
        Return objUserInfoCollection

    End Function

    ''' <summary>
    ''' Returns strClipTrackName if a track of that exact name exists in objMyTrackCollection,
    ''' otherwise an empty string. A name the target device doesn't know is therefore dropped.
    ''' </summary>
    Private Shared Function GetTrackName(ByVal strClipTrackName As String, ByVal objMyTrackCollection As CTrackInfoCollection) As String

        '戻り値初期化
        Dim strTrackName As String = ""

        '操作端末にTrackデータが存在しないと値は入れない
        For Each objMyTrackInfo As CTrackInfo In objMyTrackCollection
            '比較
            If objMyTrackInfo.TrackSetting.TrackName = strClipTrackName Then
                strTrackName = strClipTrackName
                Exit For
            End If
        Next

        Return strTrackName

    End Function

    ''' <summary>
    ''' Builds a fresh CUserInfo from the clipboard user. Settings and auth data come through their
    ''' Copy methods, but only AuthNo and UserType come from the counter, so the new user's other
    ''' counter values are whatever a new CUserInfo holds. EditFlag and ExecuteCounterClear are
    ''' carried over unchanged.
    ''' </summary>
    Private Shared Function PasteItem(ByVal objClipUserInfo As CUserInfo) As CUserInfo

        Dim objUserInfo As New CUserInfo

        With objUserInfo
            .AuthUserSetting = objClipUserInfo.AuthUserSetting.Copy
            With .AuthCounter
                .AuthNo = objClipUserInfo.AuthCounter.AuthNo
                .UserType = objClipUserInfo.AuthCounter.UserType
            End With

            .EditFlag = objClipUserInfo.EditFlag
            .ExecuteCounterClear = objClipUserInfo.ExecuteCounterClear
            .UserAuthData = objClipUserInfo.UserAuthData.Copy

        End With

        Return objUserInfo

    End Function


#End Region

#Region "Utility"


    ''' <summary>
    ''' Writes '0' into each of the four limits (total, color, black-and-white, box count) whose
    ''' switch is off; limits that are switched on keep their value.
    ''' </summary>
    Private Shared Sub InitLimitValue(ByRef objAuthUserSetting As CAuthUserSetting)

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
    ''' Replaces any limit value that IsNumeric rejects, such as '' or 'abc', with '0'.
    ''' </summary>
    Public Shared Sub SettingDefaultCollection(ByVal objUserCollection As CUserInfoCollection)
        For Each objUserInfo As CUserInfo In objUserCollection
            ' The loop ends at the first Nothing entry, leaving every later entry unchanged.
            If objUserInfo Is Nothing Then
                Exit Sub
            End If

            With objUserInfo.AuthUserSetting
                If Not IsNumeric(.TotalPrint.Limit) Then .TotalPrint.Limit = "0"
                If Not IsNumeric(.ColorPrint.Limit) Then .ColorPrint.Limit = "0"
                If Not IsNumeric(.BwPrint.Limit) Then .BwPrint.Limit = "0"
                If Not IsNumeric(.BoxNumberLimit.Limit) Then .BoxNumberLimit.Limit = "0"

            End With
        Next

    End Sub

#End Region

#Region "Get Method"

    ''' <summary>
    ''' Returns combo items for refer levels 0 to 5, with the values as strings and localized
    ''' labels. In multi-edit mode an item with an empty value and label comes first.
    ''' </summary>
    Public Shared Function GetReferLevelItemList(ByVal blnMultiEdit As Boolean) As ArrayList

        Dim objReferLevelItemList As New ArrayList

        With objReferLevelItemList
            If blnMultiEdit = True Then
                .Add(New CComboBoxListItem("", ""))
            End If
            'DEF251:UserReferLevelResorce
            .Add(New CComboBoxListItem("0", Library.CResource.GetResource("UserReferLevel_0", "", "")))
            .Add(New CComboBoxListItem("1", Library.CResource.GetResource("UserReferLevel_1", "", "")))
            .Add(New CComboBoxListItem("2", Library.CResource.GetResource("UserReferLevel_2", "", "")))
            .Add(New CComboBoxListItem("3", Library.CResource.GetResource("UserReferLevel_3", "", "")))
            .Add(New CComboBoxListItem("4", Library.CResource.GetResource("UserReferLevel_4", "", "")))
            .Add(New CComboBoxListItem("5", Library.CResource.GetResource("UserReferLevel_5", "", "")))

        End With

        Return objReferLevelItemList

    End Function

    ''' <summary>
    ''' Counts boxes with attribute Private or PrivateAndPublic created under strUserName. In server
    ''' mode the box's ServerName must also equal strServerName; locally the user name alone
    ''' decides. Public boxes are never counted here.
    ''' </summary>
    Public Shared Function GetUserBoxCount(ByVal strUserName As String, ByVal strServerName As String, ByVal objUserBoxList As CUserBoxList, _
                                           ByVal blnAuthTypeServer As Boolean) As Integer
        Dim intCount As Integer = 0

        For Each objBoxinfo As CBoxInfo In objUserBoxList
            With objBoxinfo

                If (.ComInf.BoxAttribute.Attribute = "Private") Or (.ComInf.BoxAttribute.Attribute = "PrivateAndPublic") Then
                    '属性がPrivateまたはPrivateAndPublicの場合
                    If .CreateInf.UserName = strUserName Then
                        If blnAuthTypeServer Then
                            'サーバの場合

                            If .ServerName = strServerName Then
                                intCount += 1
                            End If
                        Else
                            'ローカルの場合
                            intCount += 1
                        End If
                    End If
                End If

            End With
        Next

        Return intCount

    End Function

    ''' <summary>
    ''' Counts boxes whose attribute is exactly Public. PrivateAndPublic boxes are not counted here,
    ''' only by GetUserBoxCount.
    ''' </summary>
    Public Shared Function GetPublicBoxCount(ByVal objUserBoxList As CUserBoxList, ByVal blnAuthTypeServer As Boolean) As Integer

        Dim intCount As Integer = 0

        For Each objBoxinfo As CBoxInfo In objUserBoxList
            With objBoxinfo

                If .ComInf.BoxAttribute.Attribute = "Public" Then
                    '属性がPublicの場合
                    intCount += 1
                End If

            End With
        Next

        Return intCount

    End Function


#End Region

#Region " Refer Group List "

    ''' <summary>
    ''' Creates the refer group list if it is Nothing and, when the list is empty, fills it with
    ''' groups numbered '1' to '20'. A list that already has entries is left alone, even if it is
    ''' shorter.
    ''' </summary>
    Public Shared Sub InitReferGroupList(ByVal objUserInfo As CUserInfo)
        With objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting
            If .ReferGroupList Is Nothing Then
                .ReferGroupList = New CUserReferGroupCollection
            End If
            If .ReferGroupList.Count = 0 Then
                For intLoopIndex As Integer = 1 To SUBITEM_MOBILE_PRINT
                    Dim objReferLicenceGroup As New CUserReferLicenceGroup
                    objReferLicenceGroup.ReferGroupNo = intLoopIndex.ToString
                    .ReferGroupList.Add(objReferLicenceGroup)
                Next
            End If
        End With
    End Sub

#End Region

    ''' <summary>
    ''' Reports whether a live entry other than the one at intListIndex (-1 checks all)
    ''' authenticates by card with the same non-empty ID, compared ignoring case, and the same card
    ''' type. Only entries whose DeviceAuthMethod is CardAuth are candidates; objUserInfo's own
    ''' method isn't checked.
    ''' </summary>
    Public Shared Function IsDuplicate_IcCard(ByVal objUserInfo As CUserInfo, _
                                       ByVal intListIndex As Integer, _
                                       ByVal objUserDataCollection As CUserInfoCollection, _
                                       ByVal objAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting) As Boolean

        Dim blnReturn As Boolean = False

        With objUserDataCollection
            For intLoopIndex As Integer = 0 To .Count - 1
                Dim objUserInfoLoop As CUserInfo = .Item(intLoopIndex)
                'Itemをつぶしていない限り特別チェックは不要
                If intLoopIndex <> intListIndex AndAlso _
                   Not objUserInfoLoop.IsDeleted AndAlso _
                   objUserInfoLoop.UserAuthData.DeviceAuthMethod = "CardAuth" AndAlso _
                   objUserInfoLoop.UserAuthData.AuthData <> "" AndAlso _
                   String.Equals(objUserInfoLoop.UserAuthData.AuthData, objUserInfo.UserAuthData.AuthData, StringComparison.OrdinalIgnoreCase) AndAlso _
                   objUserInfoLoop.UserAuthData.CardType = objUserInfo.UserAuthData.CardType Then

                    '特別チェック
                    blnReturn = True
                    Exit For
                End If

            Next
        End With

        Return blnReturn

    End Function

    ' 同一"Icカード認証"の存在チェック
    ' 存在する場合には、ague.AuthDataにクリア値を返す
    Public Shared Function IsDuplicate_IcCard(ByVal objFromData As CUserInfoCollection, _
                                        ByRef objToData As CUserInfoCollection, _
                                        ByRef DeviceAuthMethod As String) As Boolean
        ' Compares every source user with every non-deleted target user. When DeviceAuthMethod is
        ' CardAuth and a source ID matches a target ID (ignoring case) with the same card type,
        ' the result becomes True and that source user's AuthData is blanked. The loops don't stop
        ' at a hit, so all clashing source IDs are cleared, and a blanked ID can't match again
        ' because of the non-empty test. Example: source 'ab01' against target 'AB01' of the same
        ' type leaves the source ID empty.
        Dim blnReturn As Boolean = False

        For intLoopIndex1 As Integer = 0 To objFromData.Count - 1
            Dim objUserInfoLoop As CUserInfo = objFromData(intLoopIndex1)
            For intLoopIndex2 As Integer = 0 To objToData.Count - 1

                'Deleteされたものは対象としない

                If objToData(intLoopIndex2).IsDeleted Then
                    Continue For
                End If

                If DeviceAuthMethod = "CardAuth" AndAlso _
                    objUserInfoLoop.UserAuthData.AuthData <> "" AndAlso _
                    objUserInfoLoop.UserAuthData.AuthData.ToUpper = objToData(intLoopIndex2).UserAuthData.AuthData.ToUpper AndAlso _
                    objUserInfoLoop.UserAuthData.CardType = objToData(intLoopIndex2).UserAuthData.CardType Then

                    '特別チェック
                    blnReturn = True

                    'ブランク化
                    objUserInfoLoop.UserAuthData.AuthData = ""

                End If

            Next
        Next
        Return blnReturn
    End Function

    ''' <param name="objUserInfoList">対象となるUserインフォ</param>
    ''' <param name="objReferLicenceSetting">Refer機能が入っているITEM</param>
    Public Shared Sub updateForReffer(ByVal objUserInfoList As CUserInfoCollection, _
                                      ByVal objReferLicenceSetting As CReferLicenceSetting)
        Dim intReferCheckBox As Integer
        Dim intReferTypeNow As Integer
        Dim intReferType As Integer
        Dim intGroupNumber As Integer

        For Each objUserInfo As CUserInfo In objUserInfoList
            If objUserInfo.AuthUserSetting.ReferLicence Is Nothing OrElse _
                    objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList Is Nothing Then
                Continue For
            End If
            With objReferLicenceSetting
                intReferCheckBox = 0
                intReferTypeNow = 0
                intReferType = 0
                If objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel Then
                    intReferCheckBox = 2
                End If
                If objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.IsEnableReferGroup Then
                    intReferCheckBox += 1
                End If
                ' The group switch is turned off for every user processed here, whichever case
                ' applies below.
                objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.IsEnableReferGroup = False
                ' Every enabled group entry is disabled. For each one with a numeric group number
                ' that the licence list count covers, the possible level is read from
                ' ReferLicenceGroupList at the same position as the entry, and the highest such
                ' level is kept in intReferType.
                For intLoopIndex As Integer = 0 To objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList.Count - 1
                    If objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intLoopIndex).IsEnable Then
                        objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intLoopIndex).IsEnable = False
                        If IsNumeric(objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intLoopIndex).ReferGroupNo) Then
                            intGroupNumber = CInt(objUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting.ReferGroupList(intLoopIndex).ReferGroupNo)
                            If .ReferLicenceGroupList.Count >= intGroupNumber AndAlso _
                                IsNumeric(.ReferLicenceGroupList(intLoopIndex).ReferPossibleLevel) Then
                                intReferTypeNow = CInt(.ReferLicenceGroupList(intLoopIndex).ReferPossibleLevel)
                                If intReferType < intReferTypeNow Then
                                    intReferType = intReferTypeNow
                                End If
                            End If
                        End If
                    End If
                Next
                ' Group only (1): the level is switched on and set to the highest group level.
                ' Both (3): the level becomes the larger of the current numeric level and that
                ' maximum. Level only (2) or neither (0): the level is left as it was. Example:
                ' with both switches on, groups with levels 2 and 4 and a current level of '3'
                ' give '4'.
                If intReferCheckBox = 1 Then
                    objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = True
                    objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = CStr(intReferType)
                ElseIf intReferCheckBox = 3 Then
                    If IsNumeric(objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel) Then
                        intReferTypeNow = CInt(objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel)
                        If intReferType < intReferTypeNow Then
                            intReferType = intReferTypeNow
                        End If
                    End If
                    objUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = CStr(intReferType)
                End If
            End With
        Next
    End Sub

End Class
End Namespace
