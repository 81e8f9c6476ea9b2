' Reads and writes encrypted device backup files through BackupV64.CBackupDataFactory, turning
' file containers into DataObjectV64.CDevice objects and back. Loading calls
' LoadFromFileWithCrypto and takes the device from the first entry of the container's MfpDataList.
' Saving wraps a device and the converted management info in a backup or cache container and
' passes it to SaveWithCryptoTo with the caller's key. WriteToLocalFile tidies edit flags and
' numbering, then copies DeviceData into DeviceDataB01 and DeviceDataB02. ExportToFile and
' SaveToCacheFile instead clear DeviceData and DeviceDataB01, so only DeviceDataB02 is stored, and
' SaveLocalFile builds a blank device with createNewDeviceData when no source file is given.
Namespace SdkLibV64.ComSequence
    ''' <summary>
    ''' Holds only Shared functions and keeps no state between calls; several functions change the
    ''' passed CDevice in place before saving it, so callers see those changes afterwards.
    ''' </summary>
    Public Class CLocalFileConctol
        ''' <summary>
        ''' Save Local File
        ''' </summary>
        ''' <param name="loadFilename">load file name for V2.0 or previous.
        '''                            if loadFilename is empty, then no need take care [_DeviceManagementInfo], 
        '''                            save directly a new file at path with filename 'saveFileName'</param>
        ''' <param name="loadCryptoKey"></param>
        ''' <param name="saveFileName">save file name, if empty,fill with using param [_DeviceManagementInfo]</param>
        ''' <param name="saveCryptoKey"></param>
        ''' <param name="_DeviceManagementInfo">device info</param>
        ''' <returns></returns>
        ''' <remarks>don't use enviroment and local file any longer,just load load-file,copy as v2 and save to save-file</remarks>
        Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String, ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            Dim container As BackupV64.CCommonBackupContainer
            Dim device As DataObjectV64.CDevice

            ' An empty loadFilename selects the new-file path; the argument must not be Nothing,
            ' because Equals is called on it.
            If loadFilename.Equals("") Then
                ' The blank device and the converted management info go into a fresh backup
                ' container, so saveFileName receives a newly built file rather than data from any
                ' existing file.
                device = createNewDeviceData(_DeviceManagementInfo)
                container = BackupV64.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), device)
                Return BackupV64.CBackupDataFactory.SaveWithCryptoTo(container, saveFileName, saveCryptoKey)
            Else
                ' With a source file, its container is decrypted with loadCryptoKey and, if it
                ' passes the version check below, written back unchanged under saveCryptoKey,
                ' which lets the same content be re-keyed or moved to another name.
                container = BackupV64.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
                If container Is Nothing Then Return False
                ' Only containers whose header reports file format version "4.0" are re-saved; any
                ' other version string returns False and nothing is written to saveFileName.
                If Not container.FileHeader.FileFormatVersion.Equals("4.0") Then
                    Return False
                End If
                Return BackupV64.CBackupDataFactory.SaveWithCryptoTo(container, saveFileName, saveCryptoKey)
            End If
        End Function

        ''' <summary>
        ''' Returns the result of Copy on the first device in the file, or Nothing when the file
        ''' cannot be loaded or any level down to IntegratedMfpData is missing.
        ''' </summary>
        Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As DataObjectV64.CDevice
            Dim container As BackupV64.CCommonBackupContainer
            container = BackupV64.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
            If container Is Nothing Then Return Nothing
            If container.MfpDataList Is Nothing Then Return Nothing
            ' The checks run from the container downward, so each property is read only after its
            ' parent is known to exist; an empty list, for example, returns here before index 0 is
            ' read.
            If container.MfpDataList.Count = 0 Then Return Nothing
            If container.MfpDataList(0) Is Nothing Then Return Nothing
            If container.MfpDataList(0).IntegratedMfpData Is Nothing Then Return Nothing
            ' Only the first MfpDataList entry is read; any further entries in the file are
            ' ignored.
            Return container.MfpDataList(0).IntegratedMfpData.Device.Copy
        End Function


        ''' <summary>
        ''' Load Local File
        ''' </summary>
        ''' <param name="_DataFolderPath">our path</param>
        ''' <param name="_DeviceManagementInfo">target device info</param>
        ''' <returns>found device data.Empty if no file</returns>
        ''' <remarks></remarks>
        Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, _
                                             ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo,
                                             ByVal cryptoKey As String) As DataObjectV64.CDevice
            ' The path is built by joining _DataFolderPath and LocalFileName directly with no
            ' separator, so the folder string must already end with one.
            Dim container As BackupV64.CCommonBackupContainer

            '------------------------------------
            '状態確認・データファイル有り
            '------------------------------------
            If System.IO.File.Exists(_DataFolderPath & _DeviceManagementInfo.LocalFileName) Then
                '-------------------
                'データファイルサイズ取得
                '-------------------
                Dim workInfo As New System.IO.FileInfo(_DataFolderPath & _DeviceManagementInfo.LocalFileName)
                ' A zero-length file returns Nothing before any decryption is tried; a file that
                ' does not exist skips this size check and still reaches the load call below.
                Dim fileSize As Long = workInfo.Length
                workInfo = Nothing

                '------------------------------------------------
                '状態設定・ファイル存在データ無し
                '------------------------------------------------
                If fileSize = 0 Then   'V1ダウンロード直後に発生
                    'この時点でLoadLocalFileをしてもデータサイズが０
                    Return Nothing
                End If
            End If

            '----------------------
            'ファイル読み込み
            '----------------------
            container = BackupV64.CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)

            '------------------------------------
            '状態確認・データファイル有り
            '------------------------------------
            If container Is Nothing Then
                Return Nothing
            End If

            ' The device is returned as the loaded container holds it, without the Copy call that
            ' GetDeviceData makes.
            Return container.MfpDataList(0).IntegratedMfpData.Device
        End Function

        ''' <summary>新規の場合に空のデバイス情報を生成する。</summary>
        Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As DataObjectV64.CDevice
            ' Fills the identity fields from the management info, then sets fixed support flags,
            ' capacities and empty slots, all on DeviceDataB02 only.
            Dim device As New DataObjectV64.CDevice
            With device
                .HostAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .SysName = _DeviceManagementInfo.SysName
                .FWVersion = _DeviceManagementInfo.FWVersion
                .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = _DeviceManagementInfo.MarketArea
                .SysObjectId = _DeviceManagementInfo.SysObjectId
                .ModelName = _DeviceManagementInfo.ModelName

                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                    .SupportFunction.CopyInfo = Boolean.TrueString
                    .SupportFunction.Fax = Boolean.TrueString
                    .SupportFunction.Fax2 = Boolean.FalseString
                    .SupportFunction.Fax3 = Boolean.FalseString
                    .SupportFunction.Fax4 = Boolean.FalseString
                    .SupportFunction.Print = Boolean.TrueString
                    .SupportFunction.Scan = Boolean.TrueString
                    .LoadingOption.Hdd.Installed = Boolean.TrueString
                End With

                'V5.0にOAPI情報を反映
                With .DeviceDataB02.Authentication.AuthCapability
                    ' Capacities are stored as strings; the address limits 2000, 100 and 400 set
                    ' here match the number of empty slots the loops below create, so changing one
                    ' means changing the other.
                    .MaxEntry = "1000"
                End With

                With .DeviceDataB02.Address.AbbrConfiguration
                    .MaxValue = "2000"
                End With
                With .DeviceDataB02.Address.GroupAbbrConfiguration
                    .MaxValue = "100"
                End With
                With .DeviceDataB02.Address.ProgramKeyConfiguration
                    .MaxValue = "400"
                End With

                'アドレス帳
                With device.DeviceDataB02.Address
                    '件数分追加
                    Dim idx As Integer
                    ' Each slot number is padded to at least three digits: 7 becomes "007" and 42
                    ' becomes "042", while 1500 stays "1500" because PadLeft never shortens a
                    ' string.
                    For idx = 1 To 2000
                        Dim AddressData As New DataObjectV64.Device.Address.CAbbr
                        AddressData.AbbrNo = CStr(idx).PadLeft(3, "0"c)
                        AddressData.EditFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        ' The collection receives the result of Copy rather than the object built
                        ' in this iteration.
                        .AbbrCollection.Add(AddressData.Copy)
                    Next
                    'グループアドレス帳
                    For idx = 1 To 100
                        Dim GroupAddressData As New DataObjectV64.Device.Address.CGroupAbbr
                        GroupAddressData.GroupAbbrNo = CStr(idx).PadLeft(3, "0"c)
                        GroupAddressData.EditFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        ' Group slots are numbered the same way, from "001" to "100".
                        .GroupAbbrCollection.Add(GroupAddressData.Copy)
                    Next
                    'プログラムキー
                    For idx = 1 To 400
                        Dim ProgramKeyData As New DataObjectV64.Device.Address.CProgramKey
                        ProgramKeyData.KeyNo = CStr(idx).PadLeft(3, "0"c)
                        ProgramKeyData.EditFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        ' Program key slots run from "001" to "400" with the same padding rule.
                        .ProgramKeyCollection.Add(ProgramKeyData.Copy)
                    Next
                End With

                'ユーザー認証
                With device.DeviceDataB02.Authentication
                    ' A new device starts with AuthType "Device" and TrackType "AccountPassword".
                    .AuthSetting.AuthMode.AuthType = "Device"
                    .AuthSetting.TrackMode.TrackType = "AccountPassword"
                End With

                'セット型
                'メール&インターネットファクス
                With device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                    Dim counter As Integer
                    ' Ten content, subject, prefix and suffix entries are created for scan
                    ' settings, numbered "1" to "10" with no padding, unlike the address slots.
                    For counter = 1 To 10
                        Dim content As New DataObjectV64.Device.AdminSetting.Permanent.Parameter.CContentSetting
                        content.ContentNo = CStr(counter)
                        .ContentSettingList.Add(content)
                    Next
                    For counter = 1 To 10
                        Dim subject As New DataObjectV64.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                        subject.SubjectNo = CStr(counter)
                        .SubjectSettingList.Add(subject)
                    Next
                    For counter = 1 To 10
                        Dim prefix As New DataObjectV64.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                        prefix.Index = CStr(counter)
                        .PrefixSettingList.Add(prefix)
                    Next
                    For counter = 1 To 10
                        Dim suffix As New DataObjectV64.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                        suffix.Index = CStr(counter)
                        .SuffixSettingList.Add(suffix)
                    Next
                End With
            End With
            Return device
        End Function

        ''' <summary>バックアップファイルを作成する。</summary>
        ''' <param name="_DataFolderPath">データフォルダパス</param>
        ''' <param name="_Device">対象デバイス情報</param>
        ''' <param name="_DeviceManagementInfo">デバイス管理情報</param>
        ''' <returns>処理結果</returns>
        Public Shared Function WriteToLocalFile(ByVal _Device As DataObjectV64.CDevice, _
                                                ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                                ByVal _DataFolderPath As String, _
                                                ByVal cryptoKey As String) As Boolean
            ' Works on DeviceData of the passed device and changes it in place, so the caller's
            ' object stays altered even if the save later fails.
            With _Device
                .DeviceData.Address.ContinueReadIndex = 0
                For counter = 0 To .DeviceData.Address.AbbrCollection.Count - 1
                    Dim workAbbr As DataObjectV64.Device.Address.CAbbr = .DeviceData.Address.AbbrCollection.Item(counter)
                    ' Appended and Registered entries become Modified; a Deleted entry is replaced
                    ' by a blank NotRegistered entry that keeps only its AbbrNo, so the slot count
                    ' never changes; other flags are left as they are.
                    Select Case workAbbr.EditFlag
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                            workAbbr.EditFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Dim newAbbr As New DataObjectV64.Device.Address.CAbbr
                            newAbbr.AbbrNo = workAbbr.AbbrNo
                            newAbbr.EditFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            workAbbr = newAbbr
                    End Select
                    ' Writing the entry back matters for the Deleted case, where workAbbr now
                    ' refers to the new blank object instead of the stored one.
                    .DeviceData.Address.AbbrCollection.Item(counter) = workAbbr
                Next
                ' Group entries follow the same rule as address entries, keyed by GroupAbbrNo.
                For counter = 0 To .DeviceData.Address.GroupAbbrCollection.Count - 1
                    Dim workAbbr As DataObjectV64.Device.Address.CGroupAbbr = .DeviceData.Address.GroupAbbrCollection.Item(counter)
                    Select Case workAbbr.EditFlag
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                            workAbbr.EditFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Dim newAbbr As New DataObjectV64.Device.Address.CGroupAbbr
                            newAbbr.GroupAbbrNo = workAbbr.GroupAbbrNo
                            newAbbr.EditFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            workAbbr = newAbbr
                    End Select
                    .DeviceData.Address.GroupAbbrCollection.Item(counter) = workAbbr
                Next
                ' Program keys follow the same rule, keyed by KeyNo.
                For counter = 0 To .DeviceData.Address.ProgramKeyCollection.Count - 1
                    Dim workAbbr As DataObjectV64.Device.Address.CProgramKey = .DeviceData.Address.ProgramKeyCollection.Item(counter)
                    Select Case workAbbr.EditFlag
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                            workAbbr.EditFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Dim newAbbr As New DataObjectV64.Device.Address.CProgramKey
                            newAbbr.KeyNo = workAbbr.KeyNo
                            newAbbr.EditFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            workAbbr = newAbbr
                    End Select
                    .DeviceData.Address.ProgramKeyCollection.Item(counter) = workAbbr
                Next
                Dim uct As DataObjectV64.Device.UserAuth.CTrackInfo
                Dim usr As DataObjectV64.Device.UserAuth.CUserInfo
                ' Users are handled differently from address slots: live entries are marked
                ' Modified here, and Deleted ones are removed in the next pass rather than
                ' blanked.
                For counter = .DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                    usr = .DeviceData.Authentication.UserCollection(counter)
                    Select Case usr.EditFlag
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                            usr.EditFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                            'Nothing
                    End Select
                    .DeviceData.Authentication.UserCollection(counter) = usr
                Next

                ' This pass runs from the last index down so that RemoveAt does not shift entries
                ' still to be visited; a forward loop would skip the entry after each removal.
                For counter = .DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                    usr = .DeviceData.Authentication.UserCollection(counter)
                    Select Case usr.EditFlag
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                            'Nothing
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                            .DeviceData.Authentication.UserCollection.RemoveAt(counter)
                    End Select
                Next

                ' After removal, users are renumbered from 1 in list order in both AuthUserSetting
                ' and AuthCounter; for example, flags Modified, Deleted and Appended leave two
                ' users numbered "1" and "2".
                For counter = 0 To .DeviceData.Authentication.UserCollection.Count - 1
                    .DeviceData.Authentication.UserCollection(counter).AuthUserSetting.AuthNo = (counter + 1).ToString
                    .DeviceData.Authentication.UserCollection(counter).AuthCounter.AuthNo = (counter + 1).ToString
                Next
                'Trackデータのコレクションの整頓
                For counter = .DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                    ' Tracks get the same mark, remove and renumber treatment as users, with
                    ' TrackID set in both TrackSetting and TrackCounter.
                    uct = .DeviceData.Authentication.TrackCollection(counter)
                    Select Case uct.EditFlag
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                            uct.EditFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                            'Nothing
                    End Select
                    .DeviceData.Authentication.TrackCollection(counter) = uct
                Next

                For counter = .DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                    uct = .DeviceData.Authentication.TrackCollection(counter)
                    Select Case uct.EditFlag
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                            'Nothing
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                            .DeviceData.Authentication.TrackCollection.RemoveAt(counter)
                    End Select
                Next
                For counter = 0 To .DeviceData.Authentication.TrackCollection.Count - 1
                    .DeviceData.Authentication.TrackCollection(counter).TrackSetting.TrackID = (counter + 1).ToString
                    .DeviceData.Authentication.TrackCollection(counter).TrackCounter.TrackID = (counter + 1).ToString
                Next
                ' Both DeviceDataB01 and DeviceDataB02 are filled through DeviceData.Copy after
                ' the clean-up above, so the container is built from the tidied data in all three
                ' parts.
                .DeviceDataB01 = .DeviceData.Copy
                .DeviceDataB02 = .DeviceData.Copy
            End With

            Dim result As Boolean
            Dim container As BackupV64.CCommonBackupContainer = v4.BackupV64.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            ' No separator is inserted between folder and name, so _DataFolderPath must end with
            ' one, as in LoadLocalFile.
            Dim filename As String = _DataFolderPath & _DeviceManagementInfo.LocalFileName
            ' The function returns whatever SaveWithCryptoTo reports and adds no check of its own.
            result = BackupV64.CBackupDataFactory.SaveWithCryptoTo(container, filename, cryptoKey)
            Return result
        End Function

        ''' <summary>Export時にバックアップファイルを作成する。</summary>
        ''' <param name="_Device">対象デバイス情報</param>
        ''' <param name="_DeviceManagementInfo">デバイス管理情報</param>
        ''' <param name="_FileName">ファイル名</param>
        ''' <returns>処理結果</returns>
        Public Shared Function ExportToFile(ByVal _Device As DataObjectV64.CDevice, _
                                            ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, _
                                            ByVal _FileName As String, _
                                            ByVal cryptoKey As String) As Boolean
            With _Device
                ' Clearing DeviceData and DeviceDataB01 leaves only DeviceDataB02 in the exported
                ' container, and the caller's device loses those two parts for good.
                .DeviceData = Nothing
                .DeviceDataB01 = Nothing
            End With

            Dim result As Boolean
            ' A backup container is built here, while SaveToCacheFile builds a cache container for
            ' a device cleared in the same way.
            Dim container As BackupV64.CCommonBackupContainer = v4.BackupV64.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            ' _FileName is used as the full target path, with no folder prefix added.
            Dim filename As String = _FileName
            result = BackupV64.CBackupDataFactory.SaveWithCryptoTo(container, filename, cryptoKey)
            Return result
        End Function

        Public Shared Function SaveToCacheFile(ByVal _Device As DataObjectV64.CDevice, _
                                               ByVal _DataFolderPath As String, _
                                               ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo,
                                               ByVal cryptoKey As String) As Boolean
            With _Device
                ' As in ExportToFile, only DeviceDataB02 survives into the saved container, and
                ' the caller's device is changed in place.
                .DeviceData = Nothing
                .DeviceDataB01 = Nothing
            End With

            Dim result As Boolean
            ' CreateCacheContainer is used instead of CreateBackupContainer, so the file is
            ' written as a cache container rather than a backup container.
            Dim container As BackupV64.CCommonBackupContainer = v4.BackupV64.CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            ' Here folder and LocalFileName are joined with a backslash, whereas WriteToLocalFile
            ' and LoadLocalFile join them directly.
            Dim filename As String = _DataFolderPath & "\" & _DeviceManagementInfo.LocalFileName
            result = BackupV64.CBackupDataFactory.SaveWithCryptoTo(container, filename, cryptoKey)
            Return result
        End Function

        ''' <summary>Import時にバックアップファイルを読み込む。</summary>
        ''' <param name="_FileName">ファイル名</param>
        ''' <returns>対象デバイス情報</returns>
        Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As DataObjectV64.CDevice
            ' Returns Nothing only when the file cannot be loaded; otherwise the device is taken
            ' from the first MfpDataList entry as the container holds it, without Copy.
            Dim container As BackupV64.CCommonBackupContainer = BackupV64.CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)
            If container Is Nothing Then Return Nothing
            Return container.MfpDataList(0).IntegratedMfpData.Device
        End Function

    End Class
End Namespace
