' Reads and writes encrypted device backup files through CBackupDataFactory, moving a CDevice in
' and out of a CCommonBackupContainer whose first MFP entry holds the device. GetDeviceData,
' LoadLocalFile and ImportLocalFile decrypt a file and take that first device out. SaveLocalFile,
' WriteToLocalFile, ExportToFile and SaveToCacheFile wrap a device with the converted management
' info and encrypt it to disk. WriteToLocalFile first normalises edit flags and renumbers users
' and tracks on DeviceData, then copies it into DeviceDataB01 and DeviceDataB02; ExportToFile and
' SaveToCacheFile instead set DeviceData and DeviceDataB01 to Nothing before saving. When there is
' no backup to load, createNewDeviceData builds a default device with pre-numbered empty address
' slots.
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v2

Namespace SdkLibV74.ComSequence
''' <summary>
''' Every member is Shared, so the class is used without instances and keeps no state between calls.
''' </summary>
Public Class CLocalFileConctol

    ''' <summary>
    ''' ローカルファイルの保存（ファイル名指定型）
    ''' </summary>
    Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String, ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

        ' An empty loadFilename (it must be a string, not Nothing, since Equals is called on it)
        ' builds a fresh device. Any other name is decrypted with loadCryptoKey and written out
        ' with saveCryptoKey under saveFileName, so the same method both creates and re-keys
        ' backups.
        Dim _BackupContainer As BackupV74.CCommonBackupContainer
        Dim _Device As CDevice

        'バックアップファイル読込
        If loadFilename.Equals("") Then
            '新規デバイス
            _Device = createNewDeviceData(_DeviceManagementInfo)
            _BackupContainer = v4.BackupV74.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
            Return v4.BackupV74.CBackupDataFactory.SaveWithCryptoTo(_BackupContainer, saveFileName, saveCryptoKey)
        Else
            '既存デバイス
            _BackupContainer = v4.BackupV74.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
            ' A Nothing container from the loader ends the method with False before anything is
            ' written to saveFileName.
            If _BackupContainer Is Nothing Then
                Return False
            End If
            ' Only a header format version of exactly "4.0" is written back. For example "4.1" or
            ' "3.0" returns False and leaves saveFileName untouched.
            If _BackupContainer.FileHeader.FileFormatVersion.Equals("4.0") Then
                Return v4.BackupV74.CBackupDataFactory.SaveWithCryptoTo(_BackupContainer, saveFileName, saveCryptoKey)
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Loads a backup and returns Device.Copy() of the first MFP entry. LoadLocalFile, by contrast,
    ''' returns the container's Device directly.
    ''' </summary>
    Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As DataObjectV74.CDevice

        Dim _BackupContainer As BackupV74.CCommonBackupContainer
        Dim _Device As CDevice = Nothing

        '既存デバイス
        _BackupContainer = v4.BackupV74.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

        ' Each guard returns Nothing rather than throwing when the load fails or the first MFP
        ' entry is absent or empty. Only item 0 of MfpDataList is ever read.
        If _BackupContainer Is Nothing Then
            Return Nothing
        End If

        If _BackupContainer.MfpDataList Is Nothing Then
            Return Nothing
        End If

        If _BackupContainer.MfpDataList.Count = 0 Then
            Return Nothing
        End If

        If _BackupContainer.MfpDataList.Item(0) Is Nothing Then
            Return Nothing
        End If

        If _BackupContainer.MfpDataList.Item(0).IntegratedMfpData Is Nothing Then
            Return Nothing
        End If

        _Device = _BackupContainer.MfpDataList.Item(0).IntegratedMfpData.Device.Copy()
        Return _Device

    End Function


    ''' <summary>
    ''' The path is the folder path concatenated directly with LocalFileName, so _DataFolderPath
    ''' must already end with a separator.
    ''' </summary>
    Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal cryptoKey As String) As DataObjectV74.CDevice

        ' バックアップファイルを確認
        If System.IO.File.Exists(_DataFolderPath & _DeviceManagementInfo.LocalFileName) Then
            Dim _Info As IO.FileInfo = New IO.FileInfo(_DataFolderPath & _DeviceManagementInfo.LocalFileName)
            ' An existing but zero-length file yields Nothing without any decryption attempt. A
            ' missing file is not rejected here: it falls through to the loader, and a Nothing
            ' result from the loader is also returned as Nothing.
            If _Info.Length = 0 Then
                Return Nothing
            End If
        End If

        Dim _BackupContainer As v4.BackupV74.CCommonBackupContainer
        _BackupContainer = v4.BackupV74.CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)
        If _BackupContainer Is Nothing Then
            Return Nothing
        Else
            ' Hands back the first MFP entry's Device as the container holds it, without calling
            ' Copy().
            Return _BackupContainer.MfpDataList(0).IntegratedMfpData.Device
        End If

    End Function

    ''' <summary>
    ''' Builds the default device for the case with no backup file. Identity fields come from the
    ''' management info, and every other value is a fixed default written into DeviceDataB02 and
    ''' later copied into DeviceDataB02VLAN. It relies on New CDevice already creating the nested
    ''' DeviceDataB02 objects, because they are dereferenced here without being created.
    ''' </summary>
    Private Shared Function createNewDeviceData(ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As DataObjectV74.CDevice

        Dim _Device As New DataObjectV74.CDevice

        _Device.HostAddress = _DeviceManagementInfo.HostAddress
        _Device.MacAddress = _DeviceManagementInfo.MacAddress
        _Device.SysName = _DeviceManagementInfo.SysName
        _Device.FWVersion = _DeviceManagementInfo.FWVersion
        With _Device
            .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = _DeviceManagementInfo.MarketArea
            .SysObjectId = _DeviceManagementInfo.SysObjectId
            .ModelName = _DeviceManagementInfo.ModelName

            With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo

                ' Support flags are stored as the strings produced by Boolean.TrueString and
                ' Boolean.FalseString, not as Boolean values. Copy, fax, print and scan are on;
                ' Fax2 to Fax4 are off.
                .SupportFunction.CopyInfo = Boolean.TrueString
                .SupportFunction.Fax = Boolean.TrueString
                .SupportFunction.Fax2 = Boolean.FalseString
                .SupportFunction.Fax3 = Boolean.FalseString
                .SupportFunction.Fax4 = Boolean.FalseString
                .SupportFunction.Print = Boolean.TrueString
                .SupportFunction.Scan = Boolean.TrueString

                .LoadingOption.Hdd.Installed = Boolean.TrueString

            End With

            .DeviceDataB02.Authentication.AuthCapability.MaxEntry = "500"

            ' These maxima equal the loop bounds below, which create exactly that many empty
            ' slots, so the two must be changed together.
            .DeviceDataB02.Address.AbbrConfiguration.MaxValue = "2000"
            .DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue = "100"
            .DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue = "400"

            With .DeviceDataB02.Address
                Dim oAbbr As DataObjectV74.Device.Address.CAbbr
                Dim oGroupAbbr As DataObjectV74.Device.Address.CGroupAbbr
                Dim oProgramKey As DataObjectV74.Device.Address.CProgramKey
                ' Numbers use the "D3" format, which pads to at least three digits: 1 becomes
                ' "001", 45 becomes "045" and 2000 stays "2000". Each slot starts as
                ' NotRegistered, and its Copy is what gets added.
                For i As Integer = 1 To 2000
                    oAbbr = New DataObjectV74.Device.Address.CAbbr
                    oAbbr.AbbrNo = i.ToString("D3")
                    oAbbr.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    .AbbrCollection.Add(oAbbr.Copy)
                Next
                ' Group entries follow the same slot pattern, numbered "001" to "100".
                For i As Integer = 1 To 100
                    oGroupAbbr = New DataObjectV74.Device.Address.CGroupAbbr
                    oGroupAbbr.GroupAbbrNo = i.ToString("D3")
                    oGroupAbbr.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    .GroupAbbrCollection.Add(oGroupAbbr.Copy)
                Next
                ' Program-key slots follow the same pattern, numbered "001" to "400".
                For i As Integer = 1 To 400
                    oProgramKey = New DataObjectV74.Device.Address.CProgramKey
                    oProgramKey.KeyNo = i.ToString("D3")
                    oProgramKey.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                    .ProgramKeyCollection.Add(oProgramKey.Copy)
                Next
            End With

            With .DeviceDataB02.Authentication
                ' These defaults belong to DeviceDataB02. The VLAN data set later replaces only
                ' its TrackType.
                .AuthSetting.AuthMode.AuthType = "Device"
                .AuthSetting.TrackMode.TrackType = "AccountPassword"
            End With

            '公開フォルダリスト(B1Array)
            With .DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan
                Dim _ContentSetting As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CContentSetting
                Dim _SubjectSetting As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                Dim _PrefixSetting As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                Dim _SuffixSetting As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CSuffixSetting

                ' Content, subject, prefix and suffix settings get ten entries each, numbered "1"
                ' to "10" with plain ToString, unlike the zero-padded address slots.
                For i As Integer = 1 To 10
                    _ContentSetting = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CContentSetting
                    _ContentSetting.ContentNo = (i).ToString
                    .ContentSettingList.Add(_ContentSetting)
                Next
                For i As Integer = 1 To 10
                    _SubjectSetting = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                    _SubjectSetting.SubjectNo = (i).ToString
                    .SubjectSettingList.Add(_SubjectSetting)
                Next
                For i As Integer = 1 To 10
                    _PrefixSetting = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                    _PrefixSetting.Index = (i).ToString
                    .PrefixSettingList.Add(_PrefixSetting)
                Next
                For i As Integer = 1 To 10
                    _SuffixSetting = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                    _SuffixSetting.Index = (i).ToString
                    .SuffixSettingList.Add(_SuffixSetting)
                Next

            End With

            .DeviceDataB02.Authentication.AuthCapability.MaxEntry = "500"
            ' The VLAN data set is taken from DeviceDataB02 only after every default above has
            ' been set. Moving this line earlier would copy an unfinished data set.
            .DeviceDataB02VLAN = .DeviceDataB02.Copy

            .IsVLANEnable = True
            ' The "None" track type is applied after the copy and only through DeviceDataB02VLAN.
            .DeviceDataB02VLAN.Authentication.AuthSetting.TrackMode.TrackType = "None"
        End With

        Return _Device

    End Function

    ''' <summary>
    ''' Normalises DeviceData in place before saving. Address-book slots keep their positions, while
    ''' users and tracks marked Deleted are removed and the survivors renumbered from 1. The
    ''' prepared DeviceData is then copied into DeviceDataB01 and DeviceDataB02, and the container
    ''' is encrypted to the folder path concatenated with LocalFileName.
    ''' </summary>
    Public Shared Function WriteToLocalFile(ByVal _Device As DataObjectV74.CDevice, ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal cryptoKey As String) As Boolean


        Dim _BackupContainer As v4.BackupV74.CCommonBackupContainer
        Dim _SaveFileName As String

        '***** 編集フラグの更新 *****
        With _Device
            Dim _AbbrData As DataObjectV74.Device.Address.CAbbr
            ' Registered and Appended slots become Modified. A Deleted slot is replaced by a new
            ' CAbbr that keeps only its AbbrNo and is flagged NotRegistered, so the slot stays in
            ' place and the count never changes. Any other flag passes through unchanged.
            For _index As Integer = 0 To .DeviceData.Address.AbbrCollection.Count - 1
                _AbbrData = _Device.DeviceData.Address.AbbrCollection.Item(_index)
                Dim _EditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag = _AbbrData.EditFlag
                Select Case _EditFlag
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                        _AbbrData.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                        _AbbrData = New DataObjectV74.Device.Address.CAbbr With {
                            .AbbrNo = _AbbrData.AbbrNo,
                            .EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered}
                End Select
                _Device.DeviceData.Address.AbbrCollection.Item(_index) = _AbbrData
            Next

            Dim _GroupAbbrData As DataObjectV74.Device.Address.CGroupAbbr
            ' Group entries follow the same flag rule, keeping GroupAbbrNo on a Deleted slot.
            For _index As Integer = 0 To .DeviceData.Address.GroupAbbrCollection.Count - 1
                _GroupAbbrData = _Device.DeviceData.Address.GroupAbbrCollection.Item(_index)
                Dim _EditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag = _GroupAbbrData.EditFlag
                Select Case _EditFlag
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                        _GroupAbbrData.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                        _GroupAbbrData = New DataObjectV74.Device.Address.CGroupAbbr With {
                            .GroupAbbrNo = _GroupAbbrData.GroupAbbrNo,
                            .EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered}
                End Select
                _Device.DeviceData.Address.GroupAbbrCollection.Item(_index) = _GroupAbbrData
            Next

            Dim _ProgramKeyData As DataObjectV74.Device.Address.CProgramKey
            ' Program keys follow the same flag rule, keeping KeyNo on a Deleted slot.
            For _index As Integer = 0 To .DeviceData.Address.ProgramKeyCollection.Count - 1
                _ProgramKeyData = _Device.DeviceData.Address.ProgramKeyCollection.Item(_index)
                Dim _EditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag = _ProgramKeyData.EditFlag
                Select Case _EditFlag
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                        _ProgramKeyData.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                        _ProgramKeyData = New DataObjectV74.Device.Address.CProgramKey With {
                            .KeyNo = _ProgramKeyData.KeyNo,
                            .EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered}
                End Select
                _Device.DeviceData.Address.ProgramKeyCollection.Item(_index) = _ProgramKeyData
            Next

            Dim _UserData As DataObjectV74.Device.UserAuth.CUserInfo
            ' Users marked Registered, Appended or Modified all end up Modified. Deleted and any
            ' other flag are left for the removal pass.
            For _index As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                _UserData = _Device.DeviceData.Authentication.UserCollection.Item(_index)
                Dim _EditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag = _UserData.EditFlag
                Select Case _EditFlag
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified

                        _UserData.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified

                End Select
                _Device.DeviceData.Authentication.UserCollection.Item(_index) = _UserData
            Next
            'データの削除
            For _index As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                ' The pass runs from the last index down, so RemoveAt never shifts an entry that
                ' has not yet been visited.
                _UserData = _Device.DeviceData.Authentication.UserCollection.Item(_index)
                Dim _EditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag = _UserData.EditFlag
                Select Case _EditFlag
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                        _Device.DeviceData.Authentication.UserCollection.RemoveAt(_index)
                End Select
            Next

            'No確定
            Dim _iCount As Integer
            ' Numbers are reassigned in the surviving order. For example, users [A, B(Deleted), C]
            ' become [A, C], with AuthNo "1" and "2" in both AuthUserSetting and AuthCounter.
            _iCount = _Device.DeviceData.Authentication.UserCollection.Count - 1
            For _index As Integer = 0 To _iCount
                .DeviceData.Authentication.UserCollection.Item(_index).AuthUserSetting.AuthNo = (_index + 1).ToString
                .DeviceData.Authentication.UserCollection.Item(_index).AuthCounter.AuthNo = (_index + 1).ToString
            Next

            Dim _dataTrackData As DataObjectV74.Device.UserAuth.CTrackInfo
            ' Tracks go through the same two passes as users: their flags collapse to Modified,
            ' then Deleted tracks are removed from the end backwards.
            For _index As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                _dataTrackData = _Device.DeviceData.Authentication.TrackCollection.Item(_index)
                Dim _EditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag = _dataTrackData.EditFlag
                Select Case _EditFlag
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified

                        _dataTrackData.EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified

                End Select
                _Device.DeviceData.Authentication.TrackCollection.Item(_index) = _dataTrackData
            Next
            'データの削除
            For _index As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                _dataTrackData = _Device.DeviceData.Authentication.TrackCollection.Item(_index)
                Dim _EditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag = _dataTrackData.EditFlag
                Select Case _EditFlag
                    Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                        _Device.DeviceData.Authentication.TrackCollection.RemoveAt(_index)
                End Select
            Next
            'No確定
            _iCount = _Device.DeviceData.Authentication.TrackCollection.Count - 1
            ' TrackID is renumbered from 1 in both TrackSetting and TrackCounter, so three
            ' surviving tracks get "1", "2" and "3".
            For _index As Integer = 0 To _iCount
                _Device.DeviceData.Authentication.TrackCollection.Item(_index).TrackSetting.TrackID = (_index + 1).ToString
                _Device.DeviceData.Authentication.TrackCollection.Item(_index).TrackCounter.TrackID = (_index + 1).ToString
            Next
        End With

        'OpenAPI対応
        _Device.DeviceDataB01 = _Device.DeviceData.Copy()
        ' Both data sets are taken from DeviceData only after the normalisation and renumbering
        ' above.
        _Device.DeviceDataB02 = _Device.DeviceData.Copy()

        _BackupContainer = v4.BackupV74.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)

        ' This is plain concatenation, so _DataFolderPath must end with a separator.
        ' SaveToCacheFile inserts one itself.
        _SaveFileName = _DataFolderPath + _DeviceManagementInfo.LocalFileName

        Return v4.BackupV74.CBackupDataFactory.SaveWithCryptoTo(_BackupContainer, _SaveFileName, cryptoKey)

    End Function

    ''' <summary>
    ''' Export機能用（ディスクへ書き出し）
    ''' </summary>
    Public Shared Function ExportToFile(ByVal _Device As DataObjectV74.CDevice, ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal _FileName As String, ByVal cryptoKey As String) As Boolean

        ' DeviceData and DeviceDataB01 are set to Nothing on _Device before the container is
        ' built, so the exported file is made from a device without those two data sets.
        Dim _BackupContainer As BackupV74.CCommonBackupContainer

        ' ローカルファイルの内容の中で削除しないものも消してしまう
        _Device.DeviceData = Nothing
        _Device.DeviceDataB01 = Nothing

        _BackupContainer = BackupV74.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)
        Return BackupV74.CBackupDataFactory.SaveWithCryptoTo(_BackupContainer, _FileName, cryptoKey)

    End Function

    ''' <summary>
    ''' Like ExportToFile, it sets DeviceData and DeviceDataB01 to Nothing first, but it builds the
    ''' container with CreateCacheContainer and writes to LocalFileName under _DataFolderPath.
    ''' </summary>
    Public Shared Function SaveToCacheFile(ByVal _Device As DataObjectV74.CDevice, ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo, ByVal cryptoKey As String) As Boolean
        Dim _BackupContainer As v4.BackupV74.CCommonBackupContainer

        _Device.DeviceData = Nothing
        _Device.DeviceDataB01 = Nothing

        _BackupContainer = v4.BackupV74.CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _Device)

        ' A backslash is inserted between the folder and the file name here, whereas LoadLocalFile
        ' and WriteToLocalFile concatenate the two directly.
        Return v4.BackupV74.CBackupDataFactory.SaveWithCryptoTo(_BackupContainer, _DataFolderPath + "\" + _DeviceManagementInfo.LocalFileName, cryptoKey)
    End Function

    ''' <summary>
    ''' Decrypts a file at any given path with cryptoKey and returns the device of the first MFP
    ''' entry in the container.
    ''' </summary>
    Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As DataObjectV74.CDevice

        Dim _bc As BackupV74.CCommonBackupContainer = BackupV74.CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)

        Return _bc.MfpDataList(0).IntegratedMfpData.Device

    End Function
End Class
End Namespace
