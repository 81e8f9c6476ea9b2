' Moves device data between memory and encrypted backup files through CBackupDataFactory. The
' loaders read a container with a crypto key and return the device held in its first MFP entry.
' The writers wrap a device and its converted management info in a backup or cache container and
' save it encrypted. When no source file is given, SaveLocalFile first builds a blank device with
' fixed capacities and empty address, group, program key and scan slots. WriteToLocalFile rewrites
' edit flags and renumbers users and cards before it saves, and several writers change the device
' object they are given.
Imports Microsoft.VisualBasic
Imports System
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.BackupV62
Imports DRADEVIO.bt.psa.v4.DataConvertV62

Namespace SdkLibV62.ComSequence
    Public Class CLocalFileConctol

        ''' <summary>
        ''' An empty loadFilename creates a new file from a blank device; any other name re-saves an
        ''' existing file under a new name and key. loadFilename must not be Nothing, because Equals
        ''' is called on it.
        ''' </summary>
        Public Shared Function SaveLocalFile( _
                        ByVal loadFilename As String, _
                        ByVal loadCryptoKey As String, _
                        ByVal saveFileName As String, _
                        ByVal saveCryptoKey As String, _
                        ByVal _DeviceManagementInfo As CDeviceManagementInfo _
                        ) As Boolean
            Dim rtn As Boolean
            If loadFilename.Equals("") Then
                Dim Device As CDevice = createNewDeviceData(_DeviceManagementInfo)
                ' On this path the blank device is saved under saveCryptoKey, and loadCryptoKey is
                ' not used.
                Dim Acon As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), Device)
                rtn = CBackupDataFactory.SaveWithCryptoTo(Acon, saveFileName, saveCryptoKey)
            Else
                Dim tmp As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
                If tmp Is Nothing Then
                    rtn = False
                Else
                    ' Only a header whose format version equals "4.0" is re-encrypted; any other
                    ' version, like a file that fails to load, returns False without writing
                    ' anything.
                    If tmp.FileHeader.FileFormatVersion.Equals("4.0") Then
                        rtn = CBackupDataFactory.SaveWithCryptoTo(tmp, saveFileName, saveCryptoKey)
                    Else
                        rtn = False
                    End If
                End If
            End If

            Return rtn
        End Function

        ''' <summary>
        ''' Checks each link from the container down to the first entry's integrated data and
        ''' returns Nothing at the first missing one. Unlike LoadLocalFile and ImportLocalFile, the
        ''' device it returns comes from Copy.
        ''' </summary>
        Public Shared Function GetDeviceData( _
                ByVal loadFilename As String, _
                ByVal loadCryptoKey As String _
                ) As CDevice
            Dim Container As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
            If Container Is Nothing Then Return Nothing
            If Container.MfpDataList Is Nothing Then Return Nothing
            If Container.MfpDataList.Count = 0 Then Return Nothing
            If Container.MfpDataList(0) Is Nothing Then Return Nothing
            If Container.MfpDataList(0).IntegratedMfpData Is Nothing Then Return Nothing

            Return Container.MfpDataList(0).IntegratedMfpData.Device.Copy
        End Function

        ''' <summary>
        ''' The path joins the folder and LocalFileName with no separator, so _DataFolderPath must
        ''' already end with one, unlike SaveToCacheFile, which inserts a backslash.
        ''' </summary>
        Public Shared Function [LoadLocalFile]( _
                            ByVal _DataFolderPath As String, _
                            ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                            ByVal cryptoKey As String _
                            ) As CDevice
            ' An existing empty file yields Nothing without an attempt to decrypt it; a missing
            ' file falls through to the loader, whose Nothing result is returned.
            If System.IO.File.Exists(_DataFolderPath & _DeviceManagementInfo.LocalFileName) Then
                Dim fi As New System.IO.FileInfo(_DataFolderPath & _DeviceManagementInfo.LocalFileName)
                Dim fileSize As Long = fi.Length
                fi = Nothing
                If fileSize = 0 Then
                    Return Nothing
                End If
            End If


            Dim Container As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)
            If Container Is Nothing Then Return Nothing

            ' Unlike GetDeviceData, only a failed load is checked before the first entry is
            ' indexed.
            Return Container.MfpDataList(0).IntegratedMfpData.Device
        End Function

        ''' <summary>
        ''' Builds a placeholder device from the management info alone. Identity fields are copied,
        ''' support flags are set as Boolean strings, and the capacities are fixed. The collections
        ''' are then filled to match: 2000 addresses, 100 groups and 400 program keys, each
        ''' NotRegistered, plus 10 slots each for scan content, subject, prefix and suffix settings.
        ''' All of this is written into DeviceDataB02.
        ''' </summary>
        Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As CDevice
            Dim newDevice As New CDevice
            With newDevice
                .HostAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .SysName = _DeviceManagementInfo.SysName
                .FWVersion = _DeviceManagementInfo.FWVersion

                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
                    .MarketArea = _DeviceManagementInfo.MarketArea
                End With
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
                With .DeviceDataB02.Authentication.AuthCapability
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
            End With

            With newDevice.DeviceDataB02.Address
                For index As Integer = 1 To 2000
                    Dim tmp As New CAbbr
                    ' D3 pads to at least three digits, so 7 becomes "007" while 1000 stays
                    ' "1000".
                    tmp.AbbrNo = index.ToString("D3")
                    tmp.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    .AbbrCollection.Add(tmp.Copy)
                Next
                For index As Integer = 1 To 100
                    Dim tmp As New CGroupAbbr
                    tmp.GroupAbbrNo = index.ToString("D3")
                    tmp.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    .GroupAbbrCollection.Add(tmp.Copy)
                Next
                For index As Integer = 1 To 400
                    Dim tmp As New CProgramKey
                    tmp.KeyNo = index.ToString("D3")
                    tmp.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    .ProgramKeyCollection.Add(tmp.Copy)
                Next
            End With

            With newDevice.DeviceDataB02.Authentication
                .AuthSetting.AuthMode.AuthType = "Device"
                .AuthSetting.TrackMode.TrackType = "AccountPassword"
            End With

            With newDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                For index As Integer = 1 To 10
                    Dim setting As New Device.AdminSetting.Permanent.Parameter.CContentSetting
                    ' Scan slot numbers are plain and unpadded, running from "1" to "10".
                    setting.ContentNo = index.ToString
                    .ContentSettingList.Add(setting)

                Next
                For index As Integer = 1 To 10
                    Dim setting As New Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                    setting.SubjectNo = index.ToString
                    .SubjectSettingList.Add(setting)
                Next
                For index As Integer = 1 To 10
                    Dim setting As New Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                    setting.Index = index.ToString
                    .PrefixSettingList.Add(setting)
                Next
                For index As Integer = 1 To 10
                    Dim setting As New Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                    setting.Index = index.ToString
                    .SuffixSettingList.Add(setting)
                Next

            End With

            Return newDevice
        End Function


        ''' <summary>
        ''' Resets the working data set DeviceData to a baseline before saving. Address, group and
        ''' program key slots are kept: Registered or Modified entries become Deleted, and Appended
        ''' entries become blank NotRegistered slots with the same number. Users and cards instead
        ''' lose their Appended entries, the rest are marked Deleted, and they are renumbered from
        ''' 1. DeviceDataB01 and DeviceDataB02 are then set from DeviceData.Copy, and the file is
        ''' written to the folder joined with LocalFileName.
        ''' </summary>
        Public Shared Function WriteToLocalFile( _
                            ByVal _Device As CDevice, _
                            ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                            ByVal _DataFolderPath As String, _
                            ByVal cryptoKey As String _
                            ) As Boolean

            With _Device
                ' 不必要な削除アドレス帳を削除する
                For abbrIndex As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1
                    Dim abbrItem As CAbbr = _Device.DeviceData.Address.AbbrCollection(abbrIndex)
                    Select Case abbrItem.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified
                            abbrItem.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case Device.Common.CEnumDefine.EEditFlag.Appended
                            Dim tmpAbbr As New CAbbr
                            tmpAbbr.AbbrNo = abbrItem.AbbrNo
                            tmpAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            ' A new object replaces the slot and keeps only its number, so an
                            ' appended entry returns to the empty state that createNewDeviceData
                            ' gives.
                            abbrItem = tmpAbbr
                    End Select
                    _Device.DeviceData.Address.AbbrCollection(abbrIndex) = abbrItem
                Next

                For groupAbbrIndex As Integer = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1
                    Dim groupAbbrItem As CGroupAbbr = _Device.DeviceData.Address.GroupAbbrCollection(groupAbbrIndex)
                    Select Case groupAbbrItem.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified
                            groupAbbrItem.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case Device.Common.CEnumDefine.EEditFlag.Appended
                            Dim tmpGroupAbbr As New CGroupAbbr
                            tmpGroupAbbr.GroupAbbrNo = groupAbbrItem.GroupAbbrNo
                            tmpGroupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            groupAbbrItem = tmpGroupAbbr
                    End Select
                    _Device.DeviceData.Address.GroupAbbrCollection(groupAbbrIndex) = groupAbbrItem
                Next

                For programKeyIndex As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1
                    Dim programKeyItem As CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection(programKeyIndex)
                    Select Case programKeyItem.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified
                            programKeyItem.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case Device.Common.CEnumDefine.EEditFlag.Appended
                            Dim tmpProgramKey As New CProgramKey
                            tmpProgramKey.KeyNo = programKeyItem.KeyNo
                            tmpProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            programKeyItem = tmpProgramKey
                    End Select
                    _Device.DeviceData.Address.ProgramKeyCollection(programKeyIndex) = programKeyItem
                Next

                ' 不必要な削除ユーザー情報を削除する
                For userIndex As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                    Dim userItem As CUserInfo = _Device.DeviceData.Authentication.UserCollection(userIndex)

                    Select Case userItem.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Deleted
                            userItem.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                    End Select
                    _Device.DeviceData.Authentication.UserCollection(userIndex) = userItem
                Next
                ' Walks backward so that RemoveAt does not shift the entries that are still to be
                ' visited.
                For userIndex As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                    Dim userItem As CUserInfo = _Device.DeviceData.Authentication.UserCollection(userIndex)
                    Select Case userItem.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Appended
                            ' 追加ユーザーは削除
                            .DeviceData.Authentication.UserCollection.RemoveAt(userIndex)
                    End Select
                Next
                ' 追加ユーザーの追加結果(No)を設定
                For userIndex As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                    ' Numbers are positions after removal. With users at 0 to 2 and the one at 1
                    ' appended, two users remain and get AuthNo "1" and "2" in both
                    ' AuthUserSetting and AuthCounter.
                    _Device.DeviceData.Authentication.UserCollection(userIndex).AuthUserSetting.AuthNo = (userIndex + 1).ToString
                    _Device.DeviceData.Authentication.UserCollection(userIndex).AuthCounter.AuthNo = (userIndex + 1).ToString
                Next

                ' 不必要な削除カード情報を削除する
                For trackIndex As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                    Dim trackItem As CTrackInfo = _Device.DeviceData.Authentication.TrackCollection(trackIndex)

                    Select Case trackItem.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Deleted
                            trackItem.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted
                    End Select
                    _Device.DeviceData.Authentication.TrackCollection(trackIndex) = trackItem
                Next
                For trackIndex As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                    Dim trackItem As CTrackInfo = _Device.DeviceData.Authentication.TrackCollection(trackIndex)
                    Select Case trackItem.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Appended
                            ' 追加カードは削除
                            .DeviceData.Authentication.TrackCollection.RemoveAt(trackIndex)
                    End Select
                Next
                ' 追加カードの追加結果(ID)を設定
                For trackIndex As Integer = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
                    ' Cards are numbered the same way, and TrackSetting and TrackCounter both
                    ' receive the same TrackID.
                    _Device.DeviceData.Authentication.TrackCollection(trackIndex).TrackSetting.TrackID = (trackIndex + 1).ToString
                    _Device.DeviceData.Authentication.TrackCollection(trackIndex).TrackCounter.TrackID = (trackIndex + 1).ToString
                Next

                ' After these lines DeviceData, DeviceDataB01 and DeviceDataB02 on _Device all
                ' hold the same rewritten content.
                _Device.DeviceDataB01 = _Device.DeviceData.Copy
                _Device.DeviceDataB02 = _Device.DeviceData.Copy

            End With

            Dim Container As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            Dim filePath As String = _DataFolderPath & _DeviceManagementInfo.LocalFileName
            Dim ret As Boolean = CBackupDataFactory.SaveWithCryptoTo(Container, filePath, cryptoKey)
            Return ret
        End Function

        ''' <summary>
        ''' Clears DeviceData and DeviceDataB01 on the caller's own device before building the
        ''' backup container, so those fields stay Nothing on that object after the call.
        ''' </summary>
        Public Shared Function ExportToFile( _
                            ByVal _Device As CDevice, _
                            ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                            ByVal _FileName As String, _
                            ByVal cryptoKey As String _
                            ) As Boolean

            With _Device
                .DeviceData = Nothing
                .DeviceDataB01 = Nothing
            End With

            Dim Container As CCommonBackupContainer = CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            Dim ret As Boolean = CBackupDataFactory.SaveWithCryptoTo(Container, _FileName, cryptoKey)
            Return ret
        End Function

        ''' <summary>
        ''' Clears the same two data sets as ExportToFile but builds a cache container, and joins
        ''' folder and LocalFileName with a backslash, so the folder is passed here without a
        ''' trailing separator.
        ''' </summary>
        Public Shared Function SaveToCacheFile( _
                            ByVal _Device As CDevice, _
                            ByVal _DataFolderPath As String, _
                            ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                            ByVal cryptoKey As String _
                            ) As Boolean

            With _Device
                .DeviceData = Nothing
                .DeviceDataB01 = Nothing
            End With

            Dim Container As CCommonBackupContainer = CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            Dim ret As Boolean = CBackupDataFactory.SaveWithCryptoTo(Container, _DataFolderPath + "\" + _DeviceManagementInfo.LocalFileName, cryptoKey)
            Return ret
        End Function

        ''' <summary>
        ''' Returns the first device of the loaded container directly. Only a container that fails
        ''' to load is checked, and there is no Copy, unlike GetDeviceData.
        ''' </summary>
        Public Shared Function ImportLocalFile( _
                            ByVal _FileName As String, _
                            ByVal cryptoKey As String _
                            ) As CDevice
            Dim ContainerImport As CCommonBackupContainer = CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)
            If ContainerImport Is Nothing Then Return Nothing

            Dim tmpDevice As CDevice = ContainerImport.MfpDataList(0).IntegratedMfpData.Device
            Return tmpDevice

        End Function

    End Class
End Namespace
