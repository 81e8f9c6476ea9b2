' Builds the work lists that decide which users, tracks and boxes are to be registered, appended
' or deleted. It reads the EditFlag of each entry in a device's DeviceData.Authentication
' collections and, where a before/after comparison is needed, looks up the same AuthNo, owner or
' TrackID in DeviceDataB02 or in a source list the caller passes in. Most methods walk one
' collection, keep the entries whose flag and key qualify, and return them in a new collection.
' AuthNo and TrackID use "0" as the not-yet-numbered marker: the register and append builders
' rewrite Nothing or "" to "0" on the entry before copying, and the delete builders and
' GetRegisteredData drop entries carrying Nothing, "" or "0". UpdateAuthNo carries numbers from
' one list to another by user name, and CreateRegistBoxList pairs users with empty box IDs by
' position.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Namespace SdkLibV322.Converter
    ''' <summary>
    ''' 認証データ操作関係ユーティリティクラス
    ''' </summary>
    Public Class CAuthDataUtility

        ''' <summary>
        ''' Collects copies of every user flagged Appended or Modified, so one list carries both new
        ''' and changed users; Deleted and unflagged entries are skipped.
        ''' </summary>
        Public Shared Function CreateRegistUserList(ByVal device As DataObjectV322.CDevice) As DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim source As DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim dest As DataObjectV322.Device.UserAuth.CUserInfoCollection
            source = device.DeviceData.Authentication.UserCollection
            dest = New DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim i As Integer
            For i = 0 To source.Count - 1
                Dim userInfo As CUserInfo = source.Item(i)
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    ' A user with no number yet is given "0" before copying. The assignment lands
                    ' on the object returned by source.Item ahead of the Copy, so the copy also
                    ' reads "0". A number such as "12" is kept as it is.
                    If (userInfo.AuthUserSetting.AuthNo Is Nothing) Then
                        userInfo.AuthUserSetting.AuthNo = "0"
                    ElseIf userInfo.AuthUserSetting.AuthNo.Equals("") Then
                        userInfo.AuthUserSetting.AuthNo = "0"
                    End If
                    dest.Add(userInfo.Copy)
                End If
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Like CreateRegistUserList, but a Modified user is left out when the only differences
        ''' from its DeviceDataB02 counterpart are in card data, biometric data or UserAuthData.
        ''' </summary>
        Public Shared Function CreateRegistUserListOmitIcCard(ByVal device As DataObjectV322.CDevice) As DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim source As DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim dest As DataObjectV322.Device.UserAuth.CUserInfoCollection

            Dim result As Boolean

            source = device.DeviceData.Authentication.UserCollection
            dest = New DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim i As Integer
            For i = 0 To source.Count - 1
                ' result starts True for each user, and only the equality check below can turn it
                ' False. Every Appended or Modified user is therefore kept unless that check
                ' matches.
                result = True
                Dim userInfo As CUserInfo
                userInfo = source.Item(i)
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    ' Only a Modified user holding a real number (not Nothing, "" or "0") is
                    ' compared. Every other branch sets AuthNo to "0" and keeps the user, which
                    ' also resets a real number on an Appended user to "0", unlike
                    ' CreateRegistUserList.
                    If (Not userInfo.AuthUserSetting.AuthNo Is Nothing) Then
                        If Not userInfo.AuthUserSetting.AuthNo.Equals("") Then
                            If Not userInfo.AuthUserSetting.AuthNo = "0" Then
                                If Not userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                                    Dim pInfo As CUserInfo
                                    Dim bInfo As CUserInfo
                                    pInfo = userInfo.Copy
                                    ' The counterpart is looked up in DeviceDataB02 by the numeric
                                    ' AuthNo; CInt throws on a non-numeric value. Both sides are
                                    ' copied, so the blanking below never touches the stored
                                    ' objects or the copy that is finally added.
                                    bInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo)).Copy
                                    'カードパスワード比較
                                    pInfo.AuthUserSetting.CardAuthData = ""
                                    bInfo.AuthUserSetting.CardAuthData = ""
                                    pInfo.AuthUserSetting.BiometricAuthData = ""
                                    bInfo.AuthUserSetting.BiometricAuthData = ""
                                    ' UserAuthData is replaced with a fresh, empty CUserAuthData
                                    ' on both copies. Together with the two blanked strings, this
                                    ' means a difference confined to card or biometric data cannot
                                    ' change the Equals result.
                                    pInfo.UserAuthData = Nothing
                                    bInfo.UserAuthData = Nothing
                                    pInfo.UserAuthData = New Parameter.CUserAuthData()
                                    bInfo.UserAuthData = New Parameter.CUserAuthData()
                                    ' Example: a user with AuthNo "12" whose only change is
                                    ' CardAuthData compares equal after blanking and is left out.
                                    ' If its UserName also changed, Equals, as CUserInfo defines
                                    ' it, is False and the user is sent.
                                    If bInfo.Equals(pInfo) Then
                                        result = False
                                    End If
                                Else
                                    userInfo.AuthUserSetting.AuthNo = "0"
                                End If
                            Else
                                userInfo.AuthUserSetting.AuthNo = "0"
                            End If
                        Else
                            userInfo.AuthUserSetting.AuthNo = "0"
                        End If
                    Else
                        userInfo.AuthUserSetting.AuthNo = "0"
                    End If
                    If result = True Then
                        dest.Add(userInfo.Copy)
                    End If
                End If
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Picks the users in userList whose auth data must be written. Appended users with auth
        ''' data are always picked. Modified users are picked only when their AuthData string
        ''' differs from the one stored under the same AuthNo in sourceUserList.
        ''' </summary>
        Public Shared Function CreateBiometricRegiserUserList(ByVal sourceUserList As DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal userList As DataObjectV322.Device.UserAuth.CUserInfoCollection) As DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim retList As New DataObjectV322.Device.UserAuth.CUserInfoCollection
            For Each align As CUserInfo In userList
                ' Users whose AuthData is Nothing or "" are never added here. That empty case is
                ' the one CreateBiometricDeleteUserList looks for instead.
                If (Not align.UserAuthData.AuthData Is Nothing) Then
                    If "".Equals(align.UserAuthData.AuthData) Then
                        Continue For
                    End If
                    If align.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        retList.Add(align.Copy)
                    ElseIf align.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        ' Convert.ToInt32 gives 0 for a Nothing AuthNo and throws FormatException
                        ' for "" or non-digit text. The string comparison is exact, so any change
                        ' in the AuthData text counts as a change.
                        Dim sourceAlign As CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(align.AuthUserSetting.AuthNo))
                        If Not (align.UserAuthData.AuthData.Equals(sourceAlign.UserAuthData.AuthData)) Then
                            retList.Add(align.Copy)
                        End If
                    End If
                End If
            Next
            Return retList
        End Function

        ''' <summary>
        ''' Same selection as CreateBiometricRegiserUserList, applied to the lists the caller passes
        ''' in: Appended users with non-empty AuthData, plus Modified users whose AuthData differs
        ''' from the sourceUserList entry with the same AuthNo.
        ''' </summary>
        Public Shared Function CreateIcCardRegiserUserList(ByVal sourceUserList As DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal userList As DataObjectV322.Device.UserAuth.CUserInfoCollection) As DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim retList As New DataObjectV322.Device.UserAuth.CUserInfoCollection
            For Each align As CUserInfo In userList
                If (Not align.UserAuthData.AuthData Is Nothing) Then
                    If "".Equals(align.UserAuthData.AuthData) Then
                        Continue For
                    End If
                    If align.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        retList.Add(align.Copy)
                    ElseIf align.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        Dim sourceAlign As CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(align.AuthUserSetting.AuthNo))
                        If Not (align.UserAuthData.AuthData.Equals(sourceAlign.UserAuthData.AuthData)) Then
                            retList.Add(align.Copy)
                        End If
                    End If
                End If
            Next
            Return retList
        End Function

        ''' <summary>
        ''' Returns users whose auth data was cleared: the entry is neither Appended nor Deleted,
        ''' its AuthData is now Nothing or "", and its sourceUserList counterpart with the same
        ''' AuthNo still holds non-empty AuthData. Example: AuthNo "3" with AuthData "" is returned
        ''' when the source entry holds data; it is not returned when the source entry is empty or
        ''' absent.
        ''' </summary>
        Public Shared Function CreateBiometricDeleteUserList(ByVal sourceUserList As DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal userList As DataObjectV322.Device.UserAuth.CUserInfoCollection) As DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim retUserList As New DataObjectV322.Device.UserAuth.CUserInfoCollection()
            Dim sourceAlign As CUserInfo
            For Each align As CUserInfo In userList
                ' Appended users have nothing on record to remove, and Deleted users are kept out
                ' of this list.
                If align.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso align.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    If align.UserAuthData.AuthData Is Nothing OrElse "".Equals(align.UserAuthData.AuthData) Then
                        sourceAlign = sourceUserList.ItemByAuthNo(Convert.ToInt32(align.AuthUserSetting.AuthNo))
                        If Not sourceAlign Is Nothing AndAlso Not sourceAlign.UserAuthData Is Nothing AndAlso Not sourceAlign.UserAuthData.AuthData Is Nothing AndAlso Not "".Equals(sourceAlign.UserAuthData.AuthData) Then
                            ' The entry itself is added rather than a Copy, so the result shares
                            ' objects with userList, unlike the register lists.
                            retUserList.Add(align)
                        End If
                    End If
                End If
            Next
            Return retUserList
        End Function

        ''' <summary>
        ''' Same selection as CreateBiometricDeleteUserList: existing users whose AuthData is now
        ''' empty, while the sourceUserList entry with the same AuthNo still holds data.
        ''' </summary>
        Public Shared Function CreateIcCardDeleteUserList(ByVal sourceUserList As DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal userList As DataObjectV322.Device.UserAuth.CUserInfoCollection) As DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim retUserList As New DataObjectV322.Device.UserAuth.CUserInfoCollection()
            Dim sourceAlign As CUserInfo
            For Each align As CUserInfo In userList
                If align.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso align.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    If align.UserAuthData.AuthData Is Nothing OrElse "".Equals(align.UserAuthData.AuthData) Then
                        sourceAlign = sourceUserList.ItemByAuthNo(Convert.ToInt32(align.AuthUserSetting.AuthNo))
                        If Not sourceAlign Is Nothing AndAlso Not sourceAlign.UserAuthData Is Nothing AndAlso Not sourceAlign.UserAuthData.AuthData Is Nothing AndAlso Not "".Equals(sourceAlign.UserAuthData.AuthData) Then
                            retUserList.Add(align)
                        End If
                    End If
                End If
            Next
            Return retUserList
        End Function

        ''' <summary>
        ''' Uses the same AuthNo normalisation as CreateRegistUserList, but collects only Appended
        ''' users; Modified users appear only in the register list.
        ''' </summary>
        Public Shared Function CreateAppendUserList(ByVal device As DataObjectV322.CDevice) As DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim source As DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim dest As DataObjectV322.Device.UserAuth.CUserInfoCollection
            source = device.DeviceData.Authentication.UserCollection
            dest = New DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim i As Integer
            For i = 0 To source.Count - 1
                Dim userInfo As CUserInfo = source.Item(i)
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then '定義変更（appendからaddへ）
                    If (userInfo.AuthUserSetting.AuthNo Is Nothing) Then
                        userInfo.AuthUserSetting.AuthNo = "0"
                    ElseIf userInfo.AuthUserSetting.AuthNo.Equals("") Then
                        userInfo.AuthUserSetting.AuthNo = "0"
                    End If
                    dest.Add(userInfo.Copy)
                End If
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Keeps only users holding a real AuthNo, since Nothing, "" and "0" all mean not numbered.
        ''' Example: AuthNo values "5", "0", "" and Nothing yield a one-item list holding a copy of
        ''' the "5" user.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _UserInfoCollection As CUserInfoCollection) As CUserInfoCollection
            Dim retList As CUserInfoCollection
            Dim sourceList As CUserInfoCollection
            sourceList = _UserInfoCollection
            retList = New CUserInfoCollection
            Dim i As Integer
            For i = 0 To sourceList.Count - 1
                Dim sourceInfo As CUserInfo = sourceList.Item(i)
                Dim authNo As String = sourceInfo.AuthUserSetting.AuthNo
                If (Not authNo Is Nothing) Then
                    If authNo.Equals("") Then
                        Continue For
                    ElseIf authNo.Equals("0") Then
                        Continue For
                    Else
                        retList.Add(sourceInfo.Copy)
                    End If
                End If
            Next
            Return retList
        End Function

        ''' <summary>
        ''' Applies the same filter to tracks, keyed on TrackID: entries with Nothing, "" or "0" are
        ''' dropped and copies of the rest are returned.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _TrackInfoCollection As CTrackInfoCollection) As CTrackInfoCollection
            Dim retList As CTrackInfoCollection
            Dim sourceList As CTrackInfoCollection
            sourceList = _TrackInfoCollection
            retList = New CTrackInfoCollection
            Dim i As Integer
            For i = 0 To sourceList.Count - 1
                Dim sourceInfo As CTrackInfo = sourceList.Item(i)
                Dim trackID As String = sourceInfo.TrackSetting.TrackID
                If (Not trackID Is Nothing) Then
                    If trackID.Equals("") Then
                        Continue For
                    ElseIf trackID.Equals("0") Then
                        Continue For
                    Else
                        retList.Add(sourceInfo.Copy)
                    End If
                End If
            Next
            Return retList
        End Function

        ''' <summary>
        ''' Wraps a copy of PublicUserSetting in a new CUserInfo. Every other field of the result is
        ''' whatever the CUserInfo constructor leaves, so only AuthUserSetting carries data.
        ''' </summary>
        Public Shared Function GetPublicUserSetting(ByVal _AuthSetting As CAuthSetting) As CUserInfo
            Dim userSetting As New CUserInfo
            userSetting.AuthUserSetting = _AuthSetting.PublicUserSetting.Copy()
            Return userSetting
        End Function

        ''' <summary>
        ''' Same as GetPublicUserSetting, but takes the setting from the device's
        ''' DeviceData.Authentication.AuthSetting.
        ''' </summary>
        Public Shared Function CreateRegistPublicUserSetting(ByVal device As DataObjectV322.CDevice) As CUserInfo
            Dim userSetting As New CUserInfo
            userSetting.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy()
            Return userSetting
        End Function

        ''' <summary>
        ''' Track counterpart of CreateRegistUserList: Appended or Modified tracks are copied, with
        ''' a Nothing or "" TrackID first set to "0" on the entry returned by source.Item.
        ''' </summary>
        Public Shared Function CreateRegistTrackList(ByVal device As DataObjectV322.CDevice) As DataObjectV322.Device.UserAuth.CTrackInfoCollection
            Dim source As DataObjectV322.Device.UserAuth.CTrackInfoCollection
            Dim dest As DataObjectV322.Device.UserAuth.CTrackInfoCollection
            source = device.DeviceData.Authentication.TrackCollection
            dest = New DataObjectV322.Device.UserAuth.CTrackInfoCollection
            Dim i As Integer
            For i = 0 To source.Count - 1
                Dim tInfo As CTrackInfo = source.Item(i)
                If tInfo.EditFlag = CEnumDefine.EEditFlag.Appended Or tInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    If (tInfo.TrackSetting.TrackID Is Nothing) Then
                        tInfo.TrackSetting.TrackID = "0"
                    ElseIf tInfo.TrackSetting.TrackID.Equals("") Then
                        tInfo.TrackSetting.TrackID = "0"
                    End If
                    dest.Add(tInfo.Copy)
                End If
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Collects only Appended tracks, with the same TrackID normalisation to "0" before each
        ''' Copy.
        ''' </summary>
        Public Shared Function CreateAppendTrackList(ByVal device As DataObjectV322.CDevice) As DataObjectV322.Device.UserAuth.CTrackInfoCollection
            Dim source As DataObjectV322.Device.UserAuth.CTrackInfoCollection
            Dim dest As DataObjectV322.Device.UserAuth.CTrackInfoCollection
            source = device.DeviceData.Authentication.TrackCollection
            dest = New DataObjectV322.Device.UserAuth.CTrackInfoCollection
            Dim i As Integer
            For i = 0 To source.Count - 1
                Dim tInfo As CTrackInfo = source.Item(i)
                If tInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then '定義変更（appendからaddへ）
                    If (tInfo.TrackSetting.TrackID Is Nothing) Then
                        tInfo.TrackSetting.TrackID = "0"
                    ElseIf tInfo.TrackSetting.TrackID.Equals("") Then
                        tInfo.TrackSetting.TrackID = "0"
                    End If
                    dest.Add(tInfo.Copy)
                End If
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Collects copies of Deleted users that had a real AuthNo. A user deleted before ever
        ''' being numbered ("0", "" or Nothing) yields nothing to delete.
        ''' </summary>
        Public Shared Function CreateDeleteUserList(ByVal device As DataObjectV322.CDevice) As DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim source As DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim dest As DataObjectV322.Device.UserAuth.CUserInfoCollection
            source = device.DeviceData.Authentication.UserCollection
            dest = New DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim i As Integer
            For i = 0 To source.Count - 1
                Dim userInfo As CUserInfo = source.Item(i)
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If (Not userInfo.AuthUserSetting.AuthNo Is Nothing) Then
                        If (Not userInfo.AuthUserSetting.AuthNo.Equals("")) Then
                            If (Not userInfo.AuthUserSetting.AuthNo.Equals("0")) Then
                                dest.Add(userInfo.Copy)
                            End If
                        End If
                    End If
                End If
            Next
            Return dest
        End Function

        ''' <summary>
        ''' For each Deleted user with a real AuthNo, copies every box that DeviceDataB02's
        ''' UserBoxList reports as owned by that UserName. The lookup goes by name, not AuthNo, and
        ''' results are appended per user without merging, so two Deleted entries sharing one name
        ''' add their boxes twice.
        ''' </summary>
        Public Shared Function CreateChangeToPublicUserList(ByVal device As DataObjectV322.CDevice) As DataObjectV322.Device.Box.CUserBoxList
            Dim source As DataObjectV322.Device.UserAuth.CUserInfoCollection
            Dim dest As DataObjectV322.Device.Box.CUserBoxList
            source = device.DeviceData.Authentication.UserCollection
            dest = New DataObjectV322.Device.Box.CUserBoxList
            Dim i As Integer
            For i = 0 To source.Count - 1
                Dim userInfo As CUserInfo = source.Item(i)
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If Not userInfo.AuthUserSetting.AuthNo Is Nothing Then
                        If Not userInfo.AuthUserSetting.AuthNo.Equals("") Then
                            If Not userInfo.AuthUserSetting.AuthNo.Equals("0") Then
                                Dim authNo As String = userInfo.AuthUserSetting.AuthNo
                                Dim list As DataObjectV322.Device.Box.CUserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByOwner(userInfo.AuthUserSetting.UserName)
                                Dim boxInfo As DataObjectV322.Device.Box.CBoxInfo
                                For Each boxInfo In list
                                    dest.Add(boxInfo.Copy)
                                Next
                            End If
                        End If
                    End If
                End If
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Does the same gathering for Deleted tracks with a real TrackID, matching boxes through
        ''' ItemByTrackID on DeviceDataB02's UserBoxList.
        ''' </summary>
        Public Shared Function CreateChangeGroupToPublicUserBoxList(ByVal device As DataObjectV322.CDevice) As DataObjectV322.Device.Box.CUserBoxList
            Dim source As DataObjectV322.Device.UserAuth.CTrackInfoCollection
            Dim dest As DataObjectV322.Device.Box.CUserBoxList
            source = device.DeviceData.Authentication.TrackCollection
            dest = New DataObjectV322.Device.Box.CUserBoxList
            Dim i As Integer
            For i = 0 To source.Count - 1
                Dim trackInfo As CTrackInfo = source.Item(i)
                If trackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If Not trackInfo.TrackSetting.TrackID Is Nothing Then
                        If Not trackInfo.TrackSetting.TrackID.Equals("") Then
                            If Not trackInfo.TrackSetting.TrackID.Equals("0") Then
                                Dim trackid As String
                                trackid = trackInfo.TrackSetting.TrackID
                                Dim list As DataObjectV322.Device.Box.CUserBoxList
                                list = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByTrackID(trackid)
                                Dim boxInfo As DataObjectV322.Device.Box.CBoxInfo
                                For Each boxInfo In list
                                    dest.Add(boxInfo.Copy)
                                Next
                            End If
                        End If
                    End If
                End If
            Next
            Return dest
        End Function


        ''' <summary>
        ''' Copies Deleted tracks with a real TrackID, mirroring CreateDeleteUserList.
        ''' </summary>
        Public Shared Function CreateDeleteTrackList(ByVal device As DataObjectV322.CDevice) As DataObjectV322.Device.UserAuth.CTrackInfoCollection
            Dim source As DataObjectV322.Device.UserAuth.CTrackInfoCollection
            Dim dest As DataObjectV322.Device.UserAuth.CTrackInfoCollection
            source = device.DeviceData.Authentication.TrackCollection
            dest = New DataObjectV322.Device.UserAuth.CTrackInfoCollection
            Dim i As Integer
            For i = 0 To source.Count - 1
                Dim track As CTrackInfo = source.Item(i)
                If track.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If Not track.TrackSetting.TrackID Is Nothing Then
                        If Not track.TrackSetting.TrackID.Equals("") Then
                            If Not track.TrackSetting.TrackID.Equals("0") Then
                                dest.Add(track.Copy)
                            End If
                        End If
                    End If
                End If
            Next
            Return dest
        End Function

        'データ削除された場合、Bにはデータ存在しないため再発番（Aと同じNoを発番する）
        Public Shared Sub UpdateAuthNo(ByVal sourceUserList As DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal destUserList As DataObjectV322.Device.UserAuth.CUserInfoCollection)
            ' Maps UserName to AuthNo from sourceUserList. When a name appears more than once, the
            ' last entry's number wins.
            Dim userNoHashTable As New Hashtable
            Dim authNo As String
            For Each userInfo As CUserInfo In sourceUserList
                userNoHashTable(userInfo.AuthUserSetting.UserName) = userInfo.AuthUserSetting.AuthNo
            Next
            For Each userInfo As CUserInfo In destUserList
                ' A name missing from the table returns Nothing, and Convert.ToString turns that
                ' into ""; a stored Nothing AuthNo gives "" too. Such users keep their current
                ' number. Example: with source alice→"7", dest alice holding "0" gets "7" in both
                ' AuthUserSetting and UserAuthData, while dest bob is unchanged.
                authNo = Convert.ToString(userNoHashTable(userInfo.AuthUserSetting.UserName))
                If authNo.Length > 0 Then
                    userInfo.AuthUserSetting.AuthNo = authNo
                    userInfo.UserAuthData.AuthNo = authNo
                End If
            Next
        End Sub

        ''' <summary>
        ''' Creates one private box per qualifying user, named by AuthNo and owned by UserName,
        ''' taking box IDs from existBoxList.GetEmptyBoxId. An empty or Nothing appendUserList
        ''' returns an empty list before any IDs are requested.
        ''' </summary>
        Public Shared Function CreateRegistBoxList(ByVal appendUserList As DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal existBoxList As DataObjectV322.Device.Box.CUserBoxList, ByVal bulletinBoardBoxIDList As ArrayList) As DataObjectV322.Device.Box.CUserBoxList
            Dim dest As New DataObjectV322.Device.Box.CUserBoxList
            If appendUserList Is Nothing OrElse appendUserList.Count = 0 Then
                Return dest
            End If
            ' One ID is requested per user in the list, and user i always takes idList(i). A
            ' skipped user therefore leaves its ID unused rather than shifting later users.
            ' Example: three users with IDs a, b and c, where the second has a limit on with value
            ' 0, get boxes a and c.
            Dim idList As ArrayList = existBoxList.GetEmptyBoxId(appendUserList.Count, bulletinBoardBoxIDList)
            Dim i As Integer
            For i = 0 To appendUserList.Count - 1
                Dim userInfo As CUserInfo = appendUserList.Item(i)
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Or userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' Equivalent to "no limit, or a limit above zero"; a limit of zero means the
                    ' user gets no box.
                    If Not userInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn OrElse (userInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn And userInfo.AuthUserSetting.BoxNumberLimit.LimitValue > 0) Then
                        Dim box As New DataObjectV322.Device.Box.CBoxInfo
                        box.BoxID = Convert.ToString(idList.Item(i))
                        box.CreateInf.UserName = userInfo.AuthUserSetting.UserName
                        box.ComInf.BoxAttribute.Attribute = "Private"
                        box.ComInf.BoxName = userInfo.AuthUserSetting.AuthNo
                        ' Attribute and ValidPassword are stored as strings, and
                        ' Boolean.FalseString is "False".
                        box.ValidPassword = Boolean.FalseString
                        dest.Add(box.Copy)
                    End If
                End If
            Next
            Return dest
        End Function

        'メイン機のビジネスハイセキュリティーで設定不能の項目を、サブ機から取得したユーザ情報より、強制的に書き換える 
        Public Shared Sub ForceChangeForSecurityHigh(ByVal security As DataObjectV322.Device.AdminSetting.Permanent.CSecurity, ByVal authSetting As DataObjectV322.Device.UserAuth.CAuthSetting)
            ' For any level other than high, this returns at once and authSetting is left as it
            ' is. Otherwise the three flags below are written in place, as the string "False", on
            ' the authSetting object passed in.
            If security.IsSerurityLevelHigh() = False Then Return
            'ビジネスセキュリティーハイの場合
            'PublicUser（独立ポーリング設定可能項目）
            authSetting.AuthMode.PublicUser = Boolean.FalseString
            'unknownuserlist
            authSetting.AuthMode.ListOn = Boolean.FalseString
            'unknownuserprint
            authSetting.CommonMode.NoAuthPrintOn = Boolean.FalseString
        End Sub
    End Class

End Namespace
