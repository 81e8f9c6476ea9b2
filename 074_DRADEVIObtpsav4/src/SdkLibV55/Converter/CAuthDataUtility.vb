' Builds the user, track and box collections for register and delete requests from an edited
' authentication model. Entries are picked by EditFlag and compared with the entry of the same
' number in DeviceDataB02 or in a caller-supplied source list. Every member is shared and keeps no
' state of its own. Most filter loops add copies to a new collection, but many first write back
' into the model entries: blank IDs become "0", passwords that match the earlier value become
' Nothing, "Multiple" card types are renamed, and pooled free numbers are assigned. Later calls
' therefore see those changes. UpdateAuthNo and the two ForceChange subs rewrite fields in place.
Imports DRADEVIO.bt.psa.v4.DataObjectV55

Namespace SdkLibV55.Converter
    ''' <summary>
    ''' UserAuth/TrackAuth関連数値変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthDataUtility
        ''' <summary>
        ''' UserAuth新規登録データ作成
        ''' </summary>
        ''' <param name="device">CDevice</param>
        ''' <returns>UserAuth新規登録データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserList(ByVal device As CDevice) As Device.UserAuth.CUserInfoCollection

            ' The DeviceData collection is the edited model that is filtered here. DeviceDataB02
            ' is only looked up for comparison, while the entries of this collection are changed
            ' in place before they are copied.
            Dim UserInfoCol As Device.UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim destCol As New Device.UserAuth.CUserInfoCollection

            Dim work As Device.UserAuth.CUserInfo
            Dim dup As Device.UserAuth.CUserInfo
            Dim setuserinfo As Device.UserAuth.CUserInfo
            ' Only Appended or Modified users go into the result, each as a copy taken after the
            ' edits below. Registered and Deleted users are not included.
            For idx As Integer = 0 To UserInfoCol.Count - 1
                setuserinfo = UserInfoCol(idx)
                If setuserinfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended _
                    OrElse setuserinfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified Then
                    ' A blank AuthNo is stored back as "0" on the model entry itself, so CInt
                    ' below gets a number and the copy carries "0". CInt throws
                    ' InvalidCastException on any other non-numeric AuthNo.
                    If (setuserinfo.AuthUserSetting.AuthNo Is Nothing OrElse setuserinfo.AuthUserSetting.AuthNo.Equals("")) Then
                        setuserinfo.AuthUserSetting.AuthNo = "0"
                    End If
                    ' Looks up the DeviceDataB02 user with the same number. With AuthNo "0" this
                    ' is whatever ItemByAuthNo returns for 0.
                    dup = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(setuserinfo.AuthUserSetting.AuthNo))
                    ' With no match the user is sent with its password unchanged.
                    If dup Is Nothing Then
                    Else
                        ' A Nothing password is left as it is.
                        If (setuserinfo.AuthUserSetting.Password IsNot Nothing AndAlso setuserinfo.AuthUserSetting.Password.Equals(dup.AuthUserSetting.Password)) Then
                            ' A password equal to the one held for that number is cleared on the
                            ' model entry, so the request carries no password for it.
                            ' String.Equals is ordinal and case-sensitive: "abc" against "abc"
                            ' gives Nothing, while "abc" against "ABC" is kept.
                            setuserinfo.AuthUserSetting.Password = Nothing
                        End If
                    End If
                    work = setuserinfo.Copy()
                    destCol.Add(work)
                End If
            Next

            Return destCol
        End Function

        ''' <summary>
        ''' UserAuth新規登録データ作成
        ''' </summary>
        ''' <param name="device">CDevice</param>
        ''' <returns>UserAuth新規登録データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserListOmitIcCard(ByVal device As CDevice) As Device.UserAuth.CUserInfoCollection
            Dim UserInfoCol As Device.UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim destCol As New Device.UserAuth.CUserInfoCollection
            Dim AppendFlag As Boolean
            'for文ループ変数宣言
            Dim work As Device.UserAuth.CUserInfo
            Dim dupInfo As Device.UserAuth.CUserInfo
            Dim setuserinfo As Device.UserAuth.CUserInfo
            ' AppendFlag starts True for each user. Only the unchanged-after-blanking test further
            ' down clears it.
            For idx As Integer = 0 To UserInfoCol.Count - 1
                AppendFlag = True
                setuserinfo = UserInfoCol(idx)
                If setuserinfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended _
                    OrElse setuserinfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified Then
                    ' Appended users and users without a real number are always sent, with AuthNo
                    ' forced to "0". For example, an Appended user holding AuthNo "12" goes out as
                    ' "0". Only Modified users with a number reach the comparison against
                    ' DeviceDataB02.
                    If setuserinfo.AuthUserSetting.AuthNo Is Nothing OrElse setuserinfo.AuthUserSetting.AuthNo.Equals("") OrElse setuserinfo.AuthUserSetting.AuthNo = "0" OrElse setuserinfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended Then
                        setuserinfo.AuthUserSetting.AuthNo = "0"
                    Else
                        ' work exists only for the comparison. The sent copy is taken from
                        ' setuserinfo at the end, with its card and biometric data intact.
                        work = setuserinfo.Copy
                        ' dupInfo is a copy of the entry that ItemByAuthNo returns, so the blanking
                        ' leaves DeviceDataB02 as it is. A user without an entry there is sent.
                        dupInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(setuserinfo.AuthUserSetting.AuthNo))
                        If dupInfo IsNot Nothing Then
                        dupInfo = dupInfo.Copy
                        ' Card data, biometric data and the whole UserAuthData are cleared on both
                        ' sides. The CUserInfo.Equals check below then weighs only the remaining
                        ' fields.
                        work.AuthUserSetting.CardAuthData = ""
                        dupInfo.AuthUserSetting.CardAuthData = ""
                        work.AuthUserSetting.BiometricAuthData = ""
                        dupInfo.AuthUserSetting.BiometricAuthData = ""
                        work.UserAuthData = Nothing
                        dupInfo.UserAuthData = Nothing
                        work.UserAuthData = New Device.UserAuth.Parameter.CUserAuthData()
                        dupInfo.UserAuthData = New Device.UserAuth.Parameter.CUserAuthData()
                        ' Equal after clearing means the user differs from DeviceDataB02 at most
                        ' in card or biometric data, so it is left out of this list.
                        If (dupInfo.Equals(work)) Then AppendFlag = False
                        End If
                    End If
                    If AppendFlag Then
                        destCol.Add(setuserinfo.Copy())
                    End If
                End If
            Next
            Return destCol
        End Function


        ''' <summary>
        ''' IcCard用UserAuth登録データ作成
        ''' </summary>
        ''' <param name="sourceUserList">比較元ユーザコレクション</param>
        ''' <param name="userList">作成元ユーザコレクション</param>
        ''' <returns>UserAuth新規登録データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateIcCardRegiserUserList(ByVal sourceUserList As Device.UserAuth.CUserInfoCollection, ByVal userList As Device.UserAuth.CUserInfoCollection) As Device.UserAuth.CUserInfoCollection

            ' Builds the card registration list from userList. sourceUserList serves as the
            ' earlier state, looked up by AuthNo.
            Dim destCol As New Device.UserAuth.CUserInfoCollection
            Dim work As Device.UserAuth.CUserInfo
            Dim sourceUser As Device.UserAuth.CUserInfo
            For Each item As Device.UserAuth.CUserInfo In userList
                ' Users without card data are skipped whatever their EditFlag. UserAuthData is
                ' read here, so it has to be set on every entry.
                If item.UserAuthData.AuthData Is Nothing OrElse "".Equals(item.UserAuthData.AuthData) Then
                Else
                    If item.UserAuthData IsNot Nothing AndAlso item.UserAuthData.CardType = "Multiple" Then
                        ' The "Multiple" card type is renamed on the caller's entry before
                        ' copying, so both userList and the result carry "ExtraCardType_143".
                        item.UserAuthData.CardType = "ExtraCardType_143"
                    End If
                    ' Appended users with card data are sent without any comparison.
                    If item.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended Then
                        destCol.Add(item.Copy)
                    ElseIf item.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' Convert.ToInt32 gives 0 for a Nothing AuthNo and throws FormatException
                        ' on non-numeric text. sourceUserList is expected to hold the number of
                        ' each Modified user, because sourceUser is dereferenced on the next line.
                        sourceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(item.AuthUserSetting.AuthNo))
                        ' A Modified user is sent only when its card data differs from the earlier
                        ' value. For example, "A1" against "A1" is skipped, while "A1" against
                        ' "B2" is sent.
                        If item.UserAuthData.AuthData.Equals(sourceUser.UserAuthData.AuthData) Then
                        Else
                            If item.UserAuthData IsNot Nothing AndAlso item.UserAuthData.CardType = "Multiple" Then
                                item.UserAuthData.CardType = "ExtraCardType_143"
                            End If
                            work = item.Copy
                            destCol.Add(work)
                        End If
                    End If
                End If
            Next
            Return destCol
        End Function

        ''' <summary>
        ''' IcCard用UserAuth削除データ作成
        ''' </summary>
        ''' <param name="sourceUserList">比較元ユーザコレクション</param>
        ''' <param name="userList">作成元ユーザコレクション</param>
        ''' <returns>UserAuth新規登録データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateIcCardDeleteUserList(ByVal sourceUserList As Device.UserAuth.CUserInfoCollection, ByVal userList As Device.UserAuth.CUserInfoCollection) As Device.UserAuth.CUserInfoCollection

            ' Collects users whose card was removed. Such a user is neither Appended nor Deleted,
            ' now has no card data, but had card data under the same AuthNo in sourceUserList.
            Dim destCol As New Device.UserAuth.CUserInfoCollection

            Dim sourceUser As Device.UserAuth.CUserInfo
            For Each item As Device.UserAuth.CUserInfo In userList
                If item.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended OrElse item.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted Then

                Else
                    If item.UserAuthData.AuthData Is Nothing OrElse "".Equals(item.UserAuthData.AuthData) Then
                        sourceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(item.AuthUserSetting.AuthNo))

                        ' For example, source AuthData "X" with current AuthData "" is added. A
                        ' source that is also empty, or a number absent from sourceUserList, adds
                        ' nothing.
                        If sourceUser IsNot Nothing AndAlso sourceUser.UserAuthData IsNot Nothing AndAlso Not String.IsNullOrEmpty(sourceUser.UserAuthData.AuthData) Then
                            If item.UserAuthData IsNot Nothing AndAlso item.UserAuthData.CardType = "Multiple" Then
                                item.UserAuthData.CardType = "ExtraCardType_143"
                            End If
                            ' Unlike the register builders, the userList entry is added without
                            ' calling Copy.
                            destCol.Add(item)
                        End If
                    End If
                End If
            Next
            Return destCol
        End Function

        ''' <summary>
        ''' Biometric用UserAuth登録データ作成
        ''' </summary>
        ''' <param name="sourceUserList">比較元ユーザコレクション</param>
        ''' <param name="userList">作成元ユーザコレクション</param>
        ''' <returns>UserAuth新規登録データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateBiometricRegiserUserList_Au102(ByVal sourceUserList As Device.UserAuth.CUserInfoCollection, ByVal userList As Device.UserAuth.CUserInfoCollection) As Device.UserAuth.CUserInfoCollection
            ' Each user can yield up to two entries, one per biometric area. AuthData maps to
            ' "FirstArea" and AuthData2 to "SecondArea", and each is tested on its own.
            Dim destCol As Device.UserAuth.CUserInfoCollection = New Device.UserAuth.CUserInfoCollection
            For Each item As Device.UserAuth.CUserInfo In userList
                If item.UserAuthData.AuthData Is Nothing OrElse "".Equals(item.UserAuthData.AuthData) Then
                Else
                    If item.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended Then
                        ' AuthDataArea is set on the caller's entry before Copy, so the copy
                        ' carries the area, and the entry keeps the last area set. An Appended
                        ' user with both AuthData and AuthData2 gives two copies, tagged FirstArea
                        ' then SecondArea.
                        item.UserAuthData.AuthDataArea = "FirstArea"
                        destCol.Add(item.Copy())
                    ElseIf item.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Then
                        Dim sourceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(item.AuthUserSetting.AuthNo))
                        ' A Modified user resends an area only when that area's data differs from
                        ' the sourceUserList entry with the same AuthNo. That entry has to exist.
                        If item.UserAuthData.AuthData.Equals(sourceUser.UserAuthData.AuthData) Then
                        Else
                            item.UserAuthData.AuthDataArea = "FirstArea"
                            destCol.Add(item.Copy())
                        End If
                    End If
                End If
                If item.UserAuthData.AuthData2 Is Nothing OrElse "".Equals(item.UserAuthData.AuthData2) Then
                Else
                    If item.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended Then
                        item.UserAuthData.AuthDataArea = "SecondArea"
                        destCol.Add(item.Copy())
                    ElseIf item.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Then
                        Dim sourceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(item.AuthUserSetting.AuthNo))
                        ' The second area is judged apart from the first. A user whose AuthData is
                        ' unchanged but whose AuthData2 changed yields only a SecondArea copy.
                        If item.UserAuthData.AuthData2.Equals(sourceUser.UserAuthData.AuthData2) Then
                        Else
                            item.UserAuthData.AuthDataArea = "SecondArea"
                            destCol.Add(item.Copy())
                        End If
                    End If
                End If
            Next

            Return destCol
        End Function

        ''' <summary>
        ''' Biometric用UserAuth削除データ作成
        ''' </summary>
        ''' <param name="sourceUserList">比較元ユーザコレクション</param>
        ''' <param name="userList">作成元ユーザコレクション</param>
        ''' <returns>UserAuth新規登録データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateBiometricDeleteUserList_Au102(ByVal sourceUserList As Device.UserAuth.CUserInfoCollection, ByVal userList As Device.UserAuth.CUserInfoCollection) As Device.UserAuth.CUserInfoCollection

            ' Mirrors the biometric register builder for deletion. For users neither Appended nor
            ' Deleted, each area whose data is now empty but was non-empty in sourceUserList
            ' yields a copy tagged with that area.
            Dim destCol As New Device.UserAuth.CUserInfoCollection

            Dim sourceUser As Device.UserAuth.CUserInfo
            For Each item As Device.UserAuth.CUserInfo In userList
                If item.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended OrElse item.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted Then

                Else
                    If item.UserAuthData.AuthData Is Nothing OrElse "".Equals(item.UserAuthData.AuthData) Then
                        sourceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(item.AuthUserSetting.AuthNo))

                        If sourceUser IsNot Nothing AndAlso sourceUser.UserAuthData IsNot Nothing AndAlso Not String.IsNullOrEmpty(sourceUser.UserAuthData.AuthData) Then
                            ' For example, source AuthData "x" and AuthData2 "" with both current
                            ' values empty gives one FirstArea copy. If both areas held data
                            ' before, two copies result.
                            item.UserAuthData.AuthDataArea = "FirstArea"
                            destCol.Add(item.Copy())
                        End If
                    End If
                End If

                ' The EditFlag test is repeated so the second area is decided apart from the first
                ' block.
                If item.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended OrElse item.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted Then

                Else
                    If item.UserAuthData.AuthData2 Is Nothing OrElse "".Equals(item.UserAuthData.AuthData2) Then
                        sourceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(item.AuthUserSetting.AuthNo))

                        If sourceUser IsNot Nothing AndAlso sourceUser.UserAuthData IsNot Nothing AndAlso Not String.IsNullOrEmpty(sourceUser.UserAuthData.AuthData2) Then
                            item.UserAuthData.AuthDataArea = "SecondArea"
                            destCol.Add(item.Copy())
                        End If
                    End If
                End If
            Next
            Return destCol
        End Function

        ''' <summary>
        ''' UserAuth追加登録データ作成
        ''' </summary>
        ''' <param name="device">CDevice</param>
        ''' <returns>UserAuth追加登録データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateAppendUserList(ByVal device As CDevice) As Device.UserAuth.CUserInfoCollection

            ' Takes only Appended users, copied after a blank AuthNo is written back as "0" on the
            ' model entry. There is no DeviceDataB02 lookup or password clearing here.
            Dim userInfoCol As Device.UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim destCol As New Device.UserAuth.CUserInfoCollection

            For idx As Integer = 0 To userInfoCol.Count - 1
                Dim settingUser As Device.UserAuth.CUserInfo = userInfoCol.Item(idx)
                If settingUser.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    If settingUser.AuthUserSetting.AuthNo Is Nothing OrElse settingUser.AuthUserSetting.AuthNo.Equals("") Then
                        settingUser.AuthUserSetting.AuthNo = "0"
                    End If

                    destCol.Add(settingUser.Copy())
                End If
            Next
            Return destCol
        End Function

        ''' <summary>
        ''' Biometric用UserAuth登録データ作成
        ''' </summary>
        ''' <param name="userList">作成元ユーザコレクション</param>
        ''' <returns>UserAuth新規登録データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateBiometricRegiserUserList_Au102_Restore(ByVal userList As Device.UserAuth.CUserInfoCollection) As Device.UserAuth.CUserInfoCollection
            ' Has no EditFlag filter and no source comparison. Every user with non-empty AuthData
            ' or AuthData2 is sent once per filled area, with AuthDataArea set on the entry before
            ' each copy.
            Dim destCol As New Device.UserAuth.CUserInfoCollection
            For Each item As Device.UserAuth.CUserInfo In userList
                If item.UserAuthData.AuthData Is Nothing OrElse "".Equals(item.UserAuthData.AuthData) Then
                Else
                    item.UserAuthData.AuthDataArea = "FirstArea"
                    destCol.Add(item.Copy())
                End If

                If item.UserAuthData.AuthData2 Is Nothing OrElse "".Equals(item.UserAuthData.AuthData2) Then
                Else
                    item.UserAuthData.AuthDataArea = "SecondArea"
                    destCol.Add(item.Copy())
                End If
            Next
            Return destCol
        End Function

        ''' <summary>
        ''' UAユーザー登録情報抽出処理
        ''' </summary>
        ''' <param name="_UserInfoCollection">ユーザー情報コレクション</param>
        ''' <returns>CUserInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function GetRegisteredData(ByVal _UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection
            ' Keeps copies of users whose AuthNo is set and is not "" or "0". The test is on the
            ' text, so " 0" or "00" count as registered.
            Dim UserCol As Device.UserAuth.CUserInfoCollection = _UserInfoCollection
            Dim destCol As New Device.UserAuth.CUserInfoCollection
            For idx As Integer = 0 To UserCol.Count - 1
                Dim user As Device.UserAuth.CUserInfo = UserCol.Item(idx)
                Dim authNO As String = user.AuthUserSetting.AuthNo
                ' The Nothing test comes first, and OrElse short-circuits, so Equals is never
                ' called on a Nothing AuthNo.
                If authNO Is Nothing OrElse authNO.Equals("") OrElse authNO.Equals("0") Then
                Else
                    destCol.Add(user.Copy())
                End If
            Next
            Return destCol
        End Function

        ''' <summary>
        ''' Track登録情報抽出処理
        ''' </summary>
        ''' <param name="_TrackInfoCollection">Track情報コレクション</param>
        ''' <returns>CTrackInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function GetRegisteredData(ByVal _TrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection
            ' Track counterpart of the overload above, testing the TrackID text the same way.
            Dim TrackCol As Device.UserAuth.CTrackInfoCollection = _TrackInfoCollection
            Dim destCol As New Device.UserAuth.CTrackInfoCollection
            For idx As Integer = 0 To TrackCol.Count - 1
                Dim track As Device.UserAuth.CTrackInfo = TrackCol.Item(idx)
                Dim trackID As String = track.TrackSetting.TrackID
                If trackID Is Nothing OrElse trackID.Equals("") OrElse trackID.Equals("0") Then
                Else
                    destCol.Add(track.Copy())
                End If
            Next
            Return destCol
        End Function

        ''' <summary>
        ''' 認証PublicUserSetting取得処理
        ''' </summary>
        ''' <param name="_AuthSetting">認証設定</param>
        ''' <returns>CAuthSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPublicUserSetting(ByVal _AuthSetting As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo
            ' The result is a fresh CUserInfo whose only assigned member is a copy of
            ' PublicUserSetting. Other members keep whatever the constructor gives them.
            Dim UserInfo As Device.UserAuth.CUserInfo = New Device.UserAuth.CUserInfo
            UserInfo.AuthUserSetting = _AuthSetting.PublicUserSetting.Copy()
            Return UserInfo

        End Function

        ''' <summary>
        ''' PublicUserSetting新規登録データ作成
        ''' </summary>
        ''' <param name="device">CDevice</param>
        ''' <returns>PublicUser新規登録データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistPublicUserSetting(ByVal device As CDevice) As Device.UserAuth.CUserInfo

            ' Same wrapping as GetPublicUserSetting, but PublicUserSetting is read from the
            ' device's edited model.
            Dim UserInfo As Device.UserAuth.CUserInfo = New Device.UserAuth.CUserInfo
            UserInfo.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy()
            Return UserInfo
        End Function

        ''' <summary>
        ''' TrackAuth新規登録データ作成
        ''' </summary>
        ''' <param name="device">CDevice</param>
        ''' <returns>TrackAuth新規登録データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistTrackList(ByVal device As CDevice) As Device.UserAuth.CTrackInfoCollection

            ' Track counterpart of CreateRegistUserList. Appended or Modified tracks are copied,
            ' and a blank TrackID is first written back as "0". A TrackPassword equal to that of
            ' the DeviceDataB02 track with the same ID is cleared on the model entry.
            Dim TrackInfoCol As Device.UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim destCol As New Device.UserAuth.CTrackInfoCollection
            Dim work As Device.UserAuth.CTrackInfo
            Dim dup As Device.UserAuth.CTrackInfo
            For idx As Integer = 0 To TrackInfoCol.Count - 1
                Dim innerTrackInfo As Device.UserAuth.CTrackInfo = TrackInfoCol.Item(idx)
                ' Or is used here instead of OrElse. Both sides are plain enum comparisons, so the
                ' result is the same.
                If (innerTrackInfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified Or innerTrackInfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended) Then
                    If (innerTrackInfo.TrackSetting.TrackID Is Nothing OrElse innerTrackInfo.TrackSetting.TrackID.Equals("")) Then
                        innerTrackInfo.TrackSetting.TrackID = "0"
                    End If
                    ' CInt throws InvalidCastException for a TrackID that is not numeric.
                    dup = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CInt(innerTrackInfo.TrackSetting.TrackID))
                    If (dup Is Nothing) Then
                    Else
                        ' A Nothing TrackPassword is left as it is.
                        If (innerTrackInfo.TrackSetting.TrackPassword IsNot Nothing AndAlso innerTrackInfo.TrackSetting.TrackPassword.Equals(dup.TrackSetting.TrackPassword)) Then
                            innerTrackInfo.TrackSetting.TrackPassword = Nothing
                        End If
                    End If
                    work = innerTrackInfo.Copy()
                    destCol.Add(work)
                End If
            Next

            Return destCol
        End Function
        ''' <summary>
        ''' TrackAuth追加登録データ作成
        ''' </summary>
        ''' <param name="device">CDevice</param>
        ''' <returns>TrackAuth追加登録データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateAppendTrackList(ByVal device As CDevice) As Device.UserAuth.CTrackInfoCollection

            ' Takes only Appended tracks. A blank TrackID is stored back as "0" before copying.
            Dim trackInfoCol As Device.UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim destCol As New Device.UserAuth.CTrackInfoCollection

            For idx As Integer = 0 To trackInfoCol.Count - 1
                Dim settingTrack As Device.UserAuth.CTrackInfo = trackInfoCol.Item(idx)
                If settingTrack.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended Then
                    If settingTrack.TrackSetting.TrackID Is Nothing OrElse settingTrack.TrackSetting.TrackID.Equals("") Then
                        settingTrack.TrackSetting.TrackID = "0"
                    End If

                    destCol.Add(settingTrack.Copy())
                End If
            Next
            Return destCol
        End Function

        ''' <summary>
        ''' User削除データ作成
        ''' </summary>
        ''' <param name="device">CDevice</param>
        ''' <returns>User削除データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteUserList(ByVal device As CDevice) As Device.UserAuth.CUserInfoCollection

            ' Deleted users are sent only if they carry a real number. A Deleted user with AuthNo
            ' Nothing, "" or "0" is dropped. AndAlso evaluates the Nothing test before Equals is
            ' reached.
            Dim userInfoCol As Device.UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim destCol As New Device.UserAuth.CUserInfoCollection

            For idx As Integer = 0 To userInfoCol.Count - 1
                Dim settingUser As Device.UserAuth.CUserInfo = userInfoCol.Item(idx)
                If settingUser.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted _
                    AndAlso Not settingUser.AuthUserSetting.AuthNo Is Nothing _
                    AndAlso Not settingUser.AuthUserSetting.AuthNo.Equals("") _
                    AndAlso Not settingUser.AuthUserSetting.AuthNo.Equals("0") Then
                    destCol.Add(settingUser.Copy())
                End If
            Next
            Return destCol
        End Function
        ''' <summary>
        ''' Public Box変換データ作成
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateChangeToPublicUserList(ByVal device As CDevice) As Device.Box.CUserBoxList

            ' For each Deleted user with a real AuthNo, collects copies of the DeviceDataB02 boxes
            ' that ItemByOwner returns for the user's name. Boxes are matched by UserName, not by
            ' number.
            Dim userInfoCol As Device.UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim destCol As New Device.Box.CUserBoxList

            For idx As Integer = 0 To userInfoCol.Count - 1
                Dim settingUser As Device.UserAuth.CUserInfo = userInfoCol.Item(idx)
                If settingUser.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted _
                    AndAlso Not settingUser.AuthUserSetting.AuthNo Is Nothing _
                    AndAlso Not settingUser.AuthUserSetting.AuthNo.Equals("") _
                    AndAlso Not settingUser.AuthUserSetting.AuthNo.Equals("0") Then
                    Dim authNo As String = settingUser.AuthUserSetting.AuthNo
                    Dim boxes As Device.Box.CUserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByOwner(settingUser.AuthUserSetting.UserName)
                    For Each box As Device.Box.CBoxInfo In boxes
                        destCol.Add(box.Copy())
                    Next
                End If
            Next
            Return destCol
        End Function

        ''' <summary>
        ''' Track counterpart of CreateChangeToPublicUserList. For each Deleted track with a real
        ''' TrackID, it copies the DeviceDataB02 boxes that ItemByTrackID returns for that ID text.
        ''' </summary>
        Public Shared Function CreateChangeGroupToPublicUserBoxList(ByVal device As CDevice) As Device.Box.CUserBoxList

            Dim trackCol As Device.UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim destCol As New Device.Box.CUserBoxList
            For idx As Integer = 0 To trackCol.Count - 1
                Dim setTrack As Device.UserAuth.CTrackInfo = trackCol.Item(idx)
                If setTrack.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted _
                    AndAlso Not setTrack.TrackSetting.TrackID Is Nothing _
                    AndAlso Not setTrack.TrackSetting.TrackID.Equals("") _
                    AndAlso Not setTrack.TrackSetting.TrackID.Equals("0") Then
                    Dim trackID As String = setTrack.TrackSetting.TrackID
                    Dim boxes As Device.Box.CUserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByTrackID(trackID)
                    For Each box As Device.Box.CBoxInfo In boxes
                        destCol.Add(box.Copy())
                    Next
                End If
            Next
            Return destCol
        End Function

        ''' <summary>
        ''' Track削除データ作成
        ''' </summary>
        ''' <param name="device">CDevice</param>
        ''' <returns>Track削除データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteTrackList(ByVal device As CDevice) As Device.UserAuth.CTrackInfoCollection
            ' Keeps only Deleted tracks with a real TrackID, using the same three-part test as
            ' CreateDeleteUserList.
            Dim trackCol As Device.UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim destCol As New Device.UserAuth.CTrackInfoCollection
            For idx As Integer = 0 To trackCol.Count - 1
                Dim setTrack As Device.UserAuth.CTrackInfo = trackCol.Item(idx)
                If setTrack.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted _
                    AndAlso Not setTrack.TrackSetting.TrackID Is Nothing _
                    AndAlso Not setTrack.TrackSetting.TrackID.Equals("") _
                    AndAlso Not setTrack.TrackSetting.TrackID.Equals("0") Then
                    destCol.Add(setTrack.Copy())
                End If
            Next
            Return destCol
        End Function

        ''' <summary>
        ''' BOXオーナーID更新処理
        ''' </summary>
        ''' <param name="sourceUserList">比較元ユーザーリスト</param>
        ''' <param name="destUserList">比較先ユーザーリスト</param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateAuthNo(ByVal sourceUserList As Device.UserAuth.CUserInfoCollection, ByVal destUserList As Device.UserAuth.CUserInfoCollection)

            ' Maps UserName to AuthNo from sourceUserList. With duplicate names the last entry
            ' wins, and a Nothing UserName makes the Hashtable throw ArgumentNullException.
            Dim htTable As New System.Collections.Hashtable
            For Each employUser As Device.UserAuth.CUserInfo In sourceUserList
                htTable(employUser.AuthUserSetting.UserName) = employUser.AuthUserSetting.AuthNo
            Next

            For Each registUser As Device.UserAuth.CUserInfo In destUserList
                ' A name missing from the table gives Nothing, which Convert.ToString turns into
                ' "", so such users keep their numbers. A source AuthNo of "" likewise leaves the
                ' user unchanged.
                Dim authno As String = Convert.ToString(htTable(registUser.AuthUserSetting.UserName))
                If authno.Length > 0 Then
                    ' Both AuthUserSetting.AuthNo and UserAuthData.AuthNo are overwritten so the
                    ' two copies of the number agree, which requires UserAuthData to be set.
                    registUser.AuthUserSetting.AuthNo = authno
                    registUser.UserAuthData.AuthNo = authno
                End If
            Next

        End Sub


        ''' <summary>
        ''' 登録データ作成
        ''' </summary>
        ''' <param name="appendUserList">ユーザーリスト</param>
        ''' <param name="existBoxList">登録済みBOXリスト</param>
        ''' <returns></returns>
        Public Shared Function CreateRegistBoxList(ByVal appendUserList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection _
            , ByVal existBoxList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Box.CUserBoxList _
            , ByVal bulletinBoardBoxIDList As System.Collections.ArrayList) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Box.CUserBoxList

            ' Creates one private box for each eligible user in appendUserList, taking box IDs
            ' from existBoxList.GetEmptyBoxId.
            Dim newBoxList As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.Box.CUserBoxList

            ' Nothing or an empty list returns an empty result without asking for free IDs.
            If appendUserList Is Nothing OrElse appendUserList.Count() = 0 Then
                Return newBoxList
            End If

            ' One free ID is requested per user, and bulletinBoardBoxIDList is passed along. The
            ' returned list must hold at least appendUserList.Count items, because it is indexed
            ' by user position.
            Dim emptyBoxIDList As System.Collections.ArrayList = existBoxList.GetEmptyBoxId(appendUserList.Count, bulletinBoardBoxIDList)

            For idx As Integer = 0 To appendUserList.Count - 1
                Dim settingUser As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo = appendUserList.Item(idx)
                If settingUser.EditFlag = Device.Common.CEnumDefine.EEditFlag.Appended OrElse settingUser.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Then
                    ' Users without a box limit, or with a limit above 0, get a box, while a limit
                    ' that is on with LimitValue 0 means none. The ID is picked by idx, so a
                    ' skipped user leaves its ID unused. With IDs [5,7,9] and the middle user
                    ' skipped, the boxes get 5 and 9.
                    If settingUser.AuthUserSetting.BoxNumberLimit.IsLimitOn = False OrElse (settingUser.AuthUserSetting.BoxNumberLimit.IsLimitOn And settingUser.AuthUserSetting.BoxNumberLimit.LimitValue > 0) Then
                        Dim boxInfo As New Device.Box.CBoxInfo
                        boxInfo.BoxID = Convert.ToString(emptyBoxIDList(idx))
                        boxInfo.CreateInf.UserName = settingUser.AuthUserSetting.UserName
                        boxInfo.ComInf.BoxAttribute.Attribute = "Private"
                        ' The box is named with the user's AuthNo text and created under the
                        ' user's name. ValidPassword is set to the text "False".
                        boxInfo.ComInf.BoxName = settingUser.AuthUserSetting.AuthNo
                        boxInfo.ValidPassword = System.Boolean.FalseString
                        newBoxList.Add(boxInfo.Copy)
                    End If
                End If
            Next

            Return newBoxList
        End Function

        ''' <summary>
        ''' 認証モード：PC操作のAccessLevelをセキュリティーレベルによって設定値を変更する(New-Au400対応)
        ''' </summary>
        ''' <param name="security">セキュリティー設定レベル設定 : Security 以降パス</param>
        ''' <param name="authSetting">認証モード設定 : AuthenticateMode 以降パス</param>
        ''' <remarks>
        ''' ＜機種別仕様の明確化(New-Au400)_0306.xlsx　28.1.2.	Service/Device Setting/Authentication/AuthSetting/AuthMode 参照＞
        ''' </remarks>
        ''' <Note>
        ''' 認証モードがON(1)の場合は、
        ''' Level3の場合 Allow(1)→Deny(0)に強制設定。
        ''' </Note>
        ''' <History>
        ''' </History>
        '''
        Public Shared Sub ForceChangeForSecurityHigh(ByVal security As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CSecurity, ByVal authSetting As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting)

            ' Nothing changes unless the security setting reports the high level.
            If Not security.IsSerurityLevelHigh() Then
                Exit Sub
            End If

            ' Turns off public user access, the list mode and printing without authentication,
            ' each written as Boolean.FalseString, that is "False".
            authSetting.AuthMode.PublicUser = System.Boolean.FalseString
            authSetting.AuthMode.ListOn = System.Boolean.FalseString
            authSetting.CommonMode.NoAuthPrintOn = System.Boolean.FalseString

        End Sub

        ''' <summary>
        ''' ADF/Glass原稿読込み からメール送信 FromAddressLockの変更処理
        ''' </summary>
        ''' <param name="OperationLevel">操作レベル設定 / 参照</param>
        ''' <param name="BeforeAuthSetting">前回のデバイスメモリー操作前の認証設定</param>
        ''' <param name="AfterAuthSetting">今回の変更単位の認証設定</param>
        ''' <remarks>
        ''' マシン群間で情報変換を行う場合、本関数を参照して機能単位で変換規約がある場合、変換処理を別途行う。
        ''' </remarks>
        ''' <Note>
        ''' 認証機能 が ＯＮ（簡易認証モードが次の値の場合が該当)
        ''' 前回の簡易認証モード[1]：登録ユーザー操作｜[2]：登録・未登録ユーザー操作｜[3]：登録ユーザー操作（認証失敗でも登録）
        ''' ADF/Glass原稿読込み からメール送信 FromAddressLock  操作レベル（64項目）の変更に伴い、
        ''' 簡易認証モードが[0]：管理者権限 | [4]：全ユーザ操作不可 の場合、[FromAddressLock2]を
        ''' 優先　ログインユーザーメールアドレス[PriorityUserAddr]に補正する。
        ''' </Note>
        ''' <History>
        ''' </History>
        '''
        Public Shared Sub ForceChangeForFromAddress(ByVal OperationLevel As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.COperationLevel, _
                                                    ByVal BeforeAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting, _
                                                    ByVal AfterAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CAuthSetting)

            '認証機能OFFまたは前回認証機能ON時管理者権限に設定された場合
            If BeforeAuthSetting.SimpleAuthenticateMode <> Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth _
            AndAlso BeforeAuthSetting.SimpleAuthenticateMode <> Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack _
            AndAlso BeforeAuthSetting.SimpleAuthenticateMode <> Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer Then
                ' Returns without change unless the earlier SimpleAuthenticateMode is UserAuth,
                ' UserAuthAndTrack or MiddleServer.
                Exit Sub
            End If

            '今回も全ユーザー操作禁止 [Enable/Disable]の場合
            If AfterAuthSetting.SimpleAuthenticateMode <> Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth AndAlso _
               AfterAuthSetting.SimpleAuthenticateMode <> Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack AndAlso _
               AfterAuthSetting.SimpleAuthenticateMode = Device.UserAuth.CAuthSetting.EAuthModeSimple.None Then
            End If
            ' Reached for each earlier mode among those three. The lock is then set to
            ' "PriorityUserAddr" on the OperationLevel object passed in.
            OperationLevel.FromAddressLock2 = "PriorityUserAddr"
        End Sub

        ''' <summary>
        ''' Trackの新規登録データ作成(使用可能なTrackID、パスワード(0003=現在パスワードがON or 0007=一時ON)をクリア)
        ''' </summary>
        ''' <param name="device">CDevice</param>
        ''' <returns>TrackAuth新規登録データ</returns>
        ''' <remarks>
        ''' Track パッケージ復元用
        ''' 1.	空き Track ID  1～ 複数台登録数 から、
        ''' 　既存 Track ID（サポート機種を対象）を除いた数だけ、新規パスワード をクリア（操作承認なし）
        ''' 2.	既存 Track ID と同名Track  →  パスワード無しに上書き。
        ''' 3.	既存 Track ID と異名Track  →  パスワード引継ぎ。
        ''' 4.	新規 Track ID	→  上記1.の空きTrack IDを使用しパスワード無し。
        ''' 5.	削除は平常同じ
        ''' </remarks>
        ''' <History>
        ''' </History>
        Public Shared Function CreateRegistTrackListForPackage(ByVal device As CDevice) As Device.UserAuth.CTrackInfoCollection

            ' Makes two passes over the same collection. The first builds a pool of free track
            ' IDs, and the second assigns them to tracks still numbered "0" and builds the upload
            ' list.
            Dim TrackInfoCol As Device.UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim destCol As New Device.UserAuth.CTrackInfoCollection
            Dim emptyIdList As New List(Of Integer)
            Dim intTrackId As Integer = 0
            Dim dup As Device.UserAuth.CTrackInfo

            'Trackの最大数を取得
            '2.１ .Authentication.Status.LeastSpace 、新規Track IDサポート機種は　.AuthCapability.MaxEntry
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, intTrackId) Then
                For i As Integer = 1 To intTrackId
                    emptyIdList.Add(i)
                Next
            End If

            '1　Track IDが"0"以外で登録済み(ﾕｰｻﾞｰ)は、空きID番号より除く
            For idx As Integer = 0 To TrackInfoCol.Count - 1
                Dim master_Track As Device.UserAuth.CTrackInfo = TrackInfoCol.Item(idx)
                ' Blank TrackIDs become "0" here for every EditFlag, so the second pass finds them
                ' by the text "0".
                If master_Track.TrackSetting.TrackID Is Nothing OrElse master_Track.TrackSetting.TrackID.Equals("") Then
                    master_Track.TrackSetting.TrackID = "0"

                Else
                    '2　Track IDが"0"以外で登録済み(ﾕｰｻﾞｰ)は、空きID番号より除く
                    Select Case master_Track.EditFlag
                        ' Registered, Modified and Deleted tracks reserve their ID. Appended
                        ' tracks and other flags fall to Case Else and leave their ID in the pool.
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.DELETED
                            '1	既存 Track ID との処理
                            '  Trackパスワードは操作承認なしで消去
                        Case Else
                            '対象外
                            Continue For
                    End Select

                    ' List.Remove deletes the first match and ignores IDs not in the pool, such as
                    ' 0 or values above MaxEntry. Registered IDs "1" and "3" with MaxEntry 5 leave
                    ' [2,4,5].
                    If Integer.TryParse(master_Track.TrackSetting.TrackID, intTrackId) Then emptyIdList.Remove(intTrackId)

                End If
            Next

            'Track登録データを作成
            For idx As Integer = 0 To TrackInfoCol.Count - 1
                Dim settingTrack As Device.UserAuth.CTrackInfo = TrackInfoCol.Item(idx)
                '編集ステータスが追加または変更のデータをアップロード対象とする
                If (settingTrack.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified Or settingTrack.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended) Then
                    '3　新規 Track ID	 空きTrack IDを使用しパスワード無し。
                    If settingTrack.TrackSetting.TrackID = "0" AndAlso emptyIdList.Count > 0 Then
                        ' Free IDs are handed out lowest first, in collection order. With [2,4,5],
                        ' the first two "0" tracks get "2" and "4". Once the pool runs out, a
                        ' track stays at "0".
                        settingTrack.TrackSetting.TrackID = emptyIdList(0).ToString
                        emptyIdList.RemoveAt(0)
                    End If

                    ' The lookup uses the ID after assignment, so a newly numbered track is
                    ' compared with whatever DeviceDataB02 holds under that ID.
                    dup = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CInt(settingTrack.TrackSetting.TrackID))
                    If (dup Is Nothing) Then
                    Else
                        'アップロード対象データのパスワードと、元データのTrackIDが一致する
                        If Not settingTrack.TrackSetting.TrackPassword Is Nothing AndAlso settingTrack.TrackSetting.TrackPassword.Equals(dup.TrackSetting.TrackPassword) Then
                            'パスワードのみを削除（現在パスワードのON=3 or 一時ON=7を維持する)
                            settingTrack.TrackSetting.TrackPassword = Nothing
                        End If
                    End If

                    destCol.Add(settingTrack.Copy())
                End If
            Next

            Return destCol
        End Function

        ''' <summary>
        ''' UserAuth新規登録データ作成
        ''' </summary>
        ''' <param name="device">CDevice</param>
        ''' <returns>UserAuth新規登録データ</returns>
        ''' <remarks>
        ''' パスワード「現在と異なる」処理を入れる。
        ''' Au-103i を基準とする。
        ''' </remarks>
        ''' <History>
        ''' </History>
        Public Shared Function CreateRegistUserListForPackage(ByVal device As CDevice) As Device.UserAuth.CUserInfoCollection

            ' Follows the same flow as CreateRegistUserList, but a blank AuthNo is not replaced
            ' first. Every Appended or Modified user therefore needs a numeric AuthNo, since CInt
            ' throws InvalidCastException on "" or other non-numeric text.
            Dim UserInfoCol As Device.UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim destCol As New Device.UserAuth.CUserInfoCollection
            Dim dup As Device.UserAuth.CUserInfo
            For idx As Integer = 0 To UserInfoCol.Count - 1
                Dim setuserinfo As Device.UserAuth.CUserInfo = UserInfoCol.Item(idx)
                If (setuserinfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended OrElse setuserinfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                    dup = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(setuserinfo.AuthUserSetting.AuthNo))
                    If (dup Is Nothing) Then
                    Else
                        ' An equal password is cleared on the model entry before the copy below,
                        ' so the uploaded copy carries Nothing in its place.
                        If Not setuserinfo.AuthUserSetting.Password Is Nothing AndAlso setuserinfo.AuthUserSetting.Password.Equals(dup.AuthUserSetting.Password) Then
                            setuserinfo.AuthUserSetting.Password = Nothing
                        End If
                    End If

                    destCol.Add(setuserinfo.Copy())

                End If
            Next
            Return destCol
        End Function

        ''' <summary>
        ''' カードユーザー登録を除くUserAuth新規登録データ作成
        ''' </summary>
        ''' <param name="device">CDevice</param>
        ''' <returns>UserAuth新規登録データ</returns>
        ''' <remarks>
        ''' カードユーザーの数ほど、未登録の番号も削除（パスワードは引継ぎ）する。
        ''' 未使用Auth. No. 1～ 未使用台数　から、既存カードユーザー Auth. No.（サポート機種を対象）を除いた数だけ、
        ''' 新規パスワード をクリア（操作承認なし）
        ''' </remarks>
        ''' <History>
        ''' </History>
        Public Shared Function CreateRegistUserListOmitIcCardForPackage(ByVal device As CDevice) As Device.UserAuth.CUserInfoCollection

            Dim empAuthNo = New List(Of Integer)
            Dim intAuthNo As Integer = 0
            Dim IdOffset As Integer = 0
            Dim UserInfoCol As Device.UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim destCol As New Device.UserAuth.CUserInfoCollection

            Dim dupInfo As Device.UserAuth.CUserInfo
            Dim AppendFlag As Boolean

            'Au102はAdmin,Au101がユーザー
            '.MaxEntry=200
            If (device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer") Then
                ' With AuthType "DeviceAndExtServer" the free numbers are shifted by 30000.
                ' MaxEntry "200" then gives 30001 to 30200 instead of 1 to 200.
                IdOffset = 30000
            End If

            'User数=AuthNoの最大値を取得
            '未使用のAuthNoが新規空き番号
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, intAuthNo) Then
                For i As Integer = 1 To intAuthNo
                    empAuthNo.Add(i + IdOffset)
                Next
            End If

            'ICカード登録者を除く、
            'AuthNoを空き番号より除く
            For idx As Integer = 0 To UserInfoCol.Count - 1
                Dim settingUserInfo As Device.UserAuth.CUserInfo = UserInfoCol.Item(idx)

                ' Blank or "0" numbers are normalised to "0" for every EditFlag. Other numbers
                ' reserve a slot only for Registered, Modified and Deleted entries, so Appended
                ' users' numbers stay in the pool.
                If settingUserInfo.AuthUserSetting.AuthNo Is Nothing OrElse settingUserInfo.AuthUserSetting.AuthNo.Equals("") OrElse settingUserInfo.AuthUserSetting.AuthNo = "0" Then
                    settingUserInfo.AuthUserSetting.AuthNo = "0"

                Else
                    Select Case settingUserInfo.EditFlag
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.DELETED
                        Case Else
                            '対象外
                            Continue For
                    End Select

                    ' Remove does nothing for numbers outside the pool, for example 15 when the
                    ' pool starts at 30001.
                    If Integer.TryParse(settingUserInfo.AuthUserSetting.AuthNo, intAuthNo) Then empAuthNo.Remove(intAuthNo)
                End If
            Next

            'User登録データを作成
            For idx As Integer = 0 To UserInfoCol.Count - 1

                AppendFlag = True
                Dim setuserinfo As Device.UserAuth.CUserInfo = UserInfoCol.Item(idx)
                If (setuserinfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended OrElse setuserinfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified) Then

                    ' Every Appended user, and any user without a number, is renumbered from the
                    ' pool and sent without comparison. A pool of [30002,30004] gives the first
                    ' two such users 30002 and 30004.
                    If setuserinfo.AuthUserSetting.AuthNo Is Nothing OrElse setuserinfo.AuthUserSetting.AuthNo.Equals("") OrElse setuserinfo.AuthUserSetting.AuthNo = "0" OrElse setuserinfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended Then

                        'ICカード登録者を除く
                        '1.AuthNoが"0"の新規ユーザは空いている番号に更新する
                        'PC操作で新規作成されたが未だｼｽﾃﾑに反映されていないUserを含む
                        If empAuthNo.Count > 0 Then
                            setuserinfo.AuthUserSetting.AuthNo = empAuthNo(0).ToString
                            empAuthNo.RemoveAt(0)
                        End If

                    Else
                        'ICカード登録者を除く
                        Dim work As Device.UserAuth.CUserInfo = setuserinfo.Copy
                        ' dupInfo is a copy of the entry that ItemByAuthNo returns, so the blanking
                        ' leaves DeviceDataB02 as it is. A user without an entry there is sent.
                        dupInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(setuserinfo.AuthUserSetting.AuthNo))
                        If dupInfo IsNot Nothing Then
                        dupInfo = dupInfo.Copy
                        ' Same clearing as in CreateRegistUserListOmitIcCard. Card, biometric and
                        ' UserAuthData are cleared on both copies, so Equals weighs only the other
                        ' fields and a user changed only in card data is left out.
                        work.AuthUserSetting.CardAuthData = ""
                        dupInfo.AuthUserSetting.CardAuthData = ""
                        work.AuthUserSetting.BiometricAuthData = ""
                        dupInfo.AuthUserSetting.BiometricAuthData = ""
                        work.UserAuthData = Nothing
                        dupInfo.UserAuthData = Nothing
                        work.UserAuthData = New Device.UserAuth.Parameter.CUserAuthData()
                        dupInfo.UserAuthData = New Device.UserAuth.Parameter.CUserAuthData()

                        'ICカード登録者を除く
                        '3.カード情報・認証＆ユーザー基本情報に差分が無い場合
                        '変更 無し の場合は対象外
                        If (dupInfo.Equals(work)) Then AppendFlag = False
                        End If

                    End If

                    '登録対象確定
                    If AppendFlag Then
                        ' The copy is taken after renumbering, so the sent entry and the model
                        ' entry hold the same assigned number.
                        destCol.Add(setuserinfo.Copy())
                    End If

                End If

            Next
            Return destCol
        End Function

    End Class

End Namespace
