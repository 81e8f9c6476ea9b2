' Selects and prepares user records, card-track records and box records from a device's
' authentication data, giving each kind of change (register, append, delete, IC card, biometric
' dictionary) its own collection. Most builders walk DeviceData's current collections and choose
' entries by EditFlag. They then look up the matching entry in DeviceDataB02 by AuthNo or TrackID,
' either to drop an unchanged password or to drop a user whose data is otherwise unchanged. Every
' method is Shared and keeps no state, but many write into the records they read before adding a
' Copy: they set AuthNo or TrackID to "0" or renumber it, set passwords to Nothing, rename the
' card type or set AuthDataArea. CreateRegistBoxList names each box after the user's AuthNo, so
' numbers from the package builders or UpdateAuthNo need to be in place before it runs.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth


Namespace SdkLibV62.Converter
    ''' <summary>
    ''' Holds only Shared builders; no field is kept between calls, so the only link between methods
    ''' is the data one writes into records and another later reads.
    ''' </summary>
    Public Class CAuthDataUtility
        ''' <summary>
        ''' 登録ユーザーリスト生成
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserList(ByVal device As DataObjectV62.CDevice) As CUserInfoCollection
            ' Only the current DeviceData collection is walked; DeviceDataB02 is used solely as
            ' the lookup baseline for the password comparison below.
            Dim sourceList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim registeredList As New CUserInfoCollection
            Dim i As Integer
            For i = 0 To sourceList.Count - 1
                Dim oUserInfo As CUserInfo = sourceList.Item(i)

                ' Only users flagged Appended or Modified are selected; Deleted and every other
                ' flag are left out of the result.
                If oUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse oUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' A missing AuthNo is written back as "0" on the source record itself, so the
                    ' conversion below gets a number and the record keeps "0" after the call.
                    If oUserInfo.AuthUserSetting.AuthNo Is Nothing OrElse oUserInfo.AuthUserSetting.AuthNo.Equals("") Then
                        oUserInfo.AuthUserSetting.AuthNo = "0"
                    End If
                    ' CInt throws InvalidCastException for a non-numeric AuthNo, so every selected
                    ' user must carry digits here (empty values were turned into "0" above).
                    Dim orgUserInfo As CUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(oUserInfo.AuthUserSetting.AuthNo))
                    If orgUserInfo IsNot Nothing Then
                        ' When the edited password equals the baseline password it is set to
                        ' Nothing on the source record, so the copy carries a password only if it
                        ' changed; e.g. "abc" on both sides leaves Nothing, while a user absent
                        ' from the baseline keeps its password.
                        If oUserInfo.AuthUserSetting.Password IsNot Nothing AndAlso oUserInfo.AuthUserSetting.Password.Equals(orgUserInfo.AuthUserSetting.Password) Then
                            oUserInfo.AuthUserSetting.Password = Nothing
                        End If
                    End If
                    ' The Copy is taken after the AuthNo and password changes above have been
                    ' written into the source record, so those changes are in both.
                    registeredList.Add(oUserInfo.Copy())
                End If
            Next
            Return registeredList
        End Function

        ''' <summary>
        ''' 登録ユーザーリスト生成 (IC/生体認証情報なし)
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserListOmitIcCard(ByVal device As DataObjectV62.CDevice) As CUserInfoCollection
            Dim sourceList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim registeredList As New CUserInfoCollection
            Dim i As Integer
            For i = 0 To sourceList.Count - 1
                Dim oUserInfo As CUserInfo = sourceList.Item(i)
                ' val starts True, so every selected user is kept unless the baseline comparison
                ' below finds it unchanged.
                Dim val As Boolean = True
                If oUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse oUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' Appended users, and users without a real AuthNo, are forced to AuthNo "0"
                    ' and always kept; e.g. an Appended user whose AuthNo is "12" leaves with "0",
                    ' while a Modified user with "12" goes to the comparison branch.
                    If oUserInfo.AuthUserSetting.AuthNo Is Nothing OrElse oUserInfo.AuthUserSetting.AuthNo.Equals("") OrElse oUserInfo.AuthUserSetting.AuthNo = "0" OrElse oUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        oUserInfo.AuthUserSetting.AuthNo = "0"

                    Else
                        ' Two throwaway copies are compared: AuPassK22 from the edited record and
                        ' AuPass from the baseline entry with the same AuthNo. Blanking
                        ' CardAuthData and BiometricAuthData and giving both a fresh CUserAuthData
                        ' makes those fields identical before Equals runs, so IC card and
                        ' biometric data alone cannot make the user count as changed.
                        Dim AuPassK22 As CUserInfo = oUserInfo.Copy
                        Dim AuPass As CUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(oUserInfo.AuthUserSetting.AuthNo))
                        ' When the baseline has no entry for this AuthNo, val stays True and the
                        ' user is kept.
                        If AuPass IsNot Nothing Then
                        AuPass = AuPass.Copy
                        AuPassK22.AuthUserSetting.CardAuthData = ""
                        AuPass.AuthUserSetting.CardAuthData = ""
                        AuPassK22.AuthUserSetting.BiometricAuthData = ""
                        AuPass.AuthUserSetting.BiometricAuthData = ""
                        AuPassK22.UserAuthData = Nothing
                        AuPass.UserAuthData = Nothing
                        AuPassK22.UserAuthData = New Parameter.CUserAuthData
                        AuPass.UserAuthData = New Parameter.CUserAuthData
                        ' Equal copies mean nothing outside the IC card and biometric fields
                        ' changed, so the user is dropped; the source record itself is not altered
                        ' in this branch.
                        If AuPass.Equals(AuPassK22) Then
                            val = False
                        End If
                        End If
                    End If
                    If val Then
                        registeredList.Add(oUserInfo.Copy())
                    End If
                End If
            Next
            Return registeredList
        End Function
        ''' <summary>
        ''' ICカード登録用ユーザーリスト生成
        ''' </summary>
        ''' <param name="sourceUserList"></param>
        ''' <param name="userList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateIcCardRegiserUserList(ByVal sourceUserList As DataObjectV62.Device.UserAuth.CUserInfoCollection, ByVal userList As DataObjectV62.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
            Dim ic As New CUserInfoCollection

            ' Only entries of userList are emitted; sourceUserList is consulted just to find out
            ' whether a Modified user's AuthData changed.
            For Each info As CUserInfo In userList
                ' Users with no AuthData (Nothing or empty) have no card to register and are
                ' skipped before any flag check.
                If info.UserAuthData.AuthData Is Nothing OrElse "".Equals(info.UserAuthData.AuthData) Then
                    Continue For
                End If
                ' A card type of "Multiple" is rewritten to "ExtraCardType_143" on the caller's
                ' record itself, so the rename stays in userList whether or not the user is added.
                If info.UserAuthData IsNot Nothing AndAlso info.UserAuthData.CardType = "Multiple" Then
                    info.UserAuthData.CardType = "ExtraCardType_143"
                End If

                ' Appended users with AuthData are always added; Modified users only when their
                ' AuthData differs from the entry with the same AuthNo in sourceUserList; any
                ' other flag adds nothing. E.g. a Modified user whose AuthData equals the source's
                ' is left out.
                If info.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    ic.Add(info.Copy)

                ElseIf info.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' Convert.ToInt32 throws FormatException for a non-numeric AuthNo, so a
                    ' Modified user needs a numeric AuthNo here.
                    Dim sourceInfo As CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(info.AuthUserSetting.AuthNo))
                    If info.UserAuthData.AuthData.Equals(sourceInfo.UserAuthData.AuthData) = False Then
                        If info.UserAuthData IsNot Nothing AndAlso info.UserAuthData.CardType = "Multiple" Then
                            info.UserAuthData.CardType = "ExtraCardType_143"
                        End If
                        ic.Add(info.Copy)
                    End If
                End If
            Next
            Return ic
        End Function
        ''' <summary>
        ''' ICカード削除用ユーザーリスト生成
        ''' </summary>
        ''' <param name="sourceUserList"></param>
        ''' <param name="userList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateIcCardDeleteUserList(ByVal sourceUserList As DataObjectV62.Device.UserAuth.CUserInfoCollection, ByVal userList As DataObjectV62.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
            Dim ic As New CUserInfoCollection

            ' Produces users whose card must be removed: the edit left their AuthData empty while
            ' the source entry with the same AuthNo still holds one.
            For Each info As CUserInfo In userList
                ' Appended users have nothing stored to remove and Deleted users are not handled
                ' by this list, so both are skipped.
                If info.EditFlag = CEnumDefine.EEditFlag.Appended OrElse info.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    Continue For
                End If
                If info.UserAuthData.AuthData Is Nothing OrElse "".Equals(info.UserAuthData.AuthData) Then
                    Dim sourceInfo As CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(info.AuthUserSetting.AuthNo))
                    ' No source entry, or a source entry without UserAuthData, means no card to
                    ' remove, so nothing is emitted for this user.
                    If sourceInfo Is Nothing Then
                        Continue For
                    End If
                    If sourceInfo.UserAuthData Is Nothing Then
                        Continue For
                    End If
                    If "".Equals(sourceInfo.UserAuthData.AuthData) Then
                        Continue For
                    End If
                    If info.UserAuthData IsNot Nothing AndAlso info.UserAuthData.CardType = "Multiple" Then
                        info.UserAuthData.CardType = "ExtraCardType_143"
                    End If
                    ' Unlike the register builders, the userList record itself is added rather
                    ' than a Copy, so the result and userList share these objects and later edits
                    ' to one show in the other.
                    ic.Add(info)
                End If
            Next
            Return ic
        End Function

        ''' <summary>
        ''' 登録辞書データユーザーリスト生成
        ''' </summary>
        ''' <param name="sourceUserList"></param>
        ''' <param name="userList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateBiometricRegiserUserList_Au102(ByVal sourceUserList As DataObjectV62.Device.UserAuth.CUserInfoCollection, ByVal userList As DataObjectV62.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
            Dim ic As New CUserInfoCollection

            ' One user can yield up to two entries, one per dictionary area. Each entry is a Copy
            ' taken right after AuthDataArea is set, so the copies carry "FirstArea" and
            ' "SecondArea", while the source record keeps whichever area was set last.
            For Each info As CUserInfo In userList
                'First登録
                If info.UserAuthData.AuthData IsNot Nothing _
                    AndAlso "".Equals(info.UserAuthData.AuthData) = False Then

                    ' First area: Appended users with AuthData are always added; Modified users
                    ' only when AuthData differs from the same AuthNo's entry in sourceUserList.
                    ' E.g. an Appended user with both AuthData and AuthData2 set yields two
                    ' entries, FirstArea then SecondArea.
                    If info.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        info.UserAuthData.AuthDataArea = "FirstArea"
                        ic.Add(info.Copy)

                    ElseIf info.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        Dim sourceInfo As CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(info.AuthUserSetting.AuthNo))
                        If info.UserAuthData.AuthData.Equals(sourceInfo.UserAuthData.AuthData) = False Then
                            info.UserAuthData.AuthDataArea = "FirstArea"
                            ic.Add(info.Copy)
                        End If
                    End If
                End If
                'Second登録
                If info.UserAuthData.AuthData2 IsNot Nothing _
                    AndAlso "".Equals(info.UserAuthData.AuthData2) = False Then

                    ' The second area applies the same rule to AuthData2, independently of the
                    ' first, so a Modified user whose only change is AuthData2 yields just a
                    ' SecondArea entry.
                    If info.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        info.UserAuthData.AuthDataArea = "SecondArea"
                        ic.Add(info.Copy)

                    ElseIf info.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        Dim sourceInfo As CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(info.AuthUserSetting.AuthNo))
                        If info.UserAuthData.AuthData2.Equals(sourceInfo.UserAuthData.AuthData2) = False Then
                            info.UserAuthData.AuthDataArea = "SecondArea"
                            ic.Add(info.Copy)
                        End If
                    End If
                End If
            Next
            Return ic
        End Function

        ''' <summary>
        ''' 登録辞書データ削除用ユーザーリスト生成
        ''' </summary>
        ''' <param name="sourceUserList"></param>
        ''' <param name="userList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateBiometricDeleteUserList_Au102(ByVal sourceUserList As DataObjectV62.Device.UserAuth.CUserInfoCollection, ByVal userList As DataObjectV62.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
            Dim ic As New CUserInfoCollection

            ' Mirror of the biometric register builder: an area is scheduled for deletion when the
            ' edited user's data for it is empty while the sourceUserList entry with the same
            ' AuthNo still holds non-empty data.
            For Each info As CUserInfo In userList
                'First削除
                If info.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso info.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    If info.UserAuthData.AuthData Is Nothing OrElse "".Equals(info.UserAuthData.AuthData) Then
                        Dim sourceInfo As CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(info.AuthUserSetting.AuthNo))
                        ' A missing source entry or missing source UserAuthData emits nothing;
                        ' e.g. empty edited AuthData against non-empty source AuthData yields one
                        ' copy tagged FirstArea.
                        If sourceInfo IsNot Nothing AndAlso sourceInfo.UserAuthData IsNot Nothing AndAlso "".Equals(sourceInfo.UserAuthData.AuthData) = False Then
                            info.UserAuthData.AuthDataArea = "FirstArea"
                            ic.Add(info.Copy)
                        End If
                    End If
                End If
                'Second削除
                If info.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso info.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    ' Same test for the second area, run independently, so a user who cleared both
                    ' areas yields two copies, FirstArea then SecondArea.
                    If info.UserAuthData.AuthData2 Is Nothing OrElse "".Equals(info.UserAuthData.AuthData2) Then
                        Dim sourceInfo As CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(info.AuthUserSetting.AuthNo))
                        If sourceInfo IsNot Nothing AndAlso sourceInfo.UserAuthData IsNot Nothing AndAlso "".Equals(sourceInfo.UserAuthData.AuthData2) = False Then
                            info.UserAuthData.AuthDataArea = "SecondArea"
                            ic.Add(info.Copy)
                        End If
                    End If
                End If
            Next
            Return ic
        End Function

        ''' <summary>
        ''' ユーザー追加用ユーザーリスト生成
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateAppendUserList(ByVal device As DataObjectV62.CDevice) As CUserInfoCollection
            Dim sourceList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim appendList As New CUserInfoCollection
            Dim i As Integer
            For i = 0 To sourceList.Count - 1
                Dim oUserInfo As CUserInfo = sourceList.Item(i)

                ' Only Appended users are selected, and an empty AuthNo is written back as "0" on
                ' the source record; unlike CreateRegistUserList there is no baseline lookup or
                ' password clearing.
                If oUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If oUserInfo.AuthUserSetting.AuthNo Is Nothing OrElse oUserInfo.AuthUserSetting.AuthNo.Equals("") Then
                        oUserInfo.AuthUserSetting.AuthNo = "0"
                    End If
                    appendList.Add(oUserInfo.Copy())
                End If
            Next
            Return appendList
        End Function

        ''' <summary>
        ''' 登録辞書データユーザーリスト生成
        ''' </summary>
        ''' <param name="userList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateBiometricRegiserUserList_Au102_Restore(ByVal userList As DataObjectV62.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
            Dim ic As New CUserInfoCollection

            ' Restore form: EditFlag is ignored and there is no source comparison, so every user
            ' yields one copy per filled area (AuthData, AuthData2), tagged FirstArea or
            ' SecondArea as in CreateBiometricRegiserUserList_Au102.
            For Each info As CUserInfo In userList
                'First登録
                If info.UserAuthData.AuthData IsNot Nothing _
                    AndAlso "".Equals(info.UserAuthData.AuthData) = False Then

                    info.UserAuthData.AuthDataArea = "FirstArea"
                    ic.Add(info.Copy)
                End If
                'Second登録
                If info.UserAuthData.AuthData2 IsNot Nothing _
                    AndAlso "".Equals(info.UserAuthData.AuthData2) = False Then

                    info.UserAuthData.AuthDataArea = "SecondArea"
                    ic.Add(info.Copy)
                End If
            Next
            Return ic
        End Function

        ''' <summary>
        ''' カラー登録ユーザーリスト生成
        ''' </summary>
        ''' <param name="_UserInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetRegisteredData(ByVal _UserInfoCollection As CUserInfoCollection) As CUserInfoCollection
            Dim registeredList As New CUserInfoCollection
            Dim sourceList As CUserInfoCollection = _UserInfoCollection
            Dim i As Integer
            For i = 0 To sourceList.Count - 1
                Dim tmpSettingInfo As CUserInfo = sourceList.Item(i)
                ' Keeps copies of users that carry a real number: AuthNo Nothing, "" or "0" is
                ' skipped, and EditFlag is not looked at, so Deleted users with a number are kept
                ' too. E.g. AuthNo values "0", "4" and "" yield only the "4" user.
                Dim tmpAuthSetting As String = tmpSettingInfo.AuthUserSetting.AuthNo
                If tmpAuthSetting Is Nothing OrElse tmpAuthSetting.Equals("") Then
                    Continue For
                End If
                If tmpAuthSetting.Equals("0") Then
                    Continue For
                End If
                registeredList.Add(tmpSettingInfo.Copy)
            Next
            Return registeredList
        End Function

        ''' <summary>
        ''' Track counterpart of the overload above: keeps copies of entries whose TrackID is
        ''' neither Nothing, "" nor "0", whatever their EditFlag.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _TrackInfoCollection As CTrackInfoCollection) As CTrackInfoCollection
            Dim registeredList As New CTrackInfoCollection
            Dim sourceList As CTrackInfoCollection = _TrackInfoCollection
            Dim i As Integer
            For i = 0 To sourceList.Count - 1
                Dim tmpSettingInfo As CTrackInfo = sourceList.Item(i)
                Dim tmpTrackSetting As String = tmpSettingInfo.TrackSetting.TrackID
                If tmpTrackSetting Is Nothing OrElse tmpTrackSetting.Equals("") Then
                    Continue For
                End If
                If tmpTrackSetting.Equals("0") Then
                    Continue For
                End If
                registeredList.Add(tmpSettingInfo.Copy)
            Next
            Return registeredList
        End Function
        ''' <summary>
        ''' 公開ユーザーの登録済みユーザー設定生成
        ''' </summary>
        ''' <param name="_AuthSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPublicUserSetting(ByVal _AuthSetting As DataObjectV62.Device.UserAuth.CAuthSetting) As CUserInfo
            ' The returned CUserInfo holds only a copy of the public user setting; every other
            ' member is whatever a new CUserInfo starts with.
            Dim userInfo As New CUserInfo
            userInfo.AuthUserSetting = _AuthSetting.PublicUserSetting.Copy
            Return userInfo
        End Function

        ''' <summary>
        ''' 登録用に公開ユーザー登録済みユーザー設定生成
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistPublicUserSetting(ByVal device As DataObjectV62.CDevice) As CUserInfo
            ' Same as GetPublicUserSetting, but reads the AuthSetting from the device's current
            ' DeviceData.
            Dim userInfo As New CUserInfo
            userInfo.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy
            Return userInfo
        End Function
        ''' <summary>
        ''' カード登録情報リスト作成
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistTrackList(ByVal device As DataObjectV62.CDevice) As CTrackInfoCollection
            Dim sourceList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim registeredList As New CTrackInfoCollection
            Dim i As Integer
            For i = 0 To sourceList.Count - 1
                Dim oTrackInfo As CTrackInfo = sourceList.Item(i)

                ' Track counterpart of CreateRegistUserList: Modified and Appended tracks are
                ' selected, and an empty TrackID is written back as "0". A TrackPassword equal to
                ' the one in the DeviceDataB02 entry with the same TrackID is set to Nothing on
                ' the source before the Copy is added.
                If oTrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or oTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If oTrackInfo.TrackSetting.TrackID Is Nothing OrElse oTrackInfo.TrackSetting.TrackID.Equals("") Then
                        oTrackInfo.TrackSetting.TrackID = "0"
                    End If
                    ' CInt throws InvalidCastException when TrackID is not numeric.
                    Dim orgTrackInfo As CTrackInfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CInt(oTrackInfo.TrackSetting.TrackID))
                    If orgTrackInfo IsNot Nothing Then
                        If oTrackInfo.TrackSetting.TrackPassword IsNot Nothing AndAlso oTrackInfo.TrackSetting.TrackPassword.Equals(orgTrackInfo.TrackSetting.TrackPassword) Then
                            oTrackInfo.TrackSetting.TrackPassword = Nothing
                        End If
                    End If
                    registeredList.Add(oTrackInfo.Copy())
                End If
            Next

            Return registeredList
        End Function

        ''' <summary>
        ''' カード登録情報リスト作成(追加分のみ)
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateAppendTrackList(ByVal device As DataObjectV62.CDevice) As CTrackInfoCollection
            Dim sourceList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim appendList As New CTrackInfoCollection
            Dim i As Integer
            For i = 0 To sourceList.Count - 1
                Dim oTrackInfo As CTrackInfo = sourceList.Item(i)

                ' Only Appended tracks are taken, and an empty TrackID is normalized to "0" on the
                ' source record; there is no password comparison.
                If oTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If oTrackInfo.TrackSetting.TrackID Is Nothing OrElse oTrackInfo.TrackSetting.TrackID.Equals("") Then
                        oTrackInfo.TrackSetting.TrackID = "0"
                    End If
                    appendList.Add(oTrackInfo.Copy())
                End If
            Next

            Return appendList
        End Function

        ''' <summary>
        ''' ユーザー削除用ユーザーリスト生成
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteUserList(ByVal device As DataObjectV62.CDevice) As CUserInfoCollection
            Dim sourceList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim deleteList As New CUserInfoCollection
            Dim i As Integer
            For i = 0 To sourceList.Count - 1
                Dim oUserInfo As CUserInfo = sourceList.Item(i)

                ' Deleted users qualify only with a real AuthNo (not Nothing, "" or "0"); a
                ' Deleted user still at "0" is dropped.
                If oUserInfo.EditFlag = CEnumDefine.EEditFlag.Deleted AndAlso oUserInfo.AuthUserSetting.AuthNo IsNot Nothing AndAlso Not oUserInfo.AuthUserSetting.AuthNo.Equals("") AndAlso Not oUserInfo.AuthUserSetting.AuthNo.Equals("0") Then
                    deleteList.Add(oUserInfo.Copy())
                End If
            Next
            Return deleteList
        End Function
        ''' <summary>
        ''' 個人ボックス変換情報リスト生成
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateChangeToPublicUserList(ByVal device As DataObjectV62.CDevice) As CUserBoxList
            Dim sourceList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim userBoxList = New CUserBoxList
            For i = 0 To sourceList.Count - 1
                Dim oUserInfo As CUserInfo = sourceList.Item(i)
                ' Uses the same selection as CreateDeleteUserList. For each such user it collects
                ' copies of every DeviceDataB02 box that ItemByOwner returns for the user's
                ' UserName, so one deleted user can contribute many boxes or none.
                If oUserInfo.EditFlag = CEnumDefine.EEditFlag.Deleted AndAlso oUserInfo.AuthUserSetting.AuthNo IsNot Nothing AndAlso Not oUserInfo.AuthUserSetting.AuthNo.Equals("") AndAlso Not oUserInfo.AuthUserSetting.AuthNo.Equals("0") Then
                    Dim authNo As String = oUserInfo.AuthUserSetting.AuthNo
                    Dim oldDeviceUserBoxList As DataObjectV62.Device.Box.CUserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByOwner(oUserInfo.AuthUserSetting.UserName)
                    For Each oldBoxItem As CBoxInfo In oldDeviceUserBoxList
                        userBoxList.Add(oldBoxItem.Copy)
                    Next
                End If
            Next
            Return userBoxList
        End Function
        ''' <summary>
        '''  USER全員公開グループ変換情報リスト生成
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateChangeGroupToPublicUserBoxList(ByVal device As DataObjectV62.CDevice) As CUserBoxList

            Dim sourceList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim tmpUserBoxList = New CUserBoxList
            For i = 0 To sourceList.Count - 1
                Dim oTrackInfo As CTrackInfo = sourceList.Item(i)
                ' For each Deleted track with a real TrackID, copies of the DeviceDataB02 boxes
                ' that ItemByTrackID returns for that TrackID are collected; tracks that are not
                ' Deleted contribute nothing.
                If oTrackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted AndAlso oTrackInfo.TrackSetting.TrackID IsNot Nothing AndAlso Not oTrackInfo.TrackSetting.TrackID.Equals("") AndAlso Not oTrackInfo.TrackSetting.TrackID.Equals("0") Then
                    Dim authNo As String = oTrackInfo.TrackSetting.TrackID
                    Dim oldDeviceUserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByTrackID(authNo)
                    For Each oldBoxItem As CBoxInfo In oldDeviceUserBoxList
                        tmpUserBoxList.Add(oldBoxItem.Copy)
                    Next
                End If
            Next
            Return tmpUserBoxList
        End Function
        ''' <summary>
        ''' カード削除用ユーザーリスト生成
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteTrackList(ByVal device As DataObjectV62.CDevice) As CTrackInfoCollection
            Dim sourceList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim deleteList As New CTrackInfoCollection
            Dim i As Integer
            For i = 0 To sourceList.Count - 1
                Dim oTrackInfo As CTrackInfo = sourceList.Item(i)

                ' Track counterpart of CreateDeleteUserList: only Deleted entries whose TrackID is
                ' not Nothing, "" or "0".
                If oTrackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted AndAlso oTrackInfo.TrackSetting.TrackID IsNot Nothing AndAlso Not oTrackInfo.TrackSetting.TrackID.Equals("") AndAlso Not oTrackInfo.TrackSetting.TrackID.Equals("0") Then
                    deleteList.Add(oTrackInfo.Copy())
                End If
            Next
            Return deleteList
        End Function
        ''' <summary>
        ''' ユーザー設定AuthNo書き換え(ユーザー登録ユーザー)
        ''' </summary>
        ''' <param name="sourceUserList"></param>
        ''' <param name="destUserList"></param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateAuthNo(ByVal sourceUserList As CUserInfoCollection, ByVal destUserList As CUserInfoCollection)
            ' Maps UserName to AuthNo from sourceUserList; if two users share a name, the later
            ' one's AuthNo wins.
            Dim ht As New Hashtable
            Dim userInfo As CUserInfo

            For Each userInfo In sourceUserList
                ht(userInfo.AuthUserSetting.UserName) = userInfo.AuthUserSetting.AuthNo
            Next

            For Each userInfo In destUserList
                ' Convert.ToString turns a missing key (Nothing) into "", so unmatched names and
                ' source entries with no AuthNo leave the destination unchanged. E.g. if the
                ' source maps a name to "7", the destination user with that name gets "7" in both
                ' AuthUserSetting.AuthNo and UserAuthData.AuthNo.
                Dim authNo As String = Convert.ToString(ht(userInfo.AuthUserSetting.UserName))
                If authNo.Length > 0 Then
                    userInfo.AuthUserSetting.AuthNo = authNo
                    userInfo.UserAuthData.AuthNo = authNo
                End If
            Next
        End Sub
        ''' <summary>
        ''' ユーザーに従ったボックスを登録する
        ''' </summary>
        ''' <param name="appendUserList"></param>
        ''' <param name="existBoxList"></param>
        ''' <param name="bulletinBoardBoxIDList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistBoxList(ByVal appendUserList As DataObjectV62.Device.UserAuth.CUserInfoCollection, ByVal existBoxList As DataObjectV62.Device.Box.CUserBoxList, ByVal bulletinBoardBoxIDList As System.Collections.ArrayList) As DataObjectV62.Device.Box.CUserBoxList
            Dim tmpUserBoxList = New DataObjectV62.Device.Box.CUserBoxList
            ' Nothing or an empty list returns an empty box list without asking existBoxList for
            ' IDs.
            If appendUserList Is Nothing OrElse appendUserList.Count = 0 Then
                Return tmpUserBoxList
            End If

            '空いてるBOXリスト確保
            Dim boxIDList As ArrayList = existBoxList.GetEmptyBoxId(appendUserList.Count, bulletinBoardBoxIDList)

            Dim oUserInfo As CUserInfo
            ' boxIDList is indexed by the user's position i, not by the number of boxes made, so a
            ' user skipped below leaves its ID unused; e.g. of three users where the second has
            ' the limit on with value 0, boxes use the IDs at positions 0 and 2.
            For i = 0 To appendUserList.Count - 1
                oUserInfo = appendUserList.Item(i)
                If oUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse oUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' A box is made when the user has no box-number limit, or has a limit above
                    ' zero; a limit switched on with value 0 means no private box.
                    If Not oUserInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn OrElse (oUserInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn And oUserInfo.AuthUserSetting.BoxNumberLimit.LimitValue > 0) Then
                        '作成
                        Dim tmpBoxInfo As New DataObjectV62.Device.Box.CBoxInfo
                        ' Each new box is private, has ValidPassword "False", records the user as
                        ' creator and is named after the user's AuthNo as it stands now, so any
                        ' renumbering has to happen before this call for the name to match.
                        tmpBoxInfo.BoxID = Convert.ToString(boxIDList(i))
                        tmpBoxInfo.CreateInf.UserName = oUserInfo.AuthUserSetting.UserName
                        tmpBoxInfo.ComInf.BoxAttribute.Attribute = "Private"
                        tmpBoxInfo.ComInf.BoxName = oUserInfo.AuthUserSetting.AuthNo
                        tmpBoxInfo.ValidPassword = Boolean.FalseString
                        tmpUserBoxList.Add(tmpBoxInfo.Copy)
                    End If
                End If
            Next
            Return tmpUserBoxList

        End Function
        ''' <summary>
        ''' 強制的にセキュリティーレベルHigh設定の場合
        ''' </summary>
        ''' <param name="security">CSecurityArgment</param>
        ''' <param name="authSetting">リストア実行であればデバイスデータ</param>
        ''' <remarks></remarks>
        Public Shared Sub ForceChangeForSecurityHigh(ByVal security As DataObjectV62.Device.AdminSetting.Permanent.CSecurity, ByVal authSetting As DataObjectV62.Device.UserAuth.CAuthSetting)
            ' Does nothing unless the security level reports High; in that case public user, user
            ' list and no-auth printing are switched off by writing "False" into authSetting in
            ' place.
            If security.IsSerurityLevelHigh() <> True Then
                Return
            End If
            authSetting.AuthMode.PublicUser = Boolean.FalseString
            authSetting.AuthMode.ListOn = Boolean.FalseString
            authSetting.CommonMode.NoAuthPrintOn = Boolean.FalseString
        End Sub
        ''' <summary>
        ''' 強制的にfromAddress設定の場合
        ''' </summary>
        ''' <param name="OperationLevel">CSecurityArgment</param>
        ''' <param name="BeforeAuthSetting">リストア実行であればデバイスデータ</param>
        ''' <remarks></remarks>
        Public Shared Sub ForceChangeForFromAddress(ByVal OperationLevel As DataObjectV62.Device.AdminSetting.Permanent.COperationLevel, ByVal BeforeAuthSetting As DataObjectV62.Device.UserAuth.CAuthSetting, ByVal AfterAuthSetting As DataObjectV62.Device.UserAuth.CAuthSetting)
            ' Goes on only when the earlier authentication mode was UserAuth, None or
            ' MiddleServer; for any other earlier mode it returns without touching OperationLevel.
            If (BeforeAuthSetting.SimpleAuthenticateMode <> DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth) AndAlso
                (BeforeAuthSetting.SimpleAuthenticateMode <> DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.None) AndAlso
                (BeforeAuthSetting.SimpleAuthenticateMode <> DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer) Then
                'U_従来の機能保護→新機能保護の設定(undo)
                Return
            End If

            If AfterAuthSetting.SimpleAuthenticateMode <> DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth AndAlso
                AfterAuthSetting.SimpleAuthenticateMode <> DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth AndAlso
                AfterAuthSetting.SimpleAuthenticateMode = DataObjectV62.Device.UserAuth.CAuthSetting.EAuthModeSimple.None Then
            End If
            ' On the paths that reach here, the from-address lock on the passed OperationLevel is
            ' set to "PriorityUserAddr".
            OperationLevel.FromAddressLock2 = "PriorityUserAddr"
        End Sub
        ''' <summary>
        ''' カード登録情報リスト作成
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistTrackListForPackage(ByVal device As DataObjectV62.CDevice) As CTrackInfoCollection
            Dim sourceList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim registeredList As New CTrackInfoCollection
            ' availableNoList is a pool of free track numbers 1..MaxEntry in ascending order; if
            ' MaxEntry does not parse, the pool stays empty and no number is assigned.
            Dim availableNoList As New List(Of Integer)
            Dim availableNo As Integer = 0

            Dim max As Integer
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, max) Then
                For i As Integer = 1 To max
                    availableNoList.Add(i)
                Next
            End If

            For i As Integer = 0 To sourceList.Count - 1
                Dim oTrackInfo As CTrackInfo = sourceList.Item(i)
                ' First pass: empty TrackIDs become "0", and Modified, Registered or NotRegistered
                ' entries take their number out of the pool; entries with other flags, such as
                ' Appended, reserve nothing. E.g. MaxEntry 5 with Registered tracks 1 and 3 leaves
                ' the pool [2, 4, 5].
                If oTrackInfo.TrackSetting.TrackID Is Nothing OrElse oTrackInfo.TrackSetting.TrackID.Equals("") Then
                    oTrackInfo.TrackSetting.TrackID = "0"
                Else
                    Select Case oTrackInfo.EditFlag
                        Case CEnumDefine.EEditFlag.Modified
                        Case CEnumDefine.EEditFlag.Registered
                        Case CEnumDefine.EEditFlag.NotRegistered
                        Case CEnumDefine.EEditFlag.Registered
                        Case Else
                            Continue For
                    End Select
                    ' Remove ignores a number that is not in the pool, so "0" or a value above
                    ' MaxEntry changes nothing.
                    If Integer.TryParse(oTrackInfo.TrackSetting.TrackID, availableNo) Then
                        availableNoList.Remove(availableNo)
                    End If
                End If
            Next

            For i As Integer = 0 To sourceList.Count - 1
                Dim oTrackInfo As CTrackInfo = sourceList.Item(i)
                ' Second pass: Modified and Appended entries still at "0" take the smallest free
                ' number; continuing the example, two such entries become "2" and "4". Once the
                ' pool is empty, an entry stays at "0".
                If oTrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or oTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If oTrackInfo.TrackSetting.TrackID = "0" AndAlso availableNoList.Count > 0 Then
                        oTrackInfo.TrackSetting.TrackID = availableNoList.Item(0).ToString()
                        availableNoList.RemoveAt(0)
                    End If
                    ' Password clearing then follows CreateRegistTrackList, using the possibly new
                    ' TrackID for the baseline lookup.
                    Dim orgTrackInfo As CTrackInfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CInt(oTrackInfo.TrackSetting.TrackID))
                    If orgTrackInfo IsNot Nothing Then
                        If oTrackInfo.TrackSetting.TrackPassword IsNot Nothing AndAlso oTrackInfo.TrackSetting.TrackPassword.Equals(orgTrackInfo.TrackSetting.TrackPassword) Then
                            oTrackInfo.TrackSetting.TrackPassword = Nothing
                        End If
                    End If
                    registeredList.Add(oTrackInfo.Copy())
                End If
            Next

            Return registeredList
        End Function

        ''' <summary>
        ''' カラー登録ユーザーリスト生成
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserListForPackage(ByVal device As DataObjectV62.CDevice) As CUserInfoCollection
            Dim sourceList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim registeredList As New CUserInfoCollection
            Dim orgUserInfo As CUserInfo
            For i As Integer = 0 To sourceList.Count - 1
                Dim oUserInfo As CUserInfo = sourceList.Item(i)
                ' Like CreateRegistUserList, but AuthNo is not normalized first, so CInt below
                ' needs a numeric AuthNo on every Modified or Appended user.
                If oUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified OrElse oUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    orgUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(oUserInfo.AuthUserSetting.AuthNo))
                    If orgUserInfo IsNot Nothing Then
                        If oUserInfo.AuthUserSetting.Password IsNot Nothing AndAlso oUserInfo.AuthUserSetting.Password.Equals(orgUserInfo.AuthUserSetting.Password) Then
                            oUserInfo.AuthUserSetting.Password = Nothing
                        End If
                    End If
                    registeredList.Add(oUserInfo.Copy())
                End If
            Next

            Return registeredList
        End Function

        ''' <summary>
        ''' Package form of CreateRegistUserListOmitIcCard that also hands out AuthNo values. It
        ''' builds a pool 1..MaxEntry, removes numbers held by Modified, Registered or NotRegistered
        ''' users, gives the smallest free numbers to Appended or unnumbered users, then applies the
        ''' comparison that ignores IC card and biometric data.
        ''' </summary>
        Public Shared Function CreateRegistUserListOmitIcCardForPackage(ByVal device As DataObjectV62.CDevice) As CUserInfoCollection
            Dim availableNoList As New List(Of Integer)
            ' offset is 0, so the pool holds exactly 1..MaxEntry.
            Dim offset As Integer = 0
            Dim availableNo As Integer = 0

            Dim sourceList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim registeredList As New CUserInfoCollection
            Dim max As Integer
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, max) Then
                For i As Integer = 1 To max
                    availableNoList.Add(i + offset)
                Next
            End If

            For i As Integer = 0 To sourceList.Count - 1
                Dim oUserInfo As CUserInfo = sourceList.Item(i)
                ' Users without a number are normalized to "0" on the source record and reserve
                ' nothing in the pool.
                If oUserInfo.AuthUserSetting.AuthNo Is Nothing OrElse oUserInfo.AuthUserSetting.AuthNo.Equals("") OrElse oUserInfo.AuthUserSetting.AuthNo = "0" Then
                    oUserInfo.AuthUserSetting.AuthNo = "0"
                    Continue For
                End If
                Select Case oUserInfo.EditFlag
                    Case CEnumDefine.EEditFlag.Modified
                    Case CEnumDefine.EEditFlag.Registered
                    Case CEnumDefine.EEditFlag.NotRegistered
                    Case CEnumDefine.EEditFlag.Registered
                    Case Else
                        Continue For
                End Select
                If Integer.TryParse(oUserInfo.AuthUserSetting.AuthNo, availableNo) Then
                    availableNoList.Remove(availableNo)
                End If
            Next

            For i As Integer = 0 To sourceList.Count - 1
                Dim bool As Boolean = True
                Dim oUserInfo As CUserInfo = sourceList.Item(i)
                If oUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified OrElse oUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    ' Appended users are renumbered even when they already carry an AuthNo. E.g.
                    ' MaxEntry 3 with Registered users 1 and 2 leaves pool [3]: the first Appended
                    ' user gets "3", and a second keeps whatever AuthNo it had, "0" included,
                    ' because the pool is empty.
                    If oUserInfo.AuthUserSetting.AuthNo Is Nothing OrElse oUserInfo.AuthUserSetting.AuthNo.Equals("") OrElse oUserInfo.AuthUserSetting.AuthNo = "0" OrElse oUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        If availableNoList.Count > 0 Then
                            oUserInfo.AuthUserSetting.AuthNo = availableNoList.Item(0).ToString()
                            availableNoList.RemoveAt(0)
                        End If
                    Else
                        ' Same comparison as in CreateRegistUserListOmitIcCard: both copies have
                        ' card and biometric data blanked, and a Modified user whose copies
                        ' compare equal is left out.
                        Dim AuPassK22 As CUserInfo = oUserInfo.Copy
                        Dim AuPass As CUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(oUserInfo.AuthUserSetting.AuthNo))
                        If AuPass IsNot Nothing Then
                        AuPass = AuPass.Copy
                        AuPassK22.AuthUserSetting.CardAuthData = ""
                        AuPass.AuthUserSetting.CardAuthData = ""
                        AuPassK22.AuthUserSetting.BiometricAuthData = ""
                        AuPass.AuthUserSetting.BiometricAuthData = ""
                        AuPassK22.UserAuthData = Nothing
                        AuPass.UserAuthData = Nothing
                        AuPassK22.UserAuthData = New Parameter.CUserAuthData
                        AuPass.UserAuthData = New Parameter.CUserAuthData
                        If AuPass.Equals(AuPassK22) Then
                            bool = False
                        End If
                        End If
                    End If
                    ' Users that went through numbering are always kept; each copy is taken after
                    ' renumbering, and the source records keep the new AuthNo as well.
                    If bool Then
                        registeredList.Add(oUserInfo.Copy())
                    End If
                End If
            Next
            Return registeredList
        End Function
    End Class
End Namespace
