' Builds the user, track and box lists for each register, append, delete and reassignment step
' from a device's edited authentication data. Items in DeviceData are chosen by EditFlag and
' compared with the entry of the same AuthNo or TrackID in DeviceDataB02. Most builders return
' Copy results in a fresh collection, but many first change the source items themselves: unset
' numbers become "0", unchanged passwords become Nothing, and AuthDataArea or CardType are
' rewritten. The package variants go further and hand out free numbers from 1 to MaxEntry.
' UpdateAuthNo and CreateRegistBoxList work on lists that have already been built.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.UserInfo.TrackInf
Namespace SdkLibV67.Converter

  Public Class CAuthDataUtility

    ''' <summary>
    ''' Picks the Appended and Modified users in collection order and drops Deleted and Registered
    ''' ones. AuthNo and Password are changed on the DeviceData item itself before its copy is
    ''' added, so the edited data changes too.
    ''' </summary>
    Public Shared Function CreateRegistUserList(ByVal device As CDevice) As CUserInfoCollection

      Dim DestList As CUserInfoCollection
      Dim DeleteUserList As CUserInfoCollection
      Dim DeleteUserInfo As CUserInfo
      Dim SourceList As CUserInfoCollection
      DeleteUserList = device.DeviceData.Authentication.UserCollection
      DestList = New CUserInfoCollection()
      For UserCount = 0 To (DeleteUserList.Count - 1)
        DeleteUserInfo = DeleteUserList.Item(UserCount)
        If ((DeleteUserInfo.EditFlag = EEditFlag.Appended) OrElse (DeleteUserInfo.EditFlag = EEditFlag.Modified)) Then
          '新規、又は変更のリストの場合更新テーブルの内容をコピー
          If ((DeleteUserInfo.AuthUserSetting.AuthNo Is Nothing) OrElse DeleteUserInfo.AuthUserSetting.AuthNo.Equals(String.Empty)) Then
            ' The "0" default lets CInt below parse the number; a non-numeric AuthNo would still
            ' make CInt throw InvalidCastException.
            DeleteUserInfo.AuthUserSetting.AuthNo = String.Empty + "0"
          End If
          SourceList = device.DeviceDataB02.Authentication.UserCollection
          Dim srcUserinfo As CUserInfo = SourceList.ItemByAuthNo(CInt(DeleteUserInfo.AuthUserSetting.AuthNo))
          ' A password equal to the stored one is cleared, so both "abc" gives Nothing, while
          ' "abc" against "abd" keeps "abc". A Nothing password, or a user not found in
          ' DeviceDataB02, leaves the password unchanged.
          If srcUserinfo IsNot Nothing AndAlso DeleteUserInfo.AuthUserSetting.Password IsNot Nothing AndAlso DeleteUserInfo.AuthUserSetting.Password.Equals(srcUserinfo.AuthUserSetting.Password) Then
            DeleteUserInfo.AuthUserSetting.Password = Nothing
          End If
          DestList.Add(DeleteUserInfo.Copy)
        End If
      Next
      Return DestList
    End Function

    ''' <summary>
    ''' Skips password clearing. An Appended user, or one with no AuthNo, gets "0" and is always
    ''' added. A Modified user with a real AuthNo is added only if it still differs from its
    ''' DeviceDataB02 entry once card and biometric data are blanked on both sides.
    ''' </summary>
    Public Shared Function CreateRegistUserListOmitIcCard(ByVal device As CDevice) As CUserInfoCollection
      Dim DestList As CUserInfoCollection
      Dim DeleteUserList As CUserInfoCollection
      Dim DeleteUserInfo As CUserInfo
      Dim bAdd As Boolean

      DeleteUserList = device.DeviceData.Authentication.UserCollection
      DestList = New CUserInfoCollection()
      For UserCount = 0 To (DeleteUserList.Count - 1)
        bAdd = True

        DeleteUserInfo = DeleteUserList.Item(UserCount)
        If ((DeleteUserInfo.EditFlag = EEditFlag.Appended) OrElse (DeleteUserInfo.EditFlag = EEditFlag.Modified)) Then
          '新規、又は変更のリストの場合更新テーブルの内容をコピー

          If ((DeleteUserInfo.AuthUserSetting.AuthNo Is Nothing) OrElse _
                DeleteUserInfo.AuthUserSetting.AuthNo.Equals(String.Empty) OrElse _
                DeleteUserInfo.AuthUserSetting.AuthNo = "0" OrElse _
                DeleteUserInfo.EditFlag = EEditFlag.Appended) Then

            ' Appended users are set to "0" even when they already carried a number.
            DeleteUserInfo.AuthUserSetting.AuthNo = String.Empty + "0"
          Else
            ' The edited user is compared through a copy, but the DeviceDataB02 item is blanked
            ' directly and keeps that change. Its AuthNo must exist there, or srcUserinfo is
            ' Nothing and the next line raises NullReferenceException.
            Dim userInfo As CUserInfo = DeleteUserInfo.Copy
            Dim srcUserinfo As CUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(DeleteUserInfo.AuthUserSetting.AuthNo))

            userInfo.AuthUserSetting.CardAuthData = String.Empty
            srcUserinfo.AuthUserSetting.CardAuthData = String.Empty
            userInfo.AuthUserSetting.BiometricAuthData = String.Empty
            srcUserinfo.AuthUserSetting.BiometricAuthData = String.Empty

            userInfo.UserAuthData = Nothing
            srcUserinfo.UserAuthData = Nothing

            userInfo.UserAuthData = New CUserAuthData
            srcUserinfo.UserAuthData = New CUserAuthData

            ' If the blanked pair compare equal, the user is left out; bAdd is reset to True for
            ' every user at the top of the loop.
            If srcUserinfo.Equals(userInfo) Then
              bAdd = False
            End If
          End If

          If bAdd = True Then
            DestList.Add(DeleteUserInfo.Copy)
          End If

        End If
      Next
      Return DestList
    End Function


    ''' <summary>
    ''' Returns the users whose IC card data must be written: Appended users with non-empty
    ''' AuthData, and Modified users whose AuthData differs from the sourceUserList entry with the
    ''' same AuthNo. Registered and Deleted users never qualify.
    ''' </summary>
    Public Shared Function CreateIcCardRegiserUserList(sourceUserList As CUserInfoCollection, _
                                               ByVal userList As CUserInfoCollection) As CUserInfoCollection
      Dim retUserList As New CUserInfoCollection
      For Each userInfo As CUserInfo In userList
        ' UserAuthData is dereferenced here, so every user in userList needs one; a Nothing or
        ' empty AuthData means there is no card to register and the user is skipped.
        If userInfo.UserAuthData.AuthData IsNot Nothing Then
          If "".Equals(userInfo.UserAuthData.AuthData) Then
            Continue For
          End If

          If userInfo.UserAuthData IsNot Nothing Then
            If "Multiple".Equals(userInfo.UserAuthData.CardType) Then
              ' The rewrite is made on the input item, so userList keeps the new CardType after
              ' the call.
              userInfo.UserAuthData.CardType = "ExtraCardType_143"
            End If
          End If
          If userInfo.EditFlag = EEditFlag.Appended Then
            retUserList.Add(userInfo.Copy)
          ElseIf userInfo.EditFlag = EEditFlag.Modified Then
            Dim srcUserinfo As CUserInfo
            ' Convert.ToInt32 turns a Nothing AuthNo into 0 but throws on non-numeric text. The
            ' source user must be found, or the comparison below raises NullReferenceException.
            srcUserinfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))
            ' String.Equals is ordinal; identical card data means nothing changed and the user is
            ' not added.
            If Not userInfo.UserAuthData.AuthData.Equals(srcUserinfo.UserAuthData.AuthData) Then
              If userInfo.UserAuthData IsNot Nothing Then
                If "Multiple".Equals(userInfo.UserAuthData.CardType) Then
                  userInfo.UserAuthData.CardType = "ExtraCardType_143"
                End If
              End If
              retUserList.Add(userInfo.Copy)
            End If
          End If
        End If
      Next
      Return retUserList
    End Function

    ''' <summary>
    ''' Returns the users that are neither Appended nor Deleted, whose AuthData is now Nothing or
    ''' empty while the source entry with the same AuthNo still holds card data. Unlike the other
    ''' builders, it adds the input item itself rather than a Copy.
    ''' </summary>
    Public Shared Function CreateIcCardDeleteUserList(sourceUserList As CUserInfoCollection, _
                                                            userList As CUserInfoCollection) As CUserInfoCollection
      Dim retUserList As New CUserInfoCollection
      For Each userInfo As CUserInfo In userList
        If userInfo.EditFlag <> EEditFlag.Appended AndAlso userInfo.EditFlag <> EEditFlag.Deleted _
          AndAlso (userInfo.UserAuthData.AuthData Is Nothing OrElse "".Equals(userInfo.UserAuthData.AuthData)) Then
          Dim srcUserinfo As CUserInfo
          srcUserinfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))

          ' A Nothing AuthData in the source also passes, because "".Equals(Nothing) is False.
          If srcUserinfo IsNot Nothing AndAlso srcUserinfo.UserAuthData IsNot Nothing _
            AndAlso Not "".Equals(srcUserinfo.UserAuthData.AuthData) Then
            If userInfo.UserAuthData IsNot Nothing Then
              If "Multiple".Equals(userInfo.UserAuthData.CardType) Then
                userInfo.UserAuthData.CardType = "ExtraCardType_143"
              End If
            End If
            ' Because the item itself is added, later edits to the returned entries also reach
            ' userList.
            retUserList.Add(userInfo)
          End If
        End If
      Next
      Return retUserList
    End Function

    ''' <summary>
    ''' Each user can produce up to two entries, one per biometric slot. AuthData gives an entry
    ''' tagged FirstArea and AuthData2 one tagged SecondArea, under the same Appended and Modified
    ''' rules as the IC card list.
    ''' </summary>
    Public Shared Function CreateBiometricRegiserUserList_Au102(sourceUserList As CUserInfoCollection, _
                                                       ByVal userList As CUserInfoCollection) As CUserInfoCollection

      Dim retUserList As New CUserInfoCollection
      For Each userInfo As CUserInfo In userList
        If userInfo.UserAuthData.AuthData IsNot Nothing Then
          If Not "".Equals(userInfo.UserAuthData.AuthData) Then

            If userInfo.EditFlag = EEditFlag.Appended Then
              ' AuthDataArea is written on the shared input item before it is copied, so each copy
              ' carries the area set at copy time. A user added for both slots is left holding
              ' SecondArea.
              userInfo.UserAuthData.AuthDataArea = "FirstArea"
              retUserList.Add(userInfo.Copy)
            ElseIf userInfo.EditFlag = EEditFlag.Modified Then
              Dim srcUserinfo As CUserInfo
              srcUserinfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))
              If Not userInfo.UserAuthData.AuthData.Equals(srcUserinfo.UserAuthData.AuthData) Then
                userInfo.UserAuthData.AuthDataArea = "FirstArea"
                retUserList.Add(userInfo.Copy)
              End If
            End If
          End If
        End If

        If userInfo.UserAuthData.AuthData2 IsNot Nothing Then
          ' Continue For only skips the end of this iteration, so an empty AuthData2 simply
          ' finishes this user.
          If "".Equals(userInfo.UserAuthData.AuthData2) Then
            Continue For
          End If

          If userInfo.EditFlag = EEditFlag.Appended Then
            userInfo.UserAuthData.AuthDataArea = "SecondArea"
            retUserList.Add(userInfo.Copy)
          ElseIf userInfo.EditFlag = EEditFlag.Modified Then
            Dim srcUserinfo As CUserInfo
            srcUserinfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))
            ' The second slot is compared against the source user's AuthData2, and the source user
            ' must exist here as well.
            If Not userInfo.UserAuthData.AuthData2.Equals(srcUserinfo.UserAuthData.AuthData2) Then
              userInfo.UserAuthData.AuthDataArea = "SecondArea"
              retUserList.Add(userInfo.Copy)
            End If
          End If
        End If

      Next
      Return retUserList
    End Function

    ''' <summary>
    ''' Mirrors CreateIcCardDeleteUserList slot by slot. A user whose AuthData or AuthData2 is now
    ''' Nothing or empty, while the source still holds data in that slot, gives a FirstArea or
    ''' SecondArea copy, so one user can appear twice.
    ''' </summary>
    Public Shared Function CreateBiometricDeleteUserList_Au102(sourceUserList As CUserInfoCollection, _
                                                            userList As CUserInfoCollection) As CUserInfoCollection

      Dim retUserList As New CUserInfoCollection

      For Each userInfo As CUserInfo In userList
        If userInfo.EditFlag <> EEditFlag.Appended AndAlso userInfo.EditFlag <> EEditFlag.Deleted _
