' Reads and writes encrypted device backup files through CBackupDataFactory. Each method either
' builds a container from a CDevice plus converted management info and saves it, or loads a
' container and returns the device held in its first MFP entry. SaveLocalFile either writes an
' existing file again under a new key or saves a fresh device from createNewDeviceData, which
' pre-fills address, group, program key and scan slots as empty entries. WriteToLocalFile
' normalises edit flags and renumbers users and tracks in DeviceData before mirroring it into
' DeviceDataB01 and DeviceDataB02. ExportToFile and SaveToCacheFile clear DeviceData and
' DeviceDataB01 on the passed device before saving, so callers see those fields gone afterwards.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

Namespace SdkLibV42.ComSequence
Public Class CLocalFileConctol

    ''' <summary>
    ''' An empty loadFilename means there is no source file, so a new device is built from the
    ''' management info and saved to saveFileName under saveCryptoKey. Otherwise the source is
    ''' decrypted with loadCryptoKey and the same container is written to saveFileName with
    ''' saveCryptoKey. Returns False when the source fails to load or has the wrong format version;
    ''' otherwise it returns the result of SaveWithCryptoTo.
    ''' </summary>
    Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean
        If loadFilename.Equals("") Then
            Dim convertedDeviceData = createNewDeviceData(_DeviceManagementInfo)

            Dim container = DRADEVIO.bt.psa.v4.BackupV42.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), convertedDeviceData)

            Return DRADEVIO.bt.psa.v4.BackupV42.CBackupDataFactory.SaveWithCryptoTo(container, saveFileName, saveCryptoKey)
        Else
            Dim container = DRADEVIO.bt.psa.v4.BackupV42.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
            If container Is Nothing Then
                Return False
            End If

            ' Only a header version string exactly equal to "4.0" is written out; any other value,
            ' such as "4.2", makes the method return False without saving anything.
            If container.FileHeader.FileFormatVersion.Equals("4.0") Then
                Return DRADEVIO.bt.psa.v4.BackupV42.CBackupDataFactory.SaveWithCryptoTo(container, saveFileName, saveCryptoKey)
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Each guard returns Nothing instead of throwing when the file fails to load, when MfpDataList
    ''' is Nothing or empty, or when its first entry or that entry's integrated data is missing.
    ''' Only the first entry of MfpDataList is ever read.
    ''' </summary>
    Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As CDevice

        Dim container = DRADEVIO.bt.psa.v4.BackupV42.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

        If container Is Nothing Then
            Return Nothing
        End If

        If container.MfpDataList Is Nothing Then
            Return Nothing
        End If
        If container.MfpDataList.Count() = 0 Then
            Return Nothing
        End If
        If container.MfpDataList(0) Is Nothing Then
            Return Nothing
        End If
        If container.MfpDataList(0).IntegratedMfpData Is Nothing Then
            Return Nothing
        End If

        ' Returns the result of Device.Copy(), whereas LoadLocalFile and ImportLocalFile return
        ' the container's Device property itself.
        Return container.MfpDataList(0).IntegratedMfpData.Device.Copy()
    End Function

    ''' <summary>
    ''' The path is the folder string joined directly to LocalFileName with no separator inserted,
    ''' so _DataFolderPath must already end in one, e.g. "data\" plus "dev1.dat" gives
    ''' "data\dev1.dat".
    ''' </summary>
    Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal cryptoKey As String) As CDevice

        Dim LocalFile As String = _DataFolderPath & _DeviceManagementInfo.LocalFileName
        ' A zero-length file that exists yields Nothing before any decryption is tried. A missing
        ' file skips this check and is left to LoadFromFileWithCrypto.
        If System.IO.File.Exists(LocalFile) Then
            Dim ioInfo As New System.IO.FileInfo(LocalFile)
            Dim i As Long = ioInfo.Length
            ioInfo = Nothing
            If (i = 0) Then
                Return Nothing
            End If
        End If

        Dim container = DRADEVIO.bt.psa.v4.BackupV42.CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)
        If container Is Nothing Then
            Return Nothing
        End If
        ' Expects the container to hold at least one MFP entry with integrated data, and returns
        ' that device instance itself, not a copy.
        Return container.MfpDataList(0).IntegratedMfpData.Device
    End Function

    ''' <summary>
    ''' Builds a blank device for a first save. Identity fields come from the management info,
    ''' support flags and HDD presence are fixed literals, and capacity limits are written as
    ''' strings before the matching empty slots are created further down.
    ''' </summary>
    Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As CDevice

        Dim outDevice As New CDevice

        With outDevice
            .HostAddress = _DeviceManagementInfo.HostAddress
            .MacAddress = _DeviceManagementInfo.MacAddress
            .SysName = _DeviceManagementInfo.SysName
            .FWVersion = _DeviceManagementInfo.FWVersion

            'デバイス情報
            With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo
                .MarketArea = _DeviceManagementInfo.MarketArea
            End With
            .SysObjectId = _DeviceManagementInfo.SysObjectId
            .ModelName = _DeviceManagementInfo.ModelName
            With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                ' Flags are stored as the text of Boolean.TrueString and Boolean.FalseString, so
                ' these properties hold strings rather than Boolean values.
                .SupportFunction.CopyInfo = Boolean.TrueString
                .SupportFunction.Fax = Boolean.TrueString
                .SupportFunction.Fax2 = Boolean.FalseString
                .SupportFunction.Print = Boolean.TrueString
                .SupportFunction.Scan = Boolean.TrueString

                .LoadingOption.Hdd.Installed = Boolean.TrueString
            End With


            'アドレス帳設定
            'アドレス帳の最大登録を2000件、転送可能とする
            With .DeviceDataB02.Authentication.AuthCapability
                .MaxEntry = "1000"
            End With

            ' Each MaxValue matches the bound of the slot loop below: 2000 abbreviations, 100
            ' group abbreviations and 400 program keys.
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
        By_num_addrbook : With outDevice.DeviceDataB02.Address
            Dim newAbbr As CAbbr
            ' "D3" sets a minimum of three digits, so 1 becomes "001", 45 becomes "045" and 2000
            ' stays "2000". A Copy of each freshly made template is what gets added to the
            ' collection.
            For num1 As Integer = 1 To 2000
                newAbbr = New CAbbr()
                newAbbr.AbbrNo = num1.ToString("D3")
                newAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                .AbbrCollection.Add(newAbbr.Copy)
            Next

            Dim newGroupAbbr As CGroupAbbr
            For num1 As Integer = 1 To 100
                newGroupAbbr = New CGroupAbbr()
                newGroupAbbr.GroupAbbrNo = num1.ToString("D3")
                newGroupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                .GroupAbbrCollection.Add(newGroupAbbr.Copy)
            Next

            Dim newProgramKey As CProgramKey
            For num1 As Integer = 1 To 400
                newProgramKey = New CProgramKey()
                newProgramKey.KeyNo = num1.ToString("D3")
                newProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                .ProgramKeyCollection.Add(newProgramKey.Copy)
            Next

        End With

        'ユーザーアカウント認証メソッドはデバイス認証にセットする
        With outDevice.DeviceDataB02.Authentication
            .AuthSetting.AuthMode.AuthType = "Device"
            .AuthSetting.TrackMode.TrackType = "AccountPassword"
        End With

        'ユーザーBOXの設定領域を用意する
        With outDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan

            '[Content tab] 10
            For count As Integer = 1 To 10
                Dim setting As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CContentSetting
                ' Content and subject numbers use plain ToString, so they run from "1" to "10"
                ' without the zero padding the address slots get.
                setting.ContentNo = count.ToString()
                .ContentSettingList.Add(setting)
            Next count

            '[Subject tab] 10
            For count As Integer = 1 To 10
                Dim setting As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                setting.SubjectNo = count.ToString()
                .SubjectSettingList.Add(setting)
            Next count

            '[Prefix tab] 10
            For count As Integer = 1 To 10
                Dim setting As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                ' Prefix and suffix entries are keyed by Index rather than by a number field, and
                ' also run from "1" to "10".
                setting.Index = count.ToString
                .PrefixSettingList.Add(setting)
            Next count

            '[Suffix tab] 10
            For count As Integer = 1 To 10
                Dim setting As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                setting.Index = count.ToString
                .SuffixSettingList.Add(setting)
            Next count

        End With

        Return outDevice
    End Function

    ''' <summary>
    ''' Changes _Device in place before saving. targetDeviceData refers to the same object, so the
    ''' cleaned-up DeviceData and the B01 and B02 copies made here are what the container receives,
    ''' and the caller sees them too. When DeviceData is Nothing the device is saved unchanged.
    ''' </summary>
    Public Shared Function WriteToLocalFile(ByVal _Device As CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal cryptoKey As String) As Boolean

        Dim targetDeviceData = _Device

        '一旦最新の情報に更新する１５０３対応
        If _Device.DeviceData IsNot Nothing Then
            '削除対象以外を完全削除

            'アドレス帳　ノード情報（40xx）

            By_num_addrbook : With _Device.DeviceData.Address
                Dim tgt As CAbbr

                ' Registered and Modified slots are both marked Modified. A Deleted slot is
                ' replaced by a fresh object that keeps only its number and is flagged
                ' NotRegistered, so the list length and slot numbering never change; for example,
                ' a deleted "012" becomes an empty NotRegistered "012". Other flags are left as
                ' they are.
                For num1 As Integer = 0 To .AbbrCollection.Count - 1
                    tgt = .AbbrCollection.Item(num1)

                    Select Case tgt.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified
                            tgt.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Device.Common.CEnumDefine.EEditFlag.Deleted
                            Dim newAbbr As New CAbbr
                            newAbbr.AbbrNo = tgt.AbbrNo
                            newAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered

                            tgt = newAbbr
                    End Select

                    ' The write-back matters for the Deleted case, where tgt now points to the
                    ' replacement object.
                    .AbbrCollection.Item(num1) = tgt
                Next

                Dim tgtA2 As CGroupAbbr
                ' Uses the same flag mapping as the abbreviation loop, applied to group entries.
                For num1 As Integer = 0 To .GroupAbbrCollection.Count - 1
                    tgtA2 = .GroupAbbrCollection.Item(num1)

                    Select Case tgtA2.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified
                            tgtA2.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Device.Common.CEnumDefine.EEditFlag.Deleted
                            Dim newAbbr As New CGroupAbbr
                            newAbbr.GroupAbbrNo = tgtA2.GroupAbbrNo
                            newAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered

                            tgtA2 = newAbbr
                    End Select

                    .GroupAbbrCollection.Item(num1) = tgtA2
                Next

                Dim tgtA3 As CProgramKey
                ' Uses the same flag mapping again, applied to program keys.
                For num1 As Integer = 0 To .ProgramKeyCollection.Count - 1
                    tgtA3 = .ProgramKeyCollection.Item(num1)

                    Select Case tgtA3.EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified
                            tgtA3.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Device.Common.CEnumDefine.EEditFlag.Deleted
                            Dim newAbbr As New CProgramKey
                            newAbbr.KeyNo = tgtA3.KeyNo
                            newAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            tgtA3 = newAbbr
                    End Select

                    .ProgramKeyCollection.Item(num1) = tgtA3
                Next


            End With

            'ユーザー情報　ノード情報（38xx）

            'ユーザー情報
            Dim traget38User As CUserInfo

            ' Unlike address slots, Deleted users are physically removed. This first pass only
            ' maps Registered to Modified; removal waits for the next loop.
            For num1 As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1

                traget38User = _Device.DeviceData.Authentication.UserCollection.Item(num1)

                Select Case traget38User.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Modified
                        traget38User.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End Select

                _Device.DeviceData.Authentication.UserCollection.Item(num1) = traget38User

            Next

            ' Walks backwards so that RemoveAt does not shift the indices still to be visited; a
            ' forward loop would skip the entry after each removal.
            For num1 As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1

                traget38User = _Device.DeviceData.Authentication.UserCollection.Item(num1)

                Select Case traget38User.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Deleted
                        _Device.DeviceData.Authentication.UserCollection.RemoveAt(num1)
                End Select

            Next

            ' After removal the remaining users are renumbered from 1 in list order, in both the
            ' setting and the counter record. With users 1, 2 and 3 where user 2 was deleted, the
            ' former third user becomes AuthNo "2".
            For num1 As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1
                _Device.DeviceData.Authentication.UserCollection.Item(num1).AuthUserSetting.AuthNo = (num1 + 1).ToString()
                _Device.DeviceData.Authentication.UserCollection.Item(num1).AuthCounter.AuthNo = (num1 + 1).ToString()

            Next num1

            'トラック情報
            Dim traget38Track As CTrackInfo

            ' Tracks go through the same three passes as users: flag mapping, backward removal of
            ' Deleted entries, then TrackID renumbering from "1".
            For num1 As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1

                traget38Track = _Device.DeviceData.Authentication.TrackCollection.Item(num1)

                Select Case traget38Track.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Modified
                        traget38Track.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                End Select

                _Device.DeviceData.Authentication.TrackCollection.Item(num1) = traget38Track

            Next

            For num1 As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                traget38Track = _Device.DeviceData.Authentication.TrackCollection.Item(num1)

                Select Case traget38Track.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Deleted
                        _Device.DeviceData.Authentication.TrackCollection.RemoveAt(num1)
                End Select

            Next

            For num1 As Integer = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1
                _Device.DeviceData.Authentication.TrackCollection.Item(num1).TrackSetting.TrackID = (num1 + 1).ToString()
                _Device.DeviceData.Authentication.TrackCollection.Item(num1).TrackCounter.TrackID = (num1 + 1).ToString()
            Next num1

        End If


        ' DeviceDataB01 and DeviceDataB02 are each overwritten with a Copy of the processed
        ' DeviceData, so both hold the cleaned-up data when saved.
        If _Device.DeviceData IsNot Nothing Then
            _Device.DeviceDataB01 = _Device.DeviceData.Copy
            _Device.DeviceDataB02 = _Device.DeviceData.Copy
        End If

        Dim device1Container = DRADEVIO.bt.psa.v4.BackupV42.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), targetDeviceData)
        ' The folder and file name are joined directly, as in LoadLocalFile, so the same folder
        ' string finds the file for both.
        Dim filename = _DataFolderPath & _DeviceManagementInfo.LocalFileName
        Return DRADEVIO.bt.psa.v4.BackupV42.CBackupDataFactory.SaveWithCryptoTo(device1Container, filename, cryptoKey)
    End Function

    ''' <summary>
    ''' Clears DeviceData and DeviceDataB01 on the caller's device before building the container. Of
    ''' the three device data fields, only DeviceDataB02 is left in the exported file, and the
    ''' passed object loses the other two. A later WriteToLocalFile on that object skips its cleanup
    ''' because DeviceData is then Nothing.
    ''' </summary>
    Public Shared Function ExportToFile(ByVal _Device As CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _FileName As String, ByVal cryptoKey As String) As Boolean

        Dim targetDeviceData = _Device

        'プロトコル情報は削除
        _Device.DeviceData = Nothing
        _Device.DeviceDataB01 = Nothing

        Dim container = DRADEVIO.bt.psa.v4.BackupV42.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), targetDeviceData)


        Return DRADEVIO.bt.psa.v4.BackupV42.CBackupDataFactory.SaveWithCryptoTo(container, _FileName, cryptoKey)

    End Function

    ''' <summary>
    ''' Does the same clearing as ExportToFile, but builds a cache container instead of a backup
    ''' container and writes it under the data folder.
    ''' </summary>
    Public Shared Function SaveToCacheFile(ByVal _Device As CDevice, ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal cryptoKey As String) As Boolean

        Dim targetDeviceData = _Device

        'プロトコル情報は削除
        _Device.DeviceData = Nothing
        _Device.DeviceDataB01 = Nothing

        Dim container = DRADEVIO.bt.psa.v4.BackupV42.CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), targetDeviceData)

        ' Unlike WriteToLocalFile and LoadLocalFile, this method inserts a "\" between folder and
        ' file name, so _DataFolderPath must not end in a separator if the path is to have exactly
        ' one.
        Dim filename = _DataFolderPath & "\" & _DeviceManagementInfo.LocalFileName

        Return DRADEVIO.bt.psa.v4.BackupV42.CBackupDataFactory.SaveWithCryptoTo(container, filename, cryptoKey)

    End Function

    ''' <summary>
    ''' Works like LoadLocalFile without the empty-file check, taking a full path instead of a
    ''' folder plus management info.
    ''' </summary>
    Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As CDevice

        Dim container = DRADEVIO.bt.psa.v4.BackupV42.CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)
        If container Is Nothing Then
            Return Nothing
        End If

        Return container.MfpDataList(0).IntegratedMfpData.Device

    End Function
End Class
End Namespace
