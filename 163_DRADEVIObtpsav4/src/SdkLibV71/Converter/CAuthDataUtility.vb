' Static helpers that turn the edited authentication data on a CDevice into the lists to send:
' users, tracks, card and biometric entries, public-user settings and user boxes. Most methods
' walk DeviceData or DeviceDataVLAN and pick entries by EditFlag. They set a missing AuthNo or
' TrackID to "0" and compare with the entry of the same number in DeviceDataB02 or
' DeviceDataB02VLAN, to drop unchanged passwords or unchanged users. Most selected entries are
' added as Copy results, but changes such as "0" numbers, cleared passwords, rewritten CardType
' and AuthDataArea are written to the source objects first, so the device data shows them too. The
' package methods also give out free numbers from 1..MaxEntry in two passes, and the first pass
' reserves numbers already in use.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Box

Namespace SdkLibV71.Converter
    ''' <summary>
    ''' Holds only Shared members and no fields, so each method works only on the objects passed to
    ''' it.
    ''' </summary>
    Public Class CAuthDataUtility
        ''' <summary>
        ''' DeviceからMFPへ送信するときAuthNo非AutoNumberOff時、未登録ユーザを抽出する(コピーしてくる)
        ''' </summary>
        ''' <param name="device"></param>
        ''' <param name="isVLAN">VLAN適用時、VLAN設定が対象ならTrue(Defalt False)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserList(ByVal device As CDevice, Optional ByVal isVLAN As Boolean = False) As CUserInfoCollection

            ' The VLAN flag switches both this source collection and the DeviceDataB02 lookup
            ' below to their VLAN counterparts.
            Dim tempUserInfoCollection As CUserInfoCollection

            If isVLAN Then
                tempUserInfoCollection = device.DeviceDataVLAN.Authentication.UserCollection
            Else
                tempUserInfoCollection = device.DeviceData.Authentication.UserCollection
            End If

            Dim registUserCollection As CUserInfoCollection = New CUserInfoCollection
            For intIndex As Integer = 0 To tempUserInfoCollection.Count - 1
                Dim userInfo = tempUserInfoCollection.Item(intIndex)
                ' Only Appended and Modified users are sent; Deleted, NoChange and other flags are
                ' skipped, and the result keeps the order of the source collection.
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' A missing number becomes "0" on the source user itself, so CInt below gets a
                    ' value it can parse; any other non-numeric AuthNo would make CInt throw.
                    If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals("") Then
                        userInfo.AuthUserSetting.AuthNo = "0"
                    End If
                    Dim preInfo As CUserInfo
                    If isVLAN Then
                        ' Looks up the B02 entry with the same number (held as preInfo); with
                        ' AuthNo "0" this searches for number 0, and a Nothing result skips the
                        ' password check.
                        preInfo = device.DeviceDataB02VLAN.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))
                    Else
                        preInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))
                    End If
                    If (preInfo IsNot Nothing) Then
                        ' A password equal to the B02 one is cleared to Nothing on the source user
                        ' before copying, so the copy carries a password only when it differs; for
                        ' example current "abc" against B02 "abc" becomes Nothing, while current
                        ' "abd" is kept.
                        If userInfo.AuthUserSetting.Password IsNot Nothing AndAlso userInfo.AuthUserSetting.Password.Equals(preInfo.AuthUserSetting.Password) Then
                            userInfo.AuthUserSetting.Password = Nothing
                        End If
                    End If
                    ' The copy is taken after these changes, so it holds the "0" number and any
                    ' cleared password.
                    registUserCollection.Add(userInfo.Copy)
                End If
            Next

            Return registUserCollection
        End Function

        ''' <summary>
        ''' DeviceからMFPへ送信するばあいAuthNo非AutoNumberOff時、未登録ユーザからICカード関連情報を抽出する(コピーしてくる)
        ''' </summary>
        ''' <param name="device"></param>
        ''' <param name="isVLAN">VLAN適用時、VLAN設定が対象ならTrue(Defalt False)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserListOmitIcCard(ByVal device As CDevice, Optional ByVal isVLAN As Boolean = False) As CUserInfoCollection

            Dim tempUserInfoCollection As CUserInfoCollection

            If isVLAN Then
                tempUserInfoCollection = device.DeviceDataVLAN.Authentication.UserCollection
            Else
                tempUserInfoCollection = device.DeviceData.Authentication.UserCollection
            End If

            Dim registUserCollection As CUserInfoCollection = New CUserInfoCollection
            For intIndex As Integer = 0 To tempUserInfoCollection.Count - 1
                ' needRegist starts True for each user, so a user is dropped only when the B02
                ' comparison below finds it equal.
                Dim needRegist As Boolean = True
                Dim userInfo = tempUserInfoCollection.Item(intIndex)
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' Appended users and users without a real number are always registered, with
                    ' AuthNo forced to "0" even when an Appended user already had a number; no B02
                    ' comparison is made for them.
                    If userInfo.AuthUserSetting.AuthNo Is Nothing _
                            OrElse userInfo.AuthUserSetting.AuthNo.Equals("") _
                            OrElse userInfo.AuthUserSetting.AuthNo = "0" _
                            OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        userInfo.AuthUserSetting.AuthNo = "0"
                    Else
                        ' Modified users with a number are compared with B02 through copies, so
                        ' blanking card and biometric fields does not touch the userInfo that gets
                        ' sent.
                        Dim withoutCardUserInfo As CUserInfo = userInfo.Copy
                        Dim preUserInfo As CUserInfo
                        If isVLAN Then
                            preUserInfo = device.DeviceDataB02VLAN.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))
                        Else
                            preUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))

                        End If
                        ' When no B02 entry has this number, needRegist stays True and the user is
                        ' sent.
                        If preUserInfo IsNot Nothing Then
                        ' Copy first so the blanking below is applied to the copy, not to the
                        ' object held in DeviceDataB02.
                        preUserInfo = preUserInfo.Copy
                        ' CardAuthData, BiometricAuthData and UserAuthData are reset the same way
                        ' on both sides, so they cannot make the two differ; only the remaining
                        ' fields, as CUserInfo.Equals judges them, decide the result.
                        withoutCardUserInfo.AuthUserSetting.CardAuthData = ""
                        preUserInfo.AuthUserSetting.CardAuthData = ""
                        withoutCardUserInfo.AuthUserSetting.BiometricAuthData = ""
                        preUserInfo.AuthUserSetting.BiometricAuthData = ""
                        ' UserAuthData ends as a new CUserAuthData on both sides rather than
                        ' Nothing, so Equals compares two freshly created instances.
                        withoutCardUserInfo.UserAuthData = Nothing
                        preUserInfo.UserAuthData = Nothing
                        withoutCardUserInfo.UserAuthData = New CUserAuthData
                        preUserInfo.UserAuthData = New CUserAuthData

                        ' Equal means only card or biometric data changed, so the user is not
                        ' sent; for example a Modified user whose only change is a new
                        ' CardAuthData is left out.
                        If (preUserInfo.Equals(withoutCardUserInfo)) Then
                            needRegist = False
                        End If
                        End If
                    End If
                    If needRegist Then
                        ' The copy is made from the unblanked userInfo, so it still holds its card
                        ' and biometric data.
                        registUserCollection.Add(userInfo.Copy)
                    End If

                End If
            Next

            Return registUserCollection
        End Function

        ''' <summary>
        ''' DeviceからMFPへ送信するときAuthNo非AutoNumberOff時、未登録ユーザのICカード登録対象ユーザを抽出する
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function CreateIcCardRegiserUserList(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            ' Returns copies of users whose card data (UserAuthData.AuthData) is new or changed;
            ' users without card data are never included.
            Dim registerUserList As New CUserInfoCollection
            Dim sourceUser As CUserInfo
            For Each userInfo As CUserInfo In userList
                ' Nothing or empty AuthData means there is no card to register, so the user is
                ' skipped whatever its EditFlag.
                If Not userInfo.UserAuthData.AuthData Is Nothing AndAlso Not "".Equals(userInfo.UserAuthData.AuthData) Then
                    'マルチカード対応
                    If Not userInfo.UserAuthData Is Nothing AndAlso userInfo.UserAuthData.CardType = "Multiple" Then
                        userInfo.UserAuthData.CardType = "ExtraCardType_143"
                    End If
                    ' Appended users are registered without comparison; Modified users only when
                    ' their AuthData differs from the entry of the same number in sourceUserList;
                    ' other flags are ignored.
                    If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        registerUserList.Add(userInfo.Copy)
                    ElseIf userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        ' Convert.ToInt32 turns a Nothing AuthNo into 0 and throws on non-numeric
                        ' text; the result is used directly, so sourceUserList must hold an entry
                        ' for this number.
                        sourceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))
                        ' String.Equals compares ordinally; for example "A1" against "A1" skips
                        ' the user, while "A1" against "B2" sends it.
                        If Not userInfo.UserAuthData.AuthData.Equals(sourceUser.UserAuthData.AuthData) Then
                            'マルチカード対応
                            If Not userInfo.UserAuthData Is Nothing AndAlso userInfo.UserAuthData.CardType = "Multiple" Then
                                userInfo.UserAuthData.CardType = "ExtraCardType_143"
                            End If
                            registerUserList.Add(userInfo.Copy)
                        End If
                    End If
                End If
            Next
            Return registerUserList
        End Function

        ''' <summary>
        ''' DeviceからMFPへ送信するときAuthNo非AutoNumberOff時、未登録ユーザのICカード削除対象ユーザを抽出する
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function CreateIcCardDeleteUserList(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            ' Collects users whose card was removed: neither Appended nor Deleted, with no
            ' AuthData now, but with AuthData on the sourceUserList entry of the same number.
            Dim registerUserList As New CUserInfoCollection
            Dim sourceUser As CUserInfo
            For Each userInfo As CUserInfo In userList
                If userInfo.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso _
                    userInfo.EditFlag <> CEnumDefine.EEditFlag.Deleted AndAlso _
                    (userInfo.UserAuthData.AuthData Is Nothing OrElse "".Equals(userInfo.UserAuthData.AuthData)) Then
                    ' A Nothing source entry, a missing source UserAuthData or empty source
                    ' AuthData means there was no card to delete, so the user is skipped.
                    sourceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))
                    If Not sourceUser Is Nothing _
                        AndAlso Not sourceUser.UserAuthData Is Nothing _
                        AndAlso Not String.IsNullOrEmpty(sourceUser.UserAuthData.AuthData) Then
                        'マルチカード対応
                        If Not userInfo.UserAuthData Is Nothing AndAlso userInfo.UserAuthData.CardType = "Multiple" Then
                            userInfo.UserAuthData.CardType = "ExtraCardType_143"
                        End If
                        ' This adds the source instance itself, not a Copy, so later changes to
                        ' the returned entries also show in userList.
                        registerUserList.Add(userInfo)
                    End If
                End If
            Next
            Return registerUserList
        End Function

        ''' <summary>
        ''' DeviceからMFPへ送信するときAuthNo非AutoNumberOff時、未登録ユーザの生体認証登録対象ユーザを抽出する
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function CreateBiometricRegiserUserList_Au102(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            ' Biometric data has two slots, AuthData and AuthData2, checked one after the other;
            ' each slot that needs sending adds its own copy, so one user can appear twice.
            Dim registerUserList As New CUserInfoCollection
            Dim sourceUser As CUserInfo
            For Each userInfo As CUserInfo In userList
                If Not userInfo.UserAuthData.AuthData Is Nothing AndAlso Not "".Equals(userInfo.UserAuthData.AuthData) Then
                    If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        ' AuthDataArea is set on the source object before copying, which tags each
                        ' copy with the slot it stands for; when both slots are sent, the source
                        ' is left with "SecondArea".
                        userInfo.UserAuthData.AuthDataArea = "FirstArea"
                        registerUserList.Add(userInfo.Copy)
                    ElseIf userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        ' Modified users are sent for a slot only when that slot differs from the
                        ' sourceUserList entry with the same number, and that entry must exist.
                        sourceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))
                        If Not userInfo.UserAuthData.AuthData.Equals(sourceUser.UserAuthData.AuthData) Then
                            userInfo.UserAuthData.AuthDataArea = "FirstArea"
                            registerUserList.Add(userInfo.Copy)
                        End If
                    End If
                End If
                ' For example, an Appended user with both slots filled yields two copies, first
                ' tagged "FirstArea", then "SecondArea".
                If Not userInfo.UserAuthData.AuthData2 Is Nothing AndAlso Not "".Equals(userInfo.UserAuthData.AuthData2) Then
                    If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        userInfo.UserAuthData.AuthDataArea = "SecondArea"
                        registerUserList.Add(userInfo.Copy)
                    ElseIf userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        sourceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))
                        If Not userInfo.UserAuthData.AuthData2.Equals(sourceUser.UserAuthData.AuthData2) Then
                            userInfo.UserAuthData.AuthDataArea = "SecondArea"
                            registerUserList.Add(userInfo.Copy)
                        End If
                    End If
                End If
            Next
            Return registerUserList
        End Function

        ''' <summary>
        ''' DeviceからMFPへ送信するときAuthNo非AutoNumberOff時、未登録ユーザの生体認証削除対象ユーザを抽出する
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function CreateBiometricDeleteUserList_Au102(ByVal sourceUserList As CUserInfoCollection, ByVal userList As CUserInfoCollection) As CUserInfoCollection
            ' Mirrors the biometric register list: a slot is listed for deletion when it is empty
            ' now but the same slot of the sourceUserList entry is not, again one copy per slot.
            Dim registerUserList As New CUserInfoCollection
            Dim sourceUser As CUserInfo
            For Each userInfo As CUserInfo In userList
                If userInfo.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso _
                    userInfo.EditFlag <> CEnumDefine.EEditFlag.Deleted AndAlso _
                    (userInfo.UserAuthData.AuthData Is Nothing OrElse "".Equals(userInfo.UserAuthData.AuthData)) Then
                    ' Appended and Deleted users are excluded; a missing source entry, missing
                    ' source UserAuthData or empty source slot means there is nothing to delete.
                    sourceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))
                    If Not sourceUser Is Nothing _
                        AndAlso Not sourceUser.UserAuthData Is Nothing _
                        AndAlso Not String.IsNullOrEmpty(sourceUser.UserAuthData.AuthData) Then
                        userInfo.UserAuthData.AuthDataArea = "FirstArea"
                        registerUserList.Add(userInfo.Copy)
                    End If
                End If
                ' Checked separately from the first slot, so a user who cleared both slots is
                ' returned twice, tagged "FirstArea" and then "SecondArea".
                If userInfo.EditFlag <> CEnumDefine.EEditFlag.Appended AndAlso _
                    userInfo.EditFlag <> CEnumDefine.EEditFlag.Deleted AndAlso _
                    (userInfo.UserAuthData.AuthData2 Is Nothing OrElse "".Equals(userInfo.UserAuthData.AuthData2)) Then
                    sourceUser = sourceUserList.ItemByAuthNo(Convert.ToInt32(userInfo.AuthUserSetting.AuthNo))
                    If Not sourceUser Is Nothing _
                        AndAlso Not sourceUser.UserAuthData Is Nothing _
                        AndAlso Not String.IsNullOrEmpty(sourceUser.UserAuthData.AuthData2) Then
                        userInfo.UserAuthData.AuthDataArea = "SecondArea"
                        registerUserList.Add(userInfo.Copy)
                    End If
                End If
            Next
            Return registerUserList
        End Function

        ''' <summary>
        ''' DeviceからMFPへ送信するときAuthNo非AutoNumberOff時、追加ユーザを抽出する
        ''' </summary>
        ''' <param name="device"></param>
        ''' <param name="isVLAN">VLAN適用時、VLAN設定が対象ならTrue(Defalt False)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateAppendUserList(ByVal device As CDevice, Optional ByVal isVLAN As Boolean = False) As CUserInfoCollection

            Dim tempUserInfoCollection As CUserInfoCollection

            If isVLAN Then
                tempUserInfoCollection = device.DeviceDataVLAN.Authentication.UserCollection
            Else
                tempUserInfoCollection = device.DeviceData.Authentication.UserCollection
            End If

            Dim registUserCollection As CUserInfoCollection = New CUserInfoCollection
            For intIndex As Integer = 0 To tempUserInfoCollection.Count - 1
                Dim userInfo = tempUserInfoCollection.Item(intIndex)
                ' Only Appended users are taken; there is no B02 lookup, so passwords are copied
                ' unchanged.
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    ' An empty AuthNo is set to "0" on the source user as well as in the copy.
                    If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals("") Then
                        userInfo.AuthUserSetting.AuthNo = "0"
                    End If
                    registUserCollection.Add(userInfo.Copy)
                End If
            Next

            Return registUserCollection
        End Function

        ''' <summary>
        ''' 生体認証 ユーザ情報取得(AU102)(リストア後専用)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateBiometricRegiserUserList_Au102_Restore(ByVal userList As CUserInfoCollection) As CUserInfoCollection
            ' Ignores EditFlag and has no source list to compare with: every filled slot of every
            ' user is returned as its own copy, tagged "FirstArea" or "SecondArea".
            Dim registerUserList As New CUserInfoCollection
            For Each userInfo As CUserInfo In userList
                If Not userInfo.UserAuthData.AuthData Is Nothing AndAlso Not "".Equals(userInfo.UserAuthData.AuthData) Then
                    userInfo.UserAuthData.AuthDataArea = "FirstArea"
                    registerUserList.Add(userInfo.Copy)
                End If

                If Not userInfo.UserAuthData.AuthData2 Is Nothing AndAlso Not "".Equals(userInfo.UserAuthData.AuthData2) Then
                    userInfo.UserAuthData.AuthDataArea = "SecondArea"
                    registerUserList.Add(userInfo.Copy)
                End If
            Next
            Return registerUserList
        End Function

        ''' <summary>
        ''' Keeps copies of users that hold a real number, treating Nothing, "" and "0" as
        ''' unassigned; EditFlag is not checked, so Deleted users with a number are kept too.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _UserInfoCollection As CUserInfoCollection) As CUserInfoCollection
            Dim tempUserInfoCollection As CUserInfoCollection = _UserInfoCollection
            Dim registUserCollection As CUserInfoCollection = New CUserInfoCollection

            For intIndex As Integer = 0 To tempUserInfoCollection.Count - 1
                Dim userInfo = tempUserInfoCollection.Item(intIndex)
                Dim Flg As String = userInfo.AuthUserSetting.AuthNo
                If Not Flg Is Nothing AndAlso Not Flg.Equals("") AndAlso Not Flg.Equals("0") Then
                    registUserCollection.Add(userInfo.Copy)
                End If
            Next

            Return registUserCollection
        End Function
        ''' <summary>
        ''' Same rule for tracks, based on TrackID.
        ''' </summary>
        Public Shared Function GetRegisteredData(ByVal _TrackInfoCollection As CTrackInfoCollection) As CTrackInfoCollection
            Dim tempTrackInfoCollection As CTrackInfoCollection = _TrackInfoCollection
            Dim registTrackCollection As CTrackInfoCollection = New CTrackInfoCollection

            For intIndex As Integer = 0 To tempTrackInfoCollection.Count - 1
                Dim trackInfo = tempTrackInfoCollection.Item(intIndex)
                Dim Flg As String = trackInfo.TrackSetting.TrackID
                If Not Flg Is Nothing AndAlso Not Flg.Equals("") AndAlso Not Flg.Equals("0") Then
                    registTrackCollection.Add(trackInfo.Copy)
                End If
            Next

            Return registTrackCollection
        End Function

        ''' <summary>
        ''' DeviceからMFPへ送信するとき共用ユーザ情報から不足している情報を取得する
        ''' </summary>
        ''' <param name="_AuthSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPublicUserSetting(ByVal _AuthSetting As CAuthSetting) As CUserInfo
            ' The returned CUserInfo gets only AuthUserSetting, taken from a Copy of
            ' PublicUserSetting; its other members stay as a new CUserInfo creates them.
            Dim userInfo As CUserInfo = New CUserInfo()

            userInfo.AuthUserSetting = _AuthSetting.PublicUserSetting.Copy
            Return userInfo
        End Function

        ''' <summary>
        ''' ServiceからMFPへ反映する共用ユーザ情報を取り出す
        ''' </summary>
        ''' <param name="device"></param>
        ''' <param name="isVLAN">VLAN適用時、VLAN設定が対象ならTrue(Defalt False)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistPublicUserSetting(ByVal device As CDevice, Optional ByVal isVLAN As Boolean = False) As CUserInfo
            ' Same shape as GetPublicUserSetting, but the AuthSetting comes from the device's
            ' normal or VLAN data as isVLAN selects.
            Dim registUserInfo As CUserInfo = New CUserInfo

            If isVLAN Then
                registUserInfo.AuthUserSetting = device.DeviceDataVLAN.Authentication.AuthSetting.PublicUserSetting.Copy
            Else
                registUserInfo.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy
            End If

            Return registUserInfo
        End Function

        ''' <summary>
        ''' ServiceからMFPへ反映する部門別管理情報を取り出す
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistTrackList(ByVal device As CDevice) As CTrackInfoCollection
            ' Track counterpart of CreateRegistUserList, always on DeviceData and DeviceDataB02
            ' with no VLAN variant.
            Dim tempTrackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim registTrackInfoCollection As CTrackInfoCollection = New CTrackInfoCollection
            For intIndex As Integer = 0 To tempTrackInfoCollection.Count - 1
                Dim trackInfo = tempTrackInfoCollection.Item(intIndex)
                ' Or evaluates both sides but gives the same result as OrElse here: Modified and
                ' Appended tracks are sent.
                If trackInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or trackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    ' A missing TrackID becomes "0" on the source track so CInt can parse it;
                    ' non-numeric text would throw.
                    If trackInfo.TrackSetting.TrackID Is Nothing OrElse trackInfo.TrackSetting.TrackID.Equals("") Then
                        trackInfo.TrackSetting.TrackID = "0"
                    End If
                    Dim preTrackInfo As CTrackInfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CInt(trackInfo.TrackSetting.TrackID))
                    If (preTrackInfo IsNot Nothing) Then
                        ' A TrackPassword equal to the B02 one is cleared to Nothing before
                        ' copying, so only changed passwords are sent.
                        If trackInfo.TrackSetting.TrackPassword IsNot Nothing AndAlso trackInfo.TrackSetting.TrackPassword.Equals(preTrackInfo.TrackSetting.TrackPassword) Then
                            trackInfo.TrackSetting.TrackPassword = Nothing
                        End If
                    End If
                    registTrackInfoCollection.Add(trackInfo.Copy)
                End If
            Next

            Return registTrackInfoCollection
        End Function

        ''' <summary>
        ''' ServiceからMFPへ送信する部門別管理のうち追加分を抽出する
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateAppendTrackList(ByVal device As CDevice) As CTrackInfoCollection
            ' Only Appended tracks, with the same "0" setting for a missing TrackID and no
            ' password comparison.
            Dim tempTrackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim registTrackInfoCollection As CTrackInfoCollection = New CTrackInfoCollection
            For intIndex As Integer = 0 To tempTrackInfoCollection.Count - 1
                Dim trackInfo = tempTrackInfoCollection.Item(intIndex)
                If trackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If trackInfo.TrackSetting.TrackID Is Nothing OrElse trackInfo.TrackSetting.TrackID.Equals("") Then
                        trackInfo.TrackSetting.TrackID = "0"
                    End If
                    registTrackInfoCollection.Add(trackInfo.Copy)
                End If
            Next

            Return registTrackInfoCollection
        End Function

        ''' <summary>
        ''' deviceオブジェクトから削除コマンドで送信する必要のあるユーザ情報を抽出する
        ''' </summary>
        ''' <param name="device"></param>
        ''' <param name="isVLAN">VLAN適用時、VLAN設定が対象ならTrue(Defalt False)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteUserList(ByVal device As CDevice, Optional ByVal isVLAN As Boolean = False) As CUserInfoCollection
            Dim tempUserInfoCollection As CUserInfoCollection

            If isVLAN Then
                tempUserInfoCollection = device.DeviceDataVLAN.Authentication.UserCollection
            Else
                tempUserInfoCollection = device.DeviceData.Authentication.UserCollection
            End If

            Dim deleteUserCollection As CUserInfoCollection = New CUserInfoCollection
            For intIndex As Integer = 0 To tempUserInfoCollection.Count - 1
                Dim userInfo = tempUserInfoCollection.Item(intIndex)
                ' Only Deleted users that hold a real number are included; a Deleted user with
                ' Nothing, "" or "0" as AuthNo is left out.
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted AndAlso _
                   userInfo.AuthUserSetting.AuthNo IsNot Nothing AndAlso _
                   Not userInfo.AuthUserSetting.AuthNo.Equals("") AndAlso _
                   Not userInfo.AuthUserSetting.AuthNo.Equals("0") Then

                    deleteUserCollection.Add(userInfo.Copy)
                End If
            Next
            Return deleteUserCollection
        End Function

        ''' <summary>
        ''' 認証削除に伴い削除対象となるユーザボックス情報を取得する
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateChangeToPublicUserList(ByVal device As CDevice) As CUserBoxList
            ' Always reads DeviceData and DeviceDataB02, with no VLAN option.
            Dim tempUserInfoCollection As CUserInfoCollection = device.DeviceData.Authentication.UserCollection
            Dim tempUserBoxList As CUserBoxList = New CUserBoxList
            Dim b02UserBoxList As CUserBoxList
            For intIndex As Integer = 0 To tempUserInfoCollection.Count - 1
                Dim userInfo = tempUserInfoCollection.Item(intIndex)
                ' Same Deleted-with-number filter as CreateDeleteUserList.
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Deleted AndAlso _
                   userInfo.AuthUserSetting.AuthNo IsNot Nothing AndAlso _
                   Not userInfo.AuthUserSetting.AuthNo.Equals("") AndAlso _
                   Not userInfo.AuthUserSetting.AuthNo.Equals("0") Then

                    Dim userAuthNo = userInfo.AuthUserSetting.AuthNo
                    ' Boxes are matched by owner user name in the B02 box list, not by number;
                    ' every box ItemByOwner returns for the name is added as a copy.
                    b02UserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByOwner(userInfo.AuthUserSetting.UserName)
                    For Each box As CBoxInfo In b02UserBoxList
                        tempUserBoxList.Add(box.Copy)
                    Next
                End If
            Next

            Return tempUserBoxList
        End Function

        ''' <summary>
        ''' 部門別管理ch削除に伴い削除対象となるユーザボックス情報を取得する
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateChangeGroupToPublicUserBoxList(ByVal device As CDevice) As CUserBoxList
            ' Track counterpart of CreateChangeToPublicUserList, reading DeviceData tracks and
            ' DeviceDataB02 boxes.
            Dim tempTrackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim tempUserBoxList As CUserBoxList = New CUserBoxList
            Dim b02UserBoxList As CUserBoxList
            For intIndex As Integer = 0 To tempTrackInfoCollection.Count - 1
                Dim trackInfo = tempTrackInfoCollection.Item(intIndex)
                If trackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted AndAlso _
                   trackInfo.TrackSetting.TrackID IsNot Nothing AndAlso _
                   Not trackInfo.TrackSetting.TrackID.Equals("") AndAlso _
                   Not trackInfo.TrackSetting.TrackID.Equals("0") Then

                    Dim trackID = trackInfo.TrackSetting.TrackID
                    ' Boxes are collected through ItemByTrackID with the TrackID string of each
                    ' Deleted track that has a real ID.
                    b02UserBoxList = device.DeviceDataB02.DeviceBox.UserBoxList.ItemByTrackID(trackID)
                    For Each box As CBoxInfo In b02UserBoxList
                        tempUserBoxList.Add(box.Copy)
                    Next
                End If
            Next

            Return tempUserBoxList
        End Function

        ''' <summary>
        ''' deviceオブジェクトから削除コマンドで送信する必要のある部門情報情報を抽出する
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDeleteTrackList(ByVal device As CDevice) As CTrackInfoCollection
            ' Only Deleted tracks with a real TrackID are included; Nothing, "" and "0" are left
            ' out.
            Dim tempTrackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim registTrackInfoCollection As CTrackInfoCollection = New CTrackInfoCollection
            For intIndex As Integer = 0 To tempTrackInfoCollection.Count - 1
                Dim trackInfo = tempTrackInfoCollection.Item(intIndex)
                If trackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted AndAlso _
                   trackInfo.TrackSetting.TrackID IsNot Nothing AndAlso _
                   Not trackInfo.TrackSetting.TrackID.Equals("") AndAlso _
                   Not trackInfo.TrackSetting.TrackID.Equals("0") Then

                    registTrackInfoCollection.Add(trackInfo.Copy)
                End If
            Next
            Return registTrackInfoCollection
        End Function

        ''' <summary>
        ''' Package作成処理用(ext_abbr)
        ''' </summary>
        ''' <param name="sourceUserList"></param>
        ''' <param name="destUserList"></param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateAuthNo(ByVal sourceUserList As CUserInfoCollection, ByVal destUserList As CUserInfoCollection)
            ' Copies numbers from sourceUserList onto destUserList by user name. The Hashtable
            ' maps UserName to AuthNo; with duplicate names the last source entry wins, and a
            ' Nothing UserName would make the Hashtable throw.
            Dim _Hash As Hashtable = New Hashtable
            For Each userInfo As CUserInfo In sourceUserList
                _Hash(userInfo.AuthUserSetting.UserName) = userInfo.AuthUserSetting.AuthNo
            Next
            For Each userInfo As CUserInfo In destUserList
                ' A name not in the table gives Nothing, which Convert.ToString turns into "", so
                ' that user keeps its number; a source AuthNo of "" likewise changes nothing.
                ' Example: source Alice with "12" and dest Alice with "0" ends with "12" in both
                ' AuthUserSetting and UserAuthData.
                Dim wkAuth As String = Convert.ToString(_Hash(userInfo.AuthUserSetting.UserName))
                If wkAuth.Length > 0 Then
                    userInfo.AuthUserSetting.AuthNo = wkAuth
                    userInfo.UserAuthData.AuthNo = wkAuth
                End If
            Next
        End Sub

        ''' <summary>
        ''' 登録対象ボックス一覧を作成する
        ''' </summary>
        ''' <param name="appendUserList"></param>
        ''' <param name="existBoxList"></param>
        ''' <param name="bulletinBoardBoxIDList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistBoxList(ByVal appendUserList As CUserInfoCollection, ByVal existBoxList As CUserBoxList, ByVal bulletinBoardBoxIDList As ArrayList) As CUserBoxList

            ' A Nothing or empty appendUserList returns an empty list without calling
            ' GetEmptyBoxId.
            Dim tempBoxList As CUserBoxList = New CUserBoxList

            If appendUserList Is Nothing OrElse appendUserList.Count = 0 Then
                Return tempBoxList
            End If

            ' Asks for one free box ID per input user, and the IDs are used by position, so user i
            ' gets freeBoxList(i) and a skipped user leaves its ID unused; GetEmptyBoxId must
            ' return at least appendUserList.Count entries.
            Dim freeBoxList As ArrayList = existBoxList.GetEmptyBoxId(appendUserList.Count, bulletinBoardBoxIDList)
            For intIndex As Integer = 0 To appendUserList.Count - 1
                Dim userInfo As CUserInfo = appendUserList.Item(intIndex)
                ' Only Appended and Modified users get a box.
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' A box is created when there is no limit, or when the limit is on with a
                    ' value above 0. Example: IsLimitOn True with LimitValue 0 is skipped, while
                    ' IsLimitOn False is created.
                    If Not userInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn _
                    OrElse (userInfo.AuthUserSetting.BoxNumberLimit.IsLimitOn And userInfo.AuthUserSetting.BoxNumberLimit.LimitValue > 0) Then
                        Dim boxInfo As CBoxInfo = New CBoxInfo
                        ' The new box is owned by the user name, is "Private", is named after the
                        ' user's AuthNo, and has ValidPassword set to the string "False".
                        boxInfo.BoxID = Convert.ToString(freeBoxList(intIndex))
                        boxInfo.CreateInf.UserName = userInfo.AuthUserSetting.UserName
                        boxInfo.ComInf.BoxAttribute.Attribute = "Private"
                        boxInfo.ComInf.BoxName = userInfo.AuthUserSetting.AuthNo
                        boxInfo.ValidPassword = Boolean.FalseString
                        tempBoxList.Add(boxInfo.Copy)
                    End If
                End If
            Next

            Return tempBoxList

        End Function

        ''' <summary>
        ''' At high security level, public user, list display and printing without authentication
        ''' are forced off by writing "False" strings into authSetting; otherwise authSetting is
        ''' left unchanged.
        ''' </summary>
        Public Shared Sub ForceChangeForSecurityHigh(ByVal security As CSecurity, ByVal authSetting As CAuthSetting)
            If security.IsSerurityLevelHigh Then
                authSetting.AuthMode.PublicUser = Boolean.FalseString
                authSetting.AuthMode.ListOn = Boolean.FalseString
                authSetting.CommonMode.NoAuthPrintOn = Boolean.FalseString
            End If
        End Sub

        ''' <summary>
        ''' When the earlier mode was UserAuth, UserAuthAndTrack or MiddleServer, FromAddressLock2
        ''' is set to "PriorityUserAddr"; any other earlier mode leaves OperationLevel unchanged.
        ''' </summary>
        Public Shared Sub ForceChangeForFromAddress(ByVal OperationLevel As COperationLevel, ByVal BeforeAuthSetting As CAuthSetting, ByVal AfterAuthSetting As CAuthSetting)
            If BeforeAuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuth OrElse _
                BeforeAuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack OrElse _
                BeforeAuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.MiddleServer Then
                Select Case AfterAuthSetting.SimpleAuthenticateMode
                    Case CAuthSetting.EAuthModeSimple.MiddleServer, CAuthSetting.EAuthModeSimple.UserAuth
                        '何もしない
                End Select
                OperationLevel.FromAddressLock2 = "PriorityUserAddr"
            End If
        End Sub

        ''' <summary>
        ''' Package作成処理用(ext_abbr_16)
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistTrackListForPackage(ByVal device As CDevice) As CTrackInfoCollection
            ' Builds a pool of free TrackIDs 1..MaxEntry, removes IDs already in use, then gives
            ' pool IDs to sent tracks still at "0".
            Dim tempTrackInfoCollection As CTrackInfoCollection = device.DeviceData.Authentication.TrackCollection
            Dim registTrackInfoCollection As CTrackInfoCollection = New CTrackInfoCollection
            Dim preTrackInfo As CTrackInfo
            Dim maxEntryTrack As List(Of Integer) = New List(Of Integer)
            Dim AutoCreateNo As Integer = 0
            Dim maxEntry As Integer

            ' If MaxEntry is not an integer the pool stays empty and no IDs are assigned; for
            ' example MaxEntry "5" gives the pool 1,2,3,4,5.
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, maxEntry) Then
                For i As Integer = 1 To maxEntry
                    maxEntryTrack.Add(i)
                Next
            End If

            For intIndex As Integer = 0 To tempTrackInfoCollection.Count - 1
                Dim trackInfo As CTrackInfo = tempTrackInfoCollection.Item(intIndex)
                ' In the first pass, empty TrackIDs are set to "0" for every flag, before the
                ' EditFlag check.
                If trackInfo.TrackSetting.TrackID Is Nothing OrElse trackInfo.TrackSetting.TrackID.Equals("") Then
                    trackInfo.TrackSetting.TrackID = "0"
                Else
                    ' Only Modified, NoChange and Registered tracks reserve their ID; other flags,
                    ' including Appended and Deleted, leave their ID in the pool.
                    Select Case CType(trackInfo.EditFlag, CEnumDefine.EEditFlag)
                        Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.NoChange, CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Registered
                            'SDK側のキー再利用は想定せず。検索できなければスルー
                        Case Else
                            Continue For
                    End Select
                    ' Non-numeric IDs reserve nothing, and List.Remove of a number not in the
                    ' pool, such as one above MaxEntry, does nothing.
                    If Integer.TryParse(trackInfo.TrackSetting.TrackID, AutoCreateNo) Then
                        maxEntryTrack.Remove(AutoCreateNo)
                    End If

                End If
            Next

            For intIndex As Integer = 0 To tempTrackInfoCollection.Count - 1
                Dim trackInfo = tempTrackInfoCollection.Item(intIndex)
                ' In the second pass, Modified and Appended tracks are sent, and only those still
                ' at "0" get the lowest free ID. Example: pool 1..5 with 2 and 4 reserved leaves
                ' 1,3,5, so the first such track gets "1" and the next "3"; once the pool is empty
                ' a track keeps "0".
                If trackInfo.EditFlag = CEnumDefine.EEditFlag.Modified Or trackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    If trackInfo.TrackSetting.TrackID = "0" AndAlso maxEntryTrack.Count > 0 Then
                        trackInfo.TrackSetting.TrackID = maxEntryTrack(0).ToString
                        maxEntryTrack.RemoveAt(0)
                    End If
                    ' The B02 lookup uses the newly assigned ID, so a newly numbered track can
                    ' match an existing B02 entry and have an equal password cleared.
                    preTrackInfo = device.DeviceDataB02.Authentication.TrackCollection.ItemByTrackID(CInt(trackInfo.TrackSetting.TrackID))
                    If (preTrackInfo IsNot Nothing) AndAlso (trackInfo.TrackSetting.TrackPassword IsNot Nothing) Then
                        If trackInfo.TrackSetting.TrackPassword.Equals(preTrackInfo.TrackSetting.TrackPassword) Then
                            trackInfo.TrackSetting.TrackPassword = Nothing
                        End If
                    End If
                    registTrackInfoCollection.Add(trackInfo.Copy)
                End If
            Next

            Return registTrackInfoCollection
        End Function

        ''' <summary>
        ''' Package作成処理用(ext_Abbr_PrintType)
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserListOmitIcCardForPackage(ByVal device As CDevice) As CUserInfoCollection

            Dim tempUserInfoCollection As CUserInfoCollection
            Dim registUserCollection As CUserInfoCollection
            Dim preUserInfo As CUserInfo
            Dim userInfo As CUserInfo
            Dim needRegist As Boolean
            Dim maxEntryUser As List(Of Integer) = New List(Of Integer)
            Dim minUser As Integer = 0
            Dim IdStart As Integer = 0
            Dim maxEntry As Integer

            ' Combines the free-number pool of CreateRegistTrackListForPackage with the card-blind
            ' comparison of CreateRegistUserListOmitIcCard, on DeviceData only.
            tempUserInfoCollection = device.DeviceData.Authentication.UserCollection
            registUserCollection = New CUserInfoCollection

            ' IdStart is 0 here, so the pool is 1..MaxEntry; a MaxEntry that does not parse leaves
            ' it empty.
            If Integer.TryParse(device.DeviceData.Authentication.AuthCapability.MaxEntry, maxEntry) Then
                For i As Integer = 1 To maxEntry
                    maxEntryUser.Add(i + IdStart)
                Next
            End If

            For intIndex As Integer = 0 To tempUserInfoCollection.Count - 1
                userInfo = tempUserInfoCollection.Item(intIndex)
                ' In the first pass, Nothing, "" and "0" all become "0"; among numbered users,
                ' only Modified, NoChange and Registered reserve their number.
                If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals("") OrElse userInfo.AuthUserSetting.AuthNo = "0" Then
                    userInfo.AuthUserSetting.AuthNo = "0"
                Else
                    Select Case CType(userInfo.EditFlag, CEnumDefine.EEditFlag)
                        Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.NoChange, CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Registered
                            'SDK側のキー再利用は想定せず。検索できなければスルー
                        Case Else
                            Continue For
                    End Select
                    If Integer.TryParse(userInfo.AuthUserSetting.AuthNo, minUser) Then
                        maxEntryUser.Remove(minUser)
                    End If
                End If
            Next

            For intIndex As Integer = 0 To tempUserInfoCollection.Count - 1
                needRegist = True
                userInfo = tempUserInfoCollection.Item(intIndex)
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' Appended users always take a pool number, replacing any AuthNo they had, and
                    ' so do Modified users at "0"; with an empty pool the AuthNo is left as it is.
                    ' These users skip the B02 comparison and are always sent.
                    If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals("") OrElse userInfo.AuthUserSetting.AuthNo = "0" OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        If maxEntryUser.Count > 0 Then
                            userInfo.AuthUserSetting.AuthNo = maxEntryUser(0).ToString
                            maxEntryUser.RemoveAt(0)
                        End If

                    Else
                        ' Modified users with a number are compared with their B02 entry after
                        ' blanking card and biometric data on both copies, as in
                        ' CreateRegistUserListOmitIcCard; an equal result drops the user.
                        Dim withoutCardUserInfo As CUserInfo = userInfo.Copy
                        preUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))
                        If preUserInfo IsNot Nothing Then
                        preUserInfo = preUserInfo.Copy
                        withoutCardUserInfo.AuthUserSetting.CardAuthData = ""
                        preUserInfo.AuthUserSetting.CardAuthData = ""
                        withoutCardUserInfo.AuthUserSetting.BiometricAuthData = ""
                        preUserInfo.AuthUserSetting.BiometricAuthData = ""
                        withoutCardUserInfo.UserAuthData = Nothing
                        preUserInfo.UserAuthData = Nothing
                        withoutCardUserInfo.UserAuthData = New CUserAuthData
                        preUserInfo.UserAuthData = New CUserAuthData

                        If (preUserInfo.Equals(withoutCardUserInfo)) Then
                            needRegist = False
                        End If
                        End If
                    End If
                    If needRegist Then
                        registUserCollection.Add(userInfo.Copy)
                    End If

                End If
            Next

            Return registUserCollection
        End Function

        ''' <summary>
        ''' Package作成処理用(ext2_for Device only V109-106)
        ''' </summary>
        ''' <param name="device"></param>
        ''' <param name="isVLAN">VLAN適用時、VLAN設定が対象ならTrue(Defalt False)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserListForPackage(ByVal device As CDevice, Optional ByVal isVLAN As Boolean = False) As CUserInfoCollection

            ' Like CreateRegistUserList but without setting a missing AuthNo to "0", so a "" or
            ' non-numeric AuthNo on an Appended or Modified user makes CInt throw.
            Dim tempUserInfoCollection As CUserInfoCollection
            Dim registUserCollection As CUserInfoCollection
            Dim preUserInfo As CUserInfo
            Dim userInfo As CUserInfo

            ' The two branches differ only in using the VLAN or the normal data for both the
            ' source list and the B02 lookup.
            If isVLAN Then
                tempUserInfoCollection = device.DeviceDataVLAN.Authentication.UserCollection
                registUserCollection = New CUserInfoCollection
                For intIndex As Integer = 0 To tempUserInfoCollection.Count - 1
                    userInfo = tempUserInfoCollection.Item(intIndex)
                    If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        preUserInfo = device.DeviceDataB02VLAN.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))
                        ' The password is cleared to Nothing only when a B02 entry exists and both
                        ' passwords match.
                        If (preUserInfo IsNot Nothing) AndAlso (userInfo.AuthUserSetting.Password IsNot Nothing) Then
                            If userInfo.AuthUserSetting.Password.Equals(preUserInfo.AuthUserSetting.Password) Then
                                userInfo.AuthUserSetting.Password = Nothing
                            End If
                        End If
                        registUserCollection.Add(userInfo.Copy)
                    End If
                Next
            Else
                tempUserInfoCollection = device.DeviceData.Authentication.UserCollection
                registUserCollection = New CUserInfoCollection
                For intIndex As Integer = 0 To tempUserInfoCollection.Count - 1
                    userInfo = tempUserInfoCollection.Item(intIndex)
                    If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        preUserInfo = device.DeviceDataB02.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))
                        If (preUserInfo IsNot Nothing) AndAlso (userInfo.AuthUserSetting.Password IsNot Nothing) Then
                            If userInfo.AuthUserSetting.Password.Equals(preUserInfo.AuthUserSetting.Password) Then
                                userInfo.AuthUserSetting.Password = Nothing
                            End If
                        End If
                        registUserCollection.Add(userInfo.Copy)
                    End If
                Next
            End If

            Return registUserCollection
        End Function

        ''' <summary>
        ''' Package作成処理用(ext_Abbr_PrintType)
        ''' </summary>
        ''' <param name="device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserListOmitIcCardForPackageVLAN(ByVal device As CDevice) As CUserInfoCollection

            Dim tempUserInfoCollection As CUserInfoCollection
            Dim registUserCollection As CUserInfoCollection
            Dim preUserInfo As CUserInfo
            Dim userInfo As CUserInfo
            Dim needRegist As Boolean
            Dim maxEntryUser As List(Of Integer) = New List(Of Integer)
            Dim minUser As Integer = 0
            Dim IdStart As Integer = 0
            Dim maxEntry As Integer

            ' VLAN form of CreateRegistUserListOmitIcCardForPackage: the users, MaxEntry and the
            ' B02 lookup all come from the VLAN data.
            tempUserInfoCollection = device.DeviceDataVLAN.Authentication.UserCollection
            registUserCollection = New CUserInfoCollection

            ' The track type is read from the normal DeviceData, not the VLAN data; for
            ' AccountPassword, Password or UserSelect the numbers start after 500. Example:
            ' MaxEntry "3" gives the pool 501,502,503 instead of 1,2,3.
            If (device.DeviceData.Authentication.AuthSetting.TrackMode.TrackType.Equals("AccountPassword") Or device.DeviceData.Authentication.AuthSetting.TrackMode.TrackType.Equals("Password") Or device.DeviceData.Authentication.AuthSetting.TrackMode.TrackType.Equals("UserSelect")) Then
                IdStart = 500
            End If

            If Integer.TryParse(device.DeviceDataVLAN.Authentication.AuthCapability.MaxEntry, maxEntry) Then
                For i As Integer = 1 To maxEntry
                    maxEntryUser.Add(i + IdStart)
                Next
            End If

            ' The first pass reserves the numbers of Modified, NoChange and Registered users; when
            ' IdStart is 500, a reserved number of 500 or less is not in the pool, so Remove does
            ' nothing.
            For intIndex As Integer = 0 To tempUserInfoCollection.Count - 1
                userInfo = tempUserInfoCollection.Item(intIndex)
                If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals("") OrElse userInfo.AuthUserSetting.AuthNo = "0" Then
                    userInfo.AuthUserSetting.AuthNo = "0"
                Else
                    Select Case CType(userInfo.EditFlag, CEnumDefine.EEditFlag)
                        Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.NoChange, CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Registered
                            'SDK側のキー再利用は想定せず。検索できなければスルー
                        Case Else
                            Continue For
                    End Select
                    If Integer.TryParse(userInfo.AuthUserSetting.AuthNo, minUser) Then
                        maxEntryUser.Remove(minUser)
                    End If
                End If
            Next

            For intIndex As Integer = 0 To tempUserInfoCollection.Count - 1
                needRegist = True
                userInfo = tempUserInfoCollection.Item(intIndex)
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    ' Appended users and users at "0" take the next pool number; the rest go
                    ' through the card-blind B02 comparison.
                    If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals("") OrElse userInfo.AuthUserSetting.AuthNo = "0" OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        If maxEntryUser.Count > 0 Then
                            userInfo.AuthUserSetting.AuthNo = maxEntryUser(0).ToString
                            maxEntryUser.RemoveAt(0)
                        End If

                    Else
                        Dim withoutCardUserInfo As CUserInfo = userInfo.Copy
                        preUserInfo = device.DeviceDataB02VLAN.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))
                        If preUserInfo IsNot Nothing Then
                        preUserInfo = preUserInfo.Copy
                        withoutCardUserInfo.AuthUserSetting.CardAuthData = ""
                        preUserInfo.AuthUserSetting.CardAuthData = ""
                        withoutCardUserInfo.AuthUserSetting.BiometricAuthData = ""
                        preUserInfo.AuthUserSetting.BiometricAuthData = ""
                        withoutCardUserInfo.UserAuthData = Nothing
                        preUserInfo.UserAuthData = Nothing
                        withoutCardUserInfo.UserAuthData = New CUserAuthData
                        preUserInfo.UserAuthData = New CUserAuthData

                        If (preUserInfo.Equals(withoutCardUserInfo)) Then
                            needRegist = False
                        End If
                        End If
                    End If
                    If needRegist Then
                        registUserCollection.Add(userInfo.Copy)
                    End If

                End If
            Next

            Return registUserCollection
        End Function

        ''' <summary>
        ''' VLAN適用時、V04ベースのSDKモジュールではV04ベースでV00設定変更をする必要がある。
        ''' そのため、VLANオブジェクトからUserAuthをコピーする処理を追加する。
        ''' </summary>
        ''' <param name="device"></param>
        ''' <remarks></remarks>
        Public Shared Function CreateRegistUserListVLAN(ByVal device As CDevice) As CUserInfoCollection

            ' Same steps as CreateRegistUserList with isVLAN True: the VLAN user list, "0" for a
            ' missing AuthNo, and password clearing against DeviceDataB02VLAN.
            Dim tempUserInfoCollection As CUserInfoCollection
            Dim registUserCollection As CUserInfoCollection
            Dim preUserInfo As CUserInfo
            Dim userInfo As CUserInfo

            tempUserInfoCollection = device.DeviceDataVLAN.Authentication.UserCollection
            registUserCollection = New CUserInfoCollection
            For intIndex As Integer = 0 To tempUserInfoCollection.Count - 1
                userInfo = tempUserInfoCollection.Item(intIndex)
                If userInfo.EditFlag = CEnumDefine.EEditFlag.Appended OrElse userInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    If userInfo.AuthUserSetting.AuthNo Is Nothing OrElse userInfo.AuthUserSetting.AuthNo.Equals("") Then
                        userInfo.AuthUserSetting.AuthNo = "0"
                    End If
                    preUserInfo = device.DeviceDataB02VLAN.Authentication.UserCollection.ItemByAuthNo(CInt(userInfo.AuthUserSetting.AuthNo))
                    If (preUserInfo IsNot Nothing) Then
                        If userInfo.AuthUserSetting.Password IsNot Nothing AndAlso userInfo.AuthUserSetting.Password.Equals(preUserInfo.AuthUserSetting.Password) Then
                            userInfo.AuthUserSetting.Password = Nothing
                        End If
                    End If
                    registUserCollection.Add(userInfo.Copy)
                End If
            Next

            Return registUserCollection
        End Function
    End Class
End Namespace
