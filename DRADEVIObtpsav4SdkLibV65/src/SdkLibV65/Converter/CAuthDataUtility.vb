' Builds filtered lists of users, tracks, IC-card and biometric auth data, boxes and the public
' user from a CDevice's authentication data. Most functions walk device.DeviceData.Authentication,
' select entries by EditFlag (Appended, Modified, Deleted), treat an AuthNo or TrackID of Nothing,
' "" or "0" as unnumbered, and return copies in a new collection. Several look up the same number
' in DeviceDataB02 to clear an unchanged password or to drop a user whose change lies only in card
' and biometric data, and the ForPackage variants hand out free numbers from 1 to MaxEntry.
' UpdateAuthNo copies numbers between two user lists by UserName, and CreateRegistBoxList turns a
' user list into private boxes. Many functions write to the entries they read before copying them,
' so calling them also changes the caller's collections.
Option Strict On

Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DataObjectNameSpace = DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth

Namespace SdkLibV65.Converter
    ''' <summary>
    ''' Holds only Shared members and no fields, so callers use it without an instance and nothing
    ''' carries over between calls; all state lives in the CDevice and collections passed in, which
    ''' several members change in place.
    ''' </summary>
    Public Class CAuthDataUtility

#Region "CreateRegistUserList"
        ''' <summary>
        ''' Returns copies of every Appended or Modified user in device.DeviceData, after writing
        ''' two changes into the source entries themselves: a blank or missing AuthNo becomes "0",
        ''' and a Password equal to the one stored for the same AuthNo in DeviceDataB02 becomes
        ''' Nothing. For example, a Modified user with AuthNo "3" and Password "abc", where
        ''' DeviceDataB02 also holds "abc" for number 3, is returned with Password Nothing; with
        ''' "xyz" stored there, the password is kept.
        ''' </summary>
        Public Shared Function CreateRegistUserList(ByVal device As CDevice) As DataObjectNameSpace.CUserInfoCollection
            Dim srcUserList As DataObjectNameSpace.CUserInfoCollection
            Dim destUserList As DataObjectNameSpace.CUserInfoCollection
            Dim userInfo As DataObjectNameSpace.CUserInfo

            Dim _beforeUserInfo As DataObjectNameSpace.CUserInfo

            srcUserList = device.DeviceData.Authentication.UserCollection

            destUserList = New DataObjectNameSpace.CUserInfoCollection

            For index As Integer = 0 To srcUserList.Count - 1

                userInfo = srcUserList.Item(index)

                ' Registered and Deleted users fall outside this test and are left out of the
                ' result.
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' Normalising first keeps the CInt call below from receiving an empty string
                    ' or Nothing; unnumbered users are then looked up under number 0.
                    If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals("") Then
                        userInfo.AuthUserSetting.AuthNo = "0"
                    End If
                    _beforeUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))
                    If _beforeUserInfo IsNot Nothing Then
                        ' The Password IsNot Nothing test comes first so Equals is never called on
                        ' Nothing; a Nothing password simply stays Nothing.
                        If userInfo.AuthUserSetting.Password IsNot Nothing AndAlso userInfo.AuthUserSetting.Password.Equals(_beforeUserInfo.AuthUserSetting.Password) Then
                            userInfo.AuthUserSetting.Password = Nothing
                        End If
                    End If
                    ' The copy is taken after the edits above, so the returned entry carries the
                    ' normalised AuthNo and the possibly cleared Password.
                    destUserList.Add(userInfo.Copy)
                End If
            Next

            Return destUserList

        End Function

        ''' <summary>
        ''' Like CreateRegistUserList, but leaves passwords alone and instead drops Modified users
        ''' whose only differences from the DeviceDataB02 entry of the same number lie in IC-card
        ''' and biometric data. Users that are Appended or have no number are always kept, with
        ''' AuthNo forced to "0".
        ''' </summary>
        Public Shared Function CreateRegistUserListOmitIcCard(ByVal device As CDevice) As DataObjectNameSpace.CUserInfoCollection
            Dim srcUserList As DataObjectNameSpace.CUserInfoCollection
            Dim destUserList As DataObjectNameSpace.CUserInfoCollection
            Dim userInfo As DataObjectNameSpace.CUserInfo
            Dim _beforeUserInfo As DataObjectNameSpace.CUserInfo
            Dim _afterUserInfo As DataObjectNameSpace.CUserInfo

            srcUserList = device.DeviceData.Authentication.UserCollection

            destUserList = New DataObjectNameSpace.CUserInfoCollection

            For index As Integer = 0 To srcUserList.Count - 1
                ' Starts True for each user so an entry is kept unless the comparison below proves
                ' it unchanged; users with no DeviceDataB02 match keep True and are returned.
                Dim result As Boolean = True
                userInfo = srcUserList.Item(index)

                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' Appended users are reset to "0" even if they already hold a number, so an
                    ' Appended user with AuthNo "7" leaves with "0"; only a Modified user with a
                    ' real number reaches the comparison branch.
                    If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse
                       userInfo.AuthUserSetting.AuthNo.Equals("") OrElse
                       userInfo.AuthUserSetting.AuthNo = "0" OrElse
                       userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        userInfo.AuthUserSetting.AuthNo = "0"
                    Else
                        ' Works on a copy so the blanking below does not touch the entry that is
                        ' returned.
                        _afterUserInfo = userInfo.Copy()
                        _beforeUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))

                        If _beforeUserInfo IsNot Nothing Then
                        ' The DeviceDataB02 entry is copied too before blanking, so the stored
                        ' comparison data keeps its card and biometric fields.
                        _beforeUserInfo = _beforeUserInfo.Copy
                        _afterUserInfo.AuthUserSetting.CardAuthData = ""
                        _beforeUserInfo.AuthUserSetting.CardAuthData = ""

                        _afterUserInfo.AuthUserSetting.BiometricAuthData = ""
                        _beforeUserInfo.AuthUserSetting.BiometricAuthData = ""

                        ' CardAuthData, BiometricAuthData and UserAuthData get identical blank
                        ' values on both sides, so differences held only in those fields no longer
                        ' separate the two; if CUserInfo.Equals then reports a match, result
                        ' becomes False and the user is left out.
                        _afterUserInfo.UserAuthData = Nothing
                        _beforeUserInfo.UserAuthData = Nothing

                        _afterUserInfo.UserAuthData = New Parameter.CUserAuthData
                        _beforeUserInfo.UserAuthData = New Parameter.CUserAuthData
                        If _beforeUserInfo.Equals(_afterUserInfo) Then
                            result = False
                        End If
                        End If
                    End If
                    If result Then
                        destUserList.Add(userInfo.Copy)
                    End If
                End If
            Next

            Return destUserList

        End Function

#End Region

#Region "CreateIcCardRegiserUserList"
        ''' <summary>
        ''' Picks users whose IC-card AuthData must be registered: entries with empty AuthData are
        ''' skipped, Appended entries are always taken, and Modified entries only when AuthData
        ''' differs from the sourceUserList entry with the same AuthNo. Other EditFlag values add
        ''' nothing. Before copying, a CardType of "Multiple" is rewritten to "ExtraCardType_143" on
        ''' the input entry itself.
        ''' </summary>
        Public Shared Function CreateIcCardRegiserUserList(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            Dim registerUserList As CUserInfoCollection = New CUserInfoCollection
            Dim sourceUserData As CUserInfo
            Dim userData As CUserInfo

            For Each userData In userList
                If userData.UserAuthData.AuthData IsNot Nothing Then
                    If "".Equals(userData.UserAuthData.AuthData) Then
                        Continue For
                    End If
                    ' The rewrite is made on the caller's entry before Copy, so the input also
                    ' keeps the new CardType; it runs for every non-empty entry whatever its
                    ' EditFlag.
                    If userData.UserAuthData IsNot Nothing AndAlso userData.UserAuthData.CardType = "Multiple" Then
                        userData.UserAuthData.CardType = "ExtraCardType_143"
                    End If

                    If userData.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        registerUserList.Add(userData.Copy())
                    ElseIf userData.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        ' Convert.ToInt32 turns a Nothing AuthNo into 0 and throws on non-numeric
                        ' text. Example: current AuthData "A1" against a stored "A1" adds nothing,
                        ' while against "B2" it adds a copy.
                        sourceUserData = sourceUserList.ItemByAuthNo(Convert.ToInt32(userData.AuthUserSetting.AuthNo))
                        If userData.UserAuthData.AuthData.Equals(sourceUserData.UserAuthData.AuthData) = False Then
                            If userData.UserAuthData IsNot Nothing AndAlso userData.UserAuthData.CardType = "Multiple" Then
                                userData.UserAuthData.CardType = "ExtraCardType_143"
                            End If
                            registerUserList.Add(userData.Copy())
                        End If
                    End If
                End If
            Next

            Return registerUserList
        End Function

        ''' <summary>
        ''' Picks users whose card data is gone: entries that are neither Appended nor Deleted, have
        ''' Nothing or empty AuthData, and whose sourceUserList entry of the same AuthNo has
        ''' AuthData other than an empty string. The input object itself is added, not a copy, so
        ''' the returned list shares entries with userList.
        ''' </summary>
        Public Shared Function CreateIcCardDeleteUserList(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            Dim deleteUserList As CUserInfoCollection = New CUserInfoCollection
            Dim sourceUserData As CUserInfo
            Dim userData As CUserInfo

            For Each userData In userList
                If userData.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso userData.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    If userData.UserAuthData.AuthData Is Nothing OrElse "".Equals(userData.UserAuthData.AuthData) Then
                        sourceUserData = sourceUserList.ItemByAuthNo(Convert.ToInt32(userData.AuthUserSetting.AuthNo))
                        ' Only an empty string on the source side rules a user out:
                        ' "".Equals(Nothing) is False, so a source entry whose AuthData is Nothing
                        ' still counts as holding data. A missing source entry or missing
                        ' UserAuthData skips the user.
                        If sourceUserData IsNot Nothing AndAlso sourceUserData.UserAuthData IsNot Nothing AndAlso "".Equals(sourceUserData.UserAuthData.AuthData) = False Then
                            If userData.UserAuthData IsNot Nothing AndAlso userData.UserAuthData.CardType = "Multiple" Then
                                userData.UserAuthData.CardType = "ExtraCardType_143"
                            End If
                            deleteUserList.Add(userData)
                        End If
                    End If
                End If
            Next

            Return deleteUserList
        End Function

#End Region

#Region "CreateBiometricRegiserUserList_Au102"

        ''' <summary>
        ''' Treats each user as two independent biometric slots, AuthData and AuthData2, and adds
        ''' one copy per slot that needs registering, tagged by AuthDataArea "FirstArea" or
        ''' "SecondArea"; a user with both slots new therefore appears twice. Slot rules match the
        ''' IC-card list: skip Nothing or empty, take Appended, take Modified only when the slot
        ''' differs from sourceUserList under the same AuthNo.
        ''' </summary>
        Public Shared Function CreateBiometricRegiserUserList_Au102(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            Dim registerUserList As CUserInfoCollection = New CUserInfoCollection
            Dim sourceUserData As CUserInfo
            Dim userData As CUserInfo

            For Each userData In userList
                If userData.UserAuthData.AuthData IsNot Nothing Then
                    ' An empty first slot jumps to the second-slot check instead of leaving the
                    ' loop, so an empty AuthData does not hide a filled AuthData2.
                    If userData.UserAuthData.AuthData.Equals("") Then
                        GoTo EndProcess
                    End If
                    If userData.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        ' AuthDataArea is written on the shared input entry right before each
                        ' Copy, so the area must be set immediately before the Add that uses it;
                        ' after the loop the input keeps whichever area was written last.
                        userData.UserAuthData.AuthDataArea = "FirstArea"
                        registerUserList.Add(userData.Copy())
                    ElseIf userData.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        sourceUserData = sourceUserList.ItemByAuthNo(Convert.ToInt32(userData.AuthUserSetting.AuthNo))
                        If userData.UserAuthData.AuthData.Equals(sourceUserData.UserAuthData.AuthData) = False Then
                            userData.UserAuthData.AuthDataArea = "FirstArea"
                            registerUserList.Add(userData.Copy())
                        End If
                    End If
                End If

' Reached both by falling through from the first-slot block and by the jump above; Continue For on
' an empty AuthData2 only ends the work for this user.
EndProcess:
                If userData.UserAuthData.AuthData2 IsNot Nothing Then
                    If userData.UserAuthData.AuthData2.Equals("") Then
                        Continue For
                    End If
                    If userData.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        userData.UserAuthData.AuthDataArea = "SecondArea"
                        registerUserList.Add(userData.Copy())
                    ElseIf userData.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        sourceUserData = sourceUserList.ItemByAuthNo(Convert.ToInt32(userData.AuthUserSetting.AuthNo))
                        ' Example: stored AuthData2 "F1" and current "F1" add nothing for this
                        ' slot, while current "F2" adds a copy tagged "SecondArea".
                        If userData.UserAuthData.AuthData2.Equals(sourceUserData.UserAuthData.AuthData2) = False Then
                            userData.UserAuthData.AuthDataArea = "SecondArea"
                            registerUserList.Add(userData.Copy())
                        End If
                    End If
                End If
            Next

            Return registerUserList
        End Function

        ''' <summary>
        ''' Mirrors the biometric register list for removals: for a user neither Appended nor
        ''' Deleted, each slot that is now Nothing or empty while the sourceUserList entry of the
        ''' same AuthNo holds something other than an empty string yields one copy tagged with that
        ''' slot's area. Both slots can match, giving two entries for one user.
        ''' </summary>
        Public Shared Function CreateBiometricDeleteUserList_Au102(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            Dim deleteUserList As CUserInfoCollection = New CUserInfoCollection
            Dim sourceUserData As CUserInfo
            Dim userData As CUserInfo

            For Each userData In userList
                If userData.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso userData.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    If userData.UserAuthData.AuthData Is Nothing OrElse "".Equals(userData.UserAuthData.AuthData) Then
                        sourceUserData = sourceUserList.ItemByAuthNo(Convert.ToInt32(userData.AuthUserSetting.AuthNo))
                        If sourceUserData IsNot Nothing AndAlso sourceUserData.UserAuthData IsNot Nothing AndAlso "".Equals(sourceUserData.UserAuthData.AuthData) = False Then
                            userData.UserAuthData.AuthDataArea = "FirstArea"
                            deleteUserList.Add(userData.Copy())
                        End If
                    End If
                End If

                ' The second slot is checked separately with its own lookup, so its outcome does
                ' not depend on whether the first slot produced an entry.
                If userData.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso userData.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    If userData.UserAuthData.AuthData2 Is Nothing OrElse "".Equals(userData.UserAuthData.AuthData2) Then
                        sourceUserData = sourceUserList.ItemByAuthNo(Convert.ToInt32(userData.AuthUserSetting.AuthNo))
                        If sourceUserData IsNot Nothing AndAlso sourceUserData.UserAuthData IsNot Nothing AndAlso "".Equals(sourceUserData.UserAuthData.AuthData2) = False Then
                            userData.UserAuthData.AuthDataArea = "SecondArea"
                            deleteUserList.Add(userData.Copy())
                        End If
                    End If
                End If
            Next

            Return deleteUserList
        End Function
#End Region

#Region "CreateAppendUserList"
        ''' <summary>
        ''' Returns copies of Appended users only, with a blank or missing AuthNo rewritten to "0"
        ''' on the source entry first; Modified and Deleted users are not included.
        ''' </summary>
        Public Shared Function CreateAppendUserList(ByVal device As CDevice) As DataObjectNameSpace.CUserInfoCollection
            Dim srcUserList As DataObjectNameSpace.CUserInfoCollection
            Dim destUserList As DataObjectNameSpace.CUserInfoCollection
            Dim userInfo As DataObjectNameSpace.CUserInfo

            srcUserList = device.DeviceData.Authentication.UserCollection

            destUserList = New DataObjectNameSpace.CUserInfoCollection

            For index As Integer = 0 To srcUserList.Count - 1

                userInfo = srcUserList.Item(index)

                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals("") Then
                        userInfo.AuthUserSetting.AuthNo = "0"
                    End If
                    destUserList.Add(userInfo.Copy)
                End If
            Next

            Return destUserList

        End Function

#End Region

#Region "CreateBiometricRegiserUserList_Au102_Restore"
        ''' <summary>
        ''' Restore variant of the biometric register list: no EditFlag or source comparison is
        ''' made, so every non-empty slot of every user is returned as its own copy, tagged
        ''' "FirstArea" or "SecondArea" as in CreateBiometricRegiserUserList_Au102.
        ''' </summary>
        Public Shared Function CreateBiometricRegiserUserList_Au102_Restore(ByVal userList As CUserInfoCollection) As CUserInfoCollection
            Dim registerUserList As CUserInfoCollection = New CUserInfoCollection
            Dim userData As CUserInfo
            For Each userData In userList
                If userData.UserAuthData.AuthData IsNot Nothing Then
                    If userData.UserAuthData.AuthData.Equals("") Then
                        GoTo EndProcess
                    End If
                    userData.UserAuthData.AuthDataArea = "FirstArea"
                    registerUserList.Add(userData.Copy())
                End If

EndProcess:
                If userData.UserAuthData.AuthData2 IsNot Nothing Then
                    If userData.UserAuthData.AuthData2.Equals("") Then
                        Continue For
                    End If
                    userData.UserAuthData.AuthDataArea = "SecondArea"
                    registerUserList.Add(userData.Copy())
                End If
            Next

            Return registerUserList
        End Function
#End Region

#Region "GetRegisteredData"
        ''' <summary>
        ''' Keeps copies of users that hold a real number: AuthNo Nothing, "" or "0" is dropped. For
        ''' example, numbers "5", "0" and "" give a one-entry result holding user 5.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _UserInfoCollection As CUserInfoCollection) As CUserInfoCollection
            Dim srcCollection As DataObjectNameSpace.CUserInfoCollection = _UserInfoCollection
            Dim dstCollection As DataObjectNameSpace.CUserInfoCollection = New DataObjectNameSpace.CUserInfoCollection

            For index As Integer = 0 To srcCollection.Count - 1
                Dim data As DataObjectNameSpace.CUserInfo = srcCollection.Item(index)
                Dim authNo As String = data.AuthUserSetting.AuthNo

                If authNo IsNot Nothing Then
                    If authNo.Equals("") Then
                        Continue For
                    End If
                    If authNo.Equals("0") Then
                        Continue For
                    End If
                    dstCollection.Add(data.Copy)
                End If
            Next
            Return dstCollection
        End Function

        ''' <summary>
        ''' Same filter for tracks, keyed on TrackID: Nothing, "" and "0" are dropped, and any other
        ''' text is kept, non-numeric text included.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _TrackInfoCollection As CTrackInfoCollection) As CTrackInfoCollection
            Dim srcCollection As DataObjectNameSpace.CTrackInfoCollection = _TrackInfoCollection
            Dim dstCollection As DataObjectNameSpace.CTrackInfoCollection = New DataObjectNameSpace.CTrackInfoCollection

            For index As Integer = 0 To srcCollection.Count - 1
                Dim data As DataObjectNameSpace.CTrackInfo = srcCollection.Item(index)
                Dim TrackID As String = data.TrackSetting.TrackID

                If TrackID IsNot Nothing Then
                    If TrackID.Equals("") Then
                        Continue For
                    End If
                    If TrackID.Equals("0") Then
                        Continue For
                    End If
                    dstCollection.Add(data.Copy)
                End If
            Next
            Return dstCollection
        End Function

        ''' <summary>
        ''' 公開ユーザー設定用
        ''' </summary>
        Public Shared Function GetPublicUserSetting(ByVal _AuthSetting As CAuthSetting) As CUserInfo
            ' Only AuthUserSetting is filled, from PublicUserSetting.Copy(); every other CUserInfo
            ' member keeps what its constructor sets.
            Dim _UserInfo As CUserInfo = New CUserInfo
            _UserInfo.AuthUserSetting = _AuthSetting.PublicUserSetting.Copy()
            Return _UserInfo
        End Function


#End Region

#Region "CreateRegistPublicUserSetting"

        ''' <summary>
        '''  公開ユーザー編集データをConvert
        ''' </summary>
        ''' <param name="device">展開・比較・削除後のdevice</param>
        Public Shared Function CreateRegistPublicUserSetting(ByVal device As CDevice) As CUserInfo
            ' Same wrapping as GetPublicUserSetting, but reads the public user setting from
            ' device.DeviceData directly.
            Dim _UserInfo As New CUserInfo
            _UserInfo.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy()
            Return _UserInfo
        End Function

#End Region

#Region "CreateRegistTrackList"

        ''' <summary>
        ''' Track counterpart of CreateRegistUserList: copies each Modified or Appended track after
        ''' writing a blank TrackID as "0" and clearing a TrackPassword equal to the one stored for
        ''' the same TrackID in DeviceDataB02. Example: TrackID "2" with password "p", where
        ''' DeviceDataB02 track 2 also has "p", is returned with TrackPassword Nothing.
        ''' </summary>
        Public Shared Function CreateRegistTrackList(ByVal device As CDevice) As DataObjectNameSpace.CTrackInfoCollection
            Dim srcTrackList As DataObjectNameSpace.CTrackInfoCollection
            Dim destTrackList As DataObjectNameSpace.CTrackInfoCollection
            Dim trackInfo As DataObjectNameSpace.CTrackInfo

            Dim _beforeTrackInfo As DataObjectNameSpace.CTrackInfo

            srcTrackList = device.DeviceData.Authentication.TrackCollection
            destTrackList = New DataObjectNameSpace.CTrackInfoCollection

            For index As Integer = 0 To srcTrackList.Count - 1
                trackInfo = srcTrackList.Item(index)
                ' Or evaluates both comparisons; for two plain EditFlag comparisons this gives the
                ' same result as OrElse.
                If trackInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or trackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If trackInfo.TrackSetting.TrackID Is Nothing OrElse trackInfo.TrackSetting.TrackID.Equals("") Then
                        trackInfo.TrackSetting.TrackID = "0"
                    End If
                    ' The blank-to-"0" rewrite above keeps CInt from failing on empty text; tracks
                    ' without an ID are looked up under number 0.
                    _beforeTrackInfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CInt(trackInfo.TrackSetting.TrackID))
                    If _beforeTrackInfo IsNot Nothing Then
                        If trackInfo.TrackSetting.TrackPassword IsNot Nothing AndAlso trackInfo.TrackSetting.TrackPassword.Equals(_beforeTrackInfo.TrackSetting.TrackPassword) Then
                            trackInfo.TrackSetting.TrackPassword = Nothing
                        End If
                    End If
                    destTrackList.Add(trackInfo.Copy)
                End If
            Next

            Return destTrackList
        End Function

#End Region

#Region "CreateAppendTrackList"

        ''' <summary>
        ''' Returns copies of Appended tracks only, rewriting a blank TrackID to "0" on the source
        ''' entry first.
        ''' </summary>
        Public Shared Function CreateAppendTrackList(ByVal device As CDevice) As DataObjectNameSpace.CTrackInfoCollection
            Dim srcTrackList As DataObjectNameSpace.CTrackInfoCollection
            Dim destTrackList As DataObjectNameSpace.CTrackInfoCollection
            Dim trackInfo As DataObjectNameSpace.CTrackInfo

            srcTrackList = device.DeviceData.Authentication.TrackCollection
            destTrackList = New DataObjectNameSpace.CTrackInfoCollection

            For index As Integer = 0 To srcTrackList.Count - 1
                trackInfo = srcTrackList.Item(index)
                If trackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If trackInfo.TrackSetting.TrackID Is Nothing OrElse trackInfo.TrackSetting.TrackID.Equals("") Then
                        trackInfo.TrackSetting.TrackID = "0"
                    End If
                    destTrackList.Add(trackInfo.Copy)
                End If
            Next

            Return destTrackList
        End Function

#End Region

#Region "CreateDeleteUserList"
        ''' <summary>
        ''' Returns copies of Deleted users that hold a real number; a Deleted user with AuthNo
        ''' Nothing, "" or "0" is left out.
        ''' </summary>
        Public Shared Function CreateDeleteUserList(ByVal device As CDevice) As DataObjectNameSpace.CUserInfoCollection
            Dim srcUserList As DataObjectNameSpace.CUserInfoCollection
            Dim destUserList As DataObjectNameSpace.CUserInfoCollection
            Dim userInfo As DataObjectNameSpace.CUserInfo

            srcUserList = device.DeviceData.Authentication.UserCollection

            destUserList = New DataObjectNameSpace.CUserInfoCollection

            For index As Integer = 0 To srcUserList.Count - 1

                userInfo = srcUserList.Item(index)

                If userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If userInfo.AuthUserSetting.AuthNo IsNot Nothing AndAlso _
                        userInfo.AuthUserSetting.AuthNo.Equals("") = False AndAlso _
                            userInfo.AuthUserSetting.AuthNo.Equals("0") = False Then
                        destUserList.Add(userInfo.Copy)
                    End If
                End If
            Next

            Return destUserList

        End Function

        ''' <summary>
        ''' For each Deleted user with a real AuthNo, gathers copies of the boxes that ItemByOwner
        ''' returns from DeviceDataB02's box list for that user's UserName. Boxes are matched by
        ''' name, not by number, and results for several users are appended in user order.
        ''' </summary>
        Public Shared Function CreateChangeToPublicUserList(ByVal device As CDevice) As Device.Box.CUserBoxList
            Dim srcUserList As DataObjectNameSpace.CUserInfoCollection
            Dim destUserBoxList As Device.Box.CUserBoxList
            Dim userInfo As DataObjectNameSpace.CUserInfo
            Dim authNo As String
            Dim userBoxList As Device.Box.CUserBoxList
            Dim userBoxInfo As Device.Box.CBoxInfo

            srcUserList = device.DeviceData.Authentication.UserCollection
            destUserBoxList = New Device.Box.CUserBoxList
            For index As Integer = 0 To srcUserList.Count - 1

                userInfo = srcUserList.Item(index)

                If userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If userInfo.AuthUserSetting.AuthNo IsNot Nothing AndAlso _
                        userInfo.AuthUserSetting.AuthNo.Equals("") = False AndAlso _
                            userInfo.AuthUserSetting.AuthNo.Equals("0") = False Then
                        authNo = userInfo.AuthUserSetting.AuthNo
                        userBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByOwner(userInfo.AuthUserSetting.UserName)
                        For Each userBoxInfo In userBoxList
                            destUserBoxList.Add(userBoxInfo.Copy)
                        Next
                    End If
                End If
            Next

            Return destUserBoxList

        End Function

        ''' <summary>
        ''' Track counterpart: for each Deleted track with a real TrackID, gathers copies of the
        ''' boxes that ItemByTrackID returns from DeviceDataB02's box list for that ID string.
        ''' </summary>
        Public Shared Function CreateChangeGroupToPublicUserBoxList(ByVal device As CDevice) As Device.Box.CUserBoxList
            Dim srcUserList As DataObjectNameSpace.CTrackInfoCollection
            Dim userInfo As DataObjectNameSpace.CTrackInfo
            Dim destUserBoxList As Device.Box.CUserBoxList
            Dim userBoxList As Device.Box.CUserBoxList
            Dim userBoxInfo As Device.Box.CBoxInfo
            Dim authNo As String

            srcUserList = device.DeviceData.Authentication.TrackCollection

            destUserBoxList = New Device.Box.CUserBoxList

            For index As Integer = 0 To srcUserList.Count - 1

                userInfo = srcUserList.Item(index)

                If userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If userInfo.TrackSetting.TrackID IsNot Nothing AndAlso _
                        userInfo.TrackSetting.TrackID.Equals("") = False AndAlso _
                            userInfo.TrackSetting.TrackID.Equals("0") = False Then
                        authNo = userInfo.TrackSetting.TrackID
                        userBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByTrackID(authNo)

                        For Each userBoxInfo In userBoxList
                            destUserBoxList.Add(userBoxInfo.Copy)
                        Next


                    End If
                End If
            Next

            Return destUserBoxList
        End Function

#End Region

#Region "CreateDeleteTrackList"
        ''' <summary>
        ''' Returns copies of Deleted tracks whose TrackID is not Nothing, "" or "0".
        ''' </summary>
        Public Shared Function CreateDeleteTrackList(ByVal device As CDevice) As DataObjectNameSpace.CTrackInfoCollection
            Dim srcTrackList As DataObjectNameSpace.CTrackInfoCollection
            Dim destTrackList As DataObjectNameSpace.CTrackInfoCollection
            Dim trackInfo As DataObjectNameSpace.CTrackInfo

            srcTrackList = device.DeviceData.Authentication.TrackCollection
            destTrackList = New DataObjectNameSpace.CTrackInfoCollection
            For index As Integer = 0 To srcTrackList.Count - 1

                trackInfo = srcTrackList.Item(index)
                If trackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If trackInfo.TrackSetting.TrackID IsNot Nothing AndAlso _
                        trackInfo.TrackSetting.TrackID.Equals("") = False AndAlso _
                            trackInfo.TrackSetting.TrackID.Equals("0") = False Then
                        destTrackList.Add(trackInfo.Copy)
                    End If
                End If
            Next

            Return destTrackList

        End Function

#End Region

#Region "UpdateAuthNo"

        ''' <summary>
        ''' Copies numbers from sourceUserList onto users in destUserList with the same UserName,
        ''' writing both AuthUserSetting.AuthNo and UserAuthData.AuthNo. Example: the source holds
        ''' user "A" with "12"; a destination user "A" with "0" becomes "12" in both places, while a
        ''' destination user "B" absent from the source keeps its number.
        ''' </summary>
        Public Shared Sub UpdateAuthNo(ByVal sourceUserList As CUserInfoCollection, ByVal destUserList As CUserInfoCollection)
            Dim authNoTable As Hashtable = New Hashtable
            Dim userInfo As CUserInfo
            Dim authNo As String
            Dim destAuthUserInfo As CUserInfo


            '送信元のユーザーデータから認証番号のテーブル作成
            For Each userInfo In sourceUserList
                ' Item assignment overwrites, so if two source users share a UserName the later
                ' one's AuthNo wins.
                authNoTable.Item(userInfo.AuthUserSetting.UserName) = userInfo.AuthUserSetting.AuthNo
            Next

            '送信先のユーザーデータで認証番号が0のものを読み込んだときに割り振られた認証番号に置き換え
            For Each destAuthUserInfo In destUserList
                ' A name missing from the table gives Nothing, which Convert.ToString turns into
                ' an empty string, so the length test below skips it instead of failing.
                authNo = Convert.ToString(authNoTable.Item(destAuthUserInfo.AuthUserSetting.UserName))

                ' Also skips names whose source AuthNo was itself empty, so only non-empty numbers
                ' ever replace existing ones.
                If authNo.Length > 0 Then
                    destAuthUserInfo.AuthUserSetting.AuthNo = authNo
                    destAuthUserInfo.UserAuthData.AuthNo = authNo
                End If
            Next

        End Sub

#End Region

#Region "CreateRegistBoxList"
        ''' <summary>
        ''' Builds one private box per Appended or Modified user allowed a box, taking IDs from
        ''' existBoxList.GetEmptyBoxId, which is asked for as many IDs as there are users. An empty
        ''' or Nothing user list returns an empty list before that call.
        ''' </summary>
        Public Shared Function CreateRegistBoxList(ByVal appendUserList As Device.UserAuth.CUserInfoCollection, ByVal existBoxList As Device.Box.CUserBoxList, ByVal bulletinBoardBoxIDList As System.Collections.ArrayList) As Device.Box.CUserBoxList
            Dim boxInfo As Device.Box.CBoxInfo

            Dim registBoxList As New Device.Box.CUserBoxList

            If appendUserList Is Nothing OrElse appendUserList.Count = 0 Then
                Return registBoxList
            End If

            Dim registBoxID As ArrayList

            registBoxID = existBoxList.GetEmptyBoxId(appendUserList.Count, bulletinBoardBoxIDList)

            For index As Integer = 0 To appendUserList.Count - 1
                Dim appendUserData As DataObjectNameSpace.CUserInfo

                appendUserData = appendUserList.Item(index)
                ' IDs are matched by position: the user at position i takes the ID at position i
                ' even when earlier users were skipped. Example: three users where the second has
                ' BoxNumberLimit on with LimitValue 0 get boxes only for the first and third, with
                ' IDs 0 and 2 of the list; ID 1 goes unused.
                If appendUserData.EditFlag = CEnumDefine.EEditFlag.Appended OrElse appendUserData.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' A user gets a box when the limit is off, or when it is on with a LimitValue
                    ' above zero; a limit of zero or less means no box.
                    If appendUserData.AuthUserSetting.BoxNumberLimit.IsLimitOn = False OrElse
                    (appendUserData.AuthUserSetting.BoxNumberLimit.IsLimitOn And appendUserData.AuthUserSetting.BoxNumberLimit.LimitValue > 0) Then
                        ' ボックス情報構築
                        boxInfo = New Device.Box.CBoxInfo
                        ' Each box is marked Private, named after the user's AuthNo, owned by the
                        ' user's UserName, and has ValidPassword set to "False".
                        boxInfo.BoxID = Convert.ToString(registBoxID.Item(index))
                        boxInfo.CreateInf.UserName = appendUserData.AuthUserSetting.UserName
                        boxInfo.ComInf.BoxAttribute.Attribute = "Private"
                        boxInfo.ComInf.BoxName = appendUserData.AuthUserSetting.AuthNo
                        boxInfo.ValidPassword = System.Boolean.FalseString

                        registBoxList.Add(boxInfo.Copy)
                    End If
                End If
            Next

            Return registBoxList
        End Function
#End Region

#Region "CreateRegistTrackListForPackage"
        ''' <summary>
        ''' Assigns track IDs before returning the Modified or Appended tracks. It starts a pool of
        ''' IDs 1..MaxEntry, removes IDs held by Registered or Modified tracks, and gives the lowest
        ''' free ID to each returned track still at "0". Example: MaxEntry "5", a Registered track
        ''' 2, a Modified track 4 and two Appended tracks without IDs: the pool becomes 1, 3, 5 and
        ''' the new tracks get "1" and "3".
        ''' </summary>
        Public Shared Function CreateRegistTrackListForPackage(ByVal device As CDevice) As CTrackInfoCollection
            Dim srcTrackList As CTrackInfoCollection
            Dim destTrackList As CTrackInfoCollection
            Dim assignedTrackIDList As List(Of Integer)
            Dim limitTrackIDCount As Integer
            srcTrackList = device.DeviceData.Authentication.TrackCollection
            destTrackList = New CTrackInfoCollection
            assignedTrackIDList = New List(Of Integer)
            Dim editedTrackID As Integer = 0
            ' If MaxEntry is not an integer the pool stays empty, so tracks without an ID keep "0"
            ' in the second pass.
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, limitTrackIDCount) Then
                For index As Integer = 1 To limitTrackIDCount
                    assignedTrackIDList.Add(index)
                Next
            End If

            For index As Integer = 0 To srcTrackList.Count - 1
                Dim trackInfo As CTrackInfo = srcTrackList.Item(index)
                ' The first pass rewrites blank IDs to "0" for every track regardless of EditFlag;
                ' only a numbered track reaches the Select Case, where any flag other than
                ' Registered or Modified skips it, so its ID stays in the pool.
                If trackInfo.TrackSetting.TrackID Is Nothing OrElse trackInfo.TrackSetting.TrackID.Equals("") Then
                    trackInfo.TrackSetting.TrackID = "0"
                Else
                    Select Case trackInfo.EditFlag
                        Case CEnumDefine.EEditFlag.Registered                  '変更なし(ID番号割り当て済み)
                        Case CEnumDefine.EEditFlag.Modified            'もともと認証情報のないユーザーが認証情報登録後に変更された。(ID番号割り当て済み)
                        Case CEnumDefine.EEditFlag.Registered '復元先にアクセス権無し(ID番号割り当て済み)
                        Case CEnumDefine.EEditFlag.Modified                  '編集
                        Case Else
                            Continue For
                    End Select
                    ' A non-numeric TrackID fails TryParse and is ignored here; List.Remove drops
                    ' only the first occurrence and does nothing if the ID is outside the pool.
                    If Integer.TryParse(trackInfo.TrackSetting.TrackID, editedTrackID) Then
                        assignedTrackIDList.Remove(editedTrackID)
                    End If
                End If
            Next
            For index As Integer = 0 To srcTrackList.Count - 1
                Dim trackInfo As CTrackInfo = srcTrackList.Item(index)
                If trackInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or trackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    ' Taking the head of the list and then RemoveAt(0) hands out free IDs in
                    ' ascending order and never gives the same one twice within a call; tracks
                    ' that already have an ID keep it.
                    If trackInfo.TrackSetting.TrackID = "0" AndAlso assignedTrackIDList.Count > 0 Then
                        trackInfo.TrackSetting.TrackID = assignedTrackIDList(0).ToString()
                        assignedTrackIDList.RemoveAt(0)
                    End If
                    ' パスワードを削除対象から外す
                    '送信先に同一のTrackIDのパスワードが設定されている場合はゴミが残るのでNothingをセット
                    Dim _beforeTrackInfo As CTrackInfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CInt(trackInfo.TrackSetting.TrackID))
                    ' The lookup uses the ID just assigned, so the password comparison is made
                    ' against the DeviceDataB02 track holding that same ID.
                    If _beforeTrackInfo IsNot Nothing Then
                        If trackInfo.TrackSetting.TrackPassword IsNot Nothing AndAlso trackInfo.TrackSetting.TrackPassword.Equals(_beforeTrackInfo.TrackSetting.TrackPassword) Then
                            trackInfo.TrackSetting.TrackPassword = Nothing
                        End If
                    End If
                    ' The copy is taken after ID assignment and password clearing, so the returned
                    ' track carries both.
                    destTrackList.Add(trackInfo.Copy)
                End If
            Next
            Return destTrackList
        End Function
#End Region

#Region "CreateRegistUserListForPackage"
        ''' <summary>
        ''' Same selection and password clearing as CreateRegistUserList, but AuthNo is used as it
        ''' stands: a blank number is not rewritten to "0" here.
        ''' </summary>
        Public Shared Function CreateRegistUserListForPackage(ByVal device As CDevice) As CUserInfoCollection
            Dim srcUserList As CUserInfoCollection
            Dim destUserList As CUserInfoCollection
            Dim userInfo As CUserInfo
            Dim _beforeUserInfo As CUserInfo

            srcUserList = device.DeviceData.Authentication.UserCollection

            destUserList = New CUserInfoCollection

            For index As Integer = 0 To srcUserList.Count - 1

                userInfo = srcUserList.Item(index)

                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' パスワードを削除対象から外す
                    '送信先に同一のUserNameとAuthNoのパスワードが設定されている場合はゴミが残るのでNothingをセットする。UserNameが一致しUserIDが違う場合は何が起きてるか分からないので今回はスルー
                    _beforeUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))
                    If _beforeUserInfo IsNot Nothing AndAlso userInfo.AuthUserSetting.Password IsNot Nothing Then
                        If userInfo.AuthUserSetting.Password.Equals(_beforeUserInfo.AuthUserSetting.Password) Then
                            userInfo.AuthUserSetting.Password = Nothing
                        End If
                    End If
                    destUserList.Add(userInfo.Copy)
                End If
            Next

            Return destUserList
        End Function

        ''' <summary>
        ''' Package form of CreateRegistUserListOmitIcCard: first builds a pool of free numbers
        ''' 1..MaxEntry minus the AuthNo of every Registered or Modified user, then gives Appended
        ''' and unnumbered users the lowest free numbers and keeps only users that differ from
        ''' DeviceDataB02 outside IC-card and biometric data. Example: MaxEntry "3" and a Registered
        ''' user 1 leave 2 and 3, so two Appended users become "2" and "3".
        ''' </summary>
        Public Shared Function CreateRegistUserListOmitIcCardForPackage(ByVal device As CDevice) As CUserInfoCollection
            Dim assignedUserIDList As List(Of Integer) = New List(Of Integer)
            Dim limitUserIDCount As Integer
            Dim editedUserID As Integer = 0
            Dim offset As Integer = 0
            Dim srcUserList As CUserInfoCollection
            Dim destUserList As CUserInfoCollection
            Dim userInfo As CUserInfo
            Dim afterUserInfo As CUserInfo
            Dim beforeUserInfo As CUserInfo
            Dim classAnalysisResult As Boolean
            srcUserList = device.DeviceData.Authentication.UserCollection

            destUserList = New CUserInfoCollection

            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, limitUserIDCount) Then
                For index As Integer = 1 To limitUserIDCount
                    ' offset is 0, so the pool holds exactly 1 through MaxEntry.
                    assignedUserIDList.Add(index + offset)
                Next
            End If

            For index As Integer = 0 To srcUserList.Count - 1
                userInfo = srcUserList.Item(index)
                ' Blank numbers become "0" for every user in this pass, whatever the EditFlag,
                ' before the Select Case looks at numbered users.
                If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals("") OrElse userInfo.AuthUserSetting.AuthNo = "0" Then
                    userInfo.AuthUserSetting.AuthNo = "0"
                Else
                    Select Case userInfo.EditFlag
                        Case CEnumDefine.EEditFlag.Registered                  '変更なし(ID番号割り当て済み)
                        Case CEnumDefine.EEditFlag.Modified            'もともと認証情報のないユーザーが認証情報登録後に変更された。(ID番号割り当て済み)
                        Case CEnumDefine.EEditFlag.Registered '復元先にアクセス権無し(ID番号割り当て済み)
                        Case CEnumDefine.EEditFlag.Modified                  '編集
                        Case Else
                            Continue For
                    End Select
                    If Integer.TryParse(userInfo.AuthUserSetting.AuthNo, editedUserID) Then
                        assignedUserIDList.Remove(editedUserID)
                    End If
                End If
            Next

            For index As Integer = 0 To srcUserList.Count - 1
                classAnalysisResult = True
                userInfo = srcUserList.Item(index)

                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' Appended users take a pool number even if they already carry one; when the
                    ' pool is empty the number is left as it is, so it stays "0" for users
                    ' normalised above.
                    If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse
                       userInfo.AuthUserSetting.AuthNo.Equals("") OrElse
                       userInfo.AuthUserSetting.AuthNo = "0" OrElse
                       userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        If assignedUserIDList.Count > 0 Then
                            userInfo.AuthUserSetting.AuthNo = assignedUserIDList(0).ToString()
                            assignedUserIDList.RemoveAt(0)
                        End If
                    Else
                        ' As in CreateRegistUserListOmitIcCard, both sides are copied and their
                        ' card and biometric data blanked so an update that changes only that data
                        ' is dropped from the result; users without a DeviceDataB02 match are
                        ' kept.
                        afterUserInfo = userInfo.Copy()
                        beforeUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))

                        If beforeUserInfo IsNot Nothing Then
                        beforeUserInfo = beforeUserInfo.Copy
                        afterUserInfo.AuthUserSetting.CardAuthData = ""
                        beforeUserInfo.AuthUserSetting.CardAuthData = ""

                        afterUserInfo.AuthUserSetting.BiometricAuthData = ""
                        beforeUserInfo.AuthUserSetting.BiometricAuthData = ""

                        afterUserInfo.UserAuthData = Nothing
                        beforeUserInfo.UserAuthData = Nothing

                        afterUserInfo.UserAuthData = New Parameter.CUserAuthData
                        beforeUserInfo.UserAuthData = New Parameter.CUserAuthData
                        If beforeUserInfo.Equals(afterUserInfo) Then
                            classAnalysisResult = False
                        End If
                        End If
                    End If
                    ' Users given a new number never reach the comparison, so they are always
                    ' added with the assigned AuthNo.
                    If classAnalysisResult Then
                        destUserList.Add(userInfo.Copy)
                    End If
                End If
            Next

            Return destUserList
        End Function