AndAlso (userInfo.UserAuthData.AuthData Is Nothing OrElse "".Equals(userInfo.UserAuthData.AuthData)) Then
          Dim srcUserinfo As CUserInfo
          srcUserinfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))

          If srcUserinfo IsNot Nothing AndAlso srcUserinfo.UserAuthData IsNot Nothing _
            AndAlso Not "".Equals(srcUserinfo.UserAuthData.AuthData) Then
            userInfo.UserAuthData.AuthDataArea = "FirstArea"
            retUserList.Add(userInfo.Copy)
          End If
        End If

        If userInfo.EditFlag <> EEditFlag.Appended AndAlso userInfo.EditFlag <> EEditFlag.Deleted _
AndAlso (userInfo.UserAuthData.AuthData2 Is Nothing OrElse "".Equals(userInfo.UserAuthData.AuthData2)) Then
          Dim srcUserinfo As CUserInfo
          srcUserinfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))

          If srcUserinfo IsNot Nothing AndAlso srcUserinfo.UserAuthData IsNot Nothing _
            AndAlso Not "".Equals(srcUserinfo.UserAuthData.AuthData2) Then
            userInfo.UserAuthData.AuthDataArea = "SecondArea"
            retUserList.Add(userInfo.Copy)
          End If
        End If

      Next
      Return retUserList
    End Function

    ''' <summary>
    ''' Returns only Appended users, with an unset AuthNo set to "0" on the input item; there is no
    ''' DeviceDataB02 lookup or password clearing.
    ''' </summary>
    Public Shared Function CreateAppendUserList(ByVal device As CDevice) As CUserInfoCollection

      Dim DestList As CUserInfoCollection
      Dim UserList As CUserInfoCollection
      Dim DeleteUserInfo As CUserInfo
      UserList = device.DeviceData.Authentication.UserCollection
      DestList = New CUserInfoCollection()
      For UserCount = 0 To (UserList.Count - 1)
        DeleteUserInfo = UserList.Item(UserCount)
        If (DeleteUserInfo.EditFlag = EEditFlag.Appended) Then
          If ((DeleteUserInfo.AuthUserSetting.AuthNo Is Nothing) OrElse DeleteUserInfo.AuthUserSetting.AuthNo.Equals(String.Empty)) Then
            DeleteUserInfo.AuthUserSetting.AuthNo = String.Empty + "0"
          End If
          DestList.Add(DeleteUserInfo.Copy)
        End If
      Next
      Return DestList
    End Function

    ''' <summary>
    ''' Ignores EditFlag and does no source comparison: every user with non-empty AuthData or
    ''' AuthData2 yields a FirstArea or SecondArea copy, as in the Au102 register builder.
    ''' </summary>
    Public Shared Function CreateBiometricRegiserUserList_Au102_Restore(userList As CUserInfoCollection) As CUserInfoCollection
      Dim retUserList As New CUserInfoCollection
      For Each userInfo As CUserInfo In userList
        If userInfo.UserAuthData.AuthData IsNot Nothing Then
          If Not "".Equals(userInfo.UserAuthData.AuthData) Then
            userInfo.UserAuthData.AuthDataArea = "FirstArea"
            retUserList.Add(userInfo.Copy)
          End If
        End If

        If userInfo.UserAuthData.AuthData2 IsNot Nothing Then
          If "".Equals(userInfo.UserAuthData.AuthData2) Then
            Continue For
          End If
          userInfo.UserAuthData.AuthDataArea = "SecondArea"
          retUserList.Add(userInfo.Copy)
        End If
      Next

      Return retUserList
    End Function

    ''' <summary>
    ''' Keeps users that hold a real AuthNo, dropping Nothing, "" and "0"; AuthNos "0", "5" and
    ''' Nothing give a one-item list with user 5. The input collection is only read.
    ''' </summary>
    Public Shared Function GetRegisteredData(ByVal _UserInfoCollection As CUserInfoCollection) As CUserInfoCollection
      Dim DestUserinfoCollection As CUserInfoCollection = _UserInfoCollection
      Dim retUserinfoCollection As CUserInfoCollection = New CUserInfoCollection()
      Dim DeleteUserInfo As CUserInfo

      For UserCount = 0 To (DestUserinfoCollection.Count - 1)
        DeleteUserInfo = DestUserinfoCollection.Item(UserCount)
        Dim AuthNo As String = DeleteUserInfo.AuthUserSetting.AuthNo
        If AuthNo IsNot Nothing Then
          If AuthNo.Equals("") Then Continue For
          If AuthNo.Equals("0") Then Continue For
          retUserinfoCollection.Add(DeleteUserInfo.Copy)
        End If
      Next
      Return retUserinfoCollection
    End Function

    ''' <summary>
    ''' Applies the same filter to tracks, keyed on TrackID.
    ''' </summary>
    Public Shared Function GetRegisteredData(ByVal _TrackInfoCollection As CTrackInfoCollection) As CTrackInfoCollection
      Dim DestTrackinfoCollection As CTrackInfoCollection = _TrackInfoCollection
      Dim retTrackinfoCollection As CTrackInfoCollection = New CTrackInfoCollection()
      Dim DeleteTrackInfo As CTrackInfo

      For TrackCount = 0 To (DestTrackinfoCollection.Count - 1)
        DeleteTrackInfo = DestTrackinfoCollection.Item(TrackCount)
        Dim TrackID As String = DeleteTrackInfo.TrackSetting.TrackID
        If TrackID IsNot Nothing Then
          If TrackID.Equals("") Then Continue For
          If TrackID.Equals("0") Then Continue For
          retTrackinfoCollection.Add(DeleteTrackInfo.Copy)
        End If
      Next
      Return retTrackinfoCollection
    End Function

    ''' <summary>
    ''' Wraps a copy of the public user setting in a new CUserInfo; the other CUserInfo members keep
    ''' their constructor values.
    ''' </summary>
    Public Shared Function GetPublicUserSetting(ByVal _AuthSetting As CAuthSetting) As CUserInfo
      Dim User As New CUserInfo
      User.AuthUserSetting = _AuthSetting.PublicUserSetting.Copy
      Return User

    End Function

    ''' <summary>
    ''' Same as GetPublicUserSetting but reads the setting from the device's DeviceData.
    ''' </summary>
    Public Shared Function CreateRegistPublicUserSetting(ByVal device As CDevice) As CUserInfo
      Dim User As New CUserInfo
      User.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy
      Return User
    End Function

    ''' <summary>
    ''' Track version of CreateRegistUserList: Appended or Modified tracks, with an unset TrackID
    ''' set to "0", and TrackPassword set to Nothing when it matches the DeviceDataB02 track with
    ''' the same ID.
    ''' </summary>
    Public Shared Function CreateRegistTrackList(ByVal device As CDevice) As CTrackInfoCollection
      Dim DestList As CTrackInfoCollection
      Dim TrackingList As CTrackInfoCollection
      Dim DeleteTrackInfo As CTrackInfo
      Dim SourceList As CTrackInfoCollection
      TrackingList = device.DeviceData.Authentication.TrackCollection
      DestList = New CTrackInfoCollection()
      For TrackCount = 0 To (TrackingList.Count - 1)
        DeleteTrackInfo = TrackingList.Item(TrackCount)
        If (DeleteTrackInfo.EditFlag = EEditFlag.Appended Or DeleteTrackInfo.EditFlag = EEditFlag.Modified) Then
          '新規、又は変更のリストの場合更新テーブルの内容をコピー
          If ((DeleteTrackInfo.TrackSetting.TrackID Is Nothing) OrElse DeleteTrackInfo.TrackSetting.TrackID.Equals(String.Empty)) Then
            DeleteTrackInfo.TrackSetting.TrackID = String.Empty + "0"
          End If
          SourceList = device.DeviceDataB02.Authentication.TrackCollection
          Dim srcTrackinfo As CTrackInfo = SourceList.ItemByTrackID(CInt(DeleteTrackInfo.TrackSetting.TrackID))
          If srcTrackinfo IsNot Nothing AndAlso DeleteTrackInfo.TrackSetting.TrackPassword IsNot Nothing AndAlso DeleteTrackInfo.TrackSetting.TrackPassword.Equals(srcTrackinfo.TrackSetting.TrackPassword) Then
            DeleteTrackInfo.TrackSetting.TrackPassword = Nothing
          End If
          DestList.Add(DeleteTrackInfo.Copy)
        End If
      Next
      Return DestList
    End Function

    ''' <summary>
    ''' Returns only Appended tracks, defaulting an unset TrackID to "0" on the input item.
    ''' </summary>
    Public Shared Function CreateAppendTrackList(ByVal device As CDevice) As CTrackInfoCollection

      Dim DestList As CTrackInfoCollection
      Dim TrackingList As CTrackInfoCollection
      Dim DeleteTrackInfo As CTrackInfo
      TrackingList = device.DeviceData.Authentication.TrackCollection
      DestList = New CTrackInfoCollection()
      For TrackCount = 0 To (TrackingList.Count - 1)
        DeleteTrackInfo = TrackingList.Item(TrackCount)
        If (DeleteTrackInfo.EditFlag = EEditFlag.Appended) Then
          If ((DeleteTrackInfo.TrackSetting.TrackID Is Nothing) OrElse DeleteTrackInfo.TrackSetting.TrackID.Equals(String.Empty)) Then
            DeleteTrackInfo.TrackSetting.TrackID = String.Empty + "0"
          End If
          DestList.Add(DeleteTrackInfo.Copy)
        End If
      Next
      Return DestList
    End Function

    ''' <summary>
    ''' Returns Deleted users only, in collection order, using the same no-number test as
    ''' GetRegisteredData.
    ''' </summary>
    Public Shared Function CreateDeleteUserList(ByVal device As CDevice) As CUserInfoCollection

      Dim DestList As CUserInfoCollection
      Dim UserList As CUserInfoCollection
      Dim DeleteUserInfo As CUserInfo
      UserList = device.DeviceData.Authentication.UserCollection
      DestList = New CUserInfoCollection()
      For UserCount = 0 To (UserList.Count - 1)
        DeleteUserInfo = UserList.Item(UserCount)
        If (DeleteUserInfo.EditFlag = EEditFlag.Deleted) Then
          If ((DeleteUserInfo.AuthUserSetting.AuthNo Is Nothing) OrElse _
          DeleteUserInfo.AuthUserSetting.AuthNo.Equals("") OrElse _
          DeleteUserInfo.AuthUserSetting.AuthNo.Equals("0")) Then
            '削除の場合AuthNo無しのものは更新対象外
          Else
            DestList.Add(DeleteUserInfo.Copy)
          End If
        End If
      Next
      Return DestList
    End Function

    ''' <summary>
    ''' For each Deleted user with a real AuthNo, collects copies of that user's boxes from
    ''' DeviceDataB02. The result lives in the function-name variable, created before the loop, so
    ''' no Deleted users gives an empty CUserBoxList.
    ''' </summary>
    Public Shared Function CreateChangeToPublicUserList(ByVal device As CDevice) As CUserBoxList

      Dim UserList As CUserInfoCollection
      Dim DeleteUserInfo As CUserInfo
      UserList = device.DeviceData.Authentication.UserCollection
      CreateChangeToPublicUserList = New CUserBoxList
      For UserCount = 0 To (UserList.Count - 1)
        DeleteUserInfo = UserList.Item(UserCount)
        If (DeleteUserInfo.EditFlag = EEditFlag.Deleted) Then
          If ((DeleteUserInfo.AuthUserSetting.AuthNo Is Nothing) OrElse _
                DeleteUserInfo.AuthUserSetting.AuthNo.Equals("") OrElse _
                DeleteUserInfo.AuthUserSetting.AuthNo.Equals("0")) Then

            '削除の場合AuthNo無しのものは更新対象外
          Else
            Dim authno As String = DeleteUserInfo.AuthUserSetting.AuthNo
            Dim BoxList As CUserBoxList
            ' Boxes are matched by the deleted user's UserName through ItemByOwner, and its result
            ' is iterated directly, so it must not be Nothing.
            BoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByOwner(DeleteUserInfo.AuthUserSetting.UserName)
            For Each userBox As CBoxInfo In BoxList
              CreateChangeToPublicUserList.Add(userBox.Copy)
            Next
          End If
        End If
      Next
    End Function

    ''' <summary>
    ''' Same pattern for Deleted tracks: boxes in DeviceDataB02 are gathered by TrackID, and tracks
    ''' with no ID are skipped.
    ''' </summary>
    Public Shared Function CreateChangeGroupToPublicUserBoxList(ByVal device As CDevice) As CUserBoxList

      Dim TrackList As CTrackInfoCollection
      Dim DeleteTrackInfo As CTrackInfo
      TrackList = device.DeviceData.Authentication.TrackCollection
      CreateChangeGroupToPublicUserBoxList = New CUserBoxList
      For TrackCount = 0 To (TrackList.Count - 1)
        DeleteTrackInfo = TrackList.Item(TrackCount)
        If (DeleteTrackInfo.EditFlag = EEditFlag.Deleted) Then
          If ((DeleteTrackInfo.TrackSetting.TrackID Is Nothing) OrElse _
          DeleteTrackInfo.TrackSetting.TrackID.Equals("") OrElse _
          DeleteTrackInfo.TrackSetting.TrackID.Equals("0")) Then
            '削除の場合Track ID無しのものは更新対象外
          Else
            Dim trackId As String = DeleteTrackInfo.TrackSetting.TrackID
            Dim BoxList As CUserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByTrackID(trackId)
            For Each userBox As CBoxInfo In BoxList
              CreateChangeGroupToPublicUserBoxList.Add(userBox.Copy)
            Next
          End If
        End If
      Next
    End Function

    ''' <summary>
    ''' Returns Deleted tracks that hold a real TrackID, in collection order.
    ''' </summary>
    Public Shared Function CreateDeleteTrackList(ByVal device As CDevice) As CTrackInfoCollection

      Dim DestList As CTrackInfoCollection
      Dim TrackList As CTrackInfoCollection
      Dim DeleteTrackInfo As CTrackInfo
      TrackList = device.DeviceData.Authentication.TrackCollection
      DestList = New CTrackInfoCollection()
      For TrackCount = 0 To (TrackList.Count - 1)
        DeleteTrackInfo = TrackList.Item(TrackCount)
        If (DeleteTrackInfo.EditFlag = EEditFlag.Deleted) Then
          If ((DeleteTrackInfo.TrackSetting.TrackID Is Nothing) OrElse _
          DeleteTrackInfo.TrackSetting.TrackID.Equals("") OrElse _
          DeleteTrackInfo.TrackSetting.TrackID.Equals("0")) Then
            '削除の場合Track ID無しのものは更新対象外
          Else
            DestList.Add(DeleteTrackInfo.Copy)
          End If
        End If
      Next
      Return DestList
    End Function


    ''' <summary>
    ''' Copies AuthNo from sourceUserList into both AuthNo fields of the destUserList users,
    ''' matching by UserName. With duplicate names in the source, the last one wins: "A" with 3 then
    ''' "A" with 7 gives 7. A Nothing UserName makes the Hashtable throw, and each dest user needs a
    ''' UserAuthData whenever a match is found.
    ''' </summary>
    Public Shared Sub UpdateAuthNo(ByVal sourceUserList As CUserInfoCollection, ByVal destUserList As CUserInfoCollection)
      Dim hash As Hashtable = New Hashtable
      Dim foundNo As String
      For Each iUserInfo As CUserInfo In sourceUserList
        hash(iUserInfo.AuthUserSetting.UserName) = iUserInfo.AuthUserSetting.AuthNo
      Next
      For Each iUserInfo As CUserInfo In destUserList
        foundNo = Convert.ToString(hash(iUserInfo.AuthUserSetting.UserName))
        ' Convert.ToString of a missing key returns "", so this test leaves the dest user
        ' unchanged both when its name is absent and when the source AuthNo is empty.
        If 0 < foundNo.Length Then
          iUserInfo.AuthUserSetting.AuthNo = foundNo
          iUserInfo.UserAuthData.AuthNo = foundNo
        End If
      Next
    End Sub

    ''' <summary>
    ''' Makes one Private, passwordless box per Appended or Modified user whose box limit allows it.
    ''' The box is named after the user's current AuthNo, "0" included. GetEmptyBoxId is asked for
    ''' one ID per user and IDs are taken by row index, so a skipped user wastes its ID: for users
    ''' 0, 1 and 2 with IDs a, b and c, where user 1 is limited to 0, the boxes get a and c. Fewer
    ''' IDs than users makes the index throw.
    ''' </summary>
    Public Shared Function CreateRegistBoxList(ByVal appendUserList As CUserInfoCollection, ByVal existBoxList As CUserBoxList, ByVal bulletinBoardBoxIDList As ArrayList) As CUserBoxList
      Dim retUserBoxList As CUserBoxList = New CUserBoxList

      If appendUserList Is Nothing OrElse appendUserList.Count = 0 Then
        Return retUserBoxList
      End If

      ' ユーザー登録時にユーザーBOX一覧にBOXがない場合は、空きBOX番号を取得してBOXを登録する
      Dim userBoxList As ArrayList
      userBoxList = existBoxList.GetEmptyBoxId(appendUserList.Count, bulletinBoardBoxIDList)

      For rowIdx As Integer = 0 To appendUserList.Count - 1
        Dim userInfo As CUserInfo = appendUserList(rowIdx)

        '登録または更新
        If userInfo.EditFlag = EEditFlag.Appended OrElse userInfo.EditFlag = EEditFlag.Modified Then
          ' A user qualifies when the limit is off, or on with LimitValue above 0, so a limit that
          ' is on with value 0 creates no box.
          If userInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn = False OrElse (userInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn And userInfo.AuthUserSetting.BoxNumberLimit.LimitValue > 0) Then
            Dim boxInfo As CBoxInfo = New CBoxInfo
            ' BOX-IDを設定する。空きBOX番号を設定する
            boxInfo.BoxID = Convert.ToString(userBoxList(rowIdx))
            ' ユーザー名を設定する
            boxInfo.CreateInf.UserName = userInfo.AuthUserSetting.UserName
            ' Box属性を設定する（Private固定）
            boxInfo.ComInf.BoxAttribute.Attribute = "Private"
            ' Box名を設定する
            boxInfo.ComInf.BoxName = userInfo.AuthUserSetting.AuthNo
            ' パスワード設定を無効にする
            boxInfo.ValidPassword = Boolean.FalseString
            retUserBoxList.Add(boxInfo.Copy)
          End If
        End If
      Next

      Return retUserBoxList
    End Function

    '2013/10/29 Add Start
    Public Shared Sub ForceChangeForSecurityHigh(ByVal security As CSecurity, ByVal authSetting As CAuthSetting)
      'Check [Advanced Security Mode Setting] is “High level”.
      If Not security.IsSerurityLevelHigh Then
        ' For any level other than high, authSetting is left untouched; at high level the three
        ' switches below are written as "False" whatever they held.
        Return
      End If

      'Set [Public User Access] from “On” to “Off”.
      authSetting.AuthMode.PublicUser = Boolean.FalseString

      'Set [User Authentication Interruption] from “On” to “Off”.
      authSetting.AuthMode.ListOn = Boolean.FalseString

      'Set [Non-Auth. Print] from “On” to “Off”.
      authSetting.CommonMode.NoAuthPrintOn = Boolean.FalseString
    End Sub
    '2013/10/29 Add End

    Public Shared Sub ForceChangeForFromAddress(ByVal OperationLevel As COperationLevel, ByVal BeforeAuthSetting As CAuthSetting, ByVal AfterAuthSetting As CAuthSetting)
      ' Only the simple mode of BeforeAuthSetting is tested. In UserAuth, UserAuthAndTrack or
      ' MiddleServer mode, FromAddressLock2 is set to "PriorityUserAddr"; in any other mode
      ' OperationLevel is unchanged.
      If Not (BeforeAuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuth OrElse _
            BeforeAuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack OrElse _
            BeforeAuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.MiddleServer) Then
        Return
      End If

      OperationLevel.FromAddressLock2 = "PriorityUserAddr"
    End Sub


    ''' <summary>
    ''' Builds candidate IDs 1 to MaxEntry, with none if MaxEntry is not an integer, and removes the
    ''' IDs held by Registered or Modified tracks. Each Appended or Modified track with ID "0" then
    ''' takes the smallest candidate left. With MaxEntry 5, registered IDs 1 and 3 and two new
    ''' tracks, the new tracks get 2 and 4. When the candidates run out a track keeps "0", and an
    ''' Appended track that already has an ID keeps it.
    ''' </summary>
    Public Shared Function CreateRegistTrackListForPackage(ByVal device As CDevice) As CTrackInfoCollection
      Dim replaceTrackID As Integer
      Dim maxEntryInt As Integer
      Dim maxEntryText As String = device.DeviceData.Authentication.AuthCapability.MaxEntry
      Dim destTrackList As New CTrackInfoCollection
      Dim trackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
      Dim replaceTrackIDList As New List(Of Integer)

      replaceTrackID = 0

      If Int32.TryParse(maxEntryText, maxEntryInt) Then
        '登録最大数分の差し替え用TrackID候補を作成
        For cnt As Integer = 1 To maxEntryInt
          replaceTrackIDList.Add(cnt)
        Next
      End If

      '差し替え用TrackID候補リストから、新リストに含まれるTrackIDを削除
      Dim srcTrackinfo As CTrackInfo

      For tidx As Integer = 0 To trackInfoCollection.Count - 1 Step 1
        srcTrackinfo = trackInfoCollection.Item(tidx)

        If srcTrackinfo.TrackSetting.TrackID Is Nothing OrElse srcTrackinfo.TrackSetting.TrackID.Equals("") Then
          srcTrackinfo.TrackSetting.TrackID = "0"
          Continue For
        End If

        Select Case srcTrackinfo.EditFlag
          ' Only Registered and Modified tracks reserve their IDs here, so the IDs of Appended and
          ' Deleted tracks stay available as candidates.
          Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Modified, EEditFlag.Modified
          Case Else
            Continue For
        End Select

        ' A TrackID that does not parse reserves nothing, and removing a value that is not in the
        ' list, such as one above MaxEntry, has no effect.
        If Int32.TryParse(srcTrackinfo.TrackSetting.TrackID, replaceTrackID) Then
          replaceTrackIDList.Remove(replaceTrackID)
        End If
      Next

      '差し替えTrackID
      For tidx As Integer = 0 To trackInfoCollection.Count - 1 Step 1

        srcTrackinfo = trackInfoCollection.Item(tidx)

        If srcTrackinfo.EditFlag = EEditFlag.Appended OrElse srcTrackinfo.EditFlag = EEditFlag.Modified Then

          If srcTrackinfo.TrackSetting.TrackID = "0" Then
            '旧リストで0にしたTrackIDを差し替える
            If replaceTrackIDList.Count > 0 Then
              ' Candidates are handed out in ascending order, smallest first.
              srcTrackinfo.TrackSetting.TrackID = replaceTrackIDList(0).ToString
              replaceTrackIDList.RemoveAt(0)
            End If
          End If

          ' CFBではなくLEから取得
          Dim destTrackinfo As CTrackInfo
          ' CInt needs a numeric TrackID here; an ID left unset is "0" by now.
          destTrackinfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CInt(srcTrackinfo.TrackSetting.TrackID))

          ' 通常ユーザが変わってない同じTrackIDを、いったん削除してまた戻した場合
          If destTrackinfo IsNot Nothing AndAlso _
            (srcTrackinfo.TrackSetting.TrackPassword IsNot Nothing AndAlso srcTrackinfo.TrackSetting.TrackPassword.Equals(destTrackinfo.TrackSetting.TrackPassword)) Then
            ' This clears an unchanged password the same way as CreateRegistTrackList.
            srcTrackinfo.TrackSetting.TrackPassword = Nothing
          End If
          destTrackList.Add(srcTrackinfo.Copy)
        End If
      Next
      Return destTrackList
    End Function

    ''' <summary>
    ''' Unlike CreateRegistUserList, AuthNo is not defaulted, so CInt must accept each Appended or
    ''' Modified user's AuthNo; "" makes it throw. The password is cleared when it matches the
    ''' DeviceDataB02 user's.
    ''' </summary>
    Public Shared Function CreateRegistUserListForPackage(ByVal device As CDevice) As CUserInfoCollection

      Dim destUserList As CUserInfoCollection
      Dim srcUserList As CUserInfoCollection
      Dim deleteUserInfo As CUserInfo
      Dim srcUserInfo As CUserInfo
      srcUserList = device.DeviceData.Authentication.UserCollection
      destUserList = New CUserInfoCollection()
      For UserCount = 0 To (srcUserList.Count - 1)
        deleteUserInfo = srcUserList.Item(UserCount)
        If (deleteUserInfo.EditFlag = EEditFlag.Appended) OrElse (deleteUserInfo.EditFlag = EEditFlag.Modified) Then
          '新規、又は変更のリストの場合更新テーブルの内容をコピー
          srcUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(deleteUserInfo.AuthUserSetting.AuthNo))
          If srcUserInfo IsNot Nothing AndAlso _
            deleteUserInfo.AuthUserSetting.Password IsNot Nothing AndAlso deleteUserInfo.AuthUserSetting.Password.Equals(srcUserInfo.AuthUserSetting.Password) Then
            deleteUserInfo.AuthUserSetting.Password = Nothing
          End If
          destUserList.Add(deleteUserInfo.Copy)
        End If
      Next
      Return destUserList
    End Function

    ''' <summary>
    ''' Combines the numbering of CreateRegistTrackListForPackage with the filtering of
    ''' CreateRegistUserListOmitIcCard. Unset AuthNos are forced to "0" and the numbers held by
    ''' Registered or Modified users are reserved. Every Appended user, and every Modified user with
    ''' "0", then takes the smallest free number. With MaxEntry 3, Registered user 1 and Appended
    ''' users A and B, A gets 2 and B gets 3.
    ''' </summary>
    Public Shared Function CreateRegistUserListOmitIcCardForPackage(ByVal device As CDevice) As CUserInfoCollection
      Dim destUserList As CUserInfoCollection
      Dim bAdd As Boolean
      Dim maxEntryInt As Integer
      Dim maxEntryText As String = device.DeviceData.Authentication.AuthCapability.MaxEntry
      Dim srcUserList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
      Dim srcUserInfo As CUserInfo
      Dim existUserNo As Integer
      Dim deleteUserInfo As CUserInfo
      Dim replaceAuthNoList As New List(Of Integer)

      destUserList = New CUserInfoCollection()

      existUserNo = 0

      If Int32.TryParse(maxEntryText, maxEntryInt) Then
        '登録最大数分のAuthNo差し替え候補を作成
        For cnt As Integer = 1 To maxEntryInt
          ' existUserNo is still 0 here, so the candidates are exactly 1 to MaxEntry.
          replaceAuthNoList.Add(cnt + existUserNo)
        Next
      End If

      '新リストに含まれるAuthNoを「差し替え用AuthNo候補」リストから削除
      For UserCount = 0 To srcUserList.Count - 1

        deleteUserInfo = srcUserList.Item(UserCount)
        If deleteUserInfo.AuthUserSetting.AuthNo Is Nothing OrElse _
            deleteUserInfo.AuthUserSetting.AuthNo.Equals(String.Empty) OrElse _
            deleteUserInfo.AuthUserSetting.AuthNo = "0" Then

          'AuthNoが0のものは使用不可状態にしておく
          deleteUserInfo.AuthUserSetting.AuthNo = "0"
          Continue For
        End If

        Select Case deleteUserInfo.EditFlag
          Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Modified, EEditFlag.Modified

          Case Else
            Continue For
        End Select

        ' A non-numeric AuthNo reserves nothing, and removing a number that is not a candidate has
        ' no effect.
        If Int32.TryParse(deleteUserInfo.AuthUserSetting.AuthNo, existUserNo) Then
          replaceAuthNoList.Remove(existUserNo)
        End If
      Next


      '差し替えAuthNo
      For UserCount = 0 To srcUserList.Count - 1

        bAdd = True

        deleteUserInfo = srcUserList.Item(UserCount)
        If deleteUserInfo.EditFlag = EEditFlag.Appended OrElse (deleteUserInfo.EditFlag = EEditFlag.Modified) Then
          '新規、又は変更のリストの場合更新テーブルの内容をコピー

          If (deleteUserInfo.AuthUserSetting.AuthNo Is Nothing) OrElse _
              deleteUserInfo.AuthUserSetting.AuthNo.Equals(String.Empty) OrElse _
              deleteUserInfo.AuthUserSetting.AuthNo = "0" OrElse _
              deleteUserInfo.EditFlag = EEditFlag.Appended Then

            ' Appended users are renumbered even when they already carry an AuthNo; with no
            ' candidates left, the AuthNo stays as it was.
            If replaceAuthNoList.Count > 0 Then
              deleteUserInfo.AuthUserSetting.AuthNo = replaceAuthNoList(0).ToString
              replaceAuthNoList.RemoveAt(0)
            End If

          Else
            Dim userInfo As CUserInfo = deleteUserInfo.Copy
            ' As in the non-package version, this user must exist in DeviceDataB02, and its card
            ' and biometric fields there are blanked in place.
            srcUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(deleteUserInfo.AuthUserSetting.AuthNo))

            userInfo.AuthUserSetting.CardAuthData = String.Empty
            srcUserInfo.AuthUserSetting.CardAuthData = String.Empty
            userInfo.AuthUserSetting.BiometricAuthData = String.Empty
            srcUserInfo.AuthUserSetting.BiometricAuthData = String.Empty

            userInfo.UserAuthData = Nothing
            srcUserInfo.UserAuthData = Nothing

            userInfo.UserAuthData = New CUserAuthData
            srcUserInfo.UserAuthData = New CUserAuthData

            If srcUserInfo.Equals(userInfo) Then
              bAdd = False
            End If
          End If

          If bAdd = True Then
            ' Every renumbered user is added; only the comparison branch can set bAdd to False.
            destUserList.Add(deleteUserInfo.Copy)
          End If
        End If
      Next

      Return destUserList
    End Function
  End Class

End Namespace
