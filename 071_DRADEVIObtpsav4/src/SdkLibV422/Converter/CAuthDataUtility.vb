' Builds the user, track and box lists that are sent to a device. Each builder filters the
' device's edited authentication data by EditFlag and checks it against the DeviceDataB02 copy of
' the same device. Register builders keep Appended and Modified entries, append builders keep only
' Appended ones, and CreateDeleteUserList and CreateDeleteTrackList keep Deleted entries that have
' a real number. An AuthNo or TrackID that is Nothing, empty or "0" counts as unregistered
' everywhere, and several builders write "0" onto such an entry before copying it. The ForPackage
' variants give out free numbers from 1 to AuthCapability.MaxEntry, and UpdateAuthNo and
' CreateRegistBoxList carry AuthNo values over to newly added users and their private boxes.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common


Namespace SdkLibV422.Converter

    ''' <summary>
    ''' Holds only Shared members and keeps no state, so every method works only on the arguments
    ''' passed in. The register and append builders return new collections filled with Copy results,
    ''' and they write ID normalization and password clearing onto the input entries before copying
    ''' them.
    ''' </summary>
    Public Class CAuthDataUtility
        ''' <summary>
        ''' 一般認証ユーザーの登録用User一覧を作成する
        ''' </summary>
        ''' <param name="device">対象デバイス</param>
        ''' <returns>登録用User一覧</returns>
        ''' <remarks>
        ''' 編集フラグが登録、更新以外のユーザーを削除する。<br/>
        ''' </remarks>
        Public Shared Function CreateRegistUserList(ByVal device As DataObjectV422.CDevice) As CUserInfoCollection

            Dim userList As DataObjectV422.Device.UserAuth.CUserInfoCollection
            Dim userInfoB02 As DataObjectV422.Device.UserAuth.CUserInfo

            ' The edited user list comes from DeviceData, while DeviceDataB02 is read only to look
            ' up each user's counterpart for the password comparison below.
            userList = device.DeviceData.Authentication.UserCollection
            Dim registUserList As New DataObjectV422.Device.UserAuth.CUserInfoCollection

            For index As Integer = 0 To userList.Count - 1

                Dim userInfo As DataObjectV422.Device.UserAuth.CUserInfo = userList.Item(index)

                ' Only Appended and Modified users go on; Registered, Deleted and any other flag
                ' value are left out of the returned list.
                If userInfo.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified Then

                    ' A missing or empty AuthNo is written back as "0" on the entry itself. This
                    ' lets CInt below parse it, and the copy added later then carries "0" as well.
                    If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals(String.Empty) Then
                        userInfo.AuthUserSetting.AuthNo = "0"
                    End If

                    ' The B02 counterpart is found by the numeric AuthNo; for an unregistered user
                    ' that number is 0. When no match comes back, the password is kept as entered.
                    userInfoB02 = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))
                    ' The password is dropped only when the counterpart exists, a password was
                    ' entered, and both strings are equal. For example, "abc" against "abc" leaves
                    ' Nothing in the copy, while "abc" against "abd" keeps "abc".
                    If Not userInfoB02 Is Nothing AndAlso userInfo.AuthUserSetting.Password IsNot Nothing AndAlso userInfo.AuthUserSetting.Password.Equals(userInfoB02.AuthUserSetting.Password) Then
                        ' 大量設定ファイル、他デバイスインポートで他項目は同じでパスワードのみ異なる場合パスワードを変更したと扱われるため
                        ' パスワードは複合化された文字列を入れるため、変更後との文字列と一致した場合、
                        ' パスワードは共通という扱いのため、ここでとりのそぞく
                        userInfo.AuthUserSetting.Password = Nothing
                    End If

                    ' The Copy is taken after the AuthNo and password adjustments above, so the
                    ' returned entry carries both.
                    Call registUserList.Add(userInfo.Copy)

                End If

            Next

            Return registUserList
        End Function


        ''' <summary>
        ''' ICカードを出力しない設定で一般認証ユーザーの登録用User一覧を作成する
        ''' </summary>
        ''' <param name="device">対象デバイス</param>
        ''' <returns>登録用User一覧</returns>
        ''' <remarks>
        ''' 編集フラグが登録、更新以外のユーザーを削除する。<br/>
        ''' ICカードを出力しない設定で実行された場合に呼び出し<br/>
        ''' </remarks>
        Public Shared Function CreateRegistUserListOmitIcCard(ByVal device As DataObjectV422.CDevice) As CUserInfoCollection
            ' userInfoCheck is reset to True for each user and set to False only when the
            ' comparison below finds no difference. A False value keeps that user out of the
            ' result.
            Dim userInfoCheck As Boolean


            Dim userList As DataObjectV422.Device.UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim registUserList As New DataObjectV422.Device.UserAuth.CUserInfoCollection
            For index As Integer = 0 To userList.Count - 1

                userInfoCheck = True
                Dim userInfoA As DataObjectV422.Device.UserAuth.CUserInfo = userList.Item(index)

                ' Same Appended/Modified filter as CreateRegistUserList; entries with any other
                ' flag are skipped without being touched.
                If userInfoA.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended OrElse userInfoA.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified Then

                    ' Only Modified users that already hold a real AuthNo take the comparison
                    ' path. Appended users, even those that carry a number, and users whose AuthNo
                    ' is blank or "0" fall to the Else branch.
                    If userInfoA.AuthUserSetting.AuthNo IsNot Nothing AndAlso _
                        Not userInfoA.AuthUserSetting.AuthNo.Equals(String.Empty) AndAlso _
                        Not userInfoA.AuthUserSetting.AuthNo = "0" AndAlso _
                        userInfoA.EditFlag <> DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended Then

                        ' 対象

                        Dim userInfoB As DataObjectV422.Device.UserAuth.CUserInfo = userInfoA.Copy
                        ' The B02 counterpart is fetched by AuthNo, and the steps below expect one
                        ' to exist for each Modified user that reaches this point.
                        Dim userInfoAB02 As DataObjectV422.Device.UserAuth.CUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(userInfoA.AuthUserSetting.AuthNo))

                        ' Card and biometric values are blanked on both sides, and UserAuthData is
                        ' replaced with a fresh CUserAuthData. As a result, the Equals check below
                        ' looks only at the remaining settings. userInfoB is a Copy, so userInfoA
                        ' keeps its own card data.
                        userInfoB.AuthUserSetting.CardAuthData = String.Empty
                        userInfoAB02.AuthUserSetting.CardAuthData = String.Empty
                        userInfoB.AuthUserSetting.BiometricAuthData = String.Empty
                        userInfoAB02.AuthUserSetting.BiometricAuthData = String.Empty

                        userInfoB.UserAuthData = Nothing
                        userInfoAB02.UserAuthData = Nothing
                        userInfoB.UserAuthData = New DataObjectV422.Device.UserAuth.Parameter.CUserAuthData
                        userInfoAB02.UserAuthData = New DataObjectV422.Device.UserAuth.Parameter.CUserAuthData

                        ' If CUserInfo.Equals reports the two as equal, the user differs only in
                        ' IC card or biometric data, which this output omits, so the user is
                        ' skipped. For example, a user whose only edit was a new card value is
                        ' dropped, while a renamed user is kept.
                        If userInfoAB02.Equals(userInfoB) Then
                            ' パラメータに変更なし
                            userInfoCheck = False
                        End If

                    Else
                        ' Every user that skipped the comparison is sent with AuthNo "0", written
                        ' on the entry so the Copy added below carries it.
                        userInfoA.AuthUserSetting.AuthNo = "0"

                    End If

                    If userInfoCheck Then
                        ' The added Copy is taken from userInfoA, which still holds its card and
                        ' biometric fields, since only userInfoB and the B02 entry were blanked.
                        Call registUserList.Add(userInfoA.Copy)
                    End If
                End If

            Next

            Return registUserList
        End Function


        ''' <summary>
        ''' バイオメトリクスソース情報が存在する一般認証ユーザーの登録用User一覧を作成する
        ''' </summary>
        ''' <param name="sourceUserList">認証情報を未保持の登録済みユーザー一覧</param>
        ''' <param name="userList">登録用User一覧</param>
        ''' <returns>バイオメトリクス登録用のUser一覧</returns>
        ''' <remarks>
        ''' 編集フラグが登録の場合はバイオメトリクス情報が存在するユーザーを追加する。<br/>
        ''' 編集フラグが更新の場合は元データと登録データが異なる場合に追加する。<br/>
        ''' </remarks>
        Public Shared Function CreateBiometricRegiserUserList(ByVal sourceUserList As DataObjectV422.Device.UserAuth.CUserInfoCollection, ByVal userList As DataObjectV422.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection

            ' The result holds only users whose biometric AuthData has to be sent: new users that
            ' have data, and modified users whose data differs from the registered one.
            Dim registUserList As New DataObjectV422.Device.UserAuth.CUserInfoCollection

            ' Walks the list to register; sourceUserList is read only for Modified users, to find
            ' their registered state.
            For Each userInfoB As DataObjectV422.Device.UserAuth.CUserInfo In userList

                ' Users with Nothing or an empty AuthData are skipped whatever their flag. Those
                ' with a registered value are what CreateBiometricDeleteUserList picks up.
                If Not userInfoB.UserAuthData.AuthData Is Nothing AndAlso Not "".Equals(userInfoB.UserAuthData.AuthData) Then

                    ' Appended users that have data are always added. Registered, Deleted and
                    ' other flags fall through both branches and are not added.
                    If userInfoB.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended Then
                        Call registUserList.Add(userInfoB.Copy)
                    ElseIf userInfoB.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' The registered counterpart is found by AuthNo through Convert.ToInt32,
                        ' and the comparison below expects it to be found and to carry
                        ' UserAuthData.
                        Dim userInfoA As DataObjectV422.Device.UserAuth.CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfoB.AuthUserSetting.AuthNo))
                        ' Added only when the data changed. For example, "X1" against "X1" is
                        ' skipped and "X2" against "X1" is added; a registered value of Nothing
                        ' also counts as different, since String.Equals returns False for Nothing.
                        If Not userInfoB.UserAuthData.AuthData.Equals(userInfoA.UserAuthData.AuthData) Then
                            Call registUserList.Add(userInfoB.Copy)
                        End If
                    End If

                End If

            Next

            Return registUserList
        End Function


        ''' <summary>
        ''' ICカード認証情報が存在する一般認証ユーザーの登録用User一覧を作成する
        ''' </summary>
        ''' <param name="sourceUserList">認証情報を未保持の登録済みユーザー一覧</param>
        ''' <param name="userList">登録用User一覧</param>
        ''' <returns>ICカード認証登録用のUser一覧</returns>
        ''' <remarks>
        ''' 編集フラグが登録の場合はICカード認証情報が存在するユーザーを追加する。<br/>
        ''' 編集フラグが更新の場合は元データと登録データが異なる場合に追加する。<br/>
        ''' </remarks>
        Public Shared Function CreateIcCardRegiserUserList(ByVal sourceUserList As DataObjectV422.Device.UserAuth.CUserInfoCollection, ByVal userList As DataObjectV422.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection

            ' Applies the same rules as CreateBiometricRegiserUserList, also reading
            ' UserAuthData.AuthData, but produces the list used for IC card registration.
            Dim registUserList As New DataObjectV422.Device.UserAuth.CUserInfoCollection

            For Each userInfoB As DataObjectV422.Device.UserAuth.CUserInfo In userList

                ' Users without AuthData are skipped here and left for CreateIcCardDeleteUserList.
                If Not userInfoB.UserAuthData.AuthData Is Nothing AndAlso Not "".Equals(userInfoB.UserAuthData.AuthData) Then

                    If userInfoB.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended Then
                        Call registUserList.Add(userInfoB.Copy)
                    ElseIf userInfoB.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' The counterpart lookup by AuthNo expects the Modified user to exist in
                        ' sourceUserList.
                        Dim userInfoA As DataObjectV422.Device.UserAuth.CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfoB.AuthUserSetting.AuthNo))
                        ' A Modified user is added only when its AuthData differs from the
                        ' registered value.
                        If Not userInfoB.UserAuthData.AuthData.Equals(userInfoA.UserAuthData.AuthData) Then
                            Call registUserList.Add(userInfoB.Copy)
                        End If
                    End If

                End If

            Next

            Return registUserList
        End Function


        ''' <summary>
        ''' バイオメトリクス情報を削除する一般認証ユーザー一覧を作成する
        ''' </summary>
        ''' <param name="sourceUserList">登録済みユーザー一覧</param>
        ''' <param name="userList">対象User一覧</param>
        ''' <returns>バイオメトリクス削除用のUser一覧</returns>
        ''' <remarks>
        ''' 編集フラグが登録、削除以外に該当する場合は、更新時に情報が削除されたユーザーであれば抽出する。
        ''' </remarks>
        Public Shared Function CreateBiometricDeleteUserList(ByVal sourceUserList As DataObjectV422.Device.UserAuth.CUserInfoCollection, ByVal userList As DataObjectV422.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection

            ' Collects users whose auth data was removed in the edit while the registered copy
            ' still has some, so that data can be deleted from the device.
            Dim deleteUserList As New DataObjectV422.Device.UserAuth.CUserInfoCollection

            For Each userInfoB As DataObjectV422.Device.UserAuth.CUserInfo In userList

                ' Appended users have nothing registered yet, and Deleted users are removed
                ' entirely, so both are excluded; Modified, Registered and any other flag are
                ' examined.
                If Not userInfoB.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended AndAlso Not userInfoB.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted Then

                    ' Only users whose edited AuthData is Nothing or empty are candidates.
                    If userInfoB.UserAuthData.AuthData Is Nothing OrElse "".Equals(userInfoB.UserAuthData.AuthData) Then
                        ' The registered state is looked up by AuthNo; a user not found there
                        ' yields Nothing and is not added.
                        Dim userInfoA As DataObjectV422.Device.UserAuth.CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfoB.AuthUserSetting.AuthNo))
                        ' Only an empty string on the registered side keeps the user out. A
                        ' registered AuthData of Nothing still passes, because "".Equals(Nothing)
                        ' is False.
                        If Not userInfoA Is Nothing AndAlso Not userInfoA.UserAuthData Is Nothing AndAlso Not "".Equals(userInfoA.UserAuthData.AuthData) Then
                            ' The entry itself is added without calling Copy, unlike the register
                            ' builders.
                            Call deleteUserList.Add(userInfoB)
                        End If
                    End If

                End If

            Next

            Return deleteUserList
        End Function


        ''' <summary>
        ''' ICカード認証情報を削除する一般認証ユーザー一覧を作成する
        ''' </summary>
        ''' <param name="sourceUserList">登録済みユーザー一覧</param>
        ''' <param name="userList">対象User一覧</param>
        ''' <returns>ICカード認証削除用のUser一覧</returns>
        ''' <remarks>
        ''' 編集フラグが登録、削除以外に該当する場合は、更新時に情報が削除されたユーザーであれば抽出する。
        ''' </remarks>
        Public Shared Function CreateIcCardDeleteUserList(ByVal sourceUserList As DataObjectV422.Device.UserAuth.CUserInfoCollection, ByVal userList As DataObjectV422.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection

            ' Applies the same selection as CreateBiometricDeleteUserList, producing the IC card
            ' deletion list.
            Dim deleteUserList As New DataObjectV422.Device.UserAuth.CUserInfoCollection

            For Each userInfoB As DataObjectV422.Device.UserAuth.CUserInfo In userList

                If Not userInfoB.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended AndAlso Not userInfoB.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted Then

                    ' A candidate must have lost its edited AuthData, that is, it is now Nothing
                    ' or empty.
                    If userInfoB.UserAuthData.AuthData Is Nothing OrElse "".Equals(userInfoB.UserAuthData.AuthData) Then
                        Dim userInfoA As DataObjectV422.Device.UserAuth.CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfoB.AuthUserSetting.AuthNo))
                        ' The user is added when the registered entry exists, has UserAuthData and
                        ' its AuthData is not the empty string.
                        If Not userInfoA Is Nothing AndAlso Not userInfoA.UserAuthData Is Nothing AndAlso Not "".Equals(userInfoA.UserAuthData.AuthData) Then
                            Call deleteUserList.Add(userInfoB)
                        End If
                    End If

                End If

            Next

            Return deleteUserList
        End Function


        ''' <summary>
        ''' 一般認証ユーザーの新規登録用User一覧を作成する
        ''' </summary>
        ''' <param name="device">対象デバイス</param>
        ''' <returns>登録用User一覧</returns>
        ''' <remarks>
        ''' 編集フラグが登録のユーザーを削除する。<br/>
        ''' </remarks>
        Public Shared Function CreateAppendUserList(ByVal device As DataObjectV422.CDevice) As CUserInfoCollection

            Dim userList As DataObjectV422.Device.UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim appendUserList As New DataObjectV422.Device.UserAuth.CUserInfoCollection

            For index As Integer = 0 To userList.Count - 1
                Dim userInfo As DataObjectV422.Device.UserAuth.CUserInfo = userList.Item(index)
                ' Only Appended users are taken; Modified users are handled by the register
                ' builders.
                If userInfo.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended Then

                    ' A blank AuthNo becomes "0" on the entry, so the copy marks the user as not
                    ' yet numbered.
                    If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals(String.Empty) Then
                        userInfo.AuthUserSetting.AuthNo = "0"
                    End If
                    ' The copy is taken after normalization, so every entry in the result has a
                    ' non-empty AuthNo.
                    Call appendUserList.Add(userInfo.Copy)

                End If
            Next

            Return appendUserList
        End Function


        ''' <summary>
        ''' 登録済みagent情報を抜き出す
        ''' </summary>
        ''' <returns>登録済みagent一覧</returns>
        ''' <remarks>
        ''' 処理を行いたいagent一覧から登録済みのagent項目を抽出し返す。<br/>
        ''' </remarks>
        Public Shared Function GetRegisteredData(ByVal _UserInfoCollection As CUserInfoCollection) As CUserInfoCollection
            ' Reads the passed collection without writing to it; only copies of the kept entries
            ' reach the result.
            Dim oUserInfoCollection As CUserInfoCollection = _UserInfoCollection

            Dim oResultCollection As New CUserInfoCollection

            For lIndex As Integer = 0 To oUserInfoCollection.Count - 1
                Dim oUserInfo As CUserInfo = oUserInfoCollection.Item(lIndex)
                Dim sAuthNo As String = oUserInfo.AuthUserSetting.AuthNo
                ' Entries whose AuthNo is Nothing, empty or "0" are treated as unregistered and
                ' skipped. For example, AuthNo values "0", "" and "12" keep only the "12" entry.
                If sAuthNo Is Nothing OrElse sAuthNo.Equals(String.Empty) OrElse sAuthNo.Equals("0") Then
                    Continue For
                End If
                ' The kept entry is added as a Copy.
                Call oResultCollection.Add(oUserInfo.Copy)
            Next

            Return oResultCollection
        End Function


        ''' <summary>
        ''' 登録済みagent情報を抜き出す
        ''' </summary>
        ''' <returns>登録済みagent一覧</returns>
        ''' <remarks>
        ''' 処理を行いたいagent一覧から登録済みのagent項目を抽出し返す。<br/>
        ''' </remarks>
        Public Shared Function GetRegisteredData(ByVal _TrackInfoCollection As DataObjectV422.Device.UserAuth.CTrackInfoCollection) As DataObjectV422.Device.UserAuth.CTrackInfoCollection
            ' Track overload of GetRegisteredData; it keys on TrackSetting.TrackID instead of
            ' AuthNo.
            Dim oTrackInfoCollection As CTrackInfoCollection = _TrackInfoCollection

            Dim oResultCollection As New CTrackInfoCollection

            For lIndex As Integer = 0 To oTrackInfoCollection.Count - 1
                Dim oTrackInfo As CTrackInfo = oTrackInfoCollection.Item(lIndex)
                Dim sTrackID As String = oTrackInfo.TrackSetting.TrackID
                ' A TrackID that is Nothing, empty or "0" marks an unregistered track, which is
                ' skipped.
                If sTrackID Is Nothing OrElse sTrackID.Equals(String.Empty) OrElse sTrackID.Equals("0") Then
                    Continue For
                End If
                Call oResultCollection.Add(oTrackInfo.Copy)
            Next

            Return oResultCollection
        End Function


        ''' <summary>
        ''' 共通認証設定からパブリックユーザー設定情報を作成する
        ''' </summary>
        ''' <returns>パブリックユーザー設定情報</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPublicUserSetting(ByVal _AuthSetting As CAuthSetting) As CUserInfo
            ' A new CUserInfo is created so that the public user setting can be passed where a
            ' user entry is expected.
            Dim oUserInfo As New CUserInfo
            ' Only AuthUserSetting is filled, from a Copy of PublicUserSetting; every other member
            ' keeps what New gives it.
            oUserInfo.AuthUserSetting = _AuthSetting.PublicUserSetting.Copy
            Return oUserInfo
        End Function


        ''' <summary>
        ''' 共通認証設定からパブリックユーザー設定情報を作成する
        ''' </summary>
        ''' <param name="device">対象デバイス</param>
        ''' <returns>登録用パブリックユーザー設定情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistPublicUserSetting(ByVal device As DataObjectV422.CDevice) As CUserInfo
            Dim userInfo As New DataObjectV422.Device.UserAuth.CUserInfo
            ' Same as GetPublicUserSetting, but reads the AuthSetting from the device's edited
            ' DeviceData.
            userInfo.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy

            Return userInfo
        End Function


        ''' <summary>
        ''' 部門認証ユーザーの登録用Track一覧を作成する
        ''' </summary>
        ''' <param name="device">対象デバイス</param>
        ''' <returns>登録用Track一覧</returns>
        ''' <remarks>
        ''' 編集フラグが登録、更新以外のTrackを削除する。<br/>
        ''' </remarks>
        Public Shared Function CreateRegistTrackList(ByVal device As DataObjectV422.CDevice) As CTrackInfoCollection

            ' The edited tracks come from DeviceData; DeviceDataB02 supplies the counterpart for
            ' the password comparison.
            Dim trackList As DataObjectV422.Device.UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection

            Dim registTrackList As New DataObjectV422.Device.UserAuth.CTrackInfoCollection

            For index As Integer = 0 To trackList.Count - 1
                Dim trackInfo As DataObjectV422.Device.UserAuth.CTrackInfo = trackList.Item(index)
                Dim trackInfoB02 As DataObjectV422.Device.UserAuth.CTrackInfo

                ' Only Modified and Appended tracks are returned; Registered and Deleted ones are
                ' left out.
                If trackInfo.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified Or _
                    trackInfo.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended Then

                    ' A blank TrackID is written back as "0" so that the CInt lookup below parses
                    ' it.
                    If trackInfo.TrackSetting.TrackID Is Nothing OrElse trackInfo.TrackSetting.TrackID.Equals(String.Empty) Then
                        trackInfo.TrackSetting.TrackID = "0"
                    End If

                    ' The B02 counterpart is found by numeric TrackID; an unnumbered track looks
                    ' up 0.
                    trackInfoB02 = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CInt(trackInfo.TrackSetting.TrackID))
                    ' The track password is cleared only when the counterpart exists and the
                    ' entered password equals its stored one. A different or missing entered
                    ' password is kept unchanged.
                    If Not trackInfoB02 Is Nothing AndAlso trackInfo.TrackSetting.TrackPassword IsNot Nothing AndAlso trackInfo.TrackSetting.TrackPassword.Equals(trackInfoB02.TrackSetting.TrackPassword) Then
                        ' 大量設定ファイル、他デバイスインポートで他項目は同じでパスワードのみ異なる場合パスワードを変更したと扱われるため
                        ' パスワードは複合化された文字列を入れるため、変更後との文字列と一致した場合、
                        ' パスワードは共通という扱いのため、ここでとりのそぞく
                        trackInfo.TrackSetting.TrackPassword = Nothing
                    End If

                    ' The copy reflects the TrackID and password adjustments made above.
                    Call registTrackList.Add(trackInfo.Copy)

                End If
            Next

            Return registTrackList

        End Function


        ''' <summary>
        ''' 部門認証ユーザーの新規登録用Track一覧を作成する
        ''' </summary>
        ''' <param name="device">対象デバイス</param>
        ''' <returns>登録用Track一覧</returns>
        ''' <remarks>
        ''' 編集フラグが登録以外のTrackを削除する。<br/>
        ''' </remarks>
        Public Shared Function CreateAppendTrackList(ByVal device As DataObjectV422.CDevice) As CTrackInfoCollection

            Dim trackList As DataObjectV422.Device.UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection

            Dim appendTrackList As New DataObjectV422.Device.UserAuth.CTrackInfoCollection

            For index As Integer = 0 To trackList.Count - 1
                Dim trackInfo As DataObjectV422.Device.UserAuth.CTrackInfo = trackList.Item(index)
                ' Only Appended tracks are taken for new registration.
                If trackInfo.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended Then

                    ' A blank TrackID becomes "0" before the copy is taken.
                    If trackInfo.TrackSetting.TrackID Is Nothing OrElse trackInfo.TrackSetting.TrackID.Equals(String.Empty) Then
                        trackInfo.TrackSetting.TrackID = "0"
                    End If
                    Call appendTrackList.Add(trackInfo.Copy)

                End If
            Next

            Return appendTrackList
        End Function


        ''' <summary>
        ''' 一般認証ユーザーの削除用User一覧を作成する
        ''' </summary>
        ''' <param name="device">対象デバイス</param>
        ''' <returns>削除用User一覧</returns>
        ''' <remarks>
        ''' 編集フラグが削除以外のユーザーを削除する。<br/>
        ''' </remarks>
        Public Shared Function CreateDeleteUserList(ByVal device As DataObjectV422.CDevice) As CUserInfoCollection

            Dim userList As DataObjectV422.Device.UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim deleteUserList As New DataObjectV422.Device.UserAuth.CUserInfoCollection

            For index As Integer = 0 To userList.Count - 1
                Dim userInfo As DataObjectV422.Device.UserAuth.CUserInfo = userList.Item(index)

                ' Only users flagged Deleted are considered.
                If userInfo.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted Then

                    ' A Deleted user with no real AuthNo is left out, since there is no device
                    ' number to delete it by.
                    If userInfo.AuthUserSetting.AuthNo IsNot Nothing AndAlso _
                        Not userInfo.AuthUserSetting.AuthNo.Equals(String.Empty) AndAlso _
                        Not userInfo.AuthUserSetting.AuthNo.Equals("0") Then

                        ' The result holds copies of Deleted users with real AuthNo values.
                        Call deleteUserList.Add(userInfo.Copy)
                    End If

                End If

            Next

            Return deleteUserList
        End Function


        ''' <summary>
        ''' agent一覧からパブリックボックスへ移行するBox一覧を作成する
        ''' </summary>
        ''' <param name="device">対象デバイス</param>
        ''' <returns>パブリックボックスへ移行するBox一覧</returns>
        ''' <remarks>
        ''' Box一覧を取得し削除するBoxのowner属性と一致しているboxを抽出する<br/>
        ''' </remarks>
        Public Shared Function CreateChangeToPublicUserList(ByVal device As DataObjectV422.CDevice) As CUserBoxList

            ' Users are read from the edited data, while boxes are read from DeviceDataB02.
            Dim userInfoCollection As DataObjectV422.Device.UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim boxCollection As CUserBoxList = New CUserBoxList()
            For lIndex As Integer = 0 To userInfoCollection.Count - 1
                Dim userInfo As CUserInfo = userInfoCollection.Item(lIndex)
                ' Only Deleted users contribute boxes.
                If (Not userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted) Then
                    Continue For
                End If
                Dim userID As String = userInfo.AuthUserSetting.AuthNo
                ' Users without a real AuthNo are skipped, so their boxes are never collected.
                If userID Is Nothing OrElse userID.Equals("") OrElse userID.Equals("0") Then
                    Continue For
                End If
                ' Boxes are matched on owner user name, not AuthNo. For example, a deleted user
                ' named A who owns two boxes adds two copies, and a deleted user with no boxes
                ' adds none.
                Dim deleteBoxList As CUserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByOwner(userInfo.AuthUserSetting.UserName)
                ' Each matching box is added as a Copy; two deleted users with the same name would
                ' add the same boxes twice.
                For Each boxInfo As CBoxInfo In deleteBoxList
                    Call boxCollection.Add(boxInfo.Copy())
                Next
            Next
            Return boxCollection
        End Function


        ''' <summary>
        ''' グループ認証で削除するユーザーに取り扱われているBox一覧を作成する
        ''' </summary>
        ''' <param name="device">対象デバイス</param>
        ''' <returns>パブリックボックスと取り扱われているBox一覧</returns>
        ''' <remarks>
        ''' Box一覧を取得し削除するTrackIDと一致しているboxを抽出する<br/>
        ''' </remarks>
        Public Shared Function CreateChangeGroupToPublicUserBoxList(ByVal device As DataObjectV422.CDevice) As CUserBoxList
            ' Works like CreateChangeToPublicUserList, but for deleted tracks, matching boxes by
            ' TrackID.
            Dim trackCollection As DataObjectV422.Device.UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim boxCollection As CUserBoxList = New CUserBoxList()
            For lIndex As Integer = 0 To trackCollection.Count - 1
                Dim trackInfo As DataObjectV422.Device.UserAuth.CTrackInfo = trackCollection.Item(lIndex)
                ' Only Deleted tracks are considered.
                If (Not trackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted) Then
                    Continue For
                End If
                Dim trackID As String = trackInfo.TrackSetting.TrackID
                ' Tracks with no real TrackID are skipped.
                If trackID Is Nothing OrElse trackID.Equals("") OrElse trackID.Equals("0") Then
                    Continue For
                End If
                ' The TrackID string is passed as-is to ItemByTrackID on the B02 box list.
                Dim deleteBoxList As CUserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByTrackID(trackID)
                For Each boxInfo As CBoxInfo In deleteBoxList
                    Call boxCollection.Add(boxInfo.Copy())
                Next
            Next
            Return boxCollection
        End Function


        ''' <summary>
        ''' 部門認証ユーザーの削除用Track一覧を作成する
        ''' </summary>
        ''' <param name="device">対象デバイス</param>
        ''' <returns>削除用Track一覧</returns>
        ''' <remarks>
        ''' 編集フラグが削除のTrackを削除する。<br/>
        ''' </remarks>
        Public Shared Function CreateDeleteTrackList(ByVal device As DataObjectV422.CDevice) As CTrackInfoCollection

            Dim trackList As DataObjectV422.Device.UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection

            Dim deleteTrackList As New DataObjectV422.Device.UserAuth.CTrackInfoCollection

            For index As Integer = 0 To trackList.Count - 1
                Dim trackInfo As DataObjectV422.Device.UserAuth.CTrackInfo = trackList.Item(index)

                ' Only tracks flagged Deleted are considered.
                If trackInfo.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted Then

                    ' A Deleted track whose TrackID is Nothing, empty or "0" is left out, since
                    ' there is no number to delete it by.
                    If Not trackInfo.TrackSetting.TrackID Is Nothing AndAlso _
                        Not trackInfo.TrackSetting.TrackID.Equals(String.Empty) AndAlso _
                        Not trackInfo.TrackSetting.TrackID.Equals("0") Then

                        Call deleteTrackList.Add(trackInfo.Copy)
                    End If
                End If

            Next

            Return deleteTrackList
        End Function


        ''' <summary>
        ''' ユーザー名で一致する登録前後のUserのAuthNoを一致するよう更新する
        ''' </summary>
        ''' <param name="sourceUserList">全ユーザー一覧</param>
        ''' <param name="destUserList">新規登録対象のユーザー一覧</param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateAuthNo(ByVal sourceUserList As DataObjectV422.Device.UserAuth.CUserInfoCollection, ByVal destUserList As DataObjectV422.Device.UserAuth.CUserInfoCollection)

            ' Maps user name to AuthNo. Because Hashtable keys cannot be Nothing, every UserName
            ' in both lists must be set.
            Dim checkTable As New Hashtable

            For Each sourceUserInfo As DataObjectV422.Device.UserAuth.CUserInfo In sourceUserList
                ' A later source entry with the same user name overwrites an earlier one, so the
                ' last AuthNo wins.
                checkTable(sourceUserInfo.AuthUserSetting.UserName) = sourceUserInfo.AuthUserSetting.AuthNo
            Next

            Dim ret As String

            For Each destUserInfo As DataObjectV422.Device.UserAuth.CUserInfo In destUserList
                ' An unmatched name yields Nothing from the Hashtable, which Convert.ToString
                ' turns into an empty string.
                ret = Convert.ToString(checkTable(destUserInfo.AuthUserSetting.UserName))
                ' Only names found in the source with a non-empty AuthNo update the destination.
                ' For example, source {A→"5"} updates a new user A to "5", while user B keeps its
                ' value.
                If ret.Length > 0 Then
                    destUserInfo.AuthUserSetting.AuthNo = ret
                    ' Both AuthUserSetting and UserAuthData are given the same number, so they
                    ' stay in step.
                    destUserInfo.UserAuthData.AuthNo = ret
                End If
            Next
        End Sub


        ''' <summary>
        ''' User登録後にBoxを更新する
        ''' </summary>
        ''' <param name="appendUserList">新規登録ユーザー一覧</param>
        ''' <param name="existBoxList">既存BOXリスト</param>
        ''' <param name="bulletinBoardBoxIDList">CXを掲示板ボックスとするリスト</param>
        ''' <returns>登録後Box一覧</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistBoxList(ByVal appendUserList As CUserInfoCollection, ByVal existBoxList As CUserBoxList, ByVal bulletinBoardBoxIDList As ArrayList) As CUserBoxList

            Dim registBoxList As New CUserBoxList
            ' With no new users there is nothing to allocate, so an empty list is returned before
            ' GetEmptyBoxId is called.
            If appendUserList Is Nothing OrElse appendUserList.Count = 0 Then
                Return registBoxList
            End If
            ' Asks for one free box ID per new user while respecting the bulletin board ID list.
            ' The i-th ID is meant for the i-th user.
            Dim emptyBoxIdList As ArrayList = existBoxList.GetEmptyBoxId(appendUserList.Count, bulletinBoardBoxIDList)

            For index As Integer = 0 To appendUserList.Count - 1

                Dim userInfo As CUserInfo = appendUserList.Item(index)
                ' Only Appended or Modified entries get a box; other entries leave their reserved
                ' ID unused.
                If (userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Modified) Then
                    ' And binds tighter than OrElse here, so a box is made when the limit is off,
                    ' or when it is on with LimitValue above 0. For example, IsLimitOn True with
                    ' LimitValue 0 produces no box.
                    If userInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn = False OrElse _
                       userInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn = True And userInfo.AuthUserSetting.BoxNumberLimit.LimitValue > 0 Then
                        ' Box数制限なし or Box作成可能数がある場合のみBox追加

                        Dim boxInfo As CBoxInfo = New CBoxInfo

                        ' The ID is taken at the user's own index, so skipped users leave gaps
                        ' rather than shifting the IDs that later users receive.
                        boxInfo.BoxID = Convert.ToString(emptyBoxIdList.Item(index))
                        ' The box is created as a Private box owned by the user name and named
                        ' after the AuthNo, so AuthNo should already hold its final value, which
                        ' UpdateAuthNo can fill from a user list.
                        boxInfo.CreateInf.UserName = userInfo.AuthUserSetting.UserName
                        boxInfo.ComInf.BoxAttribute.Attribute = "Private"
                        boxInfo.ComInf.BoxName = userInfo.AuthUserSetting.AuthNo
                        boxInfo.ValidPassword = Boolean.FalseString

                        Call registBoxList.Add(boxInfo.Copy)

                    End If
                End If
            Next

            Return registBoxList

        End Function


        ''' <summary>
        ''' パッケージ登録を考慮したセキュリティレベルに応じて変更が必要な運用項目を変更する
        ''' </summary>
        ''' <param name="security">セキュリティ設定</param>
        ''' <param name="authSetting">パッケージ登録データの認証設定を総称する</param>
        ''' <remarks></remarks>
        Public Shared Sub ForceChangeForSecurityHigh(ByVal security As DataObjectV422.Device.AdminSetting.Permanent.CSecurity, ByVal authSetting As DataObjectV422.Device.UserAuth.CAuthSetting)

            ' When the security level is not high, authSetting is left unchanged.
            If Not security.IsSerurityLevelHigh() Then
                ' Low時は変更対象はない
                Return
            End If

            ' At high security, public user access, the user list and printing without
            ' authentication are all turned off, each written as the "False" string.
            authSetting.AuthMode.PublicUser = Boolean.FalseString
            authSetting.AuthMode.ListOn = Boolean.FalseString
            authSetting.CommonMode.NoAuthPrintOn = Boolean.FalseString

        End Sub

        ''' <summary>
        ''' パッケージ登録を考慮した運用項目の制限「送り先ロックモード」に応じて、変更が必要な運用項目を変更する
        ''' </summary>
        ''' <param name="OperationLevel"></param>
        ''' <param name="BeforeAuthSetting"></param>
        ''' <param name="AfterAuthSetting"></param>
        ''' <remarks></remarks>
        Public Shared Sub ForceChangeForFromAddress(ByVal OperationLevel As DataObjectV422.Device.AdminSetting.Permanent.COperationLevel, ByVal BeforeAuthSetting As DataObjectV422.Device.UserAuth.CAuthSetting, ByVal AfterAuthSetting As DataObjectV422.Device.UserAuth.CAuthSetting)

            ' The Sub returns early unless the previous SimpleAuthenticateMode is None or
            ' UserAuth. Past that check, every ElseIf and Else branch holds no statements, so each
            ' call that gets through sets FromAddressLock2 to "PriorityUserAddr", whatever the new
            ' mode is.
            If Not (BeforeAuthSetting.SimpleAuthenticateMode = DataObjectV422.Device.UserAuth.CAuthSetting.EAuthModeSimple.None _
               OrElse BeforeAuthSetting.SimpleAuthenticateMode = DataObjectV422.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth _
               OrElse BeforeAuthSetting.SimpleAuthenticateMode = DataObjectV422.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth) Then
                ' 変更前が「認証情報を用いず制限する」「本人アドレスのみ」「制限しない」でない場合は通常は選択できない
                Return
            ElseIf AfterAuthSetting.SimpleAuthenticateMode = DataObjectV422.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth _
                OrElse AfterAuthSetting.SimpleAuthenticateMode = DataObjectV422.Device.UserAuth.CAuthSetting.EAuthModeSimple.None Then
                ' 変更後が「本人アドレスのみ」「制限しない」の場合は「本人アドレスのみ」のみ選択可能
                ' 「本人アドレスのみ」のみ選択可能な場合は「アドレス帳アドレス優先+個人アドレス利用」が選択された場合のみ
                ' 処理を行う。
            ElseIf AfterAuthSetting.SimpleAuthenticateMode = DataObjectV422.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth Then
                ' 変更後が「共通アドレス帳のみ」の場合は選択不可であるため処理を行わない
            Else
                ' 変更後が「アドレス帳アドレス優先+個人アドレス利用」「ローカルアドレス帳優先+個人アドレス利用」の場合「共通アドレス帳優先」が選択されたない場合は
                ' 処理を行わない
            End If

            ' 送り先ロック2を以下のように設定
            ' ・アドレス帳アドレス優先+個人アドレス利用 → Noが変更する場合にダイアログが表示される場合のロジック内で設定処理
            '     ダイアログを無視し、一番上の項目の「本人アドレスのみに制限する。」が選択された場合は「送り先ロック2」のMFPの値は現状の「アドレス帳を優先する」のまま
            '     「アドレス帳を優先する」は共通アドレス帳のみ編集を許可し、個人アドレスは編集を許可しないため、
            '     もし仮に、「共通アドレス帳も含めて制限する」「制限しない」を選択した場合でも、対象手段が選択できない。
            ' 　　「本人アドレスのみに制限する。」を選択された場合に「本人アドレスのみに制限する」⇒「本人に設定されているメールアドレスのみ編集を許可する」に変更するように対応
            ' ・ローカルアドレス帳優先+個人アドレス  → Noが変更する場合にダイアログが表示される場合のロジック内で設定処理
            '     ダイアログを無視し、一番上の項目の「本人アドレスのみに制限する。」が選択された場合は「送り先ロック2」のMFPの値は「仲は空欄」のまま
            '     @change対応（4.1.791.0）で、すでに「本人アドレスのみに制限する。」が選択されたときは「優先するアドレス帳に本人アドレスを含む」を選択させるよう仕様変更がなされているため
            '     本人アドレスのみに制限する。」が選択された場合に「優先するアドレス帳に本人アドレスを含む」に変更するように対応
            ' なお、dialogseleckbutton3以上が選択された場合は変更しない

            OperationLevel.FromAddressLock2 = "PriorityUserAddr"
        End Sub


        ''' <summary>
        ''' パッケージ登録を考慮した部門認証ユーザーの登録用Track一覧を作成する
        ''' </summary>
        ''' <param name="device">対象デバイス</param>
        ''' <returns>登録用Track一覧</returns>
        ''' <remarks>
        ''' 編集フラグが登録、更新以外のTrackを削除する。<br/>
        ''' TrackIDが未設定のTrackには空いているTrackIDを割り当てる。<br/>
        ''' </remarks>
        Public Shared Function CreateRegistTrackListForPackage(ByVal device As DataObjectV422.CDevice) As CTrackInfoCollection

            ' Builds the same result as CreateRegistTrackList, but first gives free TrackIDs to
            ' unnumbered Modified and Appended tracks.
            Dim emptyTrackIdList As List(Of Integer)
            Dim registTrackList As DataObjectV422.Device.UserAuth.CTrackInfoCollection
            Dim trackID As Integer
            Dim maxEntry As Integer
            Dim trackInfoB02 As DataObjectV422.Device.UserAuth.CTrackInfo
            Dim trackList As DataObjectV422.Device.UserAuth.CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection

            registTrackList = New DataObjectV422.Device.UserAuth.CTrackInfoCollection
            emptyTrackIdList = New List(Of Integer)
            ' trackID serves only as the TryParse output in the loop that removes used IDs.
            trackID = 0

            ' 登録可能なTrackIDの一覧を作成
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, maxEntry) Then
                ' Candidates are 1 to MaxEntry. If MaxEntry does not parse, the list stays empty
                ' and unnumbered tracks keep "0".
                For id As Integer = 1 To maxEntry
                    Call emptyTrackIdList.Add(id)
                Next
            End If

            ' 使用中のTrackIDを一覧から除く
            For index As Integer = 0 To trackList.Count - 1
                ' The first pass normalizes blank TrackIDs and removes IDs in use from the free
                ' list.
                Dim trackInfo As DataObjectV422.Device.UserAuth.CTrackInfo = trackList.Item(index)

                ' Blank IDs become "0" here for every flag, before the second pass tests for "0".
                If trackInfo.TrackSetting.TrackID Is Nothing OrElse trackInfo.TrackSetting.TrackID.Equals(String.Empty) Then
                    trackInfo.TrackSetting.TrackID = "0"
                Else
                    ' Only Modified and Registered tracks reserve their ID. Appended or Deleted
                    ' tracks that have a number do not, so that number can be handed to another
                    ' track.
                    Select Case trackInfo.EditFlag
                        Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case Else
                            ' Tracks with any other flag reserve nothing and move to the next
                            ' entry.
                            Continue For
                    End Select

                    ' A non-numeric TrackID is ignored, and List.Remove does nothing for a number
                    ' outside 1 to MaxEntry.
                    If Integer.TryParse(trackInfo.TrackSetting.TrackID, trackID) Then
                        Call emptyTrackIdList.Remove(trackID)
                    End If
                End If
            Next

            For index As Integer = 0 To trackList.Count - 1
                Dim trackInfo As DataObjectV422.Device.UserAuth.CTrackInfo = trackList.Item(index)

                If trackInfo.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified Or _
                    trackInfo.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended Then

                    ' Only tracks still at "0" get a number, and always the lowest free one. For
                    ' example, with MaxEntry 5 and IDs 1 and 3 in use, the free list is 2, 4, 5,
                    ' so the first new track gets "2" and the next gets "4".
                    If trackInfo.TrackSetting.TrackID = "0" AndAlso emptyTrackIdList.Count > 0 Then
                        ' 空いているTrackIDを割り当てる
                        trackInfo.TrackSetting.TrackID = emptyTrackIdList(0).ToString()
                        ' Removing the ID that was just given keeps two new tracks from receiving
                        ' the same number.
                        Call emptyTrackIdList.RemoveAt(0)
                    End If

                    ' The lookup uses the possibly newly assigned ID, so a new track can match a
                    ' B02 track that already holds that number.
                    trackInfoB02 = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CInt(trackInfo.TrackSetting.TrackID))
                    ' The password is cleared when the B02 track exists and its stored password
                    ' equals the entered one.
                    If Not trackInfoB02 Is Nothing AndAlso _
                        Not trackInfo.TrackSetting.TrackPassword Is Nothing AndAlso _
                        trackInfo.TrackSetting.TrackPassword.Equals(trackInfoB02.TrackSetting.TrackPassword) Then
                        ' パスワードが変更前と一致した場合は共通という扱いのため、ここで取り除く
                        trackInfo.TrackSetting.TrackPassword = Nothing
                    End If

                    ' The copy carries the assigned TrackID and the adjusted password.
                    Call registTrackList.Add(trackInfo.Copy)

                End If
            Next

            Return registTrackList

        End Function


        ''' <summary>
        ''' パッケージ登録を考慮した一般認証ユーザーの登録用User一覧を作成する
        ''' </summary>
        ''' <param name="device">対象デバイス</param>
        ''' <returns>登録用User一覧</returns>
        ''' <remarks>
        ''' 編集フラグが登録、更新以外のユーザーを削除する。<br/>
        ''' </remarks>
        Public Shared Function CreateRegistUserListForPackage(ByVal device As DataObjectV422.CDevice) As CUserInfoCollection

            Dim registUserList As DataObjectV422.Device.UserAuth.CUserInfoCollection
            Dim userInfoB02 As DataObjectV422.Device.UserAuth.CUserInfo
            Dim userList As DataObjectV422.Device.UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection

            registUserList = New DataObjectV422.Device.UserAuth.CUserInfoCollection

            For index As Integer = 0 To userList.Count - 1

                Dim userInfo As DataObjectV422.Device.UserAuth.CUserInfo = userList.Item(index)

                ' Only Appended and Modified users are sent; AuthNo is left as-is here.
                If userInfo.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified Then

                    ' Because no blank-to-"0" step comes first, CInt expects AuthNo to already be
                    ' numeric.
                    userInfoB02 = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))
                    ' The password is removed when the B02 user exists and its stored password
                    ' equals the entered one.
                    If Not userInfoB02 Is Nothing AndAlso _
                        Not userInfo.AuthUserSetting.Password Is Nothing AndAlso _
                        userInfo.AuthUserSetting.Password.Equals(userInfoB02.AuthUserSetting.Password) Then
                        ' パスワードが変更前と一致した場合は共通という扱いのため、ここで取り除く
                        userInfo.AuthUserSetting.Password = Nothing
                    End If

                    ' The copy reflects the password adjustment made above.
                    Call registUserList.Add(userInfo.Copy)

                End If

            Next

            Return registUserList
        End Function


        ''' <summary>
        ''' パッケージ登録を考慮し、ICカードを出力しない設定で一般認証ユーザーの登録用User一覧を作成する
        ''' </summary>
        ''' <param name="device">対象デバイス</param>
        ''' <returns>登録用User一覧</returns>
        ''' <remarks>
        ''' 編集フラグが登録、更新以外のユーザーを削除する。<br/>
        ''' AuthNoが未設定のユーザーには空いているAuthNoを割り当てる。<br/>
        ''' </remarks>
        Public Shared Function CreateRegistUserListOmitIcCardForPackage(ByVal device As DataObjectV422.CDevice) As CUserInfoCollection

            ' Free AuthNo values go into a List(Of Integer), which is filled from MaxEntry and
            ' shrunk as numbers are used.
            Dim emptyAuthNoList As New List(Of Integer)
            Dim registUserList As DataObjectV422.Device.UserAuth.CUserInfoCollection
            Dim userInfoCheck As Boolean
            Dim authNo As Integer = 0
            Dim maxEntry As Integer
            Dim userList As DataObjectV422.Device.UserAuth.CUserInfoCollection = device.DeviceData.Authentication.UserCollection

            registUserList = New DataObjectV422.Device.UserAuth.CUserInfoCollection

            ' 登録可能なAuthNoの一覧を作成
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, maxEntry) Then
                ' Candidates are 1 to MaxEntry; if MaxEntry does not parse, no number is assigned
                ' below.
                For id As Integer = 1 To maxEntry
                    Call emptyAuthNoList.Add(id)
                Next
            End If

            ' 使用中のAuthNoを一覧から除く
            For index As Integer = 0 To userList.Count - 1
                Dim userInfo As DataObjectV422.Device.UserAuth.CUserInfo = userList.Item(index)

                ' Blank and "0" AuthNo values are written as "0" and reserve nothing.
                If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse _
                    userInfo.AuthUserSetting.AuthNo.Equals(String.Empty) OrElse _
                    userInfo.AuthUserSetting.AuthNo = "0" Then
                    userInfo.AuthUserSetting.AuthNo = "0"
                    Continue For
                End If

                ' Only Modified and Registered users reserve their AuthNo; Appended or Deleted
                ' users that have a number do not.
                Select Case userInfo.EditFlag
                    Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, _
                         DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                    Case Else
                        Continue For
                End Select

                ' A non-numeric AuthNo is ignored, and removing a number not in the list has no
                ' effect.
                If Integer.TryParse(userInfo.AuthUserSetting.AuthNo, authNo) Then
                    Call emptyAuthNoList.Remove(authNo)
                End If
            Next

            For index As Integer = 0 To userList.Count - 1

                userInfoCheck = True
                Dim userInfoA As DataObjectV422.Device.UserAuth.CUserInfo = userList.Item(index)

                ' The second pass repeats the logic of CreateRegistUserListOmitIcCard, except that
                ' the Else branch assigns free numbers.
                If userInfoA.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended OrElse userInfoA.EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified Then

                    ' Modified users with a real AuthNo go through the comparison; all other
                    ' Appended or Modified users fall to the numbering branch.
                    If userInfoA.AuthUserSetting.AuthNo IsNot Nothing AndAlso _
                        Not userInfoA.AuthUserSetting.AuthNo.Equals(String.Empty) AndAlso _
                        Not userInfoA.AuthUserSetting.AuthNo = "0" AndAlso _
                        userInfoA.EditFlag <> DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended Then

                        ' 対象

                        Dim userInfoB As DataObjectV422.Device.UserAuth.CUserInfo = userInfoA.Copy
                        ' The B02 counterpart is expected to exist for each Modified user with a
                        ' real AuthNo.
                        Dim userInfoAB02 As DataObjectV422.Device.UserAuth.CUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(userInfoA.AuthUserSetting.AuthNo))

                        ' Card and biometric fields are blanked on the copy and on the B02 entry,
                        ' so Equals compares only the other settings.
                        userInfoB.AuthUserSetting.CardAuthData = String.Empty
                        userInfoAB02.AuthUserSetting.CardAuthData = String.Empty
                        userInfoB.AuthUserSetting.BiometricAuthData = String.Empty
                        userInfoAB02.AuthUserSetting.BiometricAuthData = String.Empty

                        userInfoB.UserAuthData = Nothing
                        userInfoAB02.UserAuthData = Nothing
                        userInfoB.UserAuthData = New DataObjectV422.Device.UserAuth.Parameter.CUserAuthData
                        userInfoAB02.UserAuthData = New DataObjectV422.Device.UserAuth.Parameter.CUserAuthData

                        ' If Equals finds no other difference, the user is left out of the result.
                        If userInfoAB02.Equals(userInfoB) Then
                            ' パラメータに変更なし
                            userInfoCheck = False
                        End If

                    Else
                        ' An unnumbered user gets the lowest free AuthNo. For example, with
                        ' MaxEntry 3 and AuthNo 2 in use, new users get "1" and then "3", and a
                        ' fourth keeps its current value.
                        If emptyAuthNoList.Count > 0 Then
                            ' 空いているAuthNoを割り当てる
                            userInfoA.AuthUserSetting.AuthNo = emptyAuthNoList(0).ToString()
                            ' The assigned number is removed so that no later user in this loop
                            ' receives it.
                            Call emptyAuthNoList.RemoveAt(0)
                        End If

                    End If

                    If userInfoCheck Then
                        ' The added Copy carries any AuthNo assigned above, along with the user's
                        ' own card and biometric data.
                        Call registUserList.Add(userInfoA.Copy)
                    End If
                End If

            Next

            Return registUserList
        End Function

    End Class

End Namespace
