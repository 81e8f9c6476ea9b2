' Builds the user, track and box lists sent to the device for authentication settings. Most
' builders read EditFlag on each entry of the edited data (DeviceData) and, where needed, look up
' the matching backup entry (DeviceDataB02) by AuthNo or TrackID. An AuthNo or TrackID that is
' Nothing, empty or "0" is treated as not registered, and several methods write "0" into such
' entries. Register builders set a password to Nothing when it equals the backup's, and the
' package variants hand out free numbers from 1 to AuthCapability.MaxEntry. Other helpers handle
' IC card and biometric data, boxes of deleted users or tracks, new private boxes and forced
' security settings.
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter

Namespace SdkLibV613.Converter
    ''' <summary>
    ''' 認証情報に関するパッケージデータを作成するクラス。
    ''' </summary>
    Public Class CAuthDataUtility
        ''' <summary>
        ''' 新規認証データ（ログイン情報）を登録するためのデータを作成する。
        ''' </summary>
        ''' <param name="device">装置データ</param>
        ''' <returns>登録データ</returns>
        Public Shared Function CreateRegistUserList(ByVal device As CDevice) As CUserInfoCollection
            ' Collects every Appended or Modified user. The source entry itself is changed before
            ' it is copied: an empty AuthNo becomes "0", and a password equal to that of the
            ' backup user with the same AuthNo is set to Nothing. Both changes remain in
            ' DeviceData after the call.
            Dim SourceUserList As UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim RegistUserList As UserAuth.CUserInfoCollection = New UserAuth.CUserInfoCollection()

            Dim i As Integer
            Dim SourceUserInfo As CUserInfo
            Dim TargetUserInfo As CUserInfo

            Dim TargetUserInfoB02 As CUserInfo

            For i = 0 To SourceUserList.Count - 1
                SourceUserInfo = SourceUserList.Item(i)

                If SourceUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Or _
                    SourceUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then

                    If SourceUserInfo.AuthUserSetting.AuthNo Is Nothing OrElse _
                        SourceUserInfo.AuthUserSetting.AuthNo.Equals("") Then
                        SourceUserInfo.AuthUserSetting.AuthNo = "0"
                    End If

                    ' The lookup uses the AuthNo as a string, possibly "0". When no backup user
                    ' matches, the password is kept as entered.
                    TargetUserInfoB02 = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(SourceUserInfo.AuthUserSetting.AuthNo)

                    If TargetUserInfoB02 IsNot Nothing AndAlso _
                      SourceUserInfo.AuthUserSetting.Password IsNot Nothing AndAlso SourceUserInfo.AuthUserSetting.Password.Equals(TargetUserInfoB02.AuthUserSetting.Password) Then
                        ' Example: backup password "abc" and edited password "abc" gives Nothing,
                        ' so the copy carries no password; an edited "abd" is sent as is.
                        SourceUserInfo.AuthUserSetting.Password = Nothing
                    End If

                    TargetUserInfo = SourceUserInfo.Copy()
                    RegistUserList.Add(TargetUserInfo)

                End If
            Next

            Return RegistUserList

        End Function
        ''' <summary>
        ''' 新規認証データ（ログイン情報）を登録するためのデータを作成する。
        ''' </summary>
        ''' <param name="device">装置データ</param>
        ''' <returns>登録データ</returns>
        Public Shared Function CreateRegistUserListOmitIcCard(ByVal device As CDevice) As CUserInfoCollection
            ' This works like CreateRegistUserList, except that a Modified user with a real AuthNo
            ' is sent only when it differs from the backup in fields other than card, biometric
            ' and UserAuthData.
            Dim SourceUserList As UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim RegistUserList As UserAuth.CUserInfoCollection = New UserAuth.CUserInfoCollection()

            Dim i As Integer
            Dim SourceUserInfo As CUserInfo
            Dim TargetUserInfo As CUserInfo

            Dim TargetUserInfoB02 As CUserInfo
            Dim isRegist As Boolean

            For i = 0 To SourceUserList.Count - 1
                isRegist = True
                SourceUserInfo = SourceUserList.Item(i)

                If SourceUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Or _
                   SourceUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then

                    ' Appended users and users without a real AuthNo get AuthNo "0". They are
                    ' always registered, since isRegist stays True for them.
                    If SourceUserInfo.AuthUserSetting.AuthNo Is Nothing OrElse _
                       SourceUserInfo.AuthUserSetting.AuthNo.Equals("") OrElse _
                       SourceUserInfo.AuthUserSetting.AuthNo = "0" OrElse _
                       SourceUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then

                        Rem 0以外の認証番号はクリア
                        SourceUserInfo.AuthUserSetting.AuthNo = "0"

                    Else

                        Rem 0以外の認証番号は少なくとも変更されていなければ登録対象としない。
                        TargetUserInfo = SourceUserInfo.Copy()
                        ' The comparison runs on copies of both users with CardAuthData,
                        ' BiometricAuthData and UserAuthData blanked. A difference only in IC card
                        ' or biometric data therefore does not make the user a target. Example: a
                        ' Modified user whose only change is a new card is skipped.
                        TargetUserInfoB02 = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(SourceUserInfo.AuthUserSetting.AuthNo)

                        ' With no backup user for this AuthNo, isRegist stays True and the user is
                        ' sent.
                        If TargetUserInfoB02 IsNot Nothing Then
                        TargetUserInfoB02 = TargetUserInfoB02.Copy
                        TargetUserInfo.AuthUserSetting.CardAuthData = ""
                        TargetUserInfoB02.AuthUserSetting.CardAuthData = ""

                        TargetUserInfo.AuthUserSetting.BiometricAuthData = ""
                        TargetUserInfoB02.AuthUserSetting.BiometricAuthData = ""

                        TargetUserInfo.UserAuthData = Nothing
                        TargetUserInfoB02.UserAuthData = Nothing
                        TargetUserInfo.UserAuthData = New CUserAuthData()
                        TargetUserInfoB02.UserAuthData = New CUserAuthData()

                        If TargetUserInfoB02.Equals(TargetUserInfo) Then isRegist = False
                        End If
                    End If

                    ' The copy sent is taken from the source entry, not from the blanked copy, so
                    ' a registered user still carries its card and biometric data.
                    If isRegist Then RegistUserList.Add(SourceUserInfo.Copy())
                End If
            Next

            Return RegistUserList

        End Function

        ''' <summary>
        ''' ICカードの登録、更新用ユーザーリストを作成する。
        ''' </summary>
        ''' <param name="sourceUserList">装置にある全てのユーザーリスト</param>
        ''' <param name="userList">編集するユーザーリスト</param>
        ''' <returns>登録リスト(新規、変更あり)</returns>
        Public Shared Function CreateIcCardRegiserUserList(ByVal sourceUserList As Device.UserAuth.CUserInfoCollection, _
            ByVal userList As Device.UserAuth.CUserInfoCollection) _
            As Device.UserAuth.CUserInfoCollection

            ' Only users with card data in UserAuthData.AuthData are considered. An Appended user
            ' is always returned; a Modified user is returned only when its AuthData differs from
            ' the source user with the same AuthNo. Other flags give nothing.
            Dim userListEntity As New Device.UserAuth.CUserInfoCollection()
            Dim sourceUser As CUserInfo
            For Each user As CUserInfo In userList

                ' Each user in userList is expected to have UserAuthData set, since AuthData is
                ' read from it directly.
                If user.UserAuthData.AuthData Is Nothing OrElse "".Equals(user.UserAuthData.AuthData) Then
                    Continue For
                End If

                'Multipleの場合V5.6からコモン情報ではなくなった. ver4.8でのインポートデータのため.

                If Not user.UserAuthData Is Nothing AndAlso user.UserAuthData.CardType = "Multiple" Then
                    ' The card type is rewritten on the user in userList itself, before any copy
                    ' is taken, so the caller's list also holds the new value.
                    user.UserAuthData.CardType = "ExtraCardType_143"
                End If

                If user.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    '新規の場合
                    userListEntity.Add(user.Copy())
                ElseIf user.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    '更新の場合、元の値と異なっている対象についてのみ登録する
                    sourceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(user.AuthUserSetting.AuthNo))
                    If Not user.UserAuthData.AuthData.Equals(sourceUser.UserAuthData.AuthData) Then
                        userListEntity.Add(user.Copy())
                    End If
                End If
            Next
            Return userListEntity
        End Function

        ''' <summary>
        ''' ICカードの削除用ユーザーリストを作成する。
        ''' </summary>
        ''' <param name="sourceUserList">装置にある全てのユーザーリスト</param>
        ''' <param name="userList">編集するユーザーリスト</param>
        ''' <returns>削除リスト(新規、変更あり)</returns>
        Public Shared Function CreateIcCardDeleteUserList(ByVal sourceUserList As Device.UserAuth.CUserInfoCollection, _
            ByVal userList As Device.UserAuth.CUserInfoCollection) _
            As Device.UserAuth.CUserInfoCollection

            ' Selects users that are neither Appended nor Deleted, have no card data now, and
            ' whose source user still has card data; these are cards to remove. Example: a
            ' Registered user with empty AuthData whose source AuthData is set is returned.
            Dim userListEntity As New Device.UserAuth.CUserInfoCollection()
            Dim sourceUser As CUserInfo
            For Each user As CUserInfo In userList
                If user.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso user.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    If (user.UserAuthData.AuthData Is Nothing OrElse "".Equals(user.UserAuthData.AuthData)) Then
                        ' AuthNo must be numeric for Convert.ToInt32. A missing source user just
                        ' means there is no card to delete.
                        sourceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(user.AuthUserSetting.AuthNo))
                        If Not sourceUser Is Nothing AndAlso Not sourceUser.UserAuthData Is Nothing AndAlso Not String.IsNullOrEmpty(sourceUser.UserAuthData.AuthData) Then

                            'カードデータあり
                            If Not user.UserAuthData Is Nothing AndAlso user.UserAuthData.CardType = "Multiple" Then
                                ' The "Multiple" card type is rewritten here as in the register
                                ' builder, on the user object taken from userList.
                                user.UserAuthData.CardType = "ExtraCardType_143"
                            End If

                            userListEntity.Add(user)

                        End If
                    End If
                End If
            Next
            Return userListEntity
        End Function

        ''' <summary>
        ''' 生態認証 Au102の登録、更新用ユーザーリストを作成する。
        ''' </summary>
        ''' <param name="sourceUserList">装置にある全てのユーザーリスト</param>
        ''' <param name="userList">編集するユーザーリスト</param>
        ''' <returns>登録リスト(新規、変更あり)</returns>
        Public Shared Function CreateBiometricRegiserUserList_Au102(ByVal sourceUserList As Device.UserAuth.CUserInfoCollection, _
            ByVal userList As Device.UserAuth.CUserInfoCollection) _
            As Device.UserAuth.CUserInfoCollection

            ' A user can be returned up to twice, once for each biometric area. AuthDataArea is
            ' set to "FirstArea" or "SecondArea" on the user just before each copy, so each copy
            ' names the area it carries.
            Dim userListEntity As New Device.UserAuth.CUserInfoCollection()
            Dim sourceUser As CUserInfo
            For Each user As CUserInfo In userList
                ' 第1領域
                If user.UserAuthData.AuthData Is Nothing = False AndAlso _
                    Not "".Equals(user.UserAuthData.AuthData) Then

                    If user.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        '新規の場合
                        user.UserAuthData.AuthDataArea = "FirstArea"
                        userListEntity.Add(user.Copy())
                    ElseIf user.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        '更新の場合、元の値と異なっている対象についてのみ登録する
                        sourceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(user.AuthUserSetting.AuthNo))
                        ' A Modified user is added for the first area only when AuthData differs
                        ' from the source user with the same numeric AuthNo; that source user must
                        ' exist.
                        If Not user.UserAuthData.AuthData.Equals(sourceUser.UserAuthData.AuthData) Then
                            user.UserAuthData.AuthDataArea = "FirstArea"
                            userListEntity.Add(user.Copy())
                        End If
                    End If
                End If

                ' 第2領域
                If user.UserAuthData.AuthData2 Is Nothing = False Then
                    ' Continue For skips only the second area here, because the second area is the
                    ' last step of the loop body.
                    If "".Equals(user.UserAuthData.AuthData2) Then
                        Continue For
                    End If

                    If user.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        '新規の場合
                        user.UserAuthData.AuthDataArea = "SecondArea"
                        userListEntity.Add(user.Copy())
                    ElseIf user.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        '更新の場合、元の値と異なっている対象についてのみ登録する
                        sourceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(user.AuthUserSetting.AuthNo))
                        ' A Modified user is added for the second area only when AuthData2 differs
                        ' from the source user's AuthData2.
                        If Not user.UserAuthData.AuthData2.Equals(sourceUser.UserAuthData.AuthData2) Then
                            user.UserAuthData.AuthDataArea = "SecondArea"
                            userListEntity.Add(user.Copy())
                        End If
                    End If
                End If
            Next
            Return userListEntity
        End Function

        ''' <summary>
        ''' 生態認証 Au102の削除用ユーザーリストを作成する。
        ''' </summary>
        ''' <param name="sourceUserList">装置にある全てのユーザーリスト</param>
        ''' <param name="userList">編集するユーザーリスト</param>
        ''' <returns>削除リスト(新規、変更あり)</returns>
        Public Shared Function CreateBiometricDeleteUserList_Au102(ByVal sourceUserList As Device.UserAuth.CUserInfoCollection, _
            ByVal userList As Device.UserAuth.CUserInfoCollection) _
            As Device.UserAuth.CUserInfoCollection

            ' Checks each area separately, so one user can be returned twice: once for each area
            ' whose data is now empty while the source user still has data there.
            Dim userListEntity As New Device.UserAuth.CUserInfoCollection()
            Dim sourceUser As CUserInfo
            For Each user As CUserInfo In userList
                If user.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso user.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    If user.UserAuthData.AuthData Is Nothing OrElse "".Equals(user.UserAuthData.AuthData) Then
                        sourceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(user.AuthUserSetting.AuthNo))
                        If Not sourceUser Is Nothing AndAlso Not sourceUser.UserAuthData Is Nothing AndAlso Not String.IsNullOrEmpty(sourceUser.UserAuthData.AuthData) Then
                            '第1領域データあり
                            user.UserAuthData.AuthDataArea = "FirstArea"
                            ' AuthDataArea is set before the copy, so the copy names the area to
                            ' delete.
                            userListEntity.Add(user.Copy())
                        End If
                    End If
                End If
                If user.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso user.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    ' The second area test repeats the flag check of the first and does not depend
                    ' on whether the first area was added.
                    If user.UserAuthData.AuthData2 Is Nothing OrElse "".Equals(user.UserAuthData.AuthData2) Then
                        sourceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(user.AuthUserSetting.AuthNo))
                        If Not sourceUser Is Nothing AndAlso Not sourceUser.UserAuthData Is Nothing AndAlso Not String.IsNullOrEmpty(sourceUser.UserAuthData.AuthData2) Then
                            '第2領域データあり
                            user.UserAuthData.AuthDataArea = "SecondArea"
                            userListEntity.Add(user.Copy())
                        End If
                    End If
                End If
            Next
            Return userListEntity
        End Function

        ''' <summary>
        ''' 新規認証データ（ユーザーリスト）を登録するためのデータを作成する。
        ''' </summary>
        ''' <param name="device">装置データ</param>
        ''' <returns>登録データ</returns>
        Public Shared Function CreateAppendUserList( _
            ByVal device As CDevice _
            ) As CUserInfoCollection

            ' Collects only Appended users. A Nothing or empty AuthNo is set to "0" on the source
            ' entry before it is copied.
            Dim SourceUserList As UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim RegistUserList As UserAuth.CUserInfoCollection = New UserAuth.CUserInfoCollection()

            Dim i As Integer
            Dim SourceUserInfo As CUserInfo
            Dim TargetUserInfo As CUserInfo
            For i = 0 To SourceUserList.Count - 1
                SourceUserInfo = SourceUserList.Item(i)
                If SourceUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If SourceUserInfo.AuthUserSetting.AuthNo Is Nothing OrElse _
                        SourceUserInfo.AuthUserSetting.AuthNo.Equals("") Then
                        SourceUserInfo.AuthUserSetting.AuthNo = "0"
                    End If

                    TargetUserInfo = SourceUserInfo.Copy()
                    RegistUserList.Add(TargetUserInfo)
                End If
            Next

            Return RegistUserList

        End Function

        ''' <summary>
        ''' 生態認証Au102用新規認証データを登録するためのデータを作成する.
        ''' </summary>
        ''' <param name="userList">装置データ</param>
        ''' <returns>登録データ</returns>
        Public Shared Function CreateBiometricRegiserUserList_Au102_Restore(ByVal userList As UserAuth.CUserInfoCollection) As UserAuth.CUserInfoCollection

            ' Unlike CreateBiometricRegiserUserList_Au102, there is no EditFlag test and no source
            ' comparison: every user with data in an area is returned once for that area.
            Dim registUserList As New UserAuth.CUserInfoCollection()

            For Each sourceUserInfo As UserAuth.CUserInfo In userList
                '第1領域
                If sourceUserInfo.UserAuthData.AuthData Is Nothing = False AndAlso _
                    Not "".Equals(sourceUserInfo.UserAuthData.AuthData) Then

                    sourceUserInfo.UserAuthData.AuthDataArea = "FirstArea"
                    registUserList.Add(sourceUserInfo.Copy())
                End If

                '第2領域
                If sourceUserInfo.UserAuthData.AuthData2 Is Nothing = False Then
                    ' An empty second area skips to the next user; the first-area copy, if any,
                    ' has already been added.
                    If "".Equals(sourceUserInfo.UserAuthData.AuthData2) Then
                        Continue For
                    End If

                    sourceUserInfo.UserAuthData.AuthDataArea = "SecondArea"
                    registUserList.Add(sourceUserInfo.Copy())
                End If
            Next

            Return registUserList

        End Function

        ''' <summary>
        ''' 全件ユーザーリストより登録済み認証データのユーザー情報だけを返す。
        ''' </summary>
        ''' <param name="_UserInfoCollection"></param>
        ''' <returns></returns>
        Public Shared Function GetRegisteredData( _
                       ByVal _UserInfoCollection As UserAuth.CUserInfoCollection) As UserAuth.CUserInfoCollection

            ' Nothing, empty and "0" AuthNo all count as not registered; any other value, even a
            ' non-numeric one, is copied into the result. The input must not be Nothing, since
            ' Count is read directly.
            Dim vResult As New UserAuth.CUserInfoCollection

            Dim UserInfoCollection As UserAuth.CUserInfoCollection = _UserInfoCollection
            For index As Integer = 0 To UserInfoCollection.Count - 1
                Dim UserInfo As UserAuth.CUserInfo = UserInfoCollection.Item(index)

                Dim authno As String = UserInfo.AuthUserSetting.AuthNo

                If authno Is Nothing Then
                    '登録なし
                Else
                    If authno.Equals("") Then
                        '登録なし

                    ElseIf authno.Equals("0") Then
                        '登録なし

                    Else
                        '登録あり
                        vResult.Add(UserInfo.Copy)

                    End If
                End If

            Next

            Return vResult
        End Function

        ''' <summary>
        ''' 全件トラックリストより登録済み認証データのユーザー情報だけを返す。
        ''' </summary>
        ''' <param name="_TrackInfoCollection"></param>
        ''' <returns></returns>
        Public Shared Function GetRegisteredData( _
                          ByVal _TrackInfoCollection As UserAuth.CTrackInfoCollection) As UserAuth.CTrackInfoCollection

            ' This uses the same rule for tracks, based on TrackID: Nothing, empty and "0" are
            ' left out and every other value is copied.
            Dim vResult As New UserAuth.CTrackInfoCollection

            Dim TrackInfoCollection As UserAuth.CTrackInfoCollection = _TrackInfoCollection
            For index As Integer = 0 To TrackInfoCollection.Count - 1
                Dim TrackInfo As UserAuth.CTrackInfo = TrackInfoCollection.Item(index)

                Dim trackid As String = TrackInfo.TrackSetting.TrackID

                If trackid Is Nothing Then
                    '登録なし
                Else
                    If trackid.Equals("") Then
                        '登録なし

                    ElseIf trackid.Equals("0") Then
                        '登録なし

                    Else
                        '登録あり
                        vResult.Add(TrackInfo.Copy)

                    End If
                End If

            Next

            Return vResult
        End Function

        ''' <summary>
        ''' 認証設定情報(Ver4.8以前)から管理設定パブリックユーザーを取得し、ユーザー情報クラスを返す。
        ''' </summary>
        ''' <param name="_AuthSetting"></param>
        ''' <returns></returns>
        Public Shared Function GetPublicUserSetting(ByVal _AuthSetting As UserAuth.CAuthSetting) As UserAuth.CUserInfo
            ' Wraps a copy of PublicUserSetting in a new CUserInfo; every other field keeps the
            ' value given by the CUserInfo constructor.
            Dim vResult As New UserAuth.CUserInfo
            vResult.AuthUserSetting = _AuthSetting.PublicUserSetting.Copy

            Return vResult

        End Function


        ''' <summary>
        ''' 登録データを作成する。
        ''' </summary>
        ''' <param name="device">装置データ</param>
        ''' <returns>登録データ</returns>
        Public Shared Function CreateRegistPublicUserSetting(ByVal device As CDevice) As UserAuth.CUserInfo

            ' This is the same wrapping, taken from the edited device data's AuthSetting.
            Dim vResult As New UserAuth.CUserInfo
            vResult.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy

            Return vResult

        End Function

        ''' <summary>
        ''' 操作パネル表示用トラックデータリストに登録するデータを作成する。
        ''' </summary>
        ''' <param name="device">装置データ</param>
        ''' <returns>登録データ</returns>
        Public Shared Function CreateRegistTrackList(ByVal device As CDevice) As UserAuth.CTrackInfoCollection

            ' This is the track counterpart of CreateRegistUserList. Appended or Modified tracks
            ' are collected, an empty TrackID is written as "0", and a TrackPassword equal to the
            ' backup track's is set to Nothing before the copy.
            Dim SourceTrackList As UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim RegistTrackList As UserAuth.CTrackInfoCollection = New UserAuth.CTrackInfoCollection()

            Dim i As Integer
            Dim SourceTrackInfo As UserAuth.CTrackInfo
            Dim TargetTrackInfo As UserAuth.CTrackInfo

            Dim TargetTrackInfoB02 As UserAuth.CTrackInfo

            For i = 0 To SourceTrackList.Count - 1
                SourceTrackInfo = SourceTrackList.Item(i)

                If SourceTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Or _
                    SourceTrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then

                    If SourceTrackInfo.TrackSetting.TrackID Is Nothing OrElse _
                        SourceTrackInfo.TrackSetting.TrackID.Equals("") Then
                        SourceTrackInfo.TrackSetting.TrackID = "0"
                    End If

                    ' The backup track is found by the TrackID just normalised, so a "0" ID only
                    ' matches a backup track stored under "0".
                    TargetTrackInfoB02 = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(SourceTrackInfo.TrackSetting.TrackID)

                    If TargetTrackInfoB02 IsNot Nothing AndAlso _
                      SourceTrackInfo.TrackSetting.TrackPassword IsNot Nothing AndAlso SourceTrackInfo.TrackSetting.TrackPassword.Equals(TargetTrackInfoB02.TrackSetting.TrackPassword) Then
                        SourceTrackInfo.TrackSetting.TrackPassword = Nothing
                    End If

                    TargetTrackInfo = SourceTrackInfo.Copy()

                    RegistTrackList.Add(TargetTrackInfo)

                End If
            Next

            Return RegistTrackList

        End Function

        ''' <summary>
        ''' 新規登録用トラックデータリストを作成する。
        ''' </summary>
        ''' <param name="device">装置データ</param>
        ''' <returns>登録データ</returns>
        Public Shared Function CreateAppendTrackList( _
            ByVal device As CDevice _
            ) As UserAuth.CTrackInfoCollection

            ' Collects only Appended tracks. A Nothing or empty TrackID becomes "0" on the source
            ' entry before it is copied.
            Dim SourceTrackList As UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim AppendTrackList As UserAuth.CTrackInfoCollection = New UserAuth.CTrackInfoCollection()

            Dim TargetTrackInfo As UserAuth.CTrackInfo
            Dim i As Integer
            For i = 0 To SourceTrackList.Count - 1
                TargetTrackInfo = SourceTrackList.Item(i)
                If TargetTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If TargetTrackInfo.TrackSetting.TrackID Is Nothing OrElse _
                        TargetTrackInfo.TrackSetting.TrackID.Equals("") Then
                        TargetTrackInfo.TrackSetting.TrackID = "0"
                    End If
                    AppendTrackList.Add(TargetTrackInfo.Copy)
                End If
            Next

            Return AppendTrackList

        End Function

        ''' <summary>
        ''' 削除用ユーザーデータリストを作成する。
        ''' </summary>
        ''' <param name="device">装置データ</param>
        ''' <returns>削除データ</returns>
        Public Shared Function CreateDeleteUserList( _
            ByVal device As CDevice _
            ) As UserAuth.CUserInfoCollection

            ' Deleted users are returned only when they have a real AuthNo; a user never given a
            ' number has nothing to remove from the device.
            Dim SourceUserList As UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim DeleteUserList As UserAuth.CUserInfoCollection = New UserAuth.CUserInfoCollection()

            Dim i As Integer
            Dim TargetUserInfo As UserAuth.CUserInfo
            For i = 0 To SourceUserList.Count - 1
                TargetUserInfo = SourceUserList.Item(i)
                If TargetUserInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If Not TargetUserInfo.AuthUserSetting.AuthNo Is Nothing AndAlso _
                        Not TargetUserInfo.AuthUserSetting.AuthNo.Equals("") AndAlso _
                        Not TargetUserInfo.AuthUserSetting.AuthNo.Equals("0") Then
                        DeleteUserList.Add(TargetUserInfo.Copy())
                    End If
                End If
            Next

            Return DeleteUserList

        End Function

        ''' <summary>
        ''' ユーザーからパブリックユーザーへの登録 ボックス リスト作成
        ''' </summary>
        ''' <param name="device">装置データ</param>
        ''' <returns>パブリックユーザーへ変更するボックス リスト データ</returns>
        Public Shared Function CreateChangeToPublicUserList( _
            ByVal device As CDevice) _
            As CUserBoxList

            ' For every Deleted user with a real AuthNo, copies each box that the backup box list
            ' shows as owned by that user's UserName.
            Dim SourceUserList As UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim ChangeToPublicUserBoxList As CUserBoxList = New CUserBoxList()

            Dim i As Integer
            Dim TargetUserInfo As UserAuth.CUserInfo
            Dim authno As String

            For i = 0 To SourceUserList.Count - 1
                TargetUserInfo = SourceUserList.Item(i)
                If TargetUserInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If Not TargetUserInfo.AuthUserSetting.AuthNo Is Nothing AndAlso _
                        Not TargetUserInfo.AuthUserSetting.AuthNo.Equals("") AndAlso _
                        Not TargetUserInfo.AuthUserSetting.AuthNo.Equals("0") Then

                        '論理削除情報からユーザーID、パスワードのない認証番号を取得する
                        '該当ユーザーの所有ユーザーボックスリストの取得
                        authno = TargetUserInfo.AuthUserSetting.AuthNo

                        'ここでのオーナーユーザー名は論理削除情報のユーザー名=処理前データのユーザー名である
                        Dim OwnerUserBoxList As CUserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByOwner(TargetUserInfo.AuthUserSetting.UserName)

                        '取得した所有ユーザーボックスリストをパブリックユーザーへ移行するボックスリストに追加
                        For Each ownerBox As CBoxInfo In OwnerUserBoxList
                            ' A user owning no boxes adds nothing; each owned box is added as a
                            ' copy.
                            ChangeToPublicUserBoxList.Add(ownerBox.Copy)
                        Next

                    End If
                End If
            Next

            Return ChangeToPublicUserBoxList
        End Function

        ''' <summary>
        ''' グループから【パブリックユーザー】への登録ボックスリストデータ作成
        ''' </summary>
        ''' <param name="device">装置データ</param>
        ''' <returns>パブリックユーザーへ変更するボックス リスト データ</returns>
        Public Shared Function CreateChangeGroupToPublicUserBoxList(ByVal device As CDevice) As CUserBoxList

            ' This is the track version of CreateChangeToPublicUserList. Boxes are found in the
            ' backup box list by the deleted track's TrackID, not by a user name.
            Dim SourceTrackList As UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim ChangeToPublicUserBoxList As CUserBoxList = New CUserBoxList()

            Dim i As Integer
            Dim TargetTrackInfo As UserAuth.CTrackInfo
            Dim trackid As String
            For i = 0 To SourceTrackList.Count - 1

                TargetTrackInfo = SourceTrackList.Item(i)

                '論理削除情報からユーザーID、パスワードのない認証番号を取得する
                '該当ユーザーの所有ユーザーボックスリストの取得
                If TargetTrackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If TargetTrackInfo.TrackSetting.TrackID IsNot Nothing AndAlso _
                        Not TargetTrackInfo.TrackSetting.TrackID.Equals("") AndAlso _
                        Not TargetTrackInfo.TrackSetting.TrackID.Equals("0") Then

                        trackid = TargetTrackInfo.TrackSetting.TrackID
                        ' Only Deleted tracks with a TrackID other than Nothing, empty or "0"
                        ' reach this lookup.
                        Dim OwnerUserBoxList As CUserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByTrackID(trackid)

                        '取得した所有ユーザーボックスリストをパブリックユーザーへ移行するボックスリストに追加
                        For Each ownerBox As CBoxInfo In OwnerUserBoxList
                            ChangeToPublicUserBoxList.Add(ownerBox.Copy)
                        Next

                    End If
                End If
            Next

            Return ChangeToPublicUserBoxList

        End Function

        ''' <summary>
        ''' 削除用トラックデータリストを作成する。
        ''' </summary>
        ''' <param name="device">装置データ</param>
        ''' <returns>削除データ</returns>
        Public Shared Function CreateDeleteTrackList( _
            ByVal device As CDevice _
            ) As UserAuth.CTrackInfoCollection

            ' Deleted tracks are returned only when they have a real TrackID, in the same way as
            ' CreateDeleteUserList.
            Dim SourceTrackList As UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim DeleteTrackList As UserAuth.CTrackInfoCollection = New UserAuth.CTrackInfoCollection()

            Dim TargetTrackInfo As UserAuth.CTrackInfo
            Dim i As Integer
            For i = 0 To SourceTrackList.Count - 1
                TargetTrackInfo = SourceTrackList.Item(i)
                If TargetTrackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If Not TargetTrackInfo.TrackSetting.TrackID Is Nothing AndAlso _
                        Not TargetTrackInfo.TrackSetting.TrackID.Equals("") AndAlso _
                        Not TargetTrackInfo.TrackSetting.TrackID.Equals("0") Then
                        DeleteTrackList.Add(TargetTrackInfo.Copy)
                    End If
                End If
            Next

            Return DeleteTrackList

        End Function

        ''' <summary>
        ''' 新規認証データ登録完了後のデータをユーザーリスト、トラックリストに反映する。
        ''' </summary>
        ''' <param name="sourceUserList">処理前装置のユーザーデータを持つユーザーリスト</param>
        ''' <param name="destUserList">処理後装置のユーザーリスト</param>
        Public Shared Sub UpdateAuthNo( _
            ByVal sourceUserList As UserAuth.CUserInfoCollection, _
            ByVal destUserList As UserAuth.CUserInfoCollection _
            )

            '処理前バックアップに登録されているUserInfoのユーザー名をキーとしたテーブル作成
            Dim keyValue As Hashtable = New Hashtable()

            ' Maps UserName to AuthNo from sourceUserList, then writes that AuthNo into every dest
            ' user with the same name, both in AuthUserSetting and UserAuthData. A repeated name
            ' in the source keeps the last AuthNo seen. Every source user needs a non-Nothing
            ' UserName to serve as a key.
            Dim sourceUser As UserAuth.CUserInfo
            Dim destUser As UserAuth.CUserInfo
            Dim authNo As String
            For Each sourceUser In sourceUserList
                keyValue.Item(sourceUser.AuthUserSetting.UserName) = sourceUser.AuthUserSetting.AuthNo
            Next

            'ユーザー名をキーとして装置現在のユーザーリストに認証番号を上書き
            For Each destUser In destUserList
                ' A missing name gives Nothing from the Hashtable, which Convert.ToString turns
                ' into an empty string. Users with no match, or whose source AuthNo is empty, keep
                ' their current number.
                authNo = Convert.ToString(keyValue.Item(destUser.AuthUserSetting.UserName))
                If authNo.Length > 0 Then
                    destUser.AuthUserSetting.AuthNo = authNo
                    destUser.UserAuthData.AuthNo = authNo
                End If
            Next

        End Sub

        ''' <summary>
        ''' 登録ボックスリストデータ作成
        ''' </summary>
        ''' <param name="appendUserList">認証データリスト</param>
        ''' <param name="existBoxList">バックアップ対象の全ボックス リスト(データ無し、掲示板ボックス含む)</param>
        ''' <param name="bulletinBoardBoxIDList">Ver4.9拡張 掲示板登録ボックスID</param>
        ''' <returns>登録ボックス リスト</returns>
        Public Shared Function CreateRegistBoxList(ByVal appendUserList As CUserInfoCollection, _
                                                    ByVal existBoxList As CUserBoxList, _
                                                    ByVal bulletinBoardBoxIDList As ArrayList) As Box.CUserBoxList

            ' Creates a new private box for each Appended or Registered user that may own at least
            ' one box. The owner is the user, the name is the user's AuthNo, and the box has no
            ' valid password.
            Dim userBoxList As Box.CUserBoxList = New Box.CUserBoxList

            '登録データが無ければ戻る
            If appendUserList Is Nothing OrElse appendUserList.Count = 0 Then
                Return userBoxList
            End If

            '空きボックスIDを取得
            Dim emptyBoxIdList As ArrayList = existBoxList.GetEmptyBoxId(appendUserList.Count, bulletinBoardBoxIDList)

            For i As Integer = 0 To appendUserList.Count - 1
                Dim userInfo As UserAuth.CUserInfo = appendUserList.Item(i)
                '新規登録か無変更のもの
                If (userInfo.EditFlag = Common.CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = Common.CEnumDefine.EEditFlag.Registered) Then
                    'ボックス登録数が無制限か、リミットの範囲内なら追加
                    If Not (userInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn) OrElse _
                        (userInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn And userInfo.AuthUserSetting.BoxNumberLimit.LimitValue > 0) Then
                        Dim boxInfo As New Box.CBoxInfo
                        boxInfo.BoxID = Convert.ToString(emptyBoxIdList(i))       'ユニークなボックスIDを
                        boxInfo.CreateInf.UserName = userInfo.AuthUserSetting.UserName  'ユーザー(オーナー)名
                        boxInfo.ComInf.BoxAttribute.Attribute = "Private"               '属性
                        boxInfo.ComInf.BoxName = userInfo.AuthUserSetting.AuthNo        '名称（中身は認証番号）
                        boxInfo.ValidPassword = "False"
                        userBoxList.Add(boxInfo.Copy)
                    End If
                End If
            Next

            Return userBoxList
        End Function

        ''' <summary>
        ''' Only when the high security level is set, switches off the public user, the user-list
        ''' panel and printing without a login password in authSetting. These settings are written
        ''' as the string "False"; other settings are left as they are.
        ''' </summary>
        Public Shared Sub ForceChangeForSecurityHigh(ByVal security As CSecurity, ByVal authSetting As UserAuth.CAuthSetting)
            If Not security.IsSerurityLevelHigh Then
                'ハイセキュリティーでなければ、何もしない
                Return
            End If

            'パブリックユーザー
            authSetting.AuthMode.PublicUser = "False"
            'ユーザーリストパネル表示
            authSetting.AuthMode.ListOn = "False"
            'ログインパスワードなし認証印刷
            '２段階認証がなしのとき都度読み込み専用
            authSetting.CommonMode.NoAuthPrintOn = "False"


        End Sub


        ''' <summary>
        ''' ETC From_Address操作制限情報変更に対応
        ''' </summary>
        ''' <param name="OperationLevel"></param>
        ''' <param name="BeforeAuthSetting"></param>
        ''' <param name="AfterAuthSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub ForceChangeForFromAddress(ByVal OperationLevel As COperationLevel, _
                                                     ByVal BeforeAuthSetting As UserAuth.CAuthSetting, _
                                                     ByVal AfterAuthSetting As UserAuth.CAuthSetting)
            ' Returns early unless the previous SimpleAuthenticateMode is None, UserAuth or
            ' MiddleServer. In those three cases FromAddressLock2 is set to "PriorityUserAddr",
            ' whatever the new mode is.
            If BeforeAuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.None AndAlso _
               BeforeAuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuth AndAlso _
               BeforeAuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer Then
                'シンプル認証以外ならスルー
                Exit Sub
            End If


            If AfterAuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuth AndAlso _
               AfterAuthSetting.SimpleAuthenticateMode <> UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack AndAlso _
               AfterAuthSetting.SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.None Then
                'ICカード＆ユーザー情報を除く認証 の場合に実行 
            End If

            OperationLevel.FromAddressLock2 = "PriorityUserAddr"

        End Sub

        ''' <summary>
        ''' 新規登録用トラックデータリストを作成する。
        ''' </summary>
        ''' <param name="device">装置データ</param>
        ''' <returns>登録データ</returns>
        Public Shared Function CreateRegistTrackListForPackage(ByVal device As CDevice) As UserAuth.CTrackInfoCollection
            ' Hands out free TrackIDs. The pool starts as 1 to MaxEntry, IDs held by existing
            ' tracks are removed, and each Appended or Modified track whose TrackID is "0" takes
            ' the lowest free one. Example: MaxEntry 5 and tracks holding 2 and 3 leave 1, 4 and
            ' 5, so two new tracks get 1 and 4.
            Dim SourceTrackList As UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim RegistTrackList As UserAuth.CTrackInfoCollection = New UserAuth.CTrackInfoCollection()
            Dim trackIdCounterList As New List(Of Integer)
            Dim counter As Integer = 0

            Dim strMaxEntry As String = device.DeviceData.Authentication.AuthCapability.MaxEntry
            Dim MaxEntry As Integer
            ' If MaxEntry is not an integer the pool stays empty, and new tracks keep TrackID "0".
            If Integer.TryParse(strMaxEntry, MaxEntry) Then
                For i As Integer = 1 To MaxEntry
                    trackIdCounterList.Add(i)
                Next
            End If

            '1度ループを回して置き換え表等に既にあるトラックIDを排除する
            Dim SourceTrackInfo As UserAuth.CTrackInfo
            For i As Integer = 0 To SourceTrackList.Count - 1
                SourceTrackInfo = SourceTrackList.Item(i)
                If SourceTrackInfo.TrackSetting.TrackID Is Nothing OrElse _
                    SourceTrackInfo.TrackSetting.TrackID.Equals("") Then
                    ' Empty IDs are normalised to "0" here, so the second loop can find them by
                    ' comparing with "0".
                    SourceTrackInfo.TrackSetting.TrackID = "0"
                Else
                    Select Case SourceTrackInfo.EditFlag
                        ' Only these flags reserve their IDs. Delete IDs stay free to
                        ' hand out, and non-numeric IDs are skipped by TryParse.
                        Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended
                            ' List.Remove drops only the first match and does nothing for an ID
                            ' outside 1 to MaxEntry.
                            If Integer.TryParse(SourceTrackInfo.TrackSetting.TrackID, counter) Then
                                trackIdCounterList.Remove(counter)
                            End If
                        Case Else
                            Continue For
                    End Select
                End If
            Next

            For i As Integer = 0 To SourceTrackList.Count - 1
                SourceTrackInfo = SourceTrackList.Item(i)
                If SourceTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Or _
                    SourceTrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then

                    ' The pool was filled in ascending order and only loses items, so item 0 is
                    ' always the lowest free ID. Once the pool runs out, further new tracks keep
                    ' "0".
                    If SourceTrackInfo.TrackSetting.TrackID = "0" AndAlso trackIdCounterList.Count > 0 Then
                        SourceTrackInfo.TrackSetting.TrackID = trackIdCounterList(0).ToString()
                        trackIdCounterList.RemoveAt(0)
                    End If
                    'パスワードの空を上書きするのを防止
                    Dim TargetTrackInfoB02 As UserAuth.CTrackInfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(SourceTrackInfo.TrackSetting.TrackID)
                    ' This applies the same password rule as CreateRegistTrackList, using the
                    ' TrackID just assigned.
                    If TargetTrackInfoB02 IsNot Nothing AndAlso _
                      SourceTrackInfo.TrackSetting.TrackPassword IsNot Nothing AndAlso _
                      SourceTrackInfo.TrackSetting.TrackPassword.Equals(TargetTrackInfoB02.TrackSetting.TrackPassword) Then
                        SourceTrackInfo.TrackSetting.TrackPassword = Nothing
                    End If

                    RegistTrackList.Add(SourceTrackInfo.Copy())

                End If
            Next
            Return RegistTrackList

        End Function

        ''' <summary>
        ''' Ver4.8.0インポート用に新規認証データ（ログイン情報）を登録するためのデータを作成する。
        ''' 認証番号、ボックスIDが被ったものは新規で採番する。
        ''' </summary>
        ''' <param name="device">装置データ</param>
        ''' <returns>登録データ</returns>
        Public Shared Function CreateRegistUserListForPackage(ByVal device As CDevice) As CUserInfoCollection

            ' Takes Appended and Modified users as they are, without renumbering. The only change
            ' is the password rule of CreateRegistUserList: a password equal to the backup user's
            ' is set to Nothing on the source entry.
            Dim SourceUserList As UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim RegistUserList As UserAuth.CUserInfoCollection = New UserAuth.CUserInfoCollection()

            Dim TargetUserInfoB02 As CUserInfo
            For i As Integer = 0 To SourceUserList.Count - 1
                Dim SourceUserInfo As CUserInfo = SourceUserList.Item(i)
                If SourceUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Or _
                    SourceUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then

                    TargetUserInfoB02 = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(SourceUserInfo.AuthUserSetting.AuthNo)
                    'パスワードの空を上書きするのを防止
                    If TargetUserInfoB02 IsNot Nothing AndAlso _
                      SourceUserInfo.AuthUserSetting.Password IsNot Nothing AndAlso _
                      SourceUserInfo.AuthUserSetting.Password.Equals(TargetUserInfoB02.AuthUserSetting.Password) Then
                        SourceUserInfo.AuthUserSetting.Password = Nothing
                    End If

                    RegistUserList.Add(SourceUserInfo.Copy())

                End If
            Next
            Return RegistUserList
        End Function

        ''' <summary>
        ''' Ver4.9.5インポート用に新規認証データ（ログイン情報）を登録するためのデータを作成する。
        ''' </summary>
        ''' <param name="device">装置データ</param>
        ''' <returns>登録データ</returns>
        Public Shared Function CreateRegistUserListOmitIcCardForPackage(ByVal device As CDevice) As CUserInfoCollection

            ' Combines the number pool of CreateRegistTrackListForPackage with the card-blind
            ' comparison of CreateRegistUserListOmitIcCard.
            Dim registUserList As New CUserInfoCollection()

            Dim maxAuthNo As Integer          'Eco-AccountingでExportUserAuthenticationCollectionが処理前の最大AuthNoを持っている場合がある
            Dim authNoCounterList As New List(Of Integer)
            Dim counter As Integer = 0
            Dim userInfoCollection As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            '装置の最大認証数を追加する
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, maxAuthNo) Then
                For i As Integer = 1 To maxAuthNo
                    ' counter is 0 at this point, so the pool is exactly 1 to MaxEntry; counter is
                    ' reused below as the TryParse output.
                    authNoCounterList.Add(i + counter)
                Next
            End If

            ' 1度ループを回して置き換え表等に既にある認証番号を排除する
            For i As Integer = 0 To userInfoCollection.Count - 1
                Dim sourceUserInfo As CUserInfo = userInfoCollection.Item(i)
                If sourceUserInfo.AuthUserSetting.AuthNo Is Nothing OrElse _
                   sourceUserInfo.AuthUserSetting.AuthNo.Equals("") OrElse _
                   sourceUserInfo.AuthUserSetting.AuthNo = "0" Then
                    ' Unset numbers are normalised to "0" on the source entry and reserve nothing
                    ' in the pool.
                    sourceUserInfo.AuthUserSetting.AuthNo = "0"
                    Continue For
                End If

                Select Case sourceUserInfo.EditFlag
                    ' Only Registered and Modified users reserve their number. An Appended user's
                    ' number stays in the pool, because the second loop renumbers every Appended
                    ' user.
                    Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                        If Integer.TryParse(sourceUserInfo.AuthUserSetting.AuthNo, counter) Then
                            authNoCounterList.Remove(counter)
                        End If
                    Case Else
                        Continue For
                End Select
            Next

            For i As Integer = 0 To userInfoCollection.Count - 1
                Dim isRegist As Boolean = True
                Dim sourceUserInfo As CUserInfo = userInfoCollection.Item(i)
                If sourceUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
                    sourceUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then

                    If sourceUserInfo.AuthUserSetting.AuthNo Is Nothing OrElse _
                       sourceUserInfo.AuthUserSetting.AuthNo.Equals("") OrElse _
                       sourceUserInfo.AuthUserSetting.AuthNo = "0" OrElse _
                       sourceUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then

                        ' Example: MaxEntry 3 with a Registered user holding 2 leaves 1 and 3, so
                        ' an Appended user with AuthNo 2 is given 1 and the next new user gets 3.
                        ' With the pool empty, the user keeps its current value, which may be "0".
                        If authNoCounterList.Count > 0 Then
                            sourceUserInfo.AuthUserSetting.AuthNo = authNoCounterList(0).ToString()
                            authNoCounterList.RemoveAt(0)
                        End If

                    Else
                        ' tmpInfo is copied before any blanking, so blanking touches only the two
                        ' comparison copies and never the data that is sent.
                        Dim tmpInfo As CUserInfo = sourceUserInfo.Copy()
                        Dim TargetUserInfoB02 As CUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(sourceUserInfo.AuthUserSetting.AuthNo)

                        If TargetUserInfoB02 IsNot Nothing Then
                        TargetUserInfoB02 = TargetUserInfoB02.Copy
                        tmpInfo.AuthUserSetting.CardAuthData = ""
                        TargetUserInfoB02.AuthUserSetting.CardAuthData = ""

                        tmpInfo.AuthUserSetting.BiometricAuthData = ""
                        TargetUserInfoB02.AuthUserSetting.BiometricAuthData = ""

                        tmpInfo.UserAuthData = Nothing
                        TargetUserInfoB02.UserAuthData = Nothing
                        tmpInfo.UserAuthData = New CUserAuthData
                        TargetUserInfoB02.UserAuthData = New CUserAuthData

                        ' With no backup user for this AuthNo, isRegist stays True and the user is
                        ' sent.
                        If TargetUserInfoB02.Equals(tmpInfo) Then isRegist = False
                        End If

                    End If

                    ' The copy is taken from the source entry, so it carries the newly assigned
                    ' AuthNo and the full card and biometric data.
                    If isRegist Then registUserList.Add(sourceUserInfo.Copy())

                End If
            Next
            Return registUserList
        End Function

    End Class
End Namespace
