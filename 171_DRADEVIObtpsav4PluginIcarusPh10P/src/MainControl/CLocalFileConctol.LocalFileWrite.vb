' Prepares a device's data for saving and writes it to an encrypted local backup file, returning
' whether the save succeeded. WriteToLocalFile edits the device in place in a fixed order. First
' it creates Public boxes for the compulsion box and for box-mode address and program entries that
' have no box ID. It then brings the edit flags of address entries, scan settings, users, tracks
' and servers to their write form: Appended and Registered become Modified, and Deleted entries
' are blanked, cleared or removed. It also removes or converts the boxes of deleted users and
' renumbers users and tracks from 1. Box creation has to come before each flag conversion, because
' it only picks out entries that still carry the Appended or Registered flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine

Namespace MainControl
Partial Public Class CLocalFileConctol

#Region " メソッド "

    'OLD_DATA v65
    Public Overloads Shared Function WriteToLocalFile(ByVal _Device As DataObjectV65.CDevice, _
                                                      ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                      ByVal _DataFolderPath As String, _
                                                      ByVal cryptoKey As String, _
                                                      ByVal _UserBoxAutoCreate As Boolean, _
                                                      ByVal _BoxNameToUserName As Boolean) As Boolean
        '#1469 Phase10 Verのdeviceでもファイル書き換え対象(カスタム追加)を削除する ' ADD START
        '-------------------------------------------------------
        'Copiedoldcode(v65) Start
        '-------------------------------------------------------
        Dim device As DataObjectV65.CDevice = _Device
        '-------------------------------------------------------
        'Copiedoldcode(v65) End
        '-------------------------------------------------------

        '============================================================================================================
        '本プロシージャ以外を改造する場合はここより上に記述すること
        '------------------------------------------------------------------------------------------------------------
        ' [以降システム内部処理 追加/変更/削除は禁止]
        ' プロセス概要:
        '    登録操作/*2)-*3)に必要なデータの整合性を取る(コンソール操作の炙り出し)
        '
        ' 注意事項:
        '    エージェントはUI上限値を超えてデータを設定可能であることを前提とすべし。
        '============================================================================================================

        '*1)-----------------------------------------------------------------------------------------------------------
        '       追加制御必要な変更項目重複不可プロパティがあればここで対応する。

        If _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber.Length = 0 And _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName.Length > 0 Then
            'OLD_DATA v65
            ' 強制ボックスにPublic Boxの名称を指定してから、当該名称のPublic Boxを作成する
            Dim addCompulsionBox As DataObjectV65.Device.Box.CBoxInfo = New DataObjectV65.Device.Box.CBoxInfo()
            ' The new box takes the name given for the compulsion box. That name is only used when
            ' no box number is set, as the condition above checks.
            addCompulsionBox.ComInf.BoxName = _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationName
            addCompulsionBox.IsGenFormatAutoCnv = _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.IsGenFormatAutoCnv
            addCompulsionBox.CreateInf.UserName = "Public"
            ' The free ID is looked up before the box is added to UserBoxList. Every box made in
            ' this method is added right after it gets its ID, so each later getEmptyBoxId call
            ' sees the boxes created before it.
            addCompulsionBox.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
            addCompulsionBox.ComInf.BoxAttribute.Attribute = "Public"
            ' The chosen ID is written back as the compulsion box number, so the compulsion box
            ' now points at the box that has just been created.
            _Device.DeviceData.DeviceAdminSetting.NetworkSetting.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber = addCompulsionBox.BoxID
            _Device.DeviceData.DeviceBox.UserBoxList.Add(addCompulsionBox)
        End If

        '*2)-----------------------------------------------------------------------------------------------------------
        '       コンソール未対応Smb番号をダミーデータで更新する。
        Plugin.IcarusPh10Plugin.Utility.CAdmin.UpdateSmbData(_Device.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)

        'OLD_DATA v65
        For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
            ' This must run before the loop that turns Appended and Registered into Modified,
            ' since only entries still holding those flags get a box here.
            Dim abbr As DataObjectV65.Device.Address.CAbbr = _Device.DeviceData.Address.AbbrCollection(i)
            ' Only Appended and Registered abbreviations are checked. Entries with any other flag
            ' are written back unchanged.
            Select Case abbr.EditFlag
                Case EEditFlag.Appended, EEditFlag.Registered '擬似SMB存在チェック
                    ' The AndAlso and OrElse operators short-circuit, so Equals is never called on
                    ' a BoxID that is Nothing. A BoxID of Nothing and a BoxID of "" both count as
                    ' having no box.
                    If abbr.SendConfiguration.AddressInfo.SendMode = "Box" AndAlso (abbr.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse abbr.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("")) Then
                        '強制ボックスを作成してから、強制ボックスのIDを送信先に設定する
                        Dim box As DataObjectV65.Device.Box.CBoxInfo = New DataObjectV65.Device.Box.CBoxInfo()
                        ' The Public box takes the name and the format-conversion setting from the
                        ' entry's own box-mode settings.
                        box.ComInf.BoxName = abbr.SendConfiguration.AddressInfo.BoxMode.Name
                        box.IsGenFormatAutoCnv = abbr.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                        box.CreateInf.UserName = "Public"
                        box.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                        box.ComInf.BoxAttribute.Attribute = "Public"
                        ' The entry's BoxID is filled in here, so a later pass no longer sees it
                        ' as missing a box.
                        abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = box.BoxID
                        _Device.DeviceData.DeviceBox.UserBoxList.Add(box)
                    End If
                Case Else
            End Select
            ' The abbreviation is stored back at the same index. This keeps the collection in line
            ' with the object that was edited.
            _Device.DeviceData.Address.AbbrCollection(i) = abbr
        Next
        'OLD_DATA v65
        For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
            ' Program keys go through the same box-creation check as the abbreviations above,
            ' using the same rules.
            Dim program As DataObjectV65.Device.Address.CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection(i)
            Select Case program.EditFlag
                Case EEditFlag.Appended, EEditFlag.Registered '擬似SMB存在チェック
                    ' The condition is the same as for abbreviations: send mode "Box" and a BoxID
                    ' that is Nothing or "".
                    If program.SendConfiguration.AddressInfo.SendMode = "Box" AndAlso (program.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse program.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("")) Then
                        '強制ボックスを作成してから、強制ボックスのIDを送信先に設定する
                        Dim box As DataObjectV65.Device.Box.CBoxInfo = New DataObjectV65.Device.Box.CBoxInfo()
                        box.ComInf.BoxName = program.SendConfiguration.AddressInfo.BoxMode.Name
                        box.IsGenFormatAutoCnv = program.SendConfiguration.AddressInfo.BoxMode.IsGenFormatAutoCnv
                        box.CreateInf.UserName = "Public"
                        box.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                        box.ComInf.BoxAttribute.Attribute = "Public"
                        ' The new box's ID is written into the program key's box-mode settings.
                        program.SendConfiguration.AddressInfo.BoxMode.BoxID = box.BoxID
                        _Device.DeviceData.DeviceBox.UserBoxList.Add(box)
                    End If
                Case Else
            End Select
            ' The program key is stored back at its index.
            _Device.DeviceData.Address.ProgramKeyCollection(i) = program
        Next

        'OLD_DATA v65
        For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
            ' This second pass over the abbreviations runs after box creation, so entries that got
            ' a box above still count as Appended or Registered when they reach this point.
            Dim abbr As DataObjectV65.Device.Address.CAbbr = _Device.DeviceData.Address.AbbrCollection(i)
            Select Case abbr.EditFlag
                Case EEditFlag.Appended, EEditFlag.Registered '擬似SMB存在チェック
                    ' Empty and unedited records are marked Modified so every kept entry is
                    ' written, not only those changed in the console.
                    abbr.EditFlag = EEditFlag.Modified
                    ' UpdateSmbData is called only for abbreviations that are kept and marked
                    ' Modified in this pass. Deleted entries and entries with other flags skip it.
                    Plugin.IcarusPh10Plugin.Utility.CAddressSetting.UpdateSmbData(abbr.SendConfiguration.AddressInfo)
                Case EEditFlag.Deleted
                    'create new abbreviation
                    Dim newAbbr As DataObjectV65.Device.Address.CAbbr = New DataObjectV65.Device.Address.CAbbr()
                    ' Only AbbrNo is copied from the old record, so the slot keeps its number and
                    ' loses all other data.
                    newAbbr.AbbrNo = abbr.AbbrNo
                    newAbbr.EditFlag = EEditFlag.NotRegistered
                    ' A deleted entry is replaced by a blank record that keeps only AbbrNo and the
                    ' NotRegistered flag. The write-back below is what puts this new object into the
                    ' collection.
                    abbr = newAbbr
                Case Else
            End Select
            ' Writing back at index i keeps the collection's count and order. Deleted slots are
            ' replaced, not removed.
            _Device.DeviceData.Address.AbbrCollection(i) = abbr
        Next
        'OLD_DATA v65
        For i As Integer = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
            ' Group abbreviations follow the same flag rules as abbreviations. Unlike
            ' abbreviations, they make no UpdateSmbData call.
            Dim abbr As DataObjectV65.Device.Address.CGroupAbbr = _Device.DeviceData.Address.GroupAbbrCollection(i)
            Select Case abbr.EditFlag
                Case EEditFlag.Appended, EEditFlag.Registered
                    ' The group entry is marked Modified so that it is included when the data is
                    ' written.
                    abbr.EditFlag = EEditFlag.Modified
                Case EEditFlag.Deleted
                    Dim newAbbr As DataObjectV65.Device.Address.CGroupAbbr = New DataObjectV65.Device.Address.CGroupAbbr()
                    ' The blank replacement keeps only GroupAbbrNo and the NotRegistered flag.
                    newAbbr.GroupAbbrNo = abbr.GroupAbbrNo
                    newAbbr.EditFlag = EEditFlag.NotRegistered
                    abbr = newAbbr
                Case Else
            End Select
            ' The entry is written back at the same index, so the group list keeps its length.
            _Device.DeviceData.Address.GroupAbbrCollection(i) = abbr
        Next
        'OLD_DATA v65
        For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
            ' This second pass over program keys runs after their box creation, for the same
            ' reason as the abbreviation pass.
            Dim program As DataObjectV65.Device.Address.CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection(i)
            Select Case program.EditFlag
                Case EEditFlag.Appended, EEditFlag.Registered
                    ' Program keys are marked Modified and get an UpdateSmbData call, in the same
                    ' way as abbreviations.
                    program.EditFlag = EEditFlag.Modified
                    Plugin.IcarusPh10Plugin.Utility.CAddressSetting.UpdateSmbData(program.SendConfiguration.AddressInfo)
                Case EEditFlag.Deleted
                    Dim newProgram As DataObjectV65.Device.Address.CProgramKey = New DataObjectV65.Device.Address.CProgramKey()
                    ' KeyNo is the only field carried over into the blank NotRegistered record.
                    newProgram.KeyNo = program.KeyNo
                    newProgram.EditFlag = EEditFlag.NotRegistered
                    program = newProgram
                Case Else
            End Select
            ' The program key, or its blank replacement, is stored back at index i.
            _Device.DeviceData.Address.ProgramKeyCollection(i) = program
        Next
        'OLD_DATA v65
        For i As Integer = 0 To _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
            ' Program page names follow the same flag rules. A deleted page keeps only its Index.
            Dim page As DataObjectV65.Device.Address.Parameter.CProgramPageName = _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i)
            Select Case page.EditFlag
                Case EEditFlag.Appended, EEditFlag.Registered
                    ' Appended and Registered page names become Modified so that they are written.
                    page.EditFlag = EEditFlag.Modified
                Case EEditFlag.Deleted
                    Dim newPage As DataObjectV65.Device.Address.Parameter.CProgramPageName = New DataObjectV65.Device.Address.Parameter.CProgramPageName()
                    ' The blank page keeps its Index, so the page position stays in place.
                    newPage.Index = page.Index
                    newPage.EditFlag = EEditFlag.NotRegistered
                    page = newPage
                Case Else
            End Select
            ' The page, or its blank replacement, is stored back at its index.
            _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i) = page
        Next
        'OLD_DATA v65
        With _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
            ' Scan settings are not replaced with new objects. Deleted entries are cleared in
            ' place through ClearData and then marked NotRegistered.
            For i As Integer = 0 To .SubjectSettingList.Count - 1
                Select Case .SubjectSettingList(i).EditFlag
                    Case EEditFlag.Appended, EEditFlag.Registered
                        ' Appended and Registered subject settings become Modified.
                        .SubjectSettingList(i).EditFlag = EEditFlag.Modified
                    Case EEditFlag.Deleted
                        'OLD_DATA v65
                        .SubjectSettingList(i).Entry = Boolean.FalseString
                        ' The subject setting is cleared in place after Entry has been set.
                        .SubjectSettingList(i).ClearData()
                        ' The NotRegistered flag is set after ClearData.
                        .SubjectSettingList(i).EditFlag = EEditFlag.NotRegistered
                    Case Else
                End Select
            Next
            ' Content settings follow the same rules as subject settings, but Entry is not set for
            ' them.
            For i As Integer = 0 To .ContentSettingList.Count - 1
                ' Each content setting is handled according to its own edit flag.
                Select Case .ContentSettingList(i).EditFlag
                    Case EEditFlag.Appended, EEditFlag.Registered
                        ' Appended and Registered content settings become Modified.
                        .ContentSettingList(i).EditFlag = EEditFlag.Modified
                    Case EEditFlag.Deleted
                        ' A deleted content setting is cleared in place.
                        .ContentSettingList(i).ClearData()
                        ' The NotRegistered flag is set after ClearData.
                        .ContentSettingList(i).EditFlag = EEditFlag.NotRegistered
                    Case Else
                End Select
            Next
            ' Prefix settings follow the same rules as content settings.
            For i As Integer = 0 To .PrefixSettingList.Count - 1
                ' Each prefix setting is handled according to its own edit flag.
                Select Case .PrefixSettingList(i).EditFlag
                    Case EEditFlag.Appended, EEditFlag.Registered
                        ' Appended and Registered prefix settings become Modified.
                        .PrefixSettingList(i).EditFlag = EEditFlag.Modified
                    Case EEditFlag.Deleted
                        ' A deleted prefix setting is cleared in place.
                        .PrefixSettingList(i).ClearData()
                        ' The NotRegistered flag is set after ClearData.
                        .PrefixSettingList(i).EditFlag = EEditFlag.NotRegistered
                    Case Else
                End Select
            Next
            ' Suffix settings follow the same rules as content settings.
            For i As Integer = 0 To .SuffixSettingList.Count - 1
                ' Each suffix setting is handled according to its own edit flag.
                Select Case .SuffixSettingList(i).EditFlag
                    Case EEditFlag.Appended, EEditFlag.Registered
                        ' Appended and Registered suffix settings become Modified.
                        .SuffixSettingList(i).EditFlag = EEditFlag.Modified
                    Case EEditFlag.Deleted
                        ' A deleted suffix setting is cleared in place.
                        .SuffixSettingList(i).ClearData()
                        ' The NotRegistered flag is set after ClearData.
                        .SuffixSettingList(i).EditFlag = EEditFlag.NotRegistered
                    Case Else
                End Select
            Next
        End With
        '#1469 Phase10 Verのdeviceでもファイル書き換え対象(カスタム追加)を削除する ' ADD END
        '-------------------------------------------------------
        'Copiedoldcode(v65) Start
        '-------------------------------------------------------
        ' Auth関連情報 更新
        Plugin.IcarusPh10Plugin.Utility.CAuthSetting.UpdateSmbData(_Device.DeviceData.Authentication.AuthSetting)


        '記録ファイルを書き込み用に変更する(ストアジョブを許可と不許可は判断基準によって 許可⇒不許可)
        '判断基準: AuthSetting.AuthAndPrintSetting.IsAuthAndPrintEnableが"1"なら 許可⇒不許可, "0"なら存在しない場合許可追加
        _Device.DeviceData.Authentication.AuthSetting.EditFlag = EEditFlag.Modified
        ' The printer job store mode follows the auth-and-print setting: True gives "On", and any
        ' other value gives "Off".
        If _Device.DeviceData.Authentication.AuthSetting.AuthAndPrintSetting.IsAuthAndPrintEnable = True Then
            ' "On" is stored when auth-and-print is enabled.
            _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.PrinterJobStoreMode = "On"
        Else
            ' "Off" is stored when auth-and-print is not enabled.
            _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.PrinterJobStoreMode = "Off"
        End If

        ' The server part and the search part of the auth settings are marked Modified along with
        ' the main auth settings.
        _Device.DeviceData.Authentication.AuthSetting.ServerEditFlag = EEditFlag.Modified
        ' AuthDataSearch is marked Modified so that it is written too.
        _Device.DeviceData.Authentication.AuthSetting.AuthDataSearch.EditFlag = EEditFlag.Modified

        '-----------------------------------------------------------
        'UserCollection 情報更新
        '-----------------------------------------------------------

        '"Delete"をデータから削除
        Dim deletedBoxIds As New Hashtable  ' (authNo,userName)
        ' Both tables are keyed by the user's AuthNo, read before the renumbering below.
        ' Hashtable.Add throws if two deleted users have the same AuthNo.
        Dim changeBoxIds As New Hashtable   ' (authNo, userName)

        'OLD_DATA v65
        Dim user As DataObjectV65.Device.UserAuth.CUserInfo
        ' Runs backward because RemoveAt shifts later users down, and a forward loop would skip
        ' the user after each removal. Users flagged Deleted are removed whatever their
        ' BoxOperation.
        For userIndex As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
            ' The user is read by its current index, which is still valid while the loop walks
            ' backward.
            user = _Device.DeviceData.Authentication.UserCollection.Item(userIndex)
            Select Case user.EditFlag
                Case EEditFlag.Deleted
                    ' BoxOperation "Delete" puts the user's AuthNo into the removal table, and
                    ' "Public" puts it into the conversion table. Any other value only removes the
                    ' user.
                    If CStr(user.AuthUserSetting.BoxOperation) = "Delete" Then
                        ' This entry later matches boxes whose name equals the user's AuthNo.
                        deletedBoxIds.Add(user.AuthUserSetting.AuthNo, user.AuthUserSetting.UserName)
                    ElseIf CStr(user.AuthUserSetting.BoxOperation) = "Public" Then
                        ' This entry later matches boxes that are to be turned into Public boxes.
                        changeBoxIds.Add(user.AuthUserSetting.AuthNo, user.AuthUserSetting.UserName)
                    End If
                    ' The user is removed from the collection whatever BoxOperation was set to.
                    _Device.DeviceData.Authentication.UserCollection.RemoveAt(userIndex)

                Case Else
            End Select
        Next

        ' Boxes to remove are gathered here, keyed by BoxID, so that UserBoxList is not changed
        ' while the For Each below walks it.
        Dim removeBoxes As New Hashtable   ' (boxId, box)

        ' The box lists are scanned only when at least one deleted user asked for box removal or
        ' conversion.
        If deletedBoxIds.Count > 0 OrElse changeBoxIds.Count > 0 Then
            'OLD_DATA v65
            For Each box As DataObjectV65.Device.Box.CBoxInfo In _Device.DeviceData.DeviceBox.UserBoxList
                If deletedBoxIds.ContainsKey(box.ComInf.BoxName) AndAlso CStr(box.ComInf.BoxAttribute.Attribute) <> "Public" Then
                    ' Assigning by key, rather than calling Add, means a BoxID seen twice
                    ' overwrites its entry instead of throwing.
                    removeBoxes(box.BoxID) = box
                End If
            Next
            ' Removal happens in a separate loop, after enumeration of UserBoxList has finished.
            For Each box As DataObjectV65.Device.Box.CBoxInfo In removeBoxes.Values
                ' Each collected box is removed from the list.
                _Device.DeviceData.DeviceBox.UserBoxList.Remove(box)
            Next
            'OLD_DATA v65
            For i As Integer = 0 To _Device.DeviceData.DeviceBox.UserBoxList.Count - 1
                ' The box at index i is read afresh on each pass, because this loop changes the
                ' list as it goes.
                Dim box As DataObjectV65.Device.Box.CBoxInfo = _Device.DeviceData.DeviceBox.UserBoxList(i)

                ' This condition picks out non-Public boxes whose name is a key in the conversion
                ' table.
                If changeBoxIds.ContainsKey(box.ComInf.BoxName) AndAlso CStr(box.ComInf.BoxAttribute.Attribute) <> "Public" Then
                    ' The Public replacement copies only the name and the BoxID. Other settings of
                    ' the private box are not carried over.
                    Dim publicBox As New DataObjectV65.Device.Box.CBoxInfo()

                    ' The converted box keeps its name.
                    publicBox.ComInf.BoxName = box.ComInf.BoxName
                    ' The converted box keeps its BoxID.
                    publicBox.BoxID = box.BoxID
                    ' The new box is given the "Public" creator name.
                    publicBox.CreateInf.UserName = "Public"
                    ' The new box is given the "Public" attribute.
                    publicBox.ComInf.BoxAttribute.Attribute = "Public"
                    ' RemoveAt followed by Add leaves Count unchanged, so the loop bound, which is
                    ' evaluated once, stays valid. The appended box is Public, so it never matches
                    ' the condition again when the loop reaches the end of the list.
                    _Device.DeviceData.DeviceBox.UserBoxList.RemoveAt(i)
                    ' The Public replacement is added at the end of the list.
                    _Device.DeviceData.DeviceBox.UserBoxList.Add(publicBox)
                    '削除により次のボックスが現在位置に詰められるため、同じ位置を再度確認する
                    i -= 1
                End If
            Next

        End If

        '認証ユーザー番号を書き込み用に変更する
        'OLD_DATA v65
        For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
            ' Users are renumbered by position once the deleted users are gone. For example, if
            ' users 1, 2 and 3 exist and user 2 is removed, the remaining two become "1" and "2".
            _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo = (i + 1).ToString
            ' The user's counter gets the same new number, so the settings and the counter stay
            ' paired.
            _Device.DeviceData.Authentication.UserCollection.Item(i).AuthCounter.AuthNo = (i + 1).ToString
        Next

        '-----------------------------------------------------------
        '強制ボックス
        '-----------------------------------------------------------
        'OLD_DATA v65
        If _UserBoxAutoCreate AndAlso Not _Device.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
            ' @260 22->32
            For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                ' This loop runs only when boxes are created automatically and the auth mode is
                ' not a server type.
                user = _Device.DeviceData.Authentication.UserCollection.Item(i)
                Select Case user.EditFlag
                    ' Only Registered users get a private box. This loop must run before the next
                    ' one, which turns Registered into Modified. Naming by number uses the
                    ' renumbered AuthNo.
                    Case EEditFlag.Registered
                        '----- Box create
                        Dim box As DataObjectV65.Device.Box.CBoxInfo = New DataObjectV65.Device.Box.CBoxInfo()
                        ' _BoxNameToUserName chooses between naming the box by the user's name and
                        ' naming it by the renumbered AuthNo.
                        If _BoxNameToUserName Then
                            ' The box is named after the user.
                            box.ComInf.BoxName = user.AuthUserSetting.UserName
                        Else
                            ' The box is named by the AuthNo assigned above.
                            box.ComInf.BoxName = user.AuthUserSetting.AuthNo
                        End If
                        ' A free ID is taken from the current list, which already contains any
                        ' boxes added earlier in this loop.
                        box.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                        ' The creator is set to the user's name, whichever naming rule was used
                        ' for the box.
                        box.CreateInf.UserName = user.AuthUserSetting.UserName
                        ' The box is marked "Private".
                        box.ComInf.BoxAttribute.Attribute = "Private"
                        ' The box is added at once, so the next getEmptyBoxId call takes it into
                        ' account.
                        _Device.DeviceData.DeviceBox.UserBoxList.Add(box)
                    ' Users with any other flag get no box.
                    Case Else
                End Select
            Next
        End If


        ' @260 22 -> 35,32
        For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
            ' This loop changes users but never removes them, so reading by index is reliable
            ' here.
            user = _Device.DeviceData.Authentication.UserCollection.Item(i)

            Select Case user.EditFlag
                    ' @260 22 -> 35,32
                Case EEditFlag.Appended, EEditFlag.Registered, EEditFlag.Modified
                    ' Appended, Registered and Modified users are all written as Modified.
                    ' Other flags pass unchanged.
                    user.EditFlag = EEditFlag.Modified
                    '生体ファイルが有る場合は、生体を登録する
                    If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric() Then
                        ' Auth data is registered only when AuthData holds something. If both the
                        ' biometric and the card setting are active, the card block runs second
                        ' and its DeviceAuthMethod replaces the biometric one.
                        If Not (user.UserAuthData.AuthData Is Nothing) AndAlso user.UserAuthData.AuthData.Length > 0 Then
                            ' The user's device auth method is set to biometric.
                            user.UserAuthData.DeviceAuthMethod = "BiometricAuth"
                            ' The device type comes from the device-wide biometric setting.
                            user.UserAuthData.BiometricAuthDeviceType = _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
                            ' The auth data takes the user's renumbered AuthNo, so it stays linked
                            ' to the user.
                            user.UserAuthData.AuthNo = user.AuthUserSetting.AuthNo
                            ' The user setting is marked as having biometric data.
                            user.AuthUserSetting.BiometricAuthData = "Exist"
                        End If
                    End If
                    'カードファイルが有る場合は、カードを登録する
                    If _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCard() Then
                        ' The card block uses the same non-empty AuthData check as the biometric
                        ' block.
                        If Not (user.UserAuthData.AuthData Is Nothing) AndAlso user.UserAuthData.AuthData.Length > 0 Then
                            ' The user's device auth method is set to card.
                            user.UserAuthData.DeviceAuthMethod = "CardAuth"
                            ' A CardType that is Nothing or empty falls back to the device-wide
                            ' card type. A CardType that is already set is kept.
                            If user.UserAuthData.CardType Is Nothing OrElse user.UserAuthData.CardType.Length = 0 Then
                                '旧バージョン対応
                                user.UserAuthData.CardType = _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                            End If
                            ' The card data takes the user's renumbered AuthNo.
                            user.UserAuthData.AuthNo = user.AuthUserSetting.AuthNo
                            ' The user setting is marked as having card data.
                            user.AuthUserSetting.CardAuthData = "Exist"
                        End If
                    End If
                ' Users with any other flag are left as they are.
                Case Else
            End Select

            ' The user is written back at the same index.
            _Device.DeviceData.Authentication.UserCollection.Item(i) = user
        Next
        '-----------------------------------------------------------
        '      TrackCollection 情報更新
        '-----------------------------------------------------------
        Dim deleteTrackNames As New List(Of String)

        'OLD_DATA v65
        Dim track As DataObjectV65.Device.UserAuth.CTrackInfo
        ' Tracks are removed walking backward, for the same reason as users. Only non-empty names
        ' of deleted tracks are collected.
        For trackIndex As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
            ' The track is read by its current index.
            track = _Device.DeviceData.Authentication.TrackCollection(trackIndex)
            Select Case track.EditFlag
                Case EEditFlag.Deleted
                    ' Tracks with no name are removed without being recorded, so no user is
                    ' cleared for them.
                    If Not track.TrackSetting.TrackName Is Nothing AndAlso track.TrackSetting.TrackName.Length > 0 Then
                        ' The name is kept so that users of this track can be cleared below.
                        deleteTrackNames.Add(track.TrackSetting.TrackName)
                    End If
                    ' The deleted track is removed from the collection.
                    _Device.DeviceData.Authentication.TrackCollection.RemoveAt(trackIndex)
                Case Else
            End Select
        Next

        'OLD_DATA v65
        For Each trackName As String In deleteTrackNames
            ' Every user is checked against each deleted track name.
            For userIndex As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                ' Calling Equals on the known-non-empty track name means a user TrackName of
                ' Nothing simply fails to match.
                If trackName.Equals(_Device.DeviceData.Authentication.UserCollection.Item(userIndex).AuthUserSetting.TrackName) Then
                    '削除対象トラック名を使用しているユーザーがいる場合はトラック名、トラックIDを空にする
                    _Device.DeviceData.Authentication.UserCollection.Item(userIndex).AuthUserSetting.TrackName = ""
                    ' The TrackID is cleared to "". Empty IDs are never added to trackIdMap, so
                    ' these users keep the empty ID in the remap step.
                    _Device.DeviceData.Authentication.UserCollection.Item(userIndex).AuthUserSetting.TrackID = ""
                End If
            Next
        Next

        'OLD_DATA v65
        For trackIndex As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
            ' This pass only changes flags and removes nothing.
            track = _Device.DeviceData.Authentication.TrackCollection(trackIndex)
            Select Case track.EditFlag
                ' Unlike abbreviations, Modified tracks are included here. All three flags end as
                ' Modified.
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    ' The track is marked Modified.
                    track.EditFlag = EEditFlag.Modified
                Case Else
            End Select
            ' The track is written back at its index.
            _Device.DeviceData.Authentication.TrackCollection(trackIndex) = track
        Next

        ' trackIdMap maps each old TrackID to the new position-based ID, so user references can
        ' follow their track.
        Dim trackIdMap As New Dictionary(Of String, String)
        For trackIndex As Integer = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
            ' The old ID is read before it is overwritten below.
            Dim oldTrackId As String = _Device.DeviceData.Authentication.TrackCollection(trackIndex).TrackSetting.TrackID
            ' Empty and repeated old IDs are skipped, so only the first track with a given ID
            ' defines its new value. For example, old IDs "2" and "5" at positions 0 and 1 map to
            ' "1" and "2".
            If oldTrackId IsNot Nothing AndAlso oldTrackId.Length > 0 AndAlso Not trackIdMap.ContainsKey(oldTrackId) Then
                ' The old ID is mapped to its 1-based position.
                trackIdMap.Add(oldTrackId, (trackIndex + 1).ToString)
            End If
            ' Every remaining track gets its 1-based position as its TrackID.
            _Device.DeviceData.Authentication.TrackCollection(trackIndex).TrackSetting.TrackID = (trackIndex + 1).ToString
            ' The track counter gets the same ID, keeping it paired with the setting.
            _Device.DeviceData.Authentication.TrackCollection(trackIndex).TrackCounter.TrackID = (trackIndex + 1).ToString
        Next

        ' Users follow their track to its new ID.
        For userIndex As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
            ' The user's current TrackID is read so it can be looked up in the map.
            Dim userTrackId As String = _Device.DeviceData.Authentication.UserCollection.Item(userIndex).AuthUserSetting.TrackID
            ' The check for Nothing comes first because Dictionary.ContainsKey throws on a key of
            ' Nothing. IDs that are not in the map are left unchanged.
            If userTrackId IsNot Nothing AndAlso trackIdMap.ContainsKey(userTrackId) Then
                ' The user's TrackID is replaced with the new ID of its track.
                _Device.DeviceData.Authentication.UserCollection.Item(userIndex).AuthUserSetting.TrackID = trackIdMap(userTrackId)
            End If
        Next

        'OLD_DATA v65
        For Primary As Integer = 0 To _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count() - 1

            ' Server entries follow the flag pattern used for address entries, and IsEntryInfo is
            ' also set.
            Dim serverInfo As DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo = _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(Primary)
            ' Each server entry is handled according to its edit flag.
            Select Case serverInfo.EditFlag

                ' Modified servers are included here too. Each kept server is marked Modified with
                ' IsEntryInfo set to True.
                Case EEditFlag.Appended, EEditFlag.Registered, EEditFlag.Modified
                    ' The server entry is marked Modified.
                    serverInfo.EditFlag = EEditFlag.Modified
                    ' IsEntryInfo is set to True for every kept server.
                    serverInfo.IsEntryInfo = True
                ' A deleted server is replaced with a new entry.
                Case EEditFlag.Deleted
                    ' The replacement is a fresh server entry.
                    Dim server As DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DataObjectV65.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                    ' The replacement keeps only Index, with IsEntryInfo False and the
                    ' NotRegistered flag, so the slot stays in the list.
                    server.Index = serverInfo.Index
                    ' IsEntryInfo is False for the blank entry.
                    server.IsEntryInfo = False
                    ' The blank entry is marked NotRegistered.
                    server.EditFlag = EEditFlag.NotRegistered

                    ' The blank entry takes the place of the old server entry.
                    serverInfo = server
                ' Servers with any other flag are kept unchanged.
                Case Else
            End Select

            ' The server entry, or its blank replacement, is written back at its index.
            _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(Primary) = serverInfo
        Next

        '-------------------------------------------------------
        'Copiedoldcode(v30) Start
        '-------------------------------------------------------
        '旧仕様項目の保全コピー
        'Deviceクラス内の新旧DeviceDataの整合性を確立する
        _Device.DeviceDataB01 = _Device.DeviceData.Copy()
        '旧仕様項目の保全コピー
        'Deviceクラス内の新旧DeviceDataの整合性を確立する
        _Device.DeviceDataB02 = _Device.DeviceData.Copy()
        '-------------------------------------------------------
        'Copiedoldcode(v30) End
        '-------------------------------------------------------

        'ファイルに保存
        Dim commonBackupData As BackupV65.CCommonBackupContainer = BackupV65.CBackupDataFactory.CreateBackupContainer(SdkLibV65.ComSequence.CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), device)
        ' String.Concat adds no separator, so _DataFolderPath has to end with one for the file to
        ' land inside the folder.
        Dim filePath As String = String.Concat(_DataFolderPath, _DeviceManagementInfo.LocalFileName)

        'OLD_DATA v65
        WriteToLocalFile = BackupV65.CBackupDataFactory.SaveWithCryptoTo(commonBackupData, filePath, cryptoKey)

        ' The result has already been set from SaveWithCryptoTo, so the clearing and collection
        ' steps that follow do not change the return value.
        commonBackupData = Nothing
        ' _Device is passed ByVal, so setting it to Nothing changes only this method's copy of the
        ' reference and not the caller's.
        _Device = Nothing

        ' The generation counter is declared before the loop that uses it.
        Dim generation As Integer
        ' GC.Collect is called for each generation from 0 up to GC.MaxGeneration, in that order.
        For generation = 0 To GC.MaxGeneration
            ' The current generation is collected.
            System.GC.Collect(generation)
        Next
        '-------------------------------------------------------
        'Copiedoldcode(v65) End
        '-------------------------------------------------------
    End Function

#End Region ' メソッド

End Class    ' Class CLocalFileConctol
End Namespace
