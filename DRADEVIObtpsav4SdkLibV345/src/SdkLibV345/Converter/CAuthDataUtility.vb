' Builds filtered copies of a device's user, track and box collections, choosing entries by their
' edit flag (appended, modified or deleted) and by whether their AuthNo or TrackID holds a real
' number rather than Nothing, empty or "0". Every member is Shared and the class keeps no state of
' its own, so all data comes from the arguments, mainly device.DeviceData.Authentication.
' DeviceDataB02 is read only to compare an entry against another copy of the same AuthNo or to
' look up boxes. Several Create methods write "0" into a live entry's empty ID before copying it,
' so they change the device's data as well as returning results. UpdateAuthNo copies numbers back
' by user name, and CreateRegistBoxList then gives boxes to users.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common

Namespace SdkLibV345.Converter
    ''' <summary>
    ''' 認証情報編集に使用する便利関数を提供するクラスを定義します
    ''' </summary>
    Public Class CAuthDataUtility

        ''' <summary>
        ''' Returns copies of every user whose EditFlag is Appended or Modified, in collection
        ''' order; Deleted and unchanged users are left out, and an empty collection gives an empty
        ''' result.
        ''' </summary>
        Public Shared Function CreateRegistUserList(ByVal device As v4.DataObjectV345.CDevice) As UserAuth.CUserInfoCollection
            Dim allUserList As UserAuth.CUserInfoCollection
            Dim registUserList As UserAuth.CUserInfoCollection
            Dim userInfo As UserAuth.CUserInfo

            allUserList = device.DeviceData.Authentication.UserCollection
            registUserList = New UserAuth.CUserInfoCollection

            For i As Integer = 0 To allUserList.Count - 1
                userInfo = allUserList.Item(i)
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
                    userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' A missing AuthNo is written as "0" on the device's own entry, not only on
                    ' the copy, so after this call DeviceData shows "0" for that user and
                    ' GetRegisteredData treats it as not registered.
                    If (userInfo.AuthUserSetting.AuthNo Is Nothing) OrElse _
                        (userInfo.AuthUserSetting.AuthNo.Equals(String.Empty)) Then
                        userInfo.AuthUserSetting.AuthNo = "0"
                    End If
                    registUserList.Add(userInfo.Copy)
                End If
            Next

            Return registUserList

        End Function

        ''' <summary>
        ''' <para>ICカード除外用 ID&amp;PWリスト作成メソッド</para>
        ''' </summary>
        ''' <param name="device">CDevice[IN]:デバイスオブジェクト</param>
        ''' <returns>登録対象ユーザー情報一覧</returns>
        Public Shared Function CreateRegistUserListOmitIcCard(ByVal device As v4.DataObjectV345.CDevice) As UserAuth.CUserInfoCollection
            ' Same selection as CreateRegistUserList, except that a Modified user whose only
            ' changes are in card, biometric or UserAuthData content is dropped, because such
            ' users need no ID and password update.
            Dim allUserList As UserAuth.CUserInfoCollection
            Dim tergetRegistUser As Boolean
            Dim registUserList As UserAuth.CUserInfoCollection
            Dim userInfo As UserAuth.CUserInfo

            allUserList = device.DeviceData.Authentication.UserCollection
            registUserList = New UserAuth.CUserInfoCollection

            For i As Integer = 0 To allUserList.Count - 1
                ' The flag is reset on each pass so that a skip decided for one user never carries
                ' over to the next.
                tergetRegistUser = True
                userInfo = allUserList.Item(i)
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
                    userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' Appended users and users without a real AuthNo go straight to the result,
                    ' with AuthNo forced to "0" on the live entry; only Modified users with a real
                    ' number are compared below.
                    If ((userInfo.AuthUserSetting.AuthNo Is Nothing) OrElse _
                      (userInfo.AuthUserSetting.AuthNo.Equals(String.Empty)) OrElse _
                      (userInfo.AuthUserSetting.AuthNo = "0")) OrElse _
                      (userInfo.EditFlag = CEnumDefine.EEditFlag.Appended) Then
                        userInfo.AuthUserSetting.AuthNo = "0"
                    Else
                        Dim tmpUserInfo As UserAuth.CUserInfo
                        Dim tmpUserInfoB02 As UserAuth.CUserInfo
                        tmpUserInfo = userInfo.Copy
                        ' CInt requires AuthNo to be numeric, and DeviceDataB02 must hold an entry
                        ' with that AuthNo, since Copy is called on the lookup result. Both sides
                        ' are copies, so blanking fields below leaves the device data untouched.
                        tmpUserInfoB02 = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo)).Copy

                        ' Card data, biometric data and UserAuthData are blanked in the same way
                        ' on both copies, so Equals can only differ on the remaining settings. For
                        ' example, a user whose card data alone changed compares equal and is left
                        ' out.
                        tmpUserInfo.AuthUserSetting.CardAuthData = String.Empty
                        tmpUserInfoB02.AuthUserSetting.CardAuthData = String.Empty

                        tmpUserInfo.AuthUserSetting.BiometricAuthData = String.Empty
                        tmpUserInfoB02.AuthUserSetting.BiometricAuthData = String.Empty

                        tmpUserInfo.UserAuthData = Nothing
                        tmpUserInfoB02.UserAuthData = Nothing

                        ' A fresh CUserAuthData is set on both copies instead of leaving Nothing,
                        ' so Equals compares two default objects rather than having to handle a
                        ' missing value.
                        tmpUserInfo.UserAuthData = New UserAuth.Parameter.CUserAuthData
                        tmpUserInfoB02.UserAuthData = New UserAuth.Parameter.CUserAuthData


                        If tmpUserInfoB02.Equals(tmpUserInfo) Then
                            tergetRegistUser = False
                        End If



                    End If
                    If tergetRegistUser Then
                        registUserList.Add(userInfo.Copy)
                    End If
                End If
            Next

            Return registUserList

        End Function

        ''' <summary>
        ''' Finds users whose biometric data must be sent: entries with Nothing or "" AuthData are
        ''' skipped, Appended ones are always taken, and Modified ones are taken only when their
        ''' AuthData differs from the entry in sourceUserList with the same AuthNo. Deleted and
        ''' unchanged entries are never returned.
        ''' </summary>
        Public Shared Function CreateBiometricRegiserUserList(ByVal sourceUserList As UserAuth.CUserInfoCollection, ByVal userList As UserAuth.CUserInfoCollection) As UserAuth.CUserInfoCollection
            Dim appendUserList As UserAuth.CUserInfoCollection
            Dim sourceUserInfo As UserAuth.CUserInfo

            appendUserList = New UserAuth.CUserInfoCollection
            For Each targetUserInfo As UserAuth.CUserInfo In userList
                If targetUserInfo.UserAuthData.AuthData IsNot Nothing Then
                    If "".Equals(targetUserInfo.UserAuthData.AuthData) Then
                        Continue For
                    End If

                    If targetUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        appendUserList.Add(targetUserInfo.Copy)

                    ElseIf targetUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        ' Convert.ToInt32 turns a Nothing AuthNo into 0 and throws on non-numeric
                        ' text. sourceUserList must contain the matching AuthNo, because
                        ' sourceUserInfo is dereferenced without a check.
                        sourceUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(targetUserInfo.AuthUserSetting.AuthNo))
                        ' 生体認証データ単位は、1つのデータが複数の人員に設定可能 
                        '   ⇒ (ユーザと生体の多対多）のため、新規～登録は常に実施（生体データが空は除く）
                        If Not targetUserInfo.UserAuthData.AuthData.Equals(sourceUserInfo.UserAuthData.AuthData) Then
                            appendUserList.Add(targetUserInfo.Copy)
                        End If
                    End If
                End If
            Next

            Return appendUserList
        End Function

        ''' <summary>
        ''' Uses exactly the same rules as CreateBiometricRegiserUserList, applied to the card data
        ''' held in UserAuthData.AuthData of the lists passed in.
        ''' </summary>
        Public Shared Function CreateIcCardRegiserUserList(ByVal sourceUserList As UserAuth.CUserInfoCollection, ByVal userList As UserAuth.CUserInfoCollection) As UserAuth.CUserInfoCollection
            Dim appendUserList As UserAuth.CUserInfoCollection
            Dim sourceUserInfo As UserAuth.CUserInfo

            appendUserList = New UserAuth.CUserInfoCollection
            For Each targetUserInfo As UserAuth.CUserInfo In userList
                If targetUserInfo.UserAuthData.AuthData IsNot Nothing Then
                    If "".Equals(targetUserInfo.UserAuthData.AuthData) Then
                        Continue For
                    End If

                    If targetUserInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        appendUserList.Add(targetUserInfo.Copy)

                    ElseIf targetUserInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        sourceUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(targetUserInfo.AuthUserSetting.AuthNo))
                        ' A Modified user whose AuthData is unchanged is not resent; for example,
                        ' the same data on both sides gives no entry, while any difference gives a
                        ' copy of the target entry.
                        If Not targetUserInfo.UserAuthData.AuthData.Equals(sourceUserInfo.UserAuthData.AuthData) Then
                            appendUserList.Add(targetUserInfo.Copy)
                        End If
                    End If
                End If
            Next

            Return appendUserList
        End Function

        ''' <summary>
        ''' Finds users that still exist but have lost their biometric data: neither Appended nor
        ''' Deleted, current AuthData Nothing or "", and the same AuthNo in sourceUserList holding
        ''' non-empty data. The target object itself is added, not a copy, so later edits to the
        ''' result also reach userList.
        ''' </summary>
        Public Shared Function CreateBiometricDeleteUserList(ByVal sourceUserList As UserAuth.CUserInfoCollection, ByVal userList As UserAuth.CUserInfoCollection) As UserAuth.CUserInfoCollection
            Dim deleteUserList As UserAuth.CUserInfoCollection
            Dim sourceUserInfo As UserAuth.CUserInfo

            deleteUserList = New UserAuth.CUserInfoCollection
            For Each targetUserInfo As UserAuth.CUserInfo In userList
                ' Appended users had nothing registered before and Deleted users are removed as a
                ' whole, so only the remaining flags can describe a removed biometric entry.
                If targetUserInfo.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso _
                   targetUserInfo.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    ' Nothing and "" are handled in two branches that do the same thing; both
                    ' count as no data. Unlike the register methods, each step of the source
                    ' lookup is checked, so a missing source entry just adds nothing.
                    If targetUserInfo.UserAuthData.AuthData Is Nothing Then
                        sourceUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(targetUserInfo.AuthUserSetting.AuthNo))
                        If sourceUserInfo IsNot Nothing AndAlso _
                           sourceUserInfo.UserAuthData IsNot Nothing AndAlso _
                           sourceUserInfo.UserAuthData.AuthData IsNot Nothing AndAlso _
                           Not "".Equals(sourceUserInfo.UserAuthData.AuthData) Then
                            ' 生体認証情報が削除されている
                            deleteUserList.Add(targetUserInfo)
                        End If
                    ElseIf "".Equals(targetUserInfo.UserAuthData.AuthData) Then
                        sourceUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(targetUserInfo.AuthUserSetting.AuthNo))
                        If sourceUserInfo IsNot Nothing AndAlso _
                           sourceUserInfo.UserAuthData IsNot Nothing AndAlso _
                           sourceUserInfo.UserAuthData.AuthData IsNot Nothing AndAlso _
                           Not "".Equals(sourceUserInfo.UserAuthData.AuthData) Then
                            ' 生体認証情報が削除されている
                            deleteUserList.Add(targetUserInfo)
                        End If
                    End If
                End If
            Next

            Return deleteUserList
        End Function

        ''' <summary>
        ''' Mirrors CreateBiometricDeleteUserList for card data: returns the original target objects
        ''' whose AuthData became Nothing or "" while the source entry with the same AuthNo still
        ''' holds data.
        ''' </summary>
        Public Shared Function CreateIcCardDeleteUserList(ByVal sourceUserList As UserAuth.CUserInfoCollection, ByVal userList As UserAuth.CUserInfoCollection) As UserAuth.CUserInfoCollection
            Dim deleteUserList As UserAuth.CUserInfoCollection = New UserAuth.CUserInfoCollection
            Dim sourceUserInfo As UserAuth.CUserInfo
            For Each targetUserInfo As UserAuth.CUserInfo In userList
                If targetUserInfo.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso _
                   targetUserInfo.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    If targetUserInfo.UserAuthData.AuthData Is Nothing Then
                        sourceUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(targetUserInfo.AuthUserSetting.AuthNo))
                        If sourceUserInfo IsNot Nothing AndAlso _
                           sourceUserInfo.UserAuthData IsNot Nothing AndAlso _
                           sourceUserInfo.UserAuthData.AuthData IsNot Nothing AndAlso _
                           Not "".Equals(sourceUserInfo.UserAuthData.AuthData) Then
                            ' ICカード情報が削除されている
                            deleteUserList.Add(targetUserInfo)
                        End If
                    ElseIf "".Equals(targetUserInfo.UserAuthData.AuthData) Then
                        sourceUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(targetUserInfo.AuthUserSetting.AuthNo))
                        If sourceUserInfo IsNot Nothing AndAlso _
                           sourceUserInfo.UserAuthData IsNot Nothing AndAlso _
                           sourceUserInfo.UserAuthData.AuthData IsNot Nothing AndAlso _
                           Not "".Equals(sourceUserInfo.UserAuthData.AuthData) Then
                            ' ICカード情報が削除されている
                            deleteUserList.Add(targetUserInfo)
                        End If
                    End If
                End If
            Next
            Return deleteUserList
        End Function

        ''' <summary>
        ''' Appended users only, with the same live write of "0" into an empty AuthNo as
        ''' CreateRegistUserList, so the result is a subset of what that method returns for the same
        ''' device.
        ''' </summary>
        Public Shared Function CreateAppendUserList(ByVal device As v4.DataObjectV345.CDevice) As UserAuth.CUserInfoCollection
            Dim allUserList As UserAuth.CUserInfoCollection
            Dim appendUserList As UserAuth.CUserInfoCollection
            Dim userInfo As UserAuth.CUserInfo

            allUserList = device.DeviceData.Authentication.UserCollection
            appendUserList = New UserAuth.CUserInfoCollection

            For i As Integer = 0 To allUserList.Count - 1
                userInfo = allUserList.Item(i)
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If (userInfo.AuthUserSetting.AuthNo Is Nothing) OrElse _
                        (userInfo.AuthUserSetting.AuthNo.Equals(String.Empty)) Then
                        userInfo.AuthUserSetting.AuthNo = "0"
                    End If
                    appendUserList.Add(userInfo.Copy)
                End If
            Next

            Return appendUserList

        End Function

        ''' <summary>
        ''' Keeps copies of users that already have a real AuthNo. Nothing, "" and the "0"
        ''' placeholder written by the Create methods are all treated as unregistered, whatever the
        ''' EditFlag.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _UserInfoCollection As _
                                                 UserAuth.CUserInfoCollection) As UserAuth.CUserInfoCollection
            Dim allUserList As UserAuth.CUserInfoCollection
            Dim registUserList As UserAuth.CUserInfoCollection
            Dim userInfo As UserAuth.CUserInfo
            Dim authNo As String

            allUserList = _UserInfoCollection
            registUserList = New UserAuth.CUserInfoCollection

            For i As Integer = 0 To allUserList.Count - 1
                userInfo = allUserList.Item(i)
                authNo = userInfo.AuthUserSetting.AuthNo
                If authNo Is Nothing Then
                    Continue For
                End If
                If authNo.Equals(String.Empty) Then
                    Continue For
                End If
                ' "0" is compared as text, so a value such as "00" counts as registered here.
                If authNo.Equals("0") Then
                    Continue For
                End If
                registUserList.Add(userInfo.Copy)
            Next

            Return registUserList

        End Function


        ''' <summary>
        ''' Track version of the overload above: a TrackID of Nothing, "" or "0" means the track is
        ''' not registered, and copies of every other entry are returned in order.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _TrackInfoCollection As _
                                                 UserAuth.CTrackInfoCollection) As UserAuth.CTrackInfoCollection
            Dim allTrackList As UserAuth.CTrackInfoCollection
            Dim registTrackList As UserAuth.CTrackInfoCollection
            Dim trackAuth As UserAuth.CTrackInfo
            Dim trackID As String

            allTrackList = _TrackInfoCollection
            registTrackList = New UserAuth.CTrackInfoCollection

            For i As Integer = 0 To allTrackList.Count - 1
                trackAuth = allTrackList.Item(i)
                trackID = trackAuth.TrackSetting.TrackID
                If trackID Is Nothing Then
                    Continue For
                End If
                If trackID.Equals(String.Empty) Then
                    Continue For
                End If
                If trackID.Equals("0") Then
                    Continue For
                End If
                registTrackList.Add(trackAuth.Copy)
            Next

            Return registTrackList

        End Function

        ''' <summary>
        ''' Wraps a copy of PublicUserSetting in a new CUserInfo; every other member keeps what the
        ''' CUserInfo constructor sets, and changes to the result do not reach _AuthSetting.
        ''' </summary>
        Public Shared Function GetPublicUserSetting(ByVal _AuthSetting As UserAuth.CAuthSetting) As UserAuth.CUserInfo
            Dim _UserInfo As UserAuth.CUserInfo

            _UserInfo = New UserAuth.CUserInfo()
            _UserInfo.AuthUserSetting = _AuthSetting.PublicUserSetting.Copy()


            Return _UserInfo

        End Function

        ''' <summary>
        ''' Same wrapping as GetPublicUserSetting, reading the setting from the device's DeviceData
        ''' and ignoring EditFlag, so it always returns one entry.
        ''' </summary>
        Public Shared Function CreateRegistPublicUserSetting(ByVal device As v4.DataObjectV345.CDevice) As UserAuth.CUserInfo
            Dim registUser As UserAuth.CUserInfo

            registUser = New UserAuth.CUserInfo()

            registUser.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy()

            Return registUser

        End Function

        ''' <summary>
        ''' Track version of CreateRegistUserList: Modified or Appended tracks are copied, and an
        ''' empty TrackID is set to "0" on the device's own entry first.
        ''' </summary>
        Public Shared Function CreateRegistTrackList(ByVal device As v4.DataObjectV345.CDevice) _
                                                        As UserAuth.CTrackInfoCollection
            Dim allTrackList As UserAuth.CTrackInfoCollection
            Dim registTrackList As UserAuth.CTrackInfoCollection
            Dim tackAuth As UserAuth.CTrackInfo

            allTrackList = device.DeviceData.Authentication.TrackCollection
            registTrackList = New UserAuth.CTrackInfoCollection

            For i As Integer = 0 To allTrackList.Count - 1
                tackAuth = allTrackList.Item(i)
                If tackAuth.EditFlag = CEnumDefine.EEditFlag.Modified Or _
                   tackAuth.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If (tackAuth.TrackSetting.TrackID Is Nothing) OrElse _
                       (tackAuth.TrackSetting.TrackID.Equals(String.Empty)) Then
                        tackAuth.TrackSetting.TrackID = "0"
                    End If
                    registTrackList.Add(tackAuth.Copy)
                End If
            Next

            Return registTrackList
        End Function

        ''' <summary>
        ''' Appended tracks only, with the same live "0" substitution as CreateRegistTrackList.
        ''' </summary>
        Public Shared Function CreateAppendTrackList(ByVal device As v4.DataObjectV345.CDevice) _
            As UserAuth.CTrackInfoCollection
            Dim allTrackList As UserAuth.CTrackInfoCollection
            Dim appendTrackList As UserAuth.CTrackInfoCollection
            Dim tackAuth As UserAuth.CTrackInfo

            allTrackList = device.DeviceData.Authentication.TrackCollection
            appendTrackList = New UserAuth.CTrackInfoCollection

            For i As Integer = 0 To allTrackList.Count - 1
                tackAuth = allTrackList.Item(i)
                If tackAuth.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If (tackAuth.TrackSetting.TrackID Is Nothing) OrElse _
                       (tackAuth.TrackSetting.TrackID.Equals(String.Empty)) Then
                        tackAuth.TrackSetting.TrackID = "0"
                    End If
                    appendTrackList.Add(tackAuth.Copy)
                End If
            Next

            Return appendTrackList
        End Function

        ''' <summary>
        ''' Returns copies of Deleted users that hold a real AuthNo. A user deleted before it ever
        ''' got a number is skipped, matching what GetRegisteredData counts as unregistered.
        ''' </summary>
        Public Shared Function CreateDeleteUserList(ByVal device As v4.DataObjectV345.CDevice) As UserAuth.CUserInfoCollection
            Dim allUserList As UserAuth.CUserInfoCollection
            Dim deleteUserList As UserAuth.CUserInfoCollection
            Dim userInfo As UserAuth.CUserInfo

            allUserList = device.DeviceData.Authentication.UserCollection
            deleteUserList = New UserAuth.CUserInfoCollection

            For i As Integer = 0 To allUserList.Count - 1
                userInfo = allUserList.Item(i)
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If (userInfo.AuthUserSetting.AuthNo IsNot Nothing) AndAlso _
                        (Not userInfo.AuthUserSetting.AuthNo.Equals(String.Empty)) AndAlso _
                        (Not userInfo.AuthUserSetting.AuthNo.Equals("0")) Then
                        deleteUserList.Add(userInfo.Copy)
                    End If
                End If
            Next

            Return deleteUserList

        End Function

        ''' <summary>情報を確認し公開用ボックスのユーザを作る</summary>
        ''' <param name="device">Deviceデータ</param>
        Public Shared Function CreateChangeToPublicUserList(ByVal device As v4.DataObjectV345.CDevice) As Box.CUserBoxList
            ' For each Deleted user with a real AuthNo, collects copies of every box in
            ' DeviceDataB02 that ItemByOwner matches on the user's UserName; users owning no box
            ' add nothing.
            Dim _UserCollection As UserAuth.CUserInfoCollection
            Dim _BoxList As Box.CUserBoxList
            Dim _BoxListTemp As Box.CUserBoxList
            _UserCollection = device.DeviceData.Authentication.UserCollection
            _BoxList = New Box.CUserBoxList

            For i As Integer = 0 To _UserCollection.Count - 1
                Dim _UserInfo As UserAuth.CUserInfo
                _UserInfo = _UserCollection.Item(i)
                If (_UserInfo.EditFlag = CEnumDefine.EEditFlag.Deleted) AndAlso _
                   (_UserInfo.AuthUserSetting.AuthNo IsNot Nothing) AndAlso _
                   (Not _UserInfo.AuthUserSetting.AuthNo.Equals(String.Empty)) AndAlso _
                   (Not _UserInfo.AuthUserSetting.AuthNo.Equals("0")) Then
                    Dim _AuthNumber As String

                    _AuthNumber = _UserInfo.AuthUserSetting.AuthNo
                    ' Boxes are found by UserName, not by AuthNo, so two deleted users with the
                    ' same name would each add the same boxes again.
                    _BoxListTemp = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByOwner(_UserInfo.AuthUserSetting.UserName)
                    For Each _BoxInfo As Box.CBoxInfo In _BoxListTemp
                        _BoxList.Add(_BoxInfo.Copy)
                    Next
                End If
            Next
            Return _BoxList
        End Function

        ''' <summary>
        ''' Track version of CreateChangeToPublicUserList: for each Deleted track with a real
        ''' TrackID, collects copies of the DeviceDataB02 boxes that ItemByTrackID returns for that
        ''' ID.
        ''' </summary>
        Public Shared Function CreateChangeGroupToPublicUserBoxList(ByVal device As v4.DataObjectV345.CDevice) As Box.CUserBoxList
            Dim _TrackCollection As UserAuth.CTrackInfoCollection
            Dim _BoxList As Box.CUserBoxList
            Dim _BoxListTemp As Box.CUserBoxList
            _TrackCollection = device.DeviceData.Authentication.TrackCollection
            _BoxList = New Box.CUserBoxList

            For i As Integer = 0 To _TrackCollection.Count - 1
                Dim _TrackInfo As UserAuth.CTrackInfo
                _TrackInfo = _TrackCollection.Item(i)
                If (_TrackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted) AndAlso _
                   (_TrackInfo.TrackSetting.TrackID IsNot Nothing) AndAlso _
                   (Not _TrackInfo.TrackSetting.TrackID.Equals(String.Empty)) AndAlso _
                   (Not _TrackInfo.TrackSetting.TrackID.Equals("0")) Then
                    Dim _TrackID As String

                    _TrackID = _TrackInfo.TrackSetting.TrackID
                    _BoxListTemp = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByTrackID(_TrackID)
                    For Each _BoxInfo As Box.CBoxInfo In _BoxListTemp
                        _BoxList.Add(_BoxInfo.Copy)
                    Next
                End If
            Next
            Return _BoxList
        End Function


        ''' <summary>
        ''' Returns copies of Deleted tracks whose TrackID is real; tracks never given a number need
        ''' no deletion and are left out.
        ''' </summary>
        Public Shared Function CreateDeleteTrackList(ByVal device As v4.DataObjectV345.CDevice) As UserAuth.CTrackInfoCollection
            Dim allTrackList As UserAuth.CTrackInfoCollection
            Dim deleteTrackList As UserAuth.CTrackInfoCollection
            Dim tackAuth As UserAuth.CTrackInfo

            allTrackList = device.DeviceData.Authentication.TrackCollection
            deleteTrackList = New UserAuth.CTrackInfoCollection

            For i As Integer = 0 To allTrackList.Count - 1
                tackAuth = allTrackList.Item(i)
                If tackAuth.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    If (tackAuth.TrackSetting.TrackID IsNot Nothing) AndAlso _
                       (Not tackAuth.TrackSetting.TrackID.Equals(String.Empty)) AndAlso _
                       (Not tackAuth.TrackSetting.TrackID.Equals("0")) Then
                        deleteTrackList.Add(tackAuth.Copy)
                    End If
                End If
            Next

            Return deleteTrackList

        End Function

        ''' <summary>
        ''' Copies AuthNo values from sourceUserList onto the matching entries of destUserList,
        ''' matching by UserName, and writes both AuthUserSetting.AuthNo and UserAuthData.AuthNo so
        ''' the two stay equal.
        ''' </summary>
        Public Shared Sub UpdateAuthNo(ByVal sourceUserList As _
                    UserAuth.CUserInfoCollection, ByVal destUserList As _
                    UserAuth.CUserInfoCollection)
            Dim hash As Hashtable = New Hashtable

            For Each sourceUserInfo As UserAuth.CUserInfo In sourceUserList
                ' When two source users share a name, the later one overwrites the earlier.
                ' UserName must not be Nothing, because Hashtable rejects a null key.
                hash.Item(sourceUserInfo.AuthUserSetting.UserName) = _
                        sourceUserInfo.AuthUserSetting.AuthNo
            Next

            For Each destUserInfo As UserAuth.CUserInfo In destUserList
                Dim authNo As String

                ' A name not in the table gives Nothing, which Convert.ToString turns into "". An
                ' empty source AuthNo also gives "", so in both cases the destination keeps its
                ' old numbers.
                authNo = Convert.ToString(hash.Item(destUserInfo.AuthUserSetting.UserName))
                If authNo.Length > 0 Then
                    destUserInfo.AuthUserSetting.AuthNo = authNo
                    destUserInfo.UserAuthData.AuthNo = authNo
                End If
            Next

        End Sub

        ''' <summary>
        ''' Creates one private box per user, each with a free box ID, skipping users whose box
        ''' limit is switched on with a value of 0 or less. existBoxList and bulletinBoardBoxIDList
        ''' are passed to GetEmptyBoxId to pick the IDs.
        ''' </summary>
        Public Shared Function CreateRegistBoxList(ByVal appendUserList As UserAuth.CUserInfoCollection, _
            ByVal existBoxList As Box.CUserBoxList, ByVal bulletinBoardBoxIDList As ArrayList) As Box.CUserBoxList
            Dim newBoxList As Box.CUserBoxList
            Dim newBoxIdList As ArrayList
            Dim boxInfo As Box.CBoxInfo

            newBoxList = New Box.CUserBoxList

            ' Nothing or an empty list returns an empty box list before GetEmptyBoxId is called,
            ' so no IDs are requested.
            If (appendUserList Is Nothing) OrElse (appendUserList.Count = 0) Then
                Return newBoxList
            End If

            ' One ID is requested per user and taken by position i, so a skipped user still uses
            ' up its ID. For example, with three users and the second limited to 0, boxes get the
            ' first and third IDs.
            newBoxIdList = existBoxList.GetEmptyBoxId(appendUserList.Count, _
                                                              bulletinBoardBoxIDList)

            For i As Integer = 0 To appendUserList.Count - 1
                Dim userInfo As UserAuth.CUserInfo

                userInfo = appendUserList.Item(i)

                ' ユーザーのボックス個数制限チェックをする 
                If (userInfo.EditFlag = CEnumDefine.EEditFlag.Appended) OrElse _
                   (userInfo.EditFlag = CEnumDefine.EEditFlag.Modified) Then
                    ' No limit, or a limit above zero, lets the box be made; users that are not
                    ' Appended or Modified never get a box even though an ID was set aside for
                    ' them.
                    If userInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn = False OrElse _
                        (userInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn And _
                         userInfo.AuthUserSetting.BoxNumberLimit.LimitValue > 0) Then

                        boxInfo = New Box.CBoxInfo
                        boxInfo.BoxID = Convert.ToString(newBoxIdList.Item(i))
                        boxInfo.CreateInf.UserName = userInfo.AuthUserSetting.UserName
                        ' The box is marked "Private", named after the user's AuthNo rather than
                        ' the user name, and gets ValidPassword "False".
                        boxInfo.ComInf.BoxAttribute.Attribute = "Private"
                        boxInfo.ComInf.BoxName = userInfo.AuthUserSetting.AuthNo
                        boxInfo.ValidPassword = Boolean.FalseString
                        newBoxList.Add(boxInfo.Copy)
                    End If
                End If
            Next

            Return newBoxList

        End Function
        ''' <summary>
        ''' 高セキュリティ設定時に認証設定を強制的に変更します
        ''' </summary>
        Public Shared Sub ForceChangeForSecurityHigh(ByVal security As AdminSetting.Permanent.CSecurity _
                                                    , ByVal authSetting As UserAuth.CAuthSetting)


            ' When high security is on, PublicUser, ListOn and NoAuthPrintOn are forced to the
            ' text "False" in place on authSetting. Otherwise nothing is changed, so earlier
            ' values are kept.
            If security.IsSerurityLevelHigh = True Then
                '高セキュリティの場合、
                authSetting.AuthMode.PublicUser = Boolean.FalseString
                authSetting.AuthMode.ListOn = Boolean.FalseString
                authSetting.CommonMode.NoAuthPrintOn = Boolean.FalseString
            End If
        End Sub


    End Class
End Namespace
