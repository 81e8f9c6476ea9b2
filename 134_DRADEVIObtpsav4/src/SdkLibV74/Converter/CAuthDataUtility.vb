' Turns the edited authentication data held on a device object into the lists the device must
' receive: users and tracks to register or delete, IC-card and biometric entries, boxes to create,
' and the public-user setting. Most methods walk DeviceData or DeviceDataVLAN and keep items by
' EditFlag (Appended, Modified, Deleted). They look up the registered counterpart in DeviceDataB02
' or DeviceDataB02VLAN by AuthNo or TrackID and add copies to a new collection. An AuthNo or
' TrackID of Nothing, "" or "0" marks an item not yet numbered on the device. Many methods first
' change the source items themselves (number, password, card type, data area), so callers see
' those changes too.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting
Namespace SdkLibV74.Converter
''' <summary>
''' Holds only Shared functions and no fields, so each call works from its arguments alone. A list
''' built after another from the same device still sees the in-place changes the earlier call made
''' to the shared source items.
''' </summary>
Public Class CAuthDataUtility

    ''' <summary>
    ''' ユーザリストを取得します。
    ''' </summary>
    ''' <param name="device"></param>
    ''' <returns>
    ''' 下記条件に当てはまるユーザリストを取得します。
    ''' (1) EditFlag = Insert | Update
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Function CreateRegistUserList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice, Optional isVLAN As Boolean = False) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        ' The edited list comes from DeviceDataVLAN when isVLAN is True, else from DeviceData. The
        ' registered list used for the password check below is picked by the same flag, so both
        ' always belong to the same side.
        Dim users As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        If isVLAN Then
            users = device.DeviceDataVLAN.Authentication.UserCollection
        Else
            users = device.DeviceData.Authentication.UserCollection
        End If

        ' Only copies go into the result, but the AuthNo and Password changes below are made on
        ' the source item itself, so they stay in the device data after the call.
        Dim registUsers As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

        With users
            For idx As Integer = 0 To users.Count - 1
                Dim user As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo = users(idx)

                'Insert or Updateかチェック
                If (user.EditFlag = EEditFlag.Appended OrElse user.EditFlag = EEditFlag.Modified) Then

                    'AuthNoが未設定の場合、Insert用の項目をセットする
                    If (user.AuthUserSetting.AuthNo Is Nothing _
                        OrElse user.AuthUserSetting.AuthNo.Equals("") _
                        ) Then
                        ' An edited user with AuthNo Nothing or "" gets "0", the value the other
                        ' methods here read as a new insert. A user that already has a number
                        ' keeps it, even when Appended.
                        user.AuthUserSetting.AuthNo = "0"
                    End If

                    Dim deviceUser As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
                    '認証用共通パラメータ要素：パスワード - Check that the user's password has no change
                    If (isVLAN = True) Then
                        ' Finds the user already registered on the device under the same AuthNo;
                        ' for a new user this looks up "0".
                        deviceUser = device.DeviceDataB02VLAN.Authentication.UserCollection.ItemByAuthNo(user.AuthUserSetting.AuthNo)
                    Else
                        deviceUser = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(user.AuthUserSetting.AuthNo)
                    End If
                    If Not deviceUser Is Nothing Then
                        ' An unchanged password is cleared so it is not sent again. Edited "abc"
                        ' against registered "abc" leaves Password Nothing on both the source item
                        ' and its copy, while edited "xyz" is kept. A Nothing password is left
                        ' alone.
                        If user.AuthUserSetting.Password IsNot Nothing AndAlso user.AuthUserSetting.Password.Equals(deviceUser.AuthUserSetting.Password) Then
                            user.AuthUserSetting.Password = Nothing
                        End If
                    End If

                    ' The copy is taken after both changes, so the result carries the normalized
                    ' AuthNo and the cleared password.
                    registUsers.Add(user.Copy())
                End If
            Next
        End With

        ' Holds one copy per Appended or Modified user, in source order; empty when there are
        ' none.
        Return registUsers
    End Function

    ''' <summary>
    ''' Like CreateRegistUserList, but it never clears passwords and forces AuthNo "0" on every
    ''' Appended user. It also drops a Modified user whose data matches the registered user once
    ''' card, biometric and UserAuthData are blanked on both sides.
    ''' </summary>
    Public Shared Function CreateRegistUserListOmitIcCard(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice, Optional isVLAN As Boolean = False) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        Dim users As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        If isVLAN Then
            users = device.DeviceDataVLAN.Authentication.UserCollection
        Else
            users = device.DeviceData.Authentication.UserCollection
        End If

        Dim registUsers As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

        With users
            For idx As Integer = 0 To users.Count - 1
                ' Reset for each user. Only the comparison branch below can turn it off, so
                ' Appended users and users with no registered counterpart are always included.
                Dim isAdd As Boolean = True
                Dim user As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo = users(idx)

                'Insert or Updateかチェック
                If (user.EditFlag = EEditFlag.Appended OrElse user.EditFlag = EEditFlag.Modified) Then

                    'AuthNoが未設定の場合、Insert用の項目をセットする
                    If (user.AuthUserSetting.AuthNo Is Nothing OrElse user.AuthUserSetting.AuthNo.Equals("") OrElse user.AuthUserSetting.AuthNo = "0" OrElse user.EditFlag = EEditFlag.Appended) Then
                        ' Any Appended user is treated as an insert even if it already carries a
                        ' number: AuthNo "12" on an Appended user becomes "0". Modified users with
                        ' Nothing, "" or "0" get "0" as well.
                        user.AuthUserSetting.AuthNo = "0"
                    Else
                        'ICカードデータ削除＋ユーザー情報(UserAuthData)を削除した際に修正(2014/02/26 Start)
                        'ユーザー情報(UserAuthData)変更がなければ、上書きをしない様に(NO-AUTHデータを外してデータ比較をして、結果で判定)
                        Dim tgtUser As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo = user.Copy
                        Dim regUser As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo

                        If (isVLAN = True) Then
                            regUser = device.DeviceDataB02VLAN.Authentication.UserCollection.ItemByAuthNo(user.AuthUserSetting.AuthNo)
                        Else
                            regUser = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(user.AuthUserSetting.AuthNo)
                        End If
                        ' With no registered user under this AuthNo there is nothing to compare,
                        ' so isAdd stays True and the user is sent.
                        If Not regUser Is Nothing Then
                        regUser = regUser.Copy

                        'ICカードデータを初期化
                        tgtUser.AuthUserSetting.CardAuthData = ""
                        ' Card data is cleared on both sides, so a change only in the card data
                        ' does not count as a difference.
                        regUser.AuthUserSetting.CardAuthData = ""

                        tgtUser.AuthUserSetting.BiometricAuthData = ""
                        ' Biometric data is taken out of the comparison in the same way.
                        regUser.AuthUserSetting.BiometricAuthData = ""

                        tgtUser.UserAuthData = CType(Nothing, DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserAuthData)
                        regUser.UserAuthData = CType(Nothing, DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserAuthData)

                        ' Both sides get a freshly constructed CUserAuthData in place of their
                        ' own, so what each held before plays no part in the Equals check.
                        tgtUser.UserAuthData = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserAuthData
                        regUser.UserAuthData = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserAuthData

                        ' Equal after blanking means only card, biometric or UserAuthData
                        ' differed, for example a user whose only edit was new card data. Such a
                        ' user is left out of this list.
                        If regUser.Equals(tgtUser) Then
                            isAdd = False
                        End If
                        End If

                        'ICカードデータ削除＋ユーザー情報(UserAuthData)を削除した際に修正(2014/02/26 End)

                    End If

                    If isAdd Then
                        ' The copy carries AuthNo "0" for inserts, and the edited card data is
                        ' left untouched.
                        registUsers.Add(user.Copy())
                    End If

                End If
            Next
        End With

        Return registUsers
    End Function

    ''' <summary>
    ''' ICカード登録ユーザーリストを取得する
    ''' </summary>
    ''' <param name="sourceUserList">
    ''' sourceUserList:比較用（機器登録済み）ユーザーリスト         
    ''' </param>
    ''' <param name="userList">
    ''' userList:ユーザーリスト（処理対象をセットする。)
    ''' 下記条件を満たすデータが処理対象
    ''' (1) EditFlag = Insert OR
    '''     EditFlag = Update AND AuthNo で比較ユーザーは取得でき、カードデータが前データと異なる
    ''' </param>
    ''' <returns>ICカード登録対象ユーザーリスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateIcCardRegiserUserList(ByVal sourceUserList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                                       ByVal userList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection _
                                                       ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

        Dim retUserList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        retUserList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

        ' Only users with non-empty UserAuthData.AuthData are considered. Deleted users and users
        ' with any other flag are never added, since only the Appended and Modified branches add.
        For Each user As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo In userList
            If (Not (user.UserAuthData.AuthData Is Nothing) _
                AndAlso (Not user.UserAuthData.AuthData.Equals(""))) Then

                'ICカードのタイプは"Multiple"の場合に一旦"ExtraCardType_143"を設定してから、ICカード関連登録し直し(2014/02/17)
                If (Not (user.UserAuthData Is Nothing) _
                    AndAlso user.UserAuthData.CardType = "Multiple") Then
                    ' The card type "Multiple" is rewritten to "ExtraCardType_143" on the source
                    ' user itself, before any copy is taken, so both the result and userList carry
                    ' the new type.
                    user.UserAuthData.CardType = "ExtraCardType_143"
                End If
                ' A new user with card data is always registered, without consulting
                ' sourceUserList.
                If (user.EditFlag = EEditFlag.Appended) Then
                    '新規ユーザーはICカードパラメータが設定済みであれば、登録対象とする。
                    retUserList.Add(user.Copy())
                ElseIf (user.EditFlag = EEditFlag.Modified) Then
                    Dim souceUser As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
                    ' The string AuthNo goes through Convert.ToInt32, which gives 0 for Nothing
                    ' and throws FormatException for "" or non-numeric text. The number is then
                    ' matched in the registered list.
                    souceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(user.AuthUserSetting.AuthNo))

                    'カードデータが前データと異なる場合は登録対象とする。
                    If (Not user.UserAuthData.AuthData.Equals(souceUser.UserAuthData.AuthData)) Then
                        If (Not (user.UserAuthData Is Nothing) _
                            AndAlso user.UserAuthData.CardType = "Multiple") Then
                            user.UserAuthData.CardType = "ExtraCardType_143"
                        End If
                        ' Added only when the card data differs: edited "A1" against registered
                        ' "B2" is added, while equal values are skipped.
                        retUserList.Add(user.Copy())
                    End If
                End If
            End If
        Next

        ' Holds copies, in userList order.
        Return retUserList
    End Function

    ''' <summary>
    ''' ICカード解除ユーザーリストを取得する
    ''' </summary>
    ''' <param name="sourceUserList">
    ''' sourceUserList:比較用（機器登録済み）ユーザーリスト         
    ''' </param>
    ''' <param name="userList">
    ''' userList:ユーザーリスト（処理対象をセットする。)
    ''' 下記条件を満たすデータが処理対象
    ''' (1) EditFlag = UpdateS
    ''' (2) カードデータ設定が無いユーザー
    ''' (3) 同一AuthNoでカードデータ設定済みの機器登録データ存在
    ''' </param>
    ''' <returns>ICカード解除対象ユーザーリスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateIcCardDeleteUserList(ByVal sourceUserList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                                      ByVal userList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection _
                                                      ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

        Dim retUserList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        retUserList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

        For Each user As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo In userList

            ' Appended and Deleted users are skipped; every other EditFlag value, Modified
            ' included, goes on to the checks below.
            If user.EditFlag <> EEditFlag.Appended AndAlso user.EditFlag <> EEditFlag.Deleted Then
                ' A user with no card data now is a removal candidate only if the registered user
                ' had some. Edited AuthData "" against registered "A1" is added; registered "" or
                ' no registered user at all gives nothing.
                If (user.UserAuthData.AuthData Is Nothing _
                    OrElse user.UserAuthData.AuthData.Equals("")) Then

                    Dim souceUser As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
                    ' Same numeric lookup as in the register list; a Nothing AuthNo is converted
                    ' to 0.
                    souceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(user.AuthUserSetting.AuthNo))

                    'カードデータがデータが前データにカードデータが設定されている場合は登録対象とする。
                    If Not souceUser Is Nothing _
                        AndAlso Not souceUser.UserAuthData Is Nothing _
                        AndAlso Not String.IsNullOrEmpty(souceUser.UserAuthData.AuthData) Then

                        'ICカードのタイプは"Multiple"の場合に一旦"ExtraCardType_143"を設定してから、ICカード関連登録し直し(2014/02/17)
                        If (Not (user.UserAuthData Is Nothing) _
                            AndAlso user.UserAuthData.CardType = "Multiple") Then
                            ' The card type is rewritten the same way as in
                            ' CreateIcCardRegiserUserList.
                            user.UserAuthData.CardType = "ExtraCardType_143"
                        End If

                        ' The user object itself is added, not a copy, so later changes made to
                        ' returned items also change the items in userList.
                        retUserList.Add(user)
                    End If
                End If
            End If

        Next

        Return retUserList
    End Function

    ''' <summary>
    ''' Builds the biometric register list with up to two entries per user, one per data slot.
    ''' AuthData goes out tagged "FirstArea" and AuthData2 tagged "SecondArea", and each slot is
    ''' checked against the registered user on its own.
    ''' </summary>
    Public Shared Function CreateBiometricRegiserUserList_Au102(ByVal sourceUserList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                                       ByVal userList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection _
                                                       ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

        Dim retUserList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        retUserList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

        For Each user As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo In userList
            ' First slot: the same Appended/Modified rules as the IC-card register list, applied
            ' to AuthData.
            If (Not (user.UserAuthData.AuthData Is Nothing) _
                AndAlso (Not user.UserAuthData.AuthData.Equals(""))) Then

                If (user.EditFlag = EEditFlag.Appended) Then
                    '新規ユーザーは生体認証パラメータが設定済みであれば、登録対象とする。
                    user.UserAuthData.AuthDataArea = "FirstArea"
                    ' The area is set on the source user and copied at once, so each entry keeps
                    ' its own area while the source ends with the last value set. An Appended user
                    ' with both slots filled gives two copies, "FirstArea" then "SecondArea", and
                    ' the user itself ends with "SecondArea".
                    retUserList.Add(user.Copy())
                ElseIf (user.EditFlag = EEditFlag.Modified) Then
                    Dim souceUser As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
                    ' Registered counterpart found by the numeric AuthNo, as in the IC-card lists.
                    souceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(user.AuthUserSetting.AuthNo))

                    '生体データが前データと異なる場合は登録対象とする。
                    If (Not user.UserAuthData.AuthData.Equals(souceUser.UserAuthData.AuthData)) Then
                        ' Only a changed first slot is sent: edited "F1" against registered "F0"
                        ' gives an entry, while equal data gives none.
                        user.UserAuthData.AuthDataArea = "FirstArea"
                        retUserList.Add(user.Copy())
                    End If
                End If
            End If

            ' The second slot is tested independently of the first, so a Modified user whose only
            ' change is AuthData2 yields just the "SecondArea" entry.
            If (Not (user.UserAuthData.AuthData2 Is Nothing) _
                AndAlso (Not user.UserAuthData.AuthData2.Equals(""))) Then

                If (user.EditFlag = EEditFlag.Appended) Then
                    '新規ユーザーは生体認証パラメータが設定済みであれば、登録対象とする。
                    user.UserAuthData.AuthDataArea = "SecondArea"
                    retUserList.Add(user.Copy())
                ElseIf (user.EditFlag = EEditFlag.Modified) Then
                    Dim souceUser As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
                    ' Looked up again for the second slot; the same AuthNo finds the same
                    ' registered user as above.
                    souceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(user.AuthUserSetting.AuthNo))

                    '生体データが前データと異なる場合は登録対象とする。
                    If (Not user.UserAuthData.AuthData2.Equals(souceUser.UserAuthData.AuthData2)) Then
                        user.UserAuthData.AuthDataArea = "SecondArea"
                        retUserList.Add(user.Copy())
                    End If
                End If
            End If

        Next

        ' Entries appear per user, first slot before second, in userList order.
        Return retUserList
    End Function

    ''' <summary>
    ''' Mirrors the biometric register list for removals. A slot that is empty in the edited user
    ''' but filled in the registered user yields an entry tagged with that slot's area.
    ''' </summary>
    Public Shared Function CreateBiometricDeleteUserList_Au102(ByVal sourceUserList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                                      ByVal userList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection _
                                                      ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

        Dim retUserList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        retUserList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

        For Each user As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo In userList
            ' Appended and Deleted users are skipped for the first slot; users with other flags go
            ' on.
            If user.EditFlag <> EEditFlag.Appended AndAlso user.EditFlag <> EEditFlag.Deleted Then
                ' Edited AuthData "" against registered "F1" gives a "FirstArea" entry; if both
                ' are empty, or no registered user exists, there is none.
                If (user.UserAuthData.AuthData Is Nothing _
                OrElse user.UserAuthData.AuthData.Equals("")) Then

                    Dim souceUser As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
                    souceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(user.AuthUserSetting.AuthNo))

                    '生体データがデータが前データに生体データが設定されている場合は登録対象とする。
                    If Not souceUser Is Nothing _
                        AndAlso Not souceUser.UserAuthData Is Nothing _
                        AndAlso Not String.IsNullOrEmpty(souceUser.UserAuthData.AuthData) Then
                        user.UserAuthData.AuthDataArea = "FirstArea"
                        ' Copied right after tagging, so this entry keeps "FirstArea" even when
                        ' the second slot tags the same user afterwards.
                        retUserList.Add(user.Copy())
                    End If
                End If
            End If

            ' The second slot repeats the same flag test, so one user can give two entries,
            ' "FirstArea" and then "SecondArea".
            If user.EditFlag <> EEditFlag.Appended AndAlso user.EditFlag <> EEditFlag.Deleted Then
                If (user.UserAuthData.AuthData2 Is Nothing _
                OrElse user.UserAuthData.AuthData2.Equals("")) Then

                    Dim souceUser As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
                    souceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(user.AuthUserSetting.AuthNo))

                    '生体データがデータが前データに生体データが設定されている場合は登録対象とする。
                    If Not souceUser Is Nothing _
                        AndAlso Not souceUser.UserAuthData Is Nothing _
                        AndAlso Not String.IsNullOrEmpty(souceUser.UserAuthData.AuthData2) Then
                        user.UserAuthData.AuthDataArea = "SecondArea"
                        ' Copy tagged "SecondArea"; the source user keeps this value after the
                        ' call.
                        retUserList.Add(user.Copy())
                    End If
                End If
            End If
        Next

        Return retUserList
    End Function


    ''' <summary>
    ''' 新規登録ユーザーリストの作成
    ''' </summary>
    ''' <param name="device"></param>
    ''' <param name="isVLAN">VLAN切り替えかどうかのフラグ</param>
    ''' <returns></returns>
    ''' <remarks>カードパラメータをセットさせないための処理</remarks>
    Public Shared Function CreateAppendUserList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice, Optional isVLAN As Boolean = False) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        ' Uses the VLAN collection when isVLAN is True. Unlike CreateRegistUserList, no registered
        ' list is consulted and passwords are left unchanged.
        Dim users As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        If isVLAN Then
            users = device.DeviceDataVLAN.Authentication.UserCollection
        Else
            users = device.DeviceData.Authentication.UserCollection
        End If

        Dim registUsers As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

        With users
            For idx As Integer = 0 To users.Count - 1
                Dim user As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo = users(idx)

                'Insertかチェック
                If (user.EditFlag = EEditFlag.Appended) Then

                    'AuthNoが未設定の場合、Insert用の項目をセットする
                    If (user.AuthUserSetting.AuthNo Is Nothing _
                        OrElse user.AuthUserSetting.AuthNo.Equals("") _
                        ) Then
                        ' Only a missing AuthNo is replaced by "0"; an Appended user that already
                        ' has a number keeps it.
                        user.AuthUserSetting.AuthNo = "0"
                    End If

                    ' Modified and Deleted users never appear here, so the result holds only
                    ' Appended users.
                    registUsers.Add(user.Copy())
                End If
            Next
        End With

        Return registUsers
    End Function

    ''' <summary>
    ''' No EditFlag test and no registered list: every user with data in a slot gets an entry. It is
    ''' tagged "FirstArea" for AuthData and "SecondArea" for AuthData2, so a user with both slots
    ''' filled gives two copies.
    ''' </summary>
    Public Shared Function CreateBiometricRegiserUserList_Au102_Restore(ByVal userList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection _
                                                                        ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

        Dim retUserList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        retUserList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

        For Each user As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo In userList
            ' Written with "".Equals, so the test is false for "" and true for any other
            ' non-Nothing text.
            If (Not user.UserAuthData.AuthData Is Nothing AndAlso Not "".Equals(user.UserAuthData.AuthData)) Then
                user.UserAuthData.AuthDataArea = "FirstArea"
                retUserList.Add(user.Copy())
            End If
            If (Not user.UserAuthData.AuthData2 Is Nothing AndAlso Not "".Equals(user.UserAuthData.AuthData2)) Then
                user.UserAuthData.AuthDataArea = "SecondArea"
                retUserList.Add(user.Copy())
            End If
        Next

        Return retUserList
    End Function

    ''' <summary>
    ''' 機器登録用ユーザーリストの作成
    ''' </summary>
    ''' <param name="device"></param>
    ''' <returns></returns>
    ''' <remarks>カードパラメータをセットさせないための処理</remarks>
    Public Shared Function CreateRegistUserListOmitIcCardForPackage(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        Dim users As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        Dim registUsers As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        Dim user As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
        Dim isAdd As Boolean
        ' Receives each parsed AuthNo from Integer.TryParse; its value only matters right after a
        ' successful parse.
        Dim existUserNo As Integer = 0 ' 予約されている可能性があるユーザー情報のNO
        ' Free user numbers in ascending order. The list is filled with 1..MaxEntry, shrunk by the
        ' numbers Modified users hold, then handed out from the front to new users.
        Dim userNoList As New System.Collections.Generic.List(Of Integer) ' 使用可能なユーザー情報No

        ' Always the non-VLAN data; CreateRegistUserListOmitIcCardForPackageVLAN does the same on
        ' the VLAN side.
        users = device.DeviceData.Authentication.UserCollection

        With users
            ' セットする予定のユーザー情報の中で、既存のユーザー情報として画面上に載っている可能性があるユーザーNoを
            ' #14900(機器へのHDD復元後にLDAP認証用パスワードパラメータが初期化される)の対策として初期化する
            Dim maxEntryNum As Integer
            ' No offset here, so numbers start at 1; the VLAN variant can start them at 501.
            Dim baseNum As Integer = 0
            ' If MaxEntry does not parse, the free list stays empty and new users keep the AuthNo
            ' they already have.
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, maxEntryNum) Then
                For i As Integer = 1 To maxEntryNum
                    userNoList.Add(i + baseNum)
                Next
            End If

            ' First pass over every user, whatever its flag. It normalizes missing numbers to "0"
            ' and reserves the numbers of Modified users, so the second pass cannot hand a number
            ' held by an edited user to a new one.
            For idx As Integer = 0 To users.Count - 1
                user = users(idx)

                'AuthNoが未設定の場合は新規登録ユーザー
                If (user.AuthUserSetting.AuthNo Is Nothing OrElse user.AuthUserSetting.AuthNo.Equals("") OrElse user.AuthUserSetting.AuthNo = "0") Then
                    user.AuthUserSetting.AuthNo = "0"
                Else
                    Select Case user.EditFlag
                        ' Only Modified users reserve their number; numbers held by users with
                        ' other flags stay in the free list.
                        Case EEditFlag.Modified
                            ' セットする予定のユーザー情報については、既存のユーザー情報で上がっている可能性「も」排除する
                            If (Integer.TryParse(user.AuthUserSetting.AuthNo, existUserNo)) Then
                                ' List.Remove drops the first match and does nothing when the
                                ' number is absent, such as one beyond MaxEntry. MaxEntry "5" with
                                ' Modified users "2" and "4" leaves [1, 3, 5].
                                userNoList.Remove(existUserNo)
                            End If
                    End Select
                End If
            Next

            ' The second pass builds the result. It must run after the first so the free list is
            ' final before any number is handed out.
            For idx As Integer = 0 To users.Count - 1
                isAdd = True
                user = users(idx)

                'Insert or Updateかチェック
                If (user.EditFlag = EEditFlag.Appended OrElse user.EditFlag = EEditFlag.Modified) Then
                    'AuthNoが未設定の場合、Insert用の項目をセットする

                    If (user.AuthUserSetting.AuthNo Is Nothing OrElse _
                        user.AuthUserSetting.AuthNo.Equals("") OrElse _
                        user.AuthUserSetting.AuthNo = "0" OrElse _
                        user.EditFlag = EEditFlag.Appended) Then

                        ' セットする予定のユーザー情報には空いている番号が入ってくる
                        If (userNoList.Count > 0) Then
                            ' Takes the lowest free number: with [1, 3, 5] the first new user gets
                            ' "1" and the next "3". If the list is empty, the user keeps "0" or
                            ' the number it came with.
                            user.AuthUserSetting.AuthNo = userNoList(0).ToString()
                            userNoList.RemoveAt(0)
                        End If
                    Else
                        'ICカードデータ削除＋ユーザー情報(UserAuthData)を削除した際に修正(2014/02/26 Start)
                        'ユーザー情報(UserAuthData)変更がなければ、上書きをしない様に(NO-AUTHデータを外してデータ比較をして、結果で判定)

                        Dim tgtUser As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
                        tgtUser = user.Copy
                        Dim regUser As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
                        ' The registered user is taken from the non-VLAN DeviceDataB02.
                        regUser = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(user.AuthUserSetting.AuthNo)
                        If Not regUser Is Nothing Then
                        regUser = regUser.Copy
                        ' NO-AuthがセットされているInsertはClearしない(逆に初期設定になりかねない)
                        'ICカードデータを初期化
                        tgtUser.AuthUserSetting.CardAuthData = ""
                        regUser.AuthUserSetting.CardAuthData = ""

                        tgtUser.AuthUserSetting.BiometricAuthData = ""
                        regUser.AuthUserSetting.BiometricAuthData = ""

                        tgtUser.UserAuthData = CType(Nothing, DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserAuthData)
                        regUser.UserAuthData = CType(Nothing, DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserAuthData)

                        tgtUser.UserAuthData = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserAuthData
                        regUser.UserAuthData = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserAuthData

                        ' Same rule as CreateRegistUserListOmitIcCard: a Modified user that
                        ' differs only in card, biometric or UserAuthData is not sent. Passwords
                        ' are not compared in this method.
                        If regUser.Equals(tgtUser) Then
                            isAdd = False
                        End If
                        End If

                        'ICカードデータ削除＋ユーザー情報(UserAuthData)を削除した際に修正(2014/02/26 End)

                    End If

                    If isAdd Then
                        ' For inserts the copy carries the newly assigned number.
                        registUsers.Add(user.Copy())
                    End If

                End If
            Next
        End With

        Return registUsers
    End Function

    ''' <summary>
    ''' Same selection and password clearing as CreateRegistUserList, but AuthNo is never
    ''' normalized, so a missing number is looked up and sent as it is. Each branch pairs its own
    ''' edited and registered collections.
    ''' </summary>
    Public Shared Function CreateRegistUserListForPackage(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice, Optional isVLAN As Boolean = False) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        Dim users As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        Dim registUsers As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        Dim user As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
        Dim existUser As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo

        If isVLAN Then
            users = device.DeviceDataVLAN.Authentication.UserCollection

            With users
                For idx As Integer = 0 To users.Count - 1
                    user = users(idx)

                    'Insert or Updateかチェック
                    If (user.EditFlag = EEditFlag.Appended OrElse user.EditFlag = EEditFlag.Modified) Then


                        '認証用共通パラメータ要素：パスワード - Check that the user's password has no change
                        existUser = device.DeviceDataB02VLAN.Authentication.UserCollection.ItemByAuthNo(user.AuthUserSetting.AuthNo)
                        ' No registered user under this AuthNo means there is no password to
                        ' compare, and the user is sent with its password.
                        If Not existUser Is Nothing Then
                            If Not user.AuthUserSetting.Password Is Nothing Then
                                ' Equal passwords are dropped: "abc" against registered "abc"
                                ' leaves Nothing on the source user and on its copy.
                                If user.AuthUserSetting.Password.Equals(existUser.AuthUserSetting.Password) Then
                                    user.AuthUserSetting.Password = Nothing
                                End If
                            End If

                        End If

                        registUsers.Add(user.Copy())
                    End If
                Next
            End With
        Else
            ' Non-VLAN branch, with identical steps against DeviceData and DeviceDataB02.
            users = device.DeviceData.Authentication.UserCollection

            With users
                For idx As Integer = 0 To users.Count - 1
                    user = users(idx)

                    'Insert or Updateかチェック
                    If (user.EditFlag = EEditFlag.Appended OrElse user.EditFlag = EEditFlag.Modified) Then


                        '認証用共通パラメータ要素：パスワード - Check that the user's password has no change
                        existUser = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(user.AuthUserSetting.AuthNo)
                        If Not existUser Is Nothing Then
                            If Not user.AuthUserSetting.Password Is Nothing Then
                                If user.AuthUserSetting.Password.Equals(existUser.AuthUserSetting.Password) Then
                                    user.AuthUserSetting.Password = Nothing
                                End If
                            End If

                        End If

                        registUsers.Add(user.Copy())
                    End If
                Next
            End With
        End If


        Return registUsers
    End Function


    ''' <summary>
    ''' VLAN counterpart of CreateRegistUserListOmitIcCardForPackage. Edited users and capacity come
    ''' from DeviceDataVLAN and registered users from DeviceDataB02VLAN, while the numbering offset
    ''' is decided from the non-VLAN track mode.
    ''' </summary>
    Public Shared Function CreateRegistUserListOmitIcCardForPackageVLAN(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        Dim users As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        Dim registUsers As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        Dim user As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
        Dim isAdd As Boolean
        Dim existUserNo As Integer = 0 ' 予約されている可能性があるユーザー情報のNO
        Dim userNoList As New System.Collections.Generic.List(Of Integer) ' 使用可能なユーザー情報No

        users = device.DeviceDataVLAN.Authentication.UserCollection

        With users
            ' セットする予定のユーザー情報の中で、既存のユーザー情報として画面上に載っている可能性があるユーザーNoを
            ' #14900(機器へのHDD復元後にLDAP認証用パスワードパラメータが初期化される)の対策として初期化する
            Dim maxEntryNum As Integer
            Dim baseNum As Integer = 0
            ' The TrackType of the non-VLAN DeviceData decides the offset: for "AccountPassword",
            ' "Password" or "UserSelect", numbers start after 500. All three Equals calls run,
            ' since Or does not short-circuit.
            If (device.DeviceData.Authentication.AuthSetting.TrackMode.TrackType.Equals("AccountPassword") _
                Or device.DeviceData.Authentication.AuthSetting.TrackMode.TrackType.Equals("Password") _
                Or device.DeviceData.Authentication.AuthSetting.TrackMode.TrackType.Equals("UserSelect")) Then
                baseNum = 500
            End If
            ' MaxEntry "3" with offset 500 gives free numbers [501, 502, 503], and with offset 0
            ' it gives [1, 2, 3]. A Modified user "502" then leaves [501, 503], while a Modified
            ' "2" removes nothing when the offset applies.
            If Integer.TryParse(device.DeviceDataVLAN.Authentication.AuthCapability.MaxEntry, maxEntryNum) Then
                For i As Integer = 1 To maxEntryNum
                    userNoList.Add(i + baseNum)
                Next
            End If

            For idx As Integer = 0 To users.Count - 1
                user = users(idx)

                'AuthNoが未設定の場合は新規登録ユーザー
                If (user.AuthUserSetting.AuthNo Is Nothing OrElse user.AuthUserSetting.AuthNo.Equals("") OrElse user.AuthUserSetting.AuthNo = "0") Then
                    user.AuthUserSetting.AuthNo = "0"
                Else
                    Select Case user.EditFlag
                        Case EEditFlag.Modified
                            ' セットする予定のユーザー情報については、既存のユーザー情報で上がっている可能性「も」排除する
                            If (Integer.TryParse(user.AuthUserSetting.AuthNo, existUserNo)) Then
                                userNoList.Remove(existUserNo)
                            End If
                    End Select
                End If
            Next

            For idx As Integer = 0 To users.Count - 1
                isAdd = True
                user = users(idx)

                'Insert or Updateかチェック
                If (user.EditFlag = EEditFlag.Appended OrElse user.EditFlag = EEditFlag.Modified) Then
                    'AuthNoが未設定の場合、Insert用の項目をセットする

                    If (user.AuthUserSetting.AuthNo Is Nothing OrElse _
                        user.AuthUserSetting.AuthNo.Equals("") OrElse _
                        user.AuthUserSetting.AuthNo = "0" OrElse _
                        user.EditFlag = EEditFlag.Appended) Then

                        ' セットする予定のユーザー情報には空いている番号が入ってくる
                        If (userNoList.Count > 0) Then
                            ' New users get the lowest free number including the offset, such as
                            ' "501" then "503".
                            user.AuthUserSetting.AuthNo = userNoList(0).ToString()
                            userNoList.RemoveAt(0)
                        End If
                    Else
                        'ICカードデータ削除＋ユーザー情報(UserAuthData)を削除した際に修正(2014/02/26 Start)
                        'ユーザー情報(UserAuthData)変更がなければ、上書きをしない様に(NO-AUTHデータを外してデータ比較をして、結果で判定)

                        Dim tgtUser As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
                        tgtUser = user.Copy
                        Dim regUser As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
                        ' Registered VLAN user with the same AuthNo; the blanked comparison below
                        ' works as in the non-VLAN method.
                        regUser = device.DeviceDataB02VLAN.Authentication.UserCollection.ItemByAuthNo(user.AuthUserSetting.AuthNo)
                        If Not regUser Is Nothing Then
                        regUser = regUser.Copy
                        ' NO-AuthがセットされているInsertはClearしない(逆に初期設定になりかねない)
                        'ICカードデータを初期化
                        tgtUser.AuthUserSetting.CardAuthData = ""
                        regUser.AuthUserSetting.CardAuthData = ""

                        tgtUser.AuthUserSetting.BiometricAuthData = ""
                        regUser.AuthUserSetting.BiometricAuthData = ""

                        tgtUser.UserAuthData = CType(Nothing, DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserAuthData)
                        regUser.UserAuthData = CType(Nothing, DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserAuthData)

                        tgtUser.UserAuthData = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserAuthData
                        regUser.UserAuthData = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserAuthData

                        If regUser.Equals(tgtUser) Then
                            isAdd = False
                        End If
                        End If

                        'ICカードデータ削除＋ユーザー情報(UserAuthData)を削除した際に修正(2014/02/26 End)

                    End If

                    If isAdd Then
                        registUsers.Add(user.Copy())
                    End If

                End If
            Next
        End With

        Return registUsers
    End Function
    ''' <summary>
    ''' ユーザーリストを取得します。
    ''' </summary>
    ''' <param name="device"></param>
    ''' <returns>
    ''' 下記条件に当てはまるユーザーリストを取得します。
    ''' (1) EditFlag = Insert | Update
    ''' CreateRegistUserList互換
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Function CreateRegistUserListVLAN(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        ' Always reads the VLAN collections and gives the same result as CreateRegistUserList
        ' called with isVLAN True.
        Dim users As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        users = device.DeviceDataVLAN.Authentication.UserCollection

        Dim registUsers As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

        With users
            For idx As Integer = 0 To users.Count - 1
                Dim user As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo = users(idx)

                'Insert or Updateかチェック
                If (user.EditFlag = EEditFlag.Appended OrElse user.EditFlag = EEditFlag.Modified) Then

                    'AuthNoが未設定の場合、Insert用の項目をセットする
                    If (user.AuthUserSetting.AuthNo Is Nothing _
                        OrElse user.AuthUserSetting.AuthNo.Equals("") _
                        ) Then
                        user.AuthUserSetting.AuthNo = "0"
                    End If

                    Dim deviceUser As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
                    '認証用共通パラメータ要素：パスワード - Check that the user's password has no change
                    deviceUser = device.DeviceDataB02VLAN.Authentication.UserCollection.ItemByAuthNo(user.AuthUserSetting.AuthNo)
                    If Not deviceUser Is Nothing Then
                        ' An unchanged password is cleared before copying, as in the non-VLAN
                        ' method.
                        If user.AuthUserSetting.Password IsNot Nothing AndAlso user.AuthUserSetting.Password.Equals(deviceUser.AuthUserSetting.Password) Then
                            user.AuthUserSetting.Password = Nothing
                        End If
                    End If

                    registUsers.Add(user.Copy())
                End If
            Next
        End With

        Return registUsers
    End Function


    ''' <summary>
    ''' 登録されている情報のみが入っているリストを作成します
    ''' </summary>
    ''' <param name="_UserInfoCollection">コピー元扱コレクション</param>
    ''' <returns>登録されているデータの入ったコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function GetRegisteredData(ByVal _UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        ' The same collection, not a copy; it is only read.
        Dim _UserInfoCollectionTmp As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection = _UserInfoCollection
        Dim _UserInfoCollectionResult As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

        With (_UserInfoCollectionTmp)
            Dim user As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
            Dim authNo As String
            For idx As Integer = 0 To _UserInfoCollectionTmp.Count - 1

                user = _UserInfoCollectionTmp(idx)
                authNo = user.AuthUserSetting.AuthNo

                'AuthNoがNothing, (long)0, or(string)0でなければ読み込まれているデータ
                If Not (authNo Is Nothing _
                        OrElse authNo.Equals("") _
                        OrElse authNo.Equals("0") _
                        ) Then
                    ' Keeps users whose AuthNo is neither Nothing, "" nor "0", and leaves the
                    ' input unchanged. AuthNo "3" is kept, while "0" is dropped.
                    _UserInfoCollectionResult.Add(user.Copy())
                End If
            Next

        End With

        Return _UserInfoCollectionResult
    End Function

    ''' <summary>
    ''' 登録されている情報のみが入っているリストを作成します
    ''' </summary>
    ''' <param name="_TrackInfoCollection">コピー元扱コレクション</param>
    ''' <returns>登録されているデータの入ったコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function GetRegisteredData(ByVal _TrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection
        ' The same collection, not a copy; it is only read.
        Dim _TrackInfoCollectionTmp As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection = _TrackInfoCollection
        Dim _TrackInfoCollectionResult As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection

        With (_TrackInfoCollectionTmp)
            Dim track As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo
            Dim trackID As String
            For idx As Integer = 0 To _TrackInfoCollectionTmp.Count - 1

                track = _TrackInfoCollectionTmp(idx)
                trackID = track.TrackSetting.TrackID
                'TrackIDがNothingでなければ読み込まれているデータ
                If Not (trackID Is Nothing _
                        OrElse trackID.Equals("") _
                        OrElse trackID.Equals("0") _
                        ) Then
                    ' The same filter applied to TrackID: "4" is kept, while Nothing, "" and "0"
                    ' are dropped.
                    _TrackInfoCollectionResult.Add(track.Copy())
                End If
            Next

        End With

        Return _TrackInfoCollectionResult
    End Function

    ''' <summary>
    ''' 公開ユーザーの設定を取得
    ''' </summary>
    ''' <param name="_AuthSetting">コピー元のオブジェクト</param>
    ''' <returns>公開ユーザー設定オブジェクト</returns>
    ''' <remarks>公開ユーザーの設定オブジェクトを作成して返却</remarks>
    Public Shared Function GetPublicUserSetting(ByVal _AuthSetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
        ' Wraps a copy of PublicUserSetting in a new CUserInfo, so the result's AuthUserSetting is
        ' a Copy() result rather than the object held by _AuthSetting. Every other member keeps
        ' what the constructor gives it.
        Dim resultPublic As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo()
        resultPublic.AuthUserSetting = _AuthSetting.PublicUserSetting.Copy()
        Return resultPublic
    End Function

    ''' <summary>
    ''' 登録する公開ユーザー設定を取得します
    ''' </summary>
    ''' <param name="device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateRegistPublicUserSetting(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice, Optional isVLAN As Boolean = False) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
        Dim resultPublic As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo()

        If isVLAN Then
            ' Same wrapping as GetPublicUserSetting, taking the public-user setting from
            ' DeviceDataVLAN when isVLAN is True and from DeviceData otherwise.
            resultPublic.AuthUserSetting = device.DeviceDataVLAN.Authentication.AuthSetting.PublicUserSetting.Copy()
        Else
            resultPublic.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy()

        End If

        Return resultPublic

    End Function
    ''' <summary>
    ''' パスワード・アカウントトラック情報を取得します。
    ''' </summary>
    ''' <param name="device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateRegistTrackList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection
        Dim tracks As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection
        ' Tracks always come from the non-VLAN data. The flow mirrors CreateRegistUserList, with
        ' TrackID and TrackPassword in place of AuthNo and Password.
        tracks = device.DeviceData.Authentication.TrackCollection

        Dim registTracks As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection

        With tracks
            For idx As Integer = 0 To tracks.Count - 1
                Dim track As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo = tracks(idx)

                'Edit or Updateかチェック
                If (track.EditFlag = EEditFlag.Modified Or track.EditFlag = EEditFlag.Appended) Then

                    'TrackIDが未設定の場合、Insert用の項目をセットする
                    If (track.TrackSetting.TrackID Is Nothing _
                        OrElse track.TrackSetting.TrackID.Equals("") _
                        ) Then
                        ' A missing TrackID becomes "0", the insert marker, and the lookup below
                        ' then searches for "0".
                        track.TrackSetting.TrackID = "0"
                    End If

                    Dim deviceTrack As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo
                    deviceTrack = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(track.TrackSetting.TrackID)
                    If Not deviceTrack Is Nothing Then
                        ' A TrackPassword equal to the registered track's is cleared on the source
                        ' track before copying, so an unchanged password is not resent.
                        If track.TrackSetting.TrackPassword IsNot Nothing AndAlso track.TrackSetting.TrackPassword.Equals(deviceTrack.TrackSetting.TrackPassword) Then
                            track.TrackSetting.TrackPassword = Nothing
                        End If
                    End If

                    registTracks.Add(track.Copy())
                End If
            Next
        End With

        Return registTracks
    End Function

    ''' <summary>
    ''' Only Appended tracks, with a missing TrackID set to "0"; no registered list is consulted and
    ''' passwords stay as they are.
    ''' </summary>
    Public Shared Function CreateAppendTrackList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection
        Dim tracks As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection
        tracks = device.DeviceData.Authentication.TrackCollection

        Dim registTracks As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection

        With tracks
            For idx As Integer = 0 To tracks.Count - 1
                Dim track As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo = tracks(idx)

                'Edit or Updateかチェック
                If (track.EditFlag = EEditFlag.Appended) Then

                    'TrackIDが未設定の場合、Insert用の項目をセットする
                    If (track.TrackSetting.TrackID Is Nothing _
                        OrElse track.TrackSetting.TrackID.Equals("") _
                        ) Then
                        track.TrackSetting.TrackID = "0"
                    End If

                    registTracks.Add(track.Copy())
                End If
            Next
        End With

        Return registTracks
    End Function
    ''' <summary>
    ''' ユーザー情報の削除ユーザーリストの取得
    ''' </summary>
    ''' <param name="device">デバイス情報</param>
    ''' <param name="isVLAN">VLAN切り替え判定フラグ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateDeleteUserList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice, Optional isVLAN As Boolean = False) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        ' Deleted users from DeviceDataVLAN or DeviceData, chosen by isVLAN; no registered list is
        ' consulted.
        Dim users As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        If isVLAN Then
            users = device.DeviceDataVLAN.Authentication.UserCollection
        Else
            users = device.DeviceData.Authentication.UserCollection
        End If

        Dim deleteUsers As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

        With users
            For idx As Integer = 0 To users.Count - 1
                Dim user As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo = users(idx)

                'Delete or Updateかチェック
                If (user.EditFlag = EEditFlag.Deleted) Then
                    'AuthNoが未設定の場合、Delete用の項目をセットする
                    '↓がTrueの場合は、登録されていないということよって削除ユーザーリストに追加をしない
                    If (user.AuthUserSetting.AuthNo Is Nothing _
                        OrElse user.AuthUserSetting.AuthNo.Equals("") _
                        OrElse user.AuthUserSetting.AuthNo.Equals("0")) Then
                        'ただし、AuthNoがゼロの場合は空白と同等の扱い(2014/02/13)を行う
                    Else
                        ' Only users with a real AuthNo are removed; a Deleted user with Nothing,
                        ' "" or "0" is dropped. Deleted "7" is added, while Deleted "0" is not.
                        deleteUsers.Add(user.Copy())
                    End If
                End If
            Next
        End With

        Return deleteUsers
    End Function

    ''' <summary>
    ''' 一般ユーザーから公開ユーザーに戻る場合のBox情報を作成
    ''' </summary>
    ''' <param name="device">変換対象デバイス</param>
    ''' <returns>公開ボックス一覧
    ''' 一般ユーザーから公開ユーザーへの編集は　一般ユーザー本人が行う</returns>
    ''' <remarks>#12036対応</remarks>
    Public Shared Function CreateChangeToPublicUserList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box.CUserBoxList
        Dim users As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
        ' Non-VLAN only. For each Deleted user that has a real AuthNo, collects copies of the
        ' boxes that user owns in the registered box data.
        users = device.DeviceData.Authentication.UserCollection

        Dim resultBox As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box.CUserBoxList
        For idx As Integer = 0 To users.Count - 1
            Dim user As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo = users(idx)
            If (user.EditFlag = EEditFlag.Deleted) Then
                'AuthNoが未設定の場合、Delete用の項目をセットする
                '↓がTrueの場合は、登録されていないということよって削除ユーザーリストに追加をしない
                If Not (user.AuthUserSetting.AuthNo Is Nothing _
                    OrElse user.AuthUserSetting.AuthNo.Equals("") _
                    OrElse user.AuthUserSetting.AuthNo.Equals("0")) Then
                    '認証情報から消されようとしているユーザーのUser名を取得
                    Dim userName As String = user.AuthUserSetting.AuthNo
                    'あるユーザーのBox一覧を取得
                    Dim userBoxes As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box.CUserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByOwner(user.AuthUserSetting.UserName)
                    ' Boxes are matched by the user's UserName as owner, not by AuthNo, so a user
                    ' owning two boxes contributes two copies.
                    For Each userBox As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box.CBoxInfo In userBoxes
                        resultBox.Add(userBox.Copy)
                    Next
                End If
            End If
        Next
        Return resultBox
    End Function

    ''' <summary>
    ''' Groupユーザーから公開ユーザーに戻る場合のBox情報を作成
    ''' </summary>
    ''' <param name="device"></param>
    ''' <returns>Boxの公開・非公開の設定変更に使うため公開・非公開の情報と必要なBOXのIDを返却</returns>
    ''' <remarks>#12036対応</remarks>
    Public Shared Function CreateChangeGroupToPublicUserBoxList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box.CUserBoxList
        Dim trackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection
        ' Same shape for tracks: each Deleted track with a real TrackID contributes copies of the
        ' registered boxes tied to that TrackID.
        trackInfoCollection = device.DeviceData.Authentication.TrackCollection

        Dim resultBox As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box.CUserBoxList
        For idx As Integer = 0 To trackInfoCollection.Count - 1
            Dim trackInfo As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo = trackInfoCollection(idx)
            If (trackInfo.EditFlag = EEditFlag.Deleted) Then
                'TrackIDが未設定の場合、Delete用の項目をセットする
                '↓がTrueの場合は、登録されていないということよって削除ユーザーリストに追加をしない
                If Not (trackInfo.TrackSetting.TrackID Is Nothing _
                    OrElse trackInfo.TrackSetting.TrackID.Equals("") _
                    OrElse trackInfo.TrackSetting.TrackID.Equals("0")) Then
                    'Trackユーザーから一般ユーザーになる場合にActiveBoxが必要なので取得する。
                    Dim trackID As String = trackInfo.TrackSetting.TrackID
                    'Group ID(Track ID)を持つBoxの情報を取得する
                    Dim userBoxes As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box.CUserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByTrackID(trackID)
                    ' The registered box list is searched by the TrackID string, and every box it
                    ' returns is copied.
                    For Each userBox As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box.CBoxInfo In userBoxes
                        resultBox.Add(userBox.Copy)
                    Next
                End If
            End If
        Next
        'Boxの公開・非公開の設定変更に使う
        Return resultBox
    End Function

    ''' <summary>
    ''' account没更新リストの作成　(機器設定に含まれていないユーザーを更新する。ユーザーデータはシステムが削除するので簡易認証モードの解除をメッセージ表示)
    ''' </summary>
    ''' <param name="device">変換対象デバイス</param>
    ''' <returns>公開ボックス一覧
    ''' ユーザー認証の解除、トラックモードの変更</returns>
    ''' <remarks>#14311対応</remarks>
    Public Shared Function CreateDeleteTrackList(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection
        Dim tracks As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection
        ' Deleted tracks with a real TrackID, from the non-VLAN data only, following the same rule
        ' as CreateDeleteUserList.
        tracks = device.DeviceData.Authentication.TrackCollection

        Dim deleteTracks As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection

        With tracks
            For idx As Integer = 0 To tracks.Count - 1
                Dim track As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo = tracks(idx)

                'Delete or Updateかチェック
                If (track.EditFlag = EEditFlag.Deleted) Then
                    'AuthNoが未設定の場合、Delete用の項目をセットする
                    '↓がTrueの場合は、登録されていないということよって削除ユーザーリストに追加をしない
                    If (track.TrackSetting.TrackID Is Nothing _
                        OrElse track.TrackSetting.TrackID.Equals("") _
                        OrElse track.TrackSetting.TrackID.Equals("0")) Then
                        'ただし、TrackIDがゼロの場合は空白と同等の扱い(2014/02/13)を行う
                    Else
                        ' Deleted TrackID "3" is added, while Deleted "0" or "" is not.
                        deleteTracks.Add(track.Copy())
                    End If
                End If
            Next
        End With

        Return deleteTracks
    End Function

    ''' <summary>
    ''' 認証情報（ユーザー、トラック）のAuthNo情報を更新する。
    ''' </summary>
    ''' <param name="sourceUserList">更新元のユーザー情報リスト</param>
    ''' <param name="destUserList">更新先のユーザー情報リスト</param>
    ''' <remarks></remarks>
    Public Shared Sub UpdateAuthNo(ByVal sourceUserList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                   ByVal destUserList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection)

        ' Maps each source UserName to its AuthNo, and with duplicate names the last one wins.
        ' Hashtable rejects a Nothing key, so every UserName in both lists must be set.
        Dim userName2AuthNo As New Hashtable()
        Dim authNo As String
        For Each sourceUser As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo In sourceUserList
            userName2AuthNo(sourceUser.AuthUserSetting.UserName) = sourceUser.AuthUserSetting.AuthNo
        Next

        For Each destUser As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo In destUserList
            ' Convert.ToString turns a missing entry (Nothing) into "". The length test then skips
            ' it, leaving that destination user's numbers as they were.
            authNo = Convert.ToString(userName2AuthNo.Item(destUser.AuthUserSetting.UserName))
            ' Source "userA" with "5" sets both AuthNo fields of destination "userA" to "5". A
            ' source AuthNo of "0" is copied too, since only an empty result is skipped. Matched
            ' destination users need a UserAuthData to write into.
            If authNo.Length > 0 Then
                'AuthNo設定
                destUser.AuthUserSetting.AuthNo = authNo
                'ユーザー認証データAuthNo設定
                destUser.UserAuthData.AuthNo = authNo
            End If
        Next
    End Sub

    ''' <summary>
    ''' 登録するBox一覧を取得します。
    ''' </summary>
    ''' <param name="appendUserList"></param>
    ''' <param name="existBoxList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateRegistBoxList(ByVal appendUserList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                               ByVal existBoxList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box.CUserBoxList, _
                                               ByVal bulletinBoardBoxIDList As System.Collections.ArrayList _
                                               ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box.CUserBoxList
        ' Returns an empty list when appendUserList is Nothing or empty, before existBoxList is
        ' touched.
        Dim registBoxList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box.CUserBoxList

        If (appendUserList Is Nothing _
            OrElse appendUserList.Count = 0 _
            ) Then
            Return registBoxList
        End If

        With appendUserList
            Dim user As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
            Dim box As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box.CBoxInfo
            'EmptyのBoxIDのリストを取得
            Dim emptyBoxIDList As System.Collections.ArrayList = existBoxList.GetEmptyBoxId(appendUserList.Count, bulletinBoardBoxIDList)

            ' IDs are taken by user position, so a user skipped below still uses up the ID at its
            ' index.
            For idx As Integer = 0 To .Count - 1
                user = appendUserList(idx)

                'Insert or Updateかチェック
                If (user.EditFlag = EEditFlag.Appended OrElse user.EditFlag = EEditFlag.Modified) Then
                    'EmptyID不足の場合、Boxは作らない
                    If (Not user.AuthUserSetting.BoxNumberLimit.IsLimitOn _
                        OrElse (user.AuthUserSetting.BoxNumberLimit.IsLimitOn And user.AuthUserSetting.BoxNumberLimit.LimitValue > 0) _
                        ) Then
                        'Emptyの場合はInsert(新規にBox作成)

                        '対戦box用のデータ作成
                        box = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box.CBoxInfo()

                        'EmptyIDが不足していて、IDがセットされていない場合、Boxを作らない
                        'NOTE: この条件は来るはずがない
                        box.BoxID = Convert.ToString(emptyBoxIDList.Item(idx))

                        'Box作成者
                        box.CreateInf.UserName = user.AuthUserSetting.UserName

                        '公開・非公開
                        box.ComInf.BoxAttribute.Attribute = "Private"

                        'Box名
                        box.ComInf.BoxName = user.AuthUserSetting.AuthNo

                        'Boxパスワード有効・無効の指定
                        box.ValidPassword = Boolean.FalseString

                        ' A box is made for an Appended or Modified user when the box limit is off
                        ' or allows at least one box: limit on with value 0 gives none, and value
                        ' 3 gives one. Each new box is private, named by the user's AuthNo,
                        ' created by the user's UserName, with ValidPassword "False".
                        registBoxList.Add(box.Copy())
                    End If
                End If
            Next
        End With

        Return registBoxList
    End Function

    ''' <summary>
    ''' セキュリティ強化モード時に認証設定を強制変更します。
    ''' </summary>
    ''' <param name="security">セキュリティ設定</param>
    ''' <param name="authSetting">変更対象の認証設定</param>
    ''' <remarks></remarks>
    Public Shared Sub ForceChangeForSecurityHigh(ByVal security As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CSecurity, _
                                                 ByVal authSetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting)
        ' At the high security level, the public user, list display and no-auth printing are
        ' switched off by writing "False" into authSetting in place. At any other level nothing
        ' changes.
        If security.IsSerurityLevelHigh() Then
            authSetting.AuthMode.PublicUser = Boolean.FalseString
            authSetting.AuthMode.ListOn = Boolean.FalseString
            authSetting.CommonMode.NoAuthPrintOn = Boolean.FalseString
        End If
    End Sub

    ''' <summary>
    ''' 簡易認証モードに応じて送信元アドレス設定を強制変更します。
    ''' </summary>
    ''' <param name="OperationLevel">操作権限設定</param>
    ''' <param name="BeforeAuthSetting">変更前の認証設定</param>
    ''' <param name="AfterAuthSetting">変更後の認証設定</param>
    ''' <remarks></remarks>
    Public Shared Sub ForceChangeForFromAddress(ByVal OperationLevel As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.COperationLevel, _
                                                ByVal BeforeAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting, _
                                                ByVal AfterAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting)
        ' When the simple authentication mode before the change was None or ErrorMode, the
        ' from-address lock on OperationLevel is set to "PriorityUserAddr" in place. Other modes
        ' leave it as it is.
        If (BeforeAuthSetting.SimpleAuthenticateMode = EAuthModeSimple.None _
            OrElse BeforeAuthSetting.SimpleAuthenticateMode = EAuthModeSimple.ErrorMode _
            OrElse BeforeAuthSetting.SimpleAuthenticateMode = EAuthModeSimple.ErrorMode) Then
            OperationLevel.FromAddressLock2 = "PriorityUserAddr"
        End If
    End Sub

    ''' <summary>
    ''' パスワード・アカウントトラック情報を取得します。(一括登録用)
    ''' </summary>
    ''' <param name="device"></param>
    ''' <returns></returns>
    ''' <remarks>空いているTrackIDを新規トラックにセットする</remarks>
    Public Shared Function CreateRegistTrackListForPackage(ByVal device As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection
        Dim tracks As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection
        ' Bulk variant of CreateRegistTrackList that also hands out free TrackIDs, in two passes
        ' like the user package method, from the non-VLAN data.
        tracks = device.DeviceData.Authentication.TrackCollection

        Dim registTracks As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection
        Dim track As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo
        Dim existTrack As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo
        Dim trackIDList As New System.Collections.Generic.List(Of Integer) ' 使用可能なTrackID
        Dim existTrackID As Integer = 0 ' 予約されている可能性があるTrackID

        Dim maxEntryNum As Integer
        ' Free IDs run 1..MaxEntry with no offset. An unparseable MaxEntry leaves the list empty,
        ' and new tracks keep "0".
        If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, maxEntryNum) Then
            For i As Integer = 1 To maxEntryNum
                trackIDList.Add(i)
            Next
        End If

        For idx As Integer = 0 To tracks.Count - 1
            track = tracks(idx)

            'TrackIDが未設定の場合は新規登録トラック
            If (track.TrackSetting.TrackID Is Nothing OrElse track.TrackSetting.TrackID.Equals("")) Then
                ' Only Nothing or "" is normalized; a TrackID already "0" stays "0" and is treated
                ' as new in the second pass.
                track.TrackSetting.TrackID = "0"
            Else
                Select Case track.EditFlag
                    Case EEditFlag.Modified
                        ' セットする予定のトラック情報については、使用可能なTrackIDから除外する
                        If (Integer.TryParse(track.TrackSetting.TrackID, existTrackID)) Then
                            ' Modified tracks reserve their ID: MaxEntry "4" with Modified tracks
                            ' "1" and "3" leaves [2, 4].
                            trackIDList.Remove(existTrackID)
                        End If
                End Select
            End If
        Next

        ' Runs after the first pass, so the free list is final before any ID is handed out.
        For idx As Integer = 0 To tracks.Count - 1
            track = tracks(idx)

            'Edit or Updateかチェック
            If (track.EditFlag = EEditFlag.Modified Or track.EditFlag = EEditFlag.Appended) Then

                ' 新規トラックには空いている番号が入ってくる
                If (track.TrackSetting.TrackID = "0" AndAlso trackIDList.Count > 0) Then
                    ' Only a TrackID of "0" gets a new number, so an Appended track with an ID of
                    ' its own keeps it. With [2, 4], the first two new tracks get "2" and "4".
                    track.TrackSetting.TrackID = trackIDList(0).ToString()
                    trackIDList.RemoveAt(0)
                End If

                ' The lookup uses the possibly new TrackID, so a freshly numbered track can match
                ' a registered track with that ID and have an equal password cleared.
                existTrack = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(track.TrackSetting.TrackID)
                If Not existTrack Is Nothing Then
                    If Not track.TrackSetting.TrackPassword Is Nothing Then
                        If track.TrackSetting.TrackPassword.Equals(existTrack.TrackSetting.TrackPassword) Then
                            track.TrackSetting.TrackPassword = Nothing
                        End If
                    End If
                End If

                registTracks.Add(track.Copy())
            End If
        Next

        Return registTracks
    End Function

End Class
End Namespace
