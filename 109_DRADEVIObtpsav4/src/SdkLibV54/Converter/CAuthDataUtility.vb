' Builds the user, track, box and biometric or card lists to send to a device by filtering each
' item's EditFlag and comparing the edited data in DeviceData (or a passed-in list) with the
' device's base data in DeviceDataB02 (or a source list). Appended and Modified items go into
' register lists; Deleted items with a real number go into delete lists, and the boxes they own go
' into lists for changing to public. Many functions change the input items in place before adding
' a Copy: they default AuthNo or TrackID to "0", clear unchanged passwords and set AuthDataArea.
' The ForPackage variants first work out which numbers from 1 to MaxEntry are free and give them
' to new items. UpdateAuthNo copies auth numbers between lists by user name, and
' CreateRegistBoxList makes one private box per user.
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Box

Namespace SdkLibV54.Converter
    ''' <summary>
    ''' All members are Shared and keep no state of their own. Each one works only on the
    ''' collections passed in or reached through the CDevice argument, and the caller's collections
    ''' are the only thing it changes.
    ''' </summary>
    Public Class CAuthDataUtility

        '****************************************************************************************************
        Public Shared Function CreateRegistUserList(ByVal device As CDevice) As CUserInfoCollection

            ' Keeps users whose EditFlag is Appended or Modified. Each kept item is adjusted in
            ' place before its Copy is added, so DeviceData's own collection also ends up with the
            ' defaulted AuthNo and any cleared password.
            Dim userList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            CreateRegistUserList = New CUserInfoCollection
            Dim registUserInfo As CUserInfo
            For ii As Integer = 0 To userList.Count - 1
                registUserInfo = userList.Item(ii)
                If (registUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended) OrElse (registUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified) Then
                    ' A missing or empty AuthNo becomes "0". That value is then the key for the
                    ' base lookup below and the marker that later filters use to recognise
                    ' unnumbered users.
                    If (registUserInfo.AuthUserSetting.AuthNo Is Nothing) OrElse (registUserInfo.AuthUserSetting.AuthNo.Equals(String.Empty)) Then
                        registUserInfo.AuthUserSetting.AuthNo = "0"
                    End If

                    ' Finds the user with the same AuthNo in the device base data (DeviceDataB02).
                    ' When no user matches, the lookup gives Nothing and the password is kept as
                    ' it is.
                    Dim deviceBaseUserInfo As CUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(registUserInfo.AuthUserSetting.AuthNo)
                    ' The password is cleared only when a base user exists and both passwords are
                    ' equal. For example, "abc" against "abc" becomes Nothing, "abc" against "xyz"
                    ' is kept, and a Nothing password stays Nothing.
                    If Not deviceBaseUserInfo Is Nothing AndAlso registUserInfo.AuthUserSetting.Password IsNot Nothing AndAlso registUserInfo.AuthUserSetting.Password.Equals(deviceBaseUserInfo.AuthUserSetting.Password) Then
                        registUserInfo.AuthUserSetting.Password = Nothing
                    End If
                    ' The collection receives a copy, so later edits to the returned list do not
                    ' reach DeviceData through these entries.
                    CreateRegistUserList.Add(registUserInfo.Copy)
                End If
            Next
        End Function

        '****************************************************************************************************
        ' Open2.0 に基づくタスク登録でも、NFCカードのタスク登録は無効とする
        Public Shared Function CreateRegistUserListOmitIcCard(ByVal device As CDevice) As CUserInfoCollection

            ' Makes the same Appended or Modified selection as CreateRegistUserList, but drops a
            ' numbered Modified user when it differs from the base user only in card, biometric or
            ' user auth data. The password is not compared here.
            Dim userList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            CreateRegistUserListOmitIcCard = New CUserInfoCollection
            Dim registUserInfo As CUserInfo
            Dim allowAddList As Boolean
            For ii As Integer = 0 To userList.Count - 1
                ' Reset for each user so that one skipped user does not suppress the users after
                ' it.
                allowAddList = True
                registUserInfo = userList.Item(ii)
                If (registUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended) OrElse (registUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified) Then
                    ' New entries are users with no number, a "0" number, or the Appended flag.
                    ' They are normalised to AuthNo "0" and are always added because allowAddList
                    ' stays True. An Appended user that already had a number also has it replaced
                    ' by "0".
                    If (registUserInfo.AuthUserSetting.AuthNo Is Nothing) OrElse (registUserInfo.AuthUserSetting.AuthNo.Equals(String.Empty)) OrElse (registUserInfo.AuthUserSetting.AuthNo = "0") OrElse (registUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended) Then
                        ' **** タスクエントリーの場合は、認証情報が空か、未存在のケースなので、一旦0をセットしておく ****
                        registUserInfo.AuthUserSetting.AuthNo = "0"
                        ' 登録なので、SDK_REGISTERでOKとする ****
                    Else
                        ' registData is a scratch copy used only for the comparison. The blanking
                        ' below never touches registUserInfo, so the entry that is added keeps its
                        ' card, biometric and user auth data.
                        Dim registData As CUserInfo = registUserInfo.Copy
                        Dim deviceBaseData As CUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(registUserInfo.AuthUserSetting.AuthNo)
                        ' When the number has no counterpart in the base data, nothing can be
                        ' compared, so the user is added at once.
                        If deviceBaseData Is Nothing Then
                            CreateRegistUserListOmitIcCard.Add(registUserInfo.Copy)
                            Continue For
                        End If
                        ' The base user is copied before blanking so that the DeviceDataB02 data
                        ' itself is left unchanged.
                        deviceBaseData = deviceBaseData.Copy
                        ' **** NFCカード情報は、削除対象外とする　****
                        registData.AuthUserSetting.CardAuthData = String.Empty
                        ' Card data is blanked on both sides so that a difference in it alone
                        ' cannot make the user count as changed.
                        deviceBaseData.AuthUserSetting.CardAuthData = String.Empty
                        ' **** バイオメトリクス情報は、削除対象外とする　****
                        registData.AuthUserSetting.BiometricAuthData = String.Empty
                        ' Biometric data is neutralised the same way.
                        deviceBaseData.AuthUserSetting.BiometricAuthData = String.Empty
                        ' **** ユーザー情報の操作権限データは、削除対象外とする　****
                        registData.UserAuthData = Nothing
                        deviceBaseData.UserAuthData = Nothing

                        '下記処理でオブジェクトの中を空に
                        registData.UserAuthData = New CUserAuthData
                        ' Both sides get a new, empty CUserAuthData, which leaves only the
                        ' remaining fields to decide the comparison.
                        deviceBaseData.UserAuthData = New CUserAuthData
                        '2つのオブジェクトが同じ場合、設定対象に入れない
                        If deviceBaseData.Equals(registData) Then
                            ' When CUserInfo.Equals reports the two as the same, the user is not
                            ' sent. For example, a user whose only edit was CardAuthData is
                            ' skipped, while a changed UserName makes the user get added.
                            allowAddList = False
                        End If
                    End If
                    If allowAddList Then
                        ' Added for new entries, for numbered users without a base match that were
                        ' not already handled, and for users that really differ.
                        CreateRegistUserListOmitIcCard.Add(registUserInfo.Copy)
                    End If
                End If
            Next
        End Function

        '****************************************************************************************************
        Public Shared Function CreateIcCardRegiserUserList(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection

            ' Selects users whose UserAuthData.AuthData is not empty. Appended users always
            ' qualify. Modified users qualify only when the source list has no user with their
            ' number or holds different AuthData. Other flags are ignored.
            CreateIcCardRegiserUserList = New CUserInfoCollection

            Dim sourceUserInfo As CUserInfo
            For Each userInfo As CUserInfo In userList

                If (userInfo.UserAuthData.AuthData IsNot Nothing) AndAlso (Not userInfo.UserAuthData.AuthData.Equals(String.Empty)) Then

                    If (userInfo.EditFlag = CEnumDefine.EEditFlag.Appended) Then

                        CreateIcCardRegiserUserList.Add(userInfo.Copy)

                    ElseIf (userInfo.EditFlag = CEnumDefine.EEditFlag.Modified) Then

                        ' Convert.ToInt32 gives 0 for a Nothing AuthNo and throws FormatException
                        ' for text that is not numeric, so this path expects AuthNo to be numeric.
                        sourceUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))

                        ' Worked example: the source AuthData is "A" and the edited value is "B",
                        ' so the user is added. If the edited value is also "A", the user is
                        ' skipped. If the number is missing from the source, the user is added.
                        If sourceUserInfo Is Nothing OrElse Not userInfo.UserAuthData.AuthData.Equals(sourceUserInfo.UserAuthData.AuthData) Then
                            CreateIcCardRegiserUserList.Add(userInfo.Copy)
                        End If
                    End If
                End If
            Next

        End Function

        '****************************************************************************************************
        Public Shared Function CreateIcCardDeleteUserList(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection

            ' A user goes on the delete list when it is neither Appended nor Deleted, its AuthData
            ' is now empty, and the source user with the same number still has non-empty AuthData.
            ' In other words, the data was cleared by editing.
            CreateIcCardDeleteUserList = New CUserInfoCollection

            Dim sourceUserInfo As CUserInfo
            For Each userInfo As CUserInfo In userList
                If (userInfo.EditFlag <> CEnumDefine.EEditFlag.Appended) AndAlso (userInfo.EditFlag <> CEnumDefine.EEditFlag.Deleted) AndAlso (userInfo.UserAuthData.AuthData Is Nothing OrElse userInfo.UserAuthData.AuthData.Equals(String.Empty)) Then
                    ' The same Convert.ToInt32 rule as the register list applies: a Nothing AuthNo
                    ' looks up 0, and a value that is not numeric throws.
                    sourceUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))
                    If (Not sourceUserInfo Is Nothing) AndAlso (Not sourceUserInfo.UserAuthData Is Nothing) AndAlso (Not String.IsNullOrEmpty(sourceUserInfo.UserAuthData.AuthData)) Then
                        ' The item itself is added, not a Copy, so the result shares its objects
                        ' with userList.
                        CreateIcCardDeleteUserList.Add(userInfo)
                    End If
                End If
            Next

        End Function

        '****************************************************************************************************
        Public Shared Function CreateBiometricRegiserUserList_Au102(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection

            ' Checks the two slots AuthData and AuthData2 separately with the same rules as the
            ' card register list. A user can therefore be added twice, once tagged "FirstArea" and
            ' once "SecondArea".
            CreateBiometricRegiserUserList_Au102 = New CUserInfoCollection

            Dim sourceUserInfo As CUserInfo

            For Each userInfo As CUserInfo In userList
                'first
                If (userInfo.UserAuthData.AuthData IsNot Nothing) AndAlso (Not userInfo.UserAuthData.AuthData.Equals(String.Empty)) Then
                    If (userInfo.EditFlag = CEnumDefine.EEditFlag.Appended) Then
                        ' The area is written on the source item just before Copy, so the added
                        ' entry is taken with that area. After the loop, the source item keeps
                        ' whichever area was set last.
                        userInfo.UserAuthData.AuthDataArea = "FirstArea"
                        CreateBiometricRegiserUserList_Au102.Add(userInfo.Copy)

                    ElseIf (userInfo.EditFlag = CEnumDefine.EEditFlag.Modified) Then
                        sourceUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))
                        ' Only the first slot is compared here. A change limited to AuthData2 is
                        ' handled by the second block.
                        If sourceUserInfo Is Nothing OrElse Not userInfo.UserAuthData.AuthData.Equals(sourceUserInfo.UserAuthData.AuthData) Then
                            userInfo.UserAuthData.AuthDataArea = "FirstArea"
                            CreateBiometricRegiserUserList_Au102.Add(userInfo.Copy)
                        End If
                    End If
                End If

                'second
                If (userInfo.UserAuthData.AuthData2 IsNot Nothing) AndAlso (Not userInfo.UserAuthData.AuthData2.Equals(String.Empty)) Then
                    If (userInfo.EditFlag = CEnumDefine.EEditFlag.Appended) Then
                        ' The same user may already have been added for the first slot. This adds
                        ' a separate entry for the second slot.
                        userInfo.UserAuthData.AuthDataArea = "SecondArea"
                        CreateBiometricRegiserUserList_Au102.Add(userInfo.Copy)

                    ElseIf (userInfo.EditFlag = CEnumDefine.EEditFlag.Modified) Then
                        sourceUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))
                        ' Compares AuthData2 with the source's AuthData2. A missing source user
                        ' also counts as changed.
                        If sourceUserInfo Is Nothing OrElse Not userInfo.UserAuthData.AuthData2.Equals(sourceUserInfo.UserAuthData.AuthData2) Then
                            userInfo.UserAuthData.AuthDataArea = "SecondArea"
                            CreateBiometricRegiserUserList_Au102.Add(userInfo.Copy)
                        End If
                    End If
                End If
            Next

        End Function

        '****************************************************************************************************
        Public Shared Function CreateBiometricDeleteUserList_Au102(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection

            ' The delete counterpart of the Au102 register list, applied per slot. A slot
            ' qualifies when the user is neither Appended nor Deleted, the slot is empty now, and
            ' the source user's same slot is not empty.
            CreateBiometricDeleteUserList_Au102 = New CUserInfoCollection

            Dim sourceUserInfo As CUserInfo
            For Each userInfo As CUserInfo In userList
                'first
                If (userInfo.EditFlag <> CEnumDefine.EEditFlag.Appended) AndAlso (userInfo.EditFlag <> CEnumDefine.EEditFlag.Deleted) AndAlso _
                  (userInfo.UserAuthData.AuthData Is Nothing OrElse userInfo.UserAuthData.AuthData.Equals(String.Empty)) Then
                    sourceUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))
                    If (Not sourceUserInfo Is Nothing) AndAlso (Not sourceUserInfo.UserAuthData Is Nothing) AndAlso (Not String.IsNullOrEmpty(sourceUserInfo.UserAuthData.AuthData)) Then
                        ' Tags the first-slot deletion before copying, so the entry names which
                        ' area to remove.
                        userInfo.UserAuthData.AuthDataArea = "FirstArea"
                        CreateBiometricDeleteUserList_Au102.Add(userInfo.Copy)
                    End If
                End If

                'second
                If (userInfo.EditFlag <> CEnumDefine.EEditFlag.Appended) AndAlso (userInfo.EditFlag <> CEnumDefine.EEditFlag.Deleted) AndAlso _
                  (userInfo.UserAuthData.AuthData2 Is Nothing OrElse userInfo.UserAuthData.AuthData2.Equals(String.Empty)) Then
                    sourceUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))
                    If (Not sourceUserInfo Is Nothing) AndAlso (Not sourceUserInfo.UserAuthData Is Nothing) AndAlso (Not String.IsNullOrEmpty(sourceUserInfo.UserAuthData.AuthData2)) Then
                        ' A user whose two slots were both cleared produces two entries, one
                        ' tagged "FirstArea" and one "SecondArea".
                        userInfo.UserAuthData.AuthDataArea = "SecondArea"
                        CreateBiometricDeleteUserList_Au102.Add(userInfo.Copy)
                    End If
                End If
            Next

        End Function

        '****************************************************************************************************
        Public Shared Function CreateAppendUserList(ByVal device As CDevice) As CUserInfoCollection

            ' Keeps only Appended users. Unlike the register list, it does no base lookup and no
            ' password clearing, so passwords are copied as they are.
            Dim userList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            CreateAppendUserList = New CUserInfoCollection
            Dim registUserInfo As CUserInfo
            For ii As Integer = 0 To userList.Count - 1
                registUserInfo = userList.Item(ii)
                If (registUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended) Then

                    If (registUserInfo.AuthUserSetting.AuthNo Is Nothing) OrElse (registUserInfo.AuthUserSetting.AuthNo.Equals(String.Empty)) Then
                        ' New users with no number are marked "0" in the source collection as well
                        ' as in the copy.
                        registUserInfo.AuthUserSetting.AuthNo = "0"
                    End If

                    CreateAppendUserList.Add(registUserInfo.Copy)
                End If
            Next

        End Function

        '****************************************************************************************************
        Public Shared Function CreateBiometricRegiserUserList_Au102_Restore(ByVal userList As CUserInfoCollection) As CUserInfoCollection

            ' Sends every non-empty slot regardless of EditFlag or any source comparison. A user
            ' with both slots filled yields two entries, "FirstArea" then "SecondArea".
            CreateBiometricRegiserUserList_Au102_Restore = New CUserInfoCollection

            For Each userInfo As CUserInfo In userList

                'first
                If (userInfo.UserAuthData.AuthData IsNot Nothing) AndAlso (Not userInfo.UserAuthData.AuthData.Equals(String.Empty)) Then
                    userInfo.UserAuthData.AuthDataArea = "FirstArea"
                    CreateBiometricRegiserUserList_Au102_Restore.Add(userInfo.Copy)
                End If

                'second
                If (userInfo.UserAuthData.AuthData2 IsNot Nothing) AndAlso (Not userInfo.UserAuthData.AuthData2.Equals(String.Empty)) Then
                    userInfo.UserAuthData.AuthDataArea = "SecondArea"
                    CreateBiometricRegiserUserList_Au102_Restore.Add(userInfo.Copy)
                End If
            Next

        End Function

        '****************************************************************************************************
        Public Shared Function GetRegisteredData(ByVal _UserInfoCollection As CUserInfoCollection) As CUserInfoCollection

            ' Keeps only users that already have a real number. Entries whose AuthNo is Nothing,
            ' "" or "0" (the marker used above for unnumbered users) are skipped.
            GetRegisteredData = New CUserInfoCollection

            Dim userList As CUserInfoCollection = _UserInfoCollection
            For ii As Integer = 0 To userList.Count - 1
                Dim userInfo As CUserInfo = userList.Item(ii)
                Dim authNo As String = userInfo.AuthUserSetting.AuthNo

                If Not authNo Is Nothing Then
                    If authNo.Equals(String.Empty) Then Continue For
                    If authNo.Equals("0") Then Continue For
                    GetRegisteredData.Add(userInfo.Copy)
                End If
            Next
        End Function

        '****************************************************************************************************
        Public Shared Function GetRegisteredData(ByVal _TrackInfoCollection As CTrackInfoCollection) As CTrackInfoCollection

            ' The track overload applies the same rule to TrackID: Nothing, "" and "0" are left
            ' out, and every other track is copied into the result.
            GetRegisteredData = New CTrackInfoCollection

            Dim trackList As CTrackInfoCollection = _TrackInfoCollection
            For ii As Integer = 0 To trackList.Count - 1
                Dim trackInfo As CTrackInfo = trackList.Item(ii)
                Dim trackId As String = trackInfo.TrackSetting.TrackID

                If Not trackId Is Nothing Then
                    If trackId.Equals(String.Empty) Then Continue For
                    If trackId.Equals("0") Then Continue For
                    GetRegisteredData.Add(trackInfo.Copy)
                End If
            Next
        End Function

        '****************************************************************************************************
        Public Shared Function GetPublicUserSetting(ByVal _AuthSetting As CAuthSetting) As CUserInfo

            ' Wraps a copy of PublicUserSetting in a new CUserInfo. Every other member keeps
            ' whatever a new CUserInfo starts with.
            GetPublicUserSetting = New CUserInfo
            GetPublicUserSetting.AuthUserSetting = _AuthSetting.PublicUserSetting.Copy
        End Function

        '****************************************************************************************************
        Public Shared Function CreateRegistPublicUserSetting(ByVal device As CDevice) As CUserInfo

            CreateRegistPublicUserSetting = New CUserInfo
            ' Same as GetPublicUserSetting, but reads the setting from the device's edited
            ' DeviceData.
            CreateRegistPublicUserSetting.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy
        End Function

        '****************************************************************************************************
        Public Shared Function CreateRegistTrackList(ByVal device As CDevice) As CTrackInfoCollection

            ' The track equivalent of CreateRegistUserList. It keeps Modified or Appended tracks,
            ' defaults an empty TrackID to "0", and clears TrackPassword when it matches the base
            ' track's password.
            Dim trackList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            CreateRegistTrackList = New CTrackInfoCollection
            Dim registTrackInfo As CTrackInfo
            For ii As Integer = 0 To trackList.Count - 1
                registTrackInfo = trackList.Item(ii)
                If (registTrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified) Or (registTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended) Then
                    If (registTrackInfo.TrackSetting.TrackID Is Nothing) OrElse (registTrackInfo.TrackSetting.TrackID.Equals(String.Empty)) Then
                        registTrackInfo.TrackSetting.TrackID = "0"
                    End If

                    ' Looks up the base track in DeviceDataB02 by TrackID. A new track, now "0",
                    ' is looked up under "0".
                    Dim deviceBaseTrackInfo As CTrackInfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(registTrackInfo.TrackSetting.TrackID)
                    ' Example: TrackPassword "p1" against base "p1" becomes Nothing, and "p2" is
                    ' kept. With no base track, the password is always kept.
                    If Not deviceBaseTrackInfo Is Nothing AndAlso registTrackInfo.TrackSetting.TrackPassword IsNot Nothing AndAlso registTrackInfo.TrackSetting.TrackPassword.Equals(deviceBaseTrackInfo.TrackSetting.TrackPassword) Then
                        registTrackInfo.TrackSetting.TrackPassword = Nothing
                    End If

                    CreateRegistTrackList.Add(registTrackInfo.Copy)
                End If
            Next
        End Function

        '****************************************************************************************************
        Public Shared Function CreateAppendTrackList(ByVal device As CDevice) As CTrackInfoCollection

            ' Keeps only Appended tracks, defaults an empty TrackID to "0", and does no password
            ' comparison.
            Dim trackList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            CreateAppendTrackList = New CTrackInfoCollection
            Dim registTrackInfo As CTrackInfo
            For ii As Integer = 0 To trackList.Count - 1
                registTrackInfo = trackList.Item(ii)
                If (registTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended) Then
                    If (registTrackInfo.TrackSetting.TrackID Is Nothing) OrElse (registTrackInfo.TrackSetting.TrackID.Equals(String.Empty)) Then
                        registTrackInfo.TrackSetting.TrackID = "0"
                    End If

                    CreateAppendTrackList.Add(registTrackInfo.Copy)
                End If
            Next
        End Function

        '****************************************************************************************************
        Public Shared Function CreateDeleteUserList(ByVal device As CDevice) As CUserInfoCollection

            ' Keeps Deleted users that carry a real number. A deleted user that never received one
            ' (Nothing, "" or "0") does not appear in the list.
            Dim userInfoCollection As CUserInfoCollection = device.DeviceData.Authentication.UserCollection

            CreateDeleteUserList = New CUserInfoCollection
            Dim userInfo As CUserInfo
            For ii As Integer = 0 To userInfoCollection.Count - 1
                userInfo = userInfoCollection.Item(ii)
                If (userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted) Then
                    If Not userInfo.AuthUserSetting.AuthNo Is Nothing Then
                        If Not userInfo.AuthUserSetting.AuthNo.Equals(String.Empty) Then
                            If Not userInfo.AuthUserSetting.AuthNo.Equals("0") Then
                                CreateDeleteUserList.Add(userInfo.Copy)
                            End If
                        End If
                    End If
                End If
            Next

        End Function

        '****************************************************************************************************
        Public Shared Function CreateChangeToPublicUserList(ByVal device As CDevice) As CUserBoxList

            ' For each Deleted user with a real number, collects copies of the DeviceDataB02 boxes
            ' whose owner matches the user's name.
            Dim userInfoCollection As CUserInfoCollection = device.DeviceData.Authentication.UserCollection

            CreateChangeToPublicUserList = New CUserBoxList
            Dim userInfo As CUserInfo
            For ii As Integer = 0 To userInfoCollection.Count - 1
                userInfo = userInfoCollection.Item(ii)
                If (userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted) Then
                    If Not userInfo.AuthUserSetting.AuthNo Is Nothing Then
                        If Not userInfo.AuthUserSetting.AuthNo.Equals(String.Empty) Then
                            If Not userInfo.AuthUserSetting.AuthNo.Equals("0") Then
                                Dim strAuthNo As String = userInfo.AuthUserSetting.AuthNo

                                ' Boxes are matched by UserName, not by AuthNo. The result of
                                ' ItemByOwner is cast to CUserBoxList before it is enumerated.
                                Dim userBoxList As CUserBoxList = CType(device.DeviceDataB02.DeviceBox.UserBoxList.ItemByOwner(userInfo.AuthUserSetting.UserName), CUserBoxList)
                                For Each userBox As CBoxInfo In userBoxList
                                    ' A user owning several boxes contributes one copy of each. A
                                    ' user owning none contributes nothing.
                                    CreateChangeToPublicUserList.Add(userBox.Copy)
                                Next
                            End If
                        End If
                    End If
                End If
            Next


        End Function

        '****************************************************************************************************
        Public Shared Function CreateChangeGroupToPublicUserBoxList(ByVal device As CDevice) As CUserBoxList

            ' The track version collects copies of the DeviceDataB02 boxes linked to each Deleted
            ' track with a real TrackID.
            Dim trackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection

            CreateChangeGroupToPublicUserBoxList = New CUserBoxList
            Dim trackInfo As CTrackInfo
            For ii As Integer = 0 To trackInfoCollection.Count - 1
                trackInfo = trackInfoCollection.Item(ii)
                If (trackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted) Then
                    If (Not trackInfo.TrackSetting.TrackID Is Nothing) AndAlso (Not trackInfo.TrackSetting.TrackID.Equals(String.Empty)) AndAlso (Not trackInfo.TrackSetting.TrackID.Equals("0")) Then
                        Dim strTrackID As String = trackInfo.TrackSetting.TrackID

                        ' Boxes are matched by TrackID here, unlike the user version, which
                        ' matches by owner name.
                        Dim userBoxList As CUserBoxList = CType(device.DeviceDataB02.DeviceBox.UserBoxList.ItemByTrackID(strTrackID), CUserBoxList)
                        For Each userBox As CBoxInfo In userBoxList
                            CreateChangeGroupToPublicUserBoxList.Add(userBox.Copy)
                        Next
                    End If
                End If
            Next
        End Function

        '****************************************************************************************************
        Public Shared Function CreateDeleteTrackList(ByVal device As CDevice) As CTrackInfoCollection

            ' Keeps Deleted tracks whose TrackID is not Nothing, "" or "0".
            Dim trackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection

            CreateDeleteTrackList = New CTrackInfoCollection
            Dim trackInfo As CTrackInfo
            For ii As Integer = 0 To trackInfoCollection.Count - 1
                trackInfo = trackInfoCollection.Item(ii)
                If (trackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted) Then
                    If (Not trackInfo.TrackSetting.TrackID Is Nothing) AndAlso (Not trackInfo.TrackSetting.TrackID.Equals(String.Empty)) AndAlso (Not trackInfo.TrackSetting.TrackID.Equals("0")) Then
                        CreateDeleteTrackList.Add(trackInfo.Copy)
                    End If
                End If
            Next
        End Function

        '****************************************************************************************************
        Public Shared Sub UpdateAuthNo(ByVal sourceUserList As CUserInfoCollection, ByVal destUserList As CUserInfoCollection)

            ' Builds a UserName to AuthNo map from the source list. When a name appears twice, the
            ' later user's AuthNo overwrites the earlier one.
            Dim userNameAuthNoPair As New Hashtable
            For Each sourceUser As CUserInfo In sourceUserList
                userNameAuthNoPair(sourceUser.AuthUserSetting.UserName) = sourceUser.AuthUserSetting.AuthNo
            Next
            Dim authNo As String

            For Each destUser As CUserInfo In destUserList
                ' A name missing from the map reads back as Nothing, which Convert.ToString turns
                ' into String.Empty. The length check then leaves that user's AuthNo untouched.
                authNo = Convert.ToString(userNameAuthNoPair(destUser.AuthUserSetting.UserName))
                If authNo.Length > 0 Then
                    ' Both AuthUserSetting.AuthNo and UserAuthData.AuthNo are set, so the two
                    ' copies of the number stay in step.
                    destUser.AuthUserSetting.AuthNo = authNo
                    destUser.UserAuthData.AuthNo = authNo
                End If
            Next
        End Sub

        '****************************************************************************************************
        Public Shared Function CreateRegistBoxList(ByVal appendUserList As CUserInfoCollection, ByVal existBoxList As CUserBoxList, ByVal bulletinBoardBoxIDList As ArrayList) As CUserBoxList

            ' Returns an empty box list when there are no users.
            CreateRegistBoxList = New CUserBoxList
            If appendUserList Is Nothing OrElse appendUserList.Count = 0 Then Exit Function

            ' Requests one free box ID per user in the list. Users that are later skipped still
            ' use up their position.
            Dim boxIDList As ArrayList = existBoxList.GetEmptyBoxId(appendUserList.Count, bulletinBoardBoxIDList)

            For ii As Integer = 0 To appendUserList.Count - 1
                Dim appendUser As CUserInfo = appendUserList.Item(ii)
                ' Only Appended or Modified users get a box. Users with other flags leave their ID
                ' at the same index unused.
                If (appendUser.EditFlag = CEnumDefine.EEditFlag.Appended) OrElse (appendUser.EditFlag = CEnumDefine.EEditFlag.Modified) Then

                    ' ユーザーボックス制限が有る場合で、制限数が０の場合　--> ユーザーボックスの作成対象外
                    If appendUser.AuthUserSetting.BoxNumberLimit.IsLimitOn AndAlso (appendUser.AuthUserSetting.BoxNumberLimit.LimitValue <= 0) Then
                        ' When the box limit is on with a value of 0 or below, no box is created
                        ' for this user.
                        Continue For
                    End If

                    Dim boxInfo As New CBoxInfo
                    ' The ID is taken by the user's index, so the user at position 2 always gets
                    ' the third returned ID even if earlier users were skipped.
                    boxInfo.BoxID = Convert.ToString(boxIDList.Item(ii))
                    boxInfo.CreateInf.UserName = appendUser.AuthUserSetting.UserName
                    boxInfo.ComInf.BoxAttribute.Attribute = "Private"
                    ' The box is named with the user's current AuthNo value.
                    boxInfo.ComInf.BoxName = appendUser.AuthUserSetting.AuthNo
                    ' Boolean.FalseString is the text "False". The other flags in this file are
                    ' stored the same way as strings.
                    boxInfo.ValidPassword = Boolean.FalseString

                    CreateRegistBoxList.Add(boxInfo.Copy)
                End If
            Next

        End Function

        '****************************************************************************************************
        Public Shared Sub ForceChangeForSecurityHigh(ByVal security As CSecurity, ByVal authSetting As CAuthSetting)
            ' Does nothing unless the security level is high. When it is high, it turns off the
            ' public user, list display and unauthenticated printing by writing "False" into each.
            If security.IsSerurityLevelHigh = False Then Exit Sub

            authSetting.AuthMode.PublicUser = Boolean.FalseString
            authSetting.AuthMode.ListOn = Boolean.FalseString
            authSetting.CommonMode.NoAuthPrintOn = Boolean.FalseString
        End Sub

        '****************************************************************************************************
        Public Shared Sub ForceChangeForFromAddress(ByVal OperationLevel As COperationLevel, ByVal BeforeAuthSetting As CAuthSetting, ByVal AfterAuthSetting As CAuthSetting)
            ' Continues only when the previous simple authentication mode is None or UserAuth. In
            ' every other mode, OperationLevel is left unchanged.
            If (BeforeAuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.None) AndAlso _
               (BeforeAuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuth) AndAlso _
               (BeforeAuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuth) Then Exit Sub

            ' Sets the from-address lock to the value "PriorityUserAddr".
            OperationLevel.FromAddressLock2 = "PriorityUserAddr"
        End Sub

        '****************************************************************************************************
        Public Shared Function CreateRegistTrackListForPackage(ByVal device As CDevice) As CTrackInfoCollection

            Dim trackList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            CreateRegistTrackListForPackage = New CTrackInfoCollection
            Dim registTrackInfo As CTrackInfo
            ' The candidate track numbers are 1 to MaxEntry in ascending order. If MaxEntry is not
            ' an integer, the list stays empty and new tracks keep TrackID "0".
            Dim AvailableNumberList As New List(Of Integer)
            Dim maxId As Integer
            Dim idInt As Integer

            '最大登録可能件数の取得
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, maxId) Then
                For id As Integer = 1 To maxId
                    AvailableNumberList.Add(id)
                Next
            End If

            ' First pass: an empty TrackID becomes "0". Any other numeric TrackID on a Registered,
            ' Appended, Modified or Deleted track is removed from the free list, so the numbers of
            ' deleted tracks are not reused in this run.
            For ii As Integer = 0 To trackList.Count - 1
                registTrackInfo = trackList.Item(ii)
                If (registTrackInfo.TrackSetting.TrackID Is Nothing) OrElse (registTrackInfo.TrackSetting.TrackID.Equals(String.Empty)) Then
                    registTrackInfo.TrackSetting.TrackID = "0"
                Else
                    Select Case registTrackInfo.EditFlag
                        Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Deleted
                            If Integer.TryParse(registTrackInfo.TrackSetting.TrackID, idInt) Then
                                AvailableNumberList.Remove(idInt)
                            End If

                        ' Tracks with any other EditFlag do not reserve their number, which can
                        ' leave that number free for a new track.
                        Case Else

                    End Select
                End If

            Next

            ' Second pass: each Modified or Appended track still at "0" takes the lowest free
            ' number in list order. Example: MaxEntry "5" with tracks 2 and 4 in use gives the
            ' list [1,3,5], so the first new track gets "1" and the next gets "3".
            For ii As Integer = 0 To trackList.Count - 1
                registTrackInfo = trackList.Item(ii)
                If (registTrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified) Or (registTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended) Then

                    'IDが0(新規登録)でAvailableNumberListに空きが有る場合
                    If registTrackInfo.TrackSetting.TrackID = "0" AndAlso (AvailableNumberList.Count > 0) Then
                        '空いているIDを設定し、リストから除外する
                        registTrackInfo.TrackSetting.TrackID = AvailableNumberList(0).ToString
                        ' Removing the number once it is given out stops two new tracks from
                        ' receiving the same number. Once the list is empty, the remaining new
                        ' tracks stay at "0".
                        AvailableNumberList.RemoveAt(0)
                    End If

                    ' The lookup uses the newly assigned number, so a track that just received a
                    ' free number normally finds no base track and keeps its password.
                    Dim deviceBaseTrackInfo As CTrackInfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(registTrackInfo.TrackSetting.TrackID)
                    If Not deviceBaseTrackInfo Is Nothing AndAlso _
                       Not registTrackInfo.TrackSetting.TrackPassword Is Nothing AndAlso _
                       registTrackInfo.TrackSetting.TrackPassword.Equals(deviceBaseTrackInfo.TrackSetting.TrackPassword) Then

                        registTrackInfo.TrackSetting.TrackPassword = Nothing
                    End If

                    CreateRegistTrackListForPackage.Add(registTrackInfo.Copy)

                End If
            Next

        End Function

        '****************************************************************************************************
        Public Shared Function CreateRegistUserListForPackage(ByVal device As CDevice) As CUserInfoCollection

            ' Unlike CreateRegistUserList, this does not default an empty AuthNo to "0". The
            ' AuthNo is passed to the base lookup exactly as it is.
            Dim userList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            CreateRegistUserListForPackage = New CUserInfoCollection
            Dim registUserInfo As CUserInfo
            Dim deviceBaseUserInfo As CUserInfo

            For ii As Integer = 0 To userList.Count - 1
                registUserInfo = userList.Item(ii)
                If (registUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended) OrElse (registUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified) Then

                    ' The base user is found by the current AuthNo. The password is cleared below
                    ' only when it equals the base user's password.
                    deviceBaseUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(registUserInfo.AuthUserSetting.AuthNo)

                    If Not deviceBaseUserInfo Is Nothing AndAlso _
                       Not registUserInfo.AuthUserSetting.Password Is Nothing AndAlso _
                       registUserInfo.AuthUserSetting.Password.Equals(deviceBaseUserInfo.AuthUserSetting.Password) Then

                        registUserInfo.AuthUserSetting.Password = Nothing

                    End If
                    ' Every Appended or Modified user is added, whether or not its password was
                    ' cleared.
                    CreateRegistUserListForPackage.Add(registUserInfo.Copy)

                End If
            Next

        End Function

        '****************************************************************************************************
        ' Open2.0 に基づくタスク登録でも、NFCカードのタスク登録は無効とする
        Public Shared Function CreateRegistUserListOmitIcCardForPackage(ByVal device As CDevice) As CUserInfoCollection

            ' Combines the free-number assignment of the track package list with the card,
            ' biometric and user-auth comparison of CreateRegistUserListOmitIcCard.
            Dim availNumListForAuNo As New List(Of Integer)
            Dim maxId As Integer
            ' In DeviceAndExtServer mode the numbers start after an offset of 30000. For example,
            ' MaxEntry "3" gives the candidates 30001, 30002 and 30003; in any other mode they are
            ' 1, 2 and 3.
            Dim PrefixId As Integer = 0
            Dim idInt As Integer
            Dim userList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            CreateRegistUserListOmitIcCardForPackage = New CUserInfoCollection
            Dim registUserInfo As CUserInfo
            Dim deviceBaseUserInfo As CUserInfo
            Dim allowAddList As Boolean
            'LDAPモード
            If device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                '認証番号の先頭の値
                PrefixId = 30000
            End If

            '最大登録可能件数の取得
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, maxId) Then
                For Usrid As Integer = 1 To maxId
                    availNumListForAuNo.Add(Usrid + PrefixId)
                Next
            End If

            '認証番号未設定のidを利用しない
            For ii As Integer = 0 To userList.Count - 1
                ' First pass: an unnumbered user is normalised to "0" in the source collection and
                ' reserves nothing. The numbers of numbered users with the listed flags are
                ' removed from the free list.
                registUserInfo = userList.Item(ii)
                If (registUserInfo.AuthUserSetting.AuthNo Is Nothing) OrElse _
                   registUserInfo.AuthUserSetting.AuthNo.Equals(String.Empty) OrElse _
                   registUserInfo.AuthUserSetting.AuthNo = "0" Then
                    registUserInfo.AuthUserSetting.AuthNo = "0"
                    Continue For
                End If

                Select Case registUserInfo.EditFlag
                    Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Deleted

                        ' A number that is not an integer, or one outside the candidate range, is
                        ' simply not found, so the list is unchanged.
                        If Integer.TryParse(registUserInfo.AuthUserSetting.AuthNo, idInt) Then
                            availNumListForAuNo.Remove(idInt)
                        End If

                    Case Else
                        '* 未処理
                End Select
            Next

            ' Second pass over the same users. It relies on the free list built above, so the two
            ' loops must run in this order.
            For ii As Integer = 0 To userList.Count - 1
                allowAddList = True
                registUserInfo = userList.Item(ii)
                ' Registered and Deleted users are never added here. They only reserved their
                ' numbers in the first pass.
                If (registUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended) OrElse (registUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified) Then


                    '* 認証番号が設定されていない場合または"0"のもの、EditFlag= Registで認証情報設定があるものを対象にする。
                    '* unknownはユーザー追加、削除時にのみ設定されるので、ここではスルー
                    If (registUserInfo.AuthUserSetting.AuthNo Is Nothing) OrElse (registUserInfo.AuthUserSetting.AuthNo.Equals(String.Empty)) OrElse _
                       (registUserInfo.AuthUserSetting.AuthNo = "0") OrElse _
                       (registUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended) Then

                        '*空き番号が存在する場合は空き番号を設定
                        If availNumListForAuNo.Count > 0 Then
                            ' Every new entry, including an Appended user that already had a
                            ' number, takes the first free number. When none is left, the AuthNo
                            ' keeps its current value, for example "0".
                            registUserInfo.AuthUserSetting.AuthNo = availNumListForAuNo(0).ToString
                            availNumListForAuNo.RemoveAt(0)
                        End If


                    Else
                        Dim registData As CUserInfo = registUserInfo.Copy
                        ' A Modified user with a number is compared with the base user holding the
                        ' same number. When no base user exists, the user is added without
                        ' comparison.
                        Dim deviceBaseData As CUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(registUserInfo.AuthUserSetting.AuthNo)
                        If deviceBaseData Is Nothing Then
                            CreateRegistUserListOmitIcCardForPackage.Add(registUserInfo.Copy())
                            Continue For
                        End If
                        ' The base user is copied so that the blanking below leaves DeviceDataB02
                        ' unchanged.
                        deviceBaseData = deviceBaseData.Copy

                        ' **** ユーザーの仕向地データは、すでに設定済みのデータを消してはいけない ****
                        ' **** NFCカード情報は、削除対象外とする　****
                        registData.AuthUserSetting.CardAuthData = String.Empty
                        ' Card and biometric data are blanked only on the two comparison copies.
                        ' The entry that is sent still carries its own values.
                        deviceBaseData.AuthUserSetting.CardAuthData = String.Empty
                        ' **** バイオメトリクス情報は、削除対象外とする　****
                        registData.AuthUserSetting.BiometricAuthData = String.Empty
                        deviceBaseData.AuthUserSetting.BiometricAuthData = String.Empty
                        ' **** ユーザー情報の操作権限データは、削除対象外とする　****
                        registData.UserAuthData = Nothing
                        deviceBaseData.UserAuthData = Nothing

                        '下記処理でオブジェクトの中を空に
                        registData.UserAuthData = New CUserAuthData
                        ' Both sides get a fresh CUserAuthData, so user auth data cannot count as
                        ' a difference.
                        deviceBaseData.UserAuthData = New CUserAuthData
                        '2つのオブジェクトが同じ場合、設定対象に入れない
                        If deviceBaseData.Equals(registData) Then
                            ' When the copies are equal after blanking, the user is not sent. A
                            ' user whose only edit was card or biometric data is therefore left
                            ' out.
                            allowAddList = False
                        End If


                    End If
                    If allowAddList Then
                        ' Adds new entries with their assigned numbers, and Modified users that
                        ' really differ from the base data.
                        CreateRegistUserListOmitIcCardForPackage.Add(registUserInfo.Copy())
                    End If

                End If
            Next
        End Function

    End Class
End Namespace
