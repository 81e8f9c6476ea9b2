' Builds the lists of users, tracks and boxes that come from edits made to a device's
' authentication data, mostly by filtering entries on EditFlag. The user and track methods read
' DeviceData, look up the same ID in DeviceDataB02 to blank passwords that did not change or to
' skip users that did not change, and return copies of the matching entries. The IC card and
' biometric methods compare a userList against a sourceUserList by AuthNo. The package variants
' hand out free IDs from 1 to MaxEntry. Many methods also change the entries they read (AuthNo,
' passwords, CardType, AuthDataArea) before copying them, and those changes stay in the caller's
' collections.
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Box.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV69

Namespace SdkLibV69.Converter
    ''' <summary>
    ''' All members are Shared and the class holds no state of its own, so each call works only on
    ''' the objects passed in.
    ''' </summary>
    Public Class CAuthDataUtility


        ''' <summary>
        ''' Collects copies of the DeviceData users flagged Modified or Appended; users with any
        ''' other flag are left out.
        ''' </summary>
        Public Shared Function CreateRegistUserList(ByVal device As CDevice) As CUserInfoCollection
            Dim _UserInfoCollection As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim _registUserInfoCollection As CUserInfoCollection = New CUserInfoCollection

            For i As Integer = 0 To _UserInfoCollection.Count - 1
                Dim _UserInfo As CUserInfo = _UserInfoCollection(i)
                If _UserInfo.EditFlag = CEnumDefine.EEditFlag.Modified OrElse _UserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    ' A blank AuthNo is written back as "0" on the DeviceData entry itself, so the
                    ' CInt below gets a number and the entry keeps "0" after the call.
                    If _UserInfo.AuthUserSetting.AuthNo Is Nothing OrElse _UserInfo.AuthUserSetting.AuthNo.Equals("") Then
                        _UserInfo.AuthUserSetting.AuthNo = "0"
                    End If
                    ' AuthNo must be numeric text at this point, or CInt throws; a blank AuthNo
                    ' has already become "0".
                    Dim _UserInfoB02 As CUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(_UserInfo.AuthUserSetting.AuthNo))
                    If _UserInfoB02 IsNot Nothing Then
                        ' Example: if Password is "abc" and the DeviceDataB02 user with the same
                        ' AuthNo also has "abc", Password becomes Nothing on the DeviceData entry,
                        ' so the copy carries no password; a different or Nothing password is
                        ' kept.
                        If _UserInfo.AuthUserSetting.Password IsNot Nothing AndAlso _UserInfo.AuthUserSetting.Password.Equals(_UserInfoB02.AuthUserSetting.Password) Then
                            _UserInfo.AuthUserSetting.Password = Nothing
                        End If
                    End If
                    ' The copy is taken after the AuthNo and Password changes, so it carries both.
                    _registUserInfoCollection.Add(_UserInfo.Copy)
                End If
            Next
            Return _registUserInfoCollection
        End Function
        ''' <summary>
        ''' 登録ユーザーリスト作成（IC認証関連項目を除く）
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        Public Shared Function CreateRegistUserListOmitIcCard(ByVal device As CDevice) As CUserInfoCollection
            ' The loop keeps Modified and Appended users like CreateRegistUserList, but drops a
            ' Modified user whose only differences from its DeviceDataB02 entry are card,
            ' biometric or UserAuthData values.
            Dim _UserInfoCollection As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim _registUserInfoCollection As CUserInfoCollection = New CUserInfoCollection

            For i As Integer = 0 To _UserInfoCollection.Count - 1
                ' join starts True, so a user is added unless the comparison below clears it.
                Dim join As Boolean = True
                Dim _UserInfo As CUserInfo = _UserInfoCollection(i)
                If _UserInfo.EditFlag = CEnumDefine.EEditFlag.Modified OrElse _UserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    ' Appended users always take AuthNo "0", even when they hold a number; for
                    ' example an Appended user with AuthNo "12" becomes "0" and skips the
                    ' comparison.
                    If _UserInfo.AuthUserSetting.AuthNo Is Nothing OrElse _UserInfo.AuthUserSetting.AuthNo.Equals("") OrElse _UserInfo.AuthUserSetting.AuthNo = "0" OrElse _UserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        _UserInfo.AuthUserSetting.AuthNo = "0"
                    Else
                        ' The copy taken here is the one cleared for the comparison; _UserInfo
                        ' keeps its card and biometric data, so the entry added below still
                        ' carries them.
                        Dim _UserInfo_copy As CUserInfo = _UserInfo.Copy
                        ' CInt needs a numeric AuthNo.
                        Dim _UserInfoB02 As CUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(_UserInfo.AuthUserSetting.AuthNo))
                        If _UserInfoB02 IsNot Nothing Then
                        _UserInfoB02 = _UserInfoB02.Copy
                        _UserInfo_copy.AuthUserSetting.CardAuthData = ""
                        ' The DeviceDataB02 entry is blanked on a copy, so it keeps its card data,
                        ' biometric data and UserAuthData.
                        _UserInfoB02.AuthUserSetting.CardAuthData = ""
                        _UserInfo_copy.AuthUserSetting.BiometricAuthData = ""
                        _UserInfoB02.AuthUserSetting.BiometricAuthData = ""
                        _UserInfo_copy.UserAuthData = Nothing
                        _UserInfoB02.UserAuthData = Nothing
                        _UserInfo_copy.UserAuthData = New CUserAuthData
                        _UserInfoB02.UserAuthData = New CUserAuthData
                        ' This relies on CUserInfo.Equals; when it reports the two cleared copies
                        ' equal, the user is left out. When no DeviceDataB02 user has this AuthNo,
                        ' join stays True and the user is added.
                        If _UserInfoB02.Equals(_UserInfo_copy) Then
                            join = False
                        End If
                        End If
                    End If
                    If join Then
                        _registUserInfoCollection.Add(_UserInfo.Copy)
                    End If
                End If
            Next
            Return _registUserInfoCollection
        End Function
        ''' <summary>
        ''' Returns copies of users from userList whose AuthData is neither Nothing nor "", and
        ''' which are either Appended or Modified with AuthData that differs from the sourceUserList
        ''' user with the same AuthNo.
        ''' </summary>
        Public Shared Function CreateIcCardRegiserUserList(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            Dim _registerUserList As New CUserInfoCollection

            For Each _UserInfo As CUserInfo In userList
                ' The outer test skips a user whose AuthData is Nothing; the inner test skips "",
                ' so only users with some AuthData go on.
                If _UserInfo.UserAuthData.AuthData IsNot Nothing Then
                    If "".Equals(_UserInfo.UserAuthData.AuthData) Then
                        Continue For
                    End If
                    If _UserInfo.UserAuthData IsNot Nothing Then
                        ' A CardType of "Multiple" is rewritten to "ExtraCardType_143" on the
                        ' userList entry itself, before any copy is taken, so the copies carry the
                        ' new value.
                        If _UserInfo.UserAuthData.CardType = "Multiple" Then
                            _UserInfo.UserAuthData.CardType = "ExtraCardType_143"
                        End If
                    End If
                    If _UserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        _registerUserList.Add(_UserInfo.Copy)
                    ElseIf _UserInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        ' Convert.ToInt32 turns a Nothing AuthNo into 0; the AuthData comparison
                        ' below then reads the source user found under that number.
                        Dim sourceUserInfo As CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(_UserInfo.AuthUserSetting.AuthNo))
                        ' Example: source AuthData "A1" and edited AuthData "B2" add the user;
                        ' equal values add nothing. Users flagged Registered or Deleted are never
                        ' added here.
                        If Not _UserInfo.UserAuthData.AuthData.Equals(sourceUserInfo.UserAuthData.AuthData) Then
                            If _UserInfo.UserAuthData IsNot Nothing Then
                                If _UserInfo.UserAuthData.CardType = "Multiple" Then
                                    _UserInfo.UserAuthData.CardType = "ExtraCardType_143"
                                End If

                            End If
                            _registerUserList.Add(_UserInfo.Copy)
                        End If
                    End If
                End If
            Next
            Return _registerUserList
        End Function
        ''' <summary>
        ''' Returns the userList users whose AuthData is now empty while the sourceUserList user
        ''' with the same AuthNo still holds some, so that their card data can be removed.
        ''' </summary>
        Public Shared Function CreateIcCardDeleteUserList(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            Dim _deleteUserList As New CUserInfoCollection

            For Each _UserInfo As CUserInfo In userList
                ' The empty Then branch skips Appended and Deleted users; only other flags reach
                ' the AuthData test.
                If _UserInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _UserInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                ElseIf _UserInfo.UserAuthData.AuthData Is Nothing OrElse "".Equals(_UserInfo.UserAuthData.AuthData) Then
                    Dim sourceUserInfo As CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(_UserInfo.AuthUserSetting.AuthNo))
                    ' Not "".Equals(x) is also True when x is Nothing, so a source user whose
                    ' AuthData is Nothing still counts as holding data. A user whose AuthNo is
                    ' missing from sourceUserList is not added.
                    If sourceUserInfo IsNot Nothing AndAlso sourceUserInfo.UserAuthData IsNot Nothing AndAlso Not "".Equals(sourceUserInfo.UserAuthData.AuthData) Then
                        If _UserInfo.UserAuthData IsNot Nothing Then
                            If _UserInfo.UserAuthData.CardType = "Multiple" Then
                                _UserInfo.UserAuthData.CardType = "ExtraCardType_143"
                            End If
                        End If
                        ' Unlike the other builders, this adds the userList entry itself and not a
                        ' copy, so later changes to that entry show in the returned list.
                        _deleteUserList.Add(_UserInfo)
                    End If
                End If
            Next
            Return _deleteUserList
        End Function


        ''' <summary>
        ''' Each user may add up to two copies, one for AuthData tagged "FirstArea" and one for
        ''' AuthData2 tagged "SecondArea", under the same Appended or Modified rules as the IC card
        ''' register list.
        ''' </summary>
        Public Shared Function CreateBiometricRegiserUserList_Au102(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            Dim _registerUserList As New CUserInfoCollection

            For Each _UserInfo As CUserInfo In userList
                If _UserInfo.UserAuthData.AuthData IsNot Nothing Then
                    If "".Equals(_UserInfo.UserAuthData.AuthData) Then
                        ' An empty AuthData jumps past the first area only, so the AuthData2 check
                        ' still runs for this user.
                        GoTo search_next
                    End If
                    If _UserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        ' AuthDataArea is set on the userList entry and copied at once, so each
                        ' copy keeps its own area. Example: an Appended user with AuthData "x" and
                        ' AuthData2 "y" yields a FirstArea copy and then a SecondArea copy, and
                        ' the entry itself ends with "SecondArea".
                        _UserInfo.UserAuthData.AuthDataArea = "FirstArea"
                        _registerUserList.Add(_UserInfo.Copy)
                    ElseIf _UserInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        Dim sourceUserInfo As CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(_UserInfo.AuthUserSetting.AuthNo))
                        If Not _UserInfo.UserAuthData.AuthData.Equals(sourceUserInfo.UserAuthData.AuthData) Then
                            _UserInfo.UserAuthData.AuthDataArea = "FirstArea"
                            _registerUserList.Add(_UserInfo.Copy)
                        End If
                    End If
