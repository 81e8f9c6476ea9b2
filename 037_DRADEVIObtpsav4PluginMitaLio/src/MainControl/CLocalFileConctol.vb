' Saves, loads, imports, exports and caches device settings as encrypted backup files through
' CBackupDataFactory, using shared functions only and keeping no state between calls. The loaders
' read a CCommonBackupContainer and return the CDevice held in the first MfpDataList entry. The
' writers wrap a CDevice and the converted CDeviceManagementInfo in a container and save it with a
' crypto key. Before saving, WriteToLocalFile normalises the edit flags of the lists it walks,
' creates the user boxes they need and renumbers users and tracks, so those lists keep no
' Appended, Modified or Deleted marks. When SaveLocalFile gets an empty source name, it shows a
' modal wizard and builds a fresh device, filling DeviceDataB02 with defaults and empty slots.
Namespace MainControl
    ''' <summary>
    ''' Every member is Shared and the class has no fields, so callers pass folders, file names and
    ''' crypto keys on each call. Where a folder and a local file name are joined, plain
    ''' concatenation is used and no separator is added.
    ''' </summary>
    Public Class CLocalFileConctol
        ''' <summary>
        ''' ローカルファイル保存
        ''' </summary>
        ''' <param name="loadFilename">取り込み元ファイル名</param>
        ''' <param name="loadCryptoKey">取り込み元暗号キー</param>
        ''' <param name="saveFileName">保存ファイル名</param>
        ''' <param name="saveCryptoKey">保存ファイル暗号キー</param>
        ''' <param name="_DeviceManagementInfo">機器管理情報</param>
        ''' <param name="helpFolderPath">ヘルプフォルダバス</param>
        ''' <returns>True:正常終了、False:異常終了</returns>
        ''' <remarks>新規作成の場合、新規作成画面を表示してデータ作成を行う。</remarks>
        Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String, ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal helpFolderPath As String) As Boolean
            Dim resultBool As Boolean
            Dim resultTmp As v4.BackupV401.CCommonBackupContainer
            ' An empty loadFilename selects the new-data path. A Nothing loadFilename throws a
            ' NullReferenceException on this Equals call instead of taking either branch.
            ' loadCryptoKey is read only on the Else branch.
            If loadFilename.Equals("") Then
                ' createNewDeviceData blocks on the modal wizard, so this line returns only after
                ' the user closes it. helpFolderPath is handed to the wizard unchanged.
                Dim tmpDevice As v4.DataObjectV401.CDevice = createNewDeviceData(_DeviceManagementInfo, helpFolderPath)
                ' The new container pairs the converted management info with the device built from
                ' the wizard; nothing is read from disk on this path.
                resultTmp = v4.BackupV401.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), tmpDevice)
                ' The result of SaveWithCryptoTo becomes the return value directly, so a failed
                ' write of a new file shows up only as False.
                resultBool = v4.BackupV401.CBackupDataFactory.SaveWithCryptoTo(resultTmp, saveFileName, saveCryptoKey)
            Else
                'ファイル取り込み
                resultTmp = v4.BackupV401.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
                ' A Nothing container from the load ends as False with no file written, whatever
                ' made the load return Nothing.
                If resultTmp Is Nothing Then
                    resultBool = False
                Else
                    ' Only a header version of exactly "4.0" of the device's model is written again. Any
                    ' other version or model (another plug-in's file) returns False without writing.
                    If resultTmp.FileHeader.FileFormatVersion.Equals("4.0") AndAlso resultTmp.FileHeader.SysObjectID = _DeviceManagementInfo.SysObjectId Then
                        ' On a match the container is written back exactly as it was loaded, only
                        ' under saveFileName and saveCryptoKey. This branch can therefore move a
                        ' file from one key to another without touching its device data.
                        resultBool = v4.BackupV401.CBackupDataFactory.SaveWithCryptoTo(resultTmp, saveFileName, saveCryptoKey)
                    Else
                        resultBool = False
                    End If
                End If
            End If
            ' Every branch assigns resultBool before this point. False means a rejected source
            ' file, a failed load or a failed save, and the caller cannot tell which.
            Return resultBool
        End Function

        ''' <summary>
        ''' Loads an encrypted file and returns Copy() of the device in its first MfpDataList entry.
        ''' The container, the list, its count, the first item and its IntegratedMfpData are checked
        ''' in that order, and any of them being Nothing or empty gives Nothing. Unlike
        ''' ImportLocalFile it catches no exceptions. Unlike LoadLocalFile it hands back what Copy()
        ''' returns instead of the loaded Device.
        ''' </summary>
        Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As DataObjectV401.CDevice
            Dim kmInfoData As v4.BackupV401.CCommonBackupContainer = v4.BackupV401.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
            If kmInfoData Is Nothing Then
                Return Nothing
            End If
            If kmInfoData.MfpDataList Is Nothing Then
                Return Nothing
            End If
            If kmInfoData.MfpDataList.Count = 0 Then
                Return Nothing
            End If
            If kmInfoData.MfpDataList(0) Is Nothing Then
                Return Nothing
            End If
            If kmInfoData.MfpDataList(0).IntegratedMfpData Is Nothing Then
                Return Nothing
            End If
            ' Only item 0 is read and any further MfpDataList entries are ignored, the same as in
            ' the other loaders in this class.
            Return kmInfoData.MfpDataList(0).IntegratedMfpData.Device.Copy()
        End Function

        ''' <summary>
        ''' ローカルファイルからデータの取得
        ''' </summary>
        ''' <param name="_DataFolderPath">自動保存ファイル格納パス</param>
        ''' <param name="_DeviceManagementInfo">取り込みたい機器</param>
        ''' <returns>機器の抽象データ</returns>
        ''' <remarks>機器が取得できない場合、null を返す</remarks>
        Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal cryptoKey As String) As v4.DataObjectV401.CDevice
            ' The path is _DataFolderPath followed directly by LocalFileName with no separator
            ' inserted, so the folder string must already end with one for the name to land inside
            ' that folder.
            Dim resultTmp As v4.BackupV401.CCommonBackupContainer = v4.BackupV401.CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)
            If resultTmp Is Nothing Then
                Return Nothing
            End If
            ' Only a Nothing container is screened out before this line. The Device of the first
            ' MfpDataList entry is returned as loaded, without the Copy() step that GetDeviceData
            ' takes.
            Return resultTmp.MfpDataList(0).IntegratedMfpData.Device
        End Function

        ''' <summary>
        ''' ローカルファイル書き込みを行う
        ''' </summary>
        ''' <param name="_Device">機器編集データ</param>
        ''' <param name="_DeviceManagementInfo">機器管理情報</param>
        ''' <param name="_DataFolderPath">ローカルファイル格納パス</param>
        ''' <param name="cryptoKey">暗号キー</param>
        ''' <param name="_UserBoxAutoCreate">ユーザボックス自動作成</param>
        ''' <returns>True:正常終了、False:異常終了</returns>
        Public Shared Function WriteToLocalFile(ByVal _Device As v4.DataObjectV401.CDevice, ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal cryptoKey As String, ByVal _UserBoxAutoCreate As Boolean) As Boolean

            ' Holds the container built just before the save; it is set to Nothing as soon as the
            ' save returns.
            Dim collectionBase As v4.BackupV401.CCommonBackupContainer
            ' ローカルファイルパスとファイル名の連結
            Dim LocalFilePath As String
            ' ローカルファイル格納に成功した場合 True
            Dim result As Boolean

            ' SaveDevice keeps the device that is packed and saved at the end and whose GC
            ' generation drives the collection loop. The passes below edit that same device
            ' through _Device, so the saved content is the normalised one.
            Dim SaveDevice As v4.DataObjectV401.CDevice = _Device


            ' Smb情報の復元
            Plugin.MitaLio.Utility.CAdmin.UpdateSmbData(_Device.DeviceData.DeviceAdminSetting.NetworkSetting.WindowsNetwork)

            '----------------------------------------------------------------
            ' アドレス設定の編集フラグの見直し
            '----------------------------------------------------------------
            Dim nCount As Integer
            ' ユーザボックス自動作成追加
            Dim boxinfo As DataObjectV401.Device.Box.CBoxInfo
            ' The two box-creation passes must run before the passes that turn Appended and Modified
            ' into Registered, because they pick entries by those flags. Run afterwards, they would
            ' match nothing.
            For nCount = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                ' Each pass indexes by nCount and writes the item back at the same index, so list
                ' order and length stay unchanged; only flags and box IDs change here.
                Dim li As DataObjectV401.Device.Address.CAbbr = _Device.DeviceData.Address.AbbrCollection.Item(nCount)

                ' Only Appended and Modified entries are examined. SendMode goes through CStr, so
                ' only the exact string Box enters the box-creation branch.
                Select Case li.EditFlag
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                        '送信先情報が入っているかを確認
                        Select Case CStr(li.SendConfiguration.AddressInfo.SendMode)
                            Case "Box"
                                ' A BoxID that is Nothing or an empty string counts as having no
                                ' box. Any other value is kept as it is and no box is made, even
                                ' if no box in UserBoxList has that ID.
                                If (li.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing) OrElse _
                                     (li.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals(String.Empty)) Then
                                    '無ければBOXの作成
                                    boxinfo = New v4.DataObjectV401.Device.Box.CBoxInfo()
                                    boxinfo.ComInf.BoxName = li.SendConfiguration.AddressInfo.BoxMode.Name
                                    boxinfo.CreateInf.UserName = "Public"
                                    ' Each new box is added to UserBoxList before the next entry
                                    ' is examined, so the next getEmptyBoxId call sees it. With
                                    ' existing box IDs 1 to 4, two abbreviations that need boxes
                                    ' get 5 and then 6.
                                    boxinfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                                    boxinfo.ComInf.BoxAttribute.Attribute = "Public"

                                    ' The entry is pointed at the new ID, and the box name is
                                    ' copied from the entry's BoxMode.Name. Two entries with the
                                    ' same name therefore still get two separate boxes.
                                    li.SendConfiguration.AddressInfo.BoxMode.BoxID = boxinfo.BoxID
                                    _Device.DeviceData.DeviceBox.UserBoxList.Add(boxinfo)
                                End If
                        End Select
                End Select
                _Device.DeviceData.Address.AbbrCollection.Item(nCount) = li
            Next nCount

            ' Same box-creation rule as the abbreviation pass, run over program keys. IDs keep
            ' rising across both passes because both read the one UserBoxList.
            For nCount = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                Dim li As DataObjectV401.Device.Address.CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection.Item(nCount)

                Select Case li.EditFlag
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                        '送信先情報が入っているかを確認
                        Select Case CStr(li.SendConfiguration.AddressInfo.SendMode)
                            Case "Box"
                                If (li.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing) OrElse _
                                     (li.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals(String.Empty)) Then
                                    '無ければBOXの作成
                                    boxinfo = New v4.DataObjectV401.Device.Box.CBoxInfo()
                                    boxinfo.ComInf.BoxName = li.SendConfiguration.AddressInfo.BoxMode.Name
                                    boxinfo.CreateInf.UserName = "Public"
                                    boxinfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                                    boxinfo.ComInf.BoxAttribute.Attribute = "Public"

                                    li.SendConfiguration.AddressInfo.BoxMode.BoxID = boxinfo.BoxID
                                    _Device.DeviceData.DeviceBox.UserBoxList.Add(boxinfo)
                                End If
                        End Select
                End Select
                _Device.DeviceData.Address.ProgramKeyCollection.Item(nCount) = li
            Next nCount

            ' Appended and Modified both end as Registered. A Deleted entry is swapped for a fresh CAbbr
            ' that carries only its AbbrNo and NotRegistered, which drops every other field it held.
            ' Registered and NotRegistered entries pass through unchanged.
            For nCount = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                Dim li As DataObjectV401.Device.Address.CAbbr = _Device.DeviceData.Address.AbbrCollection.Item(nCount)

                Select Case li.EditFlag
                    '--------------------------------------------------------
                    ' カスタム編集は カスタム登録へ
                    '--------------------------------------------------------
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                        li.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                        ' The SMB update runs only for entries that become Registered. Deleted entries
                        ' are replaced without it.
                        Plugin.MitaLio.Utility.CAddressSetting.UpdateSmbData(li.SendConfiguration.AddressInfo)

                        '--------------------------------------------------------
                        ' 未編集は 新規作成から削除する
                        '--------------------------------------------------------
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Dim li2 As New DataObjectV401.Device.Address.CAbbr()
                        li2.AbbrNo = li.AbbrNo
                        li2.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        li = li2
                End Select
                ' Writing li back is what places the blank replacement into the collection for
                ' Deleted entries. For the other flags it stores li after any flag change.
                _Device.DeviceData.Address.AbbrCollection.Item(nCount) = li
            Next nCount

            ' Group abbreviations follow the abbreviation rule keyed by GroupAbbrNo. No SMB update
            ' is made for entries that become Registered here, and no box pass ran over this list.
            For nCount = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
                Dim li As DataObjectV401.Device.Address.CGroupAbbr = _Device.DeviceData.Address.GroupAbbrCollection.Item(nCount)

                Select Case li.EditFlag
                    '--------------------------------------------------------
                    ' カスタム編集は カスタム登録へ
                    '--------------------------------------------------------
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                        li.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered

                        '--------------------------------------------------------
                        ' 未編集は 新規作成から削除する
                        '--------------------------------------------------------
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ' Only GroupAbbrNo carries over, so a deleted group keeps its slot number
                        ' and loses every other field.
                        Dim li2 As New DataObjectV401.Device.Address.CGroupAbbr()
                        li2.GroupAbbrNo = li.GroupAbbrNo
                        li2.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        li = li2
                End Select
                _Device.DeviceData.Address.GroupAbbrCollection.Item(nCount) = li
            Next nCount

            ' Same rule as abbreviations, keyed by KeyNo, with the SMB update on entries that
            ' become Registered.
            For nCount = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                Dim li As DataObjectV401.Device.Address.CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection.Item(nCount)

                Select Case li.EditFlag
                    '--------------------------------------------------------
                    ' カスタム編集は カスタム登録へ
                    '--------------------------------------------------------
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                        li.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                        Plugin.MitaLio.Utility.CAddressSetting.UpdateSmbData(li.SendConfiguration.AddressInfo)

                        '--------------------------------------------------------
                        ' 未編集は 新規作成から削除する
                        '--------------------------------------------------------
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ' Same blank-slot replacement as the other address lists, keeping only
                        ' KeyNo.
                        Dim li2 As New DataObjectV401.Device.Address.CProgramKey()
                        li2.KeyNo = li.KeyNo
                        li2.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        li = li2
                End Select
                _Device.DeviceData.Address.ProgramKeyCollection.Item(nCount) = li
            Next nCount

            ' A reset page keeps only its Index. Pages the wizard creates start as Registered, so this
            ' pass leaves them as they are.
            For nCount = 0 To _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                Dim li As DataObjectV401.Device.Address.Parameter.CProgramPageName = _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(nCount)
                Select Case li.EditFlag
                    '--------------------------------------------------------
                    ' カスタム編集は カスタム登録へ
                    '--------------------------------------------------------
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                        li.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                        '--------------------------------------------------------
                        ' 未編集は 新規作成から削除する
                        '--------------------------------------------------------
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ' Only Index carries over; the page Name and IsEntry are not set on the
                        ' replacement.
                        Dim li2 As New DataObjectV401.Device.Address.Parameter.CProgramPageName()
                        li2.Index = li.Index
                        li2.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        li = li2
                End Select
                _Device.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(nCount) = li
            Next nCount

            '----------------------------------------------------------------
            ' 本体スキャンテンプレート設定
            '----------------------------------------------------------------
            With _Device.DeviceData.DeviceAdminSetting.PermanentSetting.Scan
                ' The four scan template lists are cleared in place with ClearData rather than
                ' replaced, so each item object stays in its list. Appended and Modified become
                ' Registered and any other flag is left as it is.
                For nCount = 0 To .SubjectSettingList.Count - 1
                    Select Case .SubjectSettingList(nCount).EditFlag
                        Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                            .SubjectSettingList(nCount).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' Only the subject list sets Entry to the string form of False, and it
                            ' does so before ClearData runs. The content, prefix and suffix lists
                            ' below have no such step.
                            .SubjectSettingList(nCount).Entry = Boolean.FalseString
                            .SubjectSettingList(nCount).ClearData()
                            .SubjectSettingList(nCount).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End Select
                Next nCount
                ' Content entries follow the subject rule without the Entry step: Deleted means
                ' ClearData, then NotRegistered.
                For nCount = 0 To .ContentSettingList.Count - 1
                    Select Case .ContentSettingList(nCount).EditFlag
                        Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                            .ContentSettingList(nCount).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                            .ContentSettingList(nCount).ClearData()
                            .ContentSettingList(nCount).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End Select
                Next nCount
                ' Prefix and suffix entries use the same rule as content entries.
                For nCount = 0 To .PrefixSettingList.Count - 1
                    Select Case .PrefixSettingList(nCount).EditFlag
                        Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                            .PrefixSettingList(nCount).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                            .PrefixSettingList(nCount).ClearData()
                            .PrefixSettingList(nCount).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End Select
                Next nCount
                For nCount = 0 To .SuffixSettingList.Count - 1
                    Select Case .SuffixSettingList(nCount).EditFlag
                        Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                            .SuffixSettingList(nCount).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                            .SuffixSettingList(nCount).ClearData()
                            .SuffixSettingList(nCount).EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    End Select
                Next nCount
            End With

            '----------------------------------------------------------------
            ' ログイン設定
            '----------------------------------------------------------------
            Plugin.MitaLio.Utility.CAuthSetting.UpdateSmbData(_Device.DeviceData.Authentication.AuthSetting)
            ' ログイン設定自体は常に Entry 扱い
            _Device.DeviceData.Authentication.AuthSetting.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered

            ' Walking from the last index down means RemoveAt never shifts an item that has not
            ' been visited yet. An ascending loop with a fixed bound would skip the item after
            ' each removal and then index past the shortened end.
            For nCount = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                Dim li As DataObjectV401.Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(nCount)
                Select Case li.EditFlag
                    Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                        _Device.DeviceData.Authentication.UserCollection.RemoveAt(nCount)
                End Select
            Next nCount

            ' AuthNo is rewritten from the position after deletion, in both AuthUserSetting and
            ' AuthCounter, so the numbers run 1 to Count with no gaps. Three users with the middle
            ' one deleted leave two users numbered 1 and 2.
            For nCount = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                _Device.DeviceData.Authentication.UserCollection.Item(nCount).AuthUserSetting.AuthNo = (nCount + 1).ToString()
                _Device.DeviceData.Authentication.UserCollection.Item(nCount).AuthCounter.AuthNo = (nCount + 1).ToString()
            Next nCount

            ' Private boxes are made only for users still flagged Modified, so this must stay ahead of
            ' the loop below that turns Modified into Registered. It must also stay after the renumbering,
            ' since the box name is taken from the new AuthNo. Nothing is created when the auth
            ' type is server.
            If _UserBoxAutoCreate AndAlso Not _Device.DeviceData.Authentication.AuthSetting.AuthMode.IsAuthTypeServer() Then
                For nCount = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                    Dim li As DataObjectV401.Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(nCount)
                    Select Case li.EditFlag
                        Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                            'ボックス作成処理(Privateボックス作成)
                            boxinfo = New v4.DataObjectV401.Device.Box.CBoxInfo()
                            boxinfo.ComInf.BoxName = li.AuthUserSetting.AuthNo
                            ' The private box ID comes from the same max-plus-one rule as the
                            ' address boxes, so it lands above every box created by the earlier
                            ' passes.
                            boxinfo.BoxID = getEmptyBoxId(_Device.DeviceData.DeviceBox.UserBoxList)
                            boxinfo.CreateInf.UserName = li.AuthUserSetting.UserName
                            boxinfo.ComInf.BoxAttribute.Attribute = "Private"
                            _Device.DeviceData.DeviceBox.UserBoxList.Add(boxinfo)
                    End Select
                Next nCount
            End If

            ' データ書き込み権限制御追加
            For nCount = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                Dim li As DataObjectV401.Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(nCount)
                Select Case li.EditFlag
                    ' Registered users are included, so users already saved also get their card or
                    ' biometric fields refreshed. NotRegistered users pass through unchanged, and
                    ' Deleted ones were removed above.
                    Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                        li.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                        '指紋認証
                        If (_Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsBiometric() AndAlso Not (li.UserAuthData.AuthData Is Nothing) AndAlso (li.UserAuthData.AuthData.Length > 0)) Then
                            li.UserAuthData.DeviceAuthMethod = "BiometricAuth"
                            li.UserAuthData.BiometricAuthDeviceType = _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
                            li.UserAuthData.AuthNo = li.AuthUserSetting.AuthNo
                            li.AuthUserSetting.BiometricAuthData = "Exist"
                        End If
                        'カード認証
                        If (_Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsCard() AndAlso Not (li.UserAuthData.AuthData Is Nothing) AndAlso (li.UserAuthData.AuthData.Length > 0)) Then
                            ' When IsBiometric and IsCard both report true for a user with
                            ' AuthData, this card block runs second, and its DeviceAuthMethod is
                            ' the value that stays.
                            li.UserAuthData.DeviceAuthMethod = "CardAuth"

                            li.UserAuthData.CardType = _Device.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
                            li.UserAuthData.AuthNo = li.AuthUserSetting.AuthNo
                            li.AuthUserSetting.CardAuthData = "Exist"
                        End If
                End Select
                _Device.DeviceData.Authentication.UserCollection.Item(nCount) = li
            Next nCount

            ' Deleted tracks are removed, walking backwards for the same reason as the user list.
            For nCount = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                Dim li As DataObjectV401.Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection.Item(nCount)
                Select Case li.EditFlag
                    Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                        _Device.DeviceData.Authentication.TrackCollection.RemoveAt(nCount)
                End Select
            Next nCount
            ' Appended, Modified and Registered tracks all end as Registered. Nothing is removed
            ' here, so the descending order has no effect.
            For nCount = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                Dim li As DataObjectV401.Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection.Item(nCount)
                Select Case li.EditFlag
                    Case v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                        li.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                End Select
                _Device.DeviceData.Authentication.TrackCollection.Item(nCount) = li
            Next nCount

            ' Maps each old TrackID to the new number given by position. It is filled in the same
            ' loop that renumbers the tracks, so users can be moved afterwards. Tracks left with
            ' IDs 5 and 9 become 1 and 2, and the map holds 5 to 1 and 9 to 2.
            Dim trackIdMap As New Dictionary(Of String, String)
            For nCount = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
                Dim oldTrackId As String = _Device.DeviceData.Authentication.TrackCollection.Item(nCount).TrackSetting.TrackID
                ' Nothing or empty IDs are not mapped. When two tracks share an old ID, only the
                ' first one's new number is recorded, so every user with that ID follows the first
                ' track.
                If oldTrackId IsNot Nothing AndAlso oldTrackId.Length > 0 AndAlso Not trackIdMap.ContainsKey(oldTrackId) Then
                    trackIdMap.Add(oldTrackId, (nCount + 1).ToString)
                End If
                ' The counter's TrackID is set to the same number as the setting's, whatever value
                ' it held before.
                _Device.DeviceData.Authentication.TrackCollection.Item(nCount).TrackSetting.TrackID = (nCount + 1).ToString
                _Device.DeviceData.Authentication.TrackCollection.Item(nCount).TrackCounter.TrackID = (nCount + 1).ToString
            Next nCount

            ' Users follow their track to its new ID.
            For nCount = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                Dim userTrackId As String = _Device.DeviceData.Authentication.UserCollection.Item(nCount).AuthUserSetting.TrackID
                ' A user whose TrackID is Nothing, or is not found in the map (for example one
                ' that pointed at a track removed above), keeps its old value unchanged.
                If userTrackId IsNot Nothing AndAlso trackIdMap.ContainsKey(userTrackId) Then
                    _Device.DeviceData.Authentication.UserCollection.Item(nCount).AuthUserSetting.TrackID = trackIdMap(userTrackId)
                End If
            Next nCount

            ' Unlike users and tracks, Deleted servers are not removed. Each is replaced by a
            ' blank entry that keeps only its Index, with IsEntryInfo False, so the list length
            ' stays the same. Appended, Modified and Registered end as Registered with IsEntryInfo True.
            For nCount = 0 To _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                Dim li As DataObjectV401.Device.UserAuth.Parameter.CAuthenticationServerInfo = _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(nCount)
                Select Case li.EditFlag
                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                        li.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                        li.IsEntryInfo = True

                    Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                        ' The blank replacement keeps only Index, so the server list keeps its
                        ' slot positions while losing the deleted server's contents.
                        Dim li2 As New DataObjectV401.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                        li2.Index = li.Index
                        li2.IsEntryInfo = False
                        li2.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        li = li2
                End Select
                _Device.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(nCount) = li
            Next nCount

            '----------------------------------------------------------------
            ' コピーの作成
            '----------------------------------------------------------------
            _Device.DeviceDataB01 = _Device.DeviceData.Copy()
            ' DeviceDataB01 and DeviceDataB02 are each set from DeviceData.Copy() after
            ' normalisation, so the saved device starts with all three data sets taken from the
            ' same state.
            _Device.DeviceDataB02 = _Device.DeviceData.Copy()

            ' backup ファイルオブジェクトを生成
            collectionBase = v4.BackupV401.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), SaveDevice)
            ' ファイルパスとファイル名の連結
            LocalFilePath = _DataFolderPath & _DeviceManagementInfo.LocalFileName

            ' ローカルファイル格納
            result = v4.BackupV401.CBackupDataFactory.SaveWithCryptoTo(collectionBase, LocalFilePath, cryptoKey)

            ' Drops the local reference to the container before the collection loop, so this
            ' method no longer holds it when the collections run.
            collectionBase = Nothing

            ' _Device is a ByVal parameter, so this clears only the local reference; the caller
            ' still holds its device.
            _Device = Nothing


            '----------------------------------------------------------------
            ' ガーベージコレクション
            '----------------------------------------------------------------
            For iCount As Integer = GC.GetGeneration(SaveDevice) To System.GC.MaxGeneration
                ' Collect runs for each generation from the one SaveDevice sits in up to
                ' MaxGeneration. With SaveDevice in generation 0 and MaxGeneration 2, that is
                ' Collect(0), Collect(1), Collect(2).
                System.GC.Collect(iCount)
            Next iCount

            ' 結果を返す
            Return result

        End Function

        ''' <summary>
        ''' ファイルへの書き込み
        ''' </summary>
        Public Shared Function ExportToFile(ByVal _Device As v4.DataObjectV401.CDevice, ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _FileName As String, ByVal cryptoKey As String) As Boolean
            'コピー作成
            Dim targetDevice As v4.DataObjectV401.CDevice = _Device.Copy

            'マネージメント情報設定
            With targetDevice
                ' The identity fields on the copy are taken from the management info, so the
                ' exported device carries the target device's identity and firmware version,
                ' whatever _Device held in those fields.
                .SysObjectId = _DeviceManagementInfo.SysObjectId
                .SysName = _DeviceManagementInfo.SysName
                .HostAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .ModelName = _DeviceManagementInfo.ModelName
                .FWVersion = _DeviceManagementInfo.FWVersion

                '有効なデータにするためFWバージョンをクリア
                _DeviceManagementInfo.FWVersion = ""

                '設定を落とす
                .DeviceData = Nothing
                ' With DeviceData and DeviceDataB01 cleared on the copy, DeviceDataB02 is the only
                ' one of the three data sets the exported container can carry.
                .DeviceDataB01 = Nothing
            End With

            ' backup ファイルオブジェクトを生成
            Dim collectionBase As v4.BackupV401.CCommonBackupContainer = v4.BackupV401.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), targetDevice)
            ' The caller's FWVersion was emptied before CreateBackupContainer ran and is put back
            ' here from targetDevice, which read it before the clearing. If CreateBackupContainer
            ' throws, this line is not reached and the caller's object keeps the empty value.
            _DeviceManagementInfo.FWVersion = targetDevice.FWVersion

            ' ファイルパス
            Dim localFilePath As String = _FileName

            'ファイル書き込み実行
            Dim result As Boolean = v4.BackupV401.CBackupDataFactory.SaveWithCryptoTo(collectionBase, localFilePath, cryptoKey)

            ' The return value is the SaveWithCryptoTo result alone. The FWVersion restore has
            ' already run by then, whatever that result is.
            Return result
        End Function

        ''' <summary>
        ''' ローカルファイル取り込み処理
        ''' </summary>
        ''' <param name="_FileName">取り込みファイルパス</param>
        ''' <param name="cryptoKey">ファイル復号キー</param>
        Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As v4.DataObjectV401.CDevice
            ' Any exception raised by the load or by the checks below is turned into Nothing, so
            ' such a failure looks the same to the caller as a file with no device in it.
            Try
                'ファイル取り込み
                Dim targetDevice As v4.BackupV401.CCommonBackupContainer = v4.BackupV401.CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)

                If targetDevice Is Nothing Then
                    Return Nothing
                End If

                If targetDevice.MfpDataList Is Nothing Then
                    Return Nothing
                End If

                ' An empty list gives Nothing. A first item whose IntegratedMfpData is Nothing
                ' raises a NullReferenceException on the next line, which the Catch also turns
                ' into Nothing.
                If targetDevice.MfpDataList.Count = 0 Then
                    Return Nothing
                End If

                ' The loaded Device is returned directly, without a Copy() call.
                Return targetDevice.MfpDataList.Item(0).IntegratedMfpData.Device
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' キャッシュファイル出力
        ''' </summary>
        ''' <param name="deviceManagementInfo">機器管理情報</param>
        ''' <param name="device">取得した補正前の機器</param>
        ''' <param name="cacheFileName">キャッシュファイル名</param>
        ''' <param name="cryptoKey">暗号キー</param>
        Public Shared Function WriteToCacheFile(ByVal deviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal device As v4.DataObjectV401.CDevice, ByVal cacheFileName As String, ByVal cryptoKey As String) As Boolean
            ' Writes a cache file for the device. On every path that returns, the device leaves
            ' with its DeviceData and DeviceDataB01 taken from snapshots copied at the start,
            ' whether CreateCacheContainer returns Nothing, the save fails or both succeed.
            Dim result As Boolean
            ' 機器データをコピー
            Dim copyDeviceData As v4.DataObjectV401.Device.CDeviceData = device.DeviceData.Copy()
            ' Both snapshots are taken before CreateCacheContainer receives the device.
            ' DeviceDataB02 is not snapshotted, so only these two members are put back afterwards.
            Dim copyDeviceDataB01 As v4.DataObjectV401.Device.CDeviceData = device.DeviceDataB01.Copy()

            ' backup ファイルオブジェクトを生成
            Dim collectionBase As v4.BackupV401.CCommonBackupContainer = v4.BackupV401.CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(deviceManagementInfo), device)
            ' A Nothing container gives False with no file written, but the write-back below still
            ' runs.
            If collectionBase Is Nothing Then
                result = False
            Else
                ' ファイルに保存
                result = v4.BackupV401.CBackupDataFactory.SaveWithCryptoTo(collectionBase, cacheFileName, cryptoKey)
            End If

            ' 退避していた機器データを書き戻し
            device.DeviceData = copyDeviceData.Copy()
            ' Copy() of each snapshot is assigned back, so both members are replaced on every
            ' returning path, even if neither was changed.
            device.DeviceDataB01 = copyDeviceDataB01.Copy()

            ' The result reflects only the container creation and the save; the write-back has no
            ' effect on it.
            Return result
        End Function

        ''' <summary>
        ''' 空のボックスIDを返す
        ''' </summary>
        ''' <param name="list">ボックスリスト</param>
        ''' <returns>空のボックスID</returns>
        Private Shared Function getEmptyBoxId(ByVal list As DataObjectV401.Device.Box.CUserBoxList) As String
            ' Returns one more than the largest numeric BoxID in the list, counting up from 0, so
            ' gaps are never reused. An empty list gives 1, and IDs 3, 7 and 5 give 8.
            Dim maxBoxId As Integer = 0

            For i As Integer = 0 To list.Count - 1
                ' Convert.ToInt32 turns a Nothing BoxID into 0 and throws FormatException on a
                ' non-numeric one. Negative IDs never raise the maximum because it starts at 0.
                If Convert.ToInt32(list.Item(i).BoxID) > maxBoxId Then
                    maxBoxId = Convert.ToInt32(list.Item(i).BoxID)
                End If
            Next

            Return (maxBoxId + 1).ToString()
        End Function

        'Wizard画面 処理群
        ''' <summary>
        ''' 暫定機器データを作成する
        ''' </summary>
        ''' <returns>作成した暫定機器データ</returns>
        ''' <remarks>arg1 ヘルプパスを設定していない場合エラーが出る可能性有</remarks>
        Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _HelpFolderPath As String) As v4.DataObjectV401.CDevice
            ' Builds a device from scratch. The wizard selections are read first. Identity fields
            ' then come from the management info, and every default value and empty slot list is
            ' placed under DeviceDataB02 of the new device.
            Dim selectDeviceAuth As GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType
            Dim selectSecurityLevel As GUI.Main.FLocalFileSettingMs2.SecurityLevelType
            Dim selectSipFax As GUI.Main.FLocalFileSettingMs2.SipFaxType
            Dim wizard As GUI.Main.FLocalFileSettingMs2
            Dim device As New v4.DataObjectV401.CDevice
            wizard = New GUI.Main.FLocalFileSettingMs2(_HelpFolderPath)

            'Wizard画面表示
            With wizard
                ' ShowDialog blocks until the wizard closes, and its return value is not examined.
                ' However the wizard is closed, the selections it reports are read and the device
                ' is still built.
                .ShowDialog()
                selectDeviceAuth = .SelectDeviceAuthMethodType
                selectSecurityLevel = .SelectSecurityLevelType
                selectSipFax = .SelectSipFaxType
                ' The three selections are copied into locals before Dispose, and only those
                ' locals are read afterwards.
                .Dispose()
            End With

            '機器基本情報設定
            With device
                ' Identity fields are set on the device itself. MarketArea and every value below
                ' go into DeviceDataB02, and nothing here fills DeviceData or DeviceDataB01.
                .HostAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .SysName = _DeviceManagementInfo.SysName
                .FWVersion = _DeviceManagementInfo.FWVersion
                .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = _DeviceManagementInfo.MarketArea
                .SysObjectId = _DeviceManagementInfo.SysObjectId
                .ModelName = _DeviceManagementInfo.ModelName

                'Wizard画面設定
                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                    ' All listed supported functions and the HDD option are marked present with
                    ' Boolean.TrueString, the string form of True.
                    .SupportFunction.CopyInfo = Boolean.TrueString
                    .SupportFunction.Fax = Boolean.TrueString
                    .SupportFunction.Fax2 = Boolean.TrueString

                    .SupportFunction.Print = Boolean.TrueString
                    .SupportFunction.Scan = Boolean.TrueString

                    .LoadingOption.Hdd.Installed = Boolean.TrueString
                End With
                'うぃざーど画面設定（終了)

                'ユーザ管理値
                .DeviceDataB02.Authentication.AuthSetting.AuthMode.AssignedAuthUser = "800"
                ' The address MaxValue strings on the next lines match the slot counts the loops
                ' below create: 2000 abbreviations, 100 group abbreviations and 400 program keys.
                ' A change to one belongs with the other.
                .DeviceDataB02.Authentication.AuthCapability.MaxEntry = "1000"
                .DeviceDataB02.Address.AbbrConfiguration.MaxValue = "2000"
                .DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue = "100"
                .DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue = "400"
            End With

            'スキャン初期値
            With device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                With .ScanDefault
                    .SendDetailMode.Email.ContentNo = "1"
                    .SendDetailMode.Email.SubjectNo = "1"
                End With
            End With

            'アドレス帳
            For nCount1 As Integer = 1 To 2000
                Dim addressAbbrData As New DataObjectV401.Device.Address.CAbbr()

                'アドレス帳作成
                addressAbbrData.AbbrNo = (nCount1).ToString("D3")
                ' Slots start as NotRegistered, so the write-time normalisation passes leave them
                ' unchanged until they are edited.
                addressAbbrData.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                ' AbbrNo uses D3, which pads to at least three digits: 1 becomes 001, 42 becomes
                ' 042 and 2000 stays 2000. Copy() of the new slot is what gets added.
                device.DeviceDataB02.Address.AbbrCollection.Add(addressAbbrData.Copy())
            Next nCount1
            For nCount1 As Integer = 1 To 100
                Dim groupAddressAbbrData As New DataObjectV401.Device.Address.CGroupAbbr()
                'アドレス帳作成
                groupAddressAbbrData.GroupAbbrNo = (nCount1).ToString("D3")
                groupAddressAbbrData.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                device.DeviceDataB02.Address.GroupAbbrCollection.Add(groupAddressAbbrData.Copy())
            Next nCount1
            For nCount1 As Integer = 1 To 400
                Dim programKeyData As New DataObjectV401.Device.Address.CProgramKey
                'アドレス帳作成
                programKeyData.KeyNo = (nCount1).ToString("D3")
                programKeyData.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                device.DeviceDataB02.Address.ProgramKeyCollection.Add(programKeyData.Copy())
            Next nCount1
            ' ProgramKeyPerPage is set once for all 34 pages created below.
            device.DeviceDataB02.Address.ProgramPageNameInf.ProgramKeyPerPage = "12"
            For nCount1 As Integer = 1 To 34
                Dim programPageData As New DataObjectV401.Device.Address.Parameter.CProgramPageName()
                programPageData.Index = nCount1.ToString()
                programPageData.Name = "PAGE" + nCount1.ToString()
                programPageData.IsEntry = True
                ' Pages start as Registered rather than NotRegistered, with the names "PAGE1" to "PAGE34".
                programPageData.EditFlag = DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                ' Page Index runs 1 to 34 without padding, unlike the D3 slot numbers above.
                device.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Add(programPageData.Copy())
            Next nCount1


            '認証方式
            With device.DeviceDataB02.Authentication
                ' AuthType is Device whatever the wizard chose; only TrackType depends on the
                ' choice. NoSetting gives AccountPassword and any other choice gives
                ' OnWithUserAuthentication.
                .AuthSetting.AuthMode.AuthType = "Device"
                If selectDeviceAuth = GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.NoSetting Then
                    .AuthSetting.TrackMode.TrackType = "AccountPassword"
                Else
                    .AuthSetting.TrackMode.TrackType = "OnWithUserAuthentication"
                End If
                With .AuthSetting.AuthMode.ServerSetting
                    .DefaultServer = "1"
                    ' Twenty server entries get Index 1 to 20. No EditFlag is set on them here, so
                    ' they keep whatever flag a new CAuthenticationServerInfo starts with.
                    For nCount1 As Integer = 1 To 20
                        Dim authServerInfo As New DataObjectV401.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                        authServerInfo.Index = nCount1.ToString()
                        .AuthenticationServerInfoList.Add(authServerInfo)
                    Next nCount1
                End With
            End With

            With device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                For nCount1 As Integer = 1 To 10
                    ' Content and subject templates get numbers 1 to 10 and prefix and suffix
                    ' settings get Index 1 to 8. These are the lists WriteToLocalFile later clears
                    ' and re-flags.
                    Dim contentSetting As New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CContentSetting
                    contentSetting.ContentNo = nCount1.ToString()
                    .ContentSettingList.Add(contentSetting)
                Next nCount1
                For nCount1 As Integer = 1 To 10
                    Dim subjectSetting As New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                    subjectSetting.SubjectNo = nCount1.ToString()
                    .SubjectSettingList.Add(subjectSetting)
                Next nCount1

                For nCount1 As Integer = 1 To 8
                    Dim delRowData As New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                    delRowData.Index = nCount1.ToString()
                    .PrefixSettingList.Add(delRowData)
                Next nCount1
                For nCount1 As Integer = 1 To 8
                    Dim delRowData As New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                    delRowData.Index = nCount1.ToString()
                    .SuffixSettingList.Add(delRowData)
                Next nCount1
                .ScanFunction.RealTwainDefault.PanelLockTimeOut = "120"
            End With

            '本体管理 > FAX設定(標準機能)
            With device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax
                '標準設定
                With .CircuitParameter
                    .NumberOfReceive = "2"      '送信回数ダイヤル
                    .NumberOfReDial = "3"       '再送回数
                    .IntervalOfReDial = "3"     '再送間隔

                    '回線接続モニター
                    .CircuitMonitorSound.Volume = "16"
                End With

                '多回線設定
                With .MultiLinesSetting.CircuitParameter
                    .NumberOfReceive = "2"      '送信回数ダイヤル
                End With
            End With


            ' :HostName の設定
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpipGeneral.Dns.HostName = "DEVLOCAL"
            ' :FTP設定(クライアント) サーバアドレス
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient.Proxy.ServerAddress = "0.0.0.0"
            ' :WebDAV設定 WebDAV設定
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav.IsEnable = True
            ' :WebDAV設定 プロクシ : WebDAV設定 プロクシ サーバーアドレス
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebDav.Proxy.ServerAddress = "0.0.0.0"
            ' :Webサービス設定 Device Name
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.WebService.FriendlyName = "DEVLOCAL"
            ' プリントサービス
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.PrintService.IsEnable = False
            ' スキャンサービス
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WebService.ScanService.IsEnable = False
            ' :AppleTalk プリンター名
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk.PrinterName = "DEVLOCAL"
            ' :通信設定 一般設定 NTP設定 サーバア NTPサーバ
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp.ServerAddress = "0.0.0.0"
            ' 省エネ設定
            With device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power
                ' 省エネモード
                .LowPower.Value = "15"
                ' スリープモード
                .SleepMode.Value = "30"
            End With

            ' :FTP設定(クライアント) ポート番号(Control)
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient.Proxy.PortNo = "21"
            ' :FTP設定(クライアント) ポート番号
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient.PortNo = "21"
            ' :FTP設定(クライアント) タイムアウト
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.FtpClient.TimeOut = "60"
            ' :WINS設定 DNSホスト名
            With device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.WindowsNetwork
                ' Host and WorkGroup are set on the same WindowsNetwork object that
                ' WriteToLocalFile later passes to CAdmin.UpdateSmbData.
                .Host = "DEVHOST"
                .WorkGroup = "WORKGROUP"
                Dim workSmbData As DataObjectV401.Device.AdminSetting.Network.Parameter.CSmbPrinter
                workSmbData = New DataObjectV401.Device.AdminSetting.Network.Parameter.CSmbPrinter()
                With workSmbData
                    .Index = "1"
                    .Name = "DEVCOM"
                End With
                ' One SMB printer entry with Index 1 is added to the print function list.
                .PrintFunction.SmbPrinterList.Add(workSmbData)
            End With
            ' :AppleTalk ゾーン
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.AppleTalk.Zone.Desired = "DevZone"
            ' :Bonjour設定 Bonjour名
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Bonjour.BonjourName = "DevBon"
            ' :MailSend設定 一般設定 サーバアドレス
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend.ServerAddress = "0.0.0.0"
            ' :MailSend設定 一般設定 ポート番号
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend.PortNo = "25"
            ' :MailSend設定 一般設定 SSL/TLSポート番号
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend.SslTslPortNo = "465"
            ' :MailSend設定 一般設定 タイムアウト
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend.TimeOut = "60"
            ' :MailSend設定 一般設定 システムリミット
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend.ServerLimit.LimitSize = "0"
            ' :MailSend設定 一般設定 POPbSMTP設定
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailSend.Authentication.PopBeforeSmtpSetting = "5"
            ' :MailReceive設定 サーバアドレス
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive.ServerAddress = "0.0.0.0"
            ' :MailReceive設定 ポート番号
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive.PortNo = "110"
            ' :MailReceive設定 SSL/TLSポート番号
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive.SslTslPortNo = "995"
            ' :MailReceive設定 タイムアウト
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.MailReceive.TimeOut = "30"
            ' :TCP/IP設定 一般設定 SOCKET設定 ポート番号
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket.PortNo = "59158"
            ' :TCP/IP設定 一般設定 SOCKET設定 SSLポート番号
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket.SslPortNo = "59159"
            ' SOCKET設定 アスキーモードポート番号
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.TcpSocket.AsciiModePortNo = "59160"
            ' :通信設定 一般設定 NTP設定 ポート番号
            device.DeviceDataB02.DeviceAdminSetting.NetworkSetting.Ntp.PortNo = "123"

            ' devicePermanent and permanentWeeklyTimer are taken from DeviceDataB02, so entries
            ' added through them land in the new device.
            Dim devicePermanent As v4.DataObjectV401.Device.AdminSetting.CDevicePermanentSetting = device.DeviceDataB02.DeviceAdminSetting.PermanentSetting
            Dim permanentWeeklyTimer As v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer = devicePermanent.WeeklyTimer
            Dim workWeeklyTimer As v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' :週間タイマー設定 Sun
            ' :週間タイマー設定 Mon
            ' :週間タイマー設定 Tue
            ' :週間タイマー設定 Wed
            ' :週間タイマー設定 Thu
            ' :週間タイマー設定 Fri
            ' :週間タイマー設定 Sat

            For i As Integer = 0 To 6
                ' Seven timer settings are added, one per loop value. The Select maps 0 to Sun
                ' through 6 to Sat, so the list runs from Sunday.
                workWeeklyTimer = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                With workWeeklyTimer
                    Select Case i
                        Case 0
                            .Week = "Sun"
                        Case 1
                            .Week = "Mon"
                        Case 2
                            .Week = "Tue"
                        Case 3
                            .Week = "Wed"
                        Case 4
                            .Week = "Thu"
                        Case 5
                            .Week = "Fri"
                        Case 6
                            .Week = "Sat"
                    End Select
                End With

                permanentWeeklyTimer.WeeklyTimerSettingList.Add(workWeeklyTimer)
            Next

            Dim deviceNetwork As DataObjectV401.Device.AdminSetting.CDeviceNetworkSetting = device.DeviceDataB02.DeviceAdminSetting.NetworkSetting
            Dim networkTcpipAddress As v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CTCPAddress = deviceNetwork.TcpipGeneral.Address
            Dim workAutoConfig As DataObjectV401.Device.AdminSetting.Network.Parameter.CAutoConfig
            ' :TCP/IP設定 一般設定 Address情報 自動設定項目のリスト 自動設定1

            For nCount1 As Integer = 0 To 3

                ' Four auto-config entries are added with Index 1 to 4, named in the order DHCP,
                ' BOOTP, ARP/PING, AUTOIP.
                workAutoConfig = New DataObjectV401.Device.AdminSetting.Network.Parameter.CAutoConfig()

                workAutoConfig.Index = (nCount1 + 1).ToString()

                With workAutoConfig
                    Select Case nCount1
                        Case 0
                            .Name = "DHCP"
                        Case 1
                            .Name = "BOOTP"
                        Case 2
                            .Name = "ARP/PING"
                        Case 3
                            .Name = "AUTOIP"
                    End Select
                End With

                ' :TCP/IP設定 一般設定 Address情報 自動設定項目のリスト 追加
                networkTcpipAddress.AutoConfigList.Add(workAutoConfig)

            Next

            Dim networkDns As v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CDns = deviceNetwork.TcpipGeneral.Dns
            Dim workDnsSearchDomain As DataObjectV401.Device.AdminSetting.Network.Parameter.CDnsSearchDomain
            ' :TCP/IP設定 一般設定 DNS情報 DNSドメインリスト

            For nCount1 As Integer = 0 To 7

                ' Eight search-domain entries are added with no Index or value set.
                workDnsSearchDomain = New DataObjectV401.Device.AdminSetting.Network.Parameter.CDnsSearchDomain()

                ' :TCP/IP設定 一般設定 DNS情報 DNSドメインリスト 追加
                networkDns.DnsSearchDomainList.Add(workDnsSearchDomain)

            Next
            Dim workDnsServer As DataObjectV401.Device.AdminSetting.Network.Parameter.CDnsServer
            ' :TCP/IP設定 一般設定 DNS情報 DNSサーバリスト
            For nCount1 As Integer = 0 To 7

                ' Eight DNS servers are added. IpAddress is set through DNSServerList(nCount1)
                ' after the Add, which reaches the entry just added only while the list held
                ' nothing before the loop.
                workDnsServer = New DataObjectV401.Device.AdminSetting.Network.Parameter.CDnsServer()

                ' :TCP/IP設定 一般設定 DNS情報 DNSサーバリスト 追加
                networkDns.DNSServerList.Add(workDnsServer)
                ' :TCP/IP設定 一般設定 DNS情報 DNSサーバリスト IPアドレス
                networkDns.DNSServerList(nCount1).IpAddress = "0.0.0.0"

            Next
            Dim networkRawPort As v4.DataObjectV401.Device.AdminSetting.Network.CRawPort = deviceNetwork.RawPort
            Dim workPort As DataObjectV401.Device.AdminSetting.Network.Parameter.CPortSetting
            ' :TCP/IP設定 一般設定 通信ポート 追加分ポート設定
            For nCount1 As Integer = 0 To 5

                ' Six raw ports are added with Index 1 to 6; the first gets 9100 and the rest get
                ' 9112 to 9116.
                workPort = New DataObjectV401.Device.AdminSetting.Network.Parameter.CPortSetting()

                workPort.Index = (nCount1 + 1).ToString()

                With workPort
                    Select Case nCount1
                        Case 0
                            .PortNo = "9100"
                        Case 1
                            .PortNo = "9112"
                        Case 2
                            .PortNo = "9113"
                        Case 3
                            .PortNo = "9114"
                        Case 4
                            .PortNo = "9115"
                        Case 5
                            .PortNo = "9116"
                    End Select
                End With

                ' :TCP/IP設定 一般設定 通信ポート 追加分ポート設定 追加
                networkRawPort.PortSettingList.Add(workPort)

            Next

            Dim networkIpFiltering As v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering = deviceNetwork.IPFiltering
            Dim workRange As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' :TCP/IP設定 一般設定 アクセス制御(IPv4) 許可IPv4アドレスリスト IPv4アドレスリスト追加分
            For nCount1 As Integer = 0 To 1 * 2 + 2

                ' The bound 1 * 2 + 2 evaluates to 4, so this loop and the rejection loop each add
                ' five ranges with Index 1 to 5. As with the DNS servers, the writes by index
                ' assume each list starts empty.
                workRange = New DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

                workRange.Index = (nCount1 + 1).ToString()

                ' :TCP/IP設定 一般設定 アクセス制御(IPv4) 許可IPv4アドレスリスト IPv4アドレスリスト追加分 追加
                networkIpFiltering.Admission.AddressRangeList.Add(workRange)

                networkIpFiltering.Admission.AddressRangeList(nCount1).StartAddress = "0.0.0.0"
                networkIpFiltering.Admission.AddressRangeList(nCount1).EndAddress = "0.0.0.0"

            Next
            ' :TCP/IP設定 一般設定 アクセス制御(IPv4) 拒否IPv4アドレスリスト IPv4アドレスリスト追加分
            For nCount1 As Integer = 0 To 1 * 2 + 2

                workRange = New DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

                workRange.Index = (nCount1 + 1).ToString()

                ' :TCP/IP設定 一般設定 アクセス制御(IPv4) 拒否IPv4アドレスリスト IPv4アドレスリスト追加分 追加
                networkIpFiltering.Rejection.AddressRangeList.Add(workRange)

                networkIpFiltering.Rejection.AddressRangeList(nCount1).StartAddress = "0.0.0.0"
                networkIpFiltering.Rejection.AddressRangeList(nCount1).EndAddress = "0.0.0.0"

            Next

            Dim networkWindowsNetWorkWins As v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CWins = deviceNetwork.WindowsNetwork.Wins
            Dim workWinsServerList As DataObjectV401.Device.AdminSetting.Network.Parameter.CWinsServer
            ' :WINS設定 WINSサーバリスト プライマリー追加分
            For nCount1 As Integer = 0 To 1

                workWinsServerList = New DataObjectV401.Device.AdminSetting.Network.Parameter.CWinsServer()

                workWinsServerList.Index = (nCount1 + 1).ToString()

                ' :WINS設定 WINSサーバリスト プライマリー追加分 追加
                networkWindowsNetWorkWins.WinsServerList.Add(workWinsServerList)

                networkWindowsNetWorkWins.WinsServerList(nCount1).IpAddress = "0.0.0.0"

            Next


            Dim networkLdap As v4.DataObjectV401.Device.AdminSetting.Network.CLdap = deviceNetwork.Ldap
            Dim workLdapServer As DataObjectV401.Device.AdminSetting.Network.Parameter.CLdapServer

            Dim workAuthenticationUser As DataObjectV401.Device.AdminSetting.Network.Parameter.CAuthenticationUser


            ' :LDAP認証設定 サーバ設定
            For nCount1 As Integer = 0 To 4

                ' :LDAP認証設定 サーバ設定 追加分サーバーリスト
                workLdapServer = New DataObjectV401.Device.AdminSetting.Network.Parameter.CLdapServer()
                ' :LDAP認証設定 ユーザー認証設定
                workAuthenticationUser = New DataObjectV401.Device.AdminSetting.Network.Parameter.CAuthenticationUser()

                ' Each of the five LDAP servers gets its own new CAuthenticationUser, and every
                ' one of them has Index 1.
                With workAuthenticationUser
                    '変数からのネーミングではなく「1」でOK
                    'デフォルト1件
                    .Index = "1"
                End With

                ' Servers get Index 1 to 5. Address, ports, result count and timeout are then set
                ' through ServerList(nCount1), which again needs the list to be empty before the
                ' loop.
                With workLdapServer
                    .Index = (nCount1 + 1).ToString()
                    ' :LDAP認証設定 追加分サーバー設定の追加
                    .AuthenticationUserList.Add(workAuthenticationUser)
                End With
                networkLdap.ServerList.Add(workLdapServer)

                ' :LDAP認証設定 追加分サーバー設定のサーバーアドレス
                networkLdap.ServerList(nCount1).ServerAddress = "0.0.0.0"
                ' :LDAP認証設定 追加分サーバー設定のポート番号
                networkLdap.ServerList(nCount1).PortNo = "389"
                ' :LDAP認証設定 追加分サーバー設定のSSL/TLSポート番号
                networkLdap.ServerList(nCount1).SslPortNo = "636"
                ' :LDAP認証設定 追加分サーバー設定の検索結果件数
                networkLdap.ServerList(nCount1).MaxResult = "100"
                ' :LDAP認証設定 追加分サーバー設定のタイムアウト
                networkLdap.ServerList(nCount1).TimeOut = "60"

            Next

            Dim networkNetWorkPServer As v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CPServer
            Dim networkNetWorkNPrinter As v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CNPrinter
            Dim networkNetWare As v4.DataObjectV401.Device.AdminSetting.Network.CNetWare = deviceNetwork.NetWare


            ' :NetWare設定 PServer設定 PServer設定リスト
            For nCount1 As Integer = 0 To 0

                ' :NetWare設定 PServer設定 PServer設定リスト 追加
                networkNetWorkPServer = New DataObjectV401.Device.AdminSetting.Network.Parameter.CPServer()
                ' The loop runs once, so one PServer is added here and one NPrinter below, each
                ' with Index 1.
                networkNetWorkPServer.Index = (nCount1 + 1).ToString()
                networkNetWare.PServerList.Add(networkNetWorkPServer)
            Next
            ' :NetWare設定 PServer設定 NPrinter設定 NPrinter設定リスト

            For nCount1 As Integer = 0 To 0

                networkNetWorkNPrinter = New DataObjectV401.Device.AdminSetting.Network.Parameter.CNPrinter()

                networkNetWorkNPrinter.Index = (nCount1 + 1).ToString()

                ' :NetWare設定 PServer設定 NPrinter設定 NPrinter設定リスト 追加
                networkNetWare.NPrinterList.Add(networkNetWorkNPrinter)

            Next

            Dim networkIpp As v4.DataObjectV401.Device.AdminSetting.Network.CIpp = deviceNetwork.Ipp
            Dim workPrinterUriList As DataObjectV401.Device.AdminSetting.Network.Parameter.CPrinterUri
            ' :IPP設定
            For nCount1 As Integer = 0 To 5

                ' Six printer URI entries are added with Index 1 to 6 and no URI set.
                workPrinterUriList = New DataObjectV401.Device.AdminSetting.Network.Parameter.CPrinterUri()

                workPrinterUriList.Index = (nCount1 + 1).ToString()

                ' :IPP設定 プリンターURI情報リスト 追加
                networkIpp.PrinterUriList.Add(workPrinterUriList)


            Next
            Dim workOperation As DataObjectV401.Device.AdminSetting.Network.Parameter.COperation
            ' :IPP設定 操作情報リスト
            For nCount1 As Integer = 0 To 5

                ' Six IPP operations get Index 1 to 6 and are typed in the order the Select lists
                ' them.
                workOperation = New DataObjectV401.Device.AdminSetting.Network.Parameter.COperation()

                With workOperation
                    .Index = (nCount1 + 1).ToString()

                    Select Case nCount1
                        Case 0
                            .Type = "PrintJob"
                        Case 1
                            .Type = "ValidateJob"
                        Case 2
                            .Type = "CancelJob"
                        Case 3
                            .Type = "GetJobAttributes"
                        Case 4
                            .Type = "GetJobs"
                        Case 5
                            .Type = "GetPrinterAttributes"
                    End Select
                End With

                ' :IPP設定 操作情報リスト 追加
                networkIpp.OperationList.Add(workOperation)

            Next

            Dim networkSnmp As v4.DataObjectV401.Device.AdminSetting.Network.CSnmp = deviceNetwork.Snmp
            Dim workCommunity As DataObjectV401.Device.AdminSetting.Network.Parameter.CCommunity
            Dim workSnmpUser As DataObjectV401.Device.AdminSetting.Network.Parameter.CSnmpUser
            ' :SNMP設定 UDPポート番号
            networkSnmp.UdpPortNo = "161"
            ' :SNMP設定 コミュニティリスト
            For nCount1 As Integer = 0 To 1

                workCommunity = New DataObjectV401.Device.AdminSetting.Network.Parameter.CCommunity()

                workCommunity.Index = (nCount1 + 1).ToString()

                With workCommunity

                    Select Case nCount1
                        Case 0
                            ' :SNMP設定 コミュニティリスト アクセス権利
                            .AccessRight = "ReadWrite"
                            ' :SNMP設定 コミュニティリスト コミュニティ名
                            .CommunityName = "private"
                        Case 1
                            ' :SNMP設定 コミュニティリスト アクセス権利
                            .AccessRight = "ReadOnly"
                            ' :SNMP設定 コミュニティリスト コミュニティ名
                            .CommunityName = "public"
                    End Select
                End With

                ' :SNMP設定 コミュニティリスト 追加
                networkSnmp.CommunityList.Add(workCommunity)

            Next
            ' :SNMP設定 SNMPユーザリスト
            For nCount1 As Integer = 0 To 2

                ' Three SNMP users are added with Index 1 to 3, and access types ReadWrite,
                ' ReadOnly and Discovery in that order.
                workSnmpUser = New DataObjectV401.Device.AdminSetting.Network.Parameter.CSnmpUser()

                workSnmpUser.Index = (nCount1 + 1).ToString()

                With workSnmpUser
                    Select Case nCount1
                        Case 0
                            .AccessType = "ReadWrite"
                            .UserName = "restrict"
                        Case 1
                            .AccessType = "ReadOnly"
                            .UserName = "initial"
                        Case 2
                            .AccessType = "Discovery"
                            .UserName = "public"
                    End Select
                End With
                networkSnmp.UserList.Add(workSnmpUser)
            Next
            'SMIME設定
            Dim networSMIME As v4.DataObjectV401.Device.AdminSetting.Network.CSmimeSetting = deviceNetwork.Smime
            ' IsCondition is set on the Smime object reached through deviceNetwork, so it lands in
            ' DeviceDataB02.
            networSMIME.IsCondition = True

            Dim networkMailReceiveSMTP As v4.DataObjectV401.Device.AdminSetting.Network.CMailReceiveSmtp = deviceNetwork.MailReceiveSmtp
            Dim workSmtpAuthSetting As DataObjectV401.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpAuthSetting
            Dim workSmtpDomainInfo As DataObjectV401.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo


            networkMailReceiveSMTP.IsEnable = True      '　利用する


            With networkMailReceiveSMTP.MailReceiveSmtpAuthentication

                ' 受信メールサーバー認証設定の追加情報 SMTP認証設定リスト

                For nCount1 As Integer = 1 To 10

                    ' Ten SMTP auth settings get Index 1 to 10. These loops start at 1, so Index
                    ' is nCount1 itself rather than nCount1 + 1.
                    workSmtpAuthSetting = New DataObjectV401.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpAuthSetting()

                    workSmtpAuthSetting.Index = nCount1.ToString()

                    ' 受信メールサーバー認証設定の追加情報 SMTP認証設定リスト 追加
                    .SmtpAuthSettingList.Add(workSmtpAuthSetting)

                Next

            End With


            ' 受信メールサーバー認証設定の追加情報 ドメインフィルタ設定　許可ドメイン
            For nCount1 As Integer = 1 To 50

                ' Fifty admission domains and, in the next loop, fifty rejection domains are added
                ' with Index 1 to 50 and no domain value.
                workSmtpDomainInfo = New DataObjectV401.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo()
                workSmtpDomainInfo.Index = nCount1.ToString()

                With networkMailReceiveSMTP.DomainFilter.AdmissionDomain
                    ' 受信メールサーバー認証設定の追加情報 ドメインフィルタ設定　許可ドメイン 追加
                    .DomainInfoList.Add(workSmtpDomainInfo)
                End With

            Next


            ' 受信メールサーバー認証設定の追加情報 ドメインフィルタ設定　拒否ドメイン
            For nCount1 As Integer = 1 To 50

                ' 受信メールサーバー認証設定の追加情報 ドメインフィルタ設定　拒否ドメイン 追加
                workSmtpDomainInfo = New DataObjectV401.Device.AdminSetting.Network.Parameter.CMailReceiveSmtpDomainInfo()
                workSmtpDomainInfo.Index = nCount1.ToString()
                With networkMailReceiveSMTP.DomainFilter.RejectionDomain
                    .DomainInfoList.Add(workSmtpDomainInfo)
                End With

            Next

            ' IPSec設定　利用しない
            Dim networkIpsec As v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CIpsec = deviceNetwork.TcpipGeneral.Ipsec
            ' IPsec is turned off, yet its IKE, SA and PFS lists are still filled with 4, 8 and 10
            ' indexed entries below.
            networkIpsec.IsEnable = False
            Dim networkIke As v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CIke = networkIpsec.Ike
            Dim workIkeInfo As DataObjectV401.Device.AdminSetting.Network.Parameter.CIkeInfo
            ' IPSec設定　IKE情報
            For nCount1 As Integer = 1 To 4
                workIkeInfo = New DataObjectV401.Device.AdminSetting.Network.Parameter.CIkeInfo()
                With workIkeInfo
                    .Index = nCount1.ToString()

                End With

                networkIke.IkeInfoList.Add(workIkeInfo)
            Next

            Dim networkIpsecSa As v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CIpsecSa = networkIpsec.IpsecSa
            Dim workIpsecInfo As DataObjectV401.Device.AdminSetting.Network.Parameter.CIpsecSaInfo
            ' IPSec設定　IPSec SA情報
            For nCount1 As Integer = 1 To 8
                workIpsecInfo = New DataObjectV401.Device.AdminSetting.Network.Parameter.CIpsecSaInfo()
                With workIpsecInfo
                    .Index = nCount1.ToString()

                End With
                networkIpsecSa.IpsecSaInfoList.Add(workIpsecInfo)
            Next
            Dim networkCorrespondencePartAddress As v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CCorrespondencePartAddress = networkIpsec.CorrespondencePartAddress
            Dim workPfsInfo As DataObjectV401.Device.AdminSetting.Network.Parameter.CPfsInfo
            ' IPSec設定　PFS情報
            For nCount1 As Integer = 1 To 10
                workPfsInfo = New DataObjectV401.Device.AdminSetting.Network.Parameter.CPfsInfo()
                With workPfsInfo
                    .Index = nCount1.ToString()

                End With
                networkCorrespondencePartAddress.PfsInfoList.Add(workPfsInfo)

            Next

            Dim workReferLicenceGroup As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup

            '本体管理オプション
            With device.DeviceDataB02.DeviceAdminSetting.PermanentSetting
                ' 本体管理 > ライセンス参照 > ライセンス設定リストを作成
                For nCount1 As Integer = 1 To 20

                    ' Twenty licence groups are numbered 1 to 20 through ReferGroupNo rather than
                    ' Index.
                    workReferLicenceGroup = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup()
                    workReferLicenceGroup.ReferGroupNo = nCount1.ToString()
                    .ReferLicenceSetting.ReferLicenceGroupList.Add(workReferLicenceGroup)

                Next nCount1
            End With

            With device.DeviceDataB02.DeviceAdminSetting
                With .PermanentSetting.AuthDeviceSetting
                    ' IsPrinterJobStoreMode starts False, and only the two biometric cases set it
                    ' True.
                    .IsPrinterJobStoreMode = False

                    ' Every case sets SecurityLevel to 3 and a CardType. CardActionSetting is set
                    ' only in the card cases and the other biometric fields only in the biometric
                    ' ones. A selection matching no case leaves everything but
                    ' IsPrinterJobStoreMode as it was.
                    Select Case selectDeviceAuth
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.NoSetting
                            .DeviceAuthMethod = "None"
                            .CardAuthSetting.CardType = "Felica"
                            .BiometricAuthSetting.SecurityLevel = "3"

                        ' The two biometric cases differ only in BiometricAuthDeviceType, Au101
                        ' against Au102.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.BiometricAuth101
                            .DeviceAuthMethod = "BiometricAuth"
                            .CardAuthSetting.CardType = "Felica"
                            .BiometricAuthSetting.SecurityLevel = "3"
                            .BiometricAuthSetting.IsAlarmSound = True

                            .BiometricAuthSetting.BioActionSetting = "OneOnMulti"
                            .IsPrinterJobStoreMode = True
                            .BiometricAuthSetting.BiometricAuthDeviceType = "Au101"

                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.BiometricAuth102
                            .DeviceAuthMethod = "BiometricAuth"
                            .CardAuthSetting.CardType = "Felica"

                            'Au102
                            .BiometricAuthSetting.SecurityLevel = "3"
                            .BiometricAuthSetting.IsAlarmSound = True
                            .BiometricAuthSetting.BioActionSetting = "OneOnMulti"

                            .IsPrinterJobStoreMode = True
                            .BiometricAuthSetting.BiometricAuthDeviceType = "Au102"

                        ' CardAuth and CardTypeFelica produce identical settings; the other card
                        ' cases differ only in CardType.
                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardAuth
                            .DeviceAuthMethod = "CardAuth"
                            .BiometricAuthSetting.SecurityLevel = "3"

                            .CardAuthSetting.CardType = "Felica"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFelica
                            .DeviceAuthMethod = "CardAuth"
                            .BiometricAuthSetting.SecurityLevel = "3"
                            .CardAuthSetting.CardType = "Felica"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifare
                            .DeviceAuthMethod = "CardAuth"
                            .BiometricAuthSetting.SecurityLevel = "3"
                            .CardAuthSetting.CardType = "Mifare"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeHID
                            .DeviceAuthMethod = "CardAuth"
                            .BiometricAuthSetting.SecurityLevel = "3"
                            .CardAuthSetting.CardType = "Hid"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFcfGeneral
                            .DeviceAuthMethod = "CardAuth"
                            .BiometricAuthSetting.SecurityLevel = "3"
                            .CardAuthSetting.CardType = "FcfGeneral"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeFcfCampus
                            .DeviceAuthMethod = "CardAuth"
                            .BiometricAuthSetting.SecurityLevel = "3"
                            .CardAuthSetting.CardType = "FcfCampus"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeSsfc
                            .DeviceAuthMethod = "CardAuth"
                            .BiometricAuthSetting.SecurityLevel = "3"
                            .CardAuthSetting.CardType = "Ssfc"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeMifarePid
                            .DeviceAuthMethod = "CardAuth"
                            .BiometricAuthSetting.SecurityLevel = "3"
                            .CardAuthSetting.CardType = "MifarePid"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                        Case GUI.Main.FLocalFileSettingMs2.DeviceAuthMethodType.CardTypeLegicPid
                            .DeviceAuthMethod = "CardAuth"
                            .BiometricAuthSetting.SecurityLevel = "3"
                            .CardAuthSetting.CardType = "LegicPid"
                            .CardAuthSetting.CardActionSetting = "CardOnly"

                    End Select
                End With

                ' IsSupportSipAdapter is set only for SipFax and NoSetting. IPAddressFax changes
                ' TypeInfo and leaves the adapter flag as it was, and a value matching no case
                ' changes neither.
                Select Case selectSipFax
                    Case GUI.Main.FLocalFileSettingMs2.SipFaxType.SipFax
                        .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                        .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "SipFax"
                    Case GUI.Main.FLocalFileSettingMs2.SipFaxType.IPAddressFax
                        .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "IPAddressFax"
                    Case GUI.Main.FLocalFileSettingMs2.SipFaxType.NoSetting
                        .DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                        .PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.TypeInfo = "None"

                End Select

                ' 本体管理 > 標準機能 をセット(iファクス利用)
                .DeviceDetailInfo.SupportFunction.IsSupportIfax = True
            End With
            ' The returned device holds its settings in DeviceDataB02 only; SaveLocalFile packs it
            ' into a new container and writes it at once.
            Return device

        End Function

    End Class

End Namespace
