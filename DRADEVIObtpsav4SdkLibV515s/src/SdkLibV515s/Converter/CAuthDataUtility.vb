' Builds the user, track and box lists for registering, appending and deleting authentication
' data. It reads each entry's EditFlag in device.DeviceData and, where needed, finds the matching
' DeviceDataB02 entry by AuthNo or TrackID rather than by position. Many builders edit the
' DeviceData entries in place before copying them: blank numbers become "0", passwords equal to
' the stored ones become Nothing, and the package builders hand out free numbers from 1 to
' MaxEntry. IC card and biometric changes go into separate lists, biometric ones tagged FirstArea
' or SecondArea. Other helpers renumber users by name, allocate private boxes and force dependent
' settings.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace SdkLibV515s.Converter
	Public Class CAuthDataUtility

        ''' <summary>
        ''' 登録用のユーザリスト作成
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserList(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim sourceUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim oldUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim sourceUser As DataObjectV515s.Device.UserAuth.CUserInfo
            Dim oldUser As DataObjectV515s.Device.UserAuth.CUserInfo
            Dim i As Integer

            ' Only DeviceData is walked; DeviceDataB02 is consulted per user by number, so the two
            ' collections need not share order or length.
            sourceUserList = device.DeviceData.Authentication.UserCollection '操作パネルで設定された値
            oldUserList = New DataObjectV515s.Device.UserAuth.CUserInfoCollection

            For i = 0 To sourceUserList.Count - 1
                sourceUser = sourceUserList.Item(i)

                ' Only Modified and Appended users reach the result; every other flag is skipped.
                If sourceUser.EditFlag = CEnumDefine.EEditFlag.Modified OrElse sourceUser.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    ' A blank AuthNo is written back as "0" on the DeviceData entry itself, which
                    ' also gives the CType conversion below a number to parse, so the stored user
                    ' looked up is the one under 0, if any.
                    If sourceUser.AuthUserSetting.AuthNo Is Nothing OrElse sourceUser.AuthUserSetting.AuthNo.Equals("") Then
                        sourceUser.AuthUserSetting.AuthNo = "0"
                    End If

                    oldUser = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CType(sourceUser.AuthUserSetting.AuthNo, Integer))
                    ' A password equal to the stored user's is set to Nothing on the DeviceData
                    ' entry, so only a changed password stays in the copy. Example: stored "pw1"
                    ' and edited "pw1" gives Nothing; edited "pw2" stays "pw2"; with no stored
                    ' user the password is kept.
                    If (Not (oldUser Is Nothing)) AndAlso sourceUser.AuthUserSetting.Password IsNot Nothing AndAlso sourceUser.AuthUserSetting.Password.Equals(oldUser.AuthUserSetting.Password) Then
                        sourceUser.AuthUserSetting.Password = Nothing
                    End If
                    ' Copying after these edits means the result carries the normalised AuthNo and
                    ' the cleared password.
                    oldUserList.Add(sourceUser.Copy)

                End If

            Next i

            Return oldUserList

        End Function
        ''' <summary>
        ''' ICカードは別途設定するため、ICカード設定を除いた登録用のユーザリスト作成
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserListOmitIcCard(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim sourceUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim oldUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim sourceUser As DataObjectV515s.Device.UserAuth.CUserInfo
            Dim oldUser As DataObjectV515s.Device.UserAuth.CUserInfo
            Dim i As Integer
            Dim cloneUser As DataObjectV515s.Device.UserAuth.CUserInfo
            Dim oldCloneUser As DataObjectV515s.Device.UserAuth.CUserInfo
            Dim isModified As Boolean

            sourceUserList = device.DeviceData.Authentication.UserCollection '操作パネルで設定された値
            oldUserList = New DataObjectV515s.Device.UserAuth.CUserInfoCollection

            For i = 0 To sourceUserList.Count - 1
                ' isModified is reset for every user, so a user counts as changed unless the
                ' comparison below proves otherwise.
                isModified = True
                sourceUser = sourceUserList.Item(i)

                If sourceUser.EditFlag = CEnumDefine.EEditFlag.Modified OrElse sourceUser.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    ' Users without a real number (Nothing, "" or "0") are normalised to "0", skip
                    ' the comparison and are always added.
                    If sourceUser.AuthUserSetting.AuthNo Is Nothing OrElse sourceUser.AuthUserSetting.AuthNo.Equals("") OrElse sourceUser.AuthUserSetting.AuthNo = "0" Then
                        sourceUser.AuthUserSetting.AuthNo = "0"
                    Else

                        ' Both sides are copies with card data, biometric data and UserAuthData
                        ' blanked, so Equals judges only the remaining settings, and a user whose
                        ' only change is IC card or biometric data is left out. The DeviceData
                        ' entry itself is not altered here, and unlike CreateRegistUserList its
                        ' password is not cleared.
                        cloneUser = sourceUser.Copy
                        oldCloneUser = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CType(sourceUser.AuthUserSetting.AuthNo, Integer))
                        ' With no stored user under this AuthNo, isModified stays True and the
                        ' user is added.
                        If oldCloneUser IsNot Nothing Then
                        oldCloneUser = oldCloneUser.Copy
                        cloneUser.AuthUserSetting.CardAuthData = ""
                        oldCloneUser.AuthUserSetting.CardAuthData = ""
                        cloneUser.AuthUserSetting.BiometricAuthData = ""
                        oldCloneUser.AuthUserSetting.BiometricAuthData = ""
                        cloneUser.UserAuthData = Nothing
                        oldCloneUser.UserAuthData = Nothing
                        cloneUser.UserAuthData = New CUserAuthData
                        oldCloneUser.UserAuthData = New CUserAuthData
                        If oldCloneUser.Equals(cloneUser) Then
                            isModified = False
                        End If
                        End If

                    End If

                    If isModified Then
                        oldUserList.Add(sourceUser.Copy)
                    End If

                End If

            Next i

            Return oldUserList

        End Function
        ''' <summary>
        ''' ICカード設定のみを設定する場合のユーザリスト作成
        ''' </summary>
        ''' <param name="sourceUserList"></param>
        ''' <param name="userList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateIcCardRegiserUserList(ByVal sourceUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection, _
                                                           ByVal userList As DataObjectV515s.Device.UserAuth.CUserInfoCollection) As DataObjectV515s.Device.UserAuth.CUserInfoCollection

            ' userList holds the edited users and sourceUserList the reference users, looked up by
            ' AuthNo. A user is taken when its UserAuthData.AuthData is non-empty and it is either
            ' Appended, or Modified with AuthData different from the reference user's; Registered
            ' users are never taken.
            Dim resultUserList As New DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim sourceUser As DataObjectV515s.Device.UserAuth.CUserInfo
            Dim targetUser As DataObjectV515s.Device.UserAuth.CUserInfo

            For Each targetUser In userList

                ' Users whose AuthData is Nothing or "" add nothing here; emptied card data is
                ' found by CreateIcCardDeleteUserList instead.
                If Not (targetUser.UserAuthData.AuthData Is Nothing) Then
                    If "".Equals(targetUser.UserAuthData.AuthData) Then
                        Continue For
                    End If

                    If CEnumDefine.EEditFlag.Appended = targetUser.EditFlag Then
                        resultUserList.Add(targetUser.Copy)
                        ' 以下、modify時の処理
                    ElseIf CEnumDefine.EEditFlag.Modified = targetUser.EditFlag Then
                        ' Convert.ToInt32 turns AuthNo into the lookup key; a Nothing AuthNo
                        ' becomes 0.
                        sourceUser = sourceUserList.ItemByAuthNo(System.Convert.ToInt32(targetUser.AuthUserSetting.AuthNo))
                        If Not targetUser.UserAuthData.AuthData.Equals(sourceUser.UserAuthData.AuthData) Then
                            resultUserList.Add(targetUser.Copy)
                        End If
                    End If
                End If
            Next

            Return resultUserList

        End Function
        ''' <summary>
        ''' ICカード情報の削除が必要なユーザを抽出
        ''' </summary>
        ''' <param name="sourceUserList"></param>
        ''' <param name="userList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateIcCardDeleteUserList(ByVal sourceUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection, _
                                                           ByVal userList As DataObjectV515s.Device.UserAuth.CUserInfoCollection) As DataObjectV515s.Device.UserAuth.CUserInfoCollection

            ' Finds users whose card data is now Nothing or "" while the reference user with the
            ' same AuthNo still holds card data.
            Dim resultUserList As New DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim sourceUser As DataObjectV515s.Device.UserAuth.CUserInfo
            Dim targetUser As DataObjectV515s.Device.UserAuth.CUserInfo

            For Each targetUser In userList
                ' Appended and Deleted users are skipped; Registered, Modified and any other flag
                ' are examined.
                If targetUser.EditFlag = CEnumDefine.EEditFlag.Appended OrElse targetUser.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    Continue For
                End If

                If targetUser.UserAuthData.AuthData Is Nothing OrElse "".Equals(targetUser.UserAuthData.AuthData) Then
                    sourceUser = sourceUserList.ItemByAuthNo(System.Convert.ToInt32(targetUser.AuthUserSetting.AuthNo))
                    If Not (sourceUser Is Nothing) AndAlso Not (sourceUser.UserAuthData Is Nothing) AndAlso Not ("".Equals(sourceUser.UserAuthData.AuthData)) Then
                        ' Unlike the other builders, the userList entry itself is added rather
                        ' than a Copy, so the result shares its objects with userList.
                        resultUserList.Add(targetUser)
                    End If
                End If
            Next

            Return resultUserList

        End Function
        ''' <summary>
        ''' 登録情報（バイオメトリック情報）登録用ユーザリスト作成
        ''' </summary>
        ''' <param name="sourceUserList"></param>
        ''' <param name="userList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        '''  2013/12/26 #420
        ''' </history>
        Public Shared Function CreateBiometricRegiserUserList_Au102(ByVal sourceUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection, _
                                                           ByVal userList As DataObjectV515s.Device.UserAuth.CUserInfoCollection) As DataObjectV515s.Device.UserAuth.CUserInfoCollection

            ' Each user can contribute up to two copies, one per area: AuthData is checked for
            ' FirstArea and AuthData2 for SecondArea, each under the same Appended or Modified
            ' rule as the IC card list.
            Dim resultUserList As New DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim sourceUser As DataObjectV515s.Device.UserAuth.CUserInfo
            Dim targetUser As DataObjectV515s.Device.UserAuth.CUserInfo

            For Each targetUser In userList

                If Not (targetUser.UserAuthData.AuthData Is Nothing) Then
                    If "".Equals(targetUser.UserAuthData.AuthData) Then
                        ' An empty first area jumps to the second-area check instead of ending the
                        ' iteration, so a user with data only in AuthData2 is still handled.
                        GoTo NEXT_SECOND
                    End If

                    If CEnumDefine.EEditFlag.Appended = targetUser.EditFlag Then
                        ' AuthDataArea is written on the userList entry before Copy, so the entry
                        ' keeps whichever area was written last. Example: an Appended user with
                        ' both areas filled yields a FirstArea copy, then a SecondArea copy, and
                        ' ends tagged SecondArea.
                        targetUser.UserAuthData.AuthDataArea = "FirstArea"
                        resultUserList.Add(targetUser.Copy)
                        ' 以下、modify時の処理
                    ElseIf CEnumDefine.EEditFlag.Modified = targetUser.EditFlag Then
                        sourceUser = sourceUserList.ItemByAuthNo(System.Convert.ToInt32(targetUser.AuthUserSetting.AuthNo))
                        If Not targetUser.UserAuthData.AuthData.Equals(sourceUser.UserAuthData.AuthData) Then
                            targetUser.UserAuthData.AuthDataArea = "FirstArea"
                            resultUserList.Add(targetUser.Copy)
                        End If
                    End If
                End If
' Reached after the first area is handled, when AuthData is empty, or when AuthData is Nothing.
NEXT_SECOND:
                If Not (targetUser.UserAuthData.AuthData2 Is Nothing) Then
                    If "".Equals(targetUser.UserAuthData.AuthData2) Then
                        Continue For
                    End If

                    If CEnumDefine.EEditFlag.Appended = targetUser.EditFlag Then
                        targetUser.UserAuthData.AuthDataArea = "SecondArea"
                        resultUserList.Add(targetUser.Copy)
                        ' 以下、modify時の処理
                    ElseIf CEnumDefine.EEditFlag.Modified = targetUser.EditFlag Then
                        sourceUser = sourceUserList.ItemByAuthNo(System.Convert.ToInt32(targetUser.AuthUserSetting.AuthNo))
                        ' A Modified user is compared with the reference user's AuthData2, found
                        ' by AuthNo; unchanged second-area data adds nothing.
                        If Not targetUser.UserAuthData.AuthData2.Equals(sourceUser.UserAuthData.AuthData2) Then
                            targetUser.UserAuthData.AuthDataArea = "SecondArea"
                            resultUserList.Add(targetUser.Copy)
                        End If
                    End If

                End If
            Next

            Return resultUserList

        End Function
        ''' <summary>
        ''' 登録情報（バイオメトリック情報）削除ユーザリスト作成
        ''' </summary>
        ''' <param name="sourceUserList"></param>
        ''' <param name="userList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        '''  2013/12/26 #420
        ''' </history>
        Public Shared Function CreateBiometricDeleteUserList_Au102(ByVal sourceUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection, _
                                                           ByVal userList As DataObjectV515s.Device.UserAuth.CUserInfoCollection) As DataObjectV515s.Device.UserAuth.CUserInfoCollection

            ' Works per area: for each area whose data is now Nothing or "" while the reference
            ' user with the same AuthNo still has data there, a copy tagged with that area is
            ' added, so one user can appear twice.
            Dim resultUserList As New DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim sourceUser As DataObjectV515s.Device.UserAuth.CUserInfo
            Dim targetUser As DataObjectV515s.Device.UserAuth.CUserInfo

            For Each targetUser In userList
                If targetUser.EditFlag = CEnumDefine.EEditFlag.Appended OrElse targetUser.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    Continue For
                End If

                ' First area: the reference user must exist, have UserAuthData and hold AuthData
                ' other than "".
                If targetUser.UserAuthData.AuthData Is Nothing OrElse "".Equals(targetUser.UserAuthData.AuthData) Then
                    sourceUser = sourceUserList.ItemByAuthNo(System.Convert.ToInt32(targetUser.AuthUserSetting.AuthNo))
                    If Not (sourceUser Is Nothing) AndAlso Not (sourceUser.UserAuthData Is Nothing) AndAlso Not ("".Equals(sourceUser.UserAuthData.AuthData)) Then
                        targetUser.UserAuthData.AuthDataArea = "FirstArea"
                        resultUserList.Add(targetUser.Copy)
                    End If
                End If
                If targetUser.EditFlag = CEnumDefine.EEditFlag.Appended OrElse targetUser.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    Continue For
                End If

                ' Second area: the same test against AuthData2; AuthDataArea on the userList entry
                ' ends as the last area written.
                If targetUser.UserAuthData.AuthData2 Is Nothing OrElse "".Equals(targetUser.UserAuthData.AuthData2) Then
                    sourceUser = sourceUserList.ItemByAuthNo(System.Convert.ToInt32(targetUser.AuthUserSetting.AuthNo))
                    If Not (sourceUser Is Nothing) AndAlso Not (sourceUser.UserAuthData Is Nothing) AndAlso Not ("".Equals(sourceUser.UserAuthData.AuthData2)) Then
                        targetUser.UserAuthData.AuthDataArea = "SecondArea"
                        resultUserList.Add(targetUser.Copy)
                    End If
                End If
            Next

            Return resultUserList

        End Function
        ''' <summary>
        ''' 追加用のユーザリスト作成
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateAppendUserList(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim sourceUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim appendUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim sourceUser As DataObjectV515s.Device.UserAuth.CUserInfo
            Dim i As Integer

            ' Only Appended users are collected; a blank AuthNo is set to "0" on the DeviceData
            ' entry before copying, and passwords are kept unchanged.
            sourceUserList = device.DeviceData.Authentication.UserCollection '操作パネルで設定された値
            appendUserList = New DataObjectV515s.Device.UserAuth.CUserInfoCollection

            For i = 0 To sourceUserList.Count - 1
                sourceUser = sourceUserList.Item(i)

                If sourceUser.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If sourceUser.AuthUserSetting.AuthNo Is Nothing OrElse sourceUser.AuthUserSetting.AuthNo.Equals("") Then
                        sourceUser.AuthUserSetting.AuthNo = "0"
                    End If
                    appendUserList.Add(sourceUser.Copy)

                End If

            Next i

            Return appendUserList

        End Function
        ''' <summary>
        ''' 登録情報（バイオメトリック情報）が残っているユーザリスト作成(Au403以降)
        ''' </summary>
        ''' <param name="userList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2020.03.11 No.323 バックアップ強固対応</history>
        Public Shared Function CreateBiometricRegiserUserList_Au102_Restore(ByVal userList As DataObjectV515s.Device.UserAuth.CUserInfoCollection) _
           As DataObjectV515s.Device.UserAuth.CUserInfoCollection

            ' Unlike CreateBiometricRegiserUserList_Au102 there is no flag or reference check:
            ' every user yields one copy per area whose data is non-empty, FirstArea for AuthData
            ' and SecondArea for AuthData2.
            Dim resultUserList As New DataObjectV515s.Device.UserAuth.CUserInfoCollection


            For Each targetUser As DataObjectV515s.Device.UserAuth.CUserInfo In userList

                If Not (targetUser.UserAuthData.AuthData Is Nothing) Then
                    If "".Equals(targetUser.UserAuthData.AuthData) Then
                        GoTo NEXT_SECOND
                    End If

                    targetUser.UserAuthData.AuthDataArea = "FirstArea"
                    resultUserList.Add(targetUser.Copy)
                End If
NEXT_SECOND:
                If Not (targetUser.UserAuthData.AuthData2 Is Nothing) Then
                    If "".Equals(targetUser.UserAuthData.AuthData2) Then
                        Continue For
                    End If

                    targetUser.UserAuthData.AuthDataArea = "SecondArea"
                    resultUserList.Add(targetUser.Copy)
                End If
            Next

            Return resultUserList

        End Function
        ''' <summary>
        ''' o 登録されているデータを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetRegisteredData(ByVal _UserInfoCollection As DataObjectV515s.Device.UserAuth.CUserInfoCollection) As DataObjectV515s.Device.UserAuth.CUserInfoCollection

            Dim collection As DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim tmp As DataObjectV515s.Device.UserAuth.CUserInfo
            Dim retInfoCollection As New DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim authNo As String
            Dim i As Integer

            ' A user is kept only when AuthNo is set and is neither "" nor "0"; EditFlag is
            ' ignored. Example: "5" is kept and "0", "" and Nothing are dropped, while "05" is
            ' kept because the test is a string comparison.
            collection = _UserInfoCollection
            For i = 0 To collection.Count - 1
                tmp = collection.Item(i)
                authNo = tmp.AuthUserSetting.AuthNo
                If Not (authNo Is Nothing) Then
                    If authNo.Equals("") Then
                        Continue For
                    End If
                    If authNo.Equals("0") Then
                        Continue For
                    End If
                    retInfoCollection.Add(tmp.Copy)
                End If
            Next

            Return retInfoCollection

        End Function

        ''' <summary>
        ''' トラックデータの削除情報が残っている可能性があるデータから、そういったデータを削除する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetRegisteredData(ByVal _TrackInfoCollection As DataObjectV515s.Device.UserAuth.CTrackInfoCollection) As DataObjectV515s.Device.UserAuth.CTrackInfoCollection

            Dim collection As DataObjectV515s.Device.UserAuth.CTrackInfoCollection
            Dim tmp As DataObjectV515s.Device.UserAuth.CTrackInfo
            Dim retInfoCollection As New DataObjectV515s.Device.UserAuth.CTrackInfoCollection
            Dim trackID As String
            Dim i As Integer

            ' Same rule as the user overload, applied to TrackID: Nothing, "" and "0" are dropped,
            ' and every other ID is copied whatever its EditFlag.
            collection = _TrackInfoCollection
            For i = 0 To collection.Count - 1
                tmp = collection.Item(i)
                trackID = tmp.TrackSetting.TrackID
                If Not (trackID Is Nothing) Then
                    If trackID.Equals("") Then
                        Continue For
                    End If
                    If trackID.Equals("0") Then
                        Continue For
                    End If
                    retInfoCollection.Add(tmp.Copy)
                End If
            Next

            Return retInfoCollection

        End Function

        ''' <summary>
        ''' 管理設定から変換してユーザー情報を取得 (2011/06/03)
        ''' </summary>
        ''' <param name="_AuthSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPublicUserSetting(ByVal _AuthSetting As DataObjectV515s.Device.UserAuth.CAuthSetting) As DataObjectV515s.Device.UserAuth.CUserInfo
            ' Only AuthUserSetting is filled, with a copy of PublicUserSetting; all other members
            ' stay as a new CUserInfo leaves them.
            Dim ret As New DataObjectV515s.Device.UserAuth.CUserInfo
            ret.AuthUserSetting = _AuthSetting.PublicUserSetting.Copy
            Return ret
        End Function

        ''' <summary>
        ''' 登録用の公開ユーザー情報の作成
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistPublicUserSetting(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.UserAuth.CUserInfo
            ' Same construction as GetPublicUserSetting, reading PublicUserSetting from
            ' device.DeviceData.
            Dim result As New DataObjectV515s.Device.UserAuth.CUserInfo
            result.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy
            Return result
        End Function

        ''' <summary>
        ''' 登録用のトラックユーザリスト作成
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistTrackList(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.UserAuth.CTrackInfoCollection
            Dim trackList As DataObjectV515s.Device.UserAuth.CTrackInfoCollection
            Dim oldTrackList As DataObjectV515s.Device.UserAuth.CTrackInfoCollection
            Dim sourceTrack As DataObjectV515s.Device.UserAuth.CTrackInfo
            Dim oldTrack As DataObjectV515s.Device.UserAuth.CTrackInfo
            Dim i As Integer

            ' Mirrors CreateRegistUserList for tracks: Modified or Appended entries are copied
            ' after two in-place edits. A blank TrackID is set to "0", and a TrackPassword equal
            ' to that of the DeviceDataB02 track with the same ID is set to Nothing.
            trackList = device.DeviceData.Authentication.TrackCollection
            oldTrackList = New DataObjectV515s.Device.UserAuth.CTrackInfoCollection

            For i = 0 To trackList.Count - 1
                sourceTrack = trackList.Item(i)

                If sourceTrack.EditFlag = CEnumDefine.EEditFlag.Modified Or sourceTrack.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If sourceTrack.TrackSetting.TrackID Is Nothing OrElse sourceTrack.TrackSetting.TrackID.Equals("") Then
                        sourceTrack.TrackSetting.TrackID = "0"
                    End If

                    oldTrack = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CType(sourceTrack.TrackSetting.TrackID, Integer))
                    If (Not (oldTrack Is Nothing)) AndAlso sourceTrack.TrackSetting.TrackPassword IsNot Nothing AndAlso sourceTrack.TrackSetting.TrackPassword.Equals(oldTrack.TrackSetting.TrackPassword) Then
                        sourceTrack.TrackSetting.TrackPassword = Nothing
                    End If
                    oldTrackList.Add(sourceTrack.Copy)

                End If

            Next i

            Return oldTrackList

        End Function

        ''' <summary>
        ''' トラック認証の追加用リスト作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateAppendTrackList(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.UserAuth.CTrackInfoCollection
            Dim trackList As DataObjectV515s.Device.UserAuth.CTrackInfoCollection
            Dim appendTrackList As DataObjectV515s.Device.UserAuth.CTrackInfoCollection
            Dim sourceTrack As DataObjectV515s.Device.UserAuth.CTrackInfo
            Dim i As Integer

            ' Only Appended tracks are collected; a blank TrackID becomes "0" on the DeviceData
            ' entry, and passwords are left as they are.
            trackList = device.DeviceData.Authentication.TrackCollection '操作パネルで設定された値
            appendTrackList = New DataObjectV515s.Device.UserAuth.CTrackInfoCollection

            For i = 0 To trackList.Count - 1
                sourceTrack = trackList.Item(i)

                If sourceTrack.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If sourceTrack.TrackSetting.TrackID Is Nothing OrElse sourceTrack.TrackSetting.TrackID.Equals("") Then
                        sourceTrack.TrackSetting.TrackID = "0"
                    End If
                    appendTrackList.Add(sourceTrack.Copy)

                End If

            Next i

            Return appendTrackList

        End Function

        ''' <summary>
        ''' 削除用のユーザリスト作成
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteUserList(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim sourceUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim deleteUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim sourceUser As DataObjectV515s.Device.UserAuth.CUserInfo
            Dim i As Integer

            sourceUserList = device.DeviceData.Authentication.UserCollection 'インポートされた値
            deleteUserList = New DataObjectV515s.Device.UserAuth.CUserInfoCollection
            For i = 0 To sourceUserList.Count - 1
                sourceUser = sourceUserList.Item(i)

                ' Only Deleted users with a real AuthNo (not Nothing, "" or "0") are returned; a
                ' deleted user that never had a number yields nothing.
                If sourceUser.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If Not sourceUser.AuthUserSetting.AuthNo Is Nothing AndAlso Not sourceUser.AuthUserSetting.AuthNo.Equals("") AndAlso _
                        Not sourceUser.AuthUserSetting.AuthNo.Equals("0") Then
                        '基本的に削除対象については、操作パネル上であらかじめ削除されている 
                        '操作パネルの変更(削除)を認識するための、特殊な処理
                        deleteUserList.Add(sourceUser.Copy)
                    End If

                End If

            Next

            Return deleteUserList
        End Function

        ''' <summary>
        ''' 公共ボックスへ変更対象のボックス一覧の抽出
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateChangeToPublicUserList(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.Box.CUserBoxList
            Dim deviceUserInfoCollection As DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim userInfo As DataObjectV515s.Device.UserAuth.CUserInfo
            Dim deleteInfoCollection As DataObjectV515s.Device.Box.CUserBoxList
            Dim boxAuthNo As String
            Dim i As Integer
            Dim changeTargetBoxList As DataObjectV515s.Device.Box.CUserBoxList
            Dim boxInfo As DataObjectV515s.Device.Box.CBoxInfo

            deviceUserInfoCollection = device.DeviceData.Authentication.UserCollection '操作パネルに反映された値
            deleteInfoCollection = New DataObjectV515s.Device.Box.CUserBoxList
            For i = 0 To deviceUserInfoCollection.Count - 1
                userInfo = deviceUserInfoCollection.Item(i)

                ' For each Deleted user with a real AuthNo, every box that ItemByOwner returns for
                ' the user's name from the DeviceDataB02 box list is copied into the result; the
                ' AuthNo itself plays no part in the lookup.
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If Not userInfo.AuthUserSetting.AuthNo Is Nothing AndAlso Not userInfo.AuthUserSetting.AuthNo.Equals("") AndAlso _
                        Not userInfo.AuthUserSetting.AuthNo.Equals("0") Then
                        boxAuthNo = userInfo.AuthUserSetting.AuthNo


                        changeTargetBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByOwner(userInfo.AuthUserSetting.UserName)

                        For Each boxInfo In changeTargetBoxList
                            deleteInfoCollection.Add(boxInfo.Copy)
                        Next
                    End If

                End If

            Next

            Return deleteInfoCollection
        End Function

        ''' <summary>
        ''' 公共ボックスへ変更対象のボックス一覧の抽出
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateChangeGroupToPublicUserBoxList(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.Box.CUserBoxList
            Dim deviceTrackInfoCollection As DataObjectV515s.Device.UserAuth.CTrackInfoCollection
            Dim trackInfo As DataObjectV515s.Device.UserAuth.CTrackInfo
            Dim deleteInfoCollection As DataObjectV515s.Device.Box.CUserBoxList
            Dim trackID As String
            Dim i As Integer
            Dim changeTargetBoxList As DataObjectV515s.Device.Box.CUserBoxList
            Dim boxInfo As DataObjectV515s.Device.Box.CBoxInfo

            deviceTrackInfoCollection = device.DeviceData.Authentication.TrackCollection '操作パネルに反映された値
            deleteInfoCollection = New DataObjectV515s.Device.Box.CUserBoxList
            For i = 0 To deviceTrackInfoCollection.Count - 1
                trackInfo = deviceTrackInfoCollection.Item(i)

                ' Same as CreateChangeToPublicUserList for tracks, with the DeviceDataB02 boxes
                ' found by ItemByTrackID on the deleted track's ID.
                If trackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If Not trackInfo.TrackSetting.TrackID Is Nothing AndAlso Not trackInfo.TrackSetting.TrackID.Equals("") AndAlso _
                        Not trackInfo.TrackSetting.TrackID.Equals("0") Then
                        trackID = trackInfo.TrackSetting.TrackID


                        changeTargetBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByTrackID(trackID)

                        For Each boxInfo In changeTargetBoxList
                            deleteInfoCollection.Add(boxInfo.Copy)
                        Next
                    End If

                End If

            Next

            Return deleteInfoCollection
        End Function

        ''' <summary>
        ''' 削除用のトラックリスト作成
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteTrackList(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.UserAuth.CTrackInfoCollection
            Dim sourceTrackList As DataObjectV515s.Device.UserAuth.CTrackInfoCollection
            Dim deleteTrackList As DataObjectV515s.Device.UserAuth.CTrackInfoCollection
            Dim sourceTrack As DataObjectV515s.Device.UserAuth.CTrackInfo
            Dim i As Integer

            sourceTrackList = device.DeviceData.Authentication.TrackCollection
            deleteTrackList = New DataObjectV515s.Device.UserAuth.CTrackInfoCollection
            For i = 0 To sourceTrackList.Count - 1
                sourceTrack = sourceTrackList.Item(i)

                ' Only Deleted tracks with a real TrackID (not Nothing, "" or "0") are returned.
                If sourceTrack.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If Not sourceTrack.TrackSetting.TrackID Is Nothing AndAlso Not sourceTrack.TrackSetting.TrackID.Equals("") AndAlso _
                        Not sourceTrack.TrackSetting.TrackID.Equals("0") Then
                        '基本的に削除対象については、操作パネル上であらかじめ削除されている 
                        '操作パネルの変更(削除)を認識するための、特殊な処理
                        deleteTrackList.Add(sourceTrack.Copy)
                    End If

                End If

            Next

            Return deleteTrackList
        End Function

        ''' <summary>
        ''' AuthNoの更新
        ''' </summary>
        ''' <param name="sourceUserList"></param>
        ''' <param name="destUserList"></param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateAuthNo(ByVal sourceUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection, ByVal destUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection)
            ' Maps UserName to AuthNo from sourceUserList; a name that occurs twice keeps the last
            ' number.
            Dim userNameTable As New Hashtable
            Dim sourceUser As DataObjectV515s.Device.UserAuth.CUserInfo
            Dim destUser As DataObjectV515s.Device.UserAuth.CUserInfo
            Dim updateNo As String

            For Each sourceUser In sourceUserList
                userNameTable.Item(sourceUser.AuthUserSetting.UserName) = sourceUser.AuthUserSetting.AuthNo
            Next

            For Each destUser In destUserList
                ' A name missing from the table reads as Nothing, which Convert.ToString turns
                ' into "", so that user keeps its AuthNo. Example: source user1 mapped to "7"
                ' gives a dest user1 the AuthNo "7" in both AuthUserSetting and UserAuthData.
                updateNo = Convert.ToString(userNameTable.Item(destUser.AuthUserSetting.UserName))

                If updateNo.Length > 0 Then
                    destUser.AuthUserSetting.AuthNo = updateNo
                    destUser.UserAuthData.AuthNo = updateNo
                End If
            Next
        End Sub

        ''' <summary>
        ''' 登録用のボックスリストを作成する。（現在のユーザーボックス数に合わせる）
        ''' </summary>
        ''' <param name="appendUserList"></param>
        ''' <param name="existBoxList"></param>
        ''' <param name="bulletinBoardBoxIDList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistBoxList(ByVal appendUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection, ByVal existBoxList As DataObjectV515s.Device.Box.CUserBoxList, ByVal bulletinBoardBoxIDList As ArrayList) As DataObjectV515s.Device.Box.CUserBoxList
            Dim voptEmptyUserBoxInfoList As ArrayList
            Dim creBoxInfo As DataObjectV515s.Device.Box.CBoxInfo
            Dim resultBoxList As New DataObjectV515s.Device.Box.CUserBoxList

            ' Nothing or an empty user list returns an empty box list without calling
            ' GetEmptyBoxId.
            If appendUserList Is Nothing OrElse appendUserList.Count = 0 Then
                Return resultBoxList
            End If

            ' One free ID is requested per user, and the result is indexed by the user's position
            ' i, so an ID is used up by position even when that user gets no box.
            voptEmptyUserBoxInfoList = existBoxList.GetEmptyBoxId(appendUserList.Count, bulletinBoardBoxIDList)

            For i As Integer = 0 To appendUserList.Count - 1
                Dim userInfo As DataObjectV515s.Device.UserAuth.CUserInfo = appendUserList.Item(i)
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' A box is made only for an Appended or Modified user whose box number limit
                    ' is off or allows more than 0 boxes; a limit of 0 means no box.
                    If Not userInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn OrElse _
                       (userInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn And userInfo.AuthUserSetting.BoxNumberLimit.LimitValue > 0) Then

                        ' The box is Private, belongs to the user's name and has ValidPassword
                        ' "False". Its name is the AuthNo as it stands at call time, so a "0" left
                        ' by CreateAppendUserList would name the box "0".
                        creBoxInfo = New DataObjectV515s.Device.Box.CBoxInfo
                        creBoxInfo.BoxID = Convert.ToString(voptEmptyUserBoxInfoList(i))
                        creBoxInfo.CreateInf.UserName = userInfo.AuthUserSetting.UserName
                        creBoxInfo.ComInf.BoxAttribute.Attribute = "Private"
                        creBoxInfo.ComInf.BoxName = userInfo.AuthUserSetting.AuthNo
                        creBoxInfo.ValidPassword = [Boolean].FalseString

                        resultBoxList.Add(creBoxInfo.Copy)
                    End If
                End If
            Next i
            Return resultBoxList
        End Function

        ''' <summary>
        ''' セキュリティの設定が高の時に、情報漏洩対策設定の値を強制的に変更する
        ''' </summary>
        ''' <param name="security"></param>
        ''' <param name="authSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub ForceChangeForSecurityHigh(ByVal security As DataObjectV515s.Device.AdminSetting.Permanent.CSecurity, ByVal authSetting As DataObjectV515s.Device.UserAuth.CAuthSetting)
            ' Returns at once unless security is high; otherwise it writes "False" to PublicUser,
            ' ListOn and NoAuthPrintOn on authSetting in place.
            If Not security.IsSerurityLevelHigh Then
                Return
            End If

            authSetting.AuthMode.PublicUser = System.Boolean.FalseString
            authSetting.AuthMode.ListOn = System.Boolean.FalseString
            authSetting.CommonMode.NoAuthPrintOn = System.Boolean.FalseString
        End Sub

        ''' <summary>
        ''' 認証設定の「認証対象」が変わった場合、操作設定の「FromAddressの設定」を強制的に変更する。
        ''' </summary>
        ''' <param name="OperationLevel" ></param>
        ''' <param name="BeforeAuthSetting"></param>
        ''' <param name="AfterAuthSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub ForceChangeForFromAddress(ByVal OperationLevel As DataObjectV515s.Device.AdminSetting.Permanent.COperationLevel, _
                                                    ByVal BeforeAuthSetting As DataObjectV515s.Device.UserAuth.CAuthSetting, _
                                                    ByVal AfterAuthSetting As DataObjectV515s.Device.UserAuth.CAuthSetting)


            ' 認証対象が変わっていない場合
            If BeforeAuthSetting.SimpleAuthenticateMode <> DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth AndAlso _
                    BeforeAuthSetting.SimpleAuthenticateMode <> DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly AndAlso _
                    BeforeAuthSetting.SimpleAuthenticateMode <> DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount Then
                ' A previous mode other than UserAuth, TrackPasswordOnly and TrackAccount leaves
                ' OperationLevel untouched; for those three modes, execution goes on to set
                ' FromAddressLock2 to PriorityUserAddr.
                Return
            End If

            If AfterAuthSetting.SimpleAuthenticateMode <> DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack AndAlso _
                    AfterAuthSetting.SimpleAuthenticateMode <> DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer AndAlso _
                    AfterAuthSetting.SimpleAuthenticateMode = DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.ErrorMode Then
            End If

            ' 操作設定の「ロック対象」＝「優先順位の高いユーザアドレス」へ変更する
            OperationLevel.FromAddressLock2 = "PriorityUserAddr"

        End Sub


        ''' <summary>
        ''' パッケージ用のリストを作成する。（現在のトラックデータに合わせる）
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistTrackListForPackage(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.UserAuth.CTrackInfoCollection

            Dim trackList As DataObjectV515s.Device.UserAuth.CTrackInfoCollection
            Dim oldTrackList As DataObjectV515s.Device.UserAuth.CTrackInfoCollection

            Dim entryCount As Integer = 0
            Dim presentEntryCount As Integer = 0
            Dim isParseSucc As Boolean
            Dim validIDList As List(Of Integer) = New List(Of Integer)


            '機器に設定している値
            trackList = device.DeviceData.Authentication.TrackCollection

            oldTrackList = New DataObjectV515s.Device.UserAuth.CTrackInfoCollection

            ' トラックデータ情報の最大数を取
            isParseSucc = Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, entryCount)
            If (isParseSucc = True) Then
                For i As Integer = 1 To entryCount
                    validIDList.Add(i)
                Next i
            End If

            For i As Integer = 0 To trackList.Count - 1
                Dim sourceTrack As DataObjectV515s.Device.UserAuth.CTrackInfo = trackList.Item(i)

                ' First pass: a blank TrackID becomes "0", and any other ID on a Registered,
                ' Modified, Appended or Deleted track is taken off the free list. The numbers of
                ' deleted tracks are therefore not handed out again, while NotRegistered tracks do
                ' not reserve theirs.
                If sourceTrack.TrackSetting.TrackID Is Nothing OrElse sourceTrack.TrackSetting.TrackID.Equals("") Then
                    sourceTrack.TrackSetting.TrackID = "0"
                Else
                    Select Case sourceTrack.EditFlag
                        Case CEnumDefine.EEditFlag.Registered, _
                                CEnumDefine.EEditFlag.Modified, _
                                CEnumDefine.EEditFlag.Appended, _
                                CEnumDefine.EEditFlag.Deleted
                            ' A non-numeric ID reserves nothing, and removing a number that is not
                            ' in the list, such as 0, has no effect.
                            isParseSucc = Integer.TryParse(sourceTrack.TrackSetting.TrackID, presentEntryCount)
                            If (isParseSucc = True) Then
                                validIDList.Remove(presentEntryCount)
                            End If
                    End Select
                End If
            Next i

            For i As Integer = 0 To trackList.Count - 1
                Dim sourceTrack As DataObjectV515s.Device.UserAuth.CTrackInfo = trackList.Item(i)

                If sourceTrack.EditFlag = CEnumDefine.EEditFlag.Appended OrElse sourceTrack.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' Second pass: each Appended or Modified track with ID "0" takes the lowest
                    ' free number in list order and stays "0" once the list is used up. Example:
                    ' MaxEntry 5 with IDs 1 and 3 taken gives new tracks 2, 4, 5, then "0".
                    If sourceTrack.TrackSetting.TrackID = "0" Then
                        If (validIDList.Count > 0) Then
                            sourceTrack.TrackSetting.TrackID = validIDList(0).ToString
                            validIDList.RemoveAt(0)
                        End If
                    End If

                    ' The password check runs against the DeviceDataB02 track under the final ID,
                    ' which may have just been assigned.
                    Dim oldTrack As DataObjectV515s.Device.UserAuth.CTrackInfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CType(sourceTrack.TrackSetting.TrackID, Integer))
                    If (Not (oldTrack Is Nothing)) AndAlso (Not sourceTrack.TrackSetting.TrackPassword Is Nothing) AndAlso _
                        sourceTrack.TrackSetting.TrackPassword.Equals(oldTrack.TrackSetting.TrackPassword) Then
                        sourceTrack.TrackSetting.TrackPassword = Nothing
                    End If
                    oldTrackList.Add(sourceTrack.Copy)
                End If
            Next i

            Return oldTrackList

        End Function

        ''' <summary>
        ''' パッケージ用のリストを作成する。（現在のユーザーリストに合わせる）
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserListForPackage(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim sourceUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection
            Dim oldUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection

            sourceUserList = device.DeviceData.Authentication.UserCollection '操作パネルで設定された値
            oldUserList = New DataObjectV515s.Device.UserAuth.CUserInfoCollection

            For j As Integer = 0 To sourceUserList.Count - 1
                Dim sourceUser As DataObjectV515s.Device.UserAuth.CUserInfo = sourceUserList.Item(j)

                ' Like CreateRegistUserList but without normalising AuthNo: Appended and Modified
                ' users are copied, with the password cleared when it equals the stored user's
                ' under the same AuthNo, so AuthNo has to convert to an Integer here.
                If sourceUser.EditFlag = CEnumDefine.EEditFlag.Appended OrElse sourceUser.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    Dim oldUser As DataObjectV515s.Device.UserAuth.CUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CType(sourceUser.AuthUserSetting.AuthNo, Integer))
                    If (Not (oldUser Is Nothing)) AndAlso Not (sourceUser.AuthUserSetting.Password Is Nothing) AndAlso _
                        sourceUser.AuthUserSetting.Password.Equals(oldUser.AuthUserSetting.Password) Then
                        sourceUser.AuthUserSetting.Password = Nothing
                    End If
                    oldUserList.Add(sourceUser.Copy)
                End If
            Next

            Return oldUserList

        End Function

        ''' <summary>
        ''' パッケージ用のリストを作成する。（現在のユーザーリスト（ICカード情報を除く）に合わせる）
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserListOmitIcCardForPackage(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.UserAuth.CUserInfoCollection
            ' Combines the free-number assignment of CreateRegistTrackListForPackage with the
            ' comparison from CreateRegistUserListOmitIcCard that ignores IC card and biometric
            ' data; passwords are not cleared.
            Dim validIDList As List(Of Integer) = New List(Of Integer)
            Dim isParseSucc As Boolean
            Dim presentEntryCount As Integer = 0
            Dim entryCount As Integer = 0
            Dim isModified As Boolean

            Dim sourceUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection '操作パネルで設定された値
            Dim oldUserList As DataObjectV515s.Device.UserAuth.CUserInfoCollection = New DataObjectV515s.Device.UserAuth.CUserInfoCollection()

            ' ユーザー情報の最大数を取得
            isParseSucc = Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, entryCount)
            If (isParseSucc = True) Then
                For i As Integer = 1 To entryCount
                    validIDList.Add(i)
                Next i
            End If

            sourceUserList = device.DeviceData.Authentication.UserCollection '操作パネルで設定された値

            For j As Integer = 0 To sourceUserList.Count - 1
                Dim sourceUser As DataObjectV515s.Device.UserAuth.CUserInfo = sourceUserList.Item(j)

                ' First pass: Nothing, "" and "0" become "0"; real numbers on Registered,
                ' Modified, Appended or Deleted users are removed from the free list.
                If sourceUser.AuthUserSetting.AuthNo Is Nothing OrElse sourceUser.AuthUserSetting.AuthNo.Equals("") OrElse sourceUser.AuthUserSetting.AuthNo = "0" Then
                    sourceUser.AuthUserSetting.AuthNo = "0"
                Else
                    Select Case sourceUser.EditFlag
                        Case CEnumDefine.EEditFlag.Registered, _
                                CEnumDefine.EEditFlag.Modified, _
                                CEnumDefine.EEditFlag.Appended, _
                                CEnumDefine.EEditFlag.Deleted

                            isParseSucc = Integer.TryParse(sourceUser.AuthUserSetting.AuthNo, presentEntryCount)
                            If (isParseSucc = True) Then
                                validIDList.Remove(presentEntryCount)
                            End If
                    End Select
                End If
            Next j

            For j As Integer = 0 To sourceUserList.Count - 1
                isModified = True
                Dim sourceUser As DataObjectV515s.Device.UserAuth.CUserInfo = sourceUserList.Item(j)

                If sourceUser.EditFlag = CEnumDefine.EEditFlag.Appended OrElse sourceUser.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' A user still at "0" takes the lowest free number, or stays "0" when none is
                    ' left, and is always added.
                    If sourceUser.AuthUserSetting.AuthNo = "0" Then
                        If (validIDList.Count > 0) Then
                            sourceUser.AuthUserSetting.AuthNo = validIDList(0).ToString
                            validIDList.RemoveAt(0)
                        End If
                        oldUserList.Add(sourceUser.Copy)
                    Else
                        ' A user with a number is added unless its stripped copy equals the stored
                        ' user's, as in CreateRegistUserListOmitIcCard; a missing stored user
                        ' counts as changed.
                        Dim cloneUser As DataObjectV515s.Device.UserAuth.CUserInfo = sourceUser.Copy
                        Dim oldCloneUser As DataObjectV515s.Device.UserAuth.CUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CType(sourceUser.AuthUserSetting.AuthNo, Integer))
                        If oldCloneUser IsNot Nothing Then
                        oldCloneUser = oldCloneUser.Copy
                        cloneUser.AuthUserSetting.CardAuthData = ""
                        oldCloneUser.AuthUserSetting.CardAuthData = ""
                        cloneUser.AuthUserSetting.BiometricAuthData = ""
                        oldCloneUser.AuthUserSetting.BiometricAuthData = ""
                        cloneUser.UserAuthData = Nothing
                        oldCloneUser.UserAuthData = Nothing
                        cloneUser.UserAuthData = New CUserAuthData
                        oldCloneUser.UserAuthData = New CUserAuthData
                        If oldCloneUser.Equals(cloneUser) Then
                            isModified = False
                        End If
                        End If
                        If isModified Then
                            oldUserList.Add(sourceUser.Copy)
                        End If
                    End If
                End If
            Next j

            Return oldUserList
        End Function

    End Class
End Namespace