search_next:
                End If
                ' The second area is checked on its own, so a user with only AuthData2 changed
                ' yields just a SecondArea copy.
                If _UserInfo.UserAuthData.AuthData2 IsNot Nothing Then
                    If "".Equals(_UserInfo.UserAuthData.AuthData2) Then
                        Continue For
                    End If
                    If _UserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        _UserInfo.UserAuthData.AuthDataArea = "SecondArea"
                        _registerUserList.Add(_UserInfo.Copy)
                    ElseIf _UserInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        Dim sourceUserInfo As CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(_UserInfo.AuthUserSetting.AuthNo))
                        If Not _UserInfo.UserAuthData.AuthData2.Equals(sourceUserInfo.UserAuthData.AuthData2) Then
                            _UserInfo.UserAuthData.AuthDataArea = "SecondArea"
                            _registerUserList.Add(_UserInfo.Copy)
                        End If
                    End If
                End If

            Next
            Return _registerUserList
        End Function

        ''' <summary>
        ''' Au102. 生体認証情報の削除ユーザーリスト(エリア指定）
        ''' </summary>
        ''' <param name="sourceUserList"></param>
        ''' <param name="userList"></param>
        ''' <returns></returns>
        Public Shared Function CreateBiometricDeleteUserList_Au102(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            ' Like CreateIcCardDeleteUserList, but the two areas are checked apart, so one user
            ' may add a FirstArea copy, a SecondArea copy, or both.
            Dim _deleteUserList As New CUserInfoCollection

            For Each _UserInfo As CUserInfo In userList
                If _UserInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _UserInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                ElseIf _UserInfo.UserAuthData.AuthData Is Nothing OrElse "".Equals(_UserInfo.UserAuthData.AuthData) Then
                    Dim sourceUserInfo As CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(_UserInfo.AuthUserSetting.AuthNo))
                    If sourceUserInfo IsNot Nothing AndAlso sourceUserInfo.UserAuthData IsNot Nothing AndAlso Not "".Equals(sourceUserInfo.UserAuthData.AuthData) Then
                        _UserInfo.UserAuthData.AuthDataArea = "FirstArea"
                        _deleteUserList.Add(_UserInfo.Copy)
                    End If
                End If

                ' This block repeats the first one for AuthData2; the EditFlag skip is tested
                ' again because the first block does not end the iteration.
                If _UserInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _UserInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                ElseIf _UserInfo.UserAuthData.AuthData2 Is Nothing OrElse "".Equals(_UserInfo.UserAuthData.AuthData2) Then
                    Dim sourceUserInfo As CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(_UserInfo.AuthUserSetting.AuthNo))
                    If sourceUserInfo IsNot Nothing AndAlso sourceUserInfo.UserAuthData IsNot Nothing AndAlso Not "".Equals(sourceUserInfo.UserAuthData.AuthData2) Then
                        _UserInfo.UserAuthData.AuthDataArea = "SecondArea"
                        _deleteUserList.Add(_UserInfo.Copy)
                    End If
                End If
            Next
            Return _deleteUserList
        End Function


        ''' <summary>
        ''' Returns copies of the Appended users only; a blank AuthNo is set to "0" on the
        ''' DeviceData entry before the copy is taken.
        ''' </summary>
        Public Shared Function CreateAppendUserList(ByVal device As CDevice) As CUserInfoCollection
            Dim _UserInfoCollection As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim _AppendUserInfoCollection As CUserInfoCollection = New CUserInfoCollection

            For i As Integer = 0 To _UserInfoCollection.Count - 1
                Dim _UserInfo As CUserInfo = _UserInfoCollection(i)
                If _UserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If _UserInfo.AuthUserSetting.AuthNo Is Nothing OrElse _UserInfo.AuthUserSetting.AuthNo.Equals("") Then
                        _UserInfo.AuthUserSetting.AuthNo = "0"
                    End If
                    _AppendUserInfoCollection.Add(_UserInfo.Copy)
                End If
            Next
            Return _AppendUserInfoCollection
        End Function

        ''' <summary>
        ''' Adds area-tagged copies for every user with non-empty AuthData or AuthData2. EditFlag is
        ''' not checked and nothing is compared against a source list.
        ''' </summary>
        Public Shared Function CreateBiometricRegiserUserList_Au102_Restore(ByVal userList As CUserInfoCollection) As CUserInfoCollection
            Dim _registerUserList As New CUserInfoCollection

            For Each _UserInfo As CUserInfo In userList
                If _UserInfo.UserAuthData.AuthData IsNot Nothing Then
                    If "".Equals(_UserInfo.UserAuthData.AuthData) Then
                        ' An empty AuthData skips only the FirstArea copy; the SecondArea check
                        ' still runs.
                        GoTo searchNext
                    End If
                    _UserInfo.UserAuthData.AuthDataArea = "FirstArea"
                    _registerUserList.Add(_UserInfo.Copy)
                End If
