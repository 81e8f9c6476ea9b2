' Reads and writes encrypted device backup files through CBackupDataFactory, turning them into
' CDevice objects and back. The class holds no state, so every shared method works only from its
' arguments and the files they name, and calls need no set order. The load paths decrypt a
' container with a key and take the device from the first entry of its MfpDataList. The save paths
' build a container from CConvertUtil's conversion of the CDeviceManagementInfo plus the device,
' then encrypt it to disk. Before saving, WriteToLocalFile normalizes edit flags and numbering,
' while ExportToFile and SaveToCacheFile clear parts of the device. SaveLocalFile either seeds a
' template from createNewDeviceData or re-saves an existing version 4.0 file.
Imports DRADEVIO.bt.psa.v4.BackupV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace SdkLibV69.ComSequence
Public Class CLocalFileConctol


    ''' <summary>
    ''' LoadLocalFile
    ''' </summary>
    ''' <param name="_DataFolderPath">DataFolder</param>
    ''' <param name="_DeviceManagementInfo">DeviceManagementInfo</param>
    ''' <returns>localFile.bin</returns>
    ''' <remarks>localFile.bin</remarks>
    Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal cryptoKey As String) As CDevice


        ' The path joins the folder string directly to LocalFileName, so the folder must already
        ' end with a separator, and WriteToLocalFile builds the same path. An existing but empty
        ' file returns Nothing without any decrypting. A missing file falls through to the loader
        ' below, and its result decides the return.
        If System.IO.File.Exists(_DataFolderPath & _DeviceManagementInfo.LocalFileName) Then
            Dim info As New System.IO.FileInfo(_DataFolderPath & _DeviceManagementInfo.LocalFileName)
            Dim length As Long = info.Length
            info = Nothing
            If length = 0 Then
                Return Nothing
            End If
        End If

        Dim BackupData = CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)
        If BackupData Is Nothing Then
            Return Nothing
        End If

        ' This assumes a non-empty MfpDataList whose first entry has IntegratedMfpData, with none
        ' of the guards GetDeviceData applies. It returns the stored Device itself rather than its
        ' Copy.
        Return BackupData.MfpDataList.Item(0).IntegratedMfpData.Device
    End Function

    ''' <summary>
    ''' SaveLocalFile
    ''' </summary>
    ''' <param name="loadFilename"></param>
    ''' <param name="loadCryptoKey"></param>
    ''' <param name="saveFileName"></param>
    ''' <param name="saveCryptoKey"></param>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <returns></returns>
    Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        ' An empty source name means there is no backup yet, so a template device is built from
        ' the management info and saved straight to saveFileName with saveCryptoKey. loadFilename
        ' must not be Nothing, because Equals is called on it.
        If loadFilename.Equals("") Then
            Dim Device = createNewDeviceData(_DeviceManagementInfo)
            Dim backupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), Device)
            Dim result = CBackupDataFactory.SaveWithCryptoTo(backupContainer, saveFileName, saveCryptoKey)
            Return result
        Else
            ' Otherwise the existing file is decrypted with loadCryptoKey and, if it loads,
            ' written unchanged under saveFileName with saveCryptoKey. This re-keys or relocates
            ' the backup.
            Dim backupContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
            If backupContainer Is Nothing Then
                Return False
            End If
            ' Only a header version exactly equal to the string "4.0" is re-saved. Any other
            ' value, such as "3.0" or "4.00", returns False and writes nothing.
            If backupContainer.FileHeader.FileFormatVersion.Equals("4.0") Then
                Dim result = CBackupDataFactory.SaveWithCryptoTo(backupContainer, saveFileName, saveCryptoKey)
                Return result

            Else
                Return False
            End If


        End If
    End Function
    ''' <summary>
    ''' GetDevicedata
    ''' </summary>
    ''' <param name="loadFilename"></param>
    ''' <param name="loadCryptoKey"></param>
    ''' <returns></returns>
    Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As CDevice

        ' Each level from the container down to IntegratedMfpData is checked, so an unreadable or
        ' empty file returns Nothing instead of throwing. The Device itself is not checked before
        ' Copy is called on it.
        Dim backupContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
        If backupContainer Is Nothing Then
            Return Nothing
        End If
        If backupContainer.MfpDataList Is Nothing Then
            Return Nothing
        End If
        If backupContainer.MfpDataList.Count = 0 Then
            Return Nothing
        End If
        If backupContainer.MfpDataList(0) Is Nothing Then
            Return Nothing
        End If
        If backupContainer.MfpDataList(0).IntegratedMfpData Is Nothing Then
            Return Nothing
        End If

        ' Returns what Device.Copy gives, whereas LoadLocalFile and ImportLocalFile hand back the
        ' stored Device.
        Return backupContainer.MfpDataList(0).IntegratedMfpData.Device.Copy
    End Function

    ''' <summary>
    ''' 新しい機種の場合
    ''' </summary>
    ''' <param name="_DeviceManagementInfo"></param>
    ''' <remarks></remarks>
    Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As CDevice

        ' Builds the template SaveLocalFile uses for a device with no backup yet. Identity fields
        ' come from the management info, and all other data goes into DeviceDataB02, the part that
        ' ExportToFile and SaveToCacheFile keep. The nested objects reached below must already
        ' exist on a new CDevice, since nothing here creates them.
        Dim newDeviceData As New CDevice

        With newDeviceData
            .HostAddress = _DeviceManagementInfo.HostAddress
            .MacAddress = _DeviceManagementInfo.MacAddress
            .SysName = _DeviceManagementInfo.SysName
            .FWVersion = _DeviceManagementInfo.FWVersion
            .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = _DeviceManagementInfo.MarketArea
            .SysObjectId = _DeviceManagementInfo.SysObjectId
            .ModelName = _DeviceManagementInfo.ModelName
            With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                ' Support flags are stored as the strings from Boolean.TrueString and FalseString,
                ' not as Boolean values. Copy, Fax, Print, Scan and an installed HDD are marked
                ' True, and Fax2 to Fax4 are marked False.
                .SupportFunction.CopyInfo = Boolean.TrueString
                .SupportFunction.Fax = Boolean.TrueString
                .SupportFunction.Fax2 = Boolean.FalseString
                .SupportFunction.Fax3 = Boolean.FalseString
                .SupportFunction.Fax4 = Boolean.FalseString
                .SupportFunction.Print = Boolean.TrueString
                .SupportFunction.Scan = Boolean.TrueString
                .LoadingOption.Hdd.Installed = Boolean.TrueString

            End With
            ' These capacity strings match the slot counts the loops below create: 2000
            ' abbreviations, 100 groups and 400 program keys. Changing one without the matching
            ' loop bound leaves a list and its declared maximum out of step.
            .DeviceDataB02.Authentication.AuthCapability.MaxEntry = "1000"
            .DeviceDataB02.Address.AbbrConfiguration.MaxValue = "2000"
            .DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue = "100"
            .DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue = "400"
        End With

        Dim addr As CAddress
        addr = newDeviceData.DeviceDataB02.Address
        ' Pre-fills every abbreviation slot as NotRegistered. D3 pads to at least three digits, so
        ' 7 becomes "007", 100 stays "100" and 2000 becomes "2000". A Copy of each new entry is
        ' added, and the group and program key loops follow the same pattern.
        For i As Integer = 1 To 2000
            Dim abbr As CAbbr = New CAbbr
            abbr.AbbrNo = i.ToString("D3")
            abbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered
            addr.AbbrCollection.Add(abbr.Copy)
        Next

        For i As Integer = 1 To 100
            Dim gabbr As CGroupAbbr = New CGroupAbbr
            gabbr.GroupAbbrNo = i.ToString("D3")
            gabbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered
            addr.GroupAbbrCollection.Add(gabbr.Copy)
        Next

        For i As Integer = 1 To 400
            Dim pkey As CProgramKey = New CProgramKey
            pkey.KeyNo = i.ToString("D3")
            pkey.EditFlag = CEnumDefine.EEditFlag.NotRegistered
            addr.ProgramKeyCollection.Add(pkey.Copy)
        Next

        Dim auth As CAuthentication
        auth = newDeviceData.DeviceDataB02.Authentication
        '20110620 ユーザ認証のサポート機能 追加 Start
        auth.AuthSetting.AuthMode.AuthType = "Device"
        auth.AuthSetting.TrackMode.TrackType = "AccountPassword"
        '20110620 ユーザ認証のサポート機能 追加 End


        With newDeviceData.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan

            'Content
            For i As Integer = 1 To 10
                ' Ten entries each are created for content, subject, prefix and suffix settings,
                ' numbered "1" to "10" without the zero padding used for address slots.
                Dim _ContentSetting As New CContentSetting
                _ContentSetting.ContentNo = i.ToString
                .ContentSettingList.Add(_ContentSetting)
            Next

            'Subject
            For i As Integer = 1 To 10
                Dim _SubjectSetting As New CSubjectSetting
                _SubjectSetting.SubjectNo = i.ToString
                .SubjectSettingList.Add(_SubjectSetting)
            Next

            'Prefix
            For i As Integer = 1 To 10
                Dim _PrefixSetting As New CPrefixSetting
                _PrefixSetting.Index = i.ToString
                .PrefixSettingList.Add(_PrefixSetting)
            Next

            'Suffix
            For i As Integer = 1 To 10
                Dim _SuffixSetting As New CSuffixSetting
                _SuffixSetting.Index = i.ToString
                .SuffixSettingList.Add(_SuffixSetting)
            Next
        End With

        Return newDeviceData

    End Function

    ''' <summary>
    ''' WriteToLocalFile
    ''' </summary>
    ''' <param name="_Device">_Device</param>
    ''' <param name="_DeviceManagementInfo">_DeviceManagementInfo</param>
    ''' <param name="_DataFolderPath">_DataFolderPath</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function WriteToLocalFile(ByVal _Device As CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                                          ByVal _DataFolderPath As String, _
                                          ByVal cryptoKey As String) As Boolean

        ' ld_device refers to the same object as _Device, so the flag changes, removals and
        ' B01/B02 assignments below all reach the container saved at the end. The caller's device
        ' is therefore changed in place.
        Dim ld_device = _Device
        With _Device


            '編集フラグのリセット
            '各項目のステータス設定
            '追加フラグを削除
            '変更フラグは取り払う
            '削除フラグは物理削除
            For i As Integer = 0 To .DeviceData.Address.AbbrCollection.Count - 1
                ' Address slots are never removed, only reset. Registered or Appended becomes
                ' Modified, Deleted is replaced by a blank entry with the same number flagged
                ' NotRegistered, and NotRegistered or Modified stay as they are. For example, slot
                ' "012" flagged Deleted is saved as an empty "012" slot.
                Dim abbr = .DeviceData.Address.AbbrCollection(i)
                Select Case abbr.EditFlag
                    Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended
                        abbr.EditFlag = CEnumDefine.EEditFlag.Modified
                    Case CEnumDefine.EEditFlag.Deleted
                        Dim addAbbr As New CAbbr
                        addAbbr.AbbrNo = abbr.AbbrNo
                        addAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered
                        abbr = addAbbr
                End Select
                .DeviceData.Address.AbbrCollection(i) = abbr
            Next

            ' Group slots follow the same reset rules, keyed by GroupAbbrNo.
            For i As Integer = 0 To .DeviceData.Address.GroupAbbrCollection.Count - 1
                Dim groupAbbr = .DeviceData.Address.GroupAbbrCollection.Item(i)
                Select Case groupAbbr.EditFlag
                    Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended
                        groupAbbr.EditFlag = CEnumDefine.EEditFlag.Modified
                    Case CEnumDefine.EEditFlag.Deleted
                        Dim addAbbr As New CGroupAbbr
                        addAbbr.GroupAbbrNo = groupAbbr.GroupAbbrNo
                        addAbbr.EditFlag = CEnumDefine.EEditFlag.NotRegistered
                        groupAbbr = addAbbr
                End Select
                .DeviceData.Address.GroupAbbrCollection.Item(i) = groupAbbr
            Next

            ' Program key slots follow the same reset rules, keyed by KeyNo.
            For i As Integer = 0 To .DeviceData.Address.ProgramKeyCollection.Count - 1
                Dim key As CProgramKey = .DeviceData.Address.ProgramKeyCollection.Item(i)
                Select Case key.EditFlag
                    Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended
                        key.EditFlag = CEnumDefine.EEditFlag.Modified
                    Case CEnumDefine.EEditFlag.Deleted
                        Dim addkey As New CProgramKey
                        addkey.KeyNo = key.KeyNo
                        addkey.EditFlag = CEnumDefine.EEditFlag.NotRegistered
                        key = addkey
                End Select
                .DeviceData.Address.ProgramKeyCollection.Item(i) = key
            Next


            '各項目のステータス設定
            '追加フラグを削除
            '変更フラグは取り払う
            '削除フラグは物理削除
            '20110601 ここに入るのは機器から取得できたユーザデータだけ
            Dim _userDb As CUserInfo
            ' Unlike address slots, users flagged Registered, Appended or Modified all end as
            ' Modified here, and Deleted users are removed outright by the next loop.
            For i As Integer = .DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                _userDb = .DeviceData.Authentication.UserCollection.Item(i)
                Select Case _userDb.EditFlag
                    Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                        _userDb.EditFlag = CEnumDefine.EEditFlag.Modified
                End Select
                .DeviceData.Authentication.UserCollection.Item(i) = _userDb
            Next

            ' The loop walks from the end so that RemoveAt shifts only entries already visited. A
            ' forward walk would skip the entry after each removal and overrun the shrinking
            ' count.
            For i As Integer = .DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1

                _userDb = .DeviceData.Authentication.UserCollection(i)
                Select Case _userDb.EditFlag
                    '20110601 削除されてた場合
                    Case CEnumDefine.EEditFlag.Deleted
                        .DeviceData.Authentication.UserCollection.RemoveAt(i)
                End Select
            Next
            '1から始まる連番の設定
            For i As Integer = 0 To .DeviceData.Authentication.UserCollection.Count - 1
                ' AuthNo is rewritten as 1-based positions in both the user setting and its
                ' counter, so the two stay paired. For example, users A, B (Deleted) and C end as
                ' A with "1" and C with "2".
                .DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo = (i + 1).ToString()
                .DeviceData.Authentication.UserCollection.Item(i).AuthCounter.AuthNo = (i + 1).ToString()
            Next

            Dim track As CTrackInfo
            ' Tracking entries follow the same rules as users: flags collapse to Modified, Deleted
            ' entries are removed walking backward, and TrackID is renumbered from 1 in both
            ' setting and counter.
            For i As Integer = .DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                track = .DeviceData.Authentication.TrackCollection.Item(i)
                Select Case track.EditFlag
                    Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                        track.EditFlag = CEnumDefine.EEditFlag.Modified
                End Select
                .DeviceData.Authentication.TrackCollection.Item(i) = track
            Next

            For i As Integer = .DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                track = .DeviceData.Authentication.TrackCollection.Item(i)
                Select Case track.EditFlag
                    Case CEnumDefine.EEditFlag.Deleted
                        .DeviceData.Authentication.TrackCollection.RemoveAt(i)
                End Select
            Next
            '1から始まる連番の設定
            For i As Integer = 0 To .DeviceData.Authentication.TrackCollection.Count - 1
                .DeviceData.Authentication.TrackCollection.Item(i).TrackSetting.TrackID = (i + 1).ToString()
                .DeviceData.Authentication.TrackCollection.Item(i).TrackCounter.TrackID = (i + 1).ToString()
            Next

            ' Both backup slots are overwritten with what DeviceData.Copy returns, so the saved
            ' device carries the normalized data in DeviceData, DeviceDataB01 and DeviceDataB02.
            _Device.DeviceDataB01 = _Device.DeviceData.Copy
            _Device.DeviceDataB02 = _Device.DeviceData.Copy
            Dim backupContainter = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), ld_device)

            ' This is the same unseparated path LoadLocalFile reads, so a file written here is the
            ' one that method loads back.
            Dim filePath = _DataFolderPath & _DeviceManagementInfo.LocalFileName
            Dim result = CBackupDataFactory.SaveWithCryptoTo(backupContainter, filePath, cryptoKey)
            Return result
        End With

    End Function

    ''' <summary>
    ''' ExportToFile
    ''' </summary>
    ''' <param name="_Device">_Device</param>
    ''' <param name="_FileName">_FileName</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ExportToFile(ByVal _Device As CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                                        ByVal _FileName As String, _
                                        ByVal cryptoKey As String) As Boolean

        Dim ld_device = _Device
        With _Device


            ' DeviceData and DeviceDataB01 are cleared on the caller's own object before saving.
            ' Only DeviceDataB02 and the other fields are written, and the caller's device stays
            ' without the two cleared parts afterwards.
            _Device.DeviceData = Nothing
            _Device.DeviceDataB01 = Nothing

            Dim backupContainter = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), ld_device)

            Dim filePath = _FileName
            Dim result = CBackupDataFactory.SaveWithCryptoTo(backupContainter, filePath, cryptoKey)
            Return result
        End With

    End Function

    ''' <summary>
    ''' Saves the same reduced device as ExportToFile, but through CreateCacheContainer. The path
    ''' puts a backslash between folder and file name, unlike LoadLocalFile and WriteToLocalFile,
    ''' which join them directly.
    ''' </summary>
    Public Shared Function SaveToCacheFile(ByVal _Device As CDevice, ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal cryptoKey As String) As Boolean
        Dim ld_device = _Device
        With _Device


            ' As in ExportToFile, the caller's device loses these two parts for good.
            _Device.DeviceData = Nothing
            _Device.DeviceDataB01 = Nothing

            Dim backupContainter = CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), ld_device)

            Dim filePath = _DataFolderPath & "\" & _DeviceManagementInfo.LocalFileName
            Dim result = CBackupDataFactory.SaveWithCryptoTo(backupContainter, filePath, cryptoKey)
            Return result
        End With
    End Function

    ''' <summary>
    ''' ImportLocalFile
    ''' </summary>
    ''' <param name="_FileName">_FileName</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As CDevice


        ' Loads any named file with the given key and returns the first device it holds. There is
        ' no format-version check as in SaveLocalFile, and the code assumes a non-empty
        ' MfpDataList with IntegratedMfpData present.
        Dim backupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)
        If backupContainer Is Nothing Then
            Return Nothing
        End If
        Return backupContainer.MfpDataList(0).IntegratedMfpData.Device

    End Function


End Class
End Namespace
