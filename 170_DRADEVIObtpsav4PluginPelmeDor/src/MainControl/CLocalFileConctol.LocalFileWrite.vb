' Prepares a device's settings for storage and saves them as an encrypted local backup file,
' returning whether the save succeeded. The steps work on the shared `_Device.DeviceData` tree in
' a fixed order. First, any box a send setting needs but lacks is created. Then each edit-flagged
' list is normalized: live entries become Modified, and deleted entries become empty NotRegistered
' placeholders or are removed. Users and tracks are renumbered, and private boxes of new users are
' created. Last, the data is copied into the two backup slots, wrapped in a backup container and
' written with `cryptoKey` to `_DataFolderPath` plus the device's local file name.
Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace MainControl
    Partial Public Class CLocalFileConctol

        ''' <summary>
        ''' Save local file from plugin
        ''' </summary>
        Public Shared Function WriteToLocalFile(ByVal _Device As BT.psa.v4.DataObjectV62.CDevice, ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal cryptoKey As String, ByVal _UserBoxAutoCreate As Boolean, ByVal _BoxNameToUserName As Boolean) As Boolean
            ' Only the save call near the end assigns this, so any exception thrown before that
            ' point propagates to the caller instead of producing False.
            Dim result As Boolean

            'BOX登録区分を更新する。
            Dim newBox As Device.Box.CBoxInfo
            ' A forced mail-receive box that has a name but no number gets a new public box. Both
            ' conditions are evaluated because `And` does not short-circuit. If a number is
            ' already set, nothing is created, even when no box with that number exists.
            If _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber.Length = 0 _
                        And _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName.Length > 0 Then
                newBox = New Device.Box.CBoxInfo
                newBox.ComInf.BoxName = _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName
                newBox.IsGenFormatAutoCnv = _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsGenFormatAutoCnv
                newBox.CreateInf.UserName = "Public"
                ' The ID comes from the current box list. The new box is added to that list right
                ' after, so the next `getEmptyBoxId` call in this method works against a list that
                ' already holds it.
                newBox.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                newBox.ComInf.BoxAttribute.Attribute = "Public"

                ' The chosen ID is written back so the mail setting points at the box that was
                ' just added.
                _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber = newBox.BoxID
                _Device.DeviceData.DeviceBox.UserBoxList.Add(newBox)
            End If

            'SMB DataをUpdate
            BT.psa.v4.Plugin.PelmeDor.Utility.CAdmin.UpdateSmbData(_Device.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)

            '代表を更新する。
            For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1 Step +1
                Dim abbr As Device.Address.CAbbr = _Device.DeviceData.Address.AbbrCollection(i)
                Select Case abbr.EditFlag
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                        'BoxIDの更新
                        If abbr.SendConfiguration.AddressInfo.SendMode = "Box" Then
                            ' A box-mode address with a Nothing or empty BoxID gets a new public
                            ' box named after the address's box name. Addresses that already carry
                            ' a BoxID are left as they are.
                            If abbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing _
                                OrElse abbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                                newBox = New Device.Box.CBoxInfo
                                newBox.ComInf.BoxName = abbr.SendConfiguration.AddressInfo.BoxMode.Name
                                newBox.IsGenFormatAutoCnv = abbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                                newBox.CreateInf.UserName = "Public"
                                newBox.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                                newBox.ComInf.BoxAttribute.Attribute = "Public"

                                abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = newBox.BoxID
                                _Device.DeviceData.DeviceBox.UserBoxList.Add(newBox)
                            End If

                        End If
                End Select
                ' Stores the same object back, because only its nested fields changed in this
                ' pass.
                _Device.DeviceData.Address.AbbrCollection.Item(i) = abbr
            Next

            '登録グループを更新する。
            For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1 Step +1
                Dim group As Device.Address.CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection(i)
                Select Case group.EditFlag
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                        'BoxIDの更新
                        If group.SendConfiguration.AddressInfo.SendMode = "Box" Then
                            If group.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing _
                                OrElse group.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                                newBox = New Device.Box.CBoxInfo
                                newBox.ComInf.BoxName = group.SendConfiguration.AddressInfo.BoxMode.Name
                                newBox.IsGenFormatAutoCnv = group.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                                newBox.CreateInf.UserName = "Public"
                                newBox.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                                newBox.ComInf.BoxAttribute.Attribute = "Public"

                                group.SendConfiguration.AddressInfo.BoxMode.BoxID = newBox.BoxID
                                _Device.DeviceData.DeviceBox.UserBoxList.Add(newBox)
                            End If

                        End If
                End Select
                _Device.DeviceData.Address.ProgramKeyCollection.Item(i) = group
            Next

            '削除アドレスがバックされると、サーバーからアドレスを削除する。
            '①ata更新アドレスのSubEditFlagをModify(値：3)
            '②SmbData更新
            For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1 Step +1
                Dim abbr As Device.Address.CAbbr = _Device.DeviceData.Address.AbbrCollection(i)
                Select Case abbr.EditFlag
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                        abbr.EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' Called after the flag change, with the address info of the entry that
                        ' stays in the list.
                        BT.psa.v4.Plugin.PelmeDor.Utility.CAddressSetting.UpdateSmbData(abbr.SendConfiguration.AddressInfo)
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Dim a As Device.Address.CAbbr = New Device.Address.CAbbr()
                        a.AbbrNo = abbr.AbbrNo
                        a.EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        ' Only the local variable is replaced here. The write-back after the
                        ' Select is what puts the placeholder into the collection.
                        abbr = a

                    ' NotRegistered slots are left unchanged.
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                _Device.DeviceData.Address.AbbrCollection.Item(i) = abbr
            Next

            'グループダイヤルを更新する。
            For i As Integer = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1 Step +1
                Dim groupAbbr As DataObjectV62.Device.Address.CGroupAbbr = _Device.DeviceData.Address.GroupAbbrCollection(i)
                Select Case groupAbbr.EditFlag
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                        groupAbbr.EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Dim newGroupAbbr As DataObjectV62.Device.Address.CGroupAbbr = New DataObjectV62.Device.Address.CGroupAbbr()
                        newGroupAbbr.GroupAbbrNo = groupAbbr.GroupAbbrNo
                        newGroupAbbr.EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        groupAbbr = newGroupAbbr

                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                _Device.DeviceData.Address.GroupAbbrCollection.Item(i) = groupAbbr
            Next

            '登録グループを更新する。
            For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1 Step +1
                Dim group As Device.Address.CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection(i)
                Select Case group.EditFlag
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                        group.EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                        BT.psa.v4.Plugin.PelmeDor.Utility.CAddressSetting.UpdateSmbData(group.SendConfiguration.AddressInfo)
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Dim newGroup As Device.Address.CProgramKey = New Device.Address.CProgramKey()
                        newGroup.KeyNo = group.KeyNo
                        newGroup.EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        group = newGroup
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                _Device.DeviceData.Address.ProgramKeyCollection.Item(i) = group
            Next

            'イニシャルを更新する。
            For i As Integer = 0 To _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1 Step +1
                Dim initial As Device.Address.Parameter.CProgramPageName = _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i)
                Select Case initial.EditFlag
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                        initial.EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Dim newInitial As Device.Address.Parameter.CProgramPageName = New Device.Address.Parameter.CProgramPageName()
                        newInitial.Index = initial.Index
                        newInitial.EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        initial = newInitial
                    Case DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(i) = initial
            Next

            'メアド設定項目を初期化する
            With _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
                ' Unlike the address lists, these scan mail lists are edited in place through
                ' their index. `ClearData` empties the entry instead of replacing the object.
                For i As Integer = 0 To .SubjectSettingList.Count - 1 Step +1
                    Select Case .SubjectSettingList(i).EditFlag
                        Case BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                            .SubjectSettingList(i).EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' Subjects alone also get their `Entry` reset to the string "False"
                            ' before being cleared.
                            .SubjectSettingList(i).Entry = Boolean.FalseString
                            .SubjectSettingList(i).ClearData()
                            .SubjectSettingList(i).EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End Select
                Next
                ' Content, prefix and suffix lists get the same treatment as subjects, except that
                ' there is no `Entry` reset.
                For i As Integer = 0 To .ContentSettingList.Count - 1 Step +1
                    Select Case .ContentSettingList(i).EditFlag
                        Case BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                            .ContentSettingList(i).EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                            .ContentSettingList(i).ClearData()
                            .ContentSettingList(i).EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End Select
                Next
                For i As Integer = 0 To .PrefixSettingList.Count - 1 Step +1
                    Select Case .PrefixSettingList(i).EditFlag
                        Case BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                            .PrefixSettingList(i).EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                            .PrefixSettingList(i).ClearData()
                            .PrefixSettingList(i).EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End Select
                Next
                For i As Integer = 0 To .SuffixSettingList.Count - 1 Step +1
                    Select Case .SuffixSettingList(i).EditFlag
                        Case BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                            .SuffixSettingList(i).EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                            .SuffixSettingList(i).ClearData()
                            .SuffixSettingList(i).EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End Select
                Next
            End With

            '認証の設定項目を更新する
            BT.psa.v4.Plugin.PelmeDor.Utility.CAuthSetting.UpdateSmbData(_Device.DeviceData.Authentication.AuthSetting)
            _Device.DeviceData.Authentication.AuthSetting.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified

            '認証プリント設定をAdminDeviceSetting.PermanentSetting.AuthDeviceSetting.PrinterJobStoreModeにも保存する
            If _Device.DeviceData.Authentication.AuthSetting.AuthAndPrintSetting.IsAuthAndPrintEnable Then
                ' The printer job store mode copies the auth-and-print switch as "On" or "Off", so
                ' the two settings agree in the saved data.
                _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.PrinterJobStoreMode = "On"
            Else
                _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.PrinterJobStoreMode = "Off"
            End If

            '認証サーバーの情報
            _Device.DeviceData.Authentication.AuthSetting.ServerEditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified

            '認証データ検索の編集フラグは修正する
            _Device.DeviceData.Authentication.AuthSetting.AuthDataSearch.EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified


            'ユーザー情報を一新する。
            Dim userDic As New Hashtable()
            Dim publicUserDic As New Hashtable()
            ' The loop walks backwards so that `RemoveAt` does not shift entries that have not
            ' been visited yet.
            For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                Dim user As Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(i)
                Select Case user.EditFlag
                    Case BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted '削除されるユーザー
                        If user.AuthUserSetting.BoxOperation = "Delete" Then
                            ' `AuthNo` is read here, before users are renumbered below, so box
                            ' matching uses the numbers the boxes were created with. A second
                            ' deleted user with the same `AuthNo` would make `Hashtable.Add`
                            ' throw.
                            userDic.Add(user.AuthUserSetting.AuthNo, user.AuthUserSetting.UserName)
                        ElseIf user.AuthUserSetting.BoxOperation = "Public" Then
                            publicUserDic.Add(user.AuthUserSetting.AuthNo, user.AuthUserSetting.UserName)
                        End If
                        _Device.DeviceData.Authentication.UserCollection.RemoveAt(i)
                End Select
            Next

            '削除するユーザーに対応するBOXを削除する 
            Dim deleteBoxDic As New Hashtable()
            ' Box cleanup is skipped entirely when no deleted user asked for box deletion or
            ' publication.
            If userDic.Count > 0 OrElse publicUserDic.Count > 0 Then
                For Each boxInfo As Device.Box.CBoxInfo In _Device.DeviceData.DeviceBox.UserBoxList
                    ' Box names are compared with the user names when _BoxNameToUserName is True,
                    ' and with the AuthNo keys otherwise, as auto-created boxes are named.
                    If (_BoxNameToUserName AndAlso userDic.ContainsValue(boxInfo.ComInf.BoxName)) _
                        OrElse (Not _BoxNameToUserName AndAlso userDic.ContainsKey(boxInfo.ComInf.BoxName)) Then
                        ' Public boxes are kept even when their name matches a deleted user.
                        If boxInfo.ComInf.BoxAttribute.Attribute <> "Public" Then
                            ' Keying by `BoxID` records each matching box once. Removal happens in
                            ' a second loop because removing from `UserBoxList` while enumerating
                            ' it with For Each would break that enumeration.
                            deleteBoxDic(boxInfo.BoxID) = boxInfo
                        End If
                    End If
                Next
                For Each boxInfo As Device.Box.CBoxInfo In deleteBoxDic.Values
                    _Device.DeviceData.DeviceBox.UserBoxList.Remove(boxInfo)
                Next

                '公共ユーザーに対応するBOXを公開に変更する、この時のBOX属性は公開である
                For i As Integer = 0 To _Device.DeviceData.DeviceBox.UserBoxList.Count - 1
                    Dim box As Device.Box.CBoxInfo = _Device.DeviceData.DeviceBox.UserBoxList.Item(i)
                    If (_BoxNameToUserName AndAlso publicUserDic.ContainsValue(box.ComInf.BoxName)) _
                        OrElse (Not _BoxNameToUserName AndAlso publicUserDic.ContainsKey(box.ComInf.BoxName)) Then
                        If box.ComInf.BoxAttribute.Attribute <> "Public" Then
                            ' The replacement is a fresh `CBoxInfo`, so other settings of the old
                            ' box, such as `IsGenFormatAutoCnv`, are not carried over.
                            Dim publicbox As New Device.Box.CBoxInfo
                            publicbox.ComInf.BoxName = box.ComInf.BoxName
                            publicbox.BoxID = box.BoxID
                            publicbox.CreateInf.UserName = "Public"
                            publicbox.ComInf.BoxAttribute.Attribute = "Public"
                            _Device.DeviceData.DeviceBox.UserBoxList.RemoveAt(i)
                            _Device.DeviceData.DeviceBox.UserBoxList.Add(publicbox)
                            i -= 1
                        End If
                    End If
                Next

            End If

            'ユーザー情報を更新する。
            For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1 Step +1
                _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo = (i + 1).ToString()
                _Device.DeviceData.Authentication.UserCollection.Item(i).AuthCounter.AuthNo = (i + 1).ToString()
            Next

            ' Automatic private boxes are made only when requested and when authentication is not
            ' server-based. This runs after renumbering, so a box named by `AuthNo` gets the new
            ' number. It also runs before the flag pass below, which turns Appended into Modified.
            If _UserBoxAutoCreate = True AndAlso _Device.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() = False Then
                For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1 Step +1
                    Dim user As Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(i)

                    Select Case user.EditFlag
                        Case BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                            Dim newBoxInfo As New Device.Box.CBoxInfo
                            If _BoxNameToUserName Then
                                newBoxInfo.ComInf.BoxName = user.AuthUserSetting.UserName
                            Else
                                ' With `_BoxNameToUserName` False, the box name is the new
                                ' `AuthNo`. This is the same key the deletion step above matches
                                ' names against on a later save.
                                newBoxInfo.ComInf.BoxName = user.AuthUserSetting.AuthNo
                            End If
                            newBoxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                            newBoxInfo.CreateInf.UserName = user.AuthUserSetting.UserName
                            ' The box belongs to the user by creator name and is private. The
                            ' cleanup above treats such boxes as candidates for deletion or
                            ' publication.
                            newBoxInfo.ComInf.BoxAttribute.Attribute = "Private"

                            _Device.DeviceData.DeviceBox.UserBoxList.Add(newBoxInfo)
                    End Select

                Next
            End If

            ' Every remaining user becomes Modified. Deleted users were already removed, so the
            ' Deleted case here does nothing.
            For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                Dim user As Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(i)
                Select Case user.EditFlag
                    Case BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered

                        user.EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                        '生体認証ユーザーのユーザー認証データ
                        If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric() _
                            AndAlso Not user.UserAuthData.AuthData Is Nothing _
                            AndAlso user.UserAuthData.AuthData.Length > 0 Then
                            user.UserAuthData.DeviceAuthMethod = "BiometricAuth"
                            user.UserAuthData.BiometricAuthDeviceType = _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
                            user.UserAuthData.AuthNo = user.AuthUserSetting.AuthNo
                            user.AuthUserSetting.BiometricAuthData = "Exist"
                        End If
                        'カード認証ユーザーのユーザー認証データ
                        If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCard() _
                            AndAlso Not user.UserAuthData.AuthData Is Nothing _
                            AndAlso user.UserAuthData.AuthData.Length > 0 Then
                            user.UserAuthData.DeviceAuthMethod = "CardAuth"
                            ' A card type the user already has is kept. Only a missing or empty
                            ' one falls back to the device-wide card type.
                            If user.UserAuthData.CardType Is Nothing OrElse user.UserAuthData.CardType.Length = 0 Then
                                user.UserAuthData.CardType = _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                            End If
                            user.UserAuthData.AuthNo = user.AuthUserSetting.AuthNo
                            user.AuthUserSetting.CardAuthData = "Exist"
                        End If
                    Case BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                End Select
                _Device.DeviceData.Authentication.UserCollection.Item(i) = user
            Next

            'トラック情報は新しく編集する。
            Dim trackNameList As New List(Of String)
            For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                Dim track As Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection.Item(i)
                Select Case track.EditFlag
                    Case BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                        If Not track.TrackSetting.TrackName Is Nothing AndAlso track.TrackSetting.TrackName.Length > 0 Then
                            trackNameList.Add(track.TrackSetting.TrackName)
                        End If
                        _Device.DeviceData.Authentication.TrackCollection.RemoveAt(i)
                End Select
            Next
            ' Users that named a removed track get both `TrackName` and `TrackID` cleared. The
            ' match is on the name only, and it is case-sensitive because `String.Equals` is used.
            For Each trackName As String In trackNameList
                For index As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1 Step +1
                    If trackName.Equals(_Device.DeviceData.Authentication.UserCollection.Item(index).AuthUserSetting.TrackName) Then
                        _Device.DeviceData.Authentication.UserCollection.Item(index).AuthUserSetting.TrackName = ""
                        _Device.DeviceData.Authentication.UserCollection.Item(index).AuthUserSetting.TrackID = ""
                    End If
                Next
            Next
            ' Surviving tracks all become Modified. Deleted tracks are already gone, so their case
            ' does nothing.
            For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                Dim track As Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection.Item(i)
                Select Case track.EditFlag
                    Case BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                        track.EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified

                    Case BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                End Select
                _Device.DeviceData.Authentication.TrackCollection.Item(i) = track
            Next
            ' Tracks are renumbered from 1 in list order, in both the settings and the counter,
            ' the same way as users.
            For i As Integer = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1 Step +1
                _Device.DeviceData.Authentication.TrackCollection.Item(i).TrackSetting.TrackID = (i + 1).ToString()
                _Device.DeviceData.Authentication.TrackCollection.Item(i).TrackCounter.TrackID = (i + 1).ToString()
            Next

            ' Authentication servers keep their list length. Live servers become Modified and are
            ' marked as entered. A deleted server becomes a blank entry that keeps only its
            ' `Index`, with `IsEntryInfo` False and the NotRegistered flag.
            For i As Integer = 0 To _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1 Step +1
                Dim authServer As Device.UserAuth.Parameter.CAuthenticationServerInfo = _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(i)
                Select Case authServer.EditFlag
                    Case BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended, BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified, BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                        authServer.EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified
                        authServer.IsEntryInfo = True
                    Case BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Dim newAuthServer As New Device.UserAuth.Parameter.CAuthenticationServerInfo()
                        newAuthServer.Index = authServer.Index
                        newAuthServer.IsEntryInfo = False
                        newAuthServer.EditFlag = BT.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        authServer = newAuthServer
                End Select
                _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(i) = authServer
            Next

            ' Both backup slots receive copies taken after all the normalization above, so they
            ' match the data being saved.
            _Device.DeviceDataB01 = _Device.DeviceData.Copy()
            _Device.DeviceDataB02 = _Device.DeviceData.Copy()

            'Create backup container 
            Dim localData As BT.psa.v4.BackupV62.CCommonBackupContainer = _
                        BT.psa.v4.BackupV62.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)

            ' The folder path and file name are joined by plain concatenation, so
            ' `_DataFolderPath` must already end with a directory separator.
            Dim localFileFullPath As String = _DataFolderPath + _DeviceManagementInfo.LocalFileName

            ' The method's result is whatever this encrypted save returns.
            result = BT.psa.v4.BackupV62.CBackupDataFactory.SaveWithCryptoTo(localData, localFileFullPath, cryptoKey)

            localData = Nothing
            ' This clears only the local parameter; the caller's reference to the device is
            ' unaffected because the parameter is ByVal.
            _Device = Nothing

            ' Forces a collection of each generation from 0 up to `GC.MaxGeneration` before
            ' returning, so the large device and container objects can be reclaimed.
            For i As Integer = 0 To System.GC.MaxGeneration Step +1
                System.GC.Collect(i)
            Next i

            Return result
        End Function

    End Class
End Namespace
