' Builds the lists and settings sent to the device when authentication data is registered, deleted
' or renumbered: users, card-ID tracks, IC-card and biometric auth data, and user boxes. Most list
' builders read the edited collections under device.DeviceData and select items by EditFlag. They
' compare each item with the item that has the same AuthNo or TrackID under device.DeviceDataB02,
' which lets them clear passwords that did not change or drop records that did not change. Many
' builders change the source items in place before adding the result of Copy: they default numbers
' to "0", clear passwords, set AuthDataArea and assign free numbers. Calling them therefore
' changes the caller's collection too. After registration, UpdateAuthNo writes the device numbers
' back by user name, and the ForceChange methods adjust settings in place.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace SdkLibV53.Converter

''' <summary>認証関連のデータ設定用ユーティリティクラス</summary>
Public Class CAuthDataUtility

    ''' <summary>
    ''' 登録対象ユーザー情報リスト作成
    ''' </summary>
    Public Shared Function CreateRegistUserList(ByVal device As DataObjectV53.CDevice) As CUserInfoCollection
        ' Selects Appended and Modified users from DeviceData. An AuthNo that is Nothing or empty
        ' is set to "0" on the source item so that Integer.Parse in the lookup gets a number. An
        ' AuthNo that is not numeric still makes Integer.Parse throw.
        Dim userList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
        Dim destUserList As New CUserInfoCollection
        Dim userInfo As CUserInfo
        Dim beforeUserInfo As CUserInfo

        For i As Integer = 0 To userList.Count - 1
            userInfo = userList.Item(i)
            If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Or userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals("") Then
                    userInfo.AuthUserSetting.AuthNo = "0"
                End If
                beforeUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(Integer.Parse(userInfo.AuthUserSetting.AuthNo))
                ' If the password equals the one on the DeviceDataB02 user with the same AuthNo,
                ' it is set to Nothing on the source item before Copy. For example, "abc" on both
                ' sides gives a copy with Nothing. A Nothing password, or a number with no before
                ' item, passes through unchanged.
                If beforeUserInfo IsNot Nothing AndAlso userInfo.AuthUserSetting.Password IsNot Nothing AndAlso userInfo.AuthUserSetting.Password.Equals(beforeUserInfo.AuthUserSetting.Password) Then
                    userInfo.AuthUserSetting.Password = Nothing
                End If
                destUserList.Add(userInfo.Copy)
            End If
        Next
        Return destUserList
    End Function

    ''' <summary>
    ''' 登録対象ユーザー情報リスト作成(IC認証データ、生体認証データを除く)
    ''' </summary>
    ''' <remarks>ICカード、生体認証を除外した認証データとしてMFDに設定する。</remarks>
    Public Shared Function CreateRegistUserListOmitIcCard(ByVal device As DataObjectV53.CDevice) As CUserInfoCollection
        ' Works like CreateRegistUserList, but leaves out a Modified user whose only differences
        ' from the before item are card, biometric or UserAuthData values.
        Dim userList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
        Dim destUserList As New CUserInfoCollection
        Dim userInfo As CUserInfo, beforeUserInfo As CUserInfo
        Dim destInfo As CUserInfo
        Dim flag As Boolean

        For i As Integer = 0 To userList.Count - 1
            ' flag is reset to True for each user, and only the Equals check below clears it, so
            ' every other path adds the user.
            flag = True
            userInfo = userList.Item(i)
            If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Or userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                ' Users that are new or have no number get AuthNo reset to "0" on the source item.
                ' This includes an Appended user that already had a number. The jump skips the
                ' comparison, so these users are always added.
                If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse
                  userInfo.AuthUserSetting.AuthNo.Equals("") OrElse
                  userInfo.AuthUserSetting.AuthNo = "0" OrElse
                  userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    userInfo.AuthUserSetting.AuthNo = "0"
                    GoTo NEXT_LABEL
                End If

                'ICカードで追加されたユーザー情報を上書きするかチェックする
                destInfo = userInfo.Copy
                ' A non-numeric AuthNo makes Integer.Parse throw here. If no before item has this
                ' number, flag stays True and the user is added.
                beforeUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(Integer.Parse(userInfo.AuthUserSetting.AuthNo))
                If beforeUserInfo IsNot Nothing Then
                beforeUserInfo = beforeUserInfo.Copy
                destInfo.AuthUserSetting.CardAuthData = ""
                ' Card, biometric and UserAuthData are blanked on both sides so that the Equals
                ' check below sees only the remaining settings. The assignments act on a copy of
                ' the object that ItemByAuthNo returned.
                beforeUserInfo.AuthUserSetting.CardAuthData = ""

                destInfo.AuthUserSetting.BiometricAuthData = ""
                beforeUserInfo.AuthUserSetting.BiometricAuthData = ""

                ' UserAuthData is replaced by a freshly built CUserAuthData on both sides, so both
                ' objects hold default data for the comparison.
                destInfo.UserAuthData = Nothing
                beforeUserInfo.UserAuthData = Nothing
                destInfo.UserAuthData = New CUserAuthData
                beforeUserInfo.UserAuthData = New CUserAuthData
                ' Equality after the blanking means only card, biometric or user auth data
                ' changed, so the user is left out of the result.
                If beforeUserInfo.Equals(destInfo) Then
                    flag = False
                End If
                End If
