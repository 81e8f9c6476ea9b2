' Normalizes a device's in-memory settings and saves them as an encrypted local backup file.
' WriteToLocalFile handles the main data set first and then the VLAN data set, in the same order.
' It gives Box-mode addresses that lack a box ID a new public box. It then resolves each entry's
' edit flag, so live entries become Modified and flag-2 entries are blanked or removed, and then
' renumbers users and tracks and rebuilds user boxes. Both data sets share one box list,
' DeviceData.DeviceBox.UserBoxList. Once the server-group lists are resolved and the IPsec
' pre-shared keys are emptied, the data is copied into the B01/B02 slots, packed into a backup
' container and written with the crypto key.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Exceptions
Imports DRADEVIO.bt.psa.v4.BackupV71.CBackupDataFactory
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.DataObjectAdapter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.ControlUtils

Namespace MainControl
    Partial Public Class CLocalFileConctol

        ''' <summary>
        ''' Prepares _Device for backup and writes it to _DataFolderPath plus the LocalFileName of
        ''' _DeviceManagementInfo, returning the Boolean that SaveWithCryptoTo gives back. The
        ''' passed device is changed in place and stays changed whether or not the save succeeds:
        ''' boxes are added, removed or replaced, flag-2 users and tracks are deleted, numbering is
        ''' rebuilt and IPsec keys are cleared. _UserBoxAutoCreate turns on private-box creation for
        ''' appended users. _BoxNameToUserName chooses whether such a box is named after the user
        ''' name or after the user's new AuthNo.
        ''' </summary>
        Public Shared Function WriteToLocalFile(ByVal _Device As CDevice, _
                                                ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                                                ByVal _DataFolderPath As String, _
                                                ByVal cryptoKey As String, _
                                                ByVal _UserBoxAutoCreate As Boolean, _
                                                ByVal _BoxNameToUserName As Boolean) As Boolean

            ' Points to the same object as _Device, so every change made through _Device below is
            ' what CreateBackupContainer later receives from this reference.
            Dim targetDevice As CDevice = _Device
            ' Holds the result of SaveWithCryptoTo; it is the only value the function returns, and
            ' it is never set on any other path.
            Dim blBackupStatus As Boolean

            '10XL BOX Change Start 2015.7.14
            If (_Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber.Length = 0) And _
               (_Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName.Length > 0) Then

                ' Reached only when the designation number is empty and a designation name is set.
                ' The condition uses And, which evaluates both sides, so neither string may be
                ' Nothing. A public box is built from the name and its two conversion flags, and
                ' its new ID is written back as the designation number. A later run therefore
                ' finds the number filled and skips this block.
                Dim cpiBoxInfo As Device.Box.CBoxInfo = New Device.Box.CBoxInfo
                cpiBoxInfo.ComInf.BoxName = _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName
                cpiBoxInfo.IsGenFormatAutoCnv = _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsGenFormatAutoCnv
                cpiBoxInfo.IsSmbEncryption = _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsSmbEncryption
                cpiBoxInfo.CreateInf.UserName = "Public"
                ' The ID comes from getEmptyBoxId over the current box list. The box is added to
                ' that same list just below, so every later getEmptyBoxId call in this method is
                ' made against a list that already contains it.
                cpiBoxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                cpiBoxInfo.ComInf.BoxAttribute.Attribute = "Public"
                _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber = cpiBoxInfo.BoxID

                _Device.DeviceData.DeviceBox.UserBoxList.Add(cpiBoxInfo)

            End If
            '10XL BOX Change End 2015.7.14

            CAdmin.UpdateSmbData(_Device.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)

            ' First pass over the main AbbrCollection, which only creates boxes. An entry with
            ' flag 0 or 1 whose SendMode is "Box" and whose BoxID is missing gets a new public
            ' box. This pass must run before the flag pass further down, because that pass
            ' overwrites EditFlag and would hide the 0 and 1 values this pass selects on.
            For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                Dim abbr As Device.Address.CAbbr = _Device.DeviceData.Address.AbbrCollection(i)

                Select Case abbr.EditFlag
                    Case 0, 1
                        If abbr.SendConfiguration.AddressInfo.SendMode = "Box" Then
                            ' A BoxID of Nothing and an empty BoxID both count as missing. OrElse
                            ' stops before Equals, so a Nothing value is never dereferenced.
                            ' Example: an entry with BoxMode.Name set and BoxID "" gets a public
                            ' box named from BoxMode.Name, and that box's ID is copied back into
                            ' BoxMode.BoxID.
                            If abbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                               abbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                                Dim newBoxInfo As Device.Box.CBoxInfo = New Device.Box.CBoxInfo
                                newBoxInfo.ComInf.BoxName = abbr.SendConfiguration.AddressInfo.BoxMode.Name
                                newBoxInfo.IsGenFormatAutoCnv = abbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                                newBoxInfo.IsSmbEncryption = abbr.SendConfiguration.AddressInfo.BoxMode.IsSmbEncryption
                                newBoxInfo.CreateInf.UserName = "Public"
                                newBoxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                                newBoxInfo.ComInf.BoxAttribute.Attribute = "Public"
                                ' Writing the ID back ties the address to the box just made.
                                ' Without it the address would keep an empty BoxID, and every
                                ' later run would create yet another box for it.
                                abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = newBoxInfo.BoxID

                                _Device.DeviceData.DeviceBox.UserBoxList.Add(newBoxInfo)
                            End If
                        End If
                End Select
                ' Puts the entry back into slot i. Later passes rely on the same kind of
                ' write-back to install the replacement objects they create for flag-2 entries.
                _Device.DeviceData.Address.AbbrCollection(i) = abbr
            Next

            ' Same box-creation pass for ProgramKeyCollection, using the same box list. The IDs
            ' handed out here therefore follow any IDs already given to AbbrCollection entries in
            ' the pass above.
            For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                Dim proKey As Device.Address.CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection(i)
                Select Case proKey.EditFlag
                    Case 0, 1
                        If proKey.SendConfiguration.AddressInfo.SendMode = "Box" Then
                            If proKey.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                                proKey.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                                Dim newBoxInfo As Device.Box.CBoxInfo = New Device.Box.CBoxInfo
                                newBoxInfo.ComInf.BoxName = proKey.SendConfiguration.AddressInfo.BoxMode.Name
                                newBoxInfo.IsGenFormatAutoCnv = proKey.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                                newBoxInfo.IsSmbEncryption = proKey.SendConfiguration.AddressInfo.BoxMode.IsSmbEncryption
                                newBoxInfo.CreateInf.UserName = "Public"
                                newBoxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                                newBoxInfo.ComInf.BoxAttribute.Attribute = "Public"
                                proKey.SendConfiguration.AddressInfo.BoxMode.BoxID = newBoxInfo.BoxID

                                _Device.DeviceData.DeviceBox.UserBoxList.Add(newBoxInfo)
                            End If
                        End If
                End Select
                _Device.DeviceData.Address.ProgramKeyCollection(i) = proKey
            Next

            ' Flag pass over AbbrCollection. Entries with flag 0 or 1 become Modified and have
            ' their SMB address data updated. A flag-2 entry is replaced by a new CAbbr that keeps
            ' only its AbbrNo and is marked NotRegistered, so the slot and its number stay but
            ' carry no data. Entries with any other flag value pass through unchanged.
            For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                Dim abbr As Device.Address.CAbbr = _Device.DeviceData.Address.AbbrCollection(i)
                Select Case abbr.EditFlag
                    Case 0, 1
                        abbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        CAddressSetting.UpdateSmbData(abbr.SendConfiguration.AddressInfo)
                    Case 2
                        abbr = New Device.Address.CAbbr
                        ' AbbrNo is read from the collection slot, not from abbr, because abbr
                        ' already points to the new empty object. The slot still holds the old
                        ' entry until the write-back below replaces it.
                        abbr.AbbrNo = _Device.DeviceData.Address.AbbrCollection(i).AbbrNo
                        abbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                ' For flag-2 entries this write-back is the step that actually puts the blank
                ' replacement into the list; without it only the local variable would change.
                _Device.DeviceData.Address.AbbrCollection(i) = abbr
            Next

            ' GroupAbbrCollection follows the same rule without any SMB update: flag 0 or 1
            ' becomes Modified, and flag 2 becomes a blank CGroupAbbr that keeps its GroupAbbrNo
            ' and is marked NotRegistered.
            For i As Integer = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
                Dim groupAbbr As Device.Address.CGroupAbbr = _Device.DeviceData.Address.GroupAbbrCollection(i)
                Select Case groupAbbr.EditFlag
                    Case 0, 1
                        groupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    Case 2
                        groupAbbr = New Device.Address.CGroupAbbr
                        groupAbbr.GroupAbbrNo = _Device.DeviceData.Address.GroupAbbrCollection(i).GroupAbbrNo
                        groupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                _Device.DeviceData.Address.GroupAbbrCollection(i) = groupAbbr
            Next

            ' ProgramKeyCollection gets the same treatment as AbbrCollection: an SMB update for
            ' flag 0 or 1 entries, and a blank replacement that keeps KeyNo for flag 2.
            For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                Dim proKey As Device.Address.CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection(i)
                Select Case proKey.EditFlag
                    Case 0, 1
                        proKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        CAddressSetting.UpdateSmbData(proKey.SendConfiguration.AddressInfo)
                    Case 2
                        proKey = New Device.Address.CProgramKey
                        proKey.KeyNo = _Device.DeviceData.Address.ProgramKeyCollection(i).KeyNo
                        proKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                _Device.DeviceData.Address.ProgramKeyCollection(i) = proKey
            Next

            ' Program page names follow the same rule: the blank replacement for a flag-2 page
            ' keeps only its Index.
            For i As Integer = 0 To _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                Dim Page As Device.Address.Parameter.CProgramPageName = _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i)
                Select Case Page.EditFlag
                    Case 0, 1
                        Page.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    Case 2
                        Page = New Device.Address.Parameter.CProgramPageName
                        Page.Index = _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i).Index
                        Page.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i) = Page
            Next

            ' The four scan lists are changed in place through scanData rather than replaced with
            ' new objects. Flag-2 items are emptied with ClearData and marked NotRegistered, and
            ' items with flag 0 or 1 become Modified.
            Dim scanData As Device.AdminSetting.Permanent.CScan = _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
            For i As Integer = 0 To scanData.SubjectSettingList.Count - 1
                Select Case scanData.SubjectSettingList(i).EditFlag
                    Case 0, 1
                        scanData.SubjectSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    Case 2
                        ' Only subject items have Entry set, to Boolean.FalseString ("False");
                        ' this happens before ClearData runs on the same item.
                        scanData.SubjectSettingList(i).Entry = Boolean.FalseString
                        scanData.SubjectSettingList(i).ClearData()
                        scanData.SubjectSettingList(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
            Next

            ' The content, prefix and suffix lists below repeat the subject rule but do not touch
            ' Entry.
            For i As Integer = 0 To scanData.ContentSettingList.Count - 1
                Select Case scanData.ContentSettingList(i).EditFlag
                    Case 0, 1
                        scanData.ContentSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    Case 2
                        scanData.ContentSettingList(i).ClearData()
                        scanData.ContentSettingList(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
            Next

            For i As Integer = 0 To scanData.PrefixSettingList.Count - 1
                Select Case scanData.PrefixSettingList(i).EditFlag
                    Case 0, 1
                        scanData.PrefixSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    Case 2
                        scanData.PrefixSettingList(i).ClearData()
                        scanData.PrefixSettingList(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
            Next

            For i As Integer = 0 To scanData.SuffixSettingList.Count - 1
                Select Case scanData.SuffixSettingList(i).EditFlag
                    Case 0, 1
                        scanData.SuffixSettingList(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    Case 2
                        scanData.SuffixSettingList(i).ClearData()
                        scanData.SuffixSettingList(i).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
            Next
            ' Clears only the local reference; the scan settings themselves stay in _Device and
            ' are saved with it.
            scanData = Nothing

            ' The authentication settings are SMB-updated and marked Modified, as are their server
            ' part and data-search part below, whatever flags they carried before.
            CAuthSetting.UpdateSmbData(_Device.DeviceData.Authentication.AuthSetting)
            ' PrinterJobStoreMode is then derived from IsAuthAndPrintEnable: it is "On" when
            ' authentication-and-print is enabled and "Off" otherwise, overwriting whatever value
            ' was stored.
            _Device.DeviceData.Authentication.AuthSetting.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified

            '06A-12  Start 2017.02.13 function of authentication and print ‚ðÁ‚·Ž‚ð–³‚­‚·
            If (_Device.DeviceData.Authentication.AuthSetting.AuthAndPrintSetting.IsAuthAndPrintEnable) Then
                '06A-12 End 2017.02.13 function of authentication and print ‚ðÁ‚·Ž‚ð–³‚­‚·
                _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.PrinterJobStoreMode = "On"
            Else
                _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.PrinterJobStoreMode = "Off"
            End If

            _Device.DeviceData.Authentication.AuthSetting.ServerEditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
            _Device.DeviceData.Authentication.AuthSetting.AuthDataSearch.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified

            '■Box Delete Argument
            Dim BoxDeleteHashtable As Hashtable = New Hashtable()
            '■Addresss Delete Argument
            Dim AddressEditHashtable As Hashtable = New Hashtable()
            'USER
            For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                ' Users are walked from the last index down, so RemoveAt(i) only shifts entries
                ' that have already been visited. Example: with four users and flag 2 on index 1,
                ' that user is removed at i=1, and indices 2 and 3 were handled earlier. Each
                ' removed user whose BoxOperation is "Delete" or "Public" is recorded under its
                ' AuthNo, the number before renumbering, together with its user name.
                ' Hashtable.Add throws ArgumentException if two removed users share an AuthNo.
                Dim userinfo As Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(i)
                Select Case userinfo.EditFlag
                    Case 2
                        If userinfo.AuthUserSetting.BoxOperation = "Delete" Then
                            BoxDeleteHashtable.Add(userinfo.AuthUserSetting.AuthNo, userinfo.AuthUserSetting.UserName)
                        ElseIf userinfo.AuthUserSetting.BoxOperation = "Public" Then
                            AddressEditHashtable.Add(userinfo.AuthUserSetting.AuthNo, userinfo.AuthUserSetting.UserName)
                        End If
                        _Device.DeviceData.Authentication.UserCollection.RemoveAt(i)
                End Select
            Next

            ' Holds the boxes to delete, keyed by BoxID so that a box matched more than once is
            ' stored only once. The boxes are gathered first and removed afterwards, because
            ' removing items from UserBoxList inside its own For Each would invalidate the
            ' enumerator.
            Dim LeaveBoxList As Hashtable = New Hashtable()
            If (BoxDeleteHashtable.Count > 0) OrElse (AddressEditHashtable.Count > 0) Then
                For Each _box As Device.Box.CBoxInfo In _Device.DeviceData.DeviceBox.UserBoxList
                    ' A box matches when its name equals a recorded key, which is the AuthNo of a
                    ' removed user. Boxes whose attribute is "Public" are never deleted here.
                    If (BoxDeleteHashtable.ContainsKey(_box.ComInf.BoxName)) Then
                        If Not (_box.ComInf.BoxAttribute.Attribute = "Public") Then
                            LeaveBoxList(_box.BoxID) = _box
                        End If
                    End If
                Next

                For Each _leave As Device.Box.CBoxInfo In LeaveBoxList.Values

                    _Device.DeviceData.DeviceBox.UserBoxList.Remove(_leave)
                Next

                Dim tmpBoxInfo As Device.Box.CBoxInfo
                Dim tmpNewBoxInfo As Device.Box.CBoxInfo
                ' Boxes whose name matches a removed user with BoxOperation "Public", and that are
                ' not already Public, are replaced by a new Public box with the same name and
                ' BoxID, created by "Public". None of the old box's other settings are carried
                ' over. The loop runs backwards because each replacement is appended at the end,
                ' beyond the indices still to visit, so it is not examined again.
                For tCBIdx As Integer = _Device.DeviceData.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                    tmpBoxInfo = _Device.DeviceData.DeviceBox.UserBoxList(tCBIdx)
                    If AddressEditHashtable.ContainsKey(tmpBoxInfo.ComInf.BoxName) Then
                        If Not (tmpBoxInfo.ComInf.BoxAttribute.Attribute = "Public") Then
                            tmpNewBoxInfo = New Device.Box.CBoxInfo
                            tmpNewBoxInfo.ComInf.BoxName = tmpBoxInfo.ComInf.BoxName
                            tmpNewBoxInfo.BoxID = tmpBoxInfo.BoxID
                            tmpNewBoxInfo.CreateInf.UserName = "Public"
                            tmpNewBoxInfo.ComInf.BoxAttribute.Attribute = "Public"

                            _Device.DeviceData.DeviceBox.UserBoxList.RemoveAt(tCBIdx)
                            _Device.DeviceData.DeviceBox.UserBoxList.Add(tmpNewBoxInfo)
                        End If
                    End If
                Next
            End If

            ' The remaining users are renumbered 1..n in list order, in both AuthUserSetting and
            ' AuthCounter. Example: AuthNo values 1,2,3,4 with user 2 removed become 1,2,3. This
            ' step must follow the box matching above, which depends on the old AuthNo values.
            For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo = (i + 1).ToString
                _Device.DeviceData.Authentication.UserCollection.Item(i).AuthCounter.AuthNo = (i + 1).ToString
            Next

            ' uf holds each user's flag. Box creation has to happen before the flag pass below,
            ' because that pass turns Appended into Modified and would leave no user for this step
            ' to select.
            Dim uf As Device.Common.CEnumDefine.EEditFlag
            If _UserBoxAutoCreate Then

                ' Nothing is created when the authentication mode is server type. Otherwise each
                ' Appended user gets a Private box owned by its user name. The box is named either
                ' by the user name or by the new AuthNo, and its ID comes from getEmptyBoxId.
                If (_Device.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer()) Then
                Else
                    For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                        uf = _Device.DeviceData.Authentication.UserCollection.Item(i).EditFlag

                        If uf = Device.Common.CEnumDefine.EEditFlag.Appended Then
                            Dim newBoxInfo As Device.Box.CBoxInfo = New Device.Box.CBoxInfo
                            If _BoxNameToUserName Then
                                newBoxInfo.ComInf.BoxName = _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.UserName
                            Else
                                ' With _BoxNameToUserName False the box name is the renumbered
                                ' AuthNo, for example "3" for the third remaining user.
                                newBoxInfo.ComInf.BoxName = _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo
                            End If
                            newBoxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                            newBoxInfo.CreateInf.UserName = _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.UserName
                            newBoxInfo.ComInf.BoxAttribute.Attribute = "Private"

                            _Device.DeviceData.DeviceBox.UserBoxList.Add(newBoxInfo)
                        End If
                    Next
                End If

            End If

            Dim userEditFlag As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
            ' Users flagged Registered, Modified or Appended become Modified, and other flags are
            ' left alone. When the device uses biometric or card authentication and the user has
            ' non-empty AuthData, that data is tagged with the method, the device or card type and
            ' the user's current AuthNo. This pass therefore has to follow the renumbering.
            For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                Dim userInfo As Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(i)
                userEditFlag = userInfo.EditFlag
                Select Case userEditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Appended
                        userInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified

                        ' If both IsBiometric and IsCard are set, the card block runs second.
                        ' DeviceAuthMethod then ends as "CardAuth", while both BiometricAuthData
                        ' and CardAuthData are set to "Exist".
                        If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric Then
                            '06A-30 Start 2016.10.12 Limit AuthData 2014.10.20 Change
                            If Not (userInfo.UserAuthData.AuthData Is Nothing) AndAlso _
                               Not (userInfo.UserAuthData.AuthData.Length = 0) Then
                                userInfo.UserAuthData.DeviceAuthMethod = "BiometricAuth"
                                userInfo.UserAuthData.BiometricAuthDeviceType = _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
                                userInfo.UserAuthData.AuthNo = userInfo.AuthUserSetting.AuthNo
                                '06A-30 2013.02.06
                                userInfo.AuthUserSetting.BiometricAuthData = "Exist"
                            End If
                            '06A-30 End 2016.10.12 Limit AuthData 2014.10.20 Change
                        End If
                        If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCard Then
                            '06A-30 Start 2016.10.12 Limit AuthData 2014.10.20 Change
                            If Not (userInfo.UserAuthData.AuthData Is Nothing) AndAlso _
                               Not (userInfo.UserAuthData.AuthData.Length = 0) Then
                                userInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                ' A card type already stored on the user is kept; only a Nothing
                                ' or empty CardType falls back to the device's configured
                                ' CardType.
                                If (userInfo.UserAuthData.CardType Is Nothing) OrElse _
                                   (userInfo.UserAuthData.CardType.Length = 0) Then
                                    userInfo.UserAuthData.CardType = _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                                End If
                                userInfo.UserAuthData.AuthNo = userInfo.AuthUserSetting.AuthNo
                                '06A-30 2013.02.06
                                userInfo.AuthUserSetting.CardAuthData = "Exist"
                            End If
                            '06A-30 End 2016.10.12 Limit AuthData 2014.10.20 Change
                        End If
                    Case Else

                End Select
                ' Writes the user back into the same index; no entries are removed in this pass,
                ' so the indices stay stable.
                _Device.DeviceData.Authentication.UserCollection.Item(i) = userInfo

            Next

            ' Tracks with flag 2 are removed, walking backwards for the same RemoveAt reason as
            ' the users, and their non-empty names are collected. Users assigned to a removed
            ' track by TrackName then have both TrackName and TrackID cleared to empty strings.
            Dim TrackList As List(Of String) = New List(Of String)
            Dim trackEditFlag As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
            For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                Dim Track As Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection(i)
                trackEditFlag = Track.EditFlag
                Select Case trackEditFlag
                    Case 2
                        If (Not Track.TrackSetting.TrackName Is Nothing) AndAlso _
                           (Track.TrackSetting.TrackName.Length > 0) Then
                            TrackList.Add(Track.TrackSetting.TrackName)
                        End If
                        _Device.DeviceData.Authentication.TrackCollection.RemoveAt(i)
                    Case Else
                End Select
            Next

            For Each trackName As String In TrackList
                For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                    ' trackName is never Nothing here, so Equals can be called on it even when the
                    ' user's TrackName is Nothing; that case simply compares False.
                    If (trackName.Equals(_Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.TrackName) = True) Then
                        _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.TrackName = ""
                        _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.TrackID = ""
                    End If
                Next
            Next

            ' Surviving tracks flagged Registered, Modified or Appended become Modified, and other
            ' flags are left alone. This loop removes nothing, so its backward direction does not
            ' affect the result.
            For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                Dim Track As Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection(i)


                Dim CTrackEditFlag As DataObjectV71.Device.Common.CEnumDefine.EEditFlag

                CTrackEditFlag = Track.EditFlag
                Select Case CTrackEditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Appended
                        Track.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Else
                End Select
                _Device.DeviceData.Authentication.TrackCollection(i) = Track
            Next

            ' The remaining tracks are renumbered 1..n, and trackIdMap records each old ID with
            ' its new ID. Empty or Nothing IDs are not recorded, and for a repeated old ID only
            ' the first track's new number is kept. Example: IDs "2","5","7" with "5" removed
            ' earlier leave "2" and "7", which map to "1" and "2".
            Dim trackIdMap As New Dictionary(Of String, String)
            For i As Integer = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
                Dim oldTrackId As String = _Device.DeviceData.Authentication.TrackCollection(i).TrackSetting.TrackID
                If oldTrackId IsNot Nothing AndAlso oldTrackId.Length > 0 AndAlso Not trackIdMap.ContainsKey(oldTrackId) Then
                    trackIdMap.Add(oldTrackId, (i + 1).ToString())
                End If
                _Device.DeviceData.Authentication.TrackCollection(i).TrackSetting.TrackID = (i + 1).ToString()
                _Device.DeviceData.Authentication.TrackCollection(i).TrackCounter.TrackID = (i + 1).ToString()
            Next

            ' Users follow their track to its new ID.
            For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                ' Each user is looked up once with its original ID, so no chains form: a user on
                ' "2" becomes "1" and is not then remapped through another entry. IDs cleared to
                ' "" earlier never match, because empty keys are never added to the map.
                Dim userTrackId As String = _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.TrackID
                If userTrackId IsNot Nothing AndAlso trackIdMap.ContainsKey(userTrackId) Then
                    _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.TrackID = trackIdMap(userTrackId)
                End If
            Next

            ' The VLAN data set now goes through the same sequence. Every box it creates or
            ' removes lives in DeviceData.DeviceBox.UserBoxList, the main data set's box list. IDs
            ' from getEmptyBoxId here therefore continue after those already handed out for the
            ' main data.
            For i As Integer = 0 To _Device.DeviceDataVLAN.Address.AbbrCollection.Count - 1
                Dim abbr As Device.Address.CAbbr = _Device.DeviceDataVLAN.Address.AbbrCollection(i)

                Select Case abbr.EditFlag
                    Case 0, 1
                        If abbr.SendConfiguration.AddressInfo.SendMode = "Box" Then
                            If abbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                               abbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                                Dim newBoxInfo As Device.Box.CBoxInfo = New Device.Box.CBoxInfo
                                newBoxInfo.ComInf.BoxName = abbr.SendConfiguration.AddressInfo.BoxMode.Name
                                newBoxInfo.IsGenFormatAutoCnv = abbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                                newBoxInfo.IsSmbEncryption = abbr.SendConfiguration.AddressInfo.BoxMode.IsSmbEncryption
                                newBoxInfo.CreateInf.UserName = "Public"
                                newBoxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                                newBoxInfo.ComInf.BoxAttribute.Attribute = "Public"
                                abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = newBoxInfo.BoxID

                                _Device.DeviceData.DeviceBox.UserBoxList.Add(newBoxInfo)
                            End If
                        End If
                End Select
                ' Same write-back as in the main pass; the created box itself is stored in the
                ' main box list, while the address stays in the VLAN collection.
                _Device.DeviceDataVLAN.Address.AbbrCollection(i) = abbr
            Next

            ' ProgramKeyCollection of the VLAN data also draws its new box IDs from the main box
            ' list.
            For i As Integer = 0 To _Device.DeviceDataVLAN.Address.ProgramKeyCollection.Count - 1
                Dim proKey As Device.Address.CProgramKey = _Device.DeviceDataVLAN.Address.ProgramKeyCollection(i)
                Select Case proKey.EditFlag
                    Case 0, 1
                        If proKey.SendConfiguration.AddressInfo.SendMode = "Box" Then
                            If proKey.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse _
                                proKey.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
                                Dim newBoxInfo As Device.Box.CBoxInfo = New Device.Box.CBoxInfo
                                newBoxInfo.ComInf.BoxName = proKey.SendConfiguration.AddressInfo.BoxMode.Name
                                newBoxInfo.IsGenFormatAutoCnv = proKey.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                                newBoxInfo.IsSmbEncryption = proKey.SendConfiguration.AddressInfo.BoxMode.IsSmbEncryption
                                newBoxInfo.CreateInf.UserName = "Public"
                                newBoxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                                newBoxInfo.ComInf.BoxAttribute.Attribute = "Public"
                                proKey.SendConfiguration.AddressInfo.BoxMode.BoxID = newBoxInfo.BoxID

                                _Device.DeviceData.DeviceBox.UserBoxList.Add(newBoxInfo)
                            End If
                        End If
                End Select
                _Device.DeviceDataVLAN.Address.ProgramKeyCollection(i) = proKey
            Next

            ' Flag pass for the VLAN AbbrCollection with the same rule as the main one: Modified
            ' plus an SMB update for flag 0 or 1, and a blank entry keeping AbbrNo for flag 2.
            For i As Integer = 0 To _Device.DeviceDataVLAN.Address.AbbrCollection.Count - 1
                Dim abbr As Device.Address.CAbbr = _Device.DeviceDataVLAN.Address.AbbrCollection(i)
                Select Case abbr.EditFlag
                    Case 0, 1
                        abbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        CAddressSetting.UpdateSmbData(abbr.SendConfiguration.AddressInfo)
                    Case 2
                        abbr = New Device.Address.CAbbr
                        ' As in the main pass, the number is read from the slot because abbr
                        ' already refers to the new object.
                        abbr.AbbrNo = _Device.DeviceDataVLAN.Address.AbbrCollection(i).AbbrNo
                        abbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                _Device.DeviceDataVLAN.Address.AbbrCollection(i) = abbr
            Next

            ' VLAN GroupAbbrCollection: flag 0 or 1 becomes Modified, and flag 2 becomes a blank
            ' entry keeping GroupAbbrNo.
            For i As Integer = 0 To _Device.DeviceDataVLAN.Address.GroupAbbrCollection.Count - 1
                Dim groupAbbr As Device.Address.CGroupAbbr = _Device.DeviceDataVLAN.Address.GroupAbbrCollection(i)
                Select Case groupAbbr.EditFlag
                    Case 0, 1
                        groupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    Case 2
                        groupAbbr = New Device.Address.CGroupAbbr
                        groupAbbr.GroupAbbrNo = _Device.DeviceDataVLAN.Address.GroupAbbrCollection(i).GroupAbbrNo
                        groupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                _Device.DeviceDataVLAN.Address.GroupAbbrCollection(i) = groupAbbr
            Next

            ' VLAN ProgramKeyCollection: an SMB update for flag 0 or 1 entries, and a blank
            ' replacement keeping KeyNo for flag 2.
            For i As Integer = 0 To _Device.DeviceDataVLAN.Address.ProgramKeyCollection.Count - 1
                Dim proKey As Device.Address.CProgramKey = _Device.DeviceDataVLAN.Address.ProgramKeyCollection(i)
                Select Case proKey.EditFlag
                    Case 0, 1
                        proKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        CAddressSetting.UpdateSmbData(proKey.SendConfiguration.AddressInfo)
                    Case 2
                        proKey = New Device.Address.CProgramKey
                        proKey.KeyNo = _Device.DeviceDataVLAN.Address.ProgramKeyCollection(i).KeyNo
                        proKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                _Device.DeviceDataVLAN.Address.ProgramKeyCollection(i) = proKey
            Next

            ' VLAN program page names follow the main rule, with only Index kept for flag-2 pages.
            For i As Integer = 0 To _Device.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                Dim Page As Device.Address.Parameter.CProgramPageName = _Device.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList(i)
                Select Case Page.EditFlag
                    Case 0, 1
                        Page.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    Case 2
                        Page = New Device.Address.Parameter.CProgramPageName
                        Page.Index = _Device.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList(i).Index
                        Page.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                End Select
                _Device.DeviceDataVLAN.Address.ProgramPageNameInf.ProgramPageNameList(i) = Page
            Next

            ' The VLAN authentication settings get the same SMB update and Modified flags. Their
            ' PrinterJobStoreMode is derived from the VLAN IsAuthAndPrintEnable, not from the main
            ' one.
            CAuthSetting.UpdateSmbData(_Device.DeviceDataVLAN.Authentication.AuthSetting)
            _Device.DeviceDataVLAN.Authentication.AuthSetting.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
            '06A-12  Start 2017.02.13 function of authentication and print ‚ðÁ‚·Ž‚ð–³‚­‚·
            If (_Device.DeviceDataVLAN.Authentication.AuthSetting.AuthAndPrintSetting.IsAuthAndPrintEnable) Then
                '06A-12  End 2017.02.13 function of authentication and print ‚ðÁ‚·Ž‚ð–³‚­‚·
                _Device.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.PrinterJobStoreMode = "On"
            Else
                _Device.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.PrinterJobStoreMode = "Off"
            End If
            _Device.DeviceDataVLAN.Authentication.AuthSetting.ServerEditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
            _Device.DeviceDataVLAN.Authentication.AuthSetting.AuthDataSearch.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified

            '■Box Delete Argument
            Dim VlanBoxDeleteHashtable As Hashtable = New Hashtable()
            '■Addresss Delete Argument
            Dim VlanAddressEditHashtable As Hashtable = New Hashtable()
            'USER
            For i As Integer = _Device.DeviceDataVLAN.Authentication.UserCollection.Count - 1 To 0 Step -1
                ' Removed VLAN users are recorded in their own tables, so only VLAN removals drive
                ' the box deletions and Public replacements below. Those changes still act on the
                ' main box list. A duplicate AuthNo among removed VLAN users makes Hashtable.Add
                ' throw.
                Dim userInfo As Device.UserAuth.CUserInfo = _Device.DeviceDataVLAN.Authentication.UserCollection.Item(i)
                Select Case userInfo.EditFlag
                    Case 2
                        If userInfo.AuthUserSetting.BoxOperation = "Delete" Then
                            VlanBoxDeleteHashtable.Add(userInfo.AuthUserSetting.AuthNo, userInfo.AuthUserSetting.UserName)
                        ElseIf userInfo.AuthUserSetting.BoxOperation = "Public" Then
                            VlanAddressEditHashtable.Add(userInfo.AuthUserSetting.AuthNo, userInfo.AuthUserSetting.UserName)
                        End If
                        _Device.DeviceDataVLAN.Authentication.UserCollection.RemoveAt(i)
                End Select
            Next

            Dim VlanLeaveBoxList As Hashtable = New Hashtable()
            If (VlanBoxDeleteHashtable.Count > 0) OrElse (VlanAddressEditHashtable.Count > 0) Then
                ' Matching works as in the main pass: the box name is compared with the AuthNo
                ' keys of removed VLAN users, and Public boxes are skipped.
                For Each _box As Device.Box.CBoxInfo In _Device.DeviceData.DeviceBox.UserBoxList
                    If (VlanBoxDeleteHashtable.ContainsKey(_box.ComInf.BoxName)) Then
                        If Not (_box.ComInf.BoxAttribute.Attribute = "Public") Then
                            VlanLeaveBoxList(_box.BoxID) = _box
                        End If
                    End If
                Next

                For Each _leave As Device.Box.CBoxInfo In VlanLeaveBoxList.Values

                    _Device.DeviceData.DeviceBox.UserBoxList.Remove(_leave)
                Next

                Dim tmpBoxInfo As Device.Box.CBoxInfo
                Dim tmpNewBoxInfo As Device.Box.CBoxInfo
                ' Backward walk, so each appended Public replacement sits past the indices still
                ' to be visited.
                For tCBIdx As Integer = _Device.DeviceData.DeviceBox.UserBoxList.Count - 1 To 0 Step -1
                    tmpBoxInfo = _Device.DeviceData.DeviceBox.UserBoxList(tCBIdx)
                    If VlanAddressEditHashtable.ContainsKey(tmpBoxInfo.ComInf.BoxName) Then
                        If Not (tmpBoxInfo.ComInf.BoxAttribute.Attribute = "Public") Then
                            tmpNewBoxInfo = New Device.Box.CBoxInfo
                            tmpNewBoxInfo.ComInf.BoxName = tmpBoxInfo.ComInf.BoxName
                            tmpNewBoxInfo.BoxID = tmpBoxInfo.BoxID
                            tmpNewBoxInfo.CreateInf.UserName = "Public"
                            tmpNewBoxInfo.ComInf.BoxAttribute.Attribute = "Public"

                            _Device.DeviceData.DeviceBox.UserBoxList.RemoveAt(tCBIdx)
                            _Device.DeviceData.DeviceBox.UserBoxList.Add(tmpNewBoxInfo)
                        End If
                    End If
                Next
            End If

            ' VLAN users are renumbered 1..n on their own, independently of the main user list, so
            ' both lists start again from "1".
            For i As Integer = 0 To _Device.DeviceDataVLAN.Authentication.UserCollection.Count - 1
                _Device.DeviceDataVLAN.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo = (i + 1).ToString
                _Device.DeviceDataVLAN.Authentication.UserCollection.Item(i).AuthCounter.AuthNo = (i + 1).ToString
            Next

            ' Private boxes for appended VLAN users are added to the main box list. The
            ' server-mode check uses the VLAN AuthMode, and the box name choice follows
            ' _BoxNameToUserName as in the main pass.
            If _UserBoxAutoCreate Then
                If (_Device.DeviceDataVLAN.Authentication.AuthSetting.AuthMode.IsAuthTypeServer()) Then
                Else
                    For i As Integer = 0 To _Device.DeviceDataVLAN.Authentication.UserCollection.Count - 1
                        uf = _Device.DeviceDataVLAN.Authentication.UserCollection.Item(i).EditFlag

                        If uf = Device.Common.CEnumDefine.EEditFlag.Appended Then
                            Dim newBoxInfo As Device.Box.CBoxInfo = New Device.Box.CBoxInfo
                            If _BoxNameToUserName Then
                                newBoxInfo.ComInf.BoxName = _Device.DeviceDataVLAN.Authentication.UserCollection.Item(i).AuthUserSetting.UserName
                            Else
                                newBoxInfo.ComInf.BoxName = _Device.DeviceDataVLAN.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo
                            End If
                            newBoxInfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                            newBoxInfo.CreateInf.UserName = _Device.DeviceDataVLAN.Authentication.UserCollection.Item(i).AuthUserSetting.UserName
                            newBoxInfo.ComInf.BoxAttribute.Attribute = "Private"

                            _Device.DeviceData.DeviceBox.UserBoxList.Add(newBoxInfo)
                        End If
                    Next
                End If
            End If

            Dim userEditVLANFlag As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
            ' Same resolution as for main users, but the biometric and card checks and the default
            ' types come from the VLAN device settings.
            For i As Integer = _Device.DeviceDataVLAN.Authentication.UserCollection.Count - 1 To 0 Step -1
                Dim userInfo As Device.UserAuth.CUserInfo = _Device.DeviceDataVLAN.Authentication.UserCollection.Item(i)
                userEditVLANFlag = userInfo.EditFlag
                Select Case userEditVLANFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Appended
                        userInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified

                        If _Device.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric Then
                            '06A-30 Start 2016.10.12 Limit AuthData 2014.10.20 Change
                            If Not (userInfo.UserAuthData.AuthData Is Nothing) AndAlso _
                               Not (userInfo.UserAuthData.AuthData.Length = 0) Then
                                userInfo.UserAuthData.DeviceAuthMethod = "BiometricAuth"
                                userInfo.UserAuthData.BiometricAuthDeviceType = _Device.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
                                userInfo.UserAuthData.AuthNo = userInfo.AuthUserSetting.AuthNo
                                '06A-30 2013.02.06
                                userInfo.AuthUserSetting.BiometricAuthData = "Exist"
                            End If
                            '06A-30 End 2016.10.12 Limit AuthData 2014.10.20 Change
                        End If
                        ' As in the main pass, when both device types are enabled the card block
                        ' runs last and leaves DeviceAuthMethod as "CardAuth".
                        If _Device.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCard Then
                            '06A-30 Start 2016.10.12 Limit AuthData 2014.10.20 Change
                            If Not (userInfo.UserAuthData.AuthData Is Nothing) AndAlso _
                               Not (userInfo.UserAuthData.AuthData.Length = 0) Then
                                userInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                If (userInfo.UserAuthData.CardType Is Nothing) OrElse _
                                   (userInfo.UserAuthData.CardType.Length = 0) Then
                                    userInfo.UserAuthData.CardType = _Device.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                                End If
                                userInfo.UserAuthData.AuthNo = userInfo.AuthUserSetting.AuthNo
                                '06A-30 2013.02.06
                                userInfo.AuthUserSetting.CardAuthData = "Exist"
                            End If
                            '06A-30 End 2016.10.12 Limit AuthData 2014.10.20 Change
                        End If
                    Case Else

                End Select
                _Device.DeviceDataVLAN.Authentication.UserCollection.Item(i) = userInfo

            Next

            ' Flag-2 VLAN tracks are removed and their names collected, and matching VLAN users
            ' have their track name and ID cleared below.
            Dim TrackVLANList As List(Of String) = New List(Of String)
            Dim trckEditVLANFlag As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
            For i As Integer = _Device.DeviceDataVLAN.Authentication.TrackCollection.Count - 1 To 0 Step -1
                Dim Track As Device.UserAuth.CTrackInfo = _Device.DeviceDataVLAN.Authentication.TrackCollection(i)
                trckEditVLANFlag = Track.EditFlag
                Select Case trckEditVLANFlag
                    Case 2
                        If (Not Track.TrackSetting.TrackName Is Nothing) AndAlso _
                           (Track.TrackSetting.TrackName.Length > 0) Then
                            TrackVLANList.Add(Track.TrackSetting.TrackName)
                        End If
                        _Device.DeviceDataVLAN.Authentication.TrackCollection.RemoveAt(i)
                    Case Else
                End Select
            Next

            For Each trackName As String In TrackVLANList
                For i As Integer = 0 To _Device.DeviceDataVLAN.Authentication.UserCollection.Count - 1
                    If (trackName.Equals(_Device.DeviceDataVLAN.Authentication.UserCollection.Item(i).AuthUserSetting.TrackName) = True) Then
                        _Device.DeviceDataVLAN.Authentication.UserCollection.Item(i).AuthUserSetting.TrackName = ""
                        _Device.DeviceDataVLAN.Authentication.UserCollection.Item(i).AuthUserSetting.TrackID = ""
                    End If
                Next
            Next

            ' Surviving VLAN tracks in Registered, Modified or Appended become Modified.
            For i As Integer = _Device.DeviceDataVLAN.Authentication.TrackCollection.Count - 1 To 0 Step -1
                Dim Track As Device.UserAuth.CTrackInfo = _Device.DeviceDataVLAN.Authentication.TrackCollection(i)


                Dim CTrackVLANEditFlag As DataObjectV71.Device.Common.CEnumDefine.EEditFlag

                CTrackVLANEditFlag = Track.EditFlag
                Select Case CTrackVLANEditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Appended
                        Track.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Else
                End Select
                _Device.DeviceDataVLAN.Authentication.TrackCollection(i) = Track
            Next

            ' The VLAN tracks get their own 1..n numbering and old-to-new map, which is applied
            ' only to VLAN users below.
            Dim trackVLANIdMap As New Dictionary(Of String, String)
            For i As Integer = 0 To _Device.DeviceDataVLAN.Authentication.TrackCollection.Count - 1
                Dim oldTrackId As String = _Device.DeviceDataVLAN.Authentication.TrackCollection(i).TrackSetting.TrackID
                If oldTrackId IsNot Nothing AndAlso oldTrackId.Length > 0 AndAlso Not trackVLANIdMap.ContainsKey(oldTrackId) Then
                    trackVLANIdMap.Add(oldTrackId, (i + 1).ToString())
                End If
                _Device.DeviceDataVLAN.Authentication.TrackCollection(i).TrackSetting.TrackID = (i + 1).ToString()
                _Device.DeviceDataVLAN.Authentication.TrackCollection(i).TrackCounter.TrackID = (i + 1).ToString()
            Next

            ' Users follow their track to its new ID.
            For i As Integer = 0 To _Device.DeviceDataVLAN.Authentication.UserCollection.Count - 1
                Dim userTrackId As String = _Device.DeviceDataVLAN.Authentication.UserCollection.Item(i).AuthUserSetting.TrackID
                If userTrackId IsNot Nothing AndAlso trackVLANIdMap.ContainsKey(userTrackId) Then
                    _Device.DeviceDataVLAN.Authentication.UserCollection.Item(i).AuthUserSetting.TrackID = trackVLANIdMap(userTrackId)
                End If
            Next

            ' The six server-group lists of the main authentication settings are resolved next. A
            ' flag-2 item becomes a blank object that keeps only Index, with IsEntryInfo False and
            ' NotRegistered. Registered, Modified or Appended items become Modified with
            ' IsEntryInfo True, and any other flag is left unchanged.
            For i As Integer = 0 To _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList.Count - 1
                Dim data As Device.UserAuth.Parameter.CAuthenticationServerInfo = _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList(i)
                Select Case data.EditFlag
                    Case 2
                        data = New Device.UserAuth.Parameter.CAuthenticationServerInfo
                        ' Index is read from the slot because data already holds the new blank
                        ' object.
                        data.Index = _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList(i).Index
                        data.IsEntryInfo = False
                        data.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Appended
                        data.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        data.IsEntryInfo = True

                End Select
                _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.AuthenticationServerInfoList(i) = data
            Next

            ' ServerGroupInfoList follows the same rule.
            For i As Integer = 0 To _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList.Count - 1
                Dim data As Device.UserAuth.Parameter.CServerGroupInfo = _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList(i)
                Select Case data.EditFlag
                    Case 2
                        data = New Device.UserAuth.Parameter.CServerGroupInfo
                        data.Index = _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList(i).Index
                        data.IsEntryInfo = False
                        data.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Appended
                        data.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        data.IsEntryInfo = True

                End Select
                _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.ServerGroupInfoList(i) = data
            Next

            ' IccServerGroupInfoList follows the same rule.
            For i As Integer = 0 To _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList.Count - 1
                Dim data As Device.UserAuth.Parameter.CIccServerGroupInfo = _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(i)
                Select Case data.EditFlag
                    Case 2
                        data = New Device.UserAuth.Parameter.CIccServerGroupInfo
                        data.Index = _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(i).Index
                        data.IsEntryInfo = False
                        data.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Appended
                        data.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        data.IsEntryInfo = True

                End Select
                _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupInfoList(i) = data
            Next

            ' IccServerGroupServerInfoList follows the same rule.
            For i As Integer = 0 To _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Count - 1
                Dim data As Device.UserAuth.Parameter.CIccServerGroupServerInfo = _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(i)
                Select Case data.EditFlag
                    Case 2
                        data = New Device.UserAuth.Parameter.CIccServerGroupServerInfo
                        data.Index = _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(i).Index
                        data.IsEntryInfo = False
                        data.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Appended
                        data.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        data.IsEntryInfo = True

                End Select
                _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList(i) = data
            Next

            ' SimpleServerGroupInfoList follows the same rule.
            For i As Integer = 0 To _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList.Count - 1
                Dim data As Device.UserAuth.Parameter.CSimpleServerGroupInfo = _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(i) '15A-09 modif
                Select Case data.EditFlag
                    Case 2
                        data = New Device.UserAuth.Parameter.CSimpleServerGroupInfo '15A-09 modif
                        data.Index = _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(i).Index
                        data.IsEntryInfo = False
                        data.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Appended
                        data.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        data.IsEntryInfo = True

                End Select
                _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList(i) = data
            Next

            ' SimpleServerGroupServerInfoList follows the same rule.
            For i As Integer = 0 To _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList.Count - 1
                Dim data As Device.UserAuth.Parameter.CSimpleServerGroupServerInfo = _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(i)
                Select Case data.EditFlag
                    Case 2
                        data = New Device.UserAuth.Parameter.CSimpleServerGroupServerInfo
                        data.Index = _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(i).Index
                        data.IsEntryInfo = False
                        data.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Appended
                        data.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        data.IsEntryInfo = True

                End Select
                _Device.DeviceData.Authentication.AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList(i) = data
            Next

            ' Every IPsec peer entry has its pre-shared key emptied in all three forms before the
            ' copies and the backup are made. The saved file and the B01/B02 copies therefore hold
            ' empty keys, and the caller's device object loses them as well.
            With _Device.DeviceData.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Ipsec.CorrespondencePartAddress
                For Idx As Integer = 0 To .PfsInfoList.Count - 1
                    .PfsInfoList(Idx).PreSharedKey = String.Empty
                    .PfsInfoList(Idx).PreSharedKeyHex = String.Empty
                    .PfsInfoList(Idx).PreSharedKeyString = String.Empty
                Next
            End With

            ' The B01 and B02 slots and their VLAN counterparts are filled from Copy of the fully
            ' processed data, so they match what is written. This step has to come after every
            ' step above.
            _Device.DeviceDataB01 = _Device.DeviceData.Copy
            _Device.DeviceDataB02 = _Device.DeviceData.Copy

            _Device.DeviceDataB01VLAN = _Device.DeviceDataVLAN.Copy
            _Device.DeviceDataB02VLAN = _Device.DeviceDataVLAN.Copy

            ' The management info is converted by CConvertUtil before CreateBackupContainer builds
            ' the container from it and from targetDevice.
            Dim container As BackupV71.CCommonBackupContainer = CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), targetDevice)
            ' This is plain string concatenation, so _DataFolderPath must already end with a path
            ' separator; otherwise the folder name and the file name run together into one name.
            Dim backupFileName As String = _DataFolderPath + _DeviceManagementInfo.LocalFileName

            ' The save result is kept and returned after cleanup. There is no exception handling
            ' here, so a save that throws propagates to the caller after all the in-place changes
            ' above have already been made.
            blBackupStatus = SaveWithCryptoTo(container, backupFileName, cryptoKey)

            '' Start 05-10 Backup MainControl
            _Device = Nothing

            '' Call GC to free up memory .
            Dim uiGenIdx As Integer
            ' Setting _Device to Nothing only clears the ByVal parameter; the device is still
            ' referenced by targetDevice and by the caller. The loop then calls GC.Collect for
            ' each generation in turn, from 0 up to GC.MaxGeneration.
            For uiGenIdx = 0 To System.GC.MaxGeneration
                System.GC.Collect(uiGenIdx)
            Next uiGenIdx
            '' End 05-10 Backup MainControl

            Return blBackupStatus

        End Function

    End Class
End Namespace
