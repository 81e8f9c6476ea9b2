' Builds the lists and settings a caller sends to a device when saving authentication edits. Each
' builder walks the edited users or tracks in DeviceData, or a list passed in, and filters them by
' EditFlag. Most builders compare against the init data in DeviceDataB02 or against a source user
' list, and add Copy() of the chosen items to a new collection. Several builders change the active
' item in place before copying it: AuthNo or TrackID becomes "0" or a newly assigned number,
' Password becomes Nothing, or AuthDataArea is set, so these changes also persist in the caller's
' data. The package builders hand out the lowest free numbers in 1..MaxEntry that no listed entry
' holds. UpdateAuthNo later copies numbers across two lists by matching user names, and
' CreateRegistBoxList names each new box after its user's AuthNo.
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent

Namespace SdkLibV521.Converter
    ''' <summary>
    ''' Every member is Shared and the class has no fields, so nothing is kept between calls; each
    ''' method works only on the objects passed to it and on the device's DeviceData and
    ''' DeviceDataB02.
    ''' </summary>
    Public Class CAuthDataUtility
        '**********************************************************
        '*  Api名    ：CreateRegistUserList
        '*  機能     ：登録対象のユーザー情報リストを生成する
        '*
        '*  機能説明 ：
        '*　※アクティブデバイスとInitデバイスの変更タイミングの違いから、
        '*　アプリが取得した時点のアクティブデバイスがMFPからの取得が必要な
        '*　パラメータを持っている場合がある。
        '*  変更ありのパラメータをInitデバイスから情報が取れる変更なしの
        '*  パラメータに設定し登録対象リストをつくる。
        '*
        '*  正常終了 ：戻り値  true   
        '*      　Return 登録対象のユーザー情報リスト          
        '*
        '*  異常終了 ： 戻り値  なし    
        '*            　　　   なし                                                                                
        '*
        '*  備考     ： UserAuth:121
        '*　                 　 189
        '*                       
        '**********************************************************
        Public Shared Function CreateRegistUserList(ByVal device As CDevice) As CUserInfoCollection

            ' Items taken from this collection are edited in place below (AuthNo, Password), so
            ' those edits stay in the device's active data as well as in the copies returned.
            Dim activeUserInfoCollection As CUserInfoCollection = device.DeviceData.Authentication.UserCollection

            ' 登録対象コレクション
            Dim registDevice As New CUserInfoCollection()

            ' ユーザー一覧をループ
            For i As Integer = 0 To activeUserInfoCollection.Count - 1

                ' Worked case: an Appended or Modified user whose Password is "abc" while the init
                ' user with the same AuthNo also has "abc" gets Password Nothing, so it is sent as
                ' an unchanged item; with "xyz" against "abc", or with no init user found, the
                ' password is kept.
                Dim activeUser As CUserInfo = activeUserInfoCollection.Item(i)

                ' 変更・追加以外は登録しない
                If activeUser.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso activeUser.EditFlag <> CEnumDefine.EEditFlag.Modified Then
                    ' Registered, Deleted and any other flag end here; deleted users are collected
                    ' by CreateDeleteUserList instead.
                    Continue For
                End If

                ' 削除フラグ未設定時、ありえないことだけど
                ' 念のため追加してあげる
                If String.IsNullOrEmpty(activeUser.AuthUserSetting.AuthNo) Then
                    ' Writing "0" lets CInt below convert the value, because CInt throws on an
                    ' empty string; the "0" also stays on the active user because the object is
                    ' changed in place.
                    activeUser.AuthUserSetting.AuthNo = "0"
                End If

                ' Initデバイスより情報取得
                Dim initUser As CUserInfo = _
                    device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(activeUser.AuthUserSetting.AuthNo))

                ' 対象WebApiで取得できない
                ' もしくは
                ' Activeデバイスの値とInitデバイスの値が同一ならば
                ' (未変更、Webアプリ起動後に変更されていない、元デバイスと登録先デバイスがAUTH-Nで違う値に設定されている項目)
                If initUser IsNot Nothing AndAlso _
                   activeUser.AuthUserSetting.Password IsNot Nothing AndAlso _
                   activeUser.AuthUserSetting.Password.Equals(initUser.AuthUserSetting.Password) Then
                    ' パスワード設定なしにするために再設定
                    ' Nothingの場合、変更ない項目としてデータがないため
                    ' Nothing以外の場合、設定してくださいが行われてしまう
                    activeUser.AuthUserSetting.Password = Nothing
                End If

                ' 変更・追加された場合登録キューに積む
                registDevice.Add(activeUser.Copy())

            Next

            ' Each entry is the Copy() taken after the in-place edits, so it carries the
            ' normalized AuthNo and the cleared Password.
            Return registDevice

        End Function

        '**********************************************************
        '*  Api名    ：CreateRegistUserListOmitIcCard
        '*  機能     ：登録対象のユーザー情報リストをICカード認証を除いて生成する
        '*
        '*  機能説明 ：
        '*  正常終了 ：戻り値  true   
        '*      　Return 登録対象のユーザー情報リスト          
        '*
        '*  異常終了 ： 戻り値  なし    
        '*            　　　   なし                                                                                
        '*
        '*  備考     ： UserAuth:121
        '*　                 　 189
        '*                       
        '**********************************************************
        Public Shared Function CreateRegistUserListOmitIcCard(ByVal device As CDevice) As CUserInfoCollection

            ' Same filtering as CreateRegistUserList, but a Modified user is queued only when
            ' something other than its card and biometric data differs from the init user; the
            ' Password is not touched here.
            Dim activeUserInfoCollection As CUserInfoCollection = device.DeviceData.Authentication.UserCollection

            ' 登録対象コレクション
            Dim registDevice As New CUserInfoCollection()

            ' ユーザー一覧をループ
            For i As Integer = 0 To activeUserInfoCollection.Count - 1

                ' dataFlg starts True, so appended users, users without a usable AuthNo and users
                ' with no matching init entry are all queued; only an init entry that compares
                ' equal after stripping clears it.
                Dim dataFlg As Boolean = True

                Dim activeUser As CUserInfo = activeUserInfoCollection.Item(i)

                ' 変更・追加以外は登録しない
                If activeUser.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso activeUser.EditFlag <> CEnumDefine.EEditFlag.Modified Then
                    Continue For
                End If

                ' 削除フラグ未設定時、ありえないことだけど
                ' 念のため追加してあげる
                If activeUser.AuthUserSetting.AuthNo Is Nothing OrElse _
                   activeUser.AuthUserSetting.AuthNo.Equals("") OrElse _
                    activeUser.AuthUserSetting.AuthNo = "0" OrElse _
                    activeUser.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    ' Appended users are forced to "0" even when they already hold a number, so no
                    ' init lookup is made for them and every appended user reaching this point is
                    ' queued.
                    activeUser.AuthUserSetting.AuthNo = "0"
                Else
                    ' The comparison is made on the result of Copy() so that the fields blanked
                    ' below are blanked on that object rather than on activeUser, which is the
                    ' object that gets queued.
                    Dim beforeUser As CUserInfo = activeUser.Copy()

                    ' Initデバイスより情報取得
                    Dim initUser As CUserInfo = _
                        device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(activeUser.AuthUserSetting.AuthNo))

                    ' Without an init entry for this number there is nothing to compare against;
                    ' dataFlg stays True and the user is queued.
                    If initUser IsNot Nothing Then
                        ' initUser is replaced by its Copy() before any field is blanked, so the
                        ' entry held in DeviceDataB02 is not the object being edited.
                        initUser = initUser.Copy()

                        ' ICカード認証を外して比較
                        beforeUser.AuthUserSetting.CardAuthData = ""
                        initUser.AuthUserSetting.CardAuthData = ""

                        ' Biometric data is blanked on both sides too, so a change limited to card
                        ' or biometric data is not counted as a change here.
                        beforeUser.AuthUserSetting.BiometricAuthData = ""
                        initUser.AuthUserSetting.BiometricAuthData = ""

                        ' UserAuthData is replaced by a new CUserAuthData on both sides, so
                        ' whatever either side held, both enter the comparison from the same fresh
                        ' state.
                        beforeUser.UserAuthData = Nothing
                        initUser.UserAuthData = Nothing
                        beforeUser.UserAuthData = New CUserAuthData()
                        initUser.UserAuthData = New CUserAuthData()

                        ' ICカード認証を除いて値に変更がある場合登録
                        If initUser.Equals(beforeUser) Then
                            ' When CUserInfo.Equals reports the stripped pair equal, the only
                            ' differences were in card, biometric or UserAuthData values, so the
                            ' user is left out; a Modified user with a new card value only is
                            ' skipped, while one with a changed name is still queued.
                            dataFlg = False
                        End If
                    End If
                End If

                ' 変更・追加された場合登録キューに積む
                If dataFlg Then
                    ' The queued object is a Copy() of activeUser itself, with its card and
                    ' biometric data intact; only the comparison objects were blanked.
                    registDevice.Add(activeUser.Copy())
                End If
            Next

            Return registDevice

        End Function

        '**********************************************************
        '*  Api名    ：CreateIcCardRegiserUserList
        '*  機能     : 登録対象のICカード登録用のユーザー情報リストを生成する
        '*
        '*  機能説明 ：
        '*
        '*  正常終了 ：戻り値  true   
        '*      　Return 登録対象のICカード登録用のユーザー情報リスト         
        '*
        '*  異常終了 ： 戻り値  なし    
        '*            　　　   なし                                                                                
        '*
        '*  備考     ： 
        '*                       
        '**********************************************************
        Public Shared Function CreateIcCardRegiserUserList(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            ' 登録対象コレクション
            Dim registDevice As New CUserInfoCollection()

            ' ユーザー一覧をループ
            For Each activeUser As CUserInfo In userList

                ' activeUser.UserAuthData is dereferenced without a check, so every user in
                ' userList must carry one; a Nothing AuthData skips the user here, because
                ' clearing card data is picked up by CreateIcCardDeleteUserList, which looks for
                ' Nothing or empty values.
                If activeUser.UserAuthData.AuthData IsNot Nothing Then
                    If "".Equals(activeUser.UserAuthData.AuthData) Then
                        ' An empty card value is skipped as well, so only a non-empty value can
                        ' lead to registration.
                        Continue For
                    End If

                    Dim orgUser As CUserInfo

                    ' 新規追加の場合登録する
                    If activeUser.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        ' Appended users are queued without looking at sourceUserList.
                        registDevice.Add(activeUser.Copy())

                        ' 変更の場合、元デバイスのICカード認証データと違う場合登録する
                    ElseIf activeUser.EditFlag = CEnumDefine.EEditFlag.Modified Then

                        ' The source user is matched by AuthNo; Convert.ToInt32 gives 0 for a
                        ' Nothing string and throws on a non-numeric value.
                        orgUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(activeUser.AuthUserSetting.AuthNo))

                        ' Queued when the source has no user with that number or its card value
                        ' differs by ordinal string comparison: source "A1" with active "B2" is
                        ' queued, while "A1" on both sides is skipped. Users with flags other than
                        ' Appended and Modified never reach a queueing branch.
                        If orgUser Is Nothing OrElse Not activeUser.UserAuthData.AuthData.Equals(orgUser.UserAuthData.AuthData) Then

                            registDevice.Add(activeUser.Copy())
                        End If
                    End If
                End If
            Next

            Return registDevice

        End Function

        '**********************************************************
        '*  Api名    ：CreateIcCardDeleteUserList
        '*  機能     : 削除対象のICカード登録用のユーザー情報リストを生成する
        '*
        '*  機能説明 ：
        '*
        '*  正常終了 ：戻り値  true   
        '*      　Return 削除対象のICカード登録用のユーザー情報リスト         
        '*
        '*  異常終了 ： 戻り値  なし    
        '*            　　　   なし                                                                                
        '*
        '*  備考     ： 
        '*                       
        '**********************************************************
        Public Shared Function CreateIcCardDeleteUserList(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            ' 削除対象コレクション
            Dim deleteDevice As New CUserInfoCollection()

            ' ユーザー一覧をループ
            For Each activeUser As CUserInfo In userList

                ' Only users flagged neither Appended nor Deleted are checked, for example
                ' Registered or Modified users.
                If activeUser.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso activeUser.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    ' Nothing and an empty string are both read as the card value having been
                    ' cleared.
                    If activeUser.UserAuthData.AuthData Is Nothing OrElse "".Equals(activeUser.UserAuthData.AuthData) Then
                        ' 空にされた場合、もしくは値がKey以外でnullの場合


                        ' 元デバイスに値があった場合登録する
                        Dim orgUser As CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(activeUser.AuthUserSetting.AuthNo))

                        ' Queued only if the source user still has a non-empty card value: source
                        ' "A1" with active "" is queued, but "" on both sides means there is
                        ' nothing to remove. Here activeUser itself is added rather than a Copy().
                        If orgUser IsNot Nothing AndAlso orgUser.UserAuthData IsNot Nothing AndAlso Not String.IsNullOrEmpty(orgUser.UserAuthData.AuthData) Then
                            ' 削除対象に積む
                            deleteDevice.Add(activeUser)
                        End If


                    End If

                End If
            Next

            Return deleteDevice

        End Function

        '**********************************************************
        '*  Api名    ：CreateBiometricRegiserUserList_Au102
        '*  機能     : 登録対象のバイオメトリック認証登録用のユーザー情報リストを生成する
        '*
        '*  機能説明 ：
        '*
        '*  正常終了 ：戻り値  true   
        '*      　Return 登録対象のバイオメトリック認証登録用のユーザー情報リスト         
        '*
        '*  異常終了 ： 戻り値  なし    
        '*            　　　   なし                                                                                
        '*
        '*  備考     ： 
        '*                       
        '**********************************************************
        Public Shared Function CreateBiometricRegiserUserList_Au102(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            ' 登録対象コレクション
            Dim registDevice As New CUserInfoCollection()

            ' ユーザー一覧をループ
            For Each activeUser As CUserInfo In userList

                ' A user can yield up to two entries, one per biometric slot: AuthData goes with
                ' AuthDataArea "FirstArea" and AuthData2 with "SecondArea".
                If activeUser.UserAuthData.AuthData IsNot Nothing Then
                    If "".Equals(activeUser.UserAuthData.AuthData) Then
                        ' An empty first slot jumps to the second-slot check instead of leaving
                        ' the user, so a user with only AuthData2 set is still considered; a
                        ' Nothing first slot reaches the same label by falling through.
                        GoTo secondArea
                    End If

                    Dim orgUser As CUserInfo

                    ' 新規追加の場合登録する
                    If activeUser.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        ' AuthDataArea is set on activeUser right before Copy(), so each copy
                        ' records the slot it stands for; the second-slot block sets the field
                        ' again on the same activeUser, so the order of set-then-copy matters.
                        activeUser.UserAuthData.AuthDataArea = "FirstArea"
                        registDevice.Add(activeUser.Copy())

                        ' 変更の場合、元デバイスのICカード認証データと違う場合登録する
                    ElseIf activeUser.EditFlag = CEnumDefine.EEditFlag.Modified Then

                        orgUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(activeUser.AuthUserSetting.AuthNo))

                        ' Only the first slots are compared here; the second slots are judged
                        ' separately below with the same rule.
                        If orgUser Is Nothing OrElse Not activeUser.UserAuthData.AuthData.Equals(orgUser.UserAuthData.AuthData) Then
                            activeUser.UserAuthData.AuthDataArea = "FirstArea"
                            registDevice.Add(activeUser.Copy())
                        End If
                    End If
                End If

' Reached after the first-slot block and from the GoTo above. An appended user with AuthData "X"
' and AuthData2 "Y" gives one FirstArea entry and one SecondArea entry.
secondArea:
                If activeUser.UserAuthData.AuthData2 IsNot Nothing Then
                    If "".Equals(activeUser.UserAuthData.AuthData2) Then
                        Continue For
                    End If

                    Dim orgUser As CUserInfo

                    ' 新規追加の場合登録する
                    If activeUser.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        activeUser.UserAuthData.AuthDataArea = "SecondArea"
                        registDevice.Add(activeUser.Copy())

                        ' 変更の場合、元デバイスのICカード認証データと違う場合登録する
                    ElseIf activeUser.EditFlag = CEnumDefine.EEditFlag.Modified Then

                        orgUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(activeUser.AuthUserSetting.AuthNo))

                        ' Same rule as for the first slot, applied to AuthData2: queued if the
                        ' source user is missing or its second slot differs.
                        If orgUser Is Nothing OrElse Not activeUser.UserAuthData.AuthData2.Equals(orgUser.UserAuthData.AuthData2) Then
                            activeUser.UserAuthData.AuthDataArea = "SecondArea"
                            registDevice.Add(activeUser.Copy())
                        End If
                    End If
                End If
            Next

            Return registDevice

        End Function

        '**********************************************************
        '*  Api名    ：CreateBiometricDeleteUserList_Au102
        '*  機能     : 削除対象のバイオメトリック認証登録用のユーザー情報リストを生成する
        '*
        '*  機能説明 ：
        '*
        '*  正常終了 ：戻り値  true   
        '*      　Return 削除対象のバイオメトリック認証登録用のユーザー情報リスト         
        '*
        '*  異常終了 ： 戻り値  なし    
        '*            　　　   なし                                                                                
        '*
        '*  備考     ： 
        '*                       
        '**********************************************************
        Public Shared Function CreateBiometricDeleteUserList_Au102(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            ' 削除対象コレクション
            Dim deleteDevice As New CUserInfoCollection()

            ' ユーザー一覧をループ
            For Each activeUser As CUserInfo In userList

                ' Both slots are checked independently, so one user can produce a FirstArea delete
                ' entry and a SecondArea delete entry.
                If activeUser.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso activeUser.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    If activeUser.UserAuthData.AuthData Is Nothing OrElse "".Equals(activeUser.UserAuthData.AuthData) Then
                        ' 空にされた場合、もしくは値がKey以外でnullの場合


                        ' 元デバイスに値があった場合登録する
                        Dim orgUser As CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(activeUser.AuthUserSetting.AuthNo))

                        ' A first-slot deletion is queued only when the source held a value:
                        ' source AuthData "X" with active Nothing or "" gives a FirstArea entry.
                        If orgUser IsNot Nothing AndAlso orgUser.UserAuthData IsNot Nothing AndAlso Not String.IsNullOrEmpty(orgUser.UserAuthData.AuthData) Then
                            ' 削除対象に積む
                            activeUser.UserAuthData.AuthDataArea = "FirstArea"
                            ' A Copy() is taken right after AuthDataArea is set, before the
                            ' second-slot block may set it to "SecondArea" on the same activeUser.
                            deleteDevice.Add(activeUser.Copy())
                        End If


                    End If

                End If

                ' The flag test is repeated for the second slot with the same flags, so both
                ' blocks see the same users.
                If activeUser.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso activeUser.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    If activeUser.UserAuthData.AuthData2 Is Nothing OrElse "".Equals(activeUser.UserAuthData.AuthData2) Then
                        ' 空にされた場合、もしくは値がKey以外でnullの場合


                        ' 元デバイスに値があった場合登録する
                        Dim orgUser As CUserInfo = sourceUserList.ItemByAuthNo(Convert.ToInt32(activeUser.AuthUserSetting.AuthNo))

                        ' Source AuthData2 "Y" with active AuthData2 Nothing or "" gives a
                        ' SecondArea entry; an empty source second slot gives none.
                        If orgUser IsNot Nothing AndAlso orgUser.UserAuthData IsNot Nothing AndAlso Not String.IsNullOrEmpty(orgUser.UserAuthData.AuthData2) Then
                            ' 削除対象に積む
                            activeUser.UserAuthData.AuthDataArea = "SecondArea"
                            deleteDevice.Add(activeUser.Copy())
                        End If

                    End If

                End If

            Next

            Return deleteDevice

        End Function

        '**********************************************************
        '*  Api名    ：CreateAppendUserList
        '*  機能     ： 追加対象のユーザー情報リストを生成する
        '*
        '*  機能説明 ：
        '*  正常終了 ：戻り値  true   
        '*      　Return 追加対象のユーザー情報リスト       
        '*
        '*  異常終了 ： 戻り値  なし    
        '*            　　　   なし                                                                                
        '*
        '*  備考     ： UserAuth:121                     
        '**********************************************************
        Public Shared Function CreateAppendUserList(ByVal device As CDevice) As CUserInfoCollection

            ' Returns only new users; Modified users are left out.
            Dim activeUserInfoCollection As CUserInfoCollection = device.DeviceData.Authentication.UserCollection

            ' 登録対象コレクション
            Dim appendDevice As New CUserInfoCollection()

            ' ユーザー一覧をループ
            For i As Integer = 0 To activeUserInfoCollection.Count - 1

                Dim activeUser As CUserInfo = activeUserInfoCollection.Item(i)

                ' 追加以外は除く
                If activeUser.EditFlag <> CEnumDefine.EEditFlag.Appended Then
                    Continue For
                End If

                ' AuthNoが指定されていない場合0をセット
                If String.IsNullOrEmpty(activeUser.AuthUserSetting.AuthNo) Then
                    ' An empty AuthNo becomes "0" on the active user as well as on the copy that
                    ' is returned.
                    activeUser.AuthUserSetting.AuthNo = "0"
                End If

                appendDevice.Add(activeUser.Copy())
            Next

            Return appendDevice

        End Function


        '**********************************************************
        '*  Api名    ：CreateBiometricRegiserUserList_Au102_Restore
        '*  機能     : 登録対象のバイオメトリック認証登録用のユーザー情報リストを生成する
        '*
        '*  機能説明 ：
        '*
        '*  正常終了 ：戻り値  true   
        '*      　Return 登録対象のバイオメトリック認証登録用のユーザー情報リスト         
        '*
        '*  異常終了 ： 戻り値  なし    
        '*            　　　   なし                                                                                
        '*
        '*  備考     ： 
        '*                       
        '**********************************************************
        Public Shared Function CreateBiometricRegiserUserList_Au102_Restore(ByVal userList As CUserInfoCollection) As CUserInfoCollection
            ' 登録対象コレクション
            Dim registDevice As New CUserInfoCollection()

            ' ユーザー一覧をループ
            For Each activeUser As CUserInfo In userList

                ' No EditFlag or source comparison is used here: every non-empty slot of every
                ' user in userList is queued, one entry per slot.
                If activeUser.UserAuthData.AuthData IsNot Nothing Then
                    If "".Equals(activeUser.UserAuthData.AuthData) Then
                        ' An empty first slot skips to the second-slot check, so the user can
                        ' still give a SecondArea entry.
                        GoTo secondArea
                    End If

                    ' AuthDataArea is set before each Copy() so each entry names the slot it
                    ' carries.
                    activeUser.UserAuthData.AuthDataArea = "FirstArea"

                    ' 新規追加の場合登録する
                    registDevice.Add(activeUser.Copy())

                End If

' Also reached by falling through; AuthData "" with AuthData2 "Y" gives a single SecondArea entry,
' and both slots filled give two entries.
secondArea:
                If activeUser.UserAuthData.AuthData2 IsNot Nothing Then
                    If "".Equals(activeUser.UserAuthData.AuthData2) Then
                        Continue For
                    End If

                    activeUser.UserAuthData.AuthDataArea = "SecondArea"
                    ' 新規追加の場合登録する
                    registDevice.Add(activeUser.Copy())
                End If
            Next

            Return registDevice

        End Function

        '**********************************************************
        '*  Api名    ：GetRegisteredData
        '*  機能     ：ユーザーリストから登録対象のものを返す
        '**********************************************************
        Public Shared Function GetRegisteredData(ByVal _UserInfoCollection As CUserInfoCollection) As CUserInfoCollection

            ' Only another reference to the argument; nothing is duplicated at this point.
            Dim UserInfoCollection As CUserInfoCollection = _UserInfoCollection

            ' 登録対象コレクション
            Dim registeredUser As New CUserInfoCollection()

            ' ユーザー一覧をループ
            For i As Integer = 0 To UserInfoCollection.Count - 1

                Dim userInfo As CUserInfo = UserInfoCollection.Item(i)

                ' Users without a real number (Nothing, "0" or "") are dropped and EditFlag is not
                ' looked at, so AuthNo "12" is kept while "0" is dropped.
                Select Case userInfo.AuthUserSetting.AuthNo
                    Case Is = Nothing
                        Continue For
                    Case "0"
                        Continue For
                    Case ""
                        Continue For
                    Case Else
                        registeredUser.Add(userInfo.Copy())
                End Select

            Next

            Return registeredUser

        End Function
        '**********************************************************
        '*  Api名    ：GetRegisteredData
        '*  機能     ：トラックIDリストから登録対象のものを返す
        '**********************************************************
        Public Shared Function GetRegisteredData(ByVal _TrackInfoCollection As CTrackInfoCollection) As CTrackInfoCollection

            ' Only another reference to the argument; nothing is duplicated at this point.
            Dim TrackInfoCollection As CTrackInfoCollection = _TrackInfoCollection

            ' 登録対象コレクション
            Dim registeredTrack As New CTrackInfoCollection()

            ' トラックID一覧をループ
            For i As Integer = 0 To TrackInfoCollection.Count - 1

                Dim trackInfo As CTrackInfo = TrackInfoCollection.Item(i)

                ' Same rule as the user overload, keyed on TrackID: "7" is kept, while Nothing,
                ' "0" and "" are dropped.
                Select Case trackInfo.TrackSetting.TrackID
                    Case Is = Nothing
                        Continue For
                    Case "0"
                        Continue For
                    Case ""
                        Continue For
                    Case Else
                        registeredTrack.Add(trackInfo.Copy())
                End Select

            Next

            Return registeredTrack

        End Function

        '**********************************************************
        '*  Api名    ：GetPublicUserSetting
        '*  機能     ：_PublicUserSettingからパブリックユーザー設定情報を取得する
        '**********************************************************
        Public Shared Function GetPublicUserSetting(ByVal _AuthSetting As CAuthSetting) As CUserInfo
            ' Only AuthUserSetting is filled, from a Copy() of PublicUserSetting; the other
            ' members of the new CUserInfo keep whatever its constructor gives them.
            Dim userSetting As New CUserInfo()
            userSetting.AuthUserSetting = _AuthSetting.PublicUserSetting.Copy()

            Return userSetting
        End Function

        '**********************************************************
        '*  Api名    ：CreateRegistPublicUserSetting
        '*  機能     ：パブリックユーザー設定登録用情報生成する
        '*
        '*  機能説明 ：
        '*
        '*  正常終了 ：戻り値  true   
        '*      　Return パブリックユーザー設定登録用情報         
        '*
        '*  異常終了 ： 戻り値  なし    
        '*            　　　   なし                                                                                
        '*
        '*  備考     ：                      
        '**********************************************************
        Public Shared Function CreateRegistPublicUserSetting(ByVal device As CDevice) As CUserInfo
            ' Same wrapping as GetPublicUserSetting, with the setting read from the device's
            ' active DeviceData.
            Dim userSetting As New CUserInfo()
            userSetting.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy()

            Return userSetting
        End Function


        '**********************************************************
        '*  Api名    ：CreateRegistTrackList
        '*  機能     : 登録対象のトラックリストを生成する
        '*
        '*  機能説明 ：
        '*　※アクティブデバイスとInitデバイスの変更タイミングの違いから、
        '*　アプリが取得した時点のアクティブデバイスがMFPからの取得が必要な
        '*　パラメータを持っている場合がある。
        '*  変更ありのパラメータをInitデバイスから情報が取れる変更なしの
        '*  パラメータに設定し登録対象リストをつくる。
        '*
        '*  正常終了 ：戻り値  true   
        '*      　Return 登録対象のトラックリスト         
        '*     
        '*  異常終了 ： 戻り値  なし    
        '*            　　　   なし                                                                                
        '*
        '*  備考     ：                  
        '*
        '**********************************************************
        Public Shared Function CreateRegistTrackList(ByVal device As CDevice) As CTrackInfoCollection

            ' Track form of CreateRegistUserList: TrackID takes the role of AuthNo and
            ' TrackPassword that of Password.
            Dim activeTrackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim registDevice As New CTrackInfoCollection()

            ' トラックIDリストをループ
            For i As Integer = 0 To activeTrackInfoCollection.Count - 1

                Dim activeTrack As CTrackInfo = activeTrackInfoCollection.Item(i)

                ' 変更・追加以外は登録しない
                If activeTrack.EditFlag <> CEnumDefine.EEditFlag.Modified AndAlso activeTrack.EditFlag <> CEnumDefine.EEditFlag.Appended Then
                    Continue For
                End If

                ' 削除フラグ未設定時、ありえないことだけど
                ' 念のため追加してあげる
                If String.IsNullOrEmpty(activeTrack.TrackSetting.TrackID) Then
                    ' Writing "0" lets CInt below convert the value, and the "0" stays on the
                    ' active track.
                    activeTrack.TrackSetting.TrackID = "0"
                End If

                ' Initデバイスより情報取得
                Dim initTrack As CTrackInfo = _
                    device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CInt(activeTrack.TrackSetting.TrackID))

                ' 対象WebApiで取得できない
                ' もしくは
                ' Activeデバイスの値とInitデバイスの値が同一ならば
                ' (未変更、Webアプリ起動後に変更されていない、元デバイスと登録先デバイスがAUTH-Nで違う値に設定されている項目)
                If initTrack IsNot Nothing AndAlso _
                   activeTrack.TrackSetting.TrackPassword IsNot Nothing AndAlso _
                   activeTrack.TrackSetting.TrackPassword.Equals(initTrack.TrackSetting.TrackPassword) Then
                    ' パスワード設定なしにするために再設定
                    ' Nothingの場合、変更ない項目としてデータがないため
                    ' Nothing以外の場合、設定してくださいが行われてしまう
                    activeTrack.TrackSetting.TrackPassword = Nothing
                End If

                ' TrackPassword "1234" on both the active and the init track becomes Nothing
                ' before this copy; a different value, or a failed init lookup, leaves it as
                ' entered.
                registDevice.Add(activeTrack.Copy())

            Next

            Return registDevice

        End Function

        '**********************************************************
        '*  Api名    ：CreateAppendTrackList
        '*  機能     ： 追加対象のトラックリストを生成する
        '**********************************************************
        Public Shared Function CreateAppendTrackList(ByVal device As CDevice) As CTrackInfoCollection

            ' Track form of CreateAppendUserList: only Appended tracks, with an empty TrackID
            ' written as "0" on the active track before copying.
            Dim activeTrackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim appendDevice As New CTrackInfoCollection()

            For i As Integer = 0 To activeTrackInfoCollection.Count - 1
                Dim activeTrack As CTrackInfo = activeTrackInfoCollection.Item(i)

                ' 追加以外は除く
                If activeTrack.EditFlag <> CEnumDefine.EEditFlag.Appended Then
                    Continue For
                End If

                If String.IsNullOrEmpty(activeTrack.TrackSetting.TrackID) Then
                    activeTrack.TrackSetting.TrackID = "0"
                End If

                appendDevice.Add(activeTrack.Copy())
            Next

            Return appendDevice
        End Function


        '**********************************************************
        '*  Api名    ：CreateDeleteUserList
        '*  機能     ：削除対象のユーザー情報リストを生成する
        '*
        '*  機能説明 ：
        '*
        '*  正常終了 ：戻り値  true   
        '*      　Return 削除対象のユーザー情報リスト       
        '*
        '*  異常終了 ： 戻り値  なし    
        '*            　　　   なし                                                                                
        '*
        '*  備考     ： UserAuth:121
        '*　                 　 189
        '**********************************************************
        Public Shared Function CreateDeleteUserList(ByVal device As CDevice) As CUserInfoCollection

            ' Only Deleted users with a real number are returned; a deleted user whose AuthNo is
            ' Nothing, "" or "0" is dropped.
            Dim activeUserInfoCollection As CUserInfoCollection = device.DeviceData.Authentication.UserCollection

            ' 登録対象コレクション
            Dim deleteDevice As New CUserInfoCollection()

            ' ユーザー一覧をループ
            For i As Integer = 0 To activeUserInfoCollection.Count - 1

                Dim activeUser As CUserInfo = activeUserInfoCollection.Item(i)

                ' 削除以外は除く
                If activeUser.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    Continue For
                End If

                ' AuthNoが有効の場合のみテーブルに積む
                If activeUser.AuthUserSetting.AuthNo IsNot Nothing AndAlso _
                   Not activeUser.AuthUserSetting.AuthNo.Equals("") AndAlso _
                   Not activeUser.AuthUserSetting.AuthNo.Equals("0") Then
                    deleteDevice.Add(activeUser.Copy())
                End If

            Next

            Return deleteDevice

        End Function

        ''' <summary>
        ''' 公開ユーザーボックス作成リスト生成
        ''' </summary>
        ''' <param name="device">更新対象デバイス</param>
        ''' <returns>公開ボックス作成リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateChangeToPublicUserList(ByVal device As CDevice) As CUserBoxList

            ' Gathers the boxes owned by users being deleted, copied from the box list in
            ' DeviceDataB02.
            Dim activeUserInfoCollection As CUserInfoCollection = device.DeviceData.Authentication.UserCollection

            Dim publicList As New CUserBoxList

            ' ユーザー一覧をループ
            For i As Integer = 0 To activeUserInfoCollection.Count - 1

                Dim activeUser As CUserInfo = activeUserInfoCollection.Item(i)

                ' 削除以外は除く
                If activeUser.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    Continue For
                End If

                ' AuthNoが有効の場合のみテーブルに積む
                If activeUser.AuthUserSetting.AuthNo IsNot Nothing AndAlso _
                   Not activeUser.AuthUserSetting.AuthNo.Equals("") AndAlso _
                   Not activeUser.AuthUserSetting.AuthNo.Equals("0") Then

                    Dim AuthNo As String = activeUser.AuthUserSetting.AuthNo
                    Dim UserBoxList As CUserBoxList = _
                        device.DeviceDataB02.DeviceBox.UserBoxList.ItemByOwner(activeUser.AuthUserSetting.UserName)

                    ' The boxes are found by the deleted user's UserName through ItemByOwner, not
                    ' by AuthNo; each matching box is added as a Copy.
                    For Each userBox As CBoxInfo In UserBoxList
                        publicList.Add(userBox.Copy)
                    Next
                End If

            Next

            Return publicList

        End Function

        ''' <summary>
        ''' 公開ユーザーボックス作成リスト生成
        ''' </summary>
        ''' <param name="device">更新対象デバイス</param>
        ''' <returns>公開ボックス作成リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateChangeGroupToPublicUserBoxList(ByVal device As CDevice) As CUserBoxList

            ' Track form of CreateChangeToPublicUserList: for each Deleted track whose TrackID is
            ' neither empty nor "0", the boxes linked to that TrackID in DeviceDataB02's box list
            ' are copied into the result.
            Dim activeTrackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection

            Dim publicList As New CUserBoxList

            ' トラック一覧をループ
            For i As Integer = 0 To activeTrackInfoCollection.Count - 1

                Dim activeTrack As CTrackInfo = activeTrackInfoCollection.Item(i)

                ' 削除以外は除く
                If activeTrack.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    Continue For
                End If

                ' TrackIDが有効の場合のみテーブルに積む
                If Not String.IsNullOrEmpty(activeTrack.TrackSetting.TrackID) AndAlso _
                   Not activeTrack.TrackSetting.TrackID.Equals("0") Then

                    ' ItemByTrackID receives the TrackID as a string, whereas the track lookups in
                    ' the register methods pass CInt of it.
                    Dim UserBoxList As CUserBoxList = _
                        device.DeviceDataB02.DeviceBox.UserBoxList.ItemByTrackID(activeTrack.TrackSetting.TrackID)

                    For Each userBox As CBoxInfo In UserBoxList
                        publicList.Add(userBox.Copy)
                    Next
                End If

            Next

            Return publicList

        End Function

        '**********************************************************
        '*  Api名    ：CreateDeleteTrackList
        '*  機能     : 削除対象のトラックリストを生成する
        '*
        '*  機能説明 ：
        '*
        '*  正常終了 ：戻り値  true   
        '*      　Return 削除対象のトラックリスト         
        '*        
        '*  異常終了 ： 戻り値  なし    
        '*            　　　   なし                                                                                
        '**********************************************************
        Public Shared Function CreateDeleteTrackList(ByVal device As CDevice) As CTrackInfoCollection

            ' Track form of CreateDeleteUserList: only Deleted tracks whose TrackID is not
            ' Nothing, "" or "0".
            Dim activeTrackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection

            ' 登録対象コレクション
            Dim deleteDevice As New CTrackInfoCollection()

            ' トラック一覧をループ
            For i As Integer = 0 To activeTrackInfoCollection.Count - 1

                Dim activeTrack As CTrackInfo = activeTrackInfoCollection.Item(i)

                ' 削除以外は除く
                If activeTrack.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    Continue For
                End If

                ' TrackIDが有効の場合のみテーブルに積む
                If activeTrack.TrackSetting.TrackID IsNot Nothing AndAlso _
                   Not activeTrack.TrackSetting.TrackID.Equals("") AndAlso _
                   Not activeTrack.TrackSetting.TrackID.Equals("0") Then
                    deleteDevice.Add(activeTrack.Copy())
                End If

            Next

            Return deleteDevice

        End Function


        '**********************************************************
        '*  Api名    ：UpdateAuthNo
        '*  機能     ：登録、削除した後の最新のAuthNoを
        '*  取得して設定する
        '*
        '*  機能説明 ：
        '*
        '*  正常終了 ：戻り値 true
        '*         　なし
        '*　                 
        '*                       
        '*　              
        '*
        '*  異常終了 ：戻り値 なし
        '*                　なし
        '*                       
        '*　              
        '*  備考     ： UserAuth:60,107
        '*
        '**********************************************************
        Public Shared Sub UpdateAuthNo(ByVal sourceUserList As CUserInfoCollection, ByVal destUserList As CUserInfoCollection)
            ' ユーザー名とauthnoの対としてmap生成
            Dim autNoMap As New Hashtable
            ' The map is keyed by UserName; if two source users share a name, the one later in
            ' sourceUserList overwrites the earlier entry.
            For Each userInfo As CUserInfo In sourceUserList
                autNoMap(userInfo.AuthUserSetting.UserName) = userInfo.AuthUserSetting.AuthNo
            Next

            'ユーザーリスト中全ユーザーのユーザー名からauthnoを取得して設定する
            Dim tempAuthNo As String
            For Each userInfo As CUserInfo In destUserList
                ' A name missing from the map gives Nothing from the Hashtable, and
                ' Convert.ToString(Nothing) returns an empty string, so Length is 0 and the user
                ' keeps its current number.
                tempAuthNo = Convert.ToString(autNoMap(userInfo.AuthUserSetting.UserName))
                If tempAuthNo.Length > 0 Then
                    ' Both AuthUserSetting.AuthNo and UserAuthData.AuthNo are set, so UserAuthData
                    ' must be present on every dest user whose name is found; source "alice" with
                    ' "15" sets both fields of the dest user "alice" to "15".
                    userInfo.AuthUserSetting.AuthNo = tempAuthNo
                    userInfo.UserAuthData.AuthNo = tempAuthNo
                End If
            Next
        End Sub

        '**************************************************************************
        '*  Api名    　：CreateRegistBoxList　　　
        '*  機能     　：　追加対象のユーザー情報リストから作成対象のBox情報を算出する
        '*                  
        '*  機能説明 　：　　
        '*  　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　　
        '*  正常終了 　：True                                   
        '*　　　　　  :     BoxList                     
        '*  異常終了 　： なし 
        '*　　　　　　　　　     
        '*  備考     　：　　UserAuth:121                
        '*          　　 　　189　
        '**************************************************************************
        Public Shared Function CreateRegistBoxList(ByVal appendUserList As CUserInfoCollection, ByVal existBoxList As CUserBoxList, ByVal bulletinBoardBoxIDList As ArrayList) As CUserBoxList
            Dim ret As New CUserBoxList()

            ' A Nothing or empty append list returns an empty list before existBoxList is used.
            If appendUserList Is Nothing OrElse appendUserList.Count = 0 Then
                Return ret
            End If

            ' 必要なEmptyBoxの数を計算
            Dim emptyBoxIDList As ArrayList = existBoxList.GetEmptyBoxId(appendUserList.Count, bulletinBoardBoxIDList)

            ' ユーザー一覧をループ
            For i As Integer = 0 To appendUserList.Count - 1

                ' emptyBoxIDList is indexed with the same i as appendUserList, so it must hold at
                ' least Count IDs; a skipped user leaves its ID unused instead of shifting the
                ' others, so when users 0 and 2 are kept and user 1 is skipped, they get
                ' emptyBoxIDList(0) and emptyBoxIDList(2).
                Dim activeUser As CUserInfo = appendUserList.Item(i)

                ' 追加と変更以外は除く
                If activeUser.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso activeUser.EditFlag <> CEnumDefine.EEditFlag.Modified Then
                    Continue For
                End If

                ' BoxNumberLimitが有効で上限値が0以下の場合は作成しない
                If activeUser.AuthUserSetting.BoxNumberLimit.IsLimitOn AndAlso _
                   (activeUser.AuthUserSetting.BoxNumberLimit.LimitValue <= 0) Then
                    ' A limit switched on with a value of 0 or less means the user gets no box; a
                    ' limit that is off, or on with a positive value, lets the box be made.
                    Continue For
                End If

                Dim box As New CBoxInfo()
                box.BoxID = Convert.ToString(emptyBoxIDList(i))
                box.CreateInf.UserName = activeUser.AuthUserSetting.UserName
                box.ComInf.BoxAttribute.Attribute = "Private"
                ' The box name is the user's AuthNo as it stands at this point, so a new user
                ' still holding "0" gives a box named "0" unless its number was set beforehand,
                ' for example by UpdateAuthNo.
                box.ComInf.BoxName = activeUser.AuthUserSetting.AuthNo
                ' The attribute "Private" and ValidPassword set to the string "False" describe a
                ' private box without a password.
                box.ValidPassword = Boolean.FalseString
                ret.Add(box.Copy())
            Next

            Return ret

        End Function

        '**************************************************************************
        '*  Api名    　：ForceChangeForSecurityHigh　　　
        '*  機能     　：　SecurityがHighの時に強制変更する項目を処理する
        '*                  
        '*  機能説明 　：　　
        '*
        '*  正常終了 　：True                                   
        '*
        '*  異常終了 　：False 
        '*　　　　　　　　　     
        '*  備考     　：　　UserAuth:61                
        '*　　　　　　       UserAuth:110                
        '*　　　　　　       UserAuth:132                         
        '*          　　 　 
        '**************************************************************************
        Public Shared Sub ForceChangeForSecurityHigh(ByVal security As CSecurity, ByVal authSetting As CAuthSetting)
            ' When the level is not high nothing is changed; otherwise the three flags below are
            ' set to the string "False" whatever they held.
            If Not (security.IsSerurityLevelHigh()) Then
                Return '何もしない
            End If
            authSetting.AuthMode.PublicUser = Boolean.FalseString

            authSetting.AuthMode.ListOn = Boolean.FalseString

            authSetting.CommonMode.NoAuthPrintOn = Boolean.FalseString

        End Sub

        '**************************************************************************
        '*  Api名    　：ForceChangeForFromAddress　　　
        '*  機能     　：　Fromアドレスの強制変更処理
        '*                  
        '*  機能説明 　：　　
        '*
        '*  正常終了 　：True                                   
        '*
        '*  異常終了 　：False 
        '*　　　　　　　　　     
        '*  備考     　：　　UserAuth:61                
        '*　　　　　　                          
        '*          　　 　 
        '**************************************************************************
        Public Shared Sub ForceChangeForFromAddress(ByVal OperationLevel As COperationLevel, ByVal BeforeAuthSetting As CAuthSetting, ByVal AfterAuthSetting As CAuthSetting)


            '変更前、承認なし
            If BeforeAuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.UserAuth AndAlso _
                BeforeAuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.TrackPasswordOnly AndAlso _
                BeforeAuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.TrackAccount Then
                Return '何もしない
            End If

            ' Reached only when the earlier simple mode is UserAuth, TrackPasswordOnly or
            ' TrackAccount; the lock is then set to "PriorityUserAddr" regardless of its current
            ' value.
            OperationLevel.FromAddressLock2 = "PriorityUserAddr"


        End Sub
        '**********************************************************
        '*  Api名    ：Package拡張用トラックIDリスト生成処理
        '*  機能     : 登録対象のトラックIDリストを生成する
        '*
        '*  機能説明 ：
        '*
        '*　よって
        '*  変更ありのパラメータをInitデバイスから情報が取れる変更なしの
        '*  パラメータに設定し登録対象リストをつくる。
        '*
        '*  正常終了 ：戻り値  true   
        '*      　Return 登録対象のトラックIDリスト         
        '*        
        '*  異常終了 ： 戻り値  なし    
        '*            　　　   なし                                                                                
        '*
        '*  備考     ：                  
        '*
        '**********************************************************
        Public Shared Function CreateRegistTrackListForPackage(ByVal device As CDevice) As CTrackInfoCollection


            Dim activeTrackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim registDevice As New CTrackInfoCollection()

            Dim maxEntry As Integer
            ' num holds the free TrackIDs in ascending order; new tracks take them from the front.
            Dim num As New List(Of Integer)

            ' If MaxEntry does not parse, num stays empty, so no new IDs are handed out and tracks
            ' at "0" keep "0".
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, maxEntry) Then
                '空くのが最大""MaxEntry""件の空き枠
                For i As Integer = 1 To maxEntry
                    ' With MaxEntry "5", num becomes 1, 2, 3, 4, 5.
                    num.Add(i)
                Next
            End If

            Dim ID As Integer = 0

            Dim activeTrack As CTrackInfo
            'アクティブデバイスに存在するユーザーのエントリーを無視
            'アクティブデバイスが新規で追加して物も含めて無視しないとユーザーNo.が前と狂う。
            For i As Integer = 0 To activeTrackInfoCollection.Count - 1

                activeTrack = activeTrackInfoCollection.Item(i)
                ' Empty IDs are set to "0" on the active track so that the second loop can tell
                ' which tracks still need a number.
                If activeTrack.TrackSetting.TrackID Is Nothing OrElse String.IsNullOrEmpty(activeTrack.TrackSetting.TrackID) Then
                    activeTrack.TrackSetting.TrackID = "0"
                Else

                    ' Any ID held by a track with one of these four flags, including deleted ones,
                    ' is taken out of num, so it is not handed out again; tracks 1 and 3 with
                    ' MaxEntry 5 leave num as 2, 4, 5.
                    Select Case activeTrack.EditFlag
                        Case CEnumDefine.EEditFlag.Modified, _
                             CEnumDefine.EEditFlag.Registered, _
                             CEnumDefine.EEditFlag.Appended, _
                             CEnumDefine.EEditFlag.Deleted
                            ' List.Remove removes the first match and does nothing if the value is
                            ' absent, so IDs outside 1..MaxEntry or repeated IDs cause no error.
                            If int32.TryParse(activeTrack.TrackSetting.TrackID, ID) Then
                                num.Remove(ID)
                            End If
                        Case CEnumDefine.EEditFlag.Appended, _
                             CEnumDefine.EEditFlag.Deleted
                            '何もしない
                        Case Else
                            '有り得ないけど念のため 上の処理に影響は及ぼさないので無視 
                    End Select
                End If
            Next

            'エントリーの取得
            Dim initTrack As CTrackInfo
            'アクティブデバイスに存在するユーザーのエントリーを追加
            'アクティブデバイスが新規で追加して物も含めて無視しないとユーザーNo.が前と狂う。
            For i As Integer = 0 To activeTrackInfoCollection.Count - 1

                ' The second pass runs only after every used ID has been removed in the first
                ' pass, so a new track cannot take a number that appears later in the collection.
                activeTrack = activeTrackInfoCollection.Item(i)

                ' 変更・追加以外は登録しない
                If activeTrack.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso activeTrack.EditFlag <> CEnumDefine.EEditFlag.Modified Then
                    Continue For
                End If
                ' Only tracks still at "0" take a number; num(0) is the lowest free ID and is
                ' removed so the next new track gets the following one. With num 2, 4, 5 the first
                ' new track gets "2" and the second "4"; once num is empty, further tracks stay at
                ' "0".
                If activeTrack.TrackSetting.TrackID = "0" AndAlso num.Count > 0 Then
                    activeTrack.TrackSetting.TrackID = num(0).ToString()
                    num.RemoveAt(0)
                End If

                ' Initデバイスより情報取得
                initTrack = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CInt(activeTrack.TrackSetting.TrackID))

                ' 対象WebApiで取得できない
                ' もしくは
                ' Activeデバイスの値とInitデバイスの値が同一ならば
                ' (未変更、Webアプリ起動後に変更されていない、元デバイスと登録先デバイスがAUTH-Nで違う値に設定されている項目)
                If initTrack IsNot Nothing AndAlso _
                   activeTrack.TrackSetting.TrackPassword IsNot Nothing AndAlso _
                   activeTrack.TrackSetting.TrackPassword.Equals(initTrack.TrackSetting.TrackPassword) Then
                    ' パスワード設定なしにするために再設定
                    ' Nothingの場合、変更ない項目としてデータがないため
                    ' Nothing以外の場合、設定してくださいが行われてしまう
                    activeTrack.TrackSetting.TrackPassword = Nothing
                End If

                ' The copy carries the assigned TrackID, which is also written on the active
                ' track.
                registDevice.Add(activeTrack.Copy())
            Next

            Return registDevice

        End Function

        '**********************************************************
        '*  Api名    ：Package拡張用ユーザーリスト生成処理
        '*  機能     : 登録対象のユーザーリストを生成する
        '*
        '*  機能説明 ：
        '*
        '*　よって
        '*  変更ありのパラメータをInitデバイスから情報が取れる変更なしの
        '*  パラメータに設定し登録対象リストをつくる。
        '*
        '*  正常終了 ：戻り値  true   
        '*      　Return 登録対象のユーザーリスト         
        '*        
        '*  異常終了 ： 戻り値  なし    
        '*            　　　   なし                                                                                
        '*
        '*  備考     ：                  
        '*
        '**********************************************************
        Public Shared Function CreateRegistUserListForPackage(ByVal device As CDevice) As CUserInfoCollection

            ' 登録対象コレクション
            Dim registDevice As New CUserInfoCollection()

            'アクティブデバイスのユーザーコレクション
            Dim activeUserInfoCollection As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim activeUser As CUserInfo
            Dim initUser As CUserInfo
            ' ユーザー一覧をループ
            For i As Integer = 0 To activeUserInfoCollection.Count - 1

                ' Unlike CreateRegistUserList, AuthNo is not replaced by "0" first, so every
                ' Appended or Modified user must already hold a numeric AuthNo for CInt below.
                activeUser = activeUserInfoCollection.Item(i)

                ' 変更・追加以外は登録しない
                If activeUser.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso activeUser.EditFlag <> CEnumDefine.EEditFlag.Modified Then
                    Continue For
                End If


                ' Initデバイスより情報取得
                initUser = _
                    device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(activeUser.AuthUserSetting.AuthNo))

                ' 対象WebApiで取得できない
                ' もしくは
                ' Activeデバイスの値とInitデバイスの値が同一ならば
                ' (未変更、Webアプリ起動後に変更されていない、元デバイスと登録先デバイスがAUTH-Nで違う値に設定されている項目)
                If initUser IsNot Nothing AndAlso _
                   activeUser.AuthUserSetting.Password IsNot Nothing AndAlso _
                   activeUser.AuthUserSetting.Password.Equals(initUser.AuthUserSetting.Password) Then
                    ' パスワード設定なしにするために再設定
                    ' Nothingの場合、変更ない項目としてデータがないため
                    ' Nothing以外の場合、設定してくださいが行われてしまう
                    activeUser.AuthUserSetting.Password = Nothing
                End If

                ' 変更・追加された場合登録キューに積む
                registDevice.Add(activeUser.Copy())

            Next

            ' Each entry is the Copy() taken after the password clearing, as in
            ' CreateRegistUserList.
            Return registDevice

        End Function

        '**********************************************************
        '*  Api名    ：Package拡張用Ic削除ユーザーリスト生成処理
        '*  機能     :IC削除ユーザーリスト生成する
        '*
        '*  機能説明 ：
        '*  正常終了 ：戻り値  true   
        '*      　Return 登録対象のユーザー情報リスト          
        '*
        '*  異常終了 ： 戻り値  なし    
        '*            　　　   なし                                                                                
        '*
        '*  備考     ： UserAuth:121
        '*　                 　 189
        '*                       
        '**********************************************************
        Public Shared Function CreateRegistUserListOmitIcCardForPackage(ByVal device As CDevice) As CUserInfoCollection

            ' num holds the free user numbers, in ascending order, that new users take from the
            ' front.
            Dim num As New List(Of Integer)

            'ユーザー登録数の調整
            Dim ActiveSystemOffset As Integer = 0
            Dim maxEntry As Integer

            ' 登録対象コレクション
            Dim registDevice As New CUserInfoCollection()

            Dim ID As Integer = 0

            Dim activeUserInfoCollection As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim activeUser As CUserInfo

            Dim afterUser As CUserInfo
            Dim beforeUser As CUserInfo

            'オフセット計算
            ActiveSystemOffset = 0 '現在はシステム側でのユーザー番号オフセットは無し
            ' With AuthType "DeviceAndExtServer" the candidate numbers are shifted by 30000, so
            ' MaxEntry 3 gives 30001, 30002, 30003 instead of 1, 2, 3; for other types the offset
            ' stays 0.
            If device.DeviceData.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                ActiveSystemOffset = 30000
            End If

            ' An unparsable MaxEntry leaves num empty, and new users keep whatever AuthNo they
            ' had.
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, maxEntry) Then
                '空くのが最大""MaxEntry""件の空き枠
                For i As Integer = 1 To maxEntry
                    num.Add(i + ActiveSystemOffset)
                Next
            End If
            'アクティブデバイスに存在するユーザーのエントリーを無視
            'アクティブデバイスが新規で追加して物も含めて無視しないとユーザーNo.が前と狂う。
            For i As Integer = 0 To activeUserInfoCollection.Count - 1

                activeUser = activeUserInfoCollection.Item(i)
                ' Users without a number are set to "0" for the second loop; the rest remove their
                ' number from num when their flag is one of the four listed, so an existing 30001
                ' takes that candidate out.
                If activeUser.AuthUserSetting.AuthNo Is Nothing OrElse String.IsNullOrEmpty(activeUser.AuthUserSetting.AuthNo) OrElse _
                        activeUser.AuthUserSetting.AuthNo = "0" Then
                    activeUser.AuthUserSetting.AuthNo = "0"
                Else

                    Select Case activeUser.EditFlag
                        Case CEnumDefine.EEditFlag.Modified, _
                             CEnumDefine.EEditFlag.Registered, _
                             CEnumDefine.EEditFlag.Appended, _
                             CEnumDefine.EEditFlag.Deleted
                            ' A number that does not parse is left in num, and List.Remove ignores
                            ' values that are absent.
                            If Integer.TryParse(activeUser.AuthUserSetting.AuthNo, ID) Then
                                num.Remove(ID)
                            End If
                        Case CEnumDefine.EEditFlag.Appended, _
                             CEnumDefine.EEditFlag.Deleted
                            '何もしない
                        Case Else
                            '有り得ないけど念のため 上の処理に影響は及ぼさないので無視 
                    End Select
                End If
            Next


            'エントリーの取得

            ' ユーザー一覧をループ
            For i As Integer = 0 To activeUserInfoCollection.Count - 1

                ' dataFlg starts True, so new users and users without an init match are queued.
                Dim dataFlg As Boolean = True

                activeUser = activeUserInfoCollection.Item(i)

                ' 変更・追加された場合登録キューに積む
                If (activeUser.EditFlag = CEnumDefine.EEditFlag.Appended OrElse activeUser.EditFlag = CEnumDefine.EEditFlag.Modified) = False Then
                    Continue For
                End If

                ' AuthNoが無かったら新仕様とみなし、新規エントリーを試みる
                If activeUser.AuthUserSetting.AuthNo Is Nothing OrElse activeUser.AuthUserSetting.AuthNo.Equals("") OrElse _
                    activeUser.AuthUserSetting.AuthNo = "0" OrElse _
                    activeUser.EditFlag = CEnumDefine.EEditFlag.Appended Then

                    ' New users take the lowest free number; an Appended user that already had a
                    ' number also takes a fresh one here, because its old number was only removed
                    ' from num. When num is empty, AuthNo is left as it was.
                    If num.Count > 0 Then
                        activeUser.AuthUserSetting.AuthNo = num(0).ToString()
                        num.RemoveAt(0)
                    End If

                Else
                    ' The comparison uses the result of Copy() so the fields blanked below are not
                    ' blanked on activeUser, which is what gets queued.
                    afterUser = activeUser.Copy()
                    beforeUser = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(activeUser.AuthUserSetting.AuthNo))

                    If beforeUser IsNot Nothing Then
                        ' The looked-up init user is replaced by its Copy() before any field is
                        ' blanked, so the entry in DeviceDataB02 is not edited.
                        beforeUser = beforeUser.Copy()

                        ' Card data, biometric data and UserAuthData are neutralized on both
                        ' objects, as in CreateRegistUserListOmitIcCard, so only the other
                        ' settings decide.
                        afterUser.AuthUserSetting.CardAuthData = ""
                        beforeUser.AuthUserSetting.CardAuthData = ""
                        afterUser.AuthUserSetting.BiometricAuthData = ""
                        beforeUser.AuthUserSetting.BiometricAuthData = ""

                        '入れ替えるもの（念の為クローン生成）
                        afterUser.UserAuthData = Nothing
                        beforeUser.UserAuthData = Nothing
                        afterUser.UserAuthData = New CUserAuthData()
                        beforeUser.UserAuthData = New CUserAuthData()

                        ' Equal means nothing besides card or biometric data changed, so the user
                        ' is not queued.
                        If beforeUser.Equals(afterUser) Then
                            dataFlg = False
                        End If
                    End If
                End If

                ' 変更・追加された場合登録キューに積む
                If dataFlg Then
                    ' New users are queued with the number just assigned, which also stays on the
                    ' active user.
                    registDevice.Add(activeUser.Copy())
                End If

            Next

            Return registDevice

        End Function


    End Class
End Namespace