NEXT_LABEL:
                If flag Then
                    ' The added item is taken from userInfo, not from destInfo, so it still
                    ' carries its card, biometric and UserAuthData values.
                    destUserList.Add(userInfo.Copy)
                End If
            End If
        Next
        Return destUserList
    End Function

    ''' <summary>
    ''' 登録対象ユーザー情報リスト作成(UserAuthData)
    ''' </summary>
    ''' <param name="sourceUserList">変更前ユーザーリスト</param>
    ''' <param name="userList">追加対象MFD側ユーザー情報リスト</param>
    Public Shared Function CreateIcCardRegiserUserList(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
        ' Returns Appended users whose UserAuthData.AuthData is not empty, and Modified users
        ' whose AuthData differs from the sourceUserList item with the same AuthNo. Users with
        ' empty or Nothing AuthData, and users with other flags, add nothing.
        Dim destUserList As New CUserInfoCollection
        Dim beforeUserInfo As CUserInfo
        For Each userInfo As CUserInfo In userList
            If userInfo.UserAuthData.AuthData Is Nothing OrElse "".Equals(userInfo.UserAuthData.AuthData) Then
                Continue For
            End If
            If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                destUserList.Add(userInfo.Copy)
            ElseIf userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                ' Convert.ToInt32 turns a Nothing AuthNo into 0 but throws on non-numeric text. If
                ' the before and after AuthData are equal, the user is skipped.
                beforeUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))
                If userInfo.UserAuthData.AuthData.Equals(beforeUserInfo.UserAuthData.AuthData) = False Then
                    destUserList.Add(userInfo.Copy)
                End If
            End If
        Next
        Return destUserList

    End Function

    ''' <summary>
    ''' 削除対象ユーザー情報リスト作成(UserAuthData)
    ''' </summary>
    ''' <param name="sourceUserList">変更前ユーザーリスト</param>
    ''' <param name="userList">変更後ICカードのみを追加したユーザーリスト</param>
    ''' <remarks>画面上で、ICカードの情報を削除する場合</remarks>
    Public Shared Function CreateIcCardDeleteUserList(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
        ' Finds users whose IC-card auth data was cleared. A user qualifies when it is neither
        ' Appended nor Deleted, its AuthData is now empty or Nothing, and the before item with the
        ' same AuthNo still holds data.
        Dim destUserList As New CUserInfoCollection
        Dim beforeUserInfo As CUserInfo
        For Each userInfo As CUserInfo In userList
            If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                Continue For
            End If
            If userInfo.UserAuthData.AuthData Is Nothing OrElse "".Equals(userInfo.UserAuthData.AuthData) Then
                beforeUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))
                ' A before AuthData of Nothing also passes this check, because "".Equals(Nothing)
                ' is False. Only an empty string counts as no data.
                If beforeUserInfo IsNot Nothing AndAlso _
                    beforeUserInfo.UserAuthData IsNot Nothing AndAlso _
                    Not "".Equals(beforeUserInfo.UserAuthData.AuthData) Then
                    ' The item itself is added here, not the result of Copy as in the other
                    ' builders of this class.
                    destUserList.Add(userInfo)
                End If
            End If
        Next

        Return destUserList

    End Function

    ''' <summary>
    ''' 登録対象ユーザー情報リスト作成(UserAuthData)
    ''' </summary>
    ''' <param name="userList">追加対象MFD側ユーザー情報リスト</param>
    ''' <returns>追加対象MFD側ユーザー情報リスト1列目、2列目の処理済み</returns>
    Public Shared Function CreateBiometricRegiserUserList_Au102(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
        ' Handles the two biometric columns, AuthData and AuthData2, one after the other. A user
        ' can therefore give zero, one or two entries, and each entry's AuthDataArea ("FirstArea"
        ' or "SecondArea") names its column. For example, an Appended user with both columns
        ' filled gives two entries, FirstArea first.
        Dim destUserList As New CUserInfoCollection
        Dim beforeUserInfo As CUserInfo

        For Each userInfo As CUserInfo In userList
            'Frist
            If userInfo.UserAuthData.AuthData IsNot Nothing Then
                '処理しない
                If "".Equals(userInfo.UserAuthData.AuthData) Then
                    ' An empty first column jumps to the second-column check instead of skipping
                    ' the user. A Nothing first column falls through to the same check.
                    GoTo SECORND_ROW

                Else

                    If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        '処理する
                        userInfo.UserAuthData.AuthDataArea = "FirstArea"
                        destUserList.Add(userInfo.Copy)

                    ElseIf userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        beforeUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))

                        ' For a Modified user, the column is compared with the sourceUserList item
                        ' that has the same AuthNo. An unchanged column adds no entry.
                        If userInfo.UserAuthData.AuthData.Equals(beforeUserInfo.UserAuthData.AuthData) = False Then
                            '処理する
                            userInfo.UserAuthData.AuthDataArea = "FirstArea"
                            destUserList.Add(userInfo.Copy)
                        End If

                    End If

                End If

            End If