#End Region

#Region "Force Change"
        ''' <summary>
        ''' セキュリティのHigh時に書き換える場合の対応処理
        ''' </summary>
        ''' <param name="security">セキュリティ</param>
        ''' <param name="authSetting">認証設定</param>
        Public Shared Sub ForceChangeForSecurityHigh(ByVal security As DataObjectV65.Device.AdminSetting.Permanent.CSecurity, _
                                                     ByVal authSetting As DataObjectV65.Device.UserAuth.CAuthSetting)
            '対象外の場合は終了
            If security.IsSerurityLevelHigh() = False Then Exit Sub

            '公開ユーザはオフ
            authSetting.AuthMode.PublicUser = Boolean.FalseString
            'ユーザーリストはオフ
            authSetting.AuthMode.ListOn = Boolean.FalseString
            '認証プリントオフ
            authSetting.CommonMode.NoAuthPrintOn = Boolean.FalseString
        End Sub
        ''' <summary>
        ''' FromAddressLock2をユーザー優先にセットするか的なロジック
        ''' </summary>
        Public Shared Sub ForceChangeForFromAddress(ByVal OperationLevel As DataObjectV65.Device.AdminSetting.Permanent.COperationLevel, _
                                                 ByVal BeforeAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting, _
                                                 ByVal AfterAuthSetting As DataObjectV65.Device.UserAuth.CAuthSetting)
            '対象外は変更せず
            If BeforeAuthSetting.SimpleAuthenticateMode <> DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.None AndAlso _
                BeforeAuthSetting.SimpleAuthenticateMode <> DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth AndAlso _
                BeforeAuthSetting.SimpleAuthenticateMode <> DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.MiddleServer Then
                ' For example, a BeforeAuthSetting mode of UserAuthAndTrack ends the call here
                ' with FromAddressLock2 as it was.
                Exit Sub
            End If

            '対象外は変更せず(Show validに戻す様必要あり?)
            '管理者とユーザー　もしくは　管理者のみ　の場合は　Show validに戻す？
            If AfterAuthSetting.SimpleAuthenticateMode <> DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth AndAlso _
             AfterAuthSetting.SimpleAuthenticateMode <> DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack AndAlso _
             AfterAuthSetting.SimpleAuthenticateMode = DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.None Then
            End If

            ' Every call that gets past the BeforeAuthSetting mode check ends by setting
            ' FromAddressLock2 to "PriorityUserAddr".
            OperationLevel.FromAddressLock2 = "PriorityUserAddr"
        End Sub
#End Region

    End Class
End Namespace
