' Prepares a device's in-memory configuration for saving, then writes it as an encrypted backup
' file and returns whether the save succeeded. A single shared function works through the device
' data in a fixed order. First it creates Public boxes that are needed but have no ID yet. Next it
' settles the edit flags of the address, group, program key, page name and scan lists. After that
' it removes deleted users and tracks, fixes up their boxes and references, renumbers what remains
' and fills in card or biometric data. Finally it snapshots the data twice, builds a backup
' container and saves it under the data folder with the crypto key.
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.BackupV67
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace MainControl
    Partial Public Class CLocalFileConctol

        ''' <summary>
        ''' Mutates the passed device in place and then saves it, so the caller's object keeps every
        ''' change even when the save returns False. The order of the steps matters: boxes are
        ''' created before Registered/Appended flags become Modified, and auth numbers are
        ''' renumbered before private boxes are named after them.
        ''' </summary>
        Public Shared Function WriteToLocalFile(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice _
                                            , ByVal _DeviceManagementInfo As CDeviceManagementInfo _
                                            , ByVal _DataFolderPath As String _
                                            , ByVal cryptoKey As String _
                                            , ByVal _UserBoxAutoCreate As Boolean _
                                            , ByVal _BoxNameToUserName As Boolean _
                                            ) As Boolean
            '-------------------------------------------------------
            ' LocalFileに書込
            '-------------------------------------------------------

            Dim Device As DataObjectV67.CDevice = _Device
            Dim ret As Boolean
            Dim abbr As DataObjectV67.Device.Address.CAbbr
            Dim groupAbbr As DataObjectV67.Device.Address.CGroupAbbr
            Dim progKey As DataObjectV67.Device.Address.CProgramKey
            Dim progPageName As DataObjectV67.Device.Address.Parameter.CProgramPageName
            Dim AuthSvr As DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim track As DataObjectV67.Device.UserAuth.CTrackInfo
            Dim user As DataObjectV67.Device.UserAuth.CUserInfo
            Dim newBox As DataObjectV67.Device.Box.CBoxInfo
            Dim i As Integer
            ' バックアップ情報操作用オブジェクト
            Dim bkupContainer As BackupV67.CCommonBackupContainer

            ' 強制宛先ボックス登録処理
            If _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber.Length = 0 _
             And _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName.Length > 0 Then

                Dim newSendBox As New DataObjectV67.Device.Box.CBoxInfo
                newSendBox.ComInf.BoxName = _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName
                newSendBox.IsGenFormatAutoCnv = _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsGenFormatAutoCnv
                newSendBox.CreateInf.UserName = "Public"
                ' The ID comes from getEmptyBoxId over the current box list. The new box is added
                ' to that list right afterwards, so a later call to getEmptyBoxId in this method
                ' sees it.
                newSendBox.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                newSendBox.ComInf.BoxAttribute.Attribute = "Public"
                ' Writing the new box ID back into the designation number means the condition
                ' above fails on the next call, so repeated saves do not add a second box.
                _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber = newSendBox.BoxID

                _Device.DeviceData.DeviceBox.UserBoxList.Add(newSendBox)
            End If

            ' SMBサーバデータ操作クラス
            Utility.CAdmin.UpdateSmbData(_Device.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)

            ' Only Registered or Appended address entries that send to a box but hold no box ID
            ' get a new Public box. This loop must run before the flag loop below, which turns
            ' these flags into Modified and would hide them from this check.
            For i = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                abbr = _Device.DeviceData.Address.AbbrCollection(i)
                Select Case abbr.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Appended
                        If abbr.SendConfiguration.AddressInfo.SendMode = "Box" Then
                            ' A Nothing ID and an empty-string ID are treated the same, as "no box
                            ' yet".
                            If abbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse abbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                                newBox = New DataObjectV67.Device.Box.CBoxInfo
                                newBox.ComInf.BoxName = abbr.SendConfiguration.AddressInfo.BoxMode.Name
                                newBox.IsGenFormatAutoCnv = abbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                                newBox.CreateInf.UserName = "Public"
                                newBox.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                                newBox.ComInf.BoxAttribute.Attribute = "Public"
                                ' The entry's box ID is filled in before the box is added, so the
                                ' entry and the box list stay paired.
                                abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = newBox.BoxID

                                _Device.DeviceData.DeviceBox.UserBoxList.Add(newBox)
                            End If
                        End If
                    Case Else
                End Select
                _Device.DeviceData.Address.AbbrCollection(i) = abbr
            Next

            ' This is the same box-creation rule as for address entries, applied to program keys.
            ' The boxes it creates draw further IDs from the same list.
            For i = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                progKey = _Device.DeviceData.Address.ProgramKeyCollection(i)
                Select Case progKey.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Appended
                        If progKey.SendConfiguration.AddressInfo.SendMode = "Box" Then
                            If progKey.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse progKey.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                                newBox = New DataObjectV67.Device.Box.CBoxInfo
                                newBox.ComInf.BoxName = progKey.SendConfiguration.AddressInfo.BoxMode.Name
                                newBox.IsGenFormatAutoCnv = progKey.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                                newBox.CreateInf.UserName = "Public"
                                newBox.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                                newBox.ComInf.BoxAttribute.Attribute = "Public"
                                progKey.SendConfiguration.AddressInfo.BoxMode.BoxID = newBox.BoxID

                                _Device.DeviceData.DeviceBox.UserBoxList.Add(newBox)
                            End If
                        End If
                    Case Else
                End Select
                _Device.DeviceData.Address.ProgramKeyCollection(i) = progKey
            Next

            ' Registered and Appended entries become Modified, and their send settings pass
            ' through the SMB update. Deleted entries are replaced by a blank object in the same
            ' slot instead of being removed, so the collection keeps its length and positions.
            For i = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                abbr = _Device.DeviceData.Address.AbbrCollection(i)
                Select Case abbr.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Appended
                        abbr.EditFlag = EEditFlag.Modified
                        Utility.CAddressSetting.UpdateSmbData(abbr.SendConfiguration.AddressInfo)
                    ' Only the number is carried over to the placeholder, so every other field of
                    ' the deleted entry is dropped.
                    Case EEditFlag.Deleted
                        '削除されたアドレス帳を削除アドレス帳として扱う為、新規のオブジェクトをCollectionに設定
                        Dim TmpAbbr As New DataObjectV67.Device.Address.CAbbr
                        '通番を設定
                        TmpAbbr.AbbrNo = abbr.AbbrNo
                        '持っているデータを引き継がない為、新規オブジェクトに通番以外を設定せず削除とし、入れなおし
                        TmpAbbr.EditFlag = EEditFlag.Registered
                        abbr = TmpAbbr
                    Case Else
                End Select
                ' Every slot is written back, including the unchanged Case Else ones. For a
                ' deleted entry this store is what puts the placeholder into the collection.
                _Device.DeviceData.Address.AbbrCollection(i) = abbr
            Next

            ' グループコレクションの判定
            For i = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
                groupAbbr = _Device.DeviceData.Address.GroupAbbrCollection(i)
                Select Case groupAbbr.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Appended
                        groupAbbr.EditFlag = EEditFlag.Modified
                    Case EEditFlag.Deleted
                        '削除されたアドレス帳を削除アドレス帳として扱う為、新規のオブジェクトをCollectionに設定
                        Dim TmpAbbr As New DataObjectV67.Device.Address.CGroupAbbr
                        '通番を設定
                        TmpAbbr.GroupAbbrNo = groupAbbr.GroupAbbrNo
                        '持っているデータを引き継がない為、新規オブジェクトに通番以外を設定せず削除とし、入れなおし
                        TmpAbbr.EditFlag = EEditFlag.Registered
                        groupAbbr = TmpAbbr
                    Case Else
                End Select
                _Device.DeviceData.Address.GroupAbbrCollection(i) = groupAbbr
            Next

            ' 登録キーコレクションの判定
            For i = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                progKey = _Device.DeviceData.Address.ProgramKeyCollection(i)
                Select Case progKey.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Appended
                        progKey.EditFlag = EEditFlag.Modified
                        Utility.CAddressSetting.UpdateSmbData(progKey.SendConfiguration.AddressInfo)
                    Case EEditFlag.Deleted
                        '削除されたアドレス帳を削除アドレス帳として扱う為、新規のオブジェクトをCollectionに設定
                        Dim TmpAbbr As New DataObjectV67.Device.Address.CProgramKey

                        '通番を設定
                        TmpAbbr.KeyNo = progKey.KeyNo
                        '持っているデータを引き継がない為、新規オブジェクトに通番以外を設定せず削除とし、入れなおし
                        TmpAbbr.EditFlag = EEditFlag.Registered

                        progKey = TmpAbbr
                    Case Else
                End Select
                _Device.DeviceData.Address.ProgramKeyCollection(i) = progKey
            Next

            ' Page names follow the same pattern; the placeholder keeps only the Index.
            For i = 0 To _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                progPageName = _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i)
                Select Case progPageName.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Appended
                        progPageName.EditFlag = EEditFlag.Modified
                    Case EEditFlag.Deleted
                        '削除されたアドレス帳を削除アドレス帳として扱う為、新規のオブジェクトをCollectionに設定
                        Dim TmpPageName As New DataObjectV67.Device.Address.Parameter.CProgramPageName
                        TmpPageName.Index = progPageName.Index
                        '持っているデータを引き継がない為、新規オブジェクトに通番以外を設定せず削除とし、入れなおし
                        TmpPageName.EditFlag = EEditFlag.Registered
                        progPageName = TmpPageName
                    Case Else
                End Select
                _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i) = progPageName
            Next

            'スキャン系の件数設定を削除
            With _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
                ' Deleted scan settings are cleared in place rather than replaced with a new
                ' object. Only subject settings also get Entry set to the text "False" before they
                ' are cleared.
                For i = 0 To .SubjectSettingList.Count - 1
                    Select Case .SubjectSettingList(i).EditFlag
                        Case EEditFlag.Registered, EEditFlag.Appended
                            .SubjectSettingList(i).EditFlag = EEditFlag.Modified
                        Case EEditFlag.Deleted
                            .SubjectSettingList(i).Entry = Boolean.FalseString
                            .SubjectSettingList(i).ClearData()
                            .SubjectSettingList(i).EditFlag = EEditFlag.Registered
                        Case Else
                    End Select
                Next
                ' Content, prefix and suffix lists below use the same rule: Registered/Appended
                ' become Modified, and Deleted is cleared and set back to Registered.
                For i = 0 To .ContentSettingList.Count - 1
                    Select Case .ContentSettingList(i).EditFlag
                        Case EEditFlag.Registered, EEditFlag.Appended
                            .ContentSettingList(i).EditFlag = EEditFlag.Modified
                        Case EEditFlag.Deleted
                            .ContentSettingList(i).ClearData()
                            .ContentSettingList(i).EditFlag = EEditFlag.Registered
                        Case Else
                    End Select
                Next
                For i = 0 To .PrefixSettingList.Count - 1
                    Select Case .PrefixSettingList(i).EditFlag
                        Case EEditFlag.Registered, EEditFlag.Appended
                            .PrefixSettingList(i).EditFlag = EEditFlag.Modified
                        Case EEditFlag.Deleted
                            .PrefixSettingList(i).ClearData()
                            .PrefixSettingList(i).EditFlag = EEditFlag.Registered
                        Case Else
                    End Select
                Next
                For i = 0 To .SuffixSettingList.Count - 1
                    Select Case .SuffixSettingList(i).EditFlag
                        Case EEditFlag.Registered, EEditFlag.Appended
                            .SuffixSettingList(i).EditFlag = EEditFlag.Modified
                        Case EEditFlag.Deleted
                            .SuffixSettingList(i).ClearData()
                            .SuffixSettingList(i).EditFlag = EEditFlag.Registered
                        Case Else
                    End Select
                Next

            End With

            ' SMBサーバデータ操作クラス
            Utility.CAuthSetting.UpdateSmbData(_Device.DeviceData.Authentication.AuthSetting)

            ' The authentication setting, its server flag and its search settings are marked
            ' Modified every time, whatever their previous flags were.
            _Device.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Modified
            '' 拡張認証設定（認証＆プリント）
            If _Device.DeviceData.Authentication.AuthSetting.AuthAndPrintSetting.IsAuthAndPrintEnable Then
                ' The job store mode is derived straight from the auth-and-print switch: True
                ' gives "On" and False gives "Off".
                _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.PrinterJobStoreMode = "On"
            Else
                _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.PrinterJobStoreMode = "Off"
            End If

            _Device.DeviceData.Authentication.AuthSetting.ServerEditFlag = EEditFlag.Modified
            _Device.DeviceData.Authentication.AuthSetting.AuthDataSearch.EditFlag = EEditFlag.Modified

            ' Both tables are keyed by the deleted user's AuthNo and hold the UserName. "Delete"
            ' users go into the first table and "Public" users into the second; users with any
            ' other box operation are only removed.
            Dim delAuthUserTable As New Hashtable
            Dim createdBoxTable As New Hashtable
            ' The loop runs backwards because RemoveAt shifts later items down. Walking forward
            ' would skip the item after each removal.
            For i = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                user = _Device.DeviceData.Authentication.UserCollection.Item(i)
                Select Case user.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Modified
                    Case EEditFlag.Appended
                    Case EEditFlag.Deleted
                        If user.AuthUserSetting.BoxOperation = "Delete" Then
                            ' Hashtable.Add throws if two deleted users share the same AuthNo.
                            delAuthUserTable.Add(user.AuthUserSetting.AuthNo, user.AuthUserSetting.UserName)
                        ElseIf user.AuthUserSetting.BoxOperation = "Public" Then
                            createdBoxTable.Add(user.AuthUserSetting.AuthNo, user.AuthUserSetting.UserName)
                        End If
                        ' Users are removed here, before renumbering, so the tables still hold the
                        ' old AuthNo values.
                        _Device.DeviceData.Authentication.UserCollection.RemoveAt(i)
                    Case Else
                End Select
            Next

            Dim updateBoxTable As New Hashtable
            ' When no deleted user asked for box handling, the box list is left untouched.
            If delAuthUserTable.Count > 0 OrElse createdBoxTable.Count > 0 Then
                For Each box As DataObjectV67.Device.Box.CBoxInfo In _Device.DeviceData.DeviceBox.UserBoxList
                    ' The lookup compares box names against AuthNo keys, so a box matches only
                    ' when its name equals a deleted user's auth number. An example is a box
                    ' auto-created with the name "3" for auth number 3. Boxes that are already
                    ' Public are never removed.
                    If delAuthUserTable.ContainsKey(box.ComInf.BoxName) AndAlso box.ComInf.BoxAttribute.Attribute <> "Public" Then
                        ' Keying by BoxID makes a box that matches more than once collect only a
                        ' single time.
                        updateBoxTable.Item(box.BoxID) = box
                    End If
                Next

                ' Removal happens after the first loop has finished, so the list is not changed
                ' while For Each walks it.
                For Each box As DataObjectV67.Device.Box.CBoxInfo In updateBoxTable.Values
                    _Device.DeviceData.DeviceBox.UserBoxList.Remove(box)
                Next

                ' Matching non-Public boxes are replaced by a new Public box with the same name
                ' and ID, but without their other data. The replacement is moved to the end of the
                ' list.
                For i = 0 To _Device.DeviceData.DeviceBox.UserBoxList.Count - 1
                    Dim userBox As DataObjectV67.Device.Box.CBoxInfo = _Device.DeviceData.DeviceBox.UserBoxList(i)
                    If createdBoxTable.ContainsKey(userBox.ComInf.BoxName) AndAlso userBox.ComInf.BoxAttribute.Attribute <> "Public" Then
                        Dim newBox2 As New DataObjectV67.Device.Box.CBoxInfo
                        newBox2.ComInf.BoxName = userBox.ComInf.BoxName
                        newBox2.BoxID = userBox.BoxID
                        newBox2.CreateInf.UserName = "Public"
                        newBox2.ComInf.BoxAttribute.Attribute = "Public"
                        ' The count stays the same, since one box is removed and one added. The
                        ' upper bound therefore still holds.
                        _Device.DeviceData.DeviceBox.UserBoxList.RemoveAt(i)
                        _Device.DeviceData.DeviceBox.UserBoxList.Add(newBox2)
                        ' Stepping back makes the loop examine this index again, because it now
                        ' holds the next box. When the loop reaches the moved box at the end, it
                        ' is Public and does not match.
                        i -= 1
                    End If
                Next
            End If

            ' Surviving users are renumbered 1..n in list order on both settings and counters. For
            ' example, if users with auth numbers 1, 2 and 3 remain after 2 is deleted, they
            ' become 1 and 2.
            For i = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo = (i + 1).ToString
                _Device.DeviceData.Authentication.UserCollection.Item(i).AuthCounter.AuthNo = (i + 1).ToString
            Next


            '##########################################################################################################
            ' 端末のUserCollectionの個数をもっとに、強制個人ボックスのインポート情報を設定する
            ' ・No.9 個人ボックスの強制作成行うことによる、ボックスインポートのリトライ抑止
            ' ・上位ルーチンの処理順・タイミングの都合により、コレクションの要素が削除された時点で行わざるを得ない。
            '##########################################################################################################
            If _UserBoxAutoCreate Then
                ' AuthCodeモードでない場合、まだBoxがない場合はユーザのBox作成
                If Not _Device.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer Then
                    ' Only users still flagged Appended get a private box. This must happen before
                    ' the flag loop below turns Appended into Modified.
                    For i = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                        user = _Device.DeviceData.Authentication.UserCollection.Item(i)

                        Select Case user.EditFlag
                            Case EEditFlag.Appended
                            Case Else
                                Continue For
                        End Select

                        newBox = New DataObjectV67.Device.Box.CBoxInfo
                        ' Without the user-name option, the box is named after the renumbered auth
                        ' number. For example, the second remaining user gets a box named "2".
                        If _BoxNameToUserName Then
                            newBox.ComInf.BoxName = user.AuthUserSetting.UserName
                        Else
                            newBox.ComInf.BoxName = user.AuthUserSetting.AuthNo
                        End If
                        ' Each new box is added before the next user is handled, so getEmptyBoxId
                        ' sees the IDs already taken in this loop.
                        newBox.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                        newBox.CreateInf.UserName = user.AuthUserSetting.UserName
                        newBox.ComInf.BoxAttribute.Attribute = "Private"

                        _Device.DeviceData.DeviceBox.UserBoxList.Add(newBox)
                    Next
                End If
            End If


            ' All kept users end up Modified. Card and biometric data are applied only to users
            ' whose AuthData is non-empty.
            For i = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                user = _Device.DeviceData.Authentication.UserCollection.Item(i)
                Select Case user.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Appended
                        user.EditFlag = EEditFlag.Modified

                        ' USBカード仕様の場合（device_usb_card_authに情報があるので当てはめ）
                        If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric() Then
                            ' The device-level biometric type is copied in, and the AuthNo mirrors
                            ' the renumbered value set above.
                            If user.UserAuthData.AuthData IsNot Nothing AndAlso user.UserAuthData.AuthData.Length > 0 Then
                                user.UserAuthData.DeviceAuthMethod = "BiometricAuth"
                                user.UserAuthData.BiometricAuthDeviceType = _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
                                user.UserAuthData.AuthNo = user.AuthUserSetting.AuthNo
                                user.AuthUserSetting.BiometricAuthData = "Exist"
                            End If
                        End If

                        ' カード仕様の場合（device_card_authに情報があるので当てはめ）
                        If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCard() Then
                            ' If a device reports both card and biometric, the card block runs
                            ' second, so its DeviceAuthMethod wins.
                            If user.UserAuthData.AuthData IsNot Nothing AndAlso user.UserAuthData.AuthData.Length > 0 Then
                                user.UserAuthData.DeviceAuthMethod = "CardAuth"
                                ' A user's own card type is kept; the device default is used only
                                ' when the user's type is Nothing or empty.
                                If user.UserAuthData.CardType Is Nothing OrElse user.UserAuthData.CardType.Length = 0 Then
                                    user.UserAuthData.CardType = _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                                End If
                                user.UserAuthData.AuthNo = user.AuthUserSetting.AuthNo
                                user.AuthUserSetting.CardAuthData = "Exist"
                            End If
                        End If

                    Case Else
                End Select
                _Device.DeviceData.Authentication.UserCollection.Item(i) = user
            Next


            ' 機器に実在しないトラックがユーザコレクションから参照されている場合、未定義に変更

            Dim delTrackNameList As New List(Of String)

            ' Deleted tracks are removed, walking backwards so removals do not skip items. Their
            ' names are collected for clearing user references; tracks without a name are removed
            ' but not collected.
            For i = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                track = _Device.DeviceData.Authentication.TrackCollection(i)
                Select Case track.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Appended
                    Case EEditFlag.Deleted
                        If track.TrackSetting.TrackName IsNot Nothing AndAlso track.TrackSetting.TrackName.Length > 0 Then
                            delTrackNameList.Add(track.TrackSetting.TrackName)
                        End If
                        _Device.DeviceData.Authentication.TrackCollection.RemoveAt(i)
                    Case Else
                End Select
            Next


            ' Every user whose TrackName exactly matches a removed track (case-sensitive) gets its
            ' track name and track ID blanked.
            For Each nouseTrack As String In delTrackNameList
                For i = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                    If nouseTrack.Equals(_Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.TrackName) Then
                        _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.TrackName = ""
                        _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.TrackID = ""
                    End If
                Next
            Next

            ' Surviving tracks are all marked Modified; deleted ones are already gone at this
            ' point.
            For i = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                track = _Device.DeviceData.Authentication.TrackCollection(i)
                Select Case track.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified
                        track.EditFlag = EEditFlag.Modified
                    Case Else
                End Select
                _Device.DeviceData.Authentication.TrackCollection(i) = track
            Next


            ' Track IDs are renumbered 1..n in list order on both the track settings and the
            ' counters.
            For i = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
                _Device.DeviceData.Authentication.TrackCollection(i).TrackSetting.TrackID = (i + 1).ToString
                _Device.DeviceData.Authentication.TrackCollection(i).TrackCounter.TrackID = (i + 1).ToString
            Next


            ' Deleted server entries are kept in their slot as blank placeholders marked not
            ' entered. Any other flag outside these cases leaves the entry as it is.
            For i = 0 To _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                AuthSvr = _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i)
                Select Case AuthSvr.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified
                        AuthSvr.EditFlag = EEditFlag.Modified
                        ' Every live server entry is marked as entered.
                        AuthSvr.IsEntryInfo = True
                    Case EEditFlag.Deleted
                        ' 登録されていないが、編集フラグを消すと差分としてわからないので念のため行う
                        ' 以降での操作がないため、削除件数をカウントしない
                        Dim TmpAuthSvr As New DataObjectV67.Device.UserAuth.Parameter.CAuthenticationServerInfo
                        ' 通番を設定
                        TmpAuthSvr.Index = AuthSvr.Index
                        ' 非登録
                        TmpAuthSvr.IsEntryInfo = False
                        ' 編集フラグを消す
                        TmpAuthSvr.EditFlag = EEditFlag.Registered
                        AuthSvr = TmpAuthSvr
                End Select
                _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i) = AuthSvr
            Next

            '--------------------------------------------------
            ' GSXファイル生成時、コピーをとっておく
            '--------------------------------------------------
            _Device.DeviceDataB01 = _Device.DeviceData.Copy()
            _Device.DeviceDataB02 = _Device.DeviceData.Copy()

            '内部構造からバックアップ情報操作用オブジェクトを生成します。
            bkupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), Device)


            ' The folder and file name are joined by plain concatenation, so the folder path must
            ' already end with a separator. For example, "Data\" plus "A.dat" gives "Data\A.dat",
            ' but "Data" plus "A.dat" gives "DataA.dat".
            Dim DeviceFilePath As String = _DataFolderPath & _DeviceManagementInfo.LocalFileName


            'サーバー側に格納するファイル(デフォルトパス)への出力
            ret = CBackupDataFactory.SaveWithCryptoTo(bkupContainer, DeviceFilePath, cryptoKey)

            ' Setting the parameter to Nothing clears only this method's reference. The caller's
            ' device object is unaffected.
            bkupContainer = Nothing
            _Device = Nothing
            ' Collection is forced once for each generation, from 0 up to GC.MaxGeneration.
            For i = 0 To GC.MaxGeneration
                GC.Collect(i)
            Next i

            ' This returns the result of SaveWithCryptoTo; none of the in-memory changes above are
            ' undone when it is False.
            Return ret

        End Function

    End Class
End Namespace