SECORND_ROW:

            'Second
            If userInfo.UserAuthData.AuthData2 IsNot Nothing Then
                '処理しない
                If "".Equals(userInfo.UserAuthData.AuthData2) Then
                    ' This ends the current user's pass, with the same effect as falling through
                    ' to Next.
                    Continue For

                Else
                    If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        '処理する
                        userInfo.UserAuthData.AuthDataArea = "SecondArea"
                        destUserList.Add(userInfo.Copy)

                    ElseIf userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        beforeUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))

                        If userInfo.UserAuthData.AuthData2.Equals(beforeUserInfo.UserAuthData.AuthData2) = False Then
                            '処理する
                            userInfo.UserAuthData.AuthDataArea = "SecondArea"
                            destUserList.Add(userInfo.Copy)
                        End If

                    End If

                End If
            End If
        Next

        Return destUserList

    End Function

    ''' <summary>
    ''' 削除対象ユーザー情報リスト作成(UserAuthData)
    ''' </summary>
    ''' <param name="sourceUserList">変更前ユーザーリスト</param>
    ''' <param name="userList">変更後生体情報のみを追加したユーザーリスト</param>
    ''' <remarks>画面上で、生体情報の情報を削除する場合</remarks>
    Public Shared Function CreateBiometricDeleteUserList_Au102(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
        ' Mirrors the biometric register list for deletions, handling each column separately. A
        ' user that is neither Appended nor Deleted, whose column is now empty or Nothing, and
        ' whose before item still holds data there, gives one entry tagged with that column's
        ' area.
        Dim destUserList As New CUserInfoCollection
        Dim beforeUserInfo As CUserInfo
        For Each userInfo As CUserInfo In userList

            '1列目
            If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
            Else

                If userInfo.UserAuthData.AuthData Is Nothing OrElse "".Equals(userInfo.UserAuthData.AuthData) Then
                    beforeUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))

                    ' As in CreateIcCardDeleteUserList, a before value of Nothing counts as
                    ' holding data.
                    If beforeUserInfo IsNot Nothing AndAlso _
                        beforeUserInfo.UserAuthData IsNot Nothing AndAlso _
                        Not "".Equals(beforeUserInfo.UserAuthData.AuthData) Then
                        ' The area tag is set before Copy. A user whose two columns were both
                        ' cleared gives two entries, FirstArea and then SecondArea.
                        userInfo.UserAuthData.AuthDataArea = "FirstArea"
                        destUserList.Add(userInfo.Copy)
                    End If

                End If

            End If

            '2列目
            If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
            Else

                If userInfo.UserAuthData.AuthData2 Is Nothing OrElse "".Equals(userInfo.UserAuthData.AuthData2) Then
                    beforeUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))

                    ' The before item is looked up again by the same AuthNo for the second column.
                    If beforeUserInfo IsNot Nothing AndAlso _
                        beforeUserInfo.UserAuthData IsNot Nothing AndAlso _
                        Not "".Equals(beforeUserInfo.UserAuthData.AuthData2) Then
                        userInfo.UserAuthData.AuthDataArea = "SecondArea"
                        destUserList.Add(userInfo.Copy)
                    End If

                End If

            End If

        Next

        Return destUserList

    End Function

    ''' <summary>
    ''' 追加対象ユーザー情報リスト作成
    ''' </summary>
    Public Shared Function CreateAppendUserList(ByVal device As CDevice) As CUserInfoCollection
        ' Selects only Appended users, setting an empty or Nothing AuthNo to "0" on the source
        ' item. Unlike CreateRegistUserList, it does no password comparison.
        Dim userList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
        Dim destUserList As New CUserInfoCollection
        Dim userinfo As CUserInfo

        For i As Integer = 0 To userList.Count - 1
            userinfo = userList.Item(i)
            If userinfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                If userinfo.AuthUserSetting.AuthNo Is Nothing OrElse userinfo.AuthUserSetting.AuthNo.Equals("") Then
                    userinfo.AuthUserSetting.AuthNo = "0"
                End If
                destUserList.Add(userinfo.Copy)
            End If
        Next
        Return destUserList
    End Function

    ''' <summary>
    ''' 登録対象ユーザー情報リスト作成(UserAuthData、リストア用)
    ''' </summary>
    ''' <param name="userList">追加対象MFD側ユーザー情報リスト</param>
    ''' <returns>追加対象MFD側ユーザー情報リスト1列目、2列目の処理済み</returns>
    Public Shared Function CreateBiometricRegiserUserList_Au102_Restore(ByVal userList As CUserInfoCollection) As CUserInfoCollection
        ' In this restore variant there is no EditFlag check and no before comparison, so every
        ' non-empty column of every user gives one entry. For example, one user with both columns,
        ' one with only AuthData2 and one with neither give three entries.
        Dim destUserList As New CUserInfoCollection

        For Each userInfo As CUserInfo In userList
            '1列目
            If userInfo.UserAuthData.AuthData IsNot Nothing Then
                '処理しない
                If "".Equals(userInfo.UserAuthData.AuthData) Then
                    GoTo SECOND_ROW
                Else
                    '処理する
                    userInfo.UserAuthData.AuthDataArea = "FirstArea"
                    destUserList.Add(userInfo.Copy)
                End If
            End If