searchNext:
                If _UserInfo.UserAuthData.AuthData2 IsNot Nothing Then
                    If "".Equals(_UserInfo.UserAuthData.AuthData2) Then
                        Continue For
                    End If
                    _UserInfo.UserAuthData.AuthDataArea = "SecondArea"
                    _registerUserList.Add(_UserInfo.Copy)
                End If
            Next
            Return _registerUserList
        End Function
        ''' <summary>
        ''' Returns copies of the users whose AuthNo holds any value other than blank or "0".
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _UserInfoCollection As CUserInfoCollection) As CUserInfoCollection
            Dim _device As CUserInfoCollection = _UserInfoCollection
            Dim _RegistedUserInfoCollection As CUserInfoCollection = New CUserInfoCollection

            For i As Integer = 0 To _device.Count - 1
                Dim _UserInfo As CUserInfo = _device(i)
                ' VB string comparison treats Nothing and "" as equal, so the first two cases
                ' between them catch both. Only the exact text "0" is skipped, so for example "00"
                ' or "5" is kept.
                Select Case _UserInfo.AuthUserSetting.AuthNo
                    Case Nothing
                        Continue For
                    Case ""
                        Continue For
                    Case "0"
                        Continue For
                    Case Else
                        _RegistedUserInfoCollection.Add(_UserInfo.Copy)
                End Select
            Next
            Return _RegistedUserInfoCollection
        End Function
        ''' <summary>
        ''' Same rule as the user overload, applied to TrackID.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _TrackInfoCollection As CTrackInfoCollection) As CTrackInfoCollection
            Dim _device As CTrackInfoCollection = _TrackInfoCollection
            Dim _RegistedTrackInfoCollection As CTrackInfoCollection = New CTrackInfoCollection

            For i As Integer = 0 To _device.Count - 1
                Dim _TrackInfo As CTrackInfo = _device(i)
                Select Case _TrackInfo.TrackSetting.TrackID
                    Case Nothing
                        Continue For
                    Case ""
                        Continue For
                    Case "0"
                        Continue For
                    Case Else
                        _RegistedTrackInfoCollection.Add(_TrackInfo.Copy)
                End Select
            Next
            Return _RegistedTrackInfoCollection
        End Function
        ''' <summary>
        ''' Wraps a copy of PublicUserSetting in a new CUserInfo; every other member is left as the
        ''' CUserInfo constructor sets it.
        ''' </summary>
        Public Shared Function GetPublicUserSetting(ByVal _AuthSetting As CAuthSetting) As CUserInfo
            Dim _PublicUserInfo As New CUserInfo

            _PublicUserInfo.AuthUserSetting = _AuthSetting.PublicUserSetting.Copy
            Return _PublicUserInfo
        End Function
        ''' <summary>
        ''' Same as GetPublicUserSetting, reading the AuthSetting from the device's DeviceData.
        ''' </summary>
        Public Shared Function CreateRegistPublicUserSetting(ByVal device As CDevice) As CUserInfo
            Dim _PublicUserInfo As New CUserInfo

            _PublicUserInfo.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy
            Return _PublicUserInfo
        End Function
        ''' <summary>
        ''' The track counterpart of CreateRegistUserList: it keeps Modified and Appended tracks,
        ''' sets a blank TrackID to "0" on the entry, and blanks a TrackPassword equal to the
        ''' DeviceDataB02 track with the same TrackID.
        ''' </summary>
        Public Shared Function CreateRegistTrackList(ByVal device As CDevice) As CTrackInfoCollection
            Dim _TrackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim _registTrackInfoCollection As CTrackInfoCollection = New CTrackInfoCollection

            For i As Integer = 0 To _TrackInfoCollection.Count - 1
                Dim _TrackInfo As CTrackInfo = _TrackInfoCollection(i)
                If _TrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or _TrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If _TrackInfo.TrackSetting.TrackID Is Nothing OrElse _TrackInfo.TrackSetting.TrackID.Equals("") Then
                        _TrackInfo.TrackSetting.TrackID = "0"
                    End If
                    ' TrackID must be numeric here or CInt throws; a blank TrackID has already
                    ' become "0".
                    Dim _TrackInfoB02 As CTrackInfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CInt(_TrackInfo.TrackSetting.TrackID))
                    If _TrackInfoB02 IsNot Nothing Then
                        If _TrackInfo.TrackSetting.TrackPassword IsNot Nothing AndAlso _TrackInfo.TrackSetting.TrackPassword.Equals(_TrackInfoB02.TrackSetting.TrackPassword) Then
                            _TrackInfo.TrackSetting.TrackPassword = Nothing
                        End If
                    End If
                    _registTrackInfoCollection.Add(_TrackInfo.Copy)
                End If
            Next
            Return _registTrackInfoCollection
        End Function
        ''' <summary>
        ''' Returns copies of the Appended tracks, with a blank TrackID set to "0" on the DeviceData
        ''' entry first.
        ''' </summary>
        Public Shared Function CreateAppendTrackList(ByVal device As CDevice) As CTrackInfoCollection
            Dim _TrackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim _AppendTrackInfoCollection As CTrackInfoCollection = New CTrackInfoCollection

            For i As Integer = 0 To _TrackInfoCollection.Count - 1
                Dim _TrackInfo As CTrackInfo = _TrackInfoCollection(i)
                If _TrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If _TrackInfo.TrackSetting.TrackID Is Nothing OrElse _TrackInfo.TrackSetting.TrackID.Equals("") Then
                        _TrackInfo.TrackSetting.TrackID = "0"
                    End If
                    _AppendTrackInfoCollection.Add(_TrackInfo.Copy)
                End If
            Next
            Return _AppendTrackInfoCollection
        End Function
        ''' <summary>
        ''' Returns copies of the Deleted users that hold a real AuthNo; Deleted users with a blank
        ''' or "0" AuthNo are left out.
        ''' </summary>
        Public Shared Function CreateDeleteUserList(ByVal device As CDevice) As CUserInfoCollection
            Dim _UserInfoCollection As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim _DeleteUserInfoCollection As CUserInfoCollection = New CUserInfoCollection

            For i As Integer = 0 To _UserInfoCollection.Count - 1
                Dim _UserInfo As CUserInfo = _UserInfoCollection(i)
                If _UserInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    ' Is and = share precedence and run left to right, so "AuthNo Is Nothing =
                    ' False" reads as AuthNo IsNot Nothing, which keeps the Equals calls off a
                    ' Nothing value.
                    If _UserInfo.AuthUserSetting.AuthNo Is Nothing = False AndAlso Not _UserInfo.AuthUserSetting.AuthNo.Equals("") AndAlso Not _UserInfo.AuthUserSetting.AuthNo.Equals("0") Then
                        _DeleteUserInfoCollection.Add(_UserInfo.Copy)
                    End If
                End If
            Next
            Return _DeleteUserInfoCollection
        End Function
        ''' <summary>
        ''' For each Deleted user with a real AuthNo, collects copies of the DeviceDataB02 boxes
        ''' that ItemByOwner returns for that user's UserName.
        ''' </summary>
        Public Shared Function CreateChangeToPublicUserList(ByVal device As CDevice) As CUserBoxList
            Dim _UserInfoCollection As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim _changeToPublicUserList As CUserBoxList = New CUserBoxList

            For i As Integer = 0 To _UserInfoCollection.Count - 1
                Dim _UserInfo As CUserInfo = _UserInfoCollection(i)
                If _UserInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If _UserInfo.AuthUserSetting.AuthNo Is Nothing = False AndAlso Not _UserInfo.AuthUserSetting.AuthNo.Equals("") AndAlso Not _UserInfo.AuthUserSetting.AuthNo.Equals("0") Then
                        Dim Ownername As String = _UserInfo.AuthUserSetting.AuthNo
                        ' The lookup uses UserName and not AuthNo, so the DeviceDataB02 boxes must
                        ' be keyed to the same user name as the DeviceData user.
                        Dim UserBoxList As CUserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByOwner(_UserInfo.AuthUserSetting.UserName)
                        For Each _UserBox As CBoxInfo In UserBoxList
                            _changeToPublicUserList.Add(_UserBox.Copy)
                        Next

                    End If
                End If
            Next
            Return _changeToPublicUserList
        End Function
        ''' <summary>
        ''' Same as CreateChangeToPublicUserList for Deleted tracks, collecting the DeviceDataB02
        ''' boxes that ItemByTrackID returns for each real TrackID.
        ''' </summary>
        Public Shared Function CreateChangeGroupToPublicUserBoxList(ByVal device As CDevice) As CUserBoxList
            Dim _TrackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim _changeToPublicUserBoxList As CUserBoxList = New CUserBoxList

            For i As Integer = 0 To _TrackInfoCollection.Count - 1
                Dim _TrackInfo As CTrackInfo = _TrackInfoCollection(i)
                If _TrackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If _TrackInfo.TrackSetting.TrackID IsNot Nothing AndAlso Not _TrackInfo.TrackSetting.TrackID.Equals("") AndAlso Not _TrackInfo.TrackSetting.TrackID.Equals("0") Then
                        Dim Ownername As String = _TrackInfo.TrackSetting.TrackID
                        Dim UserBoxList As CUserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByTrackID(Ownername)
                        For Each _UserBox As CBoxInfo In UserBoxList
                            _changeToPublicUserBoxList.Add(_UserBox.Copy)
                        Next
                    End If
                End If
            Next
            Return _changeToPublicUserBoxList
        End Function
        ''' <summary>
        ''' Returns copies of the Deleted tracks that hold a TrackID other than blank or "0".
        ''' </summary>
        Public Shared Function CreateDeleteTrackList(ByVal device As CDevice) As CTrackInfoCollection
            Dim _TrackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim _DeleteTrackInfoCollection As CTrackInfoCollection = New CTrackInfoCollection

            For i As Integer = 0 To _TrackInfoCollection.Count - 1
                Dim _TrackInfo As CTrackInfo = _TrackInfoCollection(i)
                If _TrackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If _TrackInfo.TrackSetting.TrackID Is Nothing = False AndAlso Not _TrackInfo.TrackSetting.TrackID.Equals("") AndAlso Not _TrackInfo.TrackSetting.TrackID.Equals("0") Then
                        _DeleteTrackInfoCollection.Add(_TrackInfo.Copy)
                    End If
                End If
            Next
            Return _DeleteTrackInfoCollection
        End Function
        ''' <summary>
        ''' Copies AuthNo from sourceUserList into destUserList, matching users by UserName.
        ''' </summary>
        Public Shared Sub UpdateAuthNo(ByVal sourceUserList As CUserInfoCollection, ByVal destUserList As CUserInfoCollection)
            Dim DicUserAuthPair As New Hashtable
            For Each _UserInfo As CUserInfo In sourceUserList
                ' When a UserName repeats in sourceUserList, the last AuthNo wins. Hashtable
                ' rejects a Nothing key, so every UserName must be set.
                DicUserAuthPair(_UserInfo.AuthUserSetting.UserName) = _UserInfo.AuthUserSetting.AuthNo
            Next

            Dim AuthNo As String
            For Each _UserInfo As CUserInfo In destUserList
                ' A name missing from the table reads as Nothing, and Convert.ToString turns that
                ' into "", so such users, and users whose source AuthNo is "", keep their current
                ' AuthNo.
                AuthNo = Convert.ToString(DicUserAuthPair(_UserInfo.AuthUserSetting.UserName))
                If AuthNo.Length > 0 Then
                    _UserInfo.AuthUserSetting.AuthNo = AuthNo
                    ' Both copies of AuthNo are set. Example: source "alice" holds "7", so the
                    ' dest "alice" gets "7" in AuthUserSetting and in UserAuthData.
                    _UserInfo.UserAuthData.AuthNo = AuthNo
                End If
            Next
        End Sub
        ''' <summary>
        ''' Builds one new private box for each Appended or Modified user in appendUserList whose
        ''' box limit allows one, taking box IDs from existBoxList.GetEmptyBoxId.
        ''' </summary>
        Public Shared Function CreateRegistBoxList(ByVal appendUserList As CUserInfoCollection, ByVal existBoxList As CUserBoxList, ByVal bulletinBoardBoxIDList As ArrayList) As CUserBoxList
            Dim _registBoxList As New CUserBoxList
            ' A Nothing or empty appendUserList returns an empty list without calling
            ' GetEmptyBoxId.
            If appendUserList Is Nothing OrElse appendUserList.Count = 0 Then
                Return _registBoxList
            End If
            ' One ID is requested for each user, and the list is read by the user's position i, so
            ' a skipped user leaves its ID unused and the list needs an entry at each position
            ' that is used.
            Dim EmptyBoxIdList As ArrayList = existBoxList.GetEmptyBoxId(appendUserList.Count, bulletinBoardBoxIDList)
            For i As Integer = 0 To appendUserList.Count - 1
                Dim _UserInfo As CUserInfo = appendUserList(i)
                If _UserInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _UserInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    If _UserInfo.AuthUserSetting IsNot Nothing Then
                        ' A box is made when the limit is off, or when it is on with LimitValue
                        ' above 0. Example: IsLimitOn with LimitValue 0 makes no box.
                        If Not _UserInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn OrElse _
                            (_UserInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn And _UserInfo.AuthUserSetting.BoxNumberLimit.LimitValue > 0) Then
                            Dim _BoxInfo As New CBoxInfo
                            _BoxInfo.BoxID = Convert.ToString(EmptyBoxIdList(i))
                            _BoxInfo.CreateInf.UserName = _UserInfo.AuthUserSetting.UserName
                            _BoxInfo.ComInf.BoxAttribute.Attribute = "Private"
                            ' BoxName takes AuthNo as it stands at call time, so an entry still
                            ' holding "0" gets a box named "0".
                            _BoxInfo.ComInf.BoxName = _UserInfo.AuthUserSetting.AuthNo
                            _BoxInfo.ValidPassword = Boolean.FalseString
                            _registBoxList.Add(_BoxInfo.Copy)
                        End If
                    End If
                End If
            Next
            Return _registBoxList
        End Function
        ''' <summary>
        ''' Does nothing unless the security level is high; otherwise it switches off PublicUser,
        ''' ListOn and NoAuthPrintOn on authSetting in place, writing the text Boolean.FalseString.
        ''' </summary>
        Public Shared Sub ForceChangeForSecurityHigh(ByVal security As DataObjectV69.Device.AdminSetting.Permanent.CSecurity, ByVal authSetting As DataObjectV69.Device.UserAuth.CAuthSetting)
            If Not security.IsSerurityLevelHigh Then
                Return
            End If

            'セキュリティーレベルが着地側hi
            authSetting.AuthMode.PublicUser = Boolean.FalseString
            authSetting.AuthMode.ListOn = Boolean.FalseString
            authSetting.CommonMode.NoAuthPrintOn = Boolean.FalseString
            Return
        End Sub
        ''' <summary>
        ''' Sets FromAddressLock2 to "PriorityUserAddr" on OperationLevel when the before-setting's
        ''' simple mode is UserAuth, UserAuthAndTrack or MiddleServer; for any other mode
        ''' OperationLevel is left as it is.
        ''' </summary>
        Public Shared Sub ForceChangeForFromAddress(ByVal OperationLevel As DataObjectV69.Device.AdminSetting.Permanent.COperationLevel, ByVal BeforeAuthSetting As DataObjectV69.Device.UserAuth.CAuthSetting, ByVal AfterAuthSetting As DataObjectV69.Device.UserAuth.CAuthSetting)
            If BeforeAuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuth OrElse BeforeAuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack OrElse _
                BeforeAuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.MiddleServer Then
                '着地側の認証方式は以下のいずれかの場合 SimplePublicUser SimplePublicUserValueAdd　PublicUserOnの場合

                'セキュリティーレベルが着地側のfrom差出人のデフォルト値（［プリオリティユーザー名］）を設定する。
                OperationLevel.FromAddressLock2 = "PriorityUserAddr"
            End If
            Return
        End Sub

        ''' <summary>
        ''' Like CreateRegistTrackList, but tracks with TrackID "0" first get the lowest ID from 1
        ''' to MaxEntry that no registered or edited track already uses.
        ''' </summary>
        Public Shared Function CreateRegistTrackListForPackage(ByVal device As CDevice) As CTrackInfoCollection
            Dim _TrackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim _registTrackInfoCollection As CTrackInfoCollection = New CTrackInfoCollection
            Dim _registerList As New List(Of Integer)
            Dim curId As Integer = 0

            Dim nId As Integer
            ' If MaxEntry does not parse as an integer, the pool stays empty and no IDs are handed
            ' out.
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, nId) Then
                For i As Integer = 1 To nId
                    _registerList.Add(i)
                Next
            End If

            For i As Integer = 0 To _TrackInfoCollection.Count - 1
                Dim _TrackInfo As CTrackInfo = _TrackInfoCollection(i)
                ' This first pass runs over every track before any ID is handed out, so the pool
                ' has lost all IDs in use before the second pass assigns any.
                If _TrackInfo.TrackSetting.TrackID Is Nothing OrElse _TrackInfo.TrackSetting.TrackID.Equals("") Then
                    _TrackInfo.TrackSetting.TrackID = "0"
                Else
                    'ID=0でない物、かつ、下記条件の登録を済ましたものは予約リストから削除する。
                    '登録日時、加算ツール日時、上書きカード登録、新規カード登録、コピー
                    Select Case _TrackInfo.EditFlag
                        Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Modified
                            If Integer.TryParse(_TrackInfo.TrackSetting.TrackID, curId) Then
                                ' A TrackID of "0" parses to 0, which is not in the pool, so
                                ' Remove does nothing. IDs held by Deleted tracks stay in the pool
                                ' and may be handed out again.
                                _registerList.Remove(curId)
                            End If
                    End Select
                End If
            Next

            For i As Integer = 0 To _TrackInfoCollection.Count - 1
                Dim _TrackInfo As CTrackInfo = _TrackInfoCollection(i)
                If _TrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or _TrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    ' Example: with MaxEntry "5", a Registered track "2" and a Modified track "4",
                    ' the pool is {1,3,5}, so the first Appended track with "0" gets "1". Once the
                    ' pool is empty, the remaining tracks keep "0".
                    If _TrackInfo.TrackSetting.TrackID = "0" AndAlso 0 < _registerList.Count Then
                        'ID=0の内、登録待ちカード数分処理を作成する。
                        _TrackInfo.TrackSetting.TrackID = _registerList(0).ToString
                        _registerList.RemoveAt(0)
                    End If
                    Dim _TrackInfoB02 As CTrackInfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CInt(_TrackInfo.TrackSetting.TrackID))
                    If _TrackInfoB02 IsNot Nothing Then
                        If _TrackInfo.TrackSetting.TrackPassword IsNot Nothing AndAlso _TrackInfo.TrackSetting.TrackPassword.Equals(_TrackInfoB02.TrackSetting.TrackPassword) Then
                            _TrackInfo.TrackSetting.TrackPassword = Nothing
                        End If
                    End If
                    _registTrackInfoCollection.Add(_TrackInfo.Copy)
                End If
            Next
            Return _registTrackInfoCollection
        End Function
        ''' <summary>
        ''' Same as CreateRegistUserList, except that a blank AuthNo is not set to "0" first, so
        ''' every Modified or Appended user must already hold numeric AuthNo text for the CInt
        ''' below.
        ''' </summary>
        Public Shared Function CreateRegistUserListForPackage(ByVal device As CDevice) As CUserInfoCollection
            Dim _UserInfoCollection As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim _registUserInfoCollection As CUserInfoCollection = New CUserInfoCollection

            For i As Integer = 0 To _UserInfoCollection.Count - 1
                Dim _UserInfo As CUserInfo = _UserInfoCollection(i)
                If _UserInfo.EditFlag = CEnumDefine.EEditFlag.Modified OrElse _UserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    Dim _UserInfoB02 As CUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(_UserInfo.AuthUserSetting.AuthNo))
                    If _UserInfoB02 IsNot Nothing Then
                        If _UserInfo.AuthUserSetting.Password IsNot Nothing AndAlso _UserInfo.AuthUserSetting.Password.Equals(_UserInfoB02.AuthUserSetting.Password) Then
                            _UserInfo.AuthUserSetting.Password = Nothing
                        End If
                    End If
                    _registUserInfoCollection.Add(_UserInfo.Copy)
                End If
            Next
            Return _registUserInfoCollection
        End Function

        ''' <summary>
        ''' 登録ユーザーリスト作成（パッケージ内部コピー用）
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        Public Shared Function CreateRegistUserListOmitIcCardForPackage(ByVal device As CDevice) As CUserInfoCollection
            ' startId is 0, so the pool holds 1 to MaxEntry; it stays empty when MaxEntry does not
            ' parse.
            Dim _registerList As New List(Of Integer)
            Dim curId As Integer = 0
            Dim startId As Integer = 0

            Dim nId As Integer
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, nId) Then
                For i As Integer = 1 To nId
                    _registerList.Add(i + startId)
                Next
            End If

            Dim _UserInfoCollection As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim _registUserInfoCollection As CUserInfoCollection = New CUserInfoCollection

            For i As Integer = 0 To _UserInfoCollection.Count - 1
                Dim _UserInfo As CUserInfo = _UserInfoCollection(i)
                ' The first pass sets blank AuthNo values to "0" and takes out of the pool every
                ' number held by a Registered, Appended or Modified user.
                If _UserInfo.AuthUserSetting.AuthNo Is Nothing OrElse _UserInfo.AuthUserSetting.AuthNo.Equals("") OrElse _UserInfo.AuthUserSetting.AuthNo = "0" Then
                    _UserInfo.AuthUserSetting.AuthNo = "0"
                Else
                    'ID=0でない物、かつ、下記条件の登録を済ましたものは予約リストから削除する。
                    '登録日時、加算ツール日時、上書きカード登録、新規カード登録、コピー
                    Select Case _UserInfo.EditFlag
                        ' Appended users are among those whose numbers are removed, so an Appended
                        ' user with "3" frees nothing: the second pass gives it a new ID while 3
                        ' stays out of the pool.
                        Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Modified
                            If Integer.TryParse(_UserInfo.AuthUserSetting.AuthNo, curId) Then
                                _registerList.Remove(curId)
                            End If
                    End Select
                End If
            Next
            For i As Integer = 0 To _UserInfoCollection.Count - 1
                Dim join As Boolean = True
                Dim _UserInfo As CUserInfo = _UserInfoCollection(i)
                If _UserInfo.EditFlag = CEnumDefine.EEditFlag.Modified OrElse _UserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    ' Appended users and users holding "0" take the lowest free ID. Example: pool
                    ' {1,2} and two Appended users give "1" and then "2"; once the pool is empty,
                    ' a user keeps its AuthNo, which is "0" for a blank one.
                    If _UserInfo.AuthUserSetting.AuthNo Is Nothing OrElse _UserInfo.AuthUserSetting.AuthNo.Equals("") OrElse _UserInfo.AuthUserSetting.AuthNo = "0" OrElse _UserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        If 0 < _registerList.Count Then
                            _UserInfo.AuthUserSetting.AuthNo = _registerList(0).ToString
                            _registerList.RemoveAt(0)
                        End If
                    Else
                        ' Same comparison as in CreateRegistUserListOmitIcCard, again on a copy of
                        ' the DeviceDataB02 entry.
                        Dim _UserInfo_copy As CUserInfo = _UserInfo.Copy
                        Dim _UserInfoB02 As CUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(_UserInfo.AuthUserSetting.AuthNo))
                        If _UserInfoB02 IsNot Nothing Then
                        _UserInfoB02 = _UserInfoB02.Copy
                        _UserInfo_copy.AuthUserSetting.CardAuthData = ""
                        _UserInfoB02.AuthUserSetting.CardAuthData = ""
                        _UserInfo_copy.AuthUserSetting.BiometricAuthData = ""
                        _UserInfoB02.AuthUserSetting.BiometricAuthData = ""
                        _UserInfo_copy.UserAuthData = Nothing
                        _UserInfoB02.UserAuthData = Nothing
                        _UserInfo_copy.UserAuthData = New CUserAuthData
                        _UserInfoB02.UserAuthData = New CUserAuthData
                        ' A Modified user with a real AuthNo is left out when it matches its
                        ' DeviceDataB02 entry apart from card, biometric and UserAuthData values,
                        ' as in CreateRegistUserListOmitIcCard.
                        If _UserInfoB02.Equals(_UserInfo_copy) Then
                            join = False
                        End If
                        End If
                    End If
                    If join Then
                        _registUserInfoCollection.Add(_UserInfo.Copy)
                    End If
                End If
            Next
            Return _registUserInfoCollection
        End Function
    End Class
End Namespace
