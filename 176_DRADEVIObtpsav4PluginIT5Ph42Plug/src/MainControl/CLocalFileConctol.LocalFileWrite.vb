' Prepares an imported device model for backup and saves it as an encrypted local file.
' WriteToLocalFile first creates public boxes for mail-receive and address entries that point at a
' box with no ID, then turns Registered and Added items into Modified and either replaces, clears
' or removes Deleted ones, adjusting user boxes and renumbering users and tracks. DeviceData and
' DeviceDataVLAN go through the same steps in the same order, but every box is kept in
' DeviceData's UserBoxList. The edited data is copied into the B01 and B02 slots, wrapped in a
' backup container and written with the crypto key to the folder path plus LocalFileName, and the
' save result is returned. The order matters: box creation reads Registered and Added flags before
' they are rewritten, and box cleanup uses AuthNo values before users are renumbered.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.BackupV613
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility.CConvertUtil

Namespace MainControl
Partial Public Class CLocalFileConctol

#Region "データをローカル保存型のインポート時書き込み（LoadAllInfo）"

    ''' <summary>
    ''' [データをローカル保存型のインポート時書き込み（LoadAllInfo）]
    ''' インポート時の読み込みにあたる処理。
    ''' </summary>
    ''' <param name="_Device">[in/out]対象デバイス</param>
    ''' <param name="_DeviceManagementInfo">[in]デバイス管理情報</param>
    ''' <param name="_DataFolderPath">[in]データフォルダパス</param>
    ''' <param name="_UserBoxAutoCreate">[in]在ボックス自動作成フラグ</param>
    ''' <param name="_BoxNameToUserName">[in]ボックス名称を認証ユーザー名称に変更するフラグ</param>
    ''' <returns>処理結果</returns>
    Public Shared Function WriteToLocalFile(_Device As CDevice, _
                                            _DeviceManagementInfo As CDeviceManagementInfo, _
                                            ByVal _DataFolderPath As String, _
                                            ByVal cryptoKey As String, _
                                            ByVal _UserBoxAutoCreate As Boolean, _
                                            ByVal _BoxNameToUserName As Boolean) As Boolean
        ' Nothing before the save sets this to False, and there is no Try block, so an exception
        ' in any step reaches the caller instead of producing a False result.
        Dim vResult As Boolean = True
        ' Device is assigned from _Device here and is the variable later passed to
        ' CreateBackupContainer, while _Device is the one set to Nothing after saving.
        Dim Device As CDevice = _Device

        ' A compulsion box that has a name but no number gets a new box with that name, owner and
        ' attribute "Public", and its ID is written back into BoxDesignationNumber so the setting
        ' points at it. When a number is already set, or the name is empty, no box is created.
        If _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber.Length = 0 And _
           _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName.Length > 0 Then

            Dim ubox As New DataObjectV613.Device.Box.CBoxInfo
            ubox.ComInf.BoxName = _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName
            ubox.IsGenFormatAutoCnv = _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsGenFormatAutoCnv
            ubox.CreateInf.UserName = "Public"
            ' getEmptyBoxId receives the list as it stands, and each new box is added to that same
            ' list before the next call, so every later call in this method sees all boxes created
            ' so far.
            ubox.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
            ubox.ComInf.BoxAttribute.Attribute = "Public"
            _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber = ubox.BoxID
            _Device.DeviceData.DeviceBox.UserBoxList.Add(ubox)

        End If

        ' Runs only for the main data's Windows network setting; no matching call is made for the
        ' VLAN data.
        CAdmin.UpdateSmbData(_Device.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)

        ' First pass over short-dial entries: only Registered or Added entries that send to a box
        ' and have a null or empty BoxID get a new public box. It must run before the pass that
        ' turns Registered and Added into Modified, or no entry would match here.
        For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
            Dim ab As DataObjectV613.Device.Address.CAbbr = _Device.DeviceData.Address.AbbrCollection.Item(i)

            Select Case ab.EditFlag
                Case EEditFlag.Registered, EEditFlag.Added
                    If ab.SendConfiguration.AddressInfo.SendMode = "Box" Then
                        ' OrElse short-circuits, so Equals("") is never called on a Nothing BoxID;
                        ' both Nothing and an empty string count as having no box.
                        If ab.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                        ab.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                            Dim ubox As New DataObjectV613.Device.Box.CBoxInfo
                            ubox.ComInf.BoxName = ab.SendConfiguration.AddressInfo.BoxMode.Name
                            ubox.IsGenFormatAutoCnv = ab.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                            ubox.CreateInf.UserName = "Public"
                            ubox.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                            ubox.ComInf.BoxAttribute.Attribute = "Public"
                            ab.SendConfiguration.AddressInfo.BoxMode.BoxID = ubox.BoxID
                            _Device.DeviceData.DeviceBox.UserBoxList.Add(ubox)

                        End If

                    End If

            End Select

            ' The entry is stored back at the same index, so this pass never changes the count or
            ' the order of the collection.
            _Device.DeviceData.Address.AbbrCollection.Item(i) = ab

        Next

        ' Same box creation for program keys. The boxes go into the same UserBoxList, so each
        ' getEmptyBoxId call here also sees the boxes just made for short-dial entries.
        For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1

            Dim pk As DataObjectV613.Device.Address.CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection.Item(i)

            Select Case pk.EditFlag
                Case EEditFlag.Registered, EEditFlag.Added
                    If pk.SendConfiguration.AddressInfo.SendMode = "Box" Then
                        If pk.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                        pk.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                            Dim ubox As New DataObjectV613.Device.Box.CBoxInfo
                            ubox.ComInf.BoxName = pk.SendConfiguration.AddressInfo.BoxMode.Name
                            ubox.IsGenFormatAutoCnv = pk.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                            ubox.CreateInf.UserName = "Public"
                            ubox.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                            ubox.ComInf.BoxAttribute.Attribute = "Public"
                            pk.SendConfiguration.AddressInfo.BoxMode.BoxID = ubox.BoxID
                            _Device.DeviceData.DeviceBox.UserBoxList.Add(ubox)

                        End If

                    End If

            End Select

            _Device.DeviceData.Address.ProgramKeyCollection.Item(i) = pk

        Next

        ' From here on, Registered and Added entries become Modified so they are written. Each Deleted
        ' entry is replaced by a blank object that keeps only its number and the NotRegistered flag, so
        ' the count and positions of the collection do not change.
        For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
            Dim ab As DataObjectV613.Device.Address.CAbbr = _Device.DeviceData.Address.AbbrCollection.Item(i)

            Select Case ab.EditFlag
                Case EEditFlag.Registered, EEditFlag.Added
                    ' The SMB update is reached only by entries that were Registered or Added.
                    ' Modified entries keep their address data as it is, and NotRegistered or any
                    ' other flag matches no Case and is left unchanged.
                    ab.EditFlag = EEditFlag.Modified
                    'アドレス設定がある場合、SMBデータとしてバックアップする
                    CAddressSetting.UpdateSmbData(ab.SendConfiguration.AddressInfo)
                Case EEditFlag.Modified
                    'Nothing
                Case EEditFlag.Deleted
                    ' The placeholder keeps only AbbrNo. Every other field is whatever a new CAbbr
                    ' holds, so the deleted entry's address and box link are dropped.
                    Dim ab_new As New DataObjectV613.Device.Address.CAbbr
                    ab_new.AbbrNo = ab.AbbrNo
                    ab_new.EditFlag = EEditFlag.NotRegistered
                    ab = ab_new
            End Select

            _Device.DeviceData.Address.AbbrCollection.Item(i) = ab

        Next

        ' Group short-dial entries get only the flag change; there is no box or SMB step for
        ' groups.
        For i As Integer = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
            Dim gab As DataObjectV613.Device.Address.CGroupAbbr = _Device.DeviceData.Address.GroupAbbrCollection.Item(i)

            Select Case gab.EditFlag
                Case EEditFlag.Registered, EEditFlag.Added
                    gab.EditFlag = EEditFlag.Modified
                Case EEditFlag.Modified
                    'Nothing
                Case EEditFlag.Deleted
                    Dim gab_new As New DataObjectV613.Device.Address.CGroupAbbr
                    gab_new.GroupAbbrNo = gab.GroupAbbrNo
                    gab_new.EditFlag = EEditFlag.NotRegistered
                    gab = gab_new
            End Select

            _Device.DeviceData.Address.GroupAbbrCollection.Item(i) = gab

        Next

        ' Program keys follow the short-dial rules: the SMB update for Registered or Added keys
        ' and a placeholder that keeps only KeyNo for Deleted ones.
        For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1

            Dim pk As DataObjectV613.Device.Address.CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection.Item(i)

            Select Case pk.EditFlag
                Case EEditFlag.Registered, EEditFlag.Added
                    pk.EditFlag = EEditFlag.Modified
                    'アドレス設定がある場合、SMBデータとしてバックアップする
                    CAddressSetting.UpdateSmbData(pk.SendConfiguration.AddressInfo)
                Case EEditFlag.Modified
                    'Nothing
                Case EEditFlag.Deleted
                    Dim pk_new As New DataObjectV613.Device.Address.CProgramKey
                    pk_new.KeyNo = pk.KeyNo
                    pk_new.EditFlag = EEditFlag.NotRegistered
                    pk = pk_new
            End Select
            _Device.DeviceData.Address.ProgramKeyCollection.Item(i) = pk

        Next

        ' Program page names get only the flag change, and a Deleted name becomes a placeholder
        ' that keeps only Index.
        For i As Integer = 0 To _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1

            Dim pp As DataObjectV613.Device.Address.Parameter.CProgramPageName = _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(i)

            Select Case pp.EditFlag
                Case EEditFlag.Registered, EEditFlag.Added
                    pp.EditFlag = EEditFlag.Modified
                Case EEditFlag.Modified
                    'Nothing
                Case EEditFlag.Deleted
                    Dim pp_new As New DataObjectV613.Device.Address.Parameter.CProgramPageName
                    pp_new.Index = pp.Index
                    pp_new.EditFlag = EEditFlag.NotRegistered
                    pp = pp_new
            End Select

            _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(i) = pp

        Next

        'スキャナー設定項目'
        With _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
            ' Scan settings are changed in place instead of being replaced: a Deleted item is
            ' cleared with ClearData and flagged NotRegistered, and nothing is written back to the
            ' list. Continue For on Modified has the same effect as an empty Case, and any other
            ' flag is left as it is.
            For i As Integer = 0 To .SubjectSettingList.Count - 1
                Dim wSetting = .SubjectSettingList(i)

                Select Case wSetting.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Added
                        wSetting.EditFlag = EEditFlag.Modified
                    Case EEditFlag.Modified
                        Continue For
                    Case EEditFlag.Deleted
                        ' Only subject settings also set Entry to "False" (Boolean.FalseString)
                        ' before clearing; the content, prefix and suffix lists below do not touch
                        ' Entry.
                        wSetting.Entry = Boolean.FalseString
                        wSetting.ClearData()
                        wSetting.EditFlag = EEditFlag.NotRegistered
                End Select
            Next

            ' Content, prefix and suffix lists repeat the subject rules, except for Entry.
            For i As Integer = 0 To .ContentSettingList.Count - 1
                Dim wSetting = .ContentSettingList(i)

                Select Case wSetting.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Added
                        wSetting.EditFlag = EEditFlag.Modified
                    Case EEditFlag.Modified
                        Continue For
                    Case EEditFlag.Deleted
                        wSetting.ClearData()
                        wSetting.EditFlag = EEditFlag.NotRegistered
                End Select
            Next

            For i As Integer = 0 To .PrefixSettingList.Count - 1
                Dim wSetting = .PrefixSettingList(i)

                Select Case wSetting.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Added
                        wSetting.EditFlag = EEditFlag.Modified
                    Case EEditFlag.Modified
                        Continue For
                    Case EEditFlag.Deleted
                        wSetting.ClearData()
                        wSetting.EditFlag = EEditFlag.NotRegistered
                End Select
            Next

            For i As Integer = 0 To .SuffixSettingList.Count - 1
                Dim wSetting = .SuffixSettingList(i)

                Select Case wSetting.EditFlag
                    Case EEditFlag.Registered, EEditFlag.Added
                        wSetting.EditFlag = EEditFlag.Modified
                    Case EEditFlag.Modified
                        Continue For
                    Case EEditFlag.Deleted
                        wSetting.ClearData()
                        wSetting.EditFlag = EEditFlag.NotRegistered
                End Select
            Next
        End With

        '認証
        CAuthSetting.UpdateSmbData(_Device.DeviceData.Authentication.AuthSetting)
        ' The auth setting, its ServerEditFlag and its AuthDataSearch flag are all set to Modified
        ' whatever flags they came in with.
        _Device.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Modified

        If _Device.DeviceData.Authentication.AuthSetting.AuthAndPrintSetting.IsAuthAndPrintEnable = True Then
            '認証とプリントありの場合はプリンタジョブストアモードを「おん」にする
            _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.PrinterJobStoreMode = "On"
        Else
            '認証とプリントなしの場合はプリンタジョブストアモードを「おふ」にする
            _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.PrinterJobStoreMode = "Off"
        End If

        _Device.DeviceData.Authentication.AuthSetting.ServerEditFlag = EEditFlag.Modified
        _Device.DeviceData.Authentication.AuthSetting.AuthDataSearch.EditFlag = EEditFlag.Modified

        ' Maps the AuthNo of each deleted user whose BoxOperation is "Delete" to the user name.
        ' Only the keys are used later, and they are compared with box names.
        Dim boxes As New Collections.Hashtable

        ' Same mapping for deleted users whose BoxOperation is "Public"; their matching boxes are
        ' made public instead of removed.
        Dim publicboxnames As New Collections.Hashtable

        ' Walked from the end so that RemoveAt(i) only shifts users already visited. For example,
        ' with users at 0, 1 and 2 and user 1 Deleted, removing index 1 moves user 2 down to index
        ' 1, which the loop does not visit again.
        For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
            Dim u As DataObjectV613.Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection(i)

            Select Case u.EditFlag
                Case EEditFlag.Registered
                Case EEditFlag.Added
                Case EEditFlag.Modified
                Case EEditFlag.Deleted
                    ' Hashtable.Add throws ArgumentException when the key is already present, so
                    ' two deleted users with the same AuthNo in the same map end the method here.
                    ' The AuthNo read here is the imported number, before renumbering.
                    If u.AuthUserSetting.BoxOperation = "Delete" Then
                        boxes.Add(u.AuthUserSetting.AuthNo, u.AuthUserSetting.UserName)
                    ElseIf u.AuthUserSetting.BoxOperation = "Public" Then
                        publicboxnames.Add(u.AuthUserSetting.AuthNo, u.AuthUserSetting.UserName)
                    End If

                    ' Every Deleted user is removed whatever its BoxOperation; other operation
                    ' values simply leave the boxes alone.
                    _Device.DeviceData.Authentication.UserCollection.RemoveAt(i)
            End Select
        Next

        Dim removeboxes As New Collections.Hashtable

        ' Box handling runs only when at least one deleted user asked for its box to be removed or
        ' made public.
        If boxes.Count > 0 OrElse publicboxnames.Count > 0 Then
            ' A box matches when its name equals a collected AuthNo, which is how an auto-created
            ' box is named when _BoxNameToUserName is False. Boxes whose attribute is already
            ' "Public" are kept. Matches are gathered first, keyed by BoxID, so the list is not
            ' changed while For Each walks it.
            For Each b As DataObjectV613.Device.Box.CBoxInfo In _Device.DeviceData.DeviceBox.UserBoxList

                If boxes.ContainsKey(b.ComInf.BoxName) Then

                    If Not b.ComInf.BoxAttribute.Attribute = "Public" Then
                        removeboxes(b.BoxID) = b
                    End If

                End If

            Next

            ' Each object collected above is removed. If two matching boxes shared a BoxID, the
            ' indexer kept only the later one in removeboxes, and only that box is removed.
            For Each b As DataObjectV613.Device.Box.CBoxInfo In removeboxes.Values
                _Device.DeviceData.DeviceBox.UserBoxList.Remove(b)

            Next

            ' A reverse loop, so RemoveAt(i) does not shift boxes that are still to be checked.
            ' The replacement is appended beyond the range the loop covers, and since it is
            ' "Public" it would not match anyway.
            For i As Integer = _Device.DeviceData.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                Dim b As DataObjectV613.Device.Box.CBoxInfo = _Device.DeviceData.DeviceBox.UserBoxList(i)

                If publicboxnames.ContainsKey(b.ComInf.BoxName) Then

                    If Not b.ComInf.BoxAttribute.Attribute = "Public" Then
                        ' The replacement keeps only the name and BoxID, with owner and attribute
                        ' "Public". Fields such as IsGenFormatAutoCnv hold whatever a new CBoxInfo
                        ' holds, and the box moves to the end of the list.
                        Dim b_new As New DataObjectV613.Device.Box.CBoxInfo
                        b_new.ComInf.BoxName = b.ComInf.BoxName
                        b_new.BoxID = b.BoxID
                        b_new.CreateInf.UserName = "Public"
                        b_new.ComInf.BoxAttribute.Attribute = "Public"

                        _Device.DeviceData.DeviceBox.UserBoxList.RemoveAt(i)
                        _Device.DeviceData.DeviceBox.UserBoxList.Add(b_new)
                    End If

                End If
            Next

        End If

        ' Remaining users are renumbered 1..n in list order, in both AuthUserSetting and
        ' AuthCounter. For example, AuthNo 1, 2 and 3 with user 2 deleted leaves 1 and 3, which
        ' become 1 and 2. This comes after the box matching above, which needed the old numbers.
        For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
            _Device.DeviceData.Authentication.UserCollection(i).AuthUserSetting.AuthNo = (i + 1).ToString
            _Device.DeviceData.Authentication.UserCollection(i).AuthCounter.AuthNo = (i + 1).ToString

        Next

        '在ボックスの自動生成
        '認証方法がサーバー系でない場合に実行
        If _UserBoxAutoCreate = True AndAlso _
           _Device.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() = False Then
            ' Must run before the next loop turns Added into Modified, because Added is the only
            ' flag that leads to a new box. Server-based auth modes skip the whole block.
            For i = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1

                Dim u As DataObjectV613.Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection(i)

                ' Only Added users get a box. It is "Private", owned by the user name, and named
                ' with the user name when _BoxNameToUserName is True, otherwise with the AuthNo
                ' that was just renumbered.
                Select Case u.EditFlag
                    Case EEditFlag.Registered
                        'Nothing
                    Case EEditFlag.Added
                        Dim info As New DataObjectV613.Device.Box.CBoxInfo
                        If _BoxNameToUserName = True Then
                            info.ComInf.BoxName = u.AuthUserSetting.UserName
                        Else
                            info.ComInf.BoxName = u.AuthUserSetting.AuthNo
                        End If
                        ' As with the public boxes, the ID comes from getEmptyBoxId on a list that
                        ' already holds every box added so far in this method.
                        info.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                        info.CreateInf.UserName = u.AuthUserSetting.UserName
                        info.ComInf.BoxAttribute.Attribute = "Private"
                        _Device.DeviceData.DeviceBox.UserBoxList.Add(info)
                    Case EEditFlag.Modified
                        'Nothing
                    Case EEditFlag.Deleted
                        'Nothing
                End Select
            Next
        End If

        ' Nothing is removed in this loop, so walking backwards does not change which users are
        ' visited; the user is stored back at the same index.
        For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
            Dim u As DataObjectV613.Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection(i)
            Select Case u.EditFlag
                Case EEditFlag.Added, EEditFlag.Registered, EEditFlag.Modified
                    u.EditFlag = EEditFlag.Modified
                    ' Biometric data is marked present only when AuthData is neither Nothing nor
                    ' empty. UserAuthData.AuthNo is then copied from the renumbered
                    ' AuthUserSetting.AuthNo, so both carry the same number.
                    If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric Then
                        If Not u.UserAuthData.AuthData Is Nothing AndAlso u.UserAuthData.AuthData.Length > 0 Then
                            u.UserAuthData.DeviceAuthMethod = "BiometricAuth"
                            u.UserAuthData.BiometricAuthDeviceType = _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
                            u.UserAuthData.AuthNo = u.AuthUserSetting.AuthNo
                            u.AuthUserSetting.BiometricAuthData = "Exist"
                        End If
                    End If

                    ' The card block runs after the biometric one. When IsBiometric and IsCard are
                    ' both True and AuthData is set, DeviceAuthMethod ends as "CardAuth" while
                    ' BiometricAuthData stays "Exist".
                    If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCard Then
                        If Not u.UserAuthData.AuthData Is Nothing AndAlso u.UserAuthData.AuthData.Length > 0 Then
                            u.UserAuthData.DeviceAuthMethod = "CardAuth"
                            ' A card type already on the user is kept; only a Nothing or empty
                            ' value takes the device-wide CardAuthSetting.CardType.
                            If u.UserAuthData.CardType Is Nothing OrElse u.UserAuthData.CardType.Length = 0 Then
                                u.UserAuthData.CardType = _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                            End If
                            u.UserAuthData.AuthNo = u.AuthUserSetting.AuthNo
                            u.AuthUserSetting.CardAuthData = "Exist"
                        End If
                    End If
                Case EEditFlag.Deleted
                    'Nothing
            End Select
            _Device.DeviceData.Authentication.UserCollection.Item(i) = u
        Next

        'Track名使用しているユーザー削除用、Tacke名の配列
        Dim DeleteTrackList As New List(Of String)

        ' Walked backwards for the same RemoveAt reason as users. A Deleted track with a null or
        ' empty name is still removed, but it leaves no name to clear from users.
        For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
            Dim t As DataObjectV613.Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection(i)

            Select Case t.EditFlag
                Case EEditFlag.Registered
                Case EEditFlag.Added
                Case EEditFlag.Modified
                Case EEditFlag.Deleted

                    'Track名を使用している全ユーザーのTrack情報を削除
                    If Not String.IsNullOrEmpty(t.TrackSetting.TrackName) AndAlso t.TrackSetting.TrackName.Length > 0 Then
                        'Track名を使用している者がいた場合削除するTrack名を記録
                        DeleteTrackList.Add(t.TrackSetting.TrackName)
                    End If

                    _Device.DeviceData.Authentication.TrackCollection.RemoveAt(i)
            End Select
        Next

        'Track情報を返信している全ユーザーの該当Track設定を削除
        For Each trackName As String In DeleteTrackList
            ' A user whose TrackName equals a removed track's name, compared case-sensitively by
            ' String.Equals, has both TrackName and TrackID set to empty. A Nothing TrackName on
            ' the user never matches.
            For j As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                If trackName.Equals(_Device.DeviceData.Authentication.UserCollection.Item(j).AuthUserSetting.TrackName) Then
                    _Device.DeviceData.Authentication.UserCollection.Item(j).AuthUserSetting.TrackName = ""
                    _Device.DeviceData.Authentication.UserCollection.Item(j).AuthUserSetting.TrackID = ""
                End If
            Next
        Next

        ' This loop removes nothing; it only changes Registered or Added tracks to Modified.
        For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
            Dim t As DataObjectV613.Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection(i)

            Select Case t.EditFlag
                Case EEditFlag.Registered, EEditFlag.Added
                    t.EditFlag = EEditFlag.Modified
                Case EEditFlag.Modified
                Case EEditFlag.Deleted
            End Select
            _Device.DeviceData.Authentication.TrackCollection.Item(i) = t

        Next

        ' Remaining tracks are renumbered 1..n in list order, in both TrackSetting and
        ' TrackCounter, in the same way as users' AuthNo.
        For i As Integer = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
            _Device.DeviceData.Authentication.TrackCollection(i).TrackSetting.TrackID = (i + 1).ToString
            _Device.DeviceData.Authentication.TrackCollection(i).TrackCounter.TrackID = (i + 1).ToString

        Next

        'Vlan情報
        'アドレスの処理-----------------------------------------------------------------------------
        ' アドレス　短縮ｲﾝｼﾞ
        For i As Integer = 0 To _Device.DeviceDataVLAN.Address.AbbrCollection.Count - 1
            ' The VLAN short-dial box pass mirrors the main one, but the box is added to
            ' DeviceData's UserBoxList and its ID comes from that list, so main and VLAN boxes
            ' share one list and one run of IDs.
            Dim ab As DataObjectV613.Device.Address.CAbbr = _Device.DeviceDataVLAN.Address.AbbrCollection.Item(i)

            Select Case ab.EditFlag
                Case EEditFlag.Registered, EEditFlag.Added
                    If ab.SendConfiguration.AddressInfo.SendMode = "Box" Then
                        If ab.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                        ab.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                            Dim ubox As New DataObjectV613.Device.Box.CBoxInfo
                            ubox.ComInf.BoxName = ab.SendConfiguration.AddressInfo.BoxMode.Name
                            ubox.IsGenFormatAutoCnv = ab.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                            ubox.CreateInf.UserName = "Public"
                            ubox.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                            ubox.ComInf.BoxAttribute.Attribute = "Public"
                            ab.SendConfiguration.AddressInfo.BoxMode.BoxID = ubox.BoxID
                            _Device.DeviceData.DeviceBox.UserBoxList.Add(ubox)

                        End If

                    End If

            End Select

            _Device.DeviceDataVLAN.Address.AbbrCollection.Item(i) = ab

        Next

        ' アドレス　プログラムｷｰ
        For i As Integer = 0 To _Device.DeviceDataVLAN.Address.ProgramKeyCollection.Count - 1

            Dim pk As DataObjectV613.Device.Address.CProgramKey = _Device.DeviceDataVLAN.Address.ProgramKeyCollection.Item(i)

            Select Case pk.EditFlag
                Case EEditFlag.Registered, EEditFlag.Added
                    If pk.SendConfiguration.AddressInfo.SendMode = "Box" Then
                        If pk.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                        pk.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                            Dim ubox As New DataObjectV613.Device.Box.CBoxInfo
                            ubox.ComInf.BoxName = pk.SendConfiguration.AddressInfo.BoxMode.Name
                            ubox.IsGenFormatAutoCnv = pk.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                            ubox.CreateInf.UserName = "Public"
                            ubox.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                            ubox.ComInf.BoxAttribute.Attribute = "Public"
                            pk.SendConfiguration.AddressInfo.BoxMode.BoxID = ubox.BoxID
                            _Device.DeviceData.DeviceBox.UserBoxList.Add(ubox)

                        End If

                    End If

            End Select

            _Device.DeviceDataVLAN.Address.ProgramKeyCollection.Item(i) = pk

        Next

        'アドレス　短縮
        For i As Integer = 0 To _Device.DeviceDataVLAN.Address.AbbrCollection.Count - 1
            ' VLAN flag conversion repeats the main-data rules for short-dial, group, program key
            ' and page name entries. There is no scan-setting pass for the VLAN data.
            Dim ab As DataObjectV613.Device.Address.CAbbr = _Device.DeviceDataVLAN.Address.AbbrCollection.Item(i)

            Select Case ab.EditFlag
                Case EEditFlag.Registered, EEditFlag.Added
                    ab.EditFlag = EEditFlag.Modified
                    'アドレス設定がある場合、SMBデータとしてバックアップする
                    CAddressSetting.UpdateSmbData(ab.SendConfiguration.AddressInfo)
                Case EEditFlag.Modified
                    'Nothing
                Case EEditFlag.Deleted
                    Dim ab_new As New DataObjectV613.Device.Address.CAbbr
                    ab_new.AbbrNo = ab.AbbrNo
                    ab_new.EditFlag = EEditFlag.NotRegistered
                    ab = ab_new
            End Select

            _Device.DeviceDataVLAN.Address.AbbrCollection.Item(i) = ab

        Next

        'アドレス　グループ短縮
        For i As Integer = 0 To _Device.DeviceDataVLAN.Address.GroupAbbrCollection.Count - 1
            Dim gab As DataObjectV613.Device.Address.CGroupAbbr = _Device.DeviceDataVLAN.Address.GroupAbbrCollection.Item(i)

            Select Case gab.EditFlag
                Case EEditFlag.Registered, EEditFlag.Added
                    gab.EditFlag = EEditFlag.Modified
                Case EEditFlag.Modified
                    'Nothing
                Case EEditFlag.Deleted
                    Dim gab_new As New DataObjectV613.Device.Address.CGroupAbbr
                    gab_new.GroupAbbrNo = gab.GroupAbbrNo
                    gab_new.EditFlag = EEditFlag.NotRegistered
                    gab = gab_new
            End Select

            _Device.DeviceDataVLAN.Address.GroupAbbrCollection.Item(i) = gab

        Next

        ' アドレス　プログラムｷｰ
        For i As Integer = 0 To _Device.DeviceDataVLAN.Address.ProgramKeyCollection.Count - 1

            Dim pk As DataObjectV613.Device.Address.CProgramKey = _Device.DeviceDataVLAN.Address.ProgramKeyCollection.Item(i)

            Select Case pk.EditFlag
                Case EEditFlag.Registered, EEditFlag.Added
                    pk.EditFlag = EEditFlag.Modified
                    'アドレス設定がある場合、SMBデータとしてバックアップする
                    CAddressSetting.UpdateSmbData(pk.SendConfiguration.AddressInfo)
                Case EEditFlag.Modified
                    'Nothing
                Case EEditFlag.Deleted
                    Dim pk_new As New DataObjectV613.Device.Address.CProgramKey
                    pk_new.KeyNo = pk.KeyNo
                    pk_new.EditFlag = EEditFlag.NotRegistered
                    pk = pk_new
            End Select
            _Device.DeviceDataVLAN.Address.ProgramKeyCollection.Item(i) = pk

        Next

        ' アドレス　頁名
        For i As Integer = 0 To _Device.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1

            Dim pp As DataObjectV613.Device.Address.Parameter.CProgramPageName = _Device.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList.Item(i)

            Select Case pp.EditFlag
                Case EEditFlag.Registered, EEditFlag.Added
                    pp.EditFlag = EEditFlag.Modified
                Case EEditFlag.Modified
                    'Nothing
                Case EEditFlag.Deleted
                    Dim pp_new As New DataObjectV613.Device.Address.Parameter.CProgramPageName
                    pp_new.Index = pp.Index
                    pp_new.EditFlag = EEditFlag.NotRegistered
                    pp = pp_new
            End Select

            _Device.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList.Item(i) = pp

        Next

        '認証
        CAuthSetting.UpdateSmbData(_Device.DeviceDataVLAN.Authentication.AuthSetting)
        ' The VLAN auth setting gets its own SMB update, Modified flags and PrinterJobStoreMode,
        ' all read from and written to VLAN values only.
        _Device.DeviceDataVLAN.Authentication.AuthSetting.EditFlag = EEditFlag.Modified

        If _Device.DeviceDataVLAN.Authentication.AuthSetting.AuthAndPrintSetting.IsAuthAndPrintEnable = True Then
            '認証とプリントありの場合はプリンタジョブストアモードを「おん」にする
            _Device.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.PrinterJobStoreMode = "On"
        Else
            '認証とプリントなしの場合はプリンタジョブストアモードを「おふ」にする
            _Device.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.PrinterJobStoreMode = "Off"
        End If

        _Device.DeviceDataVLAN.Authentication.AuthSetting.ServerEditFlag = EEditFlag.Modified
        _Device.DeviceDataVLAN.Authentication.AuthSetting.AuthDataSearch.EditFlag = EEditFlag.Modified

        ' These maps are separate from the main-data ones, so the same AuthNo may appear in both
        ' without a duplicate-key error.
        Dim boxes_vlan As New Collections.Hashtable

        Dim publicboxnames_vlan As New Collections.Hashtable

        For i As Integer = _Device.DeviceDataVLAN.Authentication.UserCollection.Count - 1 To 0 Step -1
            Dim u As DataObjectV613.Device.UserAuth.CUserInfo = _Device.DeviceDataVLAN.Authentication.UserCollection(i)

            Select Case u.EditFlag
                Case EEditFlag.Registered
                Case EEditFlag.Added
                Case EEditFlag.Modified
                Case EEditFlag.Deleted
                    If u.AuthUserSetting.BoxOperation = "Delete" Then
                        boxes_vlan.Add(u.AuthUserSetting.AuthNo, u.AuthUserSetting.UserName)
                    ElseIf u.AuthUserSetting.BoxOperation = "Public" Then
                        publicboxnames_vlan.Add(u.AuthUserSetting.AuthNo, u.AuthUserSetting.UserName)
                    End If

                    _Device.DeviceDataVLAN.Authentication.UserCollection.RemoveAt(i)
            End Select
        Next

        Dim removeboxes_vlan As New Collections.Hashtable

        If boxes_vlan.Count > 0 OrElse publicboxnames_vlan.Count > 0 Then
            ' Deleted VLAN users act on DeviceData's UserBoxList, after the main-data pass has
            ' already removed or replaced boxes there, with the same name match and the same
            ' exclusion of "Public" boxes.
            For Each b As DataObjectV613.Device.Box.CBoxInfo In _Device.DeviceData.DeviceBox.UserBoxList

                If boxes_vlan.ContainsKey(b.ComInf.BoxName) Then

                    If Not b.ComInf.BoxAttribute.Attribute = "Public" Then
                        removeboxes_vlan(b.BoxID) = b
                    End If

                End If

            Next

            For Each b As DataObjectV613.Device.Box.CBoxInfo In removeboxes_vlan.Values
                _Device.DeviceData.DeviceBox.UserBoxList.Remove(b)

            Next

            ' Because the list is shared, a box created for the main data can be made public by a
            ' deleted VLAN user whose AuthNo equals the box name.
            For i As Integer = _Device.DeviceData.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                Dim b As DataObjectV613.Device.Box.CBoxInfo = _Device.DeviceData.DeviceBox.UserBoxList(i)

                If publicboxnames_vlan.ContainsKey(b.ComInf.BoxName) Then

                    If Not b.ComInf.BoxAttribute.Attribute = "Public" Then
                        Dim b_new As New DataObjectV613.Device.Box.CBoxInfo
                        b_new.ComInf.BoxName = b.ComInf.BoxName
                        b_new.BoxID = b.BoxID
                        b_new.CreateInf.UserName = "Public"
                        b_new.ComInf.BoxAttribute.Attribute = "Public"

                        _Device.DeviceData.DeviceBox.UserBoxList.RemoveAt(i)
                        _Device.DeviceData.DeviceBox.UserBoxList.Add(b_new)
                    End If

                End If
            Next

        End If

        ' VLAN users are numbered from 1 on their own, independently of the main user list.
        For i As Integer = 0 To _Device.DeviceDataVLAN.Authentication.UserCollection.Count - 1
            _Device.DeviceDataVLAN.Authentication.UserCollection(i).AuthUserSetting.AuthNo = (i + 1).ToString
            _Device.DeviceDataVLAN.Authentication.UserCollection(i).AuthCounter.AuthNo = (i + 1).ToString

        Next

        '在ボックスの自動生成
        '認証方法がサーバー系でない場合に実行
        If _UserBoxAutoCreate = True AndAlso _
           _Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() = False Then
            ' Boxes for Added VLAN users also go into DeviceData's UserBoxList; the auth mode
            ' checked is the VLAN one.
            For i = 0 To _Device.DeviceDataVLAN.Authentication.UserCollection.Count - 1

                Dim u As DataObjectV613.Device.UserAuth.CUserInfo = _Device.DeviceDataVLAN.Authentication.UserCollection(i)

                Select Case u.EditFlag
                    Case EEditFlag.Registered
                        'Nothing
                    Case EEditFlag.Added
                        Dim info As New DataObjectV613.Device.Box.CBoxInfo
                        If _BoxNameToUserName = True Then
                            info.ComInf.BoxName = u.AuthUserSetting.UserName
                        Else
                            info.ComInf.BoxName = u.AuthUserSetting.AuthNo
                        End If
                        info.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                        info.CreateInf.UserName = u.AuthUserSetting.UserName
                        info.ComInf.BoxAttribute.Attribute = "Private"
                        _Device.DeviceData.DeviceBox.UserBoxList.Add(info)
                    Case EEditFlag.Modified
                        'Nothing
                    Case EEditFlag.Deleted
                        'Nothing
                End Select
            Next
        End If

        ' VLAN users take their biometric and card settings from the VLAN AuthDeviceSetting, not
        ' the main one.
        For i As Integer = _Device.DeviceDataVLAN.Authentication.UserCollection.Count - 1 To 0 Step -1
            Dim u As DataObjectV613.Device.UserAuth.CUserInfo = _Device.DeviceDataVLAN.Authentication.UserCollection(i)
            Select Case u.EditFlag
                Case EEditFlag.Added, EEditFlag.Registered, EEditFlag.Modified
                    u.EditFlag = EEditFlag.Modified
                    If _Device.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric Then
                        If Not u.UserAuthData.AuthData Is Nothing AndAlso u.UserAuthData.AuthData.Length > 0 Then
                            u.UserAuthData.DeviceAuthMethod = "BiometricAuth"
                            u.UserAuthData.BiometricAuthDeviceType = _Device.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
                            u.UserAuthData.AuthNo = u.AuthUserSetting.AuthNo
                            u.AuthUserSetting.BiometricAuthData = "Exist"
                        End If
                    End If

                    If _Device.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCard Then
                        If Not u.UserAuthData.AuthData Is Nothing AndAlso u.UserAuthData.AuthData.Length > 0 Then
                            u.UserAuthData.DeviceAuthMethod = "CardAuth"
                            If u.UserAuthData.CardType Is Nothing OrElse u.UserAuthData.CardType.Length = 0 Then
                                u.UserAuthData.CardType = _Device.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                            End If
                            u.UserAuthData.AuthNo = u.AuthUserSetting.AuthNo
                            u.AuthUserSetting.CardAuthData = "Exist"
                        End If
                    End If
                Case EEditFlag.Deleted
                    'Nothing
            End Select
            _Device.DeviceDataVLAN.Authentication.UserCollection.Item(i) = u
        Next

        'Track名使用しているユーザー削除用、Tacke名の配列
        Dim DeleteTrackList_vlan As New List(Of String)

        ' The VLAN track pass repeats the main one, using only the VLAN track and user lists.
        For i As Integer = _Device.DeviceDataVLAN.Authentication.TrackCollection.Count - 1 To 0 Step -1
            Dim t As DataObjectV613.Device.UserAuth.CTrackInfo = _Device.DeviceDataVLAN.Authentication.TrackCollection(i)

            Select Case t.EditFlag
                Case EEditFlag.Registered
                Case EEditFlag.Added
                Case EEditFlag.Modified
                Case EEditFlag.Deleted

                    'Track名を使用している全ユーザーのTrack情報を削除
                    If Not String.IsNullOrEmpty(t.TrackSetting.TrackName) AndAlso t.TrackSetting.TrackName.Length > 0 Then
                        'Track名を使用している者がいた場合削除するTrack名を記録
                        DeleteTrackList_vlan.Add(t.TrackSetting.TrackName)
                    End If

                    _Device.DeviceDataVLAN.Authentication.TrackCollection.RemoveAt(i)
            End Select
        Next

        'Track情報を返信している全ユーザーの該当Track設定を削除
        For Each trackName As String In DeleteTrackList_vlan
            For j As Integer = 0 To _Device.DeviceDataVLAN.Authentication.UserCollection.Count - 1
                If trackName.Equals(_Device.DeviceDataVLAN.Authentication.UserCollection.Item(j).AuthUserSetting.TrackName) Then
                    _Device.DeviceDataVLAN.Authentication.UserCollection.Item(j).AuthUserSetting.TrackName = ""
                    _Device.DeviceDataVLAN.Authentication.UserCollection.Item(j).AuthUserSetting.TrackID = ""
                End If
            Next
        Next

        For i As Integer = _Device.DeviceDataVLAN.Authentication.TrackCollection.Count - 1 To 0 Step -1
            Dim t As DataObjectV613.Device.UserAuth.CTrackInfo = _Device.DeviceDataVLAN.Authentication.TrackCollection(i)

            Select Case t.EditFlag
                Case EEditFlag.Registered, EEditFlag.Added
                    t.EditFlag = EEditFlag.Modified
                Case EEditFlag.Modified
                Case EEditFlag.Deleted
            End Select
            _Device.DeviceDataVLAN.Authentication.TrackCollection.Item(i) = t

        Next

        For i As Integer = 0 To _Device.DeviceDataVLAN.Authentication.TrackCollection.Count - 1
            _Device.DeviceDataVLAN.Authentication.TrackCollection(i).TrackSetting.TrackID = (i + 1).ToString
            _Device.DeviceDataVLAN.Authentication.TrackCollection(i).TrackCounter.TrackID = (i + 1).ToString
        Next

        '認証-ユーザー連携設定のバックアップ対象はサーバ認証("ADS","IC")編集でも、
        'バックアップする前提で処理を進める。
        For iCount As Integer = 0 To _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList.Count - 1
            ' Server group lists are processed only for DeviceData, with no matching pass over
            ' DeviceDataVLAN. Unlike the address passes, Modified items are also rewritten here,
            ' so every live item gets IsEntryInfo True. A Deleted item becomes an object that
            ' keeps only its Index, with IsEntryInfo False and NotRegistered, so list length and
            ' positions stay the same.
            Dim authServerInfo = _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList(iCount)
            Select Case authServerInfo.EditFlag
                Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Added
                    authServerInfo.EditFlag = EEditFlag.Modified
                    authServerInfo.IsEntryInfo = True
                Case EEditFlag.Deleted
                    'ADS or IC_ID の場合、削除されたData（認証日付一覧）を、バックアップ対象外とする。
                    authServerInfo = New DataObjectV613.Device.UserAuth.Parameter.CAuthenticationServerInfo With {
                    .Index = authServerInfo.Index,
                    .IsEntryInfo = False,
                    .EditFlag = EEditFlag.NotRegistered
                     }
            End Select
            ' The write-back matters for the Deleted case, where authServerInfo now refers to the
            ' new object.
            _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList(iCount) = authServerInfo
        Next

        ' Same rule for server group info: live items become Modified with IsEntryInfo True, and
        ' deleted ones keep only their Index.
        For iCount As Integer = 0 To _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList.Count - 1
            Dim srvGroupInfo = _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList(iCount)
            Select Case srvGroupInfo.EditFlag
                Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Added
                    srvGroupInfo.EditFlag = EEditFlag.Modified
                    srvGroupInfo.IsEntryInfo = True
                Case EEditFlag.Deleted
                    'Reg登録 or セルフ登録""の場合、削除されたData（サーバー情報設定04～20）を、バックアップ対象外とする。
                    srvGroupInfo = New DataObjectV613.Device.UserAuth.Parameter.CServerGroupInfo With {
                    .Index = srvGroupInfo.Index,
                    .IsEntryInfo = False,
                    .EditFlag = EEditFlag.NotRegistered
                   }
            End Select
            _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList(iCount) = srvGroupInfo
        Next

        ' Same rule for IC card server group info.
        For iCount As Integer = 0 To _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList.Count - 1
            Dim iccSrvGroupInfo = _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(iCount)
            Select Case iccSrvGroupInfo.EditFlag
                Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Added
                    iccSrvGroupInfo.EditFlag = EEditFlag.Modified
                    iccSrvGroupInfo.IsEntryInfo = True
                Case EEditFlag.Deleted
                    'スキャン時「番号で検索」なので、削除されたデータはスキャン時の「番号で検索」には、不要なため、バックアップ対象外とする
                    iccSrvGroupInfo = New DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupInfo With {
                    .Index = iccSrvGroupInfo.Index,
                    .IsEntryInfo = False,
                    .EditFlag = EEditFlag.NotRegistered
                    }
            End Select
            _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(iCount) = iccSrvGroupInfo
        Next

        ' Same rule for the servers within IC card server groups.
        For iCount As Integer = 0 To _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Count - 1
            Dim iccSrvGroupServerInfo = _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(iCount)
            Select Case iccSrvGroupServerInfo.EditFlag
                Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Added
                    iccSrvGroupServerInfo.EditFlag = EEditFlag.Modified
                    iccSrvGroupServerInfo.IsEntryInfo = True
                Case EEditFlag.Deleted
                    'スキャン時のグループ設定において、削除されたData（コンバートサーバー設定の情報）を、バックアップ対象外とする。
                    iccSrvGroupServerInfo = New DataObjectV613.Device.UserAuth.Parameter.CIccServerGroupServerInfo With {
                    .Index = iccSrvGroupServerInfo.Index,
                    .IsEntryInfo = False,
                    .EditFlag = EEditFlag.NotRegistered
                    }
            End Select
            _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(iCount) = iccSrvGroupServerInfo
        Next

        ' Same rule for simple server group info.
        For iCount As Integer = 0 To _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList.Count - 1
            Dim simpleServerGroup = _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(iCount)
            Select Case simpleServerGroup.EditFlag
                Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Added
                    simpleServerGroup.EditFlag = EEditFlag.Modified
                    simpleServerGroup.IsEntryInfo = True
                Case EEditFlag.Deleted
                    'LDAP連携 or IC Card連携の場合、削除されたDataを、バックアップ対象外とする
                    simpleServerGroup = New DataObjectV613.Device.UserAuth.Parameter.CSimpleServerGroupInfo With {
                        .Index = simpleServerGroup.Index,
                        .IsEntryInfo = False,
                        .EditFlag = EEditFlag.NotRegistered
                    }
            End Select
            _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(iCount) = simpleServerGroup
        Next

        ' Same rule for the servers within simple server groups; this is the last edit before the
        ' snapshots are taken.
        For iCount As Integer = 0 To _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList.Count - 1
            Dim srvGroupServerInfo = _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(iCount)
            Select Case srvGroupServerInfo.EditFlag
                Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Added
                    srvGroupServerInfo.EditFlag = EEditFlag.Modified
                    srvGroupServerInfo.IsEntryInfo = True
                Case EEditFlag.Deleted
                    'Reg登録 or セルフ登録""の場合、削除されたData（サーバー情報設定04～20）を、バックアップ対象外とする。
                    srvGroupServerInfo = New DataObjectV613.Device.UserAuth.Parameter.CSimpleServerGroupServerInfo With {
                    .Index = srvGroupServerInfo.Index,
                    .IsEntryInfo = False,
                    .EditFlag = EEditFlag.NotRegistered
                   }
            End Select
            _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(iCount) = srvGroupServerInfo
        Next

        'B01データにバックアップする項目B02にも適応，，
        _Device.DeviceDataB01 = _Device.DeviceData.Copy
        ' These copies and the B01 copy above are taken after every edit, so B01 and B02 carry the
        ' same edited main data and the VLAN copies the same edited VLAN data; any edit made after
        ' this point would not reach them.
        _Device.DeviceDataB02 = _Device.DeviceData.Copy
        _Device.DeviceDataB01VLAN = _Device.DeviceDataVLAN.Copy
        _Device.DeviceDataB02VLAN = _Device.DeviceDataVLAN.Copy

        ' The container is built from Device, which was assigned from _Device at entry, and from
        ' the management info converted by CConvertUtil.ConvertDeviceManagementInfo.
        Dim container As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), Device)

        ' This is plain concatenation with no separator inserted, so _DataFolderPath must already
        ' end with one for LocalFileName to land inside the folder.
        Dim filepath As String = _DataFolderPath & _DeviceManagementInfo.LocalFileName

        '暗号化有り
        vResult = CBackupDataFactory.SaveWithCryptoTo(container, filepath, cryptoKey)
        ' _Device is a ByVal parameter, so setting it to Nothing clears only this method's copy of
        ' the reference; the caller's variable and Device are not changed.
        _Device = Nothing

        ' Requests a garbage collection for each generation in turn, from 0 up to
        ' GC.MaxGeneration, before returning.
        For i As Integer = 0 To System.GC.MaxGeneration
            System.GC.Collect(i)

        Next

        ' The value returned is whatever SaveWithCryptoTo reported.
        Return vResult

    End Function


#End Region

End Class
End Namespace