SECOND_ROW:

            '2列目
            If userInfo.UserAuthData.AuthData2 IsNot Nothing Then
                '処理しない
                If "".Equals(userInfo.UserAuthData.AuthData2) Then
                    Continue For
                Else
                    '処理する
                    userInfo.UserAuthData.AuthDataArea = "SecondArea"
                    destUserList.Add(userInfo.Copy)
                End If
            End If
        Next

        Return destUserList

    End Function

    ''' <summary>
    ''' 登録対象ユーザー情報リスト作成
    ''' </summary>
    Public Shared Function CreateRegistUserListForPackage(ByVal device As DataObjectV53.CDevice) As CUserInfoCollection
        ' Same as CreateRegistUserList but without defaulting AuthNo, so Integer.Parse throws when
        ' AuthNo is Nothing or empty.
        Dim userList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
        Dim destUserList As New CUserInfoCollection
        Dim userInfo As CUserInfo
        Dim beforeUserInfo As CUserInfo

        For i As Integer = 0 To userList.Count - 1
            userInfo = userList.Item(i)
            If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Or userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                beforeUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(Integer.Parse(userInfo.AuthUserSetting.AuthNo))
                If beforeUserInfo IsNot Nothing AndAlso userInfo.AuthUserSetting.Password IsNot Nothing AndAlso userInfo.AuthUserSetting.Password.Equals(beforeUserInfo.AuthUserSetting.Password) Then
                    userInfo.AuthUserSetting.Password = Nothing
                End If
                destUserList.Add(userInfo.Copy)
            End If
        Next
        Return destUserList
    End Function

    ''' <summary>
    ''' 登録対象ユーザー情報リスト作成(IC認証データ、生体認証データを除く)
    ''' </summary>
    Public Shared Function CreateRegistUserListOmitIcCardForPackage(ByVal device As DataObjectV53.CDevice) As CUserInfoCollection
        ' Builds a pool of free numbers from MaxEntry and removes the numbers already held by
        ' Modified or Appended users. It hands the lowest free numbers to users that need one, and
        ' otherwise filters like CreateRegistUserListOmitIcCard.
        Dim deviceAuthNoList As New List(Of Integer)
        Dim userList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
        Dim destUserList As New CUserInfoCollection
        Dim userInfo As CUserInfo, beforeUserInfo As CUserInfo
        Dim destInfo As CUserInfo
        Dim auNo As Integer
        Dim flag As Boolean
        Dim deviceType As Integer = 0        '一般ユーザーID加算設定

        '一般ユーザーIDが加算されるプロダクト 30000
        If device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
            ' For example, MaxEntry "5" with AuthType "DeviceAndExtServer" gives the pool 30001 to
            ' 30005. Any other AuthType gives 1 to 5.
            deviceType = 30000
        End If

        '登録可能上限数より、一般ユーザーリストを作成する
        If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, auNo) Then
            For userNo As Integer = 1 To auNo
                deviceAuthNoList.Add(userNo + deviceType)
            Next
        End If

        '既存端末登録済みユーザーリスト作成
        For i As Integer = 0 To userList.Count - 1
            userInfo = userList.Item(i)
            ' Unnumbered users get "0" on the source item here. Numbered Modified or Appended
            ' users have their number taken out of the pool, and Remove does nothing for a number
            ' outside the pool.
            If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals("") OrElse userInfo.AuthUserSetting.AuthNo = "0" Then
                userInfo.AuthUserSetting.AuthNo = "0"
            Else
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Modified OrElse
                   userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse
                   userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse
                   userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If Integer.TryParse(userInfo.AuthUserSetting.AuthNo, auNo) = True Then
                        deviceAuthNoList.Remove(auNo)
                    End If
                End If
            End If
        Next
        For i As Integer = 0 To userList.Count - 1
            flag = True
            userInfo = userList.Item(i)
            If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Or userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse
                  userInfo.AuthUserSetting.AuthNo.Equals("") OrElse
                  userInfo.AuthUserSetting.AuthNo = "0" OrElse
                  userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    ' The pool is handed out in ascending order. With pool 30001 to 30005 and a
                    ' Modified user holding 30002, the pool becomes 30001, 30003, 30004, 30005, so
                    ' the first Appended user gets 30001 and the next gets 30003. An Appended user
                    ' receives a pool number even when it already had one. When the pool is empty,
                    ' AuthNo is left as it is, possibly "0".
                    If deviceAuthNoList.Count > 0 Then
                        userInfo.AuthUserSetting.AuthNo = deviceAuthNoList(0).ToString()
                        deviceAuthNoList.RemoveAt(0)
                    End If
                    ' The jump skips the comparison, so these users are always added.
                    GoTo NEXT_LABEL
                End If
                'ICカードで追加されたユーザー情報を上書きするかチェックする
                destInfo = userInfo.Copy
                ' Same comparison as in CreateRegistUserListOmitIcCard: equality after blanking
                ' card, biometric and UserAuthData drops the user.
                BEFOREuserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(Integer.Parse(userInfo.AuthUserSetting.AuthNo))
                If BEFOREuserInfo IsNot Nothing Then
                BEFOREuserInfo = BEFOREuserInfo.Copy
                destInfo.AuthUserSetting.CardAuthData = ""
                BEFOREuserInfo.AuthUserSetting.CardAuthData = ""

                destInfo.AuthUserSetting.BiometricAuthData = ""
                BEFOREuserInfo.AuthUserSetting.BiometricAuthData = ""
                destInfo.UserAuthData = Nothing
                BEFOREuserInfo.UserAuthData = Nothing
                destInfo.UserAuthData = New CUserAuthData
                BEFOREuserInfo.UserAuthData = New CUserAuthData
                If BEFOREuserInfo.Equals(destInfo) Then
                    flag = False
                End If
                End If
