' Reads and writes encrypted device backup files through BackupV31.CBackupDataFactory, and
' exchanges CDevice objects with callers. To load, a file name and key go to
' LoadFromFileWithCrypto, and the device is taken from the first entry of the container's
' MfpDataList. To save, a device and the converted management info are wrapped in a backup or
' cache container, which is handed to SaveWithCryptoTo. WriteToLocalFile first settles edit flags
' in DeviceData and renumbers its users and tracks, then mirrors the result into DeviceDataB01 and
' DeviceDataB02. When no source file is given, SaveLocalFile builds a device with default numbered
' slots through createNewDeviceData. Every method is Shared, and the class holds no fields, so no
' state carries over between calls.
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace ComSequence

    ''' <summary>
    ''' LocalFileを操作するクラスです
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CLocalFileConctol

        ''' <summary>
        ''' Returns a copy of the device in the first MfpDataList entry. It returns Nothing when the
        ''' loader gives no container, when the list is missing or empty, or when its first entry or
        ''' that entry's IntegratedMfpData is missing.
        ''' </summary>
        Public Shared Function GetDeviceData(ByVal loadFilename As String, ByVal loadCryptoKey As String) As CDevice
            Dim _CommonBackupContainer As BackupV31.CCommonBackupContainer = _
                    BackupV31.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)

            If _CommonBackupContainer Is Nothing Then
                Return Nothing
            End If
            If _CommonBackupContainer.MfpDataList Is Nothing Then
                Return Nothing
            End If
            If _CommonBackupContainer.MfpDataList.Count = 0 Then
                Return Nothing
            End If
            If _CommonBackupContainer.MfpDataList(0) Is Nothing Then
                Return Nothing
            End If
            If _CommonBackupContainer.MfpDataList(0).IntegratedMfpData Is Nothing Then
                Return Nothing
            End If
            ' Returns the result of Copy() rather than the loaded device, unlike LoadLocalFile and
            ' ImportLocalFile, which return the device object taken from the container.
            Return _CommonBackupContainer.MfpDataList(0).IntegratedMfpData.Device.Copy()

        End Function

        ''' <summary>
        ''' サンプルアプリケーションのためにSaiDataのかわりにDeviceDataを保存するメソッドです
        ''' </summary>
        ''' <param name="loadFilename">ロードファイル名</param>
        ''' <param name="loadCryptoKey">ロード暗号キー</param>
        ''' <param name="saveFileName">セーブファイル名</param>
        ''' <param name="saveCryptoKey">セーブ暗号キー</param>
        ''' <param name="_DeviceManagementInfo">デバイス情報現物仮証</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SaveLocalFile(ByVal loadFilename As String, ByVal loadCryptoKey As String, ByVal saveFileName As String, ByVal saveCryptoKey As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean


            ' An empty loadFilename selects the create-new path. loadFilename must not be Nothing,
            ' because Equals is called on it.
            If loadFilename.Equals("") Then
                Dim _DeviceData As CDevice = createNewDeviceData(_DeviceManagementInfo)
                ' The new container pairs the converted management info with the default device,
                ' and SaveWithCryptoTo's Boolean result is returned as is.
                Dim _BC As BackupV31.CCommonBackupContainer = BackupV31.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _DeviceData)
                Return BackupV31.CBackupDataFactory.SaveWithCryptoTo(_BC, saveFileName, saveCryptoKey)
            Else
                Dim _BC As BackupV31.CCommonBackupContainer = BackupV31.CBackupDataFactory.LoadFromFileWithCrypto(loadFilename, loadCryptoKey)
                ' If the source file does not load, the method returns False and nothing is
                ' written to saveFileName.
                If _BC Is Nothing Then
                    Return False
                End If
                ' FileFormatVersionを見て、v2ならばインスタンス化はV30ででも対応できるが
                ' v3であればV31じゃないとダメ
                Dim _FileFormatVersion As String = _BC.FileHeader.FileFormatVersion
                ' Only format version "3.1" is re-saved under the new name and key. Any other
                ' value, for example "3.0", returns False without writing.
                If _FileFormatVersion.Equals("3.1") Then
                    Return BackupV31.CBackupDataFactory.SaveWithCryptoTo(_BC, saveFileName, saveCryptoKey)
                Else
                    Return False
                End If
            End If

        End Function

        ''' <summary>
        ''' LocalFileからデバイス情報を取得する
        ''' </summary>
        ''' <param name="_DataFolderPath">ローカルファイル保存先ディレクトリ</param>
        ''' <param name="_DeviceManagementInfo">デバイス情報現物にファイル名が入っている</param>
        ''' <param name="cryptoKey">暗号キー</param>
        ''' <returns>取得したデバイス情報</returns>
        ''' <remarks></remarks>
        Public Shared Function LoadLocalFile(ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal cryptoKey As String) As CDevice
            ' The folder path and LocalFileName are joined by plain concatenation, so
            ' _DataFolderPath must already end with a separator; SaveToCacheFile inserts "\"
            ' itself instead. An existing file of length zero returns Nothing before the loader is
            ' called, while a missing file is still passed to the loader, whose result decides the
            ' outcome.
            If System.IO.File.Exists(_DataFolderPath & _DeviceManagementInfo.LocalFileName) Then
                Dim fi As New System.IO.FileInfo(_DataFolderPath & _DeviceManagementInfo.LocalFileName)
                Dim size As Long = fi.Length
                fi = Nothing
                If size = 0 Then
                    'サイズ0のファイルは読込できない
                    Return Nothing
                End If
            End If
            'ローカルファイル読込
            Dim _BC As BackupV31.CCommonBackupContainer = _
                BackupV31.CBackupDataFactory.LoadFromFileWithCrypto(_DataFolderPath & _DeviceManagementInfo.LocalFileName, cryptoKey)
            If _BC Is Nothing Then
                Return Nothing
            End If

            ' Expects the loaded container to have at least one MfpDataList entry with
            ' IntegratedMfpData.
            Return _BC.MfpDataList(0).IntegratedMfpData.Device

        End Function

        ''' <summary>
        ''' デフォルトの値をもつデバイス情報データを生成します
        ''' </summary>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function createNewDeviceData( _
            ByVal _DeviceManagementInfo As CDeviceManagementInfo) As CDevice
            ' Identity fields come from the management info. The maximum counts set below must
            ' match the number of slots that the loops further down create.
            Dim _Device As New CDevice()
            With _Device
                .HostAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .SysName = _DeviceManagementInfo.SysName
                .FWVersion = _DeviceManagementInfo.FWVersion
                .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea = _DeviceManagementInfo.MarketArea
                .SysObjectId = _DeviceManagementInfo.SysObjectId
                .ModelName = _DeviceManagementInfo.ModelName

                With .DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo
                    ' Support flags are stored as the strings Boolean.TrueString and
                    ' Boolean.FalseString, that is "True" and "False", not as Boolean values.
                    .SupportFunction.CopyInfo = Boolean.TrueString
                    .SupportFunction.Fax = Boolean.TrueString
                    .SupportFunction.Fax2 = Boolean.FalseString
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

            Dim _Address As Device.CAddress = _Device.DeviceDataB02.Address
            ' Creates one slot for each number from 1 to 2000, the same count as
            ' AbbrConfiguration.MaxValue. "D3" pads to at least three digits, so 7 becomes "007"
            ' and 1000 stays "1000". A Copy of each new entry is what goes into the collection.
            For i As Integer = 1 To 2000 Step 1
                Dim abbr As New Device.Address.CAbbr()
                abbr.AbbrNo = i.ToString("D3")
                ' Every slot starts as NotRegistered, so the list holds numbered but empty entries.
                abbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                _Address.AbbrCollection.Add(abbr.Copy)
            Next

            ' Creates 100 group slots, matching GroupAbbrConfiguration.MaxValue, numbered "001" to
            ' "100".
            For i As Integer = 1 To 100 Step 1
                Dim groupAbbr As New Device.Address.CGroupAbbr()
                groupAbbr.GroupAbbrNo = i.ToString("D3")
                groupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                _Address.GroupAbbrCollection.Add(groupAbbr.Copy)
            Next

            ' Creates 400 program key slots, matching ProgramKeyConfiguration.MaxValue, numbered
            ' "001" to "400".
            For i As Integer = 1 To 400 Step 1
                Dim programKey As New Device.Address.CProgramKey()
                programKey.KeyNo = i.ToString("D3")
                programKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                _Address.ProgramKeyCollection.Add(programKey.Copy)
            Next

            Dim _Auth As Device.CAuthentication = _Device.DeviceDataB02.Authentication
            _Auth.AuthSetting.AuthMode.AuthType = "Device"
            _Auth.AuthSetting.TrackMode.TrackType = "AccountPassword"

            Dim _Scan As Device.AdminSetting.Permanent.CScan = _Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan

            ' Unlike the address slots, these numbers are not zero-padded, so ContentNo runs from
            ' "1" to "10". Each entry is added directly rather than as a Copy. The three loops
            ' below follow the same pattern.
            For i As Integer = 1 To 10 'SDK定義最大値から初期値を決めていく
                Dim _Data As New Device.AdminSetting.Permanent.Parameter.CContentSetting
                _Data.ContentNo = i.ToString()
                _Scan.ContentSettingList.Add(_Data)
            Next

            For i As Integer = 1 To 10 'SDK定義最大値から初期値を決めていく
                Dim _Data As New Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                _Data.SubjectNo = i.ToString()
                _Scan.SubjectSettingList.Add(_Data)
            Next

            For i As Integer = 1 To 10 'SDK定義最大値から初期値を決めていく
                Dim _Data As New Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                _Data.Index = i.ToString()
                _Scan.PrefixSettingList.Add(_Data)
            Next
            For i As Integer = 1 To 10 'SDK定義最大値から初期値を決めていく
                Dim _Data As New Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                _Data.Index = i.ToString()
                _Scan.SuffixSettingList.Add(_Data)
            Next

            Return _Device

        End Function

        ''' <summary>
        ''' ローカルファイル保存する
        ''' </summary>
        ''' <param name="_Device">情報退避ファイルに書き込むデバイス情報</param>
        ''' <param name="_DeviceManagementInfo">デバイス情報現物</param>
        ''' <remarks></remarks>
        Public Shared Function WriteToLocalFile(ByVal _Device As CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DataFolderPath As String, ByVal cryptoKey As String) As Boolean
            ' Only DeviceData is edited here. Address slot flags are settled in place, users and
            ' tracks flagged NotRegistered are dropped, and the remaining ones are renumbered. The
            ' result is then copied into DeviceDataB01 and DeviceDataB02 and saved to the folder
            ' path plus LocalFileName.
            Dim _BackCommonBackupContainer As BackupV31.CCommonBackupContainer
            Dim _CopyDevice As CDevice = _Device
            Dim _Filename As String

            'AddressデータをManage->Collectionに整理
            For i As Integer = 0 To _Device.DeviceData.Address.AbbrCollection.Count - 1 Step 1
                Dim _Abbr As Device.Address.CAbbr = _Device.DeviceData.Address.AbbrCollection(i)
                ' Registered and Appended entries become Modified. Entries with any other flag,
                ' such as Modified or NotRegistered, pass through unchanged.
                Select Case _Abbr.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Appended, _
                         Device.Common.CEnumDefine.EEditFlag.Registered
                        ' 「新規作成」および「マッチング」から「更新」へ
                        _Abbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    ' A deleted entry is swapped for a fresh one that keeps only its number and is
                    ' flagged NotRegistered. The slot stays, so the list keeps its length and
                    ' numbering.
                    Case Device.Common.CEnumDefine.EEditFlag.Deleted
                        '「削除」から「存在しない」へ
                        Dim _DelAbbr As New Device.Address.CAbbr()
                        _DelAbbr.AbbrNo = _Abbr.AbbrNo
                        _DelAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        'フィールドがSDK側ですべて埋まっていなくても保存を保証する
                        _Abbr = _DelAbbr
                End Select
                ' For a Deleted entry, writing back at index i replaces the slot with the blank
                ' entry; for every other entry it stores the same object again.
                _Device.DeviceData.Address.AbbrCollection.Item(i) = _Abbr
            Next

            'AddressデータをManage->Collectionに整理
            For i As Integer = 0 To _Device.DeviceData.Address.GroupAbbrCollection.Count - 1 Step 1
                Dim _GroupAbbr As Device.Address.CGroupAbbr = _Device.DeviceData.Address.GroupAbbrCollection(i)
                Select Case _GroupAbbr.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Appended, _
                         Device.Common.CEnumDefine.EEditFlag.Registered
                        ' 「新規作成」および「マッチング」から「更新」へ
                        _GroupAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    ' Group entries follow the same rules as single abbreviations, and a deleted
                    ' slot keeps only its GroupAbbrNo.
                    Case Device.Common.CEnumDefine.EEditFlag.Deleted
                        '「削除」から「存在しない」へ
                        Dim _DelAbbr As New Device.Address.CGroupAbbr()
                        _DelAbbr.GroupAbbrNo = _GroupAbbr.GroupAbbrNo
                        _DelAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        'フィールドがSDK側ですべて埋まっていなくても保存を保証する
                        _GroupAbbr = _DelAbbr
                End Select
                _Device.DeviceData.Address.GroupAbbrCollection(i) = _GroupAbbr
            Next

            'AddressデータをManage->Collectionに整理
            For i As Integer = 0 To _Device.DeviceData.Address.ProgramKeyCollection.Count - 1 Step 1
                Dim _ProgramKey As Device.Address.CProgramKey = _Device.DeviceData.Address.ProgramKeyCollection(i)
                Select Case _ProgramKey.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Appended, _
                         Device.Common.CEnumDefine.EEditFlag.Registered
                        ' 「新規作成」および「マッチング」から「更新」へ
                        _ProgramKey.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    ' Program keys follow the same rules, and a deleted slot keeps only its KeyNo.
                    Case Device.Common.CEnumDefine.EEditFlag.Deleted
                        '「削除」から「存在しない」へ
                        Dim _DelAbbr As New Device.Address.CProgramKey()
                        _DelAbbr.KeyNo = _ProgramKey.KeyNo
                        _DelAbbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        'フィールドがSDK側ですべて埋まっていなくても保存を保証する
                        _ProgramKey = _DelAbbr
                End Select
                _Device.DeviceData.Address.ProgramKeyCollection.Item(i) = _ProgramKey
            Next

            '削除されたPCユーザをデータから削除する
            For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                Dim _User As Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection(i)

                ' Unlike address entries, Deleted users become Modified and are kept. Only users
                ' that are already NotRegistered are removed by the next loop.
                Select Case _User.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Appended, _
                        Device.Common.CEnumDefine.EEditFlag.Registered, _
                        Device.Common.CEnumDefine.EEditFlag.Deleted
                        _User.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Device.Common.CEnumDefine.EEditFlag.NotRegistered 'MFPの時点で存在しないユーザー
                        '何もしない
                End Select

                _Device.DeviceData.Authentication.UserCollection(i) = _User
            Next

            ' Walking backward means RemoveAt(i) shifts only entries that were already visited, so
            ' no user is skipped. For example, with four users where index 1 is NotRegistered,
            ' indices 3, 2, 1 and 0 are checked and the list ends three entries long.
            For i As Integer = _Device.DeviceData.Authentication.UserCollection.Count - 1 To 0 Step -1
                Dim _User As Device.UserAuth.CUserInfo = _Device.DeviceData.Authentication.UserCollection(i)

                Select Case _User.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        _Device.DeviceData.Authentication.UserCollection.RemoveAt(i)
                End Select

            Next
            'インデックスのふり直し
            For i As Integer = 0 To _Device.DeviceData.Authentication.UserCollection.Count - 1 Step 1
                ' AuthNo in both AuthUserSetting and AuthCounter is reset to the entry's 1-based
                ' position. After the second of four users is removed, the remaining users are
                ' numbered "1", "2" and "3" with no gap.
                _Device.DeviceData.Authentication.UserCollection.Item(i).AuthUserSetting.AuthNo = (i + 1).ToString()
                _Device.DeviceData.Authentication.UserCollection.Item(i).AuthCounter.AuthNo = (i + 1).ToString()
            Next

            '削除されたTrackIDデータをデータから削除する
            For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                Dim _Track As Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection(i)

                ' Tracks follow the same rules as users: Deleted becomes Modified and stays, and
                ' NotRegistered entries are removed by the backward loop below.
                Select Case _Track.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.Appended, _
                        Device.Common.CEnumDefine.EEditFlag.Registered, _
                        Device.Common.CEnumDefine.EEditFlag.Deleted
                        _Track.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Device.Common.CEnumDefine.EEditFlag.NotRegistered 'MFPの時点で存在しないユーザー
                        '何もしない
                End Select

                _Device.DeviceData.Authentication.TrackCollection(i) = _Track
            Next

            For i As Integer = _Device.DeviceData.Authentication.TrackCollection.Count - 1 To 0 Step -1
                Dim _Track As Device.UserAuth.CTrackInfo = _Device.DeviceData.Authentication.TrackCollection(i)

                Select Case _Track.EditFlag
                    Case Device.Common.CEnumDefine.EEditFlag.NotRegistered
                        _Device.DeviceData.Authentication.TrackCollection.RemoveAt(i)
                End Select

            Next
            'インデックスのふり直し
            For i As Integer = 0 To _Device.DeviceData.Authentication.TrackCollection.Count - 1 Step 1
                ' TrackID in both TrackSetting and TrackCounter is set to the 1-based position
                ' that the track holds after removal.
                _Device.DeviceData.Authentication.TrackCollection.Item(i).TrackSetting.TrackID = (i + 1).ToString()
                _Device.DeviceData.Authentication.TrackCollection.Item(i).TrackCounter.TrackID = (i + 1).ToString()
            Next

            '書き込む
            _Device.DeviceDataB01 = _Device.DeviceData.Copy()
            ' DeviceDataB01 and DeviceDataB02 each receive a separate Copy of the settled
            ' DeviceData, so they start identical. DeviceData itself is left in place.
            _Device.DeviceDataB02 = _Device.DeviceData.Copy()
            _BackCommonBackupContainer = BackupV31.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _CopyDevice)
            ' No separator is added between the folder and the file name here, unlike in
            ' SaveToCacheFile.
            _Filename = _DataFolderPath & _DeviceManagementInfo.LocalFileName
            Return BackupV31.CBackupDataFactory.SaveWithCryptoTo(_BackCommonBackupContainer, _Filename, cryptoKey)

        End Function

        ''' <summary>
        ''' Saves to an explicit file name instead of the data folder. DeviceData and DeviceDataB01
        ''' are set to Nothing on the device first, so DeviceDataB02 is the only one of the three
        ''' data sets still set on it when the backup container is built.
        ''' </summary>
        Public Shared Function ExportToFile(ByVal _Device As CDevice, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _FileName As String, ByVal cryptoKey As String) As Boolean
            Dim _BackCommonBackupContainer As BackupV31.CCommonBackupContainer
            Dim _CopyDevice As CDevice = _Device
            Dim _SaveFilename As String

            _Device.DeviceData = Nothing
            _Device.DeviceDataB01 = Nothing
            '書き込む
            _BackCommonBackupContainer = BackupV31.CBackupDataFactory.CreateBackupContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _CopyDevice)
            _SaveFilename = _FileName
            Return BackupV31.CBackupDataFactory.SaveWithCryptoTo(_BackCommonBackupContainer, _SaveFilename, cryptoKey)

        End Function

        ''' <summary>
        ''' キャッシュの処理を行う
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <param name="_DataFolderPath"></param>
        ''' <param name="_DeviceManagementInfo"></param>
        ''' <param name="cryptoKey"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SaveToCacheFile(ByVal _Device As CDevice, ByVal _DataFolderPath As String, ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal cryptoKey As String) As Boolean

            Dim _CopyDevice As CDevice = _Device
            Dim _Filename As String
            Dim bcc As BackupV31.CCommonBackupContainer

            ' DeviceData and DeviceDataB01 are cleared as in ExportToFile, but the container here
            ' is built with CreateCacheContainer instead of CreateBackupContainer.
            _Device.DeviceData = Nothing
            _Device.DeviceDataB01 = Nothing

            bcc = BackupV31.CBackupDataFactory.CreateCacheContainer(CConvertUtil.ConvertDeviceManagementInfo(_DeviceManagementInfo), _CopyDevice)
            ' Inserts "\" between the folder and the file name, so _DataFolderPath is expected
            ' without a trailing separator; a trailing one would give a doubled separator.
            _Filename = _DataFolderPath & "\" & _DeviceManagementInfo.LocalFileName
            Return BackupV31.CBackupDataFactory.SaveWithCryptoTo(bcc, _Filename, cryptoKey)

        End Function

        ''' <summary>
        ''' Loads a file by its full name and returns the device of the first MfpDataList entry
        ''' itself, not a copy. The file must load and contain at least one entry with
        ''' IntegratedMfpData.
        ''' </summary>
        Public Shared Function ImportLocalFile(ByVal _FileName As String, ByVal cryptoKey As String) As CDevice
            Dim _BackCommonBackupContainer As BackupV31.CCommonBackupContainer

            _BackCommonBackupContainer = BackupV31.CBackupDataFactory.LoadFromFileWithCrypto(_FileName, cryptoKey)
            Return _BackCommonBackupContainer.MfpDataList(0).IntegratedMfpData.Device

        End Function
    End Class


End Namespace
