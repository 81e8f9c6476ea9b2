' Prepares the lists of users and tracks to register, append or delete by reading edit flags in
' DeviceData. Where a before value is needed, it looks up the matching entry in DeviceDataB02 by
' AuthNo or TrackID. Several Create* functions write into the live DeviceData entries before
' copying them. They default a blank AuthNo or TrackID to "0", clear passwords that equal the
' before value, and in the ForPackage variants give out the smallest unused ID from 1 to MaxEntry.
' Other members pick biometric or IC card changes between two user lists, collect boxes of deleted
' users or tracks, copy AuthNo by user name, plan private boxes for new users, and force
' authentication settings for high security or track modes.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box

Namespace SdkLibV41.Converter
    ''' <summary>
    ''' Every member is Shared and keeps no state. Some functions change the DeviceData objects they
    ''' read, so callers see those changes after the call.
    ''' </summary>
    Public Class CAuthDataUtility

        ''' <summary>
        ''' 登録ユーザーリストを生成する
        ''' </summary>
        ''' <returns>ユーザー情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserList(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.UserAuth.CUserInfoCollection
            ' Only Appended and Modified users are sent. Each result item is a copy taken after
            ' the AuthNo and password changes below have been written into DeviceData.
            Dim currentUserList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim registUserList As New CUserInfoCollection
            Dim beforeUserInfo As CUserInfo

            For intUser As Integer = 0 To currentUserList.Count - 1
                Dim userInfo As CUserInfo = currentUserList.Item(intUser)

                ' 変更が無ければスルー
                If (userInfo.EditFlag <> DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended AndAlso _
                    userInfo.EditFlag <> DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                    Continue For
                End If

                ' A blank AuthNo becomes "0" in DeviceData itself, not just in the copy, so CInt
                ' below has a number to parse. Any other non-numeric AuthNo makes CInt throw.
                If (userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals("")) Then
                    userInfo.AuthUserSetting.AuthNo = "0"
                End If

                ' The before user is found by number. A user whose AuthNo was edited is therefore
                ' compared with a different before entry, or with none.
                beforeUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))
                ' beforeUserInfoがnullなら登録直後のはずなのでスルー
                If (Not (beforeUserInfo Is Nothing)) Then
                    '登録前のパスワードと登録直後のパスワードが同じ場合(*が8文字の場合)は
                    'パスワード変更無しと判断し、メソッドコール時にパスワードがnullの場合
                    '内部でパスワードの黒隠しを行うのでパスワードをnullに設定する
                    If (userInfo.AuthUserSetting.Password IsNot Nothing AndAlso userInfo.AuthUserSetting.Password.Equals(beforeUserInfo.AuthUserSetting.Password)) Then
                        ' Example: a before password "********" and a current "********" give
                        ' Nothing in both DeviceData and the copy, while a current "abc" is sent
                        ' as "abc". A password that is already Nothing stays Nothing.
                        userInfo.AuthUserSetting.Password = Nothing
                    End If
                End If

                ' The user is added even when no before user exists, which is how newly added
                ' users get through.
                registUserList.Add(userInfo.Copy)
            Next

            Return registUserList
        End Function

        ''' <summary>
        ''' （外部認証機器がlectureでない場合のみ）登録ユーザーリストを生成する
        ''' </summary>
        ''' <returns>ユーザー情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserListOmitIcCard(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.UserAuth.CUserInfoCollection
            ' This variant decides from a field-by-field compare whether a Modified user changed,
            ' leaving out card and biometric data.
            Dim currentUserList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim registUserList As New CUserInfoCollection
            Dim beforeUserInfo As CUserInfo

            '×で消されたカードがカード認証_基本構造に１件でもありる場合、カード認証_外部構造の登録・削除は
            '行わないように対応を行っている。
            'しかしながら、処理は都度最終更新時刻（カード認証_基本)を取得し確認しているため、時間をおいて
            '同じデータを自動更新を行うと毎回「ユーザ～の登録・削除」を実施する事となってしまう。
            '不具合修正としては、ICカード認証に連動しての情報を削除した場合、連動した設定を行う対象の更新チェックには
            'カード認証_外部構造の最終更新のみでチェックする。
            Dim userInfo As CUserInfo
            Dim infomation As CUserInfo
            ' registFlg is reset to True for each user and is cleared only when the comparison
            ' below finds no difference.
            Dim registFlg As Boolean

            For intUser As Integer = 0 To currentUserList.Count - 1
                registFlg = True
                userInfo = currentUserList.Item(intUser)

                ' 変更が無ければスルー
                If (userInfo.EditFlag <> DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended AndAlso _
                    userInfo.EditFlag <> DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                    ' Users that are Registered, NotRegistered or Deleted are skipped and never
                    ' reach the comparison.
                    Continue For
                End If

                'ユーザ番号が未設定の場合は0を設定する
                '追加シートから変更なしでページを跨ぐと、カード認証_外部の値が設定されていない(ブランク/0)にも関わらず。チェック処理をかけ差分があるにも関わらず登録されない時があるため追加
                '取得した番号が0の場合でも登録を行い、0の場合は許可・遮断の0から対象177の遮断が解除される不具合があった為処理を追加。
                If (userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals("") OrElse _
                    userInfo.AuthUserSetting.AuthNo = "0" OrElse userInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended) Then
                    ' Users with a blank or "0" AuthNo, and every Appended user, are always
                    ' registered with AuthNo "0" written into DeviceData. This overwrites any
                    ' number an Appended user already had.
                    userInfo.AuthUserSetting.AuthNo = "0"
                Else
                    ' The comparison runs on copies, with card data, biometric data and
                    ' UserAuthData neutralised on both sides. A user whose only change is IC card
                    ' or biometric data therefore counts as unchanged and is left out.
                    infomation = userInfo.Copy()
                    beforeUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))
                    If beforeUserInfo IsNot Nothing Then
                    beforeUserInfo = beforeUserInfo.Copy
                    infomation.AuthUserSetting.CardAuthData = ""
                    beforeUserInfo.AuthUserSetting.CardAuthData = ""
                    infomation.AuthUserSetting.BiometricAuthData = ""
                    beforeUserInfo.AuthUserSetting.BiometricAuthData = ""

                    infomation.UserAuthData = Nothing
                    beforeUserInfo.UserAuthData = Nothing

                    infomation.UserAuthData = New CUserAuthData
                    beforeUserInfo.UserAuthData = New CUserAuthData
                    ' Equal here means equal under CUserInfo.Equals over the remaining fields, and
                    ' equal users get no register call. When no before user is found, registFlg
                    ' stays True.
                    If beforeUserInfo.Equals(infomation) Then registFlg = False
                    End If
                End If

                ' Unlike CreateRegistUserList, passwords are not cleared here. The added copy
                ' still holds the real card and biometric data, because only the comparison copies
                ' were blanked.
                If registFlg = True Then registUserList.Add(userInfo.Copy)

            Next

            Return registUserList
        End Function

        ''' <summary>
        ''' 生体認証登録ユーザーリストを生成する
        ''' </summary>
        ''' <param name="sourceUserList">基準のユーザーリスト</param>
        ''' <param name="userList">対象のユーザーリスト</param>
        ''' <returns>生体認証登録対象ユーザーリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateBiometricRegiserUserList(ByVal sourceUserList As DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal userList As DataObjectV41.Device.UserAuth.CUserInfoCollection) As DataObjectV41.Device.UserAuth.CUserInfoCollection

            ' userList holds the edited users and sourceUserList the reference state. Only users
            ' whose UserAuthData.AuthData is neither Nothing nor "" are considered.
            Dim userAuthList As New CUserInfoCollection
            Dim userAuth As CUserInfo
            Dim sourceUserAuth As CUserInfo

            For Each userAuth In userList
                If Not userAuth.UserAuthData.AuthData Is Nothing Then
                    '生体認証データが設定されていない場合スルー
                    If "".Equals(userAuth.UserAuthData.AuthData) Then
                        Continue For
                    End If

                    '新規登録の場合は登録対象
                    If userAuth.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended Then
                        ' An Appended user with data is always registered, without any lookup in
                        ' the source list.
                        userAuthList.Add(userAuth.Copy)
                        Continue For
                    End If

                    ' A Modified user is compared with the source user of the same AuthNo, found
                    ' via Convert.ToInt32. Example: source "A1" and current "A1" is skipped as
                    ' unchanged, while current "B2" is added. Registered and Deleted users are
                    ' never added.
                    If userAuth.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' 編集フラグが編集でも、生体認証データに変更が無ければスルー
                        sourceUserAuth = sourceUserList.ItemByAuthNo(Convert.ToInt32(userAuth.AuthUserSetting.AuthNo))

                        If userAuth.UserAuthData.AuthData.Equals(sourceUserAuth.UserAuthData.AuthData) Then
                            '変更なし
                            Continue For
                        End If
                        userAuthList.Add(userAuth.Copy)
                        Continue For
                    End If
                End If
            Next

            Return userAuthList
        End Function

        ''' <summary>
        ''' ICカード認証登録ユーザーリストを生成する
        ''' </summary>
        ''' <param name="sourceUserList">基準のユーザーリスト</param>
        ''' <param name="userList">対象のユーザーリスト</param>
        ''' <returns>ICカード認証登録対象ユーザーリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateIcCardRegiserUserList(ByVal sourceUserList As DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal userList As DataObjectV41.Device.UserAuth.CUserInfoCollection) As DataObjectV41.Device.UserAuth.CUserInfoCollection

            ' Same body as CreateBiometricRegiserUserList; which kind of authentication data the
            ' two lists carry depends on the caller.
            Dim userAuthList As New CUserInfoCollection
            Dim userAuth As CUserInfo
            Dim sourceUserAuth As CUserInfo

            For Each userAuth In userList
                If Not userAuth.UserAuthData.AuthData Is Nothing Then
                    'ICカード認証データが設定されていない場合スルー
                    If "".Equals(userAuth.UserAuthData.AuthData) Then
                        Continue For
                    End If

                    '新規登録の場合は登録対象
                    If userAuth.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended Then
                        userAuthList.Add(userAuth.Copy)
                        Continue For
                    End If

                    If userAuth.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' 編集フラグが編集でも、ICカード認証データに変更が無ければスルー
                        sourceUserAuth = sourceUserList.ItemByAuthNo(Convert.ToInt32(userAuth.AuthUserSetting.AuthNo))

                        If userAuth.UserAuthData.AuthData.Equals(sourceUserAuth.UserAuthData.AuthData) Then
                            '変更なし
                            Continue For
                        End If
                        userAuthList.Add(userAuth.Copy)
                        Continue For
                    End If
                End If
            Next

            Return userAuthList
        End Function

        ''' <summary>
        ''' 生体認証削除ユーザーリストを生成する
        ''' </summary>
        ''' <param name="sourceUserList">基準のユーザーリスト</param>
        ''' <param name="userList">対象のユーザーリスト</param>
        ''' <returns>生体認証削除対象ユーザーリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateBiometricDeleteUserList(ByVal sourceUserList As DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal userList As DataObjectV41.Device.UserAuth.CUserInfoCollection) As DataObjectV41.Device.UserAuth.CUserInfoCollection
            ' A user is listed for deletion when its AuthData is now empty but the source user
            ' with the same AuthNo had some.
            Dim deleteUserList As New DataObjectV41.Device.UserAuth.CUserInfoCollection
            Dim sourceUserAuth As CUserInfo

            For Each userAuth As CUserInfo In userList

                '新規登録の場合は何もしない
                If userAuth.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                    userAuth.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    ' Appended and Deleted users are skipped, so only Registered, Modified and
                    ' other flags reach the data check.
                    Continue For
                End If

                '生体認証に設定がない場合は、削除処理を行う
                If userAuth.UserAuthData.AuthData Is Nothing OrElse _
                        "".Equals(userAuth.UserAuthData.AuthData) Then
                    ' Example: current AuthData "" with source AuthData "A1" is added. A source
                    ' AuthData of Nothing also passes the test, because "".Equals(Nothing) is
                    ' False, while a missing source user or a source UserAuthData of Nothing adds
                    ' nothing.
                    sourceUserAuth = sourceUserList.ItemByAuthNo(Convert.ToInt32(userAuth.AuthUserSetting.AuthNo))
                    If (Not (sourceUserAuth Is Nothing)) Then
                        'データが設定されていたときは、削除処理を行う
                        If Not (sourceUserAuth.UserAuthData Is Nothing) Then
                            If Not "".Equals(sourceUserAuth.UserAuthData.AuthData) Then
                                ' The userList object itself is added, not a Copy, so the result
                                ' shares its items with userList.
                                deleteUserList.Add(userAuth)
                            End If
                        End If
                    End If
                End If

            Next

            Return deleteUserList
        End Function

        ''' <summary>
        ''' Icカード認証削除ユーザーリストを生成する
        ''' </summary>
        ''' <param name="sourceUserList">基準のユーザーリスト</param>
        ''' <param name="userList">対象のユーザーリスト</param>
        ''' <returns>ICカード認証削除対象ユーザーリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateIcCardDeleteUserList(ByVal sourceUserList As DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal userList As DataObjectV41.Device.UserAuth.CUserInfoCollection) As DataObjectV41.Device.UserAuth.CUserInfoCollection
            ' Same rules as CreateBiometricDeleteUserList: the data is empty now, was present in
            ' the source user, and the user is neither Appended nor Deleted.
            Dim deleteUserList As New DataObjectV41.Device.UserAuth.CUserInfoCollection
            Dim sourceUserAuth As CUserInfo

            For Each userAuth As CUserInfo In userList

                '新規登録の場合は何もしない
                If userAuth.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                    userAuth.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    Continue For
                End If

                'ICカード認証に設定がない場合は、削除処理を行う
                If userAuth.UserAuthData.AuthData Is Nothing OrElse _
                        "".Equals(userAuth.UserAuthData.AuthData) Then
                    sourceUserAuth = sourceUserList.ItemByAuthNo(Convert.ToInt32(userAuth.AuthUserSetting.AuthNo))
                    If (Not (sourceUserAuth Is Nothing)) Then
                        If Not (sourceUserAuth.UserAuthData Is Nothing) Then
                            'データが設定されていたときは、削除処理を行う
                            If Not "".Equals(sourceUserAuth.UserAuthData.AuthData) Then
                                ' As in the biometric variant, the userList object itself is added
                                ' rather than a copy.
                                deleteUserList.Add(userAuth)
                            End If
                        End If
                    End If
                End If

            Next

            Return deleteUserList
        End Function

        ''' <summary>
        ''' 追加登録ユーザーリストを生成する
        ''' </summary>
        ''' <returns>ユーザー情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateAppendUserList(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.UserAuth.CUserInfoCollection
            ' Collects Appended users only and never looks at the before data.
            Dim currentUserList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim appendUserList As New CUserInfoCollection

            For intUser As Integer = 0 To currentUserList.Count - 1
                Dim userInfo As CUserInfo = currentUserList.Item(intUser)
                If (userInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended) Then
                    If (userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals("")) Then
                        ' The blank AuthNo is defaulted to "0" on the DeviceData user, so the copy
                        ' and the live entry agree.
                        userInfo.AuthUserSetting.AuthNo = "0"
                    End If

                    appendUserList.Add(userInfo.Copy)
                End If
            Next

            Return appendUserList
        End Function

        ''' <summary>
        ''' 登録済が判断可能なデータのみのユーザーリストを返す
        ''' </summary>
        ''' <param name="_UserInfoCollection">複写対象ユーザーコレクション</param>
        ''' <returns>ユーザー情報</returns>
        ''' <remarks></remarks>
        Public Shared Function GetRegisteredData(ByVal _UserInfoCollection As DataObjectV41.Device.UserAuth.CUserInfoCollection) As DataObjectV41.Device.UserAuth.CUserInfoCollection
            ' Keeps users whose AuthNo is a real device number and drops Nothing, "" and "0",
            ' whatever the EditFlag. Example: AuthNo "5" flagged Deleted is kept, while AuthNo "0"
            ' flagged Appended is dropped.
            Dim rtnVal As New CUserInfoCollection
            ' This variable refers to the same collection as the argument; only the kept items are
            ' copied.
            Dim cloneUserInfoCollection As CUserInfoCollection = _UserInfoCollection
            Dim userInfo As CUserInfo
            Dim authNo As String

            For intUser As Integer = 0 To cloneUserInfoCollection.Count - 1
                userInfo = cloneUserInfoCollection.Item(intUser)
                authNo = userInfo.AuthUserSetting.AuthNo
                If Not (authNo Is Nothing) Then
                    If Not (authNo.Equals("")) Then
                        If Not (authNo.Equals("0")) Then
                            rtnVal.Add(userInfo.Copy)
                        End If
                    End If
                End If
            Next
            Return rtnVal
        End Function

        ''' <summary>
        ''' 登録済が判断可能なデータのみのトラックリストを返す
        ''' </summary>
        ''' <param name="_TrackInfoCollection">複写対象トラックコレクション</param>
        ''' <returns>ユーザー情報</returns>
        ''' <remarks></remarks>
        Public Shared Function GetRegisteredData(ByVal _TrackInfoCollection As DataObjectV41.Device.UserAuth.CTrackInfoCollection) As DataObjectV41.Device.UserAuth.CTrackInfoCollection
            ' Same filter for tracks, by TrackID: Nothing, "" and "0" are dropped, and every other
            ' ID is copied in, whatever its flag.
            Dim rtnVal As New CTrackInfoCollection
            Dim cloneTrackInfoCollection As CTrackInfoCollection = _TrackInfoCollection
            Dim trackInfo As CTrackInfo
            Dim trackID As String

            For intUser As Integer = 0 To cloneTrackInfoCollection.Count - 1
                trackInfo = cloneTrackInfoCollection.Item(intUser)
                trackID = trackInfo.TrackSetting.TrackID
                If Not (trackID Is Nothing) Then
                    If Not (trackID.Equals("")) Then
                        If Not (trackID.Equals("0")) Then
                            rtnVal.Add(trackInfo.Copy)
                        End If
                    End If
                End If
            Next
            Return rtnVal
        End Function

        ''' <summary>
        ''' 公開ユーザーの認証設定をシリアライズ可能な型で取得する
        ''' </summary>
        ''' <param name="_AuthSetting">複写対象認証設定</param>
        ''' <returns>認証設定情報</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPublicUserSetting(ByVal _AuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting) As DataObjectV41.Device.UserAuth.CUserInfo
            ' Only AuthUserSetting is filled, with a copy of the public user setting; every other
            ' field keeps the value a new CUserInfo starts with.
            Dim rtnVal As New CUserInfo
            rtnVal.AuthUserSetting = _AuthSetting.PublicUserSetting.Copy

            Return rtnVal
        End Function

        ''' <summary>
        ''' 登録ユーザーリストを生成する
        ''' </summary>
        ''' <returns>ユーザー情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistPublicUserSetting(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.UserAuth.CUserInfo
            ' Wraps DeviceData's public user setting the same way as GetPublicUserSetting and
            ' returns it whatever its edit state.
            Dim userInfo As New CUserInfo
            userInfo.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy

            Return userInfo
        End Function

        ''' <summary>
        ''' 登録トラックリストを生成する
        ''' </summary>
        ''' <returns>トラック情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistTrackList(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.UserAuth.CTrackInfoCollection
            ' The track counterpart of CreateRegistUserList, keyed by TrackID with TrackPassword
            ' in place of Password.
            Dim currentTrackList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim registTrackList As New CTrackInfoCollection
            Dim beforeTrackInfo As CTrackInfo

            For intTrack As Integer = 0 To currentTrackList.Count - 1
                Dim trackInfo As CTrackInfo = currentTrackList.Item(intTrack)

                ' Only Modified or Appended tracks are sent. Or evaluates both tests, which gives
                ' the same result here as OrElse.
                If (trackInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified Or trackInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended) Then
                    If (trackInfo.TrackSetting.TrackID Is Nothing OrElse trackInfo.TrackSetting.TrackID.Equals("")) Then
                        ' A blank TrackID becomes "0" in DeviceData so that CInt on the next line
                        ' can parse it.
                        trackInfo.TrackSetting.TrackID = "0"
                    End If

                    beforeTrackInfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CInt(trackInfo.TrackSetting.TrackID))
                    ' beforeUserInfoがnullなら登録直後のはずなのでスルー
                    If (Not (beforeTrackInfo Is Nothing)) Then
                        '登録前のパスワードと登録直後のパスワードが同じ場合(*が8文字の場合)は
                        'パスワード変更無しと判断し、メソッドコール時にパスワードがnullの場合
                        '内部でパスワードの黒隠しを行うのでパスワードをnullに設定する
                        If (trackInfo.TrackSetting.TrackPassword IsNot Nothing AndAlso trackInfo.TrackSetting.TrackPassword.Equals(beforeTrackInfo.TrackSetting.TrackPassword)) Then
                            ' A password equal to the before track's password becomes Nothing in
                            ' DeviceData and in the copy. A different password, or a track with no
                            ' before entry, is sent as it is.
                            trackInfo.TrackSetting.TrackPassword = Nothing
                        End If
                    End If

                    registTrackList.Add(trackInfo.Copy)
                End If
            Next
            Return registTrackList
        End Function

        ''' <summary>
        ''' 追加登録トラックリストを生成する
        ''' </summary>
        ''' <returns>トラック情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateAppendTrackList(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.UserAuth.CTrackInfoCollection
            ' Collects Appended tracks only, defaulting a blank TrackID to "0" in DeviceData
            ' before copying.
            Dim currentTrackList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim appendTrackList As New CTrackInfoCollection

            For intTrack As Integer = 0 To currentTrackList.Count - 1
                Dim trackInfo As CTrackInfo = currentTrackList.Item(intTrack)
                If (trackInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended) Then
                    If (trackInfo.TrackSetting.TrackID Is Nothing OrElse trackInfo.TrackSetting.TrackID.Equals("")) Then
                        trackInfo.TrackSetting.TrackID = "0"
                    End If
                    appendTrackList.Add(trackInfo.Copy)
                End If
            Next
            Return appendTrackList
        End Function


        ''' <summary>
        ''' 削除リストを生成する
        ''' </summary>
        ''' <returns>削除情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteUserList(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.UserAuth.CUserInfoCollection
            ' Deleted users are sent only if they carry a device number. A Deleted user with
            ' AuthNo Nothing, "" or "0" has no number to delete by and is dropped.
            Dim currentUserList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim deleteUserList As New CUserInfoCollection

            For intUser As Integer = 0 To currentUserList.Count - 1
                Dim userInfo As CUserInfo = currentUserList.Item(intUser)
                If (userInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                    If (Not (userInfo.AuthUserSetting.AuthNo Is Nothing)) Then
                        If (Not (userInfo.AuthUserSetting.AuthNo.Equals(""))) Then
                            If (Not (userInfo.AuthUserSetting.AuthNo.Equals("0"))) Then
                                deleteUserList.Add(userInfo.Copy)
                            End If
                        End If
                    End If
                End If
            Next

            Return deleteUserList
        End Function

        ''' <summary>
        ''' (認証機能構造で)ユーザー削除時のボックス変換リストを作成で、本メソッドは変換リストを作成する。
        ''' </summary>
        ''' <param name="device">比較デバイス</param>
        ''' <returns>ボックス情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateChangeToPublicUserList(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.Box.CUserBoxList
            ' For each Deleted user with a real AuthNo, every box from the before data whose owner
            ' matches the user name is copied into the result.
            Dim currentUserList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim retVal As New CUserBoxList

            For intUser As Integer = 0 To currentUserList.Count - 1
                Dim userInfo As CUserInfo = currentUserList.Item(intUser)
                If (userInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                    If (Not (userInfo.AuthUserSetting.AuthNo Is Nothing)) Then
                        If (Not (userInfo.AuthUserSetting.AuthNo.Equals(""))) Then
                            If (Not (userInfo.AuthUserSetting.AuthNo.Equals("0"))) Then
                                Dim authno As String = userInfo.AuthUserSetting.AuthNo
                                ' Boxes are looked up in DeviceDataB02 by user name. Two deleted
                                ' users with the same name would both add the boxes that
                                ' ItemByOwner returns, so those boxes appear twice.
                                Dim listCol As CUserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByOwner(userInfo.AuthUserSetting.UserName)   'タスク#58304② 
                                For Each info As CBoxInfo In listCol
                                    retVal.Add(info.Copy)
                                Next
                            End If
                        End If
                    End If
                End If
            Next
            Return retVal
        End Function
        ''' <summary>
        ''' (認証機能構造でで)トラックを公開ユーザーに変換する場合のボックス変換リストを作成する
        ''' </summary>
        ''' <param name="device">比較デバイス</param>
        ''' <returns>ボックス情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateChangeGroupToPublicUserBoxList(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.Box.CUserBoxList

            ' The track counterpart: boxes of each Deleted track with a real TrackID are collected
            ' from the before data.
            Dim currentTrackColl As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim retVal As New CUserBoxList

            For intTrack As Integer = 0 To currentTrackColl.Count - 1
                Dim trackInfo As CTrackInfo = currentTrackColl.Item(intTrack)
                If (trackInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                    If (Not (trackInfo.TrackSetting.TrackID Is Nothing)) Then
                        If (Not (trackInfo.TrackSetting.TrackID.Equals(""))) Then
                            If (Not (trackInfo.TrackSetting.TrackID.Equals("0"))) Then
                                Dim authno As String = trackInfo.TrackSetting.TrackID
                                ' ItemByTrackID receives the TrackID string as it stands, with no
                                ' CInt conversion.
                                Dim ListCol As CUserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByTrackID(authno)   'タスク#58304② 
                                For Each info As CBoxInfo In ListCol
                                    retVal.Add(info.Copy)
                                Next
                            End If
                        End If
                    End If
                End If
            Next

            Return retVal
        End Function

        ''' <summary>
        ''' 削除トラックリストを生成する
        ''' </summary>
        ''' <returns>削除情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteTrackList(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.UserAuth.CTrackInfoCollection
            ' Deleted tracks are sent only when their TrackID is not Nothing, "" or "0".
            Dim currentUserList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim deleteTrackList As New CTrackInfoCollection

            For intUser As Integer = 0 To currentUserList.Count - 1
                Dim trackInfo As CTrackInfo = currentUserList.Item(intUser)
                If (trackInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                    If (Not (trackInfo.TrackSetting.TrackID Is Nothing)) Then
                        If (Not (trackInfo.TrackSetting.TrackID.Equals(""))) Then
                            If (Not (trackInfo.TrackSetting.TrackID.Equals("0"))) Then
                                deleteTrackList.Add(trackInfo.Copy)
                            End If
                        End If
                    End If
                End If
            Next

            Return deleteTrackList
        End Function

        ''' <summary>
        ''' 認証No更新
        ''' </summary>
        ''' <param name="sourceUserList">更新元のユーザーリスト</param>
        ''' <param name="destUserList">更新対象のユーザーリスト</param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateAuthNo(ByVal sourceUserList As DataObjectV41.Device.UserAuth.CUserInfoCollection, _
            ByVal destUserList As DataObjectV41.Device.UserAuth.CUserInfoCollection)
            ' Builds a map from user name to AuthNo out of sourceUserList; for a repeated name,
            ' the last source entry wins.
            Dim authCache As New Hashtable
            Dim authNo As String
            For Each source As CUserInfo In sourceUserList
                authCache(source.AuthUserSetting.UserName) = source.AuthUserSetting.AuthNo
            Next


            For Each dest As CUserInfo In destUserList
                ' Convert.ToString of a missing key gives "". Destination users whose name is not
                ' in the source, or whose source AuthNo is empty, keep their AuthNo.
                authNo = Convert.ToString(authCache(dest.AuthUserSetting.UserName))
                If authNo.Length > 0 Then
                    ' The number is written to both AuthUserSetting and UserAuthData, so
                    ' UserAuthData must not be Nothing for any matched user.
                    dest.AuthUserSetting.AuthNo = authNo
                    dest.UserAuthData.AuthNo = authNo
                End If
            Next
        End Sub

        ''' <summary>
        ''' 登録ボックスリストを生成する
        ''' </summary>
        ''' <param name="appendUserList">追加ユーザーリスト</param>
        ''' <param name="existBoxList">既存ボックスリスト</param>
        ''' <returns>ボックスリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistBoxList(ByVal appendUserList As DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal existBoxList As DataObjectV41.Device.Box.CUserBoxList, ByVal bulletinBoardBoxIDList As ArrayList) As DataObjectV41.Device.Box.CUserBoxList
            Dim registBoxList As New CUserBoxList

            ' A Nothing or empty user list returns an empty box list before GetEmptyBoxId is
            ' called.
            If appendUserList Is Nothing OrElse appendUserList.Count = 0 Then
                Return registBoxList
            End If

            ' 未使用なボックスIDリストを取得する
            Dim emptyBoxIDList As ArrayList = existBoxList.GetEmptyBoxId(appendUserList.Count, bulletinBoardBoxIDList)
            Dim boxInfo As CBoxInfo
            ' emptyBoxIDList is indexed by the user's position i, so it needs at least
            ' appendUserList.Count IDs. The ID at a skipped user's position goes unused.
            For i As Integer = 0 To appendUserList.Count - 1
                Dim userAuth As CUserInfo = appendUserList.Item(i)

                If (userAuth.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                         userAuth.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                    ' A box is made unless the user has a box limit switched on with LimitValue 0
                    ' or less. Example: limit off gives a box, limit on with 3 gives a box, and
                    ' limit on with 0 gives none.
                    If (Not userAuth.AuthUserSetting.BoxNumberLimit.IsLimitOn) OrElse _
                        (userAuth.AuthUserSetting.BoxNumberLimit.IsLimitOn And userAuth.AuthUserSetting.BoxNumberLimit.LimitValue > 0) Then
                        boxInfo = New CBoxInfo

                        ' The new box is Private, owned by the user name, named after the user's
                        ' AuthNo, and has ValidPassword "False". The AuthNo must therefore already
                        ' be the final number when this is called.
                        boxInfo.BoxID = Convert.ToString(emptyBoxIDList(i))
                        boxInfo.CreateInf.UserName = userAuth.AuthUserSetting.UserName
                        boxInfo.ComInf.BoxAttribute.Attribute = "Private"
                        boxInfo.ComInf.BoxName = userAuth.AuthUserSetting.AuthNo
                        boxInfo.ValidPassword = Boolean.FalseString

                        registBoxList.Add(boxInfo.Copy)
                    End If
                End If


            Next

            Return registBoxList
        End Function

        ''' <summary>
        ''' セキュリティが高の場合の値を設定する
        ''' </summary>
        ''' <param name="security">セキュリティ</param>
        ''' <param name="authSetting">認証設定</param>
        ''' <remarks></remarks>
        Public Shared Sub ForceChangeForSecurityHigh(ByVal security As DataObjectV41.Device.AdminSetting.Permanent.CSecurity, _
                                                    ByVal authSetting As DataObjectV41.Device.UserAuth.CAuthSetting)
            ' セキュリティが高でなければそのまま返す
            If security.IsSerurityLevelHigh = False Then
                ' Only high security changes anything; otherwise authSetting is returned
                ' unchanged.
                Return
            End If

            '　セキュリティが高の場合の変更
            authSetting.AuthMode.PublicUser = Boolean.FalseString
            ' At high security, public user mode, the user list and printing without
            ' authentication are all switched off, each written as the string "False".
            authSetting.AuthMode.ListOn = Boolean.FalseString
            authSetting.CommonMode.NoAuthPrintOn = Boolean.FalseString
        End Sub

        ''' <summary>
        ''' 認証機能制御の設定を強制的に変更する
        ''' （送信元からのメリット・デメリット考慮を外す場合)
        ''' </summary>
        ''' <param name="OperationLevel">操作レベル</param>
        ''' <param name="BeforeAuthSetting">変更前の認証機能制御設定</param>
        ''' <param name="AfterAuthSetting">変更後(予定)の認証機能制御設定</param>
        ''' <remarks></remarks>
        Public Shared Sub ForceChangeForFromAddress(ByVal OperationLevel As DataObjectV41.Device.AdminSetting.Permanent.COperationLevel, _
                                                    ByVal BeforeAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting, _
                                                    ByVal AfterAuthSetting As DataObjectV41.Device.UserAuth.CAuthSetting)

            ' Nothing is changed unless the before mode used tracks: TrackPasswordOnly,
            ' TrackAccount or UserAuthAndTrack.
            If ((BeforeAuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.TrackPasswordOnly) AndAlso (BeforeAuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.TrackAccount) AndAlso (BeforeAuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuthAndTrack)) Then
                Return
            End If

            If ((AfterAuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuth) AndAlso (AfterAuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.TrackAccount) AndAlso (AfterAuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack)) Then
            End If

            ' For any of those three before modes, FromAddressLock2 is set to "PriorityUserAddr"
            ' on the OperationLevel passed in.
            OperationLevel.FromAddressLock2 = "PriorityUserAddr"

        End Sub


        ''' <summary>
        ''' トラックリストを生成する
        ''' </summary>
        ''' <returns>トラック情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistTrackListForPackage(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.UserAuth.CTrackInfoCollection
            Dim currentTrackList As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim registTrackList As New CTrackInfoCollection
            Dim userTrackID As Integer = 0
            Dim serverMaxEntry As Integer


            'FR160
            Dim useTrackIDList As New List(Of Integer)
            ' Candidate IDs run from 1 to MaxEntry in ascending order. If MaxEntry does not parse
            ' as an integer, the pool stays empty and no ID is given out below.
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, serverMaxEntry) Then
                For intTrackID As Integer = 1 To serverMaxEntry
                    useTrackIDList.Add(intTrackID)
                Next
            End If

            For intTrack As Integer = 0 To currentTrackList.Count - 1
                Dim trackInfo As CTrackInfo = currentTrackList.Item(intTrack)

                ' The first pass covers all tracks. A blank TrackID becomes "0" in DeviceData, and
                ' each numeric ID of a Registered or Modified track is taken out of the pool.
                If (trackInfo.TrackSetting.TrackID Is Nothing OrElse trackInfo.TrackSetting.TrackID.Equals("")) Then
                    trackInfo.TrackSetting.TrackID = "0"
                Else
                    Select Case trackInfo.EditFlag
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                            If Integer.TryParse(trackInfo.TrackSetting.TrackID, userTrackID) Then
                                '登録済みIDは、未使用のID候補から除く
                                useTrackIDList.Remove(userTrackID)
                            End If
                    End Select
                End If
            Next

            Dim beforeTrackInfo As CTrackInfo

            For intTrack As Integer = 0 To currentTrackList.Count - 1
                Dim trackInfo As CTrackInfo = currentTrackList.Item(intTrack)

                If (trackInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified Or trackInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended) Then
                    ' A Modified or Appended track with ID "0" takes the smallest free ID; the
                    ' pool stays ascending because it was built in order and Remove and RemoveAt
                    ' keep order. Example: MaxEntry 5 with tracks 1 and 3 in use leaves 2, 4, 5,
                    ' so two new tracks get 2 and 4. With an empty pool the ID stays "0".
                    If (trackInfo.TrackSetting.TrackID = "0" AndAlso useTrackIDList.Count > 0) Then
                        '未使用のIDが存在する場合は最小値を採番
                        trackInfo.TrackSetting.TrackID = useTrackIDList(0).ToString
                        useTrackIDList.RemoveAt(0)
                    End If

                    ' The lookup uses the ID just assigned, so a freshly numbered track usually
                    ' has no before entry and keeps its password.
                    beforeTrackInfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CInt(trackInfo.TrackSetting.TrackID))
                    ' beforeUserInfoがnullなら登録直後のはずなのでスルー
                    If (Not (beforeTrackInfo Is Nothing)) Then
                        '登録前のパスワードと登録直後のパスワードが同じ場合(*が8文字の場合)は
                        'パスワード変更無しと判断し、メソッドコール時にパスワードがnullの場合
                        '内部でパスワードの黒隠しを行うのでパスワードをnullに設定する
                        If Not (trackInfo.TrackSetting.TrackPassword Is Nothing) Then
                            If (trackInfo.TrackSetting.TrackPassword.Equals(beforeTrackInfo.TrackSetting.TrackPassword)) Then
                                trackInfo.TrackSetting.TrackPassword = Nothing
                            End If
                        End If
                    End If

                    ' The copy carries the assigned ID and any cleared password, and both were
                    ' also written into DeviceData.
                    registTrackList.Add(trackInfo.Copy)
                End If
            Next
            Return registTrackList
        End Function

        ''' <summary>
        ''' 登録ユーザーリストを生成する
        ''' </summary>
        ''' <returns>ユーザー情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserListForPackage(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.UserAuth.CUserInfoCollection
            ' Same as CreateRegistUserList except that a blank AuthNo is not defaulted to "0"
            ' first, so it reaches CInt as it is.
            Dim currentUserList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim registUserList As New CUserInfoCollection
            Dim beforeUserInfo As CUserInfo

            For intUser As Integer = 0 To currentUserList.Count - 1
                Dim userInfo As CUserInfo = currentUserList.Item(intUser)

                If (userInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                    userInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified) Then

                    ' The before user is matched by AuthNo, and a password equal to the before one
                    ' is cleared, as in CreateRegistUserList.
                    beforeUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))
                    ' beforeUserInfoがnullなら登録直後のはずなのでスルー
                    If (Not (beforeUserInfo Is Nothing)) Then
                        '登録前のパスワードと登録直後のパスワードが同じ場合(*が8文字の場合)は
                        'パスワード変更無しと判断し、メソッドコール時にパスワードがnullの場合
                        '内部でパスワードの黒隠しを行うのでパスワードをnullに設定する
                        If Not (userInfo.AuthUserSetting.Password Is Nothing) Then
                            If (userInfo.AuthUserSetting.Password.Equals(beforeUserInfo.AuthUserSetting.Password)) Then
                                userInfo.AuthUserSetting.Password = Nothing
                            End If
                        End If
                    End If

                    registUserList.Add(userInfo.Copy)
                End If
            Next

            Return registUserList
        End Function

        ''' <summary>
        ''' （外部認証機器がlectureでない場合のみ）登録ユーザーリストを生成する
        ''' </summary>
        ''' <returns>ユーザー情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserListOmitIcCardForPackage(ByVal device As DataObjectV41.CDevice) As DataObjectV41.Device.UserAuth.CUserInfoCollection
            Dim userIDList As New List(Of Integer)
            Dim userID As Integer = 0
            Dim serverMaxEntry As Integer
            Dim currentUserList As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim registUserList As New CUserInfoCollection

            ' The candidate AuthNo pool is 1 to MaxEntry; it stays empty if MaxEntry does not
            ' parse.
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, serverMaxEntry) Then
                For intUserID As Integer = 1 To serverMaxEntry
                    userIDList.Add(intUserID)
                Next
            End If
            For intUser As Integer = 0 To currentUserList.Count - 1
                Dim userInfo As CUserInfo = currentUserList.Item(intUser)

                ' The first pass writes "0" into blank AuthNo values and removes the numbers of
                ' Registered and Modified users from the pool.
                If (userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals("") OrElse userInfo.AuthUserSetting.AuthNo = "0") Then
                    userInfo.AuthUserSetting.AuthNo = "0"
                Else
                    Select Case userInfo.EditFlag
                        Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                            If Integer.TryParse(userInfo.AuthUserSetting.AuthNo, userID) Then
                                '登録済みIDは、未使用のID候補から除く
                                userIDList.Remove(userID)
                            End If
                    End Select

                End If
            Next

            For intUser As Integer = 0 To currentUserList.Count - 1
                Dim registFlg As Boolean = True
                Dim userInfo As CUserInfo = currentUserList.Item(intUser)

                If (userInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified) Then

                    ' Blank, "0" and every Appended user get the smallest free AuthNo, which
                    ' replaces any number the Appended user had. If the pool is empty the AuthNo
                    ' stays as it is. Example: MaxEntry 3 with user 2 in use leaves 1 and 3, so
                    ' new users get "1" and then "3".
                    If (userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals("") OrElse _
                        userInfo.AuthUserSetting.AuthNo = "0" OrElse userInfo.EditFlag = DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended) Then
                        If userIDList.Count > 0 Then
                            userInfo.AuthUserSetting.AuthNo = userIDList(0).ToString
                            userIDList.RemoveAt(0)
                        End If
                    Else
                        ' Other Modified users go through the same compare as
                        ' CreateRegistUserListOmitIcCard, blind to card and biometric data, and
                        ' are skipped when nothing else changed.
                        Dim infomation As CUserInfo = userInfo.Copy

                        Dim beforeUserInfo As CUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))

                        If beforeUserInfo IsNot Nothing Then
                        beforeUserInfo = beforeUserInfo.Copy
                        infomation.AuthUserSetting.CardAuthData = ""
                        beforeUserInfo.AuthUserSetting.CardAuthData = ""
                        infomation.AuthUserSetting.BiometricAuthData = ""
                        beforeUserInfo.AuthUserSetting.BiometricAuthData = ""

                        infomation.UserAuthData = Nothing
                        beforeUserInfo.UserAuthData = Nothing

                        infomation.UserAuthData = New CUserAuthData
                        beforeUserInfo.UserAuthData = New CUserAuthData

                        If beforeUserInfo.Equals(infomation) Then registFlg = False
                        End If
                    End If
                    ' Users that went through numbering always keep registFlg True. Passwords are
                    ' not cleared in this variant.
                    If registFlg = True Then
                        registUserList.Add(userInfo.Copy)
                    End If
                End If
            Next

            Return registUserList
        End Function

    End Class
End Namespace