NEXT_LABEL:
                If flag Then
                    destUserList.Add(userInfo.Copy)
                End If
            End If
        Next
        Return destUserList
    End Function

    ''' <summary>
    ''' 登録処理前、アプリ上新規追加されているユーザーアイテムのリストを取得する
    ''' </summary>
    ''' <returns>追加されたユーザーのみのリスト</returns>
    Public Shared Function GetRegisteredData(ByVal _UserInfoCollection As CUserInfoCollection) As CUserInfoCollection

        ' Keeps copies of users whose AuthNo is neither Nothing, "" nor "0". For example, AuthNos
        ' "", "0", "7" and Nothing give a single copy, the one numbered "7".
        Dim sourceCollection As CUserInfoCollection = _UserInfoCollection
        Dim registeredCollection As New CUserInfoCollection

        Dim sourceString As String

        For i As Integer = 0 To sourceCollection.Count - 1
            Dim sourceItem As CUserInfo = sourceCollection.Item(i)

            '再認証画面から処理続行した場合、追加されていないユーザーリストも送信している。
            '登録、更新処理前に、新規追加されていないユーザーリストを削除する
            sourceString = sourceItem.AuthUserSetting.AuthNo
            If sourceString IsNot Nothing Then
                If sourceString.Equals("") Then
                    Continue For
                ElseIf sourceString.Equals("0") Then
                    Continue For
                Else
                    registeredCollection.Add(sourceItem.Copy)
                End If
            End If

        Next
        Return registeredCollection

    End Function

    ''' <summary>
    ''' 登録処理前、アプリ上新規追加されているユーザーアイテムのリストを取得する
    ''' </summary>
    ''' <returns>追加されたユーザーのみのリスト</returns>
    Public Shared Function GetRegisteredData(ByVal _TrackInfoCollection As CTrackInfoCollection) As CTrackInfoCollection

        ' Applies the same filter to tracks, using TrackID.
        Dim sourceCollection As CTrackInfoCollection = _TrackInfoCollection
        Dim registeredCollection As New CTrackInfoCollection

        Dim sourceString As String

        For i As Integer = 0 To sourceCollection.Count - 1
            Dim sourceItem As CTrackInfo = sourceCollection.Item(i)

            '再認証画面から処理続行した場合、追加されていないユーザーリストも送信している。
            '登録、更新処理前に、新規追加されていないユーザーリストを削除する
            sourceString = sourceItem.TrackSetting.TrackID
            If sourceString IsNot Nothing Then
                If sourceString.Equals("") Then
                    Continue For
                ElseIf sourceString.Equals("0") Then
                    Continue For
                Else
                    registeredCollection.Add(sourceItem.Copy)
                End If
            End If

        Next
        Return registeredCollection

    End Function


    ''' <summary>
    ''' 認証方式変化時、公開ユーザー設定を取得する
    ''' </summary>
    ''' <param name="_AuthSetting">生成元のデータ</param>
    ''' <returns>生成前のCUserInfo形式で取得する。コピーで取得する。</returns>
    Public Shared Function GetPublicUserSetting(ByVal _AuthSetting As CAuthSetting) As CUserInfo
        ' Wraps the result of PublicUserSetting.Copy in a new CUserInfo. All other members keep
        ' whatever a new CUserInfo holds.
        Dim _UserInfo As New CUserInfo
        _UserInfo.AuthUserSetting = _AuthSetting.PublicUserSetting.Copy
        Return _UserInfo
    End Function

    ''' <summary>
    ''' 登録対象ユーザー情報リスト作成
    ''' </summary>
    Public Shared Function CreateRegistPublicUserSetting(ByVal device As DataObjectV53.CDevice) As CUserInfo

        ' Same as GetPublicUserSetting, but takes the setting from the AuthSetting under
        ' device.DeviceData.
        Dim _PublicUserInfo As New CUserInfo
        _PublicUserInfo.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy
        Return _PublicUserInfo

    End Function

    ''' <summary>
    ''' 登録対象ユーザー情報リスト作成（カードID)
    ''' </summary>
    Public Shared Function CreateRegistTrackList(ByVal device As DataObjectV53.CDevice) As CTrackInfoCollection
        ' Appended tracks get "0" for an empty TrackID. For both Appended and Modified tracks, a
        ' password equal to that of the DeviceDataB02 track with the same TrackID is set to
        ' Nothing on the source item before Copy.
        Dim trackList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
        Dim destTrackList As New CTrackInfoCollection
        Dim trackCompletedInfo As CTrackInfo
        Dim beforeTrackInfo As CTrackInfo

        For i As Integer = 0 To trackList.Count - 1
            trackCompletedInfo = trackList.Item(i)
            '追加
            If trackCompletedInfo.EditFlag = CEnumDefine.EEditFlag.Appended Or trackCompletedInfo.EditFlag = CEnumDefine.EEditFlag.Appended Or trackCompletedInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                If trackCompletedInfo.TrackSetting.TrackID Is Nothing OrElse trackCompletedInfo.TrackSetting.TrackID.Equals("") Then
                    trackCompletedInfo.TrackSetting.TrackID = "0"
                End If
                beforeTrackInfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(Integer.Parse(trackCompletedInfo.TrackSetting.TrackID))
                ' A Nothing TrackPassword is left as it is.
                If beforeTrackInfo IsNot Nothing AndAlso trackCompletedInfo.TrackSetting.TrackPassword IsNot Nothing AndAlso trackCompletedInfo.TrackSetting.TrackPassword.Equals(beforeTrackInfo.TrackSetting.TrackPassword) Then
                    trackCompletedInfo.TrackSetting.TrackPassword = Nothing
                End If
                destTrackList.Add(trackCompletedInfo.Copy)
                '編集
            ElseIf trackCompletedInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                'MFD上で、更新時、同じパスワードの場合、MFD側のパスワードを変更せず、異なる場合、新しいパスワードを設定する。
                beforeTrackInfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(Integer.Parse(trackCompletedInfo.TrackSetting.TrackID))
                ' The Modified path does not default the TrackID, so the Integer.Parse in the
                ' lookup above needs a numeric TrackID.
                If beforeTrackInfo IsNot Nothing AndAlso trackCompletedInfo.TrackSetting.TrackPassword IsNot Nothing AndAlso trackCompletedInfo.TrackSetting.TrackPassword.Equals(beforeTrackInfo.TrackSetting.TrackPassword) Then
                    trackCompletedInfo.TrackSetting.TrackPassword = Nothing
                End If
                destTrackList.Add(trackCompletedInfo.Copy)
            End If
        Next
        Return destTrackList
    End Function

    ''' <summary>
    ''' 追加対象ユーザー情報リスト作成（カードID)
    ''' </summary>
    Public Shared Function CreateAppendTrackList(ByVal device As DataObjectV53.CDevice) As CTrackInfoCollection
        ' Selects only Appended tracks, setting an empty or Nothing TrackID to "0" on the source
        ' item.
        Dim trackList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
        Dim destTrackList As New CTrackInfoCollection
        Dim trackinfo As CTrackInfo

        For i As Integer = 0 To trackList.Count - 1
            trackinfo = trackList.Item(i)
            If trackinfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                If trackinfo.TrackSetting.TrackID Is Nothing OrElse trackinfo.TrackSetting.TrackID.Equals("") Then
                    trackinfo.TrackSetting.TrackID = "0"
                End If
                destTrackList.Add(trackinfo.Copy)
            End If
        Next
        Return destTrackList
    End Function

    ''' <summary>
    ''' 削除対象ユーザー情報リスト作成
    ''' </summary>
    ''' <remarks>登録制限を超える場合の上書きボタン選択時</remarks>
    Public Shared Function CreateDeleteUserList(ByVal device As DataObjectV53.CDevice) As CUserInfoCollection
        ' Selects Deleted users that carry a real number, meaning AuthNo is not Nothing, "" or
        ' "0". Deleted users without a number are left out.
        Dim userList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
        Dim destUserList As New CUserInfoCollection
        Dim userInfo As CUserInfo

        For i As Integer = 0 To userList.Count - 1
            userInfo = userList.Item(i)
            If userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                If userInfo.AuthUserSetting.AuthNo IsNot Nothing AndAlso Not userInfo.AuthUserSetting.AuthNo.Equals("") AndAlso Not userInfo.AuthUserSetting.AuthNo.Equals("0") Then
                    destUserList.Add(userInfo.Copy)
                End If
            End If
        Next
        Return destUserList
    End Function

    ''' <summary>
    ''' 公共ユーザーに変更のユーザーリスト作成
    ''' </summary>
    ''' <remarks>ボックス一覧にユーザーボックスがあれば変更する</remarks>
    Public Shared Function CreateChangeToPublicUserList(ByVal device As DataObjectV53.CDevice) As CUserBoxList
        ' For each Deleted user with a real number, collects copies of the DeviceDataB02 user
        ' boxes whose owner matches the user's UserName. Matching is by name, not by AuthNo, so
        ' two deleted users with the same name add the same boxes twice.
        Dim userList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
        Dim userBoxList As New CUserBoxList
        Dim userInfo As CUserInfo

        Dim userString As String
        Dim userBoxes As CUserBoxList
        Dim userBox As CBoxInfo
        For i As Integer = 0 To userList.Count - 1
            userInfo = userList.Item(i)
            If userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                If userInfo.AuthUserSetting.AuthNo IsNot Nothing AndAlso Not userInfo.AuthUserSetting.AuthNo.Equals("") AndAlso Not userInfo.AuthUserSetting.AuthNo.Equals("0") Then
                    userString = userInfo.AuthUserSetting.AuthNo

                    'オーナー一致のボックスをBoxInfo、ユーザーショートカットから探す
                    userBoxes = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByOwner(userInfo.AuthUserSetting.UserName)

                    For Each userBox In userBoxes
                        userBoxList.Add(userBox.Copy)
                    Next
                End If
            End If
        Next
        Return userBoxList
    End Function



    ''' <summary>
    ''' トラックID削除対象リスト作成
    ''' </summary>
    Public Shared Function CreateDeleteTrackList(ByVal device As DataObjectV53.CDevice) As CTrackInfoCollection
        ' Selects Deleted tracks whose TrackID is not Nothing, "" or "0".
        Dim trackList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
        Dim destTrackList As New CTrackInfoCollection
        Dim trackInfo As CTrackInfo

        For i As Integer = 0 To trackList.Count - 1
            trackInfo = trackList.Item(i)
            If trackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                If trackInfo.TrackSetting.TrackID IsNot Nothing AndAlso Not trackInfo.TrackSetting.TrackID.Equals("") AndAlso Not trackInfo.TrackSetting.TrackID.Equals("0") Then
                    destTrackList.Add(trackInfo.Copy)
                End If
            End If
        Next
        Return destTrackList
    End Function


    ''' <summary>
    ''' ユーザーリストの登録更新後のMFD上でのユーザー管理Noを更新する
    ''' </summary>
    ''' <param name="sourceUserList">登録更新後の端末情報</param>
    ''' <param name="destUserList">更新前のアプリケーション側情報</param>
    Public Shared Sub UpdateAuthNo(ByVal sourceUserList As CUserInfoCollection, ByVal destUserList As CUserInfoCollection)
        ' Maps each UserName in the device-side list to its AuthNo. It then writes that number
        ' into every destUserList user with the same name, on both AuthUserSetting and
        ' UserAuthData.
        Dim userNameAuthNoTable As New Hashtable
        Dim authNo As String

        For Each useritem As CUserInfo In sourceUserList
            ' When names repeat, the later entry overwrites the earlier one in the table.
            userNameAuthNoTable(useritem.AuthUserSetting.UserName) = useritem.AuthUserSetting.AuthNo
        Next

        For Each useritem As CUserInfo In destUserList
            ' A name missing from the table yields Nothing, which Convert.ToString turns into "",
            ' so that user's numbers stay unchanged. For example, if the source pairs "userA" with
            ' "15", a dest userA holding "0" becomes "15".
            authNo = Convert.ToString(userNameAuthNoTable.Item(useritem.AuthUserSetting.UserName))
            If authNo.Length > 0 Then
                useritem.AuthUserSetting.AuthNo = authNo
                useritem.UserAuthData.AuthNo = authNo
            End If
        Next
    End Sub

    Public Shared Function CreateRegistBoxList(ByVal appendUserList As CUserInfoCollection, ByVal existBoxList As CUserBoxList, ByVal bulletinBoardBoxIDList As ArrayList) As CUserBoxList
        Dim registBoxList As New CUserBoxList()

        ' An empty or Nothing user list returns an empty box list before existBoxList is touched.
        If appendUserList Is Nothing OrElse appendUserList.Count = 0 Then
            Return registBoxList
        End If

        ' Requests as many free IDs as there are users and indexes them by the user's position. A
        ' skipped user therefore leaves its ID unused, and the list must hold at least Count
        ' entries or the indexing throws. For example, users Appended, Modified, Appended get
        ' boxIDList(0) and boxIDList(2).
        Dim boxIDList As ArrayList = existBoxList.GetEmptyBoxId(appendUserList.Count, CType(bulletinBoardBoxIDList, ArrayList))

        For i As Integer = 0 To appendUserList.Count - 1
            Dim userInfo As CUserInfo = appendUserList.Item(i)

            If userInfo.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso userInfo.EditFlag <> CEnumDefine.EEditFlag.Appended Then
                Continue For
            End If

            ' A box limit that is switched on with a value of 0 or less means the user gets no
            ' box.
            If userInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn AndAlso userInfo.AuthUserSetting.BoxNumberLimit.LimitValue <= 0 Then
                Continue For
            End If

            Dim boxInfo As New CBoxInfo
            boxInfo.BoxID = Convert.ToString(boxIDList(i))
            boxInfo.CreateInf.UserName = userInfo.AuthUserSetting.UserName
            boxInfo.ComInf.BoxAttribute.Attribute = "Private"
            ' The box name is whatever AuthNo the user holds at call time, which may still be "0".
            boxInfo.ComInf.BoxName = userInfo.AuthUserSetting.AuthNo
            boxInfo.ValidPassword = Boolean.FalseString

            registBoxList.Add(boxInfo.Copy)
        Next

        Return registBoxList
    End Function

    Public Shared Sub ForceChangeForSecurityHigh(ByVal security As Device.AdminSetting.Permanent.CSecurity, ByVal authSetting As CAuthSetting)
        ' When the security level is high, this turns public user, list display and no-auth
        ' printing off by writing Boolean.FalseString into authSetting in place. Otherwise nothing
        ' changes.
        If security.IsSerurityLevelHigh = False Then
            Return
        End If

        authSetting.AuthMode.PublicUser = Boolean.FalseString
        authSetting.AuthMode.ListOn = Boolean.FalseString
        authSetting.CommonMode.NoAuthPrintOn = Boolean.FalseString
    End Sub

    Public Shared Sub ForceChangeForFromAddress(ByVal OperationLevel As Device.AdminSetting.Permanent.COperationLevel, ByVal BeforeAuthSetting As CAuthSetting, ByVal AfterAuthSetting As CAuthSetting)
        ' Returns without any change unless the before mode is UserAuth, TrackPasswordOnly or
        ' TrackAccount.
        If BeforeAuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuth AndAlso _
           BeforeAuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.TrackPasswordOnly AndAlso _
           BeforeAuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.TrackAccount Then
            Return
        End If

        If AfterAuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuthAndTrack AndAlso _
           AfterAuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.MiddleServer AndAlso _
           AfterAuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.ErrorMode Then
        End If

        ' The value is written in place on the OperationLevel object passed in.
        OperationLevel.FromAddressLock2 = "PriorityUserAddr"
    End Sub

    Public Shared Function CreateRegistTrackListForPackage(ByVal device As DataObjectV53.CDevice) As CTrackInfoCollection
        ' Track counterpart of the package user builder. The pool is 1 to MaxEntry with no offset,
        ' minus the TrackIDs held by Appended or Modified tracks, and tracks with TrackID "0" take
        ' the lowest free ID.
        Dim trackList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
        Dim destTrackList As New CTrackInfoCollection
        Dim trackInfo As CTrackInfo
        Dim beforeTrackInfo As CTrackInfo

        Dim beforeTrackID As Integer = 0
        Dim deviceCollection As List(Of Integer) = New List(Of Integer)
        Dim auNo As Integer = 0
        If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, auNo) Then
            For userNo As Integer = 1 To auNo
                deviceCollection.Add(userNo)
            Next
        End If


        For i As Integer = 0 To trackList.Count - 1
            trackInfo = trackList.Item(i)
            ' An empty or Nothing TrackID becomes "0" on the source track. Tracks with other flags
            ' reach Continue For, which here only moves on to the next item.
            If trackInfo.TrackSetting.TrackID Is Nothing OrElse trackInfo.TrackSetting.TrackID.Equals("") Then
                trackInfo.TrackSetting.TrackID = "0"
            Else
                Select Case trackInfo.EditFlag
                    Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Appended,
                         CEnumDefine.EEditFlag.Modified
                        If Integer.TryParse(trackInfo.TrackSetting.TrackID, beforeTrackID) Then
                            deviceCollection.Remove(beforeTrackID)
                        End If
                    Case Else
                        Continue For
                End Select

            End If
        Next

        For i As Integer = 0 To trackList.Count - 1
            trackInfo = trackList.Item(i)
            '追加
            If trackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Or trackInfo.EditFlag = CEnumDefine.EEditFlag.Appended _
                Or trackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then

                ' Unlike the user version, a track keeps a TrackID it already has, and only "0"
                ' draws from the pool. For example, MaxEntry "3", a Modified track "2" and an
                ' Appended track with "" give the pool 1, 3, so the Appended track gets "1". With
                ' an empty pool the ID stays "0" and is looked up as 0.
                If trackInfo.TrackSetting.TrackID = "0" AndAlso deviceCollection.Count > 0 Then
                    trackInfo.TrackSetting.TrackID = deviceCollection(0).ToString()
                    deviceCollection.RemoveAt(0)
                End If
                beforeTrackInfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(Integer.Parse(trackInfo.TrackSetting.TrackID))
                ' Password clearing works as in CreateRegistTrackList, acting on the source track
                ' before Copy.
                If beforeTrackInfo IsNot Nothing AndAlso trackInfo.TrackSetting.TrackPassword IsNot Nothing AndAlso trackInfo.TrackSetting.TrackPassword.Equals(beforeTrackInfo.TrackSetting.TrackPassword) Then
                    trackInfo.TrackSetting.TrackPassword = Nothing
                End If
                destTrackList.Add(trackInfo.Copy)
                '編集
            ElseIf trackInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                'MFD上で、更新時、同じパスワードの場合、MFD側のパスワードを変更せず、異なる場合、新しいパスワードを設定する。

                beforeTrackInfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(Integer.Parse(trackInfo.TrackSetting.TrackID))
                ' Modified tracks are never renumbered, so a TrackID that was empty is "0" by now
                ' and is looked up as 0.
                If beforeTrackInfo IsNot Nothing AndAlso trackInfo.TrackSetting.TrackPassword IsNot Nothing AndAlso trackInfo.TrackSetting.TrackPassword.Equals(beforeTrackInfo.TrackSetting.TrackPassword) Then
                    trackInfo.TrackSetting.TrackPassword = Nothing
                End If
                destTrackList.Add(trackInfo.Copy)
            End If
        Next
        Return destTrackList

    End Function
End Class

End Namespace
