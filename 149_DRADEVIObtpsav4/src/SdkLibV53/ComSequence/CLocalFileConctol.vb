' Reads and writes encrypted backup files that hold a single device's data. Every load and save
' goes through BackupV53.CBackupDataFactory with a key supplied by the caller. Loads unwrap the
' container by taking the device from the first entry of MfpDataList. Saves wrap a device in a
' container built from the converted management info. SaveLocalFile either re-saves an existing
' file under a new key or, given an empty source name, saves a freshly built placeholder device
' from createNewDeviceData. WriteToLocalFile normalizes edit flags and numbering before saving,
' while ExportToFile and SaveToCacheFile clear DeviceData and DeviceDataB01 first.
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace SdkLibV53.ComSequence
''' <summary>
''' Every member is Shared and the class declares no fields, so each call reads or writes its files
''' on its own, with nothing carried between calls.
''' </summary>
Public Class CLocalFileConctol


    ''' <summary>
    ''' Returns True only when a container was saved. With an empty loadFilename no file is read and
    ''' loadCryptoKey goes unused; a Nothing loadFilename throws on the Equals call.
    ''' </summary>
    Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String, ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

        Dim result As Boolean
        Dim saveContainer As BackupV53.CCommonBackupContainer

        If loadFilename.Equals("") Then

            ' A new device built from the management info becomes the saved content, carrying
            ' fixed limits and numbered empty address slots.
            Dim newDevice As DataObjectV53.CDevice = createNewDeviceData(_DeviceManagementInfo)

            saveContainer = BackupV53.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), newDevice)

            result = BackupV53.CBackupDataFactory.SaveWithCryptoTo(saveContainer, saveFileName, saveCryptoKey)

        Else

            ' For a non-empty name, the file is decrypted with loadCryptoKey and, if accepted,
            ' written unchanged to saveFileName under saveCryptoKey.
            saveContainer = BackupV53.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

            If saveContainer Is Nothing Then
                result = False
            ElseIf saveContainer.FileHeader.FileFormatVersion.Equals("4.0") Then
                result = BackupV53.CBackupDataFactory.SaveWithCryptoTo(saveContainer, saveFileName, saveCryptoKey)
            Else
                result = False
            End If
        End If


        Return result

    End Function

    ''' <summary>
    ''' Each level from container down to IntegratedMfpData is checked, so a missing or empty piece
    ''' yields Nothing instead of an exception; the Device property itself is not checked.
    ''' </summary>
    Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As DataObjectV53.CDevice

        Dim saveContainer As BackupV53.CCommonBackupContainer = BackupV53.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

        If saveContainer Is Nothing Then Return Nothing
        If saveContainer.MfpDataList Is Nothing Then Return Nothing
        If saveContainer.MfpDataList.Count = 0 Then Return Nothing
        If saveContainer.MfpDataList(0) Is Nothing Then Return Nothing
        If saveContainer.MfpDataList(0).IntegratedMfpData Is Nothing Then Return Nothing

        ' The Device's Copy result is returned rather than the loaded object itself, unlike
        ' LoadLocalFile and ImportLocalFile.
        Return saveContainer.MfpDataList(0).IntegratedMfpData.Device.Copy

    End Function


    ''' <summary>
    ''' The path is _DataFolderPath and LocalFileName joined with no separator added, so the folder
    ''' path must carry its own trailing separator to reach a file inside it.
    ''' </summary>
    Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal cryptoKey As String) As DataObjectV53.CDevice

        ' An existing but zero-length file returns Nothing without being decrypted; a missing file
        ' is still passed on to LoadFromFileWithCrypto.
        If System.IO.File.Exists(_DataFolderPath + _DeviceManagementInfo.LocalFileName) = True Then
            Dim fi As System.IO.FileInfo
            Dim fileSize As Long
            fi = New System.IO.FileInfo(_DataFolderPath + _DeviceManagementInfo.LocalFileName)
            fileSize = fi.Length
            fi = Nothing

            If fileSize = 0 Then
                Return Nothing
            End If
        End If

        Dim loadContainer As BackupV53.CCommonBackupContainer = BackupV53.CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath + _DeviceManagementInfo.LocalFileName, cryptoKey)

        If loadContainer Is Nothing Then
            Return Nothing
        End If

        ' Returns the first container entry's device as loaded, not a copy.
        Return loadContainer.MfpDataList(0).IntegratedMfpData.Device

    End Function


    ''' <summary>
    ''' Builds a placeholder device. Identity fields come from the management info, support flags
    ''' and capacity limits are fixed, and each address table is filled with numbered empty entries
    ''' marked Appended.
    ''' </summary>
    Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As DataObjectV53.CDevice

        Dim newADevice As New DataObjectV53.CDevice


        With newADevice

            'DeviceManagementInfo

            .HostAddress = _DeviceManagementInfo.HostAddress
            .MacAddress = _DeviceManagementInfo.MacAddress
            .SysName = _DeviceManagementInfo.SysName
            .FWVersion = _DeviceManagementInfo.FWVersion
            ' MarketArea is the one management field stored under DeviceDataB02 rather than
            ' directly on the device.
            .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = _DeviceManagementInfo.MarketArea
            .SysObjectId = _DeviceManagementInfo.SysObjectId
            .ModelName = _DeviceManagementInfo.ModelName


            With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                ' Support flags are stored as the strings "True" and "False": copy, fax, print and
                ' scan are enabled, while Fax2 to Fax4 are disabled.
                .SupportFunction.CopyInfo = Boolean.TrueString
                .SupportFunction.Fax = Boolean.TrueString
                .SupportFunction.Fax2 = Boolean.FalseString
                .SupportFunction.Fax3 = Boolean.FalseString
                .SupportFunction.Fax4 = Boolean.FalseString
                .SupportFunction.Print = Boolean.TrueString
                .SupportFunction.Scan = Boolean.TrueString
            End With

            With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                .LoadingOption.Hdd.Installed = Boolean.TrueString
            End With


            ' These maximums match the loop counts below: 2000 abbreviations, 100 group
            ' abbreviations and 400 program keys. MaxEntry 1000 has no matching loop in this
            ' method.
            .DeviceDataB02.Authentication.AuthCapability.MaxEntry = "1000"
            .DeviceDataB02.Address.AbbrConfiguration.MaxValue = "2000"
            .DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue = "100"
            .DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue = "400"
        End With


        With newADevice.DeviceDataB02.Address

            Dim abbrIndex As Integer
            ' D3 pads to at least three digits, so 1 becomes "001", 99 becomes "099" and 2000
            ' stays "2000"; the same numbering is used for group abbreviations and program keys.
            For abbrIndex = 1 To 2000
                Dim newAbbr As New DataObjectV53.Device.Address.CAbbr
                newAbbr.AbbrNo = abbrIndex.ToString("D3")
                newAbbr.EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                ' Each collection receives the Copy of the new entry rather than the entry object
                ' itself.
                .AbbrCollection.Add(newAbbr.Copy)
            Next

            Dim groupAbbrIndex As Integer
            For groupAbbrIndex = 1 To 100
                Dim newGroupAbbr As New DataObjectV53.Device.Address.CGroupAbbr
                newGroupAbbr.GroupAbbrNo = groupAbbrIndex.ToString("D3")
                newGroupAbbr.EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                .GroupAbbrCollection.Add(newGroupAbbr.Copy)
            Next

            Dim programkeyIndex As Integer
            For programkeyIndex = 1 To 400
                Dim newProgramKey As New DataObjectV53.Device.Address.CProgramKey
                newProgramKey.KeyNo = programkeyIndex.ToString("D3")
                newProgramKey.EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                .ProgramKeyCollection.Add(newProgramKey.Copy)
            Next
        End With

        With newADevice.DeviceDataB02.Authentication
            ' Authentication and tracking modes are set as fixed type strings.
            .AuthSetting.AuthMode.AuthType = "Device"
            .AuthSetting.TrackMode.TrackType = "AccountPassword"
        End With

        With newADevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
            Dim ContentSettingListIndex As Integer
            ' The scan content, subject, prefix and suffix lists each get ten entries numbered "1"
            ' to "10" with plain ToString, without the zero padding used for address numbers.
            For ContentSettingListIndex = 1 To 10
                Dim newContentSetting As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CContentSetting

                newContentSetting.ContentNo = ContentSettingListIndex.ToString
                .ContentSettingList.Add(newContentSetting)
            Next

            Dim SubjectSettingListIndex As Integer
            For SubjectSettingListIndex = 1 To 10
                Dim newSubjectSetting As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CSubjectSetting

                newSubjectSetting.SubjectNo = SubjectSettingListIndex.ToString

                .SubjectSettingList.Add(newSubjectSetting)
            Next

            Dim PrefixSettingListIndex As Integer
            For PrefixSettingListIndex = 1 To 10
                Dim newPrefixSetting As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CPrefixSetting

                newPrefixSetting.Index = PrefixSettingListIndex.ToString

                .PrefixSettingList.Add(newPrefixSetting)
            Next

            Dim SuffixSettingListIndex As Integer
            For SuffixSettingListIndex = 1 To 10
                Dim newSuffixSetting As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CSuffixSetting

                newSuffixSetting.Index = SuffixSettingListIndex.ToString

                .SuffixSettingList.Add(newSuffixSetting)
            Next
        End With


        Return newADevice


    End Function

    ''' <summary>
    ''' Normalizes the device and then saves it, so the collections reached through _Device are
    ''' modified directly, including removal of deleted users and tracks and their renumbering.
    ''' </summary>
    Public Shared Function WriteToLocalFile(ByVal _Device As DataObjectV53.CDevice, ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal cryptoKey As String) As Boolean


        With _Device.DeviceData.Address
            Dim addressIndex As Integer

            ' Registered or NotRegistered entries become Modified. A Deleted entry is replaced by
            ' a blank entry that keeps only its AbbrNo and is marked Appended, so the slot stays
            ' in the table. Any other flag is left alone.
            For addressIndex = 0 To .AbbrCollection.Count - 1
                Dim abbrObject As DataObjectV53.Device.Address.CAbbr = _Device.DeviceData.Address.AbbrCollection.Item(addressIndex)
                Select Case abbrObject.EditFlag
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        abbrObject.EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Dim copyData As New DataObjectV53.Device.Address.CAbbr
                        copyData.AbbrNo = abbrObject.AbbrNo
                        copyData.EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                        abbrObject = copyData
                    Case Else
                End Select
                ' Writing back by index is what puts the replacement object for a Deleted entry
                ' into the collection.
                _Device.DeviceData.Address.AbbrCollection.Item(addressIndex) = abbrObject
            Next


            ' Group abbreviations follow the same flag rules, keyed by GroupAbbrNo.
            For addressIndex = 0 To .GroupAbbrCollection.Count - 1
                Dim groupabbrObject As DataObjectV53.Device.Address.CGroupAbbr = _Device.DeviceData.Address.GroupAbbrCollection.Item(addressIndex)
                Select Case groupabbrObject.EditFlag
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        groupabbrObject.EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Dim copyData As New DataObjectV53.Device.Address.CGroupAbbr
                        copyData.GroupAbbrNo = groupabbrObject.GroupAbbrNo
                        copyData.EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                        groupabbrObject = copyData
                    Case Else
                End Select
                _Device.DeviceData.Address.GroupAbbrCollection.Item(addressIndex) = groupabbrObject
            Next


            ' Program keys follow the same flag rules, keyed by KeyNo.
            For addressIndex = 0 To .ProgramKeyCollection.Count - 1
                Dim programkeyObject As DataObjectV53.Device.Address.CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection.Item(addressIndex)
                Select Case programkeyObject.EditFlag
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        programkeyObject.EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Dim copyData As New DataObjectV53.Device.Address.CProgramKey
                        copyData.KeyNo = programkeyObject.KeyNo
                        copyData.EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                        programkeyObject = copyData
                    Case Else
                End Select
                _Device.DeviceData.Address.ProgramKeyCollection.Item(addressIndex) = programkeyObject
            Next
        End With


        Dim index As Integer
        ' Modified is listed too but maps to itself, so only Registered and NotRegistered users
        ' change here; Deleted users are kept for the removal pass that follows.
        For index = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
            Dim UserItem As DataObjectV53.Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(index)
            With UserItem
                Select Case .EditFlag
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                        .EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Else
                End Select
                _Device.DeviceData.Authentication.UserCollection.Item(index) = UserItem
            End With
        Next

        ' Deleted users are removed walking from the end, so RemoveAt never shifts an index the
        ' loop has yet to visit.
        For index = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1

            Dim UserItem As DataObjectV53.Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection.Item(index)
            With UserItem
                Select Case .EditFlag
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                        _Device.DeviceData.Authentication.UserCollection.RemoveAt(index)
                    Case Else
                End Select
            End With
        Next


        Dim userItemIndex As Integer
        ' Remaining users are renumbered from 1 in list order on both AuthUserSetting and
        ' AuthCounter. With users A, B and C and B deleted, A gets "1" and C gets "2".
        For userItemIndex = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1

            _Device.DeviceData.Authentication.UserCollection.Item(userItemIndex).AuthUserSetting.AuthNo = ((userItemIndex + 1).ToString)

            _Device.DeviceData.Authentication.UserCollection.Item(userItemIndex).AuthCounter.AuthNo = ((userItemIndex + 1).ToString)


        Next


        ' Tracks get the same flag change, backward removal and renumbering as users, with TrackID
        ' taking the place of AuthNo.
        For index = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
            Dim TrackItem As DataObjectV53.Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection.Item(index)
            With TrackItem
                Select Case .EditFlag
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                        .EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Else
                End Select
                _Device.DeviceData.Authentication.TrackCollection.Item(index) = TrackItem
            End With
        Next


        For index = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
            Dim TrackItem As DataObjectV53.Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection.Item(index)
            With TrackItem
                Select Case .EditFlag
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                        _Device.DeviceData.Authentication.TrackCollection.RemoveAt(index)
                    Case Else
                End Select
            End With
        Next

        Dim TrackItemIndex As Integer
        For TrackItemIndex = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
            _Device.DeviceData.Authentication.TrackCollection.Item(TrackItemIndex).TrackSetting.TrackID = (TrackItemIndex + 1).ToString
            _Device.DeviceData.Authentication.TrackCollection.Item(TrackItemIndex).TrackCounter.TrackID = (TrackItemIndex + 1).ToString
        Next

        Dim _InputDevice As DataObjectV53.CDevice

        _InputDevice = _Device

        ' DeviceDataB01 and DeviceDataB02 are both set to copies of the now normalized DeviceData,
        ' so all three carry the same content when the container is built.
        _InputDevice.DeviceDataB01 = _InputDevice.DeviceData.Copy
        _InputDevice.DeviceDataB02 = _InputDevice.DeviceData.Copy

        Dim saveCon As BackupV53.CCommonBackupContainer = BackupV53.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _InputDevice)

        Dim result As Boolean
        ' No separator is inserted between folder and file name, matching LoadLocalFile, so the
        ' two methods address the same file.
        Dim filename As String = _DataFolderPath + _DeviceManagementInfo.LocalFileName

        result = BackupV53.CBackupDataFactory.SaveWithCryptoTo(saveCon, filename, cryptoKey)

        Return result

    End Function

    ''' <summary>
    ''' Writes the device to any given file name. DeviceData and DeviceDataB01 are set to Nothing
    ''' first, which leaves DeviceDataB02 as the only one of the three still set when the container
    ''' is built.
    ''' </summary>
    Public Shared Function ExportToFile(ByVal _Device As DataObjectV53.CDevice, ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _FileName As String, ByVal cryptoKey As String) As Boolean

        Dim _InputDevice As DataObjectV53.CDevice

        _InputDevice = _Device
        _Device.DeviceData = Nothing
        _Device.DeviceDataB01 = Nothing
        Dim saveCon As BackupV53.CCommonBackupContainer = BackupV53.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _InputDevice)

        Dim result As Boolean
        Dim filename As String = _FileName

        result = BackupV53.CBackupDataFactory.SaveWithCryptoTo(saveCon, filename, cryptoKey)

        Return result

    End Function
    ''' <summary>
    ''' Works like ExportToFile, but builds a cache container instead of a backup container and
    ''' writes it under the data folder.
    ''' </summary>
    Public Shared Function SaveToCacheFile(ByVal _Device As DataObjectV53.CDevice, ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal cryptoKey As String) As Boolean

        Dim _InputDevice As DataObjectV53.CDevice

        _InputDevice = _Device
        _Device.DeviceData = Nothing
        _Device.DeviceDataB01 = Nothing
        Dim saveCon As BackupV53.CCommonBackupContainer = BackupV53.CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _InputDevice)

        Dim result As Boolean
        ' A backslash is inserted here, unlike in WriteToLocalFile and LoadLocalFile, so a folder
        ' path that already ends in one yields a doubled separator.
        Dim filename As String = _DataFolderPath + "\" + _DeviceManagementInfo.LocalFileName

        result = BackupV53.CBackupDataFactory.SaveWithCryptoTo(saveCon, filename, cryptoKey)

        Return result

    End Function


    ''' <summary>
    ''' Loads an encrypted file by its full name and returns its first entry's device as loaded;
    ''' unlike LoadLocalFile, it has no zero-length file check.
    ''' </summary>
    Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As DataObjectV53.CDevice
        Dim loadCon As BackupV53.CCommonBackupContainer = BackupV53.CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)

        If loadCon Is Nothing Then
            Return Nothing
        End If

        Return loadCon.MfpDataList(0).IntegratedMfpData.Device

    End Function


End Class
End Namespace
